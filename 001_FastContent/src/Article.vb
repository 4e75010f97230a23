''' <summary>
''' Reads and writes rows of the Articles table for one project, while the property fields hold a
''' single article's values. Each data method creates a new DataProvider, opens its connection, runs
''' one query or statement and closes it before returning. The readers filter by PROJECT_ID and by
''' the BLOGGED or RETRIVED flag, and differ mainly in the flag value and the sort order. Insert
''' needs Project_id set beforehand and Delete needs Article_id set, because both build their SQL
''' from those fields.
''' </summary>
Public Class Article
Private mDataProvider As DataProvider
''' <summary>
''' Used by GetAll, as the table name passed to SelectFromTable, and in the Insert, Delete and
''' ranking SQL, while the SELECT strings name ARTICLES directly.
''' </summary>
Private mTableName As String = "Articles"

Private mArticle_id As Integer
Public Property Article_id() As Integer
  Get
    Article_id = mArticle_id
  End Get
  Set(ByVal Value As Integer)
    mArticle_id = Value
  End Set
End Property

Private mProject_id As Integer
Public Property Project_id() As Integer
  Get
    Project_id = mProject_id
  End Get
  Set(ByVal Value As Integer)
    mProject_id = Value
  End Set
End Property

Private mHeadline As String
Public Property Headline() As String
  Get
    Headline = mHeadline
  End Get
  Set(ByVal Value As String)
    mHeadline = Value
  End Set
End Property

Private mArticle_Text As String
Public Property Article_Text() As String
  Get
    Article_Text = mArticle_Text
  End Get
  Set(ByVal Value As String)
    mArticle_Text = Value
  End Set
End Property

Public Function GetAll() As DataTable
  mDataProvider = New DataProvider()
  mDataProvider.OpenConnection()
  GetAll = mDataProvider.GetTable(mTableName)
  mDataProvider.CloseConnection()
End Function

''' <summary>
''' Returns the project's rows whose BLOGGED flag is 0, in no stated order.
''' </summary>
Public Function GetArticlesForBlogAndPing(ByVal projectId As Integer) As DataTable
  Dim sql As String = "SELECT * FROM ARTICLES " & _
                      "WHERE BLOGGED=0 AND PROJECT_ID=" & projectId.ToString()
  mDataProvider = New DataProvider()
  mDataProvider.OpenConnection()
  GetArticlesForBlogAndPing = mDataProvider.SelectFromTable(sql, mTableName)
  mDataProvider.CloseConnection()
End Function

Public Function GetArticlesForPages(ByVal projectId As Integer) As DataTable
  
  Dim sql As String = "SELECT * FROM ARTICLES " & _
                      "WHERE RETRIVED=1 AND " & _
                      "PROJECT_ID=" & projectId.ToString()

  ' Ascending RANKING gives pages in rank order, and GetNextRanking hands out increasing values
  ' for new rows.
  sql = sql + " ORDER BY RANKING ASC"

  mDataProvider = New DataProvider()
  mDataProvider.OpenConnection()
  GetArticlesForPages = mDataProvider.SelectFromTable(sql, mTableName)
  mDataProvider.CloseConnection()
End Function

Public Function GetArticlesForRSS(ByVal projectId As Integer) As DataTable
  Dim sql As String = "SELECT * FROM ARTICLES " & _
                      "WHERE RETRIVED=1 AND " & _
                      "PROJECT_ID=" & projectId.ToString() & " ORDER BY ARTICLE_DATE DESC"
  mDataProvider = New DataProvider()
  mDataProvider.OpenConnection()
  GetArticlesForRSS = mDataProvider.SelectFromTable(sql, mTableName)
  mDataProvider.CloseConnection()

End Function

''' <summary>
''' Builds the same query as GetArticlesForRSS, so both return identical rows in the same order.
''' </summary>
Public Function GetArticlesForPagesDateDesc(ByVal projectId As Integer) As DataTable
  Dim sql As String = "SELECT * FROM ARTICLES " & _
                      "WHERE RETRIVED=1 AND " & _
                      "PROJECT_ID=" & projectId.ToString() & " ORDER BY ARTICLE_DATE DESC"
  mDataProvider = New DataProvider()
  mDataProvider.OpenConnection()
  GetArticlesForPagesDateDesc = mDataProvider.SelectFromTable(sql, mTableName)
  mDataProvider.CloseConnection()
End Function

''' <summary>
''' Selects RETRIVED=0 rows, the complement of the RETRIVED=1 rows read by the page and RSS methods.
''' </summary>
Public Function GetArticlesForRetrival(ByVal projectId As Integer) As DataTable
  Dim sql As String = "SELECT * FROM ARTICLES " & _
                      "WHERE RETRIVED=0 AND " & _
                      "PROJECT_ID=" & projectId.ToString()
  mDataProvider = New DataProvider()
  mDataProvider.OpenConnection()
  GetArticlesForRetrival = mDataProvider.SelectFromTable(sql, mTableName)
  mDataProvider.CloseConnection()
End Function

Public Function Insert(ByVal InsertSql As String) As Boolean

  Dim Return_Value As Boolean

  ' The new id is taken as the largest ARTICLE_ID in mProject_id's rows, so mProject_id must match
  ' the inserted row's project; for example, if the project holds ids 10 and 14 and the insert
  ' adds 15, mArticle_id becomes 15.
  Dim lastIdSql As String = "SELECT MAX(ARTICLE_ID) FROM " & mTableName & " WHERE PROJECT_ID=" & mProject_id.ToString()

  mDataProvider = New DataProvider()
  mDataProvider.OpenConnection()
  Return_Value = mDataProvider.ExecuteNonQuery(InsertSql)
  ' When the insert fails, mArticle_id keeps its previous value and False is returned.
  If Return_Value Then
    mArticle_id = mDataProvider.ExecuteScalar(lastIdSql)
  End If
  mDataProvider.CloseConnection()
  Insert = Return_Value
End Function

Public Function Update(ByVal UpdateSql As String) As Boolean

  mDataProvider = New DataProvider()
  mDataProvider.OpenConnection()
  Update = mDataProvider.ExecuteNonQuery(UpdateSql)
  mDataProvider.CloseConnection()
End Function

Public Function Delete() As Boolean

  mDataProvider = New DataProvider()
  mDataProvider.OpenConnection()

  Dim Return_Value As Boolean
  ' Matches on ARTICLE_ID alone, whatever the project, so mArticle_id must be set first; an unset
  ' field holds 0.
  Dim sql As String = "DELETE FROM " & mTableName & " WHERE " & _
                      "ARTICLE_ID=" & mArticle_id.ToString()

  Return_Value = mDataProvider.ExecuteNonQuery(sql)
  mDataProvider.CloseConnection()
  Delete = Return_Value
End Function

''' <summary>
''' No return type is declared, so the result is an Object holding the Integer.
''' </summary>
Public Function GetNextRanking(ByVal Project_id As Integer)
  Dim nextRank As Integer

  Dim sql As String = "SELECT MAX(RANKING) FROM " & mTableName & " WHERE PROJECT_ID=" & Project_id.ToString()
  ' Reuses a provider left by an earlier call on this instance and creates one only if none exists
  ' yet.
  If mDataProvider Is Nothing Then
    mDataProvider = New DataProvider()
  End If
  mDataProvider.OpenConnection()
  nextRank = mDataProvider.ExecuteScalar(sql)
  ' For example, if the project's highest RANKING is 4, the next rank is 5.
  nextRank = nextRank + 1

  mDataProvider.CloseConnection()
  Return nextRank

End Function

End Class
