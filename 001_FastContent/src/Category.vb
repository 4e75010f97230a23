''' <summary>
''' Holds one category's id and title, and loads the whole category list. GetAll creates a new
''' DataProvider and opens its connection. It reads every CATEGORIES row, sorted by TITLE ascending,
''' into a table named "Cat", then closes the connection. It returns Nothing when SelectFromTable
''' catches a failure. GetAll uses none of the fields or properties.
''' </summary>
Public Class Category
    Private mTableName As String = "Categories"
    Private mCat_id As Integer
    Private mTitle As String
    Private mDataProvider As DataProvider

    Public Property Cat_id() As Integer
        Get
            Return mCat_id
        End Get
        Set(ByVal Value As Integer)
            mCat_id = Value
        End Set
    End Property
    Public Property Title() As String
        Get
            Return mTitle
        End Get
        Set(ByVal Value As String)
            mTitle = Value
        End Set
    End Property

    Public Function GetAll() As DataTable
        Dim tbl As DataTable
        mDataProvider = New DataProvider
        mDataProvider.OpenConnection()
        tbl = mDataProvider.SelectFromTable("SELECT * FROM CATEGORIES ORDER BY TITLE ASC", "Cat")
        mDataProvider.CloseConnection()
        Return tbl
    End Function

End Class
