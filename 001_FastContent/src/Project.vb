' Maps rows of the PROJECTS table through Project_id and Name, which the caller sets before
' calling a method. Each method creates its own DataProvider, opens a connection, runs SQL built
' by concatenation and closes the connection, so no connection outlives a call. Before a name is
' embedded in SQL, its single quotes are doubled. Failures come back from the provider as False or
' -1 after it logs them. Delete also removes the project's rows in AdSenseCode, ARTICLES and
' ProjectKeywords.
Imports System.Data.OleDb
'Top Level Entity in db table

Public Class Project
#Region "PrivateMembers"
    Private mTableName As String = "Projects"
    Private mProject_id As Integer
    Private mName As String
    Private mDataProvider As DataProvider
#End Region

#Region "Properties"
    Public Property Project_id() As Integer
        Get
            Return mProject_id
        End Get
        Set(ByVal Value As Integer)
            mProject_id = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return mName
        End Get
        Set(ByVal Value As String)
            mName = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Rows come back unsorted in a DataTable named after mTableName ("Projects"). The result is
    ''' Nothing when the fill fails.
    ''' </summary>
    Public Function GetAll() As DataTable
        Dim tbl As DataTable
        Dim sqlText As String
        sqlText = "SELECT * FROM PROJECTS"
        mDataProvider = New DataProvider
        mDataProvider.OpenConnection()
        tbl = mDataProvider.SelectFromTable(sqlText, mTableName)
        mDataProvider.CloseConnection()
        Return tbl
    End Function

    ''' <summary>
    ''' Only PROJECT_NAME is written; Project_id is not part of the statement.
    ''' </summary>
    Public Function Insert() As Boolean
        Dim sqlText As String
        Dim ret As Boolean
        mDataProvider = New DataProvider
        mDataProvider.OpenConnection()
        ' Quote doubling keeps the literal intact, so the name Bob's is sent as 'Bob''s'.
        sqlText = "INSERT INTO " & mTableName & " (PROJECT_NAME) VALUES('" & Replace(mName, "'", "''") & "')"
        ret = mDataProvider.ExecuteNonQuery(sqlText)
        mDataProvider.CloseConnection()
        Return ret
    End Function

    ''' <summary>
    ''' Update Projectname.
    ''' </summary>
    ''' <returns>True if the name is unique.</returns>
    ''' <remarks></remarks>
    Public Function Update() As Boolean
        Dim bRet As Boolean
        ' The affected-row count is never checked, so an Id that matches no row still returns
        ' True. Only a statement that throws gives False.
        Dim sqlText As String = "UPDATE " & mTableName & " SET PROJECT_NAME='" & Replace(mName, "'", "''") & "' WHERE PROJECT_ID=" & mProject_id.ToString
        mDataProvider = New DataProvider
        mDataProvider.OpenConnection()
        bRet = mDataProvider.ExecuteNonQuery(sqlText)
        mDataProvider.CloseConnection()
        Return bRet
    End Function


    ''' <summary>
    ''' Get new db pk for insert.
    ''' </summary>
    ''' <returns>primay key for inser.</returns>
    ''' <remarks></remarks>
    Public Function GetMaxId() As Integer
        ' Gives the highest PROJECT_ID; for example, ids 3 and 7 give 7. An empty table (Null) and
        ' a failed query both give -1.
        Dim iRet As Integer
        Dim sqlText As String = "SELECT MAX(PROJECT_ID) from PROJECTS"
        mDataProvider = New DataProvider
        mDataProvider.OpenConnection()
        iRet = mDataProvider.ExecuteScalar(sqlText)
        mDataProvider.CloseConnection()
        Return iRet
    End Function

    ''' <summary>
    ''' Checks if a project name already exists
    ''' </summary>
    ''' <returns>True if the name is unique.</returns>
    ''' <remarks></remarks>
    Public Function IsUniqueName() As Boolean
        Dim sqlText As String
        Dim bRet As Boolean = False
        ' Both sides are uppercased, so "Alpha" and "ALPHA" count as the same name. A match
        ' returns one row holding 1. No match returns no row, which ExecuteScalar turns into 0. A
        ' failed query gives -1. Both 0 and -1 count as unique here.
        sqlText = "SELECT DISTINCT 1 from PROJECTS where UCASE(PROJECT_NAME)='" & Replace(mName.ToUpper, "'", "''") & "'"
        mDataProvider = New DataProvider
        mDataProvider.OpenConnection()
        If mDataProvider.ExecuteScalar(sqlText) = 1 Then
            bRet = False
        Else
            bRet = True
        End If
        mDataProvider.CloseConnection()
        Return bRet
    End Function

    ''' <summary>
    ''' No transaction wraps the four statements, so deletions that finish before a failing step
    ''' stay in place.
    ''' </summary>
    Public Function Delete() As Boolean
        'Delete all Dependent rows
        mDataProvider = New DataProvider
        mDataProvider.OpenConnection()
        Dim bRet As Boolean
        ' Every step runs regardless of earlier failures, and the result is True only when all of
        ' them succeed.
        Dim sqlText As String = "DELETE FROM " & mTableName & " WHERE PROJECT_ID=" & mProject_id.ToString
        bRet = mDataProvider.ExecuteNonQuery(sqlText)
        sqlText = "DELETE FROM AdSenseCode WHERE PROJECT_ID=" & mProject_id.ToString
        bRet = mDataProvider.ExecuteNonQuery(sqlText) And bRet

        'Delete Articles
        sqlText = "DELETE FROM ARTICLES WHERE PROJECT_ID=" & mProject_id.ToString
        bRet = mDataProvider.ExecuteNonQuery(sqlText) And bRet
        'Delete Keywords
        sqlText = "DELETE FROM ProjectKeywords WHERE PROJECT_ID=" & mProject_id.ToString
        bRet = mDataProvider.ExecuteNonQuery(sqlText) And bRet

        mDataProvider.CloseConnection()
        Return bRet
    End Function

End Class
