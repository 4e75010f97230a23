Imports System.Data.OleDb

''' <summary>
''' Datenbankverbindung herstellen etc.
''' </summary>
Public Class DataProvider

    ''' <summary>
    ''' Created on the first OpenConnection call and reused afterwards; every other member
    ''' dereferences it, so OpenConnection must run first.
    ''' </summary>
    Private mOleDbConnection As OleDbConnection
    ''' <summary>
    ''' The database path is fixed relative to the executable's folder.
    ''' </summary>
    Private mDBPath As String = Application.StartupPath & "\DB\FastContent.MDB"
    Private mLogger As New Logger

    ''' <summary>
    ''' Returns if Connection object is open.
    ''' </summary>
    ''' <returns>True if connection obj. is open.</returns>
    ''' <remarks></remarks>
    Function ConnectionIsOpen() As Boolean
        If mOleDbConnection.State = ConnectionState.Open Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Opens the db connection.
    ''' </summary>
    ''' <remarks></remarks>
    Function OpenConnection() As Boolean
        If mOleDbConnection Is Nothing Then
            mOleDbConnection = CreateConnection()
        End If

        Try
            ' Opening a connection that is already open raises an error, which is logged and
            ' reported as False.
            mOleDbConnection.Open()
        Catch ex As Exception
            mLogger.WriteException(ex)
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Closes the Db connection.
    ''' </summary>
    ''' <remarks></remarks>
    Sub CloseConnection()
        mOleDbConnection.Close()
    End Sub

    ''' <summary>
    ''' Uses OleDbCommand.ExecuteNonQuery to execute the given string.
    ''' </summary>
    ''' <param name="sqltext">A valid ACSESS compatible sql string.</param>
    ''' <returns>True if the execution was successful.</returns>
    ''' <remarks></remarks>
    Function ExecuteNonQuery(ByVal sqltext As String) As Boolean
        Return ExecuteNonQuery(sqltext, New Object() {})
    End Function

    ''' <summary>
    ''' As above, with values for the positional ? placeholders, in order.
    ''' </summary>
    Function ExecuteNonQuery(ByVal sqltext As String, ByVal ParamArray values() As Object) As Boolean
        Dim cmd As OleDbCommand

        cmd = mOleDbConnection.CreateCommand
        cmd.CommandText = sqltext
        For Each value As Object In values
            cmd.Parameters.AddWithValue("?", value)
        Next

        Try
            ' The affected row count is discarded; True only means no exception, even when no rows
            ' matched.
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            'If the cause of the error was a unique constraint return false
            mLogger.WriteException(ex, sqltext)
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Behaves like ExecuteNonQuery but does not log, so a failing statement here is expected and
    ''' silent.
    ''' </summary>
    Function ExecuteCheckFieldQuery(ByVal sqltext As String) As Boolean
        Dim cmd As OleDbCommand

        cmd = mOleDbConnection.CreateCommand
        cmd.CommandText = sqltext

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            'If the cause of the error was a unique constraint return false
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Uses OleDbCommand.ExecuteScalar to execute the given string.
    ''' </summary>
    ''' <returns>An integer value.</returns>    
    Function ExecuteScalar(ByVal SqlText As String) As Integer
        Dim cmd As OleDbCommand
        cmd = mOleDbConnection.CreateCommand
        cmd.CommandText = SqlText

        Try
            ' The result is converted to Integer inside the Try. No row gives Nothing, which
            ' converts to 0; a Null value such as MAX over an empty table returns -1.
            Dim result As Object = cmd.ExecuteScalar
            If IsDBNull(result) Then Return -1
            Return result
        Catch ex As Exception
            mLogger.WriteException(ex, SqlText)
            Return -1
        End Try
    End Function


    Function ExecuteReader(ByVal SqlText As String) As OleDbDataReader
        Dim cmd As OleDbCommand
        cmd = mOleDbConnection.CreateCommand
        cmd.CommandText = SqlText

        Try
            ' The reader uses the open connection, so the connection must stay open until the
            ' reader is finished.
            Return cmd.ExecuteReader
        Catch ex As Exception
            mLogger.WriteException(ex, SqlText)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Returns a DataTable for the given table name.
    ''' </summary>
    ''' <param name="TableName"></param>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Function GetTable(ByVal TableName As String) As DataTable
        ' The filled DataTable is named after TableName and looked up by that same name below.
        Dim SqlText As String = "SELECT * FROM " & TableName
        Dim da As New OleDbDataAdapter(SqlText, mOleDbConnection)
        Dim ds As New DataSet
        Try
            da.Fill(ds, TableName)
        Catch ex As Exception
            mLogger.WriteException(ex)
            Return Nothing
        End Try
        Return ds.Tables.Item(TableName)
    End Function


    ''' <summary>
    ''' Will execute a normal select statement like SELECT [Field1], [Field2], FROM[Table] and return the result in a datatable
    ''' </summary>
    ''' <param name="sqlString"></param>
    ''' <param name="TableName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function SelectFromTable(ByVal sqlString As String, ByVal TableName As String) As DataTable
        ' The adapter opens and closes the connection itself when it is closed and leaves it open
        ' when it is already open.
        Dim da As New OleDbDataAdapter(sqlString, mOleDbConnection)
        Dim ds As New DataSet()
        Try
            da.Fill(ds, TableName)
        Catch ex As Exception
            mLogger.WriteException(ex, sqlString)
            Return Nothing
        End Try
        Return ds.Tables.Item(TableName)
    End Function

    ''' <summary>
    ''' Creates a OleDbConnection and returns it.
    ''' </summary>
    ''' <returns>OleDbConnection</returns>
    ''' <remarks></remarks>
    Private Function CreateConnection() As OleDbConnection
        Dim connString As String
        ' The Jet 4.0 OLE DB provider exists only as 32-bit, so the process must run as 32-bit.
        connString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mDBPath & _
        ";Persist Security Info=False"
        Return New OleDbConnection(connString)
    End Function
End Class
