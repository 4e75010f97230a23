Imports System.IO
Imports System.Text.RegularExpressions
Imports FastContent.com.google.api
Imports System.Threading
Imports System.Globalization
''' <summary>
''' Downloads the page of each pending article in a project, pulls out its body, author and title
''' with per-source regular expressions, and writes them back to the ARTICLES table. Load reads the
''' cached-page API key from AppSettings, and Start runs GetArticles on a worker thread. For each
''' row, RetriveArticle fills strData first, and ParseArticle, ParseAuthor and ParseTitle then read
''' that same field, so a fetch must come before the parsers for each row. A failure does not stop
''' the run: it is counted in mErrorMessages and its text is gathered in mErrors, which is shown in
''' a dialog at the end. Control and message-box updates are passed to OnFormThread, because the
''' loop runs off the form's thread.
''' </summary>
Public Class frmRetriveArticles
    Inherits ChildForm

    ''' <summary>
    ''' Raw HTML of the article being processed. RetriveArticle overwrites it for each row, and the
    ''' three Parse functions only read it.
    ''' </summary>
    Private strData As String
    Private searchTerm As String
    Private articleCount As Integer
    Private mDatatable As DataTable
    Private mArticles As Article
    Private mProject_id As Integer
    ''' <summary>
    ''' Failures counted over one run. The first failure opens a message box and later ones go to
    ''' the status bar. The text log in mErrors grows only while fewer than 51 have been counted.
    ''' </summary>
    Private mErrorMessages As Integer
    ''' <summary>
    ''' Key sent with every cached-page call. It is set at Load and is an empty string when
    ''' AppSettings has no row or the column is null.
    ''' </summary>
    Private mGoogleKey As String
    Private mErrors As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Selects which project's articles GetArticlesForRetrival returns, so it must be set before
    ''' Start is pressed.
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
    ''' Only the first row of AppSettings is read. The connection can be closed before the view is
    ''' checked because SelectFromTable has already filled the table.
    ''' </summary>
    Private Sub GetGoogleKey()
        Dim db As New DataProvider
        Dim sSQL As String
        Dim dv As New DataView
        sSQL = "SELECT * FROM AppSettings"
        db.OpenConnection()
        dv.Table = db.SelectFromTable(sSQL, "AppSettings")
        db.CloseConnection()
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
    ''' Clears the counters and logs of any earlier run. Without this, GetArticles would append to
    ''' old errors and hit the 51-entry cap early.
    ''' </summary>
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        articleCount = 0
        mDatatable = Nothing
        strData = String.Empty
        mErrorMessages = 0
        mErrors = ""
        ProgressBar1.Value = 0
        ' Start stays disabled while the articles are retrieved, so one run at a time shares strData.
        Button1.Enabled = False
        ' The button is re-enabled only after GetArticles returns, including its early exit when
        ' the database connection fails.
        Dim t As New System.Threading.Thread(Sub()
                                                 GetArticles()
                                                 OnFormThread(Sub() Button1.Enabled = True)
                                             End Sub)
        ' Sets the worker's UI culture, which is the culture used to look up localized resource
        ' text such as framework exception messages that end up in mErrors.
        t.CurrentUICulture = New CultureInfo("en-US", False)
        t.Start()
    End Sub

    ''' <summary>
    ''' For each row with a URL, this picks a cached or direct fetch, parses the text and, for some
    ''' sources, the author and title. It then cleans the text, builds a source-specific UPDATE and
    ''' runs it. Rows without a URL only raise a message.
    ''' </summary>
    Private Sub GetArticles()
        Dim dv As New DataView
        Dim sSQL As String
        Dim isGoogleCache As Boolean
        Dim db As New DataProvider
        mArticles = New Article
        ' The columns used later are Article_url, source, ARTICLE_ID and Headline.
        dv.Table = mArticles.GetArticlesForRetrival(mProject_id)
        OnFormThread(Sub()
                         ProgressBar1.Value = 0
                         ProgressBar1.Step = 1
                     End Sub)
        Dim text As String
        Dim headline As String
        Dim author As String
        text = ""
        Dim i As Integer
        If dv.Count > 0 Then
            ' With Step 1 and Value reset to 0, three rows give a Maximum of 2. The first two
            ' steps reach 2, and PerformStep stops there on the third.
            OnFormThread(Sub() ProgressBar1.Maximum = dv.Count - 1)
            For i = 0 To dv.Count - 1
                OnFormThread(Sub()
                                 ProgressBar1.PerformStep()
                                 StatusBarPanel1.Text = "Retriving " & (i + 1).ToString & " of " & dv.Count.ToString & " articles"
                             End Sub)
                If Not IsDBNull(dv(i)("Article_url")) Then
                    Dim SourceSite As String
                    SourceSite = dv(i)("source")
                    ' Only these two source names go through the cached-page call. Every other
                    ' source, including other names ending in (GOOGLE SEARCH), is downloaded
                    ' directly. Names are compared after trimming trailing spaces and
                    ' upper-casing.
                    If SourceSite.TrimEnd.ToUpper = "GOARTICLES.COM (GOOGLE SEARCH)" Then
                        isGoogleCache = True
                    ElseIf SourceSite.TrimEnd.ToUpper = "ARTICLECITY.COM (GOOGLE SEARCH)" Then
                        isGoogleCache = True
                    Else
                        isGoogleCache = False
                    End If
                    ' When the fetch fails, nothing below runs for this row, so no UPDATE is
                    ' issued for it.
                    If RetriveArticle(dv(i)("Article_url"), isGoogleCache) = True Then
                        ' Parse exceptions are caught so one broken page does not end the run.
                        ' text is empty after each save, so after a failure it is still empty or
                        ' blank and the length check below skips the UPDATE.
                        Try
                            text = ParseArticle(SourceSite)
                        Catch ex As Exception
                            mErrorMessages = mErrorMessages + 1
                            If mErrorMessages = 1 Then
                                OnFormThread(Sub() MsgBox("Can't retrieve article target site " & SourceSite & " is probably changed formating of content.", MsgBoxStyle.Exclamation))
                            Else
                                OnFormThread(Sub() StatusBarPanel1.Text = "Can't retrieve article target site " & SourceSite & " is probably changed formating of content.")
                            End If
                            ' Caps the log at 50 entries, so a long run of broken pages cannot
                            ' grow the dialog text without limit.
                            If mErrorMessages < 51 Then
                                mErrors = mErrors & vbCrLf & "Can't retrieve article text from source site: " & SourceSite & vbCrLf & ex.ToString
                                mErrors = mErrors & vbCrLf & "Article URL: " & dv(i)("Article_url") & vbCrLf
                            End If
                        End Try
                        ' Author and title are read only for sources that have patterns in
                        ' ParseAuthor and ParseTitle. A failure here is counted on its own, so one
                        ' row can add two to mErrorMessages. The parsed body is still saved.
                        Try
                            If SourceSite.ToUpper.TrimEnd = "EZINEARTICLES.COM (GOOGLE SEARCH)" Then
                                author = ParseAuthor(SourceSite)
                            ElseIf SourceSite.ToUpper.TrimEnd = "GOARTICLES.COM (GOOGLE SEARCH)" Then
                                author = ParseAuthor(SourceSite)
                                headline = ParseTitle(SourceSite)
                            ElseIf SourceSite.ToUpper.TrimEnd = "EZINEARTICLES.COM" Then
                                author = ParseAuthor(SourceSite)
                            ElseIf SourceSite.ToUpper.TrimEnd = "ISNARE.COM (GOOGLE SEARCH)" Then
                                author = ParseAuthor(SourceSite)
                            ElseIf SourceSite.ToUpper.TrimEnd = "ARTICLECITY.COM (GOOGLE SEARCH)" Then
                                author = ParseAuthor(SourceSite)
                                headline = ParseTitle(SourceSite)
                            ElseIf SourceSite.ToUpper.TrimEnd = "CONTENTDESK.COM (GOOGLE SEARCH)" Then
                                author = ParseAuthor(SourceSite)
                                headline = ParseTitle(SourceSite)
                            End If
                        Catch ex As Exception
                            mErrorMessages = mErrorMessages + 1
                            If mErrorMessages = 1 Then
                                OnFormThread(Sub() MsgBox("Can't get author name or article title." & ex.ToString, MsgBoxStyle.Exclamation))
                            Else
                                OnFormThread(Sub() StatusBarPanel1.Text = "Can't get author name or article title.")
                            End If
                            If mErrorMessages < 51 Then
                                mErrors = mErrors & vbCrLf & ex.ToString & SourceSite
                                mErrors = mErrors & vbCrLf & "Article URL: " & dv(i)("Article_url") & vbCrLf
                            End If
                        End Try
                        ' An empty or whitespace-only body means nothing is written, and the row
                        ' stays as it was.
                        If text.TrimEnd.Length > 0 Then
                            ' Turns a few numeric character references back into characters, so
                            ' "What&#63;" becomes "What?". This decoding must run before the quote
                            ' doubling below, or an apostrophe produced from &#39; would go into
                            ' the SQL undoubled.
                            text = text.Replace("&#63;", "?")
                            text = text.Replace("&#58;", ":")
                            text = text.Replace("&#34;", ControlChars.Quote)
                            text = text.Replace("&#39;", "'")
                            text = text.Replace("&#40;", "(")
                            text = text.Replace("&#41;", ")")
                            text = text.Replace("bgcolor=#dddddd", "")
                            ' Doubles apostrophes so the text can sit inside the quoted SQL
                            ' literal below.
                            text = text.Replace("'", "''")
                            ' For this source the captured text starts right after the byline.
                            ' Cutting up to the first <p> leaves the body from its first
                            ' paragraph. If there is no <p>, the text is kept whole.
                            If SourceSite.ToUpper.TrimEnd = "ARTICLECITY.COM (GOOGLE SEARCH)" Then
                                If text.IndexOf("<p>") >= 0 Then
                                    text = text.Remove(0, text.IndexOf("<p>"))
                                End If
                            End If
                            ' Sources with a title parser also set HEADLINE, and those with an
                            ' author parser set AUTHOR. Every other source writes only the text.
                            ' Each branch sets RANKING to ARTICLE_ID, ARTICLE_DATE to the
                            ' database's current date, and RETRIVED to 1.
                            If SourceSite.ToUpper.TrimEnd = "EZINEARTICLES.COM (GOOGLE SEARCH)" Then
                                sSQL = "UPDATE ARTICLES " & _
                                           " SET ARTICLE_TEXT='" & text & _
                                           "',RANKING=ARTICLE_ID,AUTHOR='" & _
                                           author & _
                                           "',ARTICLE_DATE=DATE(),RETRIVED=1 WHERE ARTICLE_ID=" & dv(i)("ARTICLE_ID")
                            ElseIf SourceSite.ToUpper.TrimEnd = "GOARTICLES.COM (GOOGLE SEARCH)" Then
                                sSQL = "UPDATE ARTICLES " & _
                                           " SET ARTICLE_TEXT='" & text & _
                                           "',RANKING=ARTICLE_ID,HEADLINE='" & _
                                           headline & "',AUTHOR='" & _
                                           author & _
                                           "',ARTICLE_DATE=DATE(),RETRIVED=1 WHERE ARTICLE_ID=" & dv(i)("ARTICLE_ID")
                            ElseIf SourceSite.ToUpper.TrimEnd = "ISNARE.COM (GOOGLE SEARCH)" Then
                                sSQL = "UPDATE ARTICLES " & _
                                           " SET ARTICLE_TEXT='" & text & _
                                           "',RANKING=ARTICLE_ID,AUTHOR='" & _
                                           author & _
                                           "',ARTICLE_DATE=DATE(),RETRIVED=1 WHERE ARTICLE_ID=" & dv(i)("ARTICLE_ID")
                            ElseIf SourceSite.ToUpper.TrimEnd = "EZINEARTICLES.COM" Then
                                sSQL = "UPDATE ARTICLES " & _
                                           " SET ARTICLE_TEXT='" & text & _
                                           "',RANKING=ARTICLE_ID,AUTHOR='" & _
                                           author & _
                                           "',ARTICLE_DATE=DATE(),RETRIVED=1 WHERE ARTICLE_ID=" & dv(i)("ARTICLE_ID")
                            ElseIf SourceSite.ToUpper.TrimEnd = "ARTICLECITY.COM (GOOGLE SEARCH)" Then
                                sSQL = "UPDATE ARTICLES " & _
                                           " SET ARTICLE_TEXT='" & text & _
                                           "',RANKING=ARTICLE_ID,HEADLINE='" & _
                                           headline & "',AUTHOR='" & _
                                           author & _
                                           "',ARTICLE_DATE=DATE(),RETRIVED=1 WHERE ARTICLE_ID=" & dv(i)("ARTICLE_ID")
                            ElseIf SourceSite.ToUpper.TrimEnd = "CONTENTDESK.COM (GOOGLE SEARCH)" Then
                                sSQL = "UPDATE ARTICLES " & _
                                           " SET ARTICLE_TEXT='" & text & _
                                           "',RANKING=ARTICLE_ID,HEADLINE='" & _
                                           headline & "',AUTHOR='" & _
                                           author & _
                                           "',ARTICLE_DATE=DATE(),RETRIVED=1 WHERE ARTICLE_ID=" & dv(i)("ARTICLE_ID")
                            Else
                                sSQL = "UPDATE ARTICLES " & _
                                           " SET ARTICLE_TEXT='" & text & _
                                            "',RANKING=ARTICLE_ID,ARTICLE_DATE=DATE(),RETRIVED=1 WHERE ARTICLE_ID=" & dv(i)("ARTICLE_ID")
                            End If
                            ' Cleared so a later row whose parsing fails cannot save this row's
                            ' values.
                            text = ""
                            author = ""
                            headline = ""
                            ' A connection is opened and closed for each saved row. If it cannot
                            ' be opened, the whole loop ends at once, with no error dialog and no
                            ' finish message.
                            If db.OpenConnection = False Then
                                OnFormThread(Sub() MsgBox("Problem with database connection,check log file for last errors.", MsgBoxStyle.Exclamation))
                                Exit Sub
                            End If
                            ' A failed UPDATE only raises a message box, and the loop goes on to
                            ' the next row.
                            If db.ExecuteNonQuery(sSQL) = False Then
                                OnFormThread(Sub() MsgBox("Problem with saving retrived article,check log file for last errors.", MsgBoxStyle.Exclamation))
                            End If
                            db.CloseConnection()
                        End If
                    End If
                Else
                    ' The Headline column identifies the row, since it has no URL to show.
                    OnFormThread(Sub() MsgBox("Article source/article url unknown - " & dv(i)("Headline"), MsgBoxStyle.Exclamation))
                End If
            Next
            ' The collected log is shown only when at least one failure was counted. Failed
            ' cached-fetch attempts can add log text without adding to the count unless the
            ' attempt limit is reached.
            If mErrorMessages > 0 Then
                OnFormThread(Sub()
                                 Dim frmTextbox As New frmShowText
                                 frmTextbox.Info = "Errors during retrieving (please report this to support@helpdesk.example):" & vbCrLf & mErrors
                                 frmTextbox.StartPosition = FormStartPosition.CenterScreen
                                 frmTextbox.ShowDialog()
                             End Sub)
            End If
            OnFormThread(Sub()
                             MsgBox("Finished articles  retrieving.", MsgBoxStyle.Information)
                             ProgressBar1.Value = 0
                         End Sub)
        Else
            ' This runs when the project has no rows to retrieve, so no progress or error dialog
            ' appears.
            OnFormThread(Sub() MsgBox("There are no articles for retrival !!!", MsgBoxStyle.Exclamation))
        End If
    End Sub

    ''' <summary>
    ''' Fills strData with the page and returns True on success. Cached pages arrive as bytes and
    ''' are decoded with Encoding.Default, the system ANSI code page. Direct downloads are read by a
    ''' StreamReader, which uses UTF-8 unless a byte-order mark says otherwise.
    ''' </summary>
    Private Function RetriveArticle(ByVal url As String, ByVal fromGoogleCache As Boolean) As Boolean
        If fromGoogleCache = True Then
            Dim ws As New GoogleSearchService
            Dim g As Byte()
            Dim success As Boolean
            success = False
            Dim tries As Integer = 0
            ' A failed call is retried every 500 ms; after GoogleTries failed calls the article
            ' counts as an error and is left for a later run.
            While success = False
                Try
                    ' Each retry repeats the same call with the same key and URL.
                    g = ws.doGetCachedPage(mGoogleKey, url)
                    strData = System.Text.Encoding.Default.GetString(g)
                    success = True
                Catch ex As Exception
                    OnFormThread(Sub() StatusBarPanel1.Text = "Google API error - new API call is generated please wait.")
                    If mErrorMessages < 51 Then
                        mErrors = mErrors & vbCrLf & ex.ToString & vbCrLf
                    End If
                    tries += 1
                    ' Each failed attempt adds a log entry, but the article is counted as an error
                    ' only once. With a limit of 3, attempts 1 and 2 each wait 500 ms and retry,
                    ' and attempt 3 returns False.
                    If tries = GoogleTries Then
                        mErrorMessages = mErrorMessages + 1
                        Return False
                    End If
                    Thread.Sleep(500)
                End Try
            End While
            Return True
        Else
            ' Failures on this path show a critical message box but are neither counted in
            ' mErrorMessages nor added to mErrors.
            Dim objRequest As System.Net.WebRequest
            Dim objResponse As System.Net.WebResponse
            Dim objReader As StreamReader
            Try
                objRequest = System.Net.WebRequest.Create(url)
                objResponse = objRequest.GetResponse()
            Catch ex As Exception
                OnFormThread(Sub() MsgBox(ex.ToString, MsgBoxStyle.Critical))
                Return False
            End Try
            Try
                objReader = New StreamReader(objResponse.GetResponseStream())
                strData = objReader.ReadToEnd()
                objReader.Close()
            Catch ex As Exception
                OnFormThread(Sub() MsgBox(ex.ToString, MsgBoxStyle.Critical))
                Return False
            End Try
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns the Article group of the first match. Singleline lets . cross line breaks, and the
    ''' greedy .* runs the capture to the last occurrence of the closing marker in the page.
    ''' </summary>
    Private Function ParseArticle(ByVal sourceSite As String) As String

        Dim objRegEx As Regex
        Dim objMatch As Match
        Dim objMatchs As MatchCollection

        Dim strRegEx As String
        If sourceSite.ToUpper.TrimEnd = "GOARTICLES.COM (GOOGLE SEARCH)" Then
            strRegEx = "</H1><BR><p>(?<Article>.*)</DIV><BR><BR>"
        ElseIf sourceSite.ToUpper.TrimEnd = "EZINEARTICLES.COM" Then
            strRegEx = "<!-- google_ad_section_start -->\s*\n*(?<Article>.*)<!-- google_ad_section_end -->"
        ElseIf sourceSite.ToUpper.TrimEnd = "EZINEARTICLES.COM (GOOGLE SEARCH)" Then
            strRegEx = "<!-- google_ad_section_start -->\s*\n*(?<Article>.*)<!-- google_ad_section_end -->"
        ElseIf sourceSite.ToUpper.TrimEnd = "ARTICLEHUB.COM" Then
            strRegEx = "</script>\n*\s*</div>\n*\s*</div>\n*\s*</div>\n*\s*(?<Article>.*)\n*<div align=.center.>"
        ElseIf sourceSite.ToUpper.TrimEnd = "ISNARE.COM" Then
            strRegEx = "</div>\n*\s*<p>(?<Article>.*)\s*</td></tr></table>\n*\s*<br>\n*"
        ElseIf sourceSite.ToUpper.TrimEnd = "ISNARE.COM (GOOGLE SEARCH)" Then
            strRegEx = "</table>\n*\s*</div>\n*\s*(?<Article>.*)</p>\n*\s*<br>\n*"
        ElseIf sourceSite.ToUpper.TrimEnd = "IDEAMARKETERS.COM" Then
            strRegEx = "<P>\n*\s*</td></tr></table>\n*\s*</center>\n*\s*</td></tr></table>\n*\s*</div>\n*\s*(?<Article>.*)\n*<p align=.right.>\n*\s*This\s*"
        ElseIf sourceSite.ToUpper.TrimEnd = "family-content.com".ToUpper Then
            strRegEx = "<!--Start Databody-->(?<Article>.*)<!--End Databody-->"
        ElseIf sourceSite.ToUpper.TrimEnd = "ARTICLECITY.COM (GOOGLE SEARCH)" Then
            strRegEx = "&nbsp;by: \s*(?<Article>.*)<form\s*"
        ElseIf sourceSite.ToUpper.TrimEnd = "CONTENTDESK.COM (GOOGLE SEARCH)" Then
            strRegEx = "<div class=.view_article.>(?<Article>.*)\n*\s</td>\n*\s*<td width=.2%.>&nbsp;</td>"
        End If

        ' For a source name not listed above, strRegEx is Nothing and the Regex constructor throws
        ' ArgumentNullException. GetArticles logs this like any other parse failure.
        objRegEx = New Regex(strRegEx, RegexOptions.IgnoreCase Or RegexOptions.Singleline)

        objMatchs = objRegEx.Matches(strData)
        For Each objMatch In objMatchs

            Return objMatch.Groups("Article").Value
        Next

        ' When no pattern matches, this text tells a page missing from the cache apart from a page
        ' whose layout no longer fits the pattern. The two messages in the log differ accordingly.
        Dim strNotFoundRegEx As String = "did not match any documents."
        objRegEx = New Regex(strNotFoundRegEx, RegexOptions.IgnoreCase Or RegexOptions.Multiline)

        objMatchs = objRegEx.Matches(strData)
        For Each objMatch In objMatchs

            Throw New Exception("Page is not found in Google cache.")
        Next

        Throw New Exception("Match not found")

    End Function

    ''' <summary>
    ''' Tries the main pattern first and then the fallback, and doubles apostrophes for the SQL
    ''' literal. Without Singleline, . stops at a newline, so the name must sit on one line.
    ''' </summary>
    Private Function ParseAuthor(ByVal sourceSite As String) As String
        Dim objRegEx As Regex
        Dim objMatch As Match
        Dim objMatchs As MatchCollection
        Dim strRegEx As String
        Dim strRegEx2 As String
        If sourceSite.ToUpper.TrimEnd = "EZINEARTICLES.COM (GOOGLE SEARCH)" Then
            strRegEx = "<font class=.copyright.>By\s*(?<Garbage>.*).>(?<Author>.*)</a>&nbsp;"
            strRegEx2 = "<font class=.copyright.>By\s*(?<Garbage>.*).>(?<Author>.*)</a></font>"
        ElseIf sourceSite.ToUpper.TrimEnd = "GOARTICLES.COM (GOOGLE SEARCH)" Then
            strRegEx = "<em>\s*by\s*(?<Author>.*)</em>"
            strRegEx2 = "<em>\s*by\s*(?<Author>.*)</em>"
        ElseIf sourceSite.ToUpper.TrimEnd = "EZINEARTICLES.COM" Then
            strRegEx = "<font class=.copyright.>By\s*(?<Garbage>.*).>(?<Author>.*)</a>&nbsp;"
            strRegEx2 = "<font class=.copyright.>By\s*(?<Garbage>.*).>(?<Author>.*)</a></font>"
        ElseIf sourceSite.ToUpper.TrimEnd = "ISNARE.COM (GOOGLE SEARCH)" Then
            strRegEx = "\s*class='biggerlink'>(?<Author>.*)</a></td></tr><tr><td\s*"
            strRegEx2 = "\s*class='biggerlink'>(?<Author>.*)</a>\s*<img\s*"
        ElseIf sourceSite.ToUpper.TrimEnd = "ARTICLECITY.COM (GOOGLE SEARCH)" Then
            strRegEx = "<b class=author>(?<Author>.*)</b>\s*\n*"
            strRegEx2 = "<b class=author>(?<Author>.*)</b><br>\s*\n*"
        ElseIf sourceSite.ToUpper.TrimEnd = "CONTENTDESK.COM (GOOGLE SEARCH)" Then
            strRegEx = "<span class=.view_auth.>(?<Author>.*)</span>"
            strRegEx2 = "<span class=.view_auth.>(?<Author>.*)</span>"
        End If

        ' Multiline only changes ^ and $, which these patterns do not use. The option that matters
        ' is the absence of Singleline.
        objRegEx = New Regex(strRegEx, RegexOptions.IgnoreCase Or RegexOptions.Multiline)

        objMatchs = objRegEx.Matches(strData)
        Dim Author As String
        For Each objMatch In objMatchs
            Author = objMatch.Groups("Author").Value
            'the value is pasted into an SQL statement
            'so the ' character, which starts a quote,
            'has to be doubled
            Author = Author.Replace("'", "''")
            Return (Author)
        Next
        objRegEx = New Regex(strRegEx2, RegexOptions.IgnoreCase Or RegexOptions.Multiline)
        objMatchs = objRegEx.Matches(strData)
        For Each objMatch In objMatchs
            Author = objMatch.Groups("Author").Value
            Author = Author.Replace("'", "''")
            Return (Author)
        Next
        ' GetArticles catches this in its author/title block, logs it, and saves the body anyway.
        Throw New Exception("Match for author not found")
    End Function

    ''' <summary>
    ''' Returns the Title group of the first match. The title is cleaned like the body: the same
    ''' references are decoded, bold and strong tags are dropped in lower and upper case only, and
    ''' &amp;nbsp; is removed without adding a space. For example, &lt;b&gt;Ten&amp;#58;
    ''' Tips&lt;/b&gt; becomes Ten: Tips.
    ''' </summary>
    Private Function ParseTitle(ByVal sourceSite As String) As String
        Dim objRegEx As Regex
        Dim objMatch As Match
        Dim objMatchs As MatchCollection
        Dim strRegEx As String
        If sourceSite.ToUpper.TrimEnd = "GOARTICLES.COM (GOOGLE SEARCH)" Then
            strRegEx = "<h1>(?<Title>.*)<em>"
        ElseIf sourceSite.ToUpper.TrimEnd = "ARTICLECITY.COM (GOOGLE SEARCH)" Then
            strRegEx = "<p><b class=titler>(?<Title>.*)</b><br>\s*\n*"
        ElseIf sourceSite.ToUpper.TrimEnd = "CONTENTDESK.COM (GOOGLE SEARCH)" Then
            strRegEx = "<div class=.view_title.>(?<Title>.*)</div>\n*"
        End If
        objRegEx = New Regex(strRegEx, RegexOptions.IgnoreCase Or RegexOptions.Multiline)

        objMatchs = objRegEx.Matches(strData)
        Dim title As String
        For Each objMatch In objMatchs
            title = objMatch.Groups("Title").Value
            'the value is pasted into an SQL statement
            'so the ' character, which starts a quote,
            'has to be doubled
            title = title.Replace("&#63;", "?")
            title = title.Replace("&#58;", ":")
            title = title.Replace("&#34;", ControlChars.Quote)
            title = title.Replace("&#39;", "'")
            title = title.Replace("&#40;", "(")
            title = title.Replace("&#41;", ")")
            title = title.Replace("<STRONG>", "")
            title = title.Replace("</STRONG>", "")
            title = title.Replace("<strong>", "")
            title = title.Replace("</strong>", "")
            title = title.Replace("<b>", "")
            title = title.Replace("</b>", "")
            title = title.Replace("&nbsp;", "")

            ' Doubling comes after the &#39; decoding so every apostrophe in the final title is
            ' escaped.
            title = title.Replace("'", "''")
            Return (title)
        Next
        Throw New Exception("Match for title not found")
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads the key when the form opens, so it is ready before Start can be pressed.
    ''' </summary>
    Private Sub frmRetriveArticles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetGoogleKey()
    End Sub
End Class
