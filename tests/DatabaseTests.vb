''' <summary>
''' Projects and articles in the program's database (DB\FastContent.MDB), through Project, Article
''' and DataProvider.
''' </summary>
Public Class DatabaseTests
    <Fact>
    Public Sub ProjectKeepsItsArticlesByDateUntilDeleted()
        Dim p As New FastContent.Project
        p.Name = "Db " & Guid.NewGuid().ToString()
        Assert.True(p.Insert())
        p.Project_id = p.GetMaxId()
        Dim a As New FastContent.Article
        a.Project_id = p.Project_id
        ' Dates as Edit Articles writes them (short date text) must sort as dates, not as text.
        For Each d As Date In New Date() {New Date(2023, 12, 1), New Date(2024, 2, 3)}
            Assert.True(a.Insert("INSERT INTO ARTICLES (PROJECT_ID,HEADLINE,ARTICLE_DATE,RETRIVED) VALUES(" & p.Project_id & ",'h','" & d.ToShortDateString & "',1)"))
        Next
        Dim rows As DataTable = a.GetArticlesForRSS(p.Project_id)
        Assert.Equal(New Date(2024, 2, 3), rows.Rows(0)("ARTICLE_DATE"))
        Assert.Equal(Date.Today, rows.Rows(1)("PUBLISHED_DATE"))
        ' Deleting the article last inserted leaves the project's other one.
        Assert.True(a.Delete())
        Assert.Equal(New Date(2023, 12, 1), a.GetArticlesForRSS(p.Project_id).Rows.Cast(Of DataRow).Single()("ARTICLE_DATE"))
        Assert.True(p.Delete())
        Assert.Equal(0, a.GetArticlesForRSS(p.Project_id).Rows.Count)
    End Sub

    <Fact>
    Public Sub ProjectNameCheckIgnoresCase()
        Dim p As New FastContent.Project
        p.Name = "Case " & Guid.NewGuid().ToString()
        p.Insert()
        p.Name = p.Name.ToLower()
        Assert.False(p.IsUniqueName())
    End Sub

    ' Each failure is logged, and the log shows it to the user; MAX over no rows is no failure.
    <Fact>
    Public Sub FailuresComeBackAsFalseAndMinusOne()
        Using dialogs As New Dialogs
            Dim dp As New FastContent.DataProvider
            Assert.True(dp.OpenConnection())
            Assert.False(dp.OpenConnection())
            Assert.False(dp.ExecuteNonQuery("UPDATE NO_SUCH_TABLE SET X=1"))
            Assert.Equal(-1, dp.ExecuteScalar("SELECT MAX(RANKING) FROM ARTICLES WHERE PROJECT_ID=-5"))
            Assert.Equal(-1, dp.ExecuteScalar("SELECT MAX(X) FROM NO_SUCH_TABLE"))
            dp.CloseConnection()
            Assert.Equal(3, dialogs.Shown.Count)
        End Using
    End Sub
End Class
