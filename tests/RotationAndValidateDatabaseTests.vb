''' <summary>
''' Generate links for rotation and Validate Database, through their forms' own code on the
''' program's database.
''' </summary>
Public Class RotationAndValidateDatabaseTests
    ''' <summary>
    ''' Only the two retrieved articles get links, ordered by RANKING: the ranking-1 headline comes
    ''' first although it was inserted second.
    ''' </summary>
    <Fact>
    Public Sub RotationLinksPointAtEachRetrievedArticlesPage()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "fc_rotation")
        ' A GUID in the name keeps the later lookup by PROJECT_NAME to one row across runs.
        Dim name As String = "Rotation " & Guid.NewGuid().ToString()
        Dim dp As New FastContent.DataProvider
        dp.OpenConnection()
        dp.ExecuteNonQuery("INSERT INTO PROJECTS (PROJECT_NAME, SAVE_PATH, EXTENSION, WEBSITE_URL) VALUES (?, ?, '.htm', 'http://example.com')", name, dir)
        Dim id As Integer = dp.ExecuteScalar("SELECT PROJECT_ID FROM PROJECTS WHERE PROJECT_NAME='" & name & "'")
        dp.ExecuteNonQuery("INSERT INTO ARTICLES (PROJECT_ID, HEADLINE, RETRIVED, RANKING) VALUES (" & id & ", 'Second: B', 1, 2)")
        dp.ExecuteNonQuery("INSERT INTO ARTICLES (PROJECT_ID, HEADLINE, RETRIVED, RANKING) VALUES (" & id & ", 'Tips & Tricks', 1, 1)")
        ' RETRIVED 0 keeps this article out of the links file.
        dp.ExecuteNonQuery("INSERT INTO ARTICLES (PROJECT_ID, HEADLINE, RETRIVED, RANKING) VALUES (" & id & ", 'Not fetched', 0, 0)")
        dp.CloseConnection()
        Dim frm As New FastContent.frmCreateRotatingSnippets
        frm.Project_id = id
        frm.Show()
        Dim file As String = frm.WriteLinks()
        frm.Close()
        Assert.Equal(dir & "/" & name.Replace(" ", "_") & "_links.txt", file)
        ' Each headline becomes a lower-case, hyphenated file name under WEBSITE_URL with
        ' EXTENSION: "Tips & Tricks" gives tips-tricks.htm and "Second: B" gives second-b.htm.
        Assert.Equal(New String() {"<A HREF=""http://example.com/tips-tricks.htm"">Tips & Tricks</A>", _
                                   "<A HREF=""http://example.com/second-b.htm"">Second: B</A>"}, IO.File.ReadAllLines(file))
    End Sub

    <Fact>
    Public Sub ValidateDatabaseAddsAMissingColumn()
        Dim dp As New FastContent.DataProvider
        dp.OpenConnection()
        ' Dropping the column gives ValidateDatabase something to repair, and the shared database
        ' holds it again once the test passes.
        dp.ExecuteNonQuery("ALTER TABLE CATEGORIES DROP COLUMN TITLE")
        ' WHERE 1=0 returns no rows, so the check depends only on whether TITLE exists.
        Assert.False(dp.ExecuteCheckFieldQuery("SELECT TITLE FROM CATEGORIES WHERE 1=0"))
        Dim frm As New FastContent.frmValidateDatabase
        frm.ValidateDatabase()
        frm.Dispose()
        Assert.True(dp.ExecuteCheckFieldQuery("SELECT TITLE FROM CATEGORIES WHERE 1=0"))
        dp.CloseConnection()
    End Sub
End Class
