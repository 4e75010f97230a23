' Searches online article directories for comma-separated keywords, lists the headlines found in a
' grid, and saves the rows the user keeps as ARTICLES of the current project. Start saves the
' keywords, then a background thread walks every checked directory and every keyword.
' Google-backed directories are queried through the Google search web service; the rest are
' fetched by POST or GET and their HTML is scraped with regular expressions. Each fetched page
' passes through the shared strData field: ParseRootDocument sets articleCount from it, and
' ParseSearchResults or getResults append de-duplicated rows to mDatatable. That table reaches the
' grid only when the run ends or is stopped, and the worker touches controls through OnFormThread
' or BeginInvoke.
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Globalization
Imports FastContent.com.google.api
Imports System.Threading

Public Class frmSearchArticles
    ''' <summary>
    ''' Body of the most recent page fetched by GetData or readHtmlPageWithPost. ParseRootDocument
    ''' and ParseSearchResults both read it, and the EZINEARTICLES.COM path rewrites it in place, so
    ''' each page has to be parsed before the next fetch replaces it.
    ''' </summary>
    Dim strData As String
    Dim searchTerm As String
    ''' <summary>
    ''' Result count from the last ParseRootDocument call. For the paged directories it is the total
    ''' printed on the page; for the single-page ones it is the number of headline matches. It
    ''' bounds the page loops and sizes the progress bar.
    ''' </summary>
    Dim articleCount As Integer
    ''' <summary>
    ''' Results of the current run. ArticleSearch recreates it on the worker thread, and
    ''' DataBindToDataGrid hands it to the grid only after the run ends or stops. The duplicate
    ''' checks borrow its DefaultView.RowFilter, which is why every path that finishes a run clears
    ''' that filter.
    ''' </summary>
    Dim mDatatable As DataTable
    Dim mCatTable As DataTable

    ''' <summary>
    ''' Queued with BeginInvoke from the worker so that binding the results happens on the form's
    ''' thread.
    ''' </summary>
    Dim CallDataBindToDataGrid As New System.Windows.Forms.MethodInvoker(AddressOf DataBindToDataGrid)

    Dim mProject_id As Integer
    ''' <summary>
    ''' Database access for keywords, settings, duplicate checks and inserts; each caller opens and
    ''' closes the connection around its own queries.
    ''' </summary>
    Dim mDP As New DataProvider
    Dim mLicOk As Boolean
    ''' <summary>
    ''' Row limit taken from the Return only box, or -1 for no limit. It is tested between result
    ''' pages, so a page already fetched is added in full and the row count can pass the limit by up
    ''' to one page.
    ''' </summary>
    Dim returnOnly As Integer
    Dim mLogger As New Logger
    ''' <summary>
    ''' Read from AppSettings on Load. When it is blank, each Google-backed directory shows a prompt
    ''' for every keyword instead of searching.
    ''' </summary>
    Dim mGoogleKey As String

    Dim mSearchThread As Thread
    ''' <summary>
    ''' Set when a search is started; until then the Stop button does nothing.
    ''' </summary>
    Dim mSearchStarted As Boolean = False
    ''' <summary>
    ''' Polled by the worker between keywords or pages, and cleared by btnStart_Click before each
    ''' run. A fetch that is already under way finishes before the flag is seen.
    ''' </summary>
    Dim mStopSearch As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Project whose keywords are loaded and under which articles are checked and saved. Set it
    ''' before the form is shown, because Load already queries with it.
    ''' </summary>
    Public Property Project_id() As Integer
        Get
            Return mProject_id
        End Get
        Set(ByVal Value As Integer)
            mProject_id = Value
        End Set
    End Property
    ''' <summary>
    ''' False puts the form in demo mode: the demo label is shown, and Button2 stops saving once the
    ''' project holds more than 20 articles.
    ''' </summary>
    Public Property LicOk() As Boolean
        Get
            Return mLicOk
        End Get
        Set(ByVal Value As Boolean)
            mLicOk = Value
        End Set
    End Property
    ''' <summary>
    ''' Joins the project's stored keywords with commas and appends them to the search box, so rows
    ''' a, b and c give "a,b,c". With no rows it only shows a prompt. It runs inside the connection
    ''' that Load opens.
    ''' </summary>
    Private Sub GetKeywords()
        Dim strSQL As String
        Dim i As Integer
        strSQL = "Select * FROM ProjectKeywords where Project_id=" & mProject_id
        Dim dv As New DataView
        dv.Table = mDP.SelectFromTable(strSQL, "ProjectKeywords")
        If dv.Count > 0 Then
            For i = 0 To dv.Count - 1
                ' Only the last keyword gets no trailing comma, so splitting the text on commas
                ' gives back the stored keywords.
                If i = dv.Count - 1 Then
                    txtSearchTerm.Text = txtSearchTerm.Text & dv.Item(i).Item("Keyword")
                Else
                    txtSearchTerm.Text = txtSearchTerm.Text & dv.Item(i).Item("Keyword") & ","
                End If

            Next
        Else
            MsgBox("Enter keywords separated by , or select categories to retrive", MsgBoxStyle.Information)
        End If
    End Sub
    ''' <summary>
    ''' Takes GOOGLEKEY from the first AppSettings row. A missing row and a null value both leave an
    ''' empty key, which ArticleSearch treats as no key.
    ''' </summary>
    Private Sub GetGoogleKey()
        Dim strSQL As String
        strSQL = "SELECT * FROM AppSettings"
        Dim dv As New DataView
        dv.Table = mDP.SelectFromTable(strSQL, "AppSettings")
        If dv.Count > 0 Then
            If Not IsDBNull(dv(0)("GOOGLEKEY")) Then
                mGoogleKey = dv(0)("GOOGLEKEY")
            Else
                mGoogleKey = ""
            End If
        Else
            mGoogleKey = ""
        End If

    End Sub

    ''' <summary>
    ''' Replaces the project's keywords with the comma-separated pieces of the search box. Only the
    ''' end of the whole text is trimmed, so "seo ,web" stores "seo " and "web". Blank pieces, such
    ''' as the one after a trailing comma, are skipped. Apostrophes are doubled so each piece fits
    ''' in its SQL literal, and the inserts run only if the delete succeeded.
    ''' </summary>
    Private Sub SaveKeywords()
        Dim strSQL As String
        Dim i As Integer
        strSQL = "DELETE FROM PROJECTKEYWORDS WHERE PROJECT_ID=" & mProject_id
        mDP.OpenConnection()
        If mDP.ExecuteNonQuery(strSQL) Then
            Dim keywordString As String = txtSearchTerm.Text.TrimEnd
            For i = 0 To keywordString.Split(",").Length - 1
                If keywordString.Split(",")(i).TrimEnd.Length > 0 Then
                    strSQL = "INSERT INTO PROJECTKEYWORDS(PROJECT_ID,KEYWORD) VALUES(" & mProject_id & ",'" & keywordString.Split(",")(i).Replace("'", "''") & "')"
                    If Not mDP.ExecuteNonQuery(strSQL) Then
                        MsgBox("Error", MsgBoxStyle.Critical)
                    End If
                End If
            Next
        End If
        ' Reached whether the delete worked or not, so the connection opened above is closed on
        ' both paths.
        mDP.CloseConnection()
    End Sub

    ''' <summary>
    ''' Loads the keywords and the Google key under one connection, then shows the demo label when
    ''' LicOk is False.
    ''' </summary>
    Private Sub frmSearchArticles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mDP.OpenConnection()
        GetKeywords()
        GetGoogleKey()
        mDP.CloseConnection()
        lblDemo.Visible = Not (mLicOk)
        ' Under Mono a DataGrid with no data source throws when it loses the focus, so it starts
        ' bound to an empty table.
        DataGrid1.DataSource = CreateDataTable()
    End Sub

    ''' <summary>
    ''' Keywords are saved before any other check, so they are stored even when the search then
    ''' refuses to start because no directory is ticked.
    ''' </summary>
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        If txtSearchTerm.Text.TrimEnd.Length > 0 Then
            SaveKeywords()
        End If
        mStopSearch = False
        searchTerm = txtSearchTerm.Text.TrimEnd
        If rbReturnOnly.Checked Then
            ' The box text is converted to Integer implicitly. With Return only off, -1 turns off
            ' the limit checks in ArticleSearch and getResults.
            returnOnly = nuReturnItems.Text
        Else
            returnOnly = -1
        End If
        ' With no directory ticked nothing starts, although the keywords were already saved above.
        If cboSites.CheckedItems.Count = 0 Then
            MsgBox("Check directories you want to search !!!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If searchTerm.Length > 0 Then
            StartSearch()
        Else
            MsgBox("Enter search term first !!!", MsgBoxStyle.Exclamation)
        End If

    End Sub
    ''' <summary>
    ''' Only raises mStopSearch. The worker sees it at its next check and calls SearchStopped. The
    ''' button is enabled again straight away, so a second press just sets the flag again.
    ''' </summary>
    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        If mSearchStarted Then
            MsgBox("Execution will be aborted in few moments.", MsgBoxStyle.Information)
            btnStop.Enabled = False
            mStopSearch = True

            btnStop.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Resets the counter, the result table and the shared page buffer, and unbinds the grid. It
    ''' then runs ArticleSearch on a new background thread, which does not keep the application
    ''' alive on exit, with its UI culture set to en-US.
    ''' </summary>
    Private Sub StartSearch()
        articleCount = 0
        mDatatable = Nothing
        strData = String.Empty
        ProgressBar1.Value = 0
        DataGrid1.DataSource = Nothing
        mSearchStarted = True
        mSearchThread = New Thread(AddressOf ArticleSearch)
        mSearchThread.IsBackground = True
        mSearchThread.CurrentUICulture = New CultureInfo("en-US", False)
        mSearchThread.Start()

    End Sub
    ''' <summary>
    ''' Worker body: for each checked directory and each keyword it fetches results and appends rows
    ''' to mDatatable, then binds the table and enables Start again. Directory names are compared
    ''' upper-cased and right-trimmed against fixed labels, so a list entry that matches none of
    ''' them is passed over.
    ''' </summary>
    Private Sub ArticleSearch()
        Dim tmpArray() As String
        Dim googleOperator As String
        Dim checkedSites As New ArrayList
        ' The boxes and the directory list are read on the form's thread.
        OnFormThread(Sub()
                         ' Keywords are split on commas without trimming, so "seo, web" searches
                         ' for "seo" and for " web".
                         tmpArray = txtSearchTerm.Text.TrimEnd.Split(",")
                         If txtGoogleOperator.Text.Length > 0 Then
                             googleOperator = txtGoogleOperator.Text.TrimEnd
                             ' A typed operator such as intitle becomes intitle:, which gives
                             ' queries like intitle:"seo" followed by the site filter. With the
                             ' box empty, googleOperator stays Nothing, and VB concatenation
                             ' treats that as empty text.
                             If Not googleOperator.EndsWith(":") Then googleOperator = googleOperator & ":"
                         End If
                         checkedSites.AddRange(cboSites.CheckedItems)
                         btnStart.Enabled = False
                     End Sub)
        ' A fresh table for each run. AllowNew is off so the grid shows no blank new-row line.
        mDatatable = CreateDataTable()
        mDatatable.DefaultView.AllowNew = False
        Dim i, j As Integer
        Dim directory As String
        Dim URL, strPost As String

        ' checkedSites is a snapshot taken on the form's thread, so ticking or unticking
        ' directories during a run has no effect on it.
        For i = 0 To checkedSites.Count - 1
            directory = checkedSites(i)
            ' Google-backed directories: each keyword becomes one quoted-phrase query limited to
            ' the directory's site, and getResults pages through the answers. The stop flag is
            ' tested inside getResults, not in this loop.
            If directory.ToUpper.TrimEnd = "EZINEARTICLES.COM (GOOGLE SEARCH)" Then
                For j = 0 To tmpArray.Length - 1
                    OnFormThread(Sub() StatusBarPanel1.Text = "Performing search at: " & directory & " for keyword : " & tmpArray(j))
                    URL = "sopt=body&stxt=" & tmpArray(j)
                    If mGoogleKey.TrimEnd.Length > 0 Then
                        getResults(googleOperator & """" & tmpArray(j) & """ site:www.ezinearticles.com", directory)
                    Else
                        OnFormThread(Sub() MsgBox("Please enter you Google Api Key on File menu > Settings screen", MsgBoxStyle.Exclamation))
                    End If

                Next
            ElseIf directory.ToUpper.TrimEnd = "ISNARE.COM (GOOGLE SEARCH)" Then
                For j = 0 To tmpArray.Length - 1
                    OnFormThread(Sub() StatusBarPanel1.Text = "Performing search at: " & directory & " for keyword : " & tmpArray(j))
                    If mGoogleKey.TrimEnd.Length > 0 Then
                        getResults(googleOperator & """" & tmpArray(j) & """ site:www.isnare.com", directory)
                    Else
                        OnFormThread(Sub() MsgBox("Please enter you Google Api Key on File menu > Settings screen", MsgBoxStyle.Exclamation))
                    End If
                Next
            ElseIf directory.ToUpper.TrimEnd = "GOARTICLES.COM (GOOGLE SEARCH)" Then
                For j = 0 To tmpArray.Length - 1
                    OnFormThread(Sub() StatusBarPanel1.Text = "Performing search at: " & directory & " for keyword : " & tmpArray(j))
                    If mGoogleKey.TrimEnd.Length > 0 Then
                        getResults(googleOperator & """" & tmpArray(j) & """ site:www.goarticles.com", directory)
                    Else
                        OnFormThread(Sub() MsgBox("Please enter you Google Api Key on File menu > Settings screen", MsgBoxStyle.Exclamation))
                    End If
                Next
            ElseIf directory.ToUpper.TrimEnd = "ARTICLECITY.COM (GOOGLE SEARCH)" Then
                For j = 0 To tmpArray.Length - 1
                    OnFormThread(Sub() StatusBarPanel1.Text = "Performing search at: " & directory & " for keyword : " & tmpArray(j))
                    If mGoogleKey.TrimEnd.Length > 0 Then
                        getResults(googleOperator & """" & tmpArray(j) & """ site:www.articlecity.com", directory)
                    Else
                        OnFormThread(Sub() MsgBox("Please enter you Google Api Key on File menu > Settings screen", MsgBoxStyle.Exclamation))
                    End If
                Next
            ElseIf directory.ToUpper.TrimEnd = "CONTENTDESK.COM (GOOGLE SEARCH)" Then
                For j = 0 To tmpArray.Length - 1
                    OnFormThread(Sub() StatusBarPanel1.Text = "Performing search at: " & directory & " for keyword : " & tmpArray(j))
                    If mGoogleKey.TrimEnd.Length > 0 Then
                        getResults(googleOperator & """" & tmpArray(j) & """ site:www.contentdesk.com", directory)
                    Else
                        OnFormThread(Sub() MsgBox("Please enter you Google Api Key on File menu > Settings screen", MsgBoxStyle.Exclamation))
                    End If
                Next
            ElseIf directory.ToUpper.TrimEnd = "ARTICLEHUB.COM (GOOGLE SEARCH)" Then
                For j = 0 To tmpArray.Length - 1
                    OnFormThread(Sub() StatusBarPanel1.Text = "Performing search at: " & directory & " for keyword : " & tmpArray(j))
                    If mGoogleKey.TrimEnd.Length > 0 Then
                        getResults(googleOperator & """" & tmpArray(j) & """ site:www.ARTICLEHUB.com", directory)
                    Else
                        OnFormThread(Sub() MsgBox("Please enter you Google Api Key on File menu > Settings screen", MsgBoxStyle.Exclamation))
                    End If
                Next
            ElseIf directory.ToUpper.TrimEnd = "EZINEARTICLES.COM" Then
                ' Directories with a single result page: one POST per keyword. ParseRootDocument
                ' counts the headline links on that page, and ParseSearchResults reads the same
                ' page only when the count is positive.
                For j = 0 To tmpArray.Length - 1
                    If mStopSearch Then
                        SearchStopped()
                        Exit Sub
                    End If
                    OnFormThread(Sub() StatusBarPanel1.Text = "Performing search at: " & directory & " for keyword : " & tmpArray(j))
                    ' The keyword is percent-escaped, which keeps the posted body ASCII so that
                    ' its character length equals its byte length.
                    URL = "sopt=title&stxt=" & Uri.EscapeDataString(tmpArray(j))
                    ' When the fetch fails, readHtmlPageWithPost logs the error and this keyword
                    ' is skipped.
                    If readHtmlPageWithPost("http://www.ezinearticles.com", URL) Then
                        ParseRootDocument(directory)
                        If articleCount > 0 Then
                            ParseSearchResults(directory)
                        End If
                    End If
                Next
            ElseIf directory.ToUpper.TrimEnd = "ARTICLEHUB.COM" Then
                For j = 0 To tmpArray.Length - 1
                    If mStopSearch Then
                        SearchStopped()
                        Exit Sub
                    End If
                    OnFormThread(Sub() StatusBarPanel1.Text = "Performing search at:" & directory & " for keyword : " & tmpArray(j))
                    URL = "q=" & Uri.EscapeDataString(tmpArray(j))
                    If readHtmlPageWithPost("http://www.articlehub.com/admin.php", URL) Then
                        ParseRootDocument(directory)
                        If articleCount > 0 Then
                            ParseSearchResults(directory)
                        End If
                    End If
                Next
            ElseIf directory.ToUpper.TrimEnd = "family-content.com".ToUpper Then
                ' Paged directory: the first POST returns page one and the total count. Later
                ' pages are requested by result offset, 20 results at a time.
                Dim k, n As Integer

                For j = 0 To tmpArray.Length - 1
                    OnFormThread(Sub() StatusBarPanel1.Text = "Performing search at:" & directory & " for keyword : " & tmpArray(j))
                    URL = "searchchoice=all&searchtype=new&searchterm=" & Uri.EscapeDataString(tmpArray(j))
                    If readHtmlPageWithPost("http://www.family-content.com/cgi-bin/articles/search.pl", URL) Then
                        ParseRootDocument(directory)
                        If articleCount > 0 Then
                            OnFormThread(Sub()
                                             ProgressBar1.Value = 0
                                             ProgressBar1.Step = 20
                                             ProgressBar1.Maximum = articleCount
                                         End Sub)
                            ' Example with 45 results: n takes 1, 21 and 41. n = 1 parses the page
                            ' already in strData, n = 21 posts searchnum=20 and n = 41 posts
                            ' searchnum=40. The status shows the ranges 1–21, 21–41 and 41–45.
                            For n = 1 To articleCount Step 20
                                If mStopSearch Then
                                    SearchStopped()
                                    Exit Sub
                                End If
                                ' Tested before each further page, against every row gathered so
                                ' far in this run, not only the rows for this keyword.
                                If returnOnly > -1 Then
                                    If mDatatable.Rows.Count >= returnOnly Then
                                        Exit For
                                    End If
                                End If
                                If n + 20 <= articleCount Then
                                    k = n + 20
                                Else
                                    k = articleCount
                                End If
                                OnFormThread(Sub() StatusBarPanel1.Text = "Retriving article headlines source: " & directory & " from result " & n.ToString & " to " & k.ToString & " from " & articleCount.ToString)
                                If n = 1 Then
                                    ParseSearchResults(directory)
                                    OnFormThread(Sub() ProgressBar1.PerformStep())
                                Else
                                    strPost = "searchtype=num&searchchoice=any&searchnum=" & (n - 1).ToString & "&searchterm=" & Uri.EscapeDataString(tmpArray(j))
                                    If readHtmlPageWithPost("http://www.family-content.com/cgi-bin/articles/search.pl", strPost) Then
                                        ParseSearchResults(directory)
                                        OnFormThread(Sub() ProgressBar1.PerformStep())
                                    End If

                                End If
                            Next
                        End If
                    End If

                Next
            ElseIf directory.ToUpper.TrimEnd = "IDEAMARKETERS.COM" Then
                ' Same paging as the branch above, with pages of 10. Later pages are fetched by
                ' GET with StartRow set to n + 1: with 25 results n runs 1, 11 and 21, and the
                ' requests use StartRow 12 and 22.
                Dim k, n As Integer

                For j = 0 To tmpArray.Length - 1
                    OnFormThread(Sub() StatusBarPanel1.Text = "Performing search at:" & directory & " for keyword : " & tmpArray(j))
                    URL = "keyword=" & Uri.EscapeDataString(tmpArray(j)) & "&what=title"
                    If readHtmlPageWithPost("http://www.ideamarketers.com/library/results.cfm?wherefrom=SEARCH", URL) Then
                        ParseRootDocument(directory)
                        If articleCount > 0 Then
                            OnFormThread(Sub()
                                             ProgressBar1.Value = 0
                                             ProgressBar1.Step = 10
                                             ProgressBar1.Maximum = articleCount
                                         End Sub)
                            For n = 1 To articleCount Step 10
                                If mStopSearch Then
                                    SearchStopped()
                                    Exit Sub
                                End If
                                If returnOnly > -1 Then
                                    If mDatatable.Rows.Count >= returnOnly Then
                                        Exit For
                                    End If
                                End If
                                If n + 10 <= articleCount Then
                                    k = n + 10
                                Else
                                    k = articleCount
                                End If
                                OnFormThread(Sub() StatusBarPanel1.Text = "Retriving article headlines source: " & directory & " from result " & n.ToString & " to " & k.ToString & " from " & articleCount.ToString)
                                If n = 1 Then
                                    ParseSearchResults(directory)
                                    OnFormThread(Sub() ProgressBar1.PerformStep())
                                Else
                                    If GetData("http://www.ideamarketers.com/library/results.cfm?what=both&StartRow=" & (n + 1).ToString & "&wherefrom=Start&keyword=" & Uri.EscapeDataString(tmpArray(j))) Then
                                        ParseSearchResults(directory)
                                        OnFormThread(Sub() ProgressBar1.PerformStep())
                                    End If

                                End If
                            Next
                        End If
                    End If

                Next
            End If

        Next
        ' Reached after every directory has been handled, including after getResults returned
        ' early on a stop. In that case SearchStopped has already queued one bind and this queues
        ' another.
        Try
            Me.BeginInvoke(CallDataBindToDataGrid)
            OnFormThread(Sub()
                             ProgressBar1.Value = 0
                             StatusBarPanel1.Text = "Article headlines retrived"
                             btnStart.Enabled = True
                         End Sub)
        Catch ex As Exception
            OnFormThread(Sub()
                             MsgBox("There is problem with datagrid binding after search has finished.", MsgBoxStyle.Critical)
                             mLogger.WriteException(ex)
                         End Sub)
        End Try
    End Sub
    ''' <summary>
    ''' Ends a stopped run with what was gathered so far. It clears any row filter left by a
    ''' duplicate check, resets the status and progress, binds the partial table and enables Start
    ''' again. It is called on the worker thread.
    ''' </summary>
    Private Sub SearchStopped()
        Try
            mDatatable.DefaultView.RowFilter = Nothing
            OnFormThread(Sub()
                             StatusBarPanel1.Text = "Article headlines search stopped"
                             ProgressBar1.Value = 0
                         End Sub)
            Me.BeginInvoke(CallDataBindToDataGrid)
            OnFormThread(Sub() btnStart.Enabled = True)
        Catch ex As Exception
            OnFormThread(Sub()
                             MsgBox("There is problem with datagrid binding after search has finished.", MsgBoxStyle.Critical)
                             mLogger.WriteException(ex)
                         End Sub)
        End Try

    End Sub
    ''' <summary>
    ''' Fetches a URL by GET and stores the whole body in strData. On any error it logs and returns
    ''' False, and strData still holds the previous page.
    ''' </summary>
    Private Function GetData(ByVal url As String) As Boolean
        Dim content As String
        Dim request As WebRequest
        Dim response As WebResponse
        Dim reader As StreamReader
        Try
            request = WebRequest.Create(url)

            response = request.GetResponse()
        Catch ex As Exception
            OnFormThread(Sub() mLogger.WriteException(ex))
            Return False
        End Try

        Try
            reader = New StreamReader(response.GetResponseStream)
            content = reader.ReadToEnd()
            reader.Close()
            strData = content

        Catch ex As Exception
            OnFormThread(Sub() mLogger.WriteException(ex))
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Posts a form-encoded body and stores the reply in strData. It logs and returns False if
    ''' writing the body or reading the reply fails, and strData is then left unchanged.
    ''' ContentLength is the string's character count, so it matches only ASCII bodies, such as the
    ''' escaped ones ArticleSearch builds.
    ''' </summary>
    Private Function readHtmlPageWithPost(ByVal url As String, ByVal strPost As String) As Boolean
        Dim myRequest As HttpWebRequest = WebRequest.Create(url)
        myRequest.Method = "POST"
        myRequest.ContentLength = strPost.Length
        myRequest.ContentType = "application/x-www-form-urlencoded"

        Try
            Dim myWriter As New StreamWriter(myRequest.GetRequestStream())

            myWriter.Write(strPost)
            ' Closing the writer closes the request stream, which must happen before GetResponse
            ' can send the request.
            myWriter.Close()
        Catch ex As Exception
            OnFormThread(Sub() mLogger.WriteException(ex))
            Return False
        End Try


        Try
            Dim myResponse As WebResponse = myRequest.GetResponse()

            Dim sr As New StreamReader(myResponse.GetResponseStream())

            strData = sr.ReadToEnd()
            sr.Close()
        Catch ex As Exception
            OnFormThread(Sub() mLogger.WriteException(ex))
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Column layout shared by the empty startup table and by each run's results. Every column is a
    ''' string except the RETRIVE Boolean, so dates and counts are kept as the text that was
    ''' scraped.
    ''' </summary>
    Private Function CreateDataTable() As DataTable
        Dim mytype As Type = System.Type.GetType("System.String")
        Dim myDataTable As New DataTable
        myDataTable.Columns.Add(New DataColumn("WEBARTICLE_ID", mytype))
        myDataTable.Columns.Add(New DataColumn("TITLE", mytype))
        myDataTable.Columns.Add(New DataColumn("AUTHOR", mytype))
        myDataTable.Columns.Add(New DataColumn("ARTICLE_URL", mytype))
        myDataTable.Columns.Add(New DataColumn("DOWNLOAD_COUNT", mytype))
        myDataTable.Columns.Add(New DataColumn("ARTICLE_DATE", mytype))
        myDataTable.Columns.Add(New DataColumn("SOURCE", mytype))

        myDataTable.Columns.Add(New DataColumn("RETRIVE", System.Type.GetType("System.Boolean")))
        myDataTable.Columns.Add(New DataColumn("SNIPPET", mytype))

        Return myDataTable
    End Function
    ''' <summary>
    ''' Runs on the form's thread; the worker queues it through BeginInvoke. It rebuilds the table
    ''' style and binds mDatatable with deletes turned off. When there are rows, it puts the current
    ''' cell on the first row's Retrive check box.
    ''' </summary>
    Public Sub DataBindToDataGrid()
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(CreateTableStyle())
        mDatatable.DefaultView.AllowDelete = False
        mDatatable.DefaultView.RowFilter = Nothing
        DataGrid1.DataSource = mDatatable
        If mDatatable.DefaultView.Count > 0 Then
            CType(DataGrid1.TableStyles(0).GridColumnStyles("RETRIVE"), DataGridCheckBoxColumn).DropEdit()
            DataGrid1.Focus()
            ' Column 4 is the fifth style added in CreateTableStyle, RETRIVE, because the grid
            ' numbers its columns in table-style order.
            DataGrid1.CurrentCell = New DataGridCell(0, 4)
        End If
        DataGrid1.Refresh()
    End Sub
    ''' <summary>
    ''' Grid layout for mDatatable, which must not be Nothing here. The id column has width 0, so it
    ''' is hidden. The text columns are read-only, leaving the Retrive check box as the only
    ''' editable cell. Columns that are not listed, such as ARTICLE_URL and SNIPPET, are not shown.
    ''' </summary>
    Private Function CreateTableStyle() As DataGridTableStyle
        Dim TableStyle As New DataGridTableStyle()
        Dim TextColumn As DataGridTextBoxColumn
        Dim boolColumn As DataGridBoolColumn

        TableStyle.MappingName = mDatatable.TableName
        TextColumn = New DataGridTextBoxColumn()
        TextColumn.MappingName = "WEBARTICLE_ID"
        TextColumn.HeaderText = "WEBARTICLE_ID"
        TextColumn.ReadOnly = True
        TextColumn.Width = 0
        TableStyle.GridColumnStyles.Add(TextColumn)


        TextColumn = New DataGridTextBoxColumn()
        TextColumn.MappingName = "TITLE"
        TextColumn.HeaderText = "Title/Snippet"
        TextColumn.ReadOnly = True
        TextColumn.Width = 400
        TableStyle.GridColumnStyles.Add(TextColumn)


        TextColumn = New DataGridTextBoxColumn()
        TextColumn.MappingName = "AUTHOR"
        TextColumn.HeaderText = "Author"
        TextColumn.ReadOnly = True
        TextColumn.Width = 100
        TableStyle.GridColumnStyles.Add(TextColumn)

        TextColumn = New DataGridTextBoxColumn()
        TextColumn.MappingName = "Source"
        TextColumn.HeaderText = "Source"
        TextColumn.ReadOnly = True
        TextColumn.Width = 120
        TableStyle.GridColumnStyles.Add(TextColumn)


        boolColumn = New DataGridCheckBoxColumn()
        boolColumn.MappingName = "RETRIVE"
        boolColumn.HeaderText = "Retrive"
        ' With AllowNull off, the check box moves only between checked and unchecked and never
        ' shows an undecided state.
        boolColumn.AllowNull = False
        boolColumn.Width = 55
        TableStyle.GridColumnStyles.Add(boolColumn)


        TableStyle.RowHeadersVisible = True
        TableStyle.SelectionBackColor = Color.Yellow
        TableStyle.SelectionForeColor = Color.Black
        Return TableStyle
    End Function

    ''' <summary>
    ''' Opens the current row's article in a maximised viewer. Rows labelled ideamarketers.com or
    ''' ezinearticles.com hold site-relative links taken from the scraped page, so the site address
    ''' is put in front of them. Google-backed rows carry a different label, so they fall through to
    ''' the last branch and use the URL as stored.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim article_url As String
        If mDatatable Is Nothing Then Exit Sub
        If mDatatable.Rows.Count > 0 Then
            Dim frm As New frmViewArticle
            If CStr(mDatatable.DefaultView(DataGrid1.CurrentRowIndex).Item("SOURCE")).ToUpper = "ideamarketers.com".ToUpper Then
                article_url = "http://www.ideamarketers.com/library/" & CStr(mDatatable.DefaultView(DataGrid1.CurrentRowIndex).Item("ARTICLE_URL"))
            ElseIf CStr(mDatatable.DefaultView(DataGrid1.CurrentRowIndex).Item("SOURCE")).ToUpper = "ezinearticles.com".ToUpper Then
                article_url = "http://www.ezinearticles.com" & CStr(mDatatable.DefaultView(DataGrid1.CurrentRowIndex).Item("ARTICLE_URL"))
            Else
                article_url = mDatatable.DefaultView(DataGrid1.CurrentRowIndex).Item("article_url")
            End If
            frm.ArticleURL = article_url
            frm.WindowState = FormWindowState.Maximized
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        End If
    End Sub
    ' Adds article to database
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Writes every checked row into ARTICLES for the project with RETRIVED = 0, then empties
        ' the list. It runs on the form's thread and uses one connection for all inserts; a failed
        ' insert shows a message and the loop goes on.
        Dim strSQL As String
        Dim dr As DataRow
        If mDatatable Is Nothing Then Exit Sub
        Button2.Enabled = False

        ProgressBar1.Maximum = mDatatable.Rows.Count
        ProgressBar1.Value = 0
        If mDatatable.Rows.Count > 0 Then
            mDP.OpenConnection()
            Dim url As String
            Dim tmpURL As String
            Dim tmpDate As DateTime

            For Each dr In mDatatable.Rows
                ProgressBar1.PerformStep()
                If dr.Item("RETRIVE") = True Then
                    ' In demo mode the project's article count is checked again before each
                    ' insert. At 20 one more row is still saved; at 21 the next checked row ends
                    ' the method, leaving earlier inserts in place and the list uncleared.
                    If Not mLicOk Then
                        strSQL = "SELECT COUNT(*) FROM ARTICLES WHERE PROJECT_ID=" & mProject_id.ToString

                        If mDP.ExecuteScalar(strSQL) > 20 Then
                            MsgBox("In demo version only 20 articles per project can be retrived !!!", MsgBoxStyle.Exclamation)
                            MsgBox("This project allready contain more than 20 articles selected/retrived !!!", MsgBoxStyle.Exclamation)
                            mDP.CloseConnection()
                            Button2.Enabled = True
                            Exit Sub
                        End If
                    End If
                    ' Relative links from the two scraping sources are made absolute in the row
                    ' itself before saving, with the same prefixes Button1 adds when viewing.
                    If CStr(dr.Item("SOURCE")).ToUpper = "ideamarketers.com".ToUpper Then
                        url = "http://www.ideamarketers.com/library/" & CStr(dr.Item("ARTICLE_URL"))
                        dr.BeginEdit()
                        dr.Item("ARTICLE_URL") = url
                        dr.EndEdit()
                    ElseIf CStr(dr.Item("SOURCE")).ToUpper = "ezinearticles.com".ToUpper Then
                        tmpURL = "http://www.ezinearticles.com" & CStr(dr.Item("ARTICLE_URL"))
                        dr.BeginEdit()
                        dr.Item("ARTICLE_URL") = tmpURL
                        dr.EndEdit()
                    End If
                    strSQL = "INSERT INTO ARTICLES (PROJECT_ID,HEADLINE,AUTHOR,PUBLISHED_DATE,ARTICLE_URL,SNIPPET,SOURCE,RETRIVED) VALUES("
                    strSQL &= mProject_id.ToString & ","
                    strSQL &= "'" & CStr(dr.Item("TITLE")).Replace("'", "''") & "',"
                    strSQL &= "'" & CStr(dr.Item("AUTHOR")).Replace("'", "''") & "',"
                    Try
                        ' Parsed under the form thread's culture. Text that does not parse,
                        ' including the placeholder date, makes the statement use the SQL
                        ' expression DATE() instead.
                        tmpDate = DateTime.Parse(CStr(dr.Item("ARTICLE_DATE")))
                        strSQL &= "'" & CStr(tmpDate) & "',"
                    Catch ex As Exception
                        strSQL &= "DATE(),"
                    End Try
                    strSQL &= "'" & CStr(dr.Item("ARTICLE_URL")).Replace("'", "''") & "',"
                    strSQL &= "'" & CStr(dr.Item("SNIPPET")).Replace("'", "''") & "','"
                    strSQL = strSQL & dr.Item("SOURCE") & "',0)"
                    If Not mDP.ExecuteNonQuery(strSQL) Then
                        MsgBox("Error")
                    End If

                End If

            Next
            mDP.CloseConnection()
            ' Cleared after the loop, so rows that were left unchecked are dropped as well.
            If Not mDatatable Is Nothing Then
                mDatatable.Rows.Clear()
            End If
            MsgBox("Selected articles are marked for retrival.", MsgBoxStyle.Information)
        End If
        Button2.Enabled = True
        ProgressBar1.Value = 0
    End Sub
    ' Clear dataGrid whith search results
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Only the rows are removed; the table stays bound, so the grid simply shows empty.
        If MsgBox("Clear list ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If Not mDatatable Is Nothing Then
                mDatatable.Rows.Clear()
            End If
        End If
    End Sub
    Private Sub frmSearchArticles_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Sets RETRIVE to False on every result row, so Button2 saves nothing until some rows are
    ''' checked again. It does nothing before the first search, while mDatatable is still Nothing.
    ''' </summary>
    Private Sub UncheckAll()
        If mDatatable Is Nothing Then Exit Sub
        Dim dr As DataRow
        If mDatatable.Rows.Count > 0 Then
            For Each dr In mDatatable.Rows
                dr.BeginEdit()
                dr.Item("RETRIVE") = False
                dr.EndEdit()
            Next
        End If
    End Sub

    Private Sub btnUncheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUncheckAll.Click
        UncheckAll()
    End Sub

    Private Sub rbReturnOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbReturnOnly.CheckedChanged
        ' The limit box can be edited only while Return only is selected, and btnStart_Click reads
        ' it only in that case.
        If rbReturnOnly.Checked Then
            nuReturnItems.Enabled = True
        Else
            nuReturnItems.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Sets articleCount from the page in strData. For paged directories a regex captures the total
    ''' printed on the page, and the last match wins. For EZINEARTICLES.COM and ARTICLEHUB.COM the
    ''' count is the number of headline matches on the page itself. A captured total is converted to
    ''' Integer implicitly.
    ''' </summary>
    Private Sub ParseRootDocument(ByVal sourceSite As String)
        ' sourceSite - for which source are we parsing
        Dim RegexObj As Regex
        Dim RexMatch As Match
        Dim MatchCol As MatchCollection
        Dim pattern As String
        ' A page without a count match gives 0, not the count of the keyword before.
        articleCount = 0
        ' If GoArticles.com search display how many results are found here
        If sourceSite.ToUpper.TrimEnd = "GOARTICLES.COM" Then
            ' The page words its count differently depending on whether a term was searched, so
            ' the length of searchTerm picks which phrase to look for.
            If searchTerm.Length > 0 Then
                pattern = "there\swere\s(?<ARTICLE_COUNT>.*)\n\smatching"
            Else
                pattern = "there\sare\s(?<ARTICLE_COUNT>.*)\n\smatching"
            End If
        ElseIf sourceSite.ToUpper.TrimEnd = "EZINEARTICLES.COM" Then
            ' Each link is put on its own line because . does not match a newline here. Otherwise
            ' the greedy groups could run across several links on one line and merge them into one
            ' match. ParseSearchResults then reads this rewritten text.
            strData = strData.Replace("</a>", "</a>" & vbCrLf)
            pattern = "<a href=.(?<ARTICLE_URL>.*).><b>(?<TITLE>.*)</b></a>\s*"
        ElseIf sourceSite.ToUpper.TrimEnd = "ARTICLEHUB.COM" Then
            ' Counts headline cells that carry an author. The results pattern also requires the
            ' date cell that follows, so the two counts can differ.
            pattern = "<td><a href=.(?<ARTICLE_URL>.*)"">(?<TITLE>.*)</a><br>\n*\s*By:(?<GARBAGE>.*)>(?<AUTHOR>.*)</a></td>"
        ElseIf sourceSite.ToUpper.TrimEnd = "ISNARE.COM" Then
            pattern = "of\s*<b>(?<ARTICLE_COUNT>.*)</b>\s*article.s."
        ElseIf sourceSite.ToUpper.TrimEnd = "IDEAMARKETERS.COM" Then
            pattern = "of\s*(?<ARTICLE_COUNT>.*)\s*items"
        ElseIf sourceSite.ToUpper.TrimEnd = "family-content.com".ToUpper Then
            pattern = "of\s*(?<ARTICLE_COUNT>.*)\s*Article.s."
        End If
        ' No options are given here, so these patterns are case-sensitive, unlike the ones in
        ' ParseSearchResults.
        RegexObj = New Regex(pattern)
        MatchCol = RegexObj.Matches(strData)
        If sourceSite.ToUpper.TrimEnd = "GOARTICLES.COM" Then
            For Each RexMatch In MatchCol
                articleCount = RexMatch.Groups("ARTICLE_COUNT").Value
            Next
        ElseIf sourceSite.ToUpper.TrimEnd = "EZINEARTICLES.COM" Then
            If Not MatchCol Is Nothing Then
                articleCount = MatchCol.Count
            Else
                articleCount = 0
            End If
        ElseIf sourceSite.ToUpper.TrimEnd = "ARTICLEHUB.COM" Then
            If Not MatchCol Is Nothing Then
                articleCount = MatchCol.Count
            Else
                articleCount = 0
            End If
        ElseIf sourceSite.ToUpper.TrimEnd = "ISNARE.COM" Then
            For Each RexMatch In MatchCol
                articleCount = RexMatch.Groups("ARTICLE_COUNT").Value
            Next
        ElseIf sourceSite.ToUpper.TrimEnd = "IDEAMARKETERS.COM" Then
            For Each RexMatch In MatchCol
                articleCount = RexMatch.Groups("ARTICLE_COUNT").Value
            Next
        ElseIf sourceSite.ToUpper.TrimEnd = "family-content.com".ToUpper Then
            For Each RexMatch In MatchCol
                articleCount = RexMatch.Groups("ARTICLE_COUNT").Value
            Next
        End If
    End Sub
    ''' <summary>
    ''' Turns each pattern match in strData into a result row. It decodes a few numeric entities and
    ''' strips highlight markup from the title and author. It skips titles already saved for the
    ''' project or already in this run's table, and fills in a placeholder for missing or archived
    ''' dates. Matching ignores case.
    ''' </summary>
    Private Sub ParseSearchResults(ByVal sourceSite As String)
        Dim RegexObj As Regex
        Dim RexMatch As Match
        Dim MatchCol As MatchCollection
        Dim pattern As String
        Dim mRow As DataRow
        ' Depending of the directori we are searching set patern for each site
        If sourceSite.ToUpper.TrimEnd = "GOARTICLES.COM" Then
            pattern = "<a href=""(?<ARTICLE_URL>.*)""\starget=._newarticle.>(?<TITLE>.*)</a></strong>\s*\n<em>\s*by (?<AUTHOR>.*)</em><br>&nbsp;(?<WORDS>.*)\s*words\s*.Downloaded\s*(?<DOWNLOAD>.*)\s*times.<br>\s*&nbsp;Submitted:(?<ARTICLE_DATE>.*)\s*<p>"
        ElseIf sourceSite.ToUpper.TrimEnd = "EZINEARTICLES.COM" Then
            pattern = "<a href=.(?<ARTICLE_URL>.*).><b>(?<TITLE>.*)</b></a>\s*"
        ElseIf sourceSite.ToUpper.TrimEnd = "ARTICLEHUB.COM" Then
            pattern = "<td><a href=.(?<ARTICLE_URL>.*)"">(?<TITLE>.*)</a><br>\n*\s*By:(?<GARBAGE>.*)>(?<AUTHOR>.*)</a></td>\n*<td>(?<ARTICLE_DATE>.*)</td>"
        ElseIf sourceSite.ToUpper.TrimEnd = "CONTENTDESK.COM" Then
        ElseIf sourceSite.ToUpper.TrimEnd = "ISNARE.COM" Then
        ElseIf sourceSite.ToUpper.TrimEnd = "IDEAMARKETERS.COM" Then
            pattern = "</font><font face=.arial,helvetica. size=.3.>\n*\s*<B><a href=.(?<ARTICLE_URL>.*).>(?<TITLE>.*)</a></B><br></font>\n*\s*<font face=.arial,helvetica. size=.2.>\n*\s*<I>\s*(?<GARBAGE>.*)>(?<AUTHOR>.*)</a>"
        ElseIf sourceSite.ToUpper.TrimEnd = "family-content.com".ToUpper Then
            pattern = "<font size=.2. face=.Arial, Helvetica, sans-serif.><a href=.(?<ARTICLE_URL>.*)""\s*target=._blank.>(?<TITLE>.*)</a><br>(?<GARBAGE>.*).>(?<AUTHOR>.*)</a>"
        End If
        RegexObj = New Regex(pattern, RegexOptions.IgnoreCase)
        MatchCol = RegexObj.Matches(strData)

        ' One connection serves the duplicate query for every match on the page.
        mDP.OpenConnection()
        Dim mPattern As String
        Dim mTitle, mAuthor, mDownload, mDate, mArticleURL As String
        Dim mArticleID As String
        For Each RexMatch In MatchCol
            mArticleID = RexMatch.Groups("ARTICLE_ID").Value
            mTitle = RexMatch.Groups("TITLE").Value
            mAuthor = RexMatch.Groups("AUTHOR").Value
            mDownload = RexMatch.Groups("DOWNLOAD").Value
            mDate = RexMatch.Groups("ARTICLE_DATE").Value
            mArticleURL = RexMatch.Groups("ARTICLE_URL").Value

            mPattern = "&#63;"
            mTitle = mTitle.Replace(mPattern, "?")
            mPattern = "&#58;"
            mTitle = mTitle.Replace(mPattern, ":")
            mPattern = "&#34;"
            mTitle = mTitle.Replace(mPattern, """")
            mPattern = "&#39;"
            mTitle = mTitle.Replace(mPattern, "'")
            mPattern = "&#40;"
            mTitle = mTitle.Replace(mPattern, "(")
            mPattern = "&#41;"
            mTitle = mTitle.Replace(mPattern, ")")
            mPattern = "<STRONG>"
            mTitle = mTitle.Replace(mPattern, "")
            mPattern = "</STRONG>"
            mTitle = mTitle.Replace(mPattern, "")
            mPattern = "<strong>"
            mTitle = mTitle.Replace(mPattern, "")
            mPattern = "</strong>"
            mTitle = mTitle.Replace(mPattern, "")
            'replace <font style="background-color:#FFFF00;">devices</font>
            mTitle = mTitle.Replace("<font style=""background-color:#FFFF00;"">", "")
            mTitle = mTitle.Replace("</font>", "")
            mPattern = "&#63;"
            mAuthor = mAuthor.Replace(mPattern, "?")
            mPattern = "&#58;"
            mAuthor = mAuthor.Replace(mPattern, ":")
            mPattern = "&#34;"
            mAuthor = mAuthor.Replace(mPattern, """")
            mPattern = "&#39;"
            mAuthor = mAuthor.Replace(mPattern, "'")
            mPattern = "&#40;"
            mAuthor = mAuthor.Replace(mPattern, "(")
            mPattern = "&#41;"
            mAuthor = mAuthor.Replace(mPattern, ")")
            mPattern = "&nbsp;"
            mAuthor = mAuthor.Replace(mPattern, "")
            ' This is a last chance to skip article if it allready exist in database
            Dim strSQL As String
            ' The lookup key is the title with every apostrophe turned into a space, the same form
            ' stored in SNIPPET, so titles already saved for this project are skipped.
            strSQL = "SELECT 1 FROM ARTICLES WHERE RTRIM(snippet)='" & mTitle.TrimEnd.Replace("'", " ") & "' AND PROJECT_ID=" & mProject_id.ToString
            If mDP.ExecuteScalar(strSQL) <> 1 Then
                ' Apostrophes become spaces, the same form that SNIPPET holds, which also keeps
                ' the filter's quoted literal from being cut short.
                mDatatable.DefaultView.RowFilter = "snippet='" & mTitle.Replace("'", " ") & "'"
                If mDatatable.DefaultView.Count < 1 Then
                    mRow = mDatatable.NewRow

                    mRow.Item("TITLE") = mTitle
                    mRow.Item("SNIPPET") = mTitle.Replace("'", " ")
                    mRow.Item("AUTHOR") = mAuthor
                    If mDate.TrimEnd.Length > 0 Then
                        If mDate.TrimEnd.ToUpper <> "ARCHIVED" Then
                            ' ArticleHub dates are rearranged by swapping the first two
                            ' three-character fields, so 12/31/2005 becomes 31/12/2005. This needs
                            ' at least 10 characters, or Substring throws.
                            If sourceSite.ToUpper = "ARTICLEHUB.COM" Then
                                mRow.Item("ARTICLE_DATE") = mDate.Substring(3, 3) & mDate.Substring(0, 3) & mDate.Substring(6, 4)
                            Else
                                mRow.Item("ARTICLE_DATE") = mDate
                            End If
                        Else
                            ' Archived and empty dates get fixed placeholder text, which Button2
                            ' later tries to parse as a date.
                            mRow.Item("ARTICLE_DATE") = "01.01.2000"
                        End If
                    Else
                        mRow.Item("ARTICLE_DATE") = "01.01.2000"
                    End If
                    mRow.Item("ARTICLE_URL") = mArticleURL
                    mRow.Item("SOURCE") = sourceSite
                    ' New rows start checked, so Button2 saves every row the user has not
                    ' unchecked.
                    mRow.Item("RETRIVE") = True
                    mDatatable.Rows.Add(mRow)
                Else
                    OnFormThread(Sub() StatusBarPanel1.Text = "Skipping: " & mTitle)
                End If
            Else
                OnFormThread(Sub() StatusBarPanel1.Text = "Skipping: " & mTitle)
            End If

        Next
        mDP.CloseConnection()
        mDatatable.DefaultView.RowFilter = Nothing

    End Sub
    ''' <summary>
    ''' Runs one Google query for a Google-backed directory and pages through the estimated total
    ''' ten results at a time. It keeps a result when its URL matches the directory's article marker
    ''' exactly once and its cleaned title is neither saved nor listed already. The searchTerm
    ''' parameter hides the field of the same name.
    ''' </summary>
    Private Sub getResults(ByVal searchTerm As String, ByVal sourceSite As String)
        Dim i, startRecord, maxRecords As Integer
        Dim results As GoogleSearchResult
        Dim service As New GoogleSearchService()
        Dim googleCount As Integer

        startRecord = 0
        maxRecords = 10
        If mStopSearch Then
            SearchStopped()
            Exit Sub
        End If
        Dim googleSuccess As Boolean = False
        Dim googleErrors As Integer = 0
        While Not googleSuccess
            Try
                ' The first call both fetches results 1 to 10 and reports Google's estimated
                ' total, which sizes the paging loop and the progress bar. A failed call is
                ' retried every 500 ms until one succeeds; after GoogleTries failed calls the
                ' error is shown and the query given up. The stop flag is read only outside
                ' these retry loops.
                results = service.doGoogleSearch(mGoogleKey, searchTerm, startRecord, maxRecords, False, "", False, "", "", "")
                googleCount = results.estimatedTotalResultsCount
                OnFormThread(Sub()
                                 ProgressBar1.Value = 0
                                 ProgressBar1.Step = 10
                                 ' Maximum is the estimate itself and each page steps the bar by
                                 ' 10, so the bar fills as pages are read.
                                 ProgressBar1.Maximum = googleCount
                             End Sub)
                googleSuccess = True
            Catch ex As Exception
                OnFormThread(Sub() StatusBarPanel1.Text = "Google API error - new API call is generated please wait.")
                If GoogleGaveUp(ex, googleErrors) Then Exit Sub
                Thread.Sleep(500)

            End Try
        End While


        ' Example with an estimate of 35: startRecord takes 0, 10, 20 and 30. Page 0 reuses the
        ' results of the first call, and its status line reads 1 to 11.
        If googleCount > 0 Then

            ' 10 is numer of records to retrieve from google
            For startRecord = 0 To googleCount - 1 Step 10
                If mStopSearch Then
                    SearchStopped()
                    Exit Sub
                End If

                OnFormThread(Sub() ProgressBar1.PerformStep())
                OnFormThread(Sub() StatusBarPanel1.Text = "Retriving article headlines source: " & sourceSite & " from result " & (startRecord + 1).ToString & " to " & (startRecord + 11).ToString & " from " & googleCount.ToString)

                ' Each page gets its own error count, so GoogleTries limits failures per page
                ' rather than per query.
                googleSuccess = False
                googleErrors = 0
                If startRecord > 0 Then
                    While Not googleSuccess
                        Try
                            results = service.doGoogleSearch(mGoogleKey, searchTerm, startRecord, maxRecords, False, "", False, "", "", "")
                            googleSuccess = True
                        Catch ex As Exception
                            OnFormThread(Sub() StatusBarPanel1.Text = "Google API error - new API call is generated please wait.")
                            If GoogleGaveUp(ex, googleErrors) Then Exit Sub
                            Thread.Sleep(500)
                        End Try
                    End While
                End If
                ' A page with an empty result array, whose upper bound is -1, adds nothing.
                For i = 0 To results.resultElements.GetUpperBound(0)
                    Dim articleMarker As String
                    ' Each directory has a URL fragment that marks article pages. It is used as a
                    ' regular expression, so the dots in articlehub.com match any character.
                    If sourceSite.ToUpper.TrimEnd = "EZINEARTICLES.COM (GOOGLE SEARCH)" Then
                        articleMarker = "&id="
                    ElseIf sourceSite.ToUpper.TrimEnd = "ISNARE.COM (GOOGLE SEARCH)" Then
                        articleMarker = "&ca="
                    ElseIf sourceSite.ToUpper.TrimEnd = "GOARTICLES.COM (GOOGLE SEARCH)" Then
                        articleMarker = "C="
                    ElseIf sourceSite.ToUpper.TrimEnd = "ARTICLECITY.COM (GOOGLE SEARCH)" Then
                        articleMarker = "article_"
                    ElseIf sourceSite.ToUpper.TrimEnd = "CONTENTDESK.COM (GOOGLE SEARCH)" Then
                        articleMarker = "articleid="
                    ElseIf sourceSite.ToUpper.TrimEnd = "ARTICLEHUB.COM (GOOGLE SEARCH)" Then
                        articleMarker = "articlehub.com"
                    End If
                    Dim RegexObj As Regex = New Regex(articleMarker)
                    Dim MatchCol As MatchCollection = RegexObj.Matches(results.resultElements(i).URL)
                    ' avoid displaying google/category/ google directory url's
                    If MatchCol.Count = 1 AndAlso Not results.resultElements(i).title Is Nothing AndAlso results.resultElements(i).title.TrimEnd.Length > 0 Then
                        Dim title As String
                        ' For these two directories the result snippet is used as the row title
                        ' instead of the result title.
                        If sourceSite.ToUpper.TrimEnd = "GOARTICLES.COM (GOOGLE SEARCH)" Then
                            title = results.resultElements(i).snippet
                        ElseIf sourceSite.ToUpper.TrimEnd = "CONTENTDESK.COM (GOOGLE SEARCH)" Then
                            title = results.resultElements(i).snippet
                        Else
                            title = results.resultElements(i).title
                        End If
                        title = title.Replace("&#63;", "?")
                        title = title.Replace("&#58;", ":")
                        title = title.Replace("&#34;", """")
                        title = title.Replace("&#39;", "'")
                        title = title.Replace("&#40;", "(")
                        title = title.Replace("&#41;", ")")
                        title = title.Replace("<STRONG>", "")
                        title = title.Replace("</STRONG>", "")
                        title = title.Replace("<strong>", "")
                        title = title.Replace("</strong>", "")
                        title = title.Replace("<b>", "")
                        title = title.Replace("</b>", "")
                        title = title.Replace("<br>", "")
                        ' &quot; is removed rather than turned into a quote.
                        title = title.Replace("&quot;", "")
                        'replace <font style="background-color:#FFFF00;">devices</font>
                        title = title.Replace("<font style=""background-color:#FFFF00;"">", "")
                        title = title.Replace("</font>", "")
                        Dim strSQL As String
                        ' Same two-level duplicate check as in ParseSearchResults, except that the
                        ' title is right-trimmed in both lookups and the connection is opened and
                        ' closed for each result.
                        strSQL = "SELECT 1 FROM ARTICLES WHERE RTRIM(snippet)='" & title.TrimEnd.Replace("'", " ") & "' AND PROJECT_ID=" & mProject_id.ToString
                        mDP.OpenConnection()
                        If mDP.ExecuteScalar(strSQL) <> 1 Then
                            mDatatable.DefaultView.RowFilter = "SNIPPET='" & title.TrimEnd.Replace("'", " ") & "'"
                            If mDatatable.DefaultView.Count < 1 Then
                                Dim mRow As DataRow
                                mRow = mDatatable.NewRow
                                mRow.Item("TITLE") = title
                                mRow.Item("SNIPPET") = title.Replace("'", " ")
                                ' Search results carry no author or date, so fixed placeholders
                                ' are stored instead.
                                mRow.Item("AUTHOR") = "..."
                                mRow.Item("ARTICLE_DATE") = "01.01.2000"
                                mRow.Item("ARTICLE_URL") = results.resultElements(i).URL
                                mRow.Item("SOURCE") = sourceSite
                                mRow.Item("RETRIVE") = True
                                mDatatable.Rows.Add(mRow)
                            End If
                        End If
                        mDP.CloseConnection()
                    End If
                Next
                ' Tested after each page. With a limit of 15, the loop stops after the second
                ' page, which may leave up to 20 rows.
                If returnOnly > -1 Then
                    If mDatatable.Rows.Count >= returnOnly Then
                        Exit For
                    End If
                End If
            Next
            ' Clears the filter left by the last duplicate check. On an early stop, SearchStopped
            ' does this instead.
            mDatatable.DefaultView.RowFilter = Nothing
            OnFormThread(Sub()
                             StatusBarPanel1.Text = "Article headlines retrived"
                             ProgressBar1.Value = 0
                         End Sub)
        End If

    End Sub
    ''' <summary>
    ''' Counts a failed Google call; after GoogleTries in a row the error is shown and True returned.
    ''' </summary>
    Private Function GoogleGaveUp(ByVal ex As Exception, ByRef googleErrors As Integer) As Boolean
        ' googleErrors is ByRef, so the count lives in the caller's retry loop and grows across
        ' its attempts. The exception is logged only on the call that gives up.
        googleErrors += 1
        If googleErrors < GoogleTries Then Return False
        OnFormThread(Sub() mLogger.WriteException(ex))
        Return True
    End Function
    Private Sub DataGrid1_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.CurrentCellChanged
        ' Selects the whole row of the current cell, so the selection colours from the table style
        ' mark it.
        If DataGrid1.CurrentRowIndex > -1 Then
            DataGrid1.Select(DataGrid1.CurrentRowIndex)
        End If
    End Sub

    Private Sub btnCheckAllDirs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckAllDirs.Click
        Dim i As Integer
        ' The button caption doubles as the toggle state, so its text must stay exactly Check All
        ' or Uncheck All for either branch to run.
        If btnCheckAllDirs.Text = "Check All" Then
            For i = 0 To cboSites.Items.Count - 1
                cboSites.SetItemChecked(i, True)
            Next
            btnCheckAllDirs.Text = "Uncheck All"
        ElseIf btnCheckAllDirs.Text = "Uncheck All" Then
            For i = 0 To cboSites.Items.Count - 1
                cboSites.SetItemChecked(i, False)
            Next
            btnCheckAllDirs.Text = "Check All"
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Shows a modal note on the Google operators that can be typed into the operator box.
        Dim frm As New frmShowText
        frm.Info = "About Google search operators:" & vbCrLf
        frm.Info &= "For searches conducted using Google additional Google operators can be used (allintitle,intitle,allintext,allinurl,inurl)" & vbCrLf
        frm.Info &= "Read more on: http://www.google.com/help/operators.html" & vbCrLf
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.ShowDialog()
    End Sub
End Class
