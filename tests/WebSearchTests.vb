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

    ' Runs the form's method on a worker thread, as the form does; a failed Google call is retried
    ' forever, so a stand-in that cannot be reached ends the test here.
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
        Assert.True(t.Join(60000), method & " did not finish: is http_proxy set to the web stand-in?")
        If failure IsNot Nothing Then Throw failure
        Return result
    End Function

    ' Searches all directories; andThen, if given, goes on with the form before it is closed.
    Private Shared Function Search(ByVal keywords As String, Optional ByVal andThen As Action(Of FastContent.frmSearchArticles) = Nothing) As DataTable
        Using f As New FastContent.frmSearchArticles
            Dim h As IntPtr = f.Handle ' the search ends with BeginInvoke
            f.Controls.Find("txtSearchTerm", True)(0).Text = keywords
            Dim sites As CheckedListBox = f.Controls.Find("cboSites", True)(0)
            For Each s As String In AllSites
                sites.SetItemChecked(sites.Items.IndexOf(s), True)
            Next
            f.GetType().GetField("mGoogleKey", Flags).SetValue(f, "any key")
            f.GetType().GetField("returnOnly", Flags).SetValue(f, -1)
            Run(f, "ArticleSearch")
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
        Dim dp As New FastContent.DataProvider
        dp.OpenConnection()
        dp.ExecuteNonQuery("INSERT INTO PROJECTS (PROJECT_NAME) VALUES (?)", Guid.NewGuid().ToString())
        Dim p As Integer = dp.ExecuteScalar("SELECT MAX(PROJECT_ID) FROM PROJECTS")
        dp.CloseConnection()
        Dim titles As New List(Of String)
        Using d As New Dialogs
            Search("garden", Sub(f)
                                 f.Project_id = p
                                 f.Show()
                                 Application.DoEvents() ' the grid is bound as the search queued it
                                 Dim rows As DataTable = f.GetType().GetField("mDatatable", Flags).GetValue(f)
                                 rows.Rows(1)("RETRIVE") = False ' the user unticks the second row
                                 For Each r As DataRow In rows.Rows
                                     If r("RETRIVE") Then titles.Add(r("TITLE"))
                                 Next
                                 CType(f.Controls.Find("Button2", True)(0), Button).PerformClick()
                             End Sub)
        End Using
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
        f.Dispose()
    End Sub
End Class
