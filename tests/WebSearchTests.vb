Imports System.Reflection
Imports System.Threading

''' <summary>
''' Search for Articles and Retrive Articles through the forms' own (private) code, against the web
''' stand-in (stubs/WebStandIn) that the test run reaches through the http_proxy variable.
''' </summary>
Public Class WebSearchTests
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private Shared ReadOnly AllSites() As String = {"IdeaMarketers.com", "EZineArticles.com", "ArticleHub.com", _
        "EZineArticles.com (Google search)", "ISnare.com (Google search)", "GoArticles.com (Google search)", "ContentDesk.com (Google search)"}

    ' Runs the form's method on a worker thread, as the form does, while the form's thread goes on
    ' with its messages; a stand-in that cannot be reached ends the test here.
    Private Shared Function Run(ByVal o As Object, ByVal method As String, ByVal ParamArray args() As Object) As Object
        Dim result As Object = Nothing
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    result = o.GetType().GetMethod(method, Flags).Invoke(o, args)
                                Catch ex As Exception
                                    failure = ex.GetBaseException()
                                End Try
                            End Sub)
        t.IsBackground = True
        t.Start()
        Dialogs.PumpUntil(Function() Not t.IsAlive)
        Assert.False(t.IsAlive, method & " did not finish: is http_proxy set to the web stand-in?")
        If failure IsNot Nothing Then Throw failure
        Return result
    End Function

    ' Searches all directories in the shown window, which only its own thread may change; andThen,
    ' if given, goes on with the form before it is closed.
    Private Shared Function Search(ByVal keywords As String, Optional ByVal andThen As Action(Of FastContent.frmSearchArticles) = Nothing) As DataTable
        Using d As New Dialogs, f As New FastContent.frmSearchArticles
            f.Show() ' project 0 has no keywords: Dialogs answers the message
            d.Watch(f)
            f.Controls.Find("txtSearchTerm", True)(0).Text = keywords
            Dim sites As CheckedListBox = f.Controls.Find("cboSites", True)(0)
            For Each s As String In AllSites
                sites.SetItemChecked(sites.Items.IndexOf(s), True)
            Next
            f.GetType().GetField("mGoogleKey", Flags).SetValue(f, "any key")
            f.GetType().GetField("returnOnly", Flags).SetValue(f, -1)
            Run(f, "ArticleSearch")
            Assert.Empty(d.OffThread)
            Search = f.GetType().GetField("mDatatable", Flags).GetValue(f)
            If andThen IsNot Nothing Then andThen(f)
        End Using
    End Function

    <Fact>
    Public Sub SearchListsEachHeadlineOnceFromAllPagesAndOnlyArticleAddresses()
        Dim rows As DataTable = Search("garden,marketing")
        Dim titles As New List(Of String)
        For Each r As DataRow In rows.Rows
            titles.Add(r("SNIPPET"))
        Next
        ' One article is on EZineArticles (direct and Google) and ArticleHub; two IdeaMarketers
        ' articles hold both keywords.
        Assert.Equal(titles.Distinct().Count(), titles.Count)
        Assert.Single(titles, "Ten Tips for a Better Vegetable Garden")
        ' IdeaMarketers says "of 12 items" and shows 10 a page: the second page must be read too.
        Assert.Equal(12, rows.Select("SOURCE='IdeaMarketers.com'").Length)
        ' Google also finds each site's home page, which carries no article marker.
        For Each r As DataRow In rows.Select("SOURCE LIKE '*(Google search)'")
            Assert.Matches("&id=|&ca=|C=|articleid=", CStr(r("ARTICLE_URL")))
        Next
        Assert.Equal(4, rows.Select("SOURCE LIKE '*(Google search)'").Length)
    End Sub

    <Fact>
    Public Sub AddSelectedStoresEveryTickedHeadlineTheFirstOneToo()
        Dim p As Integer = ProjectJobsTests.NewProject(Guid.NewGuid().ToString())
        Dim titles As New List(Of String)
        Search("garden", Sub(f)
                             f.Project_id = p
                             Application.DoEvents() ' the grid is bound as the search queued it
                             Dim rows As DataTable = f.GetType().GetField("mDatatable", Flags).GetValue(f)
                             rows.Rows(1)("RETRIVE") = False ' the user unticks the second row
                             For Each r As DataRow In rows.Rows
                                 If r("RETRIVE") Then titles.Add(r("TITLE"))
                             Next
                             CType(f.Controls.Find("Button2", True)(0), Button).PerformClick()
                         End Sub)
        Dim stored As DataTable = New FastContent.Article().GetArticlesForRetrival(p)
        Assert.Equal(6, titles.Count)
        Assert.Equal(titles.OrderBy(Function(t) t), stored.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("HEADLINE"))).OrderBy(Function(t) t))
    End Sub

    <Fact>
    Public Sub RetrivalReadsTextAuthorAndTitleFromEachDirectory()
        Dim rows As DataTable = Search("garden")
        Dim f As New FastContent.frmRetriveArticles
        f.GetType().GetField("mGoogleKey", Flags).SetValue(f, "any key")
        For Each r As DataRow In rows.Rows
            Dim source As String = r("SOURCE")
            Dim url As String = r("ARTICLE_URL")
            ' As Search for Articles stores them when they are marked.
            If source = "IdeaMarketers.com" Then url = "http://www.ideamarketers.com/library/" & url
            If source = "EZineArticles.com" Then url = "http://www.ezinearticles.com" & url
            Assert.True(Run(f, "RetriveArticle", url, source = "GoArticles.com (Google search)"))
            Dim text As String = CStr(Run(f, "ParseArticle", source)).Trim()
            Assert.StartsWith("<p>", text)
            Assert.EndsWith("</p>", text)
            Assert.DoesNotContain("<h", text)
            If Not source.StartsWith("IdeaMarketers") AndAlso Not source.StartsWith("ArticleHub") Then Assert.Matches("^[A-Z][a-z]+ [A-Z][a-z]+$", CStr(Run(f, "ParseAuthor", source)))
            If source.StartsWith("GoArticles") OrElse source.StartsWith("ContentDesk") Then
                Assert.Matches("^[A-Z][A-Za-z ]+[a-z]$", CStr(Run(f, "ParseTitle", source)))
            End If
        Next
        Assert.Equal(7, rows.Rows.Count)
        ' A cached page that Google keeps refusing (no key) is given up, not asked for forever.
        f.GetType().GetField("mGoogleKey", Flags).SetValue(f, "")
        Assert.False(Run(f, "RetriveArticle", rows.Select("SOURCE LIKE 'GoArticles*'")(0)("ARTICLE_URL"), True))
        f.Dispose()
    End Sub

    ' Start retrieves every marked article of the project on a worker thread, which changes the
    ' window and shows its messages only through the window's own thread.
    <Fact>
    Public Sub RetriveStoresTheTextOfEachMarkedArticle()
        Dim p As Integer = ProjectJobsTests.NewProject(Guid.NewGuid().ToString())
        ' The search's headlines are marked for retrieval as Add selected marks them.
        Search("garden", Sub(f)
                             f.Project_id = p
                             CType(f.Controls.Find("Button2", True)(0), Button).PerformClick()
                         End Sub)
        Using d As New Dialogs
            Dim f As New FastContent.frmRetriveArticles With {.Project_id = p}
            f.Show()
            f.GetType().GetField("mGoogleKey", Flags).SetValue(f, "any key")
            d.Watch(f)
            Dim start As Button = f.Controls.Find("Button1", True)(0)
            start.PerformClick()
            Dialogs.PumpUntil(Function() start.Enabled) ' Start is enabled again when the run ends
            Assert.Equal(New String() {"Finished articles  retrieving."}, d.Shown.ToArray())
            Assert.Empty(d.OffThread)
            f.Close()
        End Using
        Assert.Equal(0, New FastContent.Article().GetArticlesForRetrival(p).Rows.Count)
        Assert.Equal(7, New FastContent.Article().GetArticlesForPages(p).Rows.Cast(Of DataRow).Count(Function(r) CStr(r("ARTICLE_TEXT")).Contains("<p>")))
    End Sub
End Class
