' Turns a project's articles into a static site: paginated index pages plus one page per article,
' each made by filling placeholders such as [%ARTICLES_INDEX%] and [%ARTICLE_TEXT%] in two HTML
' template files. On load the form reads the project row and its ad code into controls and fields.
' The Generate button checks the controls, writes the settings back with SaveProject, and starts a
' worker thread running GeneratePages, which fills the shared dvArticle view and writes index
' pages before article pages. Every page name and link comes from TitleToFileName, so links and
' files agree. A second button writes a pipe-delimited data.dat summary of the same articles.
Imports System.ComponentModel
Imports System.Threading
Imports System.Text

''' <summary>
''' Most fields below are snapshots of the controls, taken on the form thread by Button1_Click and
''' SaveProject. The worker thread reads these plain fields, and it touches controls only through
''' OnFormThread calls.
''' </summary>
Public Class frmGeneratePages
    Inherits ChildForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' A fresh instance is made each time articles are loaded. Only the table returned by its
    ''' GetArticlesForPages is used, as the table behind dvArticle.
    ''' </summary>
    Private mArticles As Article
    ''' <summary>
    ''' Holds the PROJECTS row for mProject_id. Button1_Click and SaveProject both read PROJECT_NAME
    ''' from row 0, so that row must exist before either runs.
    ''' </summary>
    Private dvProject As New DataView
    ''' <summary>
    ''' CreateArticlesPages tests removeArticleLinks before openArticleLinksInNewWindow. If both are
    ''' true, links are stripped from the article text and no target is added.
    ''' </summary>
    Private removeArticleLinks As Boolean
    Private openArticleLinksInNewWindow As Boolean
    Private snippetLength As Integer
    Private numberOfRelatedLinks As Integer
    ''' <summary>
    ''' Divisor for the index page count and the number of articles in each index slice, for example
    ''' 10 gives slices 0-9, 10-19 and so on.
    ''' </summary>
    Private articlesPerIndexPage As Integer
    Private FileExtension As String
    ''' <summary>
    ''' When true, page 1 of the index is written as "index" plus the extension instead of
    ''' "articles1". CreateIndexPage, its pagination links and btnPreview_Click all follow this same
    ''' rule.
    ''' </summary>
    Private First_As_Index As Boolean
    ''' <summary>
    ''' Shared because the Shared TitleToFileName reads it. It is set to 60 in Button1_Click and in
    ''' WriteDATFile, and it must be set before any TitleToFileName call, since at zero every
    ''' nonempty name would be cut to an empty string.
    ''' </summary>
    Friend Shared mMaxFileNameLength As Integer

    ''' <summary>
    ''' Template paths taken from the text boxes; their contents are read into mIndexTemplate and
    ''' mArticleTemplate once per generation run.
    ''' </summary>
    Private indexFile As String
    Private articleFile As String
    Private mIndexTemplate As String
    Private mArticleTemplate As String

    Private mSavePath As String
    Private SiteTitle As String
    ''' <summary>
    ''' One view shared by index generation, article generation and the DAT export. GeneratePages
    ''' and WriteDATFile replace its Table, and CreateArticlesPages sets a RowFilter on it that it
    ''' clears again at the end.
    ''' </summary>
    Private dvArticle As New DataView

    Private mProject_id As Integer

    ''' <summary>
    ''' Adds a target to the "Read article" links on index pages. openArticleLinksInNewWindow
    ''' instead adds targets to links inside the article text.
    ''' </summary>
    Private Open_Articles_In_New_Window As Boolean
    ''' <summary>
    ''' Assigned only in SaveProject, so SaveProject must run before GeneratePages for the directory
    ''' checkbox to take effect.
    ''' </summary>
    Private Save_Articles_In_Directory As Boolean
    Private Shared UseDashesInFileName As Boolean = True

    ''' <summary>
    ''' Filled by GetGoogleCode. They are empty strings when the project has no ad row, so the
    ''' matching template placeholders are simply removed.
    ''' </summary>
    Private mGoogle_AdUnit1 As String
    Private mGoogle_AdUnit2 As String
    Private mGoogle_AdUnit3 As String
    Private mGoogle_Search As String

    ''' <summary>
    ''' The connection is opened in frmGeneratePages_Load and closed in frmGeneratePages_Closing;
    ''' every query on this form goes through this instance.
    ''' </summary>
    Private mDP As New DataProvider

    ''' <summary>
    ''' Must be set before the form loads, because GetProject and GetGoogleCode build their queries
    ''' from mProject_id during Load.
    ''' </summary>
    Public Property Project_id() As Integer

        Get
            Return mProject_id
        End Get

        Set(ByVal Value As Integer)
            mProject_id = Value
        End Set
    End Property

    Private Sub GeneratePages()

        ' Repeats the template check from Button1_Click, now on the worker thread, before any
        ' article is loaded or file written.
        If System.IO.File.Exists(indexFile) Then
            mArticles = New Article

            ' Loads every article of the project. The index pages are built from this unfiltered
            ' view, and any date filter is applied later, inside CreateArticlesPages.
            dvArticle.Table = mArticles.GetArticlesForPages(Project_id)

            If dvArticle.Count > 0 Then

                OnFormThread(Sub() StatusBarPanel1.Text = "Generating pages")

                'load index template
                GetIndexTempleate(indexFile)

                ' Index pages go first because CreateArticlesPages narrows dvArticle with the date
                ' filter, so running them first lets the index list every fetched article. If any
                ' index page fails, progress is reset and no article pages are written, but the
                ' index pages already saved stay on disk.
                If Not CreateIndexPages() Then
                    OnFormThread(Sub()
                                     ProgressBar1.Value = 0
                                     StatusBarPanel1.Text = ""
                                 End Sub)
                    Exit Sub
                End If

                'load article template
                GetArticleTempleate(articleFile)

                'add the index pages information into the article pages
                'has to be done after index pages have been created
                CreateArticlesPages()

                OnFormThread(Sub()
                                 ProgressBar1.Value = 0
                                 StatusBarPanel1.Text = ""
                             End Sub)
            Else
                ' With no articles nothing is written and the templates are not read.
                OnFormThread(Sub() MsgBox("There is no articles for page generation !!!", MsgBoxStyle.Information))
            End If
        Else
            OnFormThread(Sub() MsgBox("File dose not exist :" & indexFile))
        End If

    End Sub

    ''' <summary>
    ''' Reads the whole template with the system default encoding. The pages are written with the
    ''' same encoding, so characters from the template keep the same code page.
    ''' </summary>
    Private Sub GetIndexTempleate(ByVal FileName As String)

        Dim reader As New System.IO.StreamReader(FileName, System.Text.Encoding.Default)
        mIndexTemplate = reader.ReadToEnd
        reader.Close()

    End Sub

    ''' <summary>
    ''' Same as GetIndexTempleate, for the article template.
    ''' </summary>
    Private Sub GetArticleTempleate(ByVal FileName As String)

        Dim reader As New System.IO.StreamReader(FileName, System.Text.Encoding.Default)
        mArticleTemplate = reader.ReadToEnd
        reader.Close()

    End Sub

    ''' <summary>
    ''' Writes one HTML page per row of dvArticle. For each row it builds a heading block plus the
    ''' full article text, then changes links in that text as the settings ask. It counts repeated
    ''' words for the keywords meta tag and picks related links by walking the view in a circle from
    ''' a random start. It then replaces each placeholder in mArticleTemplate and writes the result.
    ''' </summary>
    Private Sub CreateArticlesPages()

        Dim i As Integer

        mArticles = New Article

        'apply filter
        'ALL articles
        OnFormThread(Sub()
                         ' Only the article pages follow the date filter. ARTICLE_DATE is compared
                         ' with the picker value inside a DataView filter expression, and the
                         ' filter is cleared to "" at the end of the method.
                         If rbArticlesAfter.Checked Then
                             'articles after the specified date
                             dvArticle.RowFilter = "ARTICLE_DATE>'" & dtpDate.Value & "'"
                         End If
                     End Sub)

        ' If the filter leaves no rows, no page is written, but the "Pages are created" message
        ' still appears.
        If dvArticle.Count > 0 Then
            Dim i_Related As Integer
            Dim mArticleSnippet As String
            Dim mArticleHTML As String
            Dim ArticlePath As String
            Dim fw As System.IO.StreamWriter
            Dim mArticleBody As String = String.Empty
            Dim mArticleTitle As String = String.Empty
            Dim mArticleAuthor As String = String.Empty
            Dim mCustomTitle As String = String.Empty
            Dim mCustomText As String = String.Empty
            Dim mRelatedLinks As String
            Dim mNumOfRelatedLink As Integer
            Dim mNewArticle As String
            Dim mInsideLink As Boolean
            Dim mCharPos As Integer

            OnFormThread(Sub() ProgressBar1.Value = 0)
            OnFormThread(Sub() ProgressBar1.Maximum = dvArticle.Count - 1)

            'create pages from articles
            For i = 0 To dvArticle.Count - 1

                ' Cleared for each row because the custom fields are only assigned when non-blank.
                ' Without this, a custom headline from one article would carry over into the next
                ' page.
                mArticleSnippet = String.Empty
                mArticleTitle = String.Empty
                mArticleAuthor = String.Empty
                mArticleBody = String.Empty
                mCustomTitle = String.Empty
                mCustomText = String.Empty

                'retrive data
                mArticleTitle = CStr(dvArticle.Item(i)("Headline"))

                ' A DBNull author becomes "Anonymus", the same fallback CreateIndexPage uses for
                ' its "Submitted by" text.
                If Not IsDBNull(dvArticle.Item(i)("Author")) Then
                    mArticleAuthor = CStr(dvArticle.Item(i)("Author"))
                Else
                    mArticleAuthor = "Anonymus"
                End If

                mArticleBody = CStr(dvArticle.Item(i)("Article_Text"))


                ' A value made only of spaces counts as empty, the same as DBNull, because TrimEnd
                ' leaves nothing to measure.
                If Not IsDBNull(dvArticle.Item(i)("Custom_Headline")) Then
                    If CType(dvArticle.Item(i)("Custom_Headline"), String).TrimEnd.Length > 0 Then
                        mCustomTitle = CType(dvArticle.Item(i)("Custom_Headline"), String)
                    End If
                End If

                If Not IsDBNull(dvArticle.Item(i)("Custom_text")) Then
                    If CType(dvArticle.Item(i)("Custom_text"), String).TrimEnd.Length > 0 Then
                        mCustomText = CType(dvArticle.Item(i)("Custom_text"), String)
                    End If
                End If

                OnFormThread(Sub()
                                 StatusBarPanel1.Text = "Creating article page " & (i + 1).ToString & " of " & dvArticle.Count.ToString
                                 ProgressBar1.PerformStep()
                             End Sub)


                'generate snippet
                If Not IsDBNull(dvArticle.Item(i)("Custom_Headline")) Then
                    ' With custom headline "Sale", custom text "Today" and headline "Shoes", the
                    ' block is <H1>Sale</H1>, then <H4>Today</H4><BR>, then <H2>Shoes</H2>.
                    ' Without a custom headline it is just <H1>Shoes</H1>. Custom text appears
                    ' only alongside a custom headline.
                    If CType(dvArticle.Item(i)("Custom_Headline"), String).TrimEnd.Length > 0 Then
                        mArticleSnippet = mArticleSnippet & "<H1>" & CType(dvArticle.Item(i)("Custom_Headline"), String) & "</H1>" & Environment.NewLine
                        If Not IsDBNull(dvArticle.Item(i)("Custom_text")) Then
                            If CType(dvArticle.Item(i)("Custom_text"), String).TrimEnd.Length > 0 Then
                                mArticleSnippet = mArticleSnippet & "<H4>" & CType(dvArticle.Item(i)("Custom_text"), String) & "</H4><BR>" & Environment.NewLine
                            End If
                        End If
                        mArticleSnippet = mArticleSnippet & "<H2>" & CType(dvArticle.Item(i)("Headline"), String) & "</H2>" & Environment.NewLine
                    Else
                        mArticleSnippet = mArticleSnippet & "<H1>" & CType(dvArticle.Item(i)("Headline"), String) & "</H1>" & Environment.NewLine
                    End If
                Else
                    mArticleSnippet = mArticleSnippet & "<H1>" & CType(dvArticle.Item(i)("Headline"), String) & "</H1>" & Environment.NewLine
                End If

                mArticleSnippet = mArticleSnippet & "<BR><BR>" & Environment.NewLine

                ' The whole Article_Text is appended with no length cut here. Despite its name,
                ' mArticleSnippet holds the full page text that fills [%ARTICLE_TEXT%].
                mArticleSnippet = mArticleSnippet & CType(dvArticle.Item(i)("Article_Text"), String) & Environment.NewLine

                mArticleSnippet = mArticleSnippet + "<BR>" & Environment.NewLine

                'check if article links saving to directory
                'if yes then  save each article in its own directory with filename "index.[article_extension]
                If Save_Articles_In_Directory = True Then

                    ' In directory mode each article gets a folder named by TitleToFileName with
                    ' "index" plus the extension inside it, and the index pages link to the bare
                    ' folder name. Two articles whose headlines clean to the same name share one
                    ' path, so the later row's page replaces the earlier one.
                    If (Not System.IO.Directory.Exists(mSavePath & "/" & TitleToFileName(CStr(dvArticle.Item(i)("Headline"))))) Then
                        System.IO.Directory.CreateDirectory(mSavePath & "/" & TitleToFileName(CStr(dvArticle.Item(i)("Headline"))))
                    End If

                    ArticlePath = mSavePath & "/" & TitleToFileName(CStr(dvArticle.Item(i)("Headline"))) & "/index" & FileExtension

                Else


                    ArticlePath = mSavePath & "/" & TitleToFileName(CStr(dvArticle.Item(i)("Headline"))) & FileExtension

                End If

                ' Opened with append set to False, so an existing page at this path is
                ' overwritten.
                fw = New System.IO.StreamWriter(ArticlePath, False, System.Text.Encoding.Default)

                ' Copies the text one character at a time. It stops copying at an opening "<A" or
                ' a closing "</A" (either case) and starts again after the next ">". Only the
                ' anchor tags are dropped, so "see <a href=x>site</a>." becomes "see site.".
                ' mArticleBody is not changed in this branch and keeps its links.
                If removeArticleLinks Then
                    'remove the links
                    mInsideLink = False
                    mNewArticle = ""
                    For mCharPos = 0 To mArticleSnippet.Length - 1
                        'check for start of link
                        'and set to ignore until link is done
                        If mCharPos < mArticleSnippet.Length - 4 Then
                            ' The tag test runs only while at least four more characters follow.
                            ' This keeps the three-character Substring inside the string, and it
                            ' means a tag starting in the last four characters is not detected.
                            If mArticleSnippet.Substring(mCharPos, 2).ToUpper = "<A" Or mArticleSnippet.Substring(mCharPos, 3).ToUpper = "</A" Then
                                mInsideLink = True
                            End If
                        End If

                        'remove link
                        If mInsideLink = False Then
                            mNewArticle = mNewArticle & mArticleSnippet.Substring(mCharPos, 1)
                        End If

                        ' Any ">" ends the skipping, so the first ">" after "<A" closes the
                        ' skipped span.
                        If mArticleSnippet.Substring(mCharPos, 1) = ">" Then
                            mInsideLink = False

                        End If
                    Next
                ElseIf openArticleLinksInNewWindow Then
                    'add target = _blank to article
                    mNewArticle = mArticleSnippet.Replace("<A ", "<A target=_blank ")
                    ' Applied to both the assembled text and the raw body. Only anchors written
                    ' with a space after the letter match, and lowercase "<a " comes out as "<A
                    ' target=_blank ".
                    mNewArticle = mNewArticle.Replace("<a ", "<A target=_blank ")

                    'add target = _blank to the article body
                    mArticleBody = mArticleBody.Replace("<A ", "<A target=_blank ")
                    mArticleBody = mArticleBody.Replace("<a ", "<A target=_blank ")


                Else
                    ' Neither option set: the assembled text is used as built, and the body is
                    ' left as it is.
                    mNewArticle = mArticleSnippet


                End If


                'generate list of keywords
                'get the words from the article
                Dim arrTokens() As Char = {" "c, "."c, ","c, "‘"c, "!"c, ";"c, ":"c, ControlChars.Lf, ControlChars.Cr}
                ' Consecutive separators produce empty strings, which IsValidWord rejects through
                ' its length test. The curly quote in the separator list splits words at that
                ' character as well.
                Dim arrWords() As String = mNewArticle.Split(arrTokens)
                Dim ht As New Hashtable()
                Dim mKey As String
                Dim j As Integer
                For j = 0 To arrWords.GetUpperBound(0)
                    mKey = arrWords(j).ToUpper
                    ' Upper-casing first makes counting case-insensitive, so "Price" and "PRICE"
                    ' add to one entry.
                    If IsValidWord(mKey) Then
                        If Not ht.ContainsKey(mKey) Then
                            ht.Add(mKey, 1)
                        Else
                            ht.Item(mKey) = CInt(ht.Item(mKey)) + 1
                        End If
                    End If
                Next

                Dim mKeywordString As New StringBuilder
                ' Hashtable order is not defined, so the order of keywords in the meta tag can
                ' differ from run to run.
                Dim en As IDictionaryEnumerator = ht.GetEnumerator()
                While en.MoveNext()
                    'print words that appear more than 2 times
                    If CInt(en.Value) > 2 Then
                        mKeywordString.Append(en.Key.ToString & ",")
                    End If
                End While

                ' Replacements run in this order over the growing string, and each one replaces
                ' every occurrence. Inserted text that itself contains a placeholder, such as
                ' "[%PROJECT_NAME%]" inside an article, is filled by the later steps.
                mArticleHTML = mArticleTemplate.Replace("[%ARTICLE_TEXT%]", mNewArticle)
                mArticleHTML = mArticleHTML.Replace("[%CUSTOM_TITLE%]", mCustomTitle)

                mArticleHTML = mArticleHTML.Replace("[%CUSTOM_TEXT%]", mCustomText)

                mArticleHTML = mArticleHTML.Replace("[%ARTICLE_TITLE%]", mArticleTitle)
                mArticleHTML = mArticleHTML.Replace("[%ARTICLE_AUTHOR%]", mArticleAuthor)
                ' [%ARTICLE_BODY%] receives the plain Article_Text, with only the new-window
                ' change applied. [%ARTICLE_TEXT%] receives the assembled headings and text.
                mArticleHTML = mArticleHTML.Replace("[%ARTICLE_BODY%]", mArticleBody)

                ' The collected words are lowercased before the suffix is added, so "THEME,PRICE,"
                ' becomes "theme,price,articles".
                mArticleHTML = mArticleHTML.Replace("[%META_KEYWORDS%]", mKeywordString.ToString.ToLower + "articles")
                mArticleHTML = mArticleHTML.Replace("[%META_TITLE%]", CStr(dvArticle.Item(i)("Headline")))
                mArticleHTML = mArticleHTML.Replace("[%META_DESCRIPTION%]", "Information about:" + CStr(dvArticle.Item(i)("Headline")))

                'google code
                mArticleHTML = mArticleHTML.Replace("[%GOOGLE_ADUNIT1%]", mGoogle_AdUnit1)
                mArticleHTML = mArticleHTML.Replace("[%GOOGLE_ADUNIT2%]", mGoogle_AdUnit2)
                mArticleHTML = mArticleHTML.Replace("[%GOOGLE_ADUNIT3%]", mGoogle_AdUnit3)

                mArticleHTML = mArticleHTML.Replace("[%GOOGLE_SEARCH%]", mGoogle_Search)

                mArticleHTML = mArticleHTML.Replace("[%PROJECT_NAME%]", SiteTitle)

                If numberOfRelatedLinks > 0 Then

                    'generate related links
                    mRelatedLinks = "<BR><H4>Related Links:</H4><BR>"
                    ' Rnd returns a value from 0 up to but not including 1, so the start index
                    ' falls between 1 and Count-1. With 10 rows and Rnd 0.5 this gives
                    ' Int(9*0.5+1) = 5, and three links then use rows 5, 6 and 7. With a single
                    ' row the start works out to 1 and is reset to 0.
                    Randomize()
                    i_Related = Int((dvArticle.Count - 1) * Rnd() + 1)
                    If i_Related > (dvArticle.Count - 1) Then
                        i_Related = 0
                    End If

                    For mNumOfRelatedLink = 1 To numberOfRelatedLinks

                        If Save_Articles_In_Directory Then
                            ' In directory mode the page sits one folder down, so "../" climbs to
                            ' the save root before naming the sibling folder. In flat mode the
                            ' link is the file name plus the extension.
                            mRelatedLinks = mRelatedLinks & "<A HREF=" & """" & "../" & TitleToFileName(CType(dvArticle.Item(i_Related)("Headline"), String)) & """>"
                        Else
                            mRelatedLinks = mRelatedLinks & "<A HREF=" & """" & TitleToFileName(CType(dvArticle.Item(i_Related)("Headline"), String)) & FileExtension & """>"
                        End If

                        mRelatedLinks = mRelatedLinks & dvArticle.Item(i_Related)("Headline") & "</A><BR><BR>" & Environment.NewLine

                        'increment related article index
                        i_Related = i_Related + 1
                        ' Wraps back to row 0 after the last row, so more links than rows repeat
                        ' titles. The current article can appear in its own list.
                        If i_Related > (dvArticle.Count - 1) Then
                            i_Related = 0
                        End If
                    Next
                    mArticleHTML = mArticleHTML.Replace("[%RELATED_LINKS%]", mRelatedLinks)
                Else
                    ' With zero related links the placeholder is still removed, so it never shows
                    ' in the output.
                    mArticleHTML = mArticleHTML.Replace("[%RELATED_LINKS%]", "")
                End If

                'save article
                fw.Write(mArticleHTML)
                ' Each page is closed before the next row opens its own writer.
                fw.Close()

            Next i

        End If

        'reset filter to display all articles fetched
        dvArticle.RowFilter = ""
        ' The filter reset above runs on this thread after all pages are written, so later index
        ' work and the DAT export see every row again.
        OnFormThread(Sub() MsgBox("Pages are created !!!", MsgBoxStyle.Information))

    End Sub

    ''' <summary>
    ''' Works out how many index pages dvArticle needs, then builds each slice with CreateIndexPage.
    ''' It returns False as soon as one page fails and True once all pages are written.
    ''' </summary>
    Private Function CreateIndexPages() As Boolean

        Dim mFrom, mTo, mPageCount, mIndex As Integer
        Dim mNumberOfPages As Decimal = dvArticle.Count / articlesPerIndexPage

        ' Rounding to Integer gives either the floor or the ceiling, so this test always ends at
        ' the ceiling. For 23 articles at 10 per page, 2.3 rounds to 2 and is raised to 3; for 27,
        ' 2.7 rounds to 3 and stays 3; for 25, 2.5 rounds to 2 and is raised to 3.
        If mNumberOfPages > CType(mNumberOfPages, Integer) Then
            mPageCount = CType(mNumberOfPages, Integer) + 1
        Else
            mPageCount = CType(mNumberOfPages, Integer)
        End If

        OnFormThread(Sub() ProgressBar1.Value = 0)
        OnFormThread(Sub() ProgressBar1.Maximum = mPageCount)

        For mIndex = 1 To mPageCount

            OnFormThread(Sub()
                             StatusBarPanel1.Text = "Creating index page " & mIndex.ToString & " of " & mPageCount.ToString
                             ProgressBar1.PerformStep()
                         End Sub)

            ' Page 2 at 10 per page gives rows 10 to 19. CreateIndexPage clamps the upper bound on
            ' the last page.
            mFrom = 0 + ((mIndex - 1) * articlesPerIndexPage)
            mTo = articlesPerIndexPage - 1 + ((mIndex - 1) * articlesPerIndexPage)

            ' Stops at the first failing page. Pages written before it stay on disk.
            If Not CreateIndexPage(mFrom, mTo, mIndex) Then
                Return False
            End If
        Next mIndex

        Return True

    End Function

    ''' <summary>
    ''' Builds one index page from rows fromIndex to toIndex. Each entry has a linked heading, the
    ''' author, a tag-free snippet cut at a word boundary, and a "Read article" link. Below the
    ''' entries come pagination links to every other page and a keyword list. The result fills
    ''' mIndexTemplate and is written under the page-number naming rule. It returns False, with a
    ''' message, when a row lacks a headline or text.
    ''' </summary>
    Private Function CreateIndexPage(ByVal fromIndex As Integer, ByVal toIndex As Integer, ByVal pageNumber As Integer) As Boolean

        Dim i, h As Integer
        Dim mArticlesList As String = ""

        Dim mArticleSnippet As String
        Dim mNumberOfPages As Decimal
        Dim mPageCount As Integer
        Dim mIndexLinks As String
        Dim mCharPos As Integer

        Dim mHtml, fileName As String
        Dim fw As System.IO.StreamWriter

        'check if is last page
        If toIndex > dvArticle.Count - 1 Then
            ' With 23 rows, page 3 asks for rows 20 to 29 and is clamped to rows 20 to 22.
            toIndex = dvArticle.Count - 1
        End If

        For i = fromIndex To toIndex
            ' A missing headline stops the whole index run, because every link and file name is
            ' derived from the headline.
            If Not IsDBNull(dvArticle.Item(i)("Headline")) Then
                If Not Save_Articles_In_Directory Then
                    mArticlesList = mArticlesList & "<A HREF=" & """" & TitleToFileName(CType(dvArticle.Item(i)("Headline"), String)) & FileExtension & """>"
                Else
                    mArticlesList = mArticlesList & "<A HREF=" & """" & TitleToFileName(CType(dvArticle.Item(i)("Headline"), String)) & """>"

                End If
            Else
                OnFormThread(Sub() MsgBox("Title is missing, supply tiitle for article id: " & CType(dvArticle.Item(i)("article_id"), String), MsgBoxStyle.Exclamation))
                Return False
            End If

            ' The anchor opened above is closed after the first heading. A custom headline is
            ' shown as the link with " : " after it, and the real headline follows as an unlinked
            ' H2.
            If Not IsDBNull(dvArticle.Item(i)("Custom_Headline")) Then
                If CType(dvArticle.Item(i)("Custom_Headline"), String).TrimEnd.Length > 0 Then
                    mArticlesList = mArticlesList & "<H1>" & dvArticle.Item(i)("Custom_Headline") & " : </H1></A>"
                    mArticlesList = mArticlesList & "<H2>" & dvArticle.Item(i)("Headline") & "</H2>"
                Else
                    mArticlesList = mArticlesList & "<H1>" & dvArticle.Item(i)("Headline") & "</H1></A>"
                End If
            Else
                mArticlesList = mArticlesList & "<H1>" & dvArticle.Item(i)("Headline") & "</H1></A>"
            End If


            'add author's name to article link
            If Not IsDBNull(dvArticle.Item(i)("AUTHOR")) Then
                mArticlesList = mArticlesList & "(Submitted by: " & CType(dvArticle.Item(i)("AUTHOR"), String) & ")<BR><BR>" & Environment.NewLine
            Else
                mArticlesList = mArticlesList & "(Submitted by: Anonymus)<BR><BR>" & Environment.NewLine
            End If

            Dim mStrArticle As String
            If Not IsDBNull(dvArticle.Item(i)("Article_text")) Then
                ' With snippetLength 20, "The quick brown fox jumps" is cut to "The quick brown
                ' fox " and then back to its last space, giving "The quick brown fox". The cut
                ' happens before tags are stripped.
                If CType(dvArticle.Item(i)("Article_text"), String).Length > snippetLength Then
                    mArticleSnippet = CType(dvArticle.Item(i)("Article_text"), String).Substring(0, snippetLength)
                    'aviod cutting words
                    mArticleSnippet = mArticleSnippet.Substring(0, mArticleSnippet.LastIndexOfAny(" ,."))
                Else
                    mArticleSnippet = CType(dvArticle.Item(i)("Article_text"), String)
                End If
            Else
                OnFormThread(Sub() MsgBox("Article text is missing, supply text for article id: " & CType(dvArticle.Item(i)("article_id"), String), MsgBoxStyle.Exclamation))
                Return False
            End If

            Dim mStarTag As Boolean = False

            mStrArticle = ""
            'remove <BR> from the snippet befor removing html tags
            mArticleSnippet = mArticleSnippet.Replace("<BR>", " ")
            mArticleSnippet = mArticleSnippet.Replace("<br>", " ")

            'remove all html tags
            For mCharPos = 0 To mArticleSnippet.Length - 1
                ' Everything from "<" through the next ">" is dropped. If the length cut left a
                ' tag open, nothing after its "<" is kept.
                If mArticleSnippet.Substring(mCharPos, 1) = "<" Then
                    mStarTag = True
                End If

                If mStarTag = False Then
                    mStrArticle = mStrArticle & mArticleSnippet.Substring(mCharPos, 1)
                End If

                If mArticleSnippet.Substring(mCharPos, 1) = ">" Then
                    mStarTag = False
                End If
            Next mCharPos

            'generate read article link
            If Not Save_Articles_In_Directory Then
                ' GetUrlTarget returns its value padded with spaces, so this yields either "<A
                ' target=_blank HREF=" or "<A HREF=".
                mHtml = mStrArticle & " ... <A" & GetUrlTarget(Open_Articles_In_New_Window) & "HREF=" & """" & TitleToFileName(CType(dvArticle.Item(i)("Headline"), String)) & FileExtension & """" & ">"
            Else
                mHtml = mStrArticle & " ... <A" & GetUrlTarget(Open_Articles_In_New_Window) & "HREF=" & """" & TitleToFileName(CType(dvArticle.Item(i)("Headline"), String)) & """" & ">"
            End If
            mHtml = mHtml & "Read article</A>" & Environment.NewLine

            mArticlesList = mArticlesList & mHtml
            mArticlesList = mArticlesList & "<BR><BR>"

        Next i
        'page count
        mNumberOfPages = dvArticle.Count / articlesPerIndexPage
        If mNumberOfPages > CType(mNumberOfPages, Integer) Then
            mPageCount = CType(mNumberOfPages, Integer) + 1
        Else
            mPageCount = CType(mNumberOfPages, Integer)
        End If


        ' On page 2 of 3 with First_As_Index set, this builds a link "1" to index plus the
        ' extension, then " | 2 | ", then a link "3" to articles3 plus the extension. The current
        ' page is plain text.
        For h = 1 To mPageCount
            If h <> pageNumber Then
                If First_As_Index Then
                    If h = 1 Then
                        ' mIndexLinks starts as Nothing, and VB's & treats Nothing as an empty
                        ' string, so the first append needs no set-up.
                        mIndexLinks = mIndexLinks & "<A HREF=" & """" & "index" & FileExtension & """" & ">" & h.ToString & "</A>"
                    Else
                        mIndexLinks = mIndexLinks & "<A HREF=" & """" & "articles" & h.ToString & FileExtension & """" & ">" & h.ToString & "</A>"
                    End If
                Else
                    mIndexLinks = mIndexLinks & "<A HREF=" & """" & "articles" & h.ToString & FileExtension & """" & ">" & h.ToString & "</A>"
                End If
            Else
                mIndexLinks = mIndexLinks & h.ToString
            End If

            If h < mPageCount Then
                mIndexLinks = mIndexLinks & " | "
            End If
        Next
        mArticlesList = mArticlesList & "<BR><H4>More articles</H4>" & mIndexLinks

        'generate list of keywords
        'get the words from the article
        Dim arrTokens() As Char = {" "c, "."c, ","c, "‘"c, "!"c, ";"c, ":"c, ControlChars.Lf, ControlChars.Cr}
        ' Counts words over the whole entry list, pagination HTML included. IsValidWord drops
        ' fragments such as "HREF=" and "<A" so that only text words remain.
        Dim arrWords() As String = mArticlesList.Split(arrTokens)
        Dim ht As New Hashtable()
        Dim mKey As String
        For i = 0 To arrWords.GetUpperBound(0)
            mKey = arrWords(i).ToUpper
            If IsValidWord(mKey) Then
                If Not ht.ContainsKey(mKey) Then
                    ht.Add(mKey, 1)
                Else
                    ht.Item(mKey) = CInt(ht.Item(mKey)) + 1
                End If
            End If
        Next

        Dim mKeywordString As New StringBuilder

        Dim en As IDictionaryEnumerator = ht.GetEnumerator()
        While en.MoveNext()
            'print words that appear more than once
            If CInt(en.Value) > 1 Then
                mKeywordString.Append(en.Key.ToString & ",")
            End If
        End While

        'get file name
        If First_As_Index Then
            If pageNumber = 1 Then
                fileName = mSavePath & "/" & "index" & FileExtension
            Else
                fileName = mSavePath & "/" & "articles" & pageNumber.ToString & FileExtension
            End If
        Else
            fileName = mSavePath & "/" & "articles" & pageNumber.ToString & FileExtension
        End If

        ' An existing index page with the same name is overwritten.
        fw = New System.IO.StreamWriter(fileName, False, System.Text.Encoding.Default)

        'write pages 
        mHtml = mIndexTemplate.Replace("[%ARTICLES_INDEX%]", mArticlesList)
        'meta tags
        mHtml = mHtml.Replace("[%META_KEYWORDS%]", mKeywordString.ToString.ToLower + "Articles")
        ' Index pages take their title and description from the project name, not from any
        ' article.
        mHtml = mHtml.Replace("[%META_TITLE%]", SiteTitle)
        mHtml = mHtml.Replace("[%META_DESCRIPTION%]", SiteTitle & " Articles Index")

        'google code
        mHtml = mHtml.Replace("[%GOOGLE_ADUNIT1%]", mGoogle_AdUnit1)
        mHtml = mHtml.Replace("[%GOOGLE_ADUNIT2%]", mGoogle_AdUnit2)
        mHtml = mHtml.Replace("[%GOOGLE_ADUNIT3%]", mGoogle_AdUnit3)

        mHtml = mHtml.Replace("[%GOOGLE_SEARCH%]", mGoogle_Search)

        mHtml = mHtml.Replace("[%PROJECT_NAME%]", SiteTitle)

        'write to file
        fw.Write(mHtml)
        fw.Close()

        'return success
        Return True

    End Function

    ''' <summary>
    ''' Checks the extension and the three numeric boxes first. It then copies every setting into
    ''' fields, checks the save path and both templates, saves the project and starts generation on
    ''' a worker thread. Each failed check shows a message and stops before anything is saved or
    ''' written.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If txtExtension.Text.TrimEnd.Length = 0 Then
            MsgBox("Please enter extension for created pages !!!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If Not IsNumeric(txtArticlesOnIndexPage.Text) Then
            MsgBox("Please enter the number of articles per index page !!!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If Not IsNumeric(txtSnippetLength.Text) Then
            MsgBox("Please enter snippet length !!!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If Not IsNumeric(txtRelatedLinks.Text) Then
            MsgBox("Please enter the number of related links !!!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' IsNumeric accepts decimals such as "2.5", which CType rounds to an Integer, here 2 under
        ' VB's round-half-to-even rule.
        snippetLength = CType(txtSnippetLength.Text, Integer)
        articlesPerIndexPage = CType(txtArticlesOnIndexPage.Text, Integer)
        removeArticleLinks = rbRemoveLinks.Checked
        First_As_Index = chkFirstAsIndex.Checked
        openArticleLinksInNewWindow = rbOpenInNewWindow.Checked
        Open_Articles_In_New_Window = chkOpenArticlesInNewWindow.Checked

        numberOfRelatedLinks = CType(txtRelatedLinks.Text, Integer)
        FileExtension = txtExtension.Text
        indexFile = txtIndexTempleate.Text
        articleFile = txtArticleTempleate.Text
        mSavePath = txtSavePath.Text

        ' Reads row 0 of dvProject, so the project row loaded by GetProject must be present.
        SiteTitle = CStr(dvProject.Item(0)("PROJECT_NAME"))
        ' Set here, before the worker thread calls TitleToFileName.
        mMaxFileNameLength = 60

        'validation
        If mSavePath.TrimEnd.Length = 0 Then
            MsgBox("Please select the save directory !!!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If indexFile.TrimEnd.Length = 0 Then
            MsgBox("Please select the index template !!!", MsgBoxStyle.Exclamation)
            Exit Sub

        ElseIf Not System.IO.File.Exists(indexFile.TrimEnd) Then
            MsgBox("Please select the valid index template !!!", MsgBoxStyle.Exclamation)
            Exit Sub

        End If

        If articleFile.TrimEnd.Length = 0 Then
            MsgBox("Please select the article templeate !!!", MsgBoxStyle.Exclamation)
            Exit Sub

        ElseIf Not System.IO.File.Exists(articleFile.TrimEnd) Then
            MsgBox("Please select the valid article templeate !!!", MsgBoxStyle.Exclamation)
            Exit Sub

        End If

        'save project
        If SaveProject() Then
            If Not System.IO.Directory.Exists(mSavePath) Then
                System.IO.Directory.CreateDirectory(mSavePath)
            End If

            ProgressBar1.Value = 0
            ' Step 1 makes each PerformStep on the worker thread advance the bar by one.
            ProgressBar1.Step = 1

            Dim t As Thread

            ' Start new thread to work; Generate stays disabled until it ends, so one run at a
            ' time uses the view and the fields.
            Button1.Enabled = False
            t = New Thread(Sub()
                               GeneratePages()
                               OnFormThread(Sub() Button1.Enabled = True)
                           End Sub)
            t.Start()

        End If

    End Sub

    ''' <summary>
    ''' Callers pass upper-cased words. A word is rejected if it is shorter than three characters,
    ''' starts with "&lt;", "[" or "/", contains "&gt;" or "=", or appears anywhere in the filter
    ''' list text. Otherwise it counts as a keyword.
    ''' </summary>
    Public Shared Function IsValidWord(ByVal word As String) As Boolean

        ' Returns true if the word is valid

        ' This function is designed to parse out and remove
        ' the less meaningful words from a block of text.
        ' Feel free to modify the filter to suit your needs,
        ' by either adding or removing words from the list

        ' Filter out words less than 3 characters long
        Dim shortest As Integer = 3

        ' Filter out any commonly used words
        ' In practice, feel free to remove any words from this list,
        ' otherwise your descriptions and keywords might be missing
        ' obvious terms that make your site more relevant.
        Dim filterWords As String = "THIS,THEY,WITH,THEN,ARE,YOU,HOW,ANY,AND,THAT,YOUR,THE,FROM,NOT,THERE,THEIR,"
        filterWords += "THESE,CAN,NOW,MOST,HAS,HAVE,MAY,WILL,MANY,ITS,JUST,BUT,EVER,ALMOST,"
        filterWords += "ALL,LIKE,THAN,INTO,UNDER,WHEN,SHOULD,DOES,WAS,SOME,ALSO,WELL,COULD,"
        filterWords += "WHICH,FOR,USE,OTHER,OVER,MORE,VERY,WHY,UNTIL,ONCE,NEED,LOT,EVERY,GET,"
        filterWords += "WHAT,EVEN,GET,VERY,WHO"

        ' Filtering logic
        If word.Length < shortest Then
            Return False
        End If
        ' These catch HTML and placeholder fragments left by splitting, such as "<A", "/A" or
        ' "[%PROJECT_NAME%]".
        If word.Substring(0, 1) = "<" Or word.Substring(0, 1) = "[" Or word.Substring(0, 1) = "/" Then
            Return False
        End If
        ' The one-character strings are passed where IndexOfAny takes a character array, so each
        ' test looks for that single character, for example in HREF="x">.
        If word.IndexOfAny(">") > -1 Then
            Return False
        End If
        If word.IndexOfAny("=") > -1 Then
            Return False
        End If


        ' The test is a substring search over the whole list, not a match on whole entries. Any
        ' word found inside it is rejected, so "HIS" fails because it occurs inside "THIS".
        If filterWords.IndexOf(word) > -1 Then
            Return False
        End If

        Return True

    End Function


    ''' <summary>
    ''' The connection is opened before GetProject and GetGoogleCode, because both query through
    ''' mDP.
    ''' </summary>
    Private Sub frmGeneratePages_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The date filter defaults to articles after yesterday; it only applies when
        ' rbArticlesAfter is checked.
        dtpDate.Value = Today.AddDays(-1)

        mDP.OpenConnection()

        GetProject()

        GetGoogleCode()
    End Sub

    ''' <summary>
    ''' Uses only the first AdSenseCode row for the project. With no row, all four values are empty
    ''' strings, so the ad and search placeholders vanish from the pages.
    ''' </summary>
    Private Sub GetGoogleCode()

        Dim dvGoogle As New DataView
        Dim mSQL As String

        mSQL = "SELECT * FROM AdSenseCode WHERE PROJECT_ID=" + mProject_id.ToString
        dvGoogle.Table = mDP.SelectFromTable(mSQL, "AdSenseCode")

        If dvGoogle.Count > 0 Then

            mGoogle_AdUnit1 = CType(dvGoogle.Item(0)("ADUNIT1"), String)
            mGoogle_AdUnit2 = CType(dvGoogle.Item(0)("ADUNIT2"), String)
            mGoogle_AdUnit3 = CType(dvGoogle.Item(0)("ADUNIT3"), String)

            mGoogle_Search = CType(dvGoogle.Item(0)("SEARCHCODE"), String)

        Else
            mGoogle_AdUnit1 = ""
            mGoogle_AdUnit2 = ""
            mGoogle_AdUnit3 = ""

            mGoogle_Search = ""
        End If


    End Sub

    ''' <summary>
    ''' Copies the project row into the form controls. Empty or DBNull template and save paths fall
    ''' back to defaults under the application folder. The other settings change a control only when
    ''' the column is not DBNull, so otherwise the control keeps its designer value.
    ''' </summary>
    Private Sub GetProject()

        Dim mSQL As String
        mSQL = "SELECT * FROM PROJECTS WHERE PROJECT_ID=" + mProject_id.ToString
        dvProject.Table = mDP.SelectFromTable(mSQL, "Project")

        If dvProject.Count > 0 Then

            'fill fields
            If IsDBNull(dvProject.Item(0)("INDEX_TEMPLEATE")) Then
                ' The default templates are articles.htm for the index and viewarticle.htm for
                ' articles, both in the Templates folder beside the executable.
                txtIndexTempleate.Text = Application.StartupPath & "\Templates\articles.htm"
            Else
                If CType(dvProject.Item(0)("INDEX_TEMPLEATE"), String).TrimEnd.Length = 0 Then
                    txtIndexTempleate.Text = Application.StartupPath & "\Templates\articles.htm"
                Else
                    txtIndexTempleate.Text = CType(dvProject.Item(0)("INDEX_TEMPLEATE"), String)
                End If
            End If

            If IsDBNull(dvProject.Item(0)("ARTICLE_TEMPLEATE")) Then
                txtArticleTempleate.Text = Application.StartupPath & "\Templates\viewarticle.htm"
            Else
                If CType(dvProject.Item(0)("ARTICLE_TEMPLEATE"), String).TrimEnd.Length = 0 Then
                    txtArticleTempleate.Text = Application.StartupPath & "\Templates\viewarticle.htm"
                Else
                    txtArticleTempleate.Text = CType(dvProject.Item(0)("ARTICLE_TEMPLEATE"), String)
                End If
            End If

            If IsDBNull(dvProject.Item(0)("SAVE_PATH")) Then
                ' The default save folder is Content plus the project name under the application
                ' folder. For example, project "Garden" gives StartupPath\Content\Garden.
                txtSavePath.Text = Application.StartupPath & "\Content\" & dvProject.Item(0)("PROJECT_NAME")
            Else
                If CType(dvProject.Item(0)("SAVE_PATH"), String).TrimEnd.Length = 0 Then
                    txtSavePath.Text = Application.StartupPath & "\Content\" & dvProject.Item(0)("PROJECT_NAME")
                Else
                    txtSavePath.Text = CType(dvProject.Item(0)("SAVE_PATH"), String)
                End If
            End If

            If Not IsDBNull(dvProject.Item(0)("EXTENSION")) Then
                txtExtension.Text = CType(dvProject.Item(0)("EXTENSION"), String)
            End If

            If Not IsDBNull(dvProject.Item(0)("ARTICLES_ON_INDEX")) Then
                txtArticlesOnIndexPage.Text = CType(dvProject.Item(0)("ARTICLES_ON_INDEX"), String)
            End If

            If Not IsDBNull(dvProject.Item(0)("NUMBER_OF_RELATED_LINKS")) Then
                txtRelatedLinks.Text = CType(dvProject.Item(0)("NUMBER_OF_RELATED_LINKS"), String)
            End If

            If Not IsDBNull(dvProject.Item(0)("SNIPPET_LENGTH")) Then
                txtSnippetLength.Text = CType(dvProject.Item(0)("SNIPPET_LENGTH"), String)
            End If

            If Not IsDBNull(dvProject.Item(0)("REMOVE_LINKS")) Then
                ' Flags are stored as 1 or 0. Only 1 checks the box, and any other non-null value
                ' unchecks it.
                If dvProject.Item(0)("REMOVE_LINKS") = 1 Then

                    rbRemoveLinks.Checked = True
                Else
                    rbRemoveLinks.Checked = False
                End If
            End If

            If Not IsDBNull(dvProject.Item(0)("OPEN_IN_NEW_WINDOW")) Then
                If dvProject.Item(0)("OPEN_IN_NEW_WINDOW") = 1 Then

                    rbOpenInNewWindow.Checked = True
                Else
                    rbOpenInNewWindow.Checked = False
                End If
            End If

            If Not IsDBNull(dvProject.Item(0)("FIRST_AS_INDEX")) Then
                If dvProject.Item(0)("FIRST_AS_INDEX") = 1 Then

                    chkFirstAsIndex.Checked = True
                Else
                    chkFirstAsIndex.Checked = False
                End If
            End If

            If Not IsDBNull(dvProject.Item(0)("OPEN_ARTICLES_IN_NEW_WINDOW")) Then
                If dvProject.Item(0)("OPEN_ARTICLES_IN_NEW_WINDOW") = 1 Then

                    chkOpenArticlesInNewWindow.Checked = True
                Else
                    chkOpenArticlesInNewWindow.Checked = False
                End If
            End If

            If Not IsDBNull(dvProject.Item(0)("Save_Articles_In_Directory")) Then
                If dvProject.Item(0)("Save_Articles_In_Directory") = 1 Then

                    chkSaveArticlesInDirectory.Checked = True
                Else
                    chkSaveArticlesInDirectory.Checked = False

                End If
            End If


        End If
    End Sub


    ''' <summary>
    ''' Copies every control into its field, turns the five flags into "1" or "0", and writes them
    ''' all to the project row with one UPDATE. It returns the outcome of ExecuteNonQuery; on
    ''' failure it shows "Error" and returns False.
    ''' </summary>
    Private Function SaveProject() As Boolean

        snippetLength = CType(txtSnippetLength.Text, Integer)
        articlesPerIndexPage = CType(txtArticlesOnIndexPage.Text, Integer)
        removeArticleLinks = rbRemoveLinks.Checked
        openArticleLinksInNewWindow = rbOpenInNewWindow.Checked

        numberOfRelatedLinks = CType(txtRelatedLinks.Text, Integer)
        FileExtension = txtExtension.Text
        indexFile = txtIndexTempleate.Text
        articleFile = txtArticleTempleate.Text
        mSavePath = txtSavePath.Text
        First_As_Index = chkFirstAsIndex.Checked

        ' SiteTitle comes from the loaded project row, the same as in Button1_Click, so both give
        ' the same title.
        SiteTitle = CStr(dvProject.Item(0)("PROJECT_NAME"))

        Open_Articles_In_New_Window = chkOpenArticlesInNewWindow.Checked
        Save_Articles_In_Directory = chkSaveArticlesInDirectory.Checked

        Dim mSaveFirstAsIndex As String
        Dim mSaveNewWindow As String
        Dim mSaveRemoveLink As String
        Dim mSaveOpenNewWin As String
        Dim mSave_Articles_In_Directory As String

        If removeArticleLinks Then
            mSaveRemoveLink = "1"
        Else
            mSaveRemoveLink = "0"
        End If

        If openArticleLinksInNewWindow Then
            mSaveNewWindow = "1"
        Else
            mSaveNewWindow = "0"
        End If

        If First_As_Index Then
            mSaveFirstAsIndex = "1"
        Else
            mSaveFirstAsIndex = "0"
        End If

        If Open_Articles_In_New_Window Then
            mSaveOpenNewWin = "1"
        Else
            mSaveOpenNewWin = "0"
        End If

        If Save_Articles_In_Directory Then
            mSave_Articles_In_Directory = "1"
        Else
            mSave_Articles_In_Directory = "0"
        End If

        Dim mSQL As String


        ' Text values are embedded in single quotes with any quote doubled, so a path such as
        ' C:\O'Brien is written as C:\O''Brien. Numeric settings are written unquoted.
        mSQL = "UPDATE PROJECTS SET INDEX_TEMPLEATE='" & indexFile.Replace("'", "''") & "',"
        mSQL = mSQL & "ARTICLE_TEMPLEATE='" & articleFile.Replace("'", "''") & "',"
        mSQL = mSQL & "SAVE_PATH='" & mSavePath.Replace("'", "''") & "',"
        mSQL = mSQL & "EXTENSION='" & FileExtension.Replace("'", "''") & "',"
        mSQL = mSQL & "ARTICLES_ON_INDEX=" & articlesPerIndexPage & ","
        mSQL = mSQL & "SNIPPET_LENGTH=" & snippetLength.ToString & ","
        mSQL = mSQL & "NUMBER_OF_RELATED_LINKS=" & numberOfRelatedLinks.ToString & ","
        mSQL = mSQL & "REMOVE_LINKS=" & mSaveRemoveLink & ","
        mSQL = mSQL & "FIRST_AS_INDEX=" & mSaveFirstAsIndex & ","
        mSQL = mSQL & "OPEN_ARTICLES_IN_NEW_WINDOW=" & mSaveOpenNewWin & ","
        mSQL = mSQL & "Save_Articles_In_Directory=" & mSave_Articles_In_Directory & ","
        ' The WHERE clause limits the update to the form's own project.
        mSQL = mSQL & "OPEN_IN_NEW_WINDOW=" & mSaveNewWindow & " WHERE PROJECT_ID=" & mProject_id.ToString

        If mDP.ExecuteNonQuery(mSQL) Then
            Return True
        Else
            MsgBox("Error")
            Return False
        End If

    End Function

    Private Sub btnSelIndexTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelIndexTemp.Click

        ' The returned path goes straight into the text box. Button1_Click later checks that the
        ' file exists.
        Dim dirBrowser As New DirectoryBrowser
        dirBrowser.Description = "Select templeate"
        dirBrowser.ShowFileBrowser()
        txtIndexTempleate.Text = dirBrowser.ReturnPath
        dirBrowser = Nothing

    End Sub

    Private Sub btnSelArticleTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelArticleTemp.Click

        Dim dirBrowser As New DirectoryBrowser
        dirBrowser.Description = "Select templeate"
        dirBrowser.ShowFileBrowser()
        txtArticleTempleate.Text = dirBrowser.ReturnPath
        dirBrowser = Nothing

    End Sub

    Private Sub btnSelSavePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelSavePath.Click

        Dim dirBrowser As New DirectoryBrowser
        dirBrowser.Description = "Select Directory"
        ' Uses the folder dialog rather than the file dialog, because the save path is a
        ' directory. Button1_Click creates it if it is missing.
        dirBrowser.ShowFolderBrowser()
        txtSavePath.Text = dirBrowser.ReturnPath
        dirBrowser = Nothing

    End Sub

    Private Sub frmGeneratePages_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Closes the connection opened in frmGeneratePages_Load.
        mDP.CloseConnection()

    End Sub

    Private Sub rbArticlesAfter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbArticlesAfter.CheckedChanged

        ' Only enables the picker. CreateArticlesPages reads rbArticlesAfter.Checked itself when
        ' it runs.
        dtpDate.Enabled = rbArticlesAfter.Checked

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Turns a headline into the name used for page files, folders and links. It replaces or drops
    ''' punctuation and a few formatting tags, collapses dash runs, trims the length to
    ''' mMaxFileNameLength and lowercases the result. For example, "What's New: Part 2?" becomes
    ''' "whats-new-part-2".
    ''' </summary>
    Friend Shared Function TitleToFileName(ByVal title As String) As String
        Dim fileName As String
        'remove special characters
        If UseDashesInFileName Then
            ' UseDashesInFileName is always True here, so spaces become dashes. Trailing spaces
            ' are trimmed first, so they never leave trailing dashes.
            fileName = title.TrimEnd.Replace(" ", "-")
        Else
            fileName = title.TrimEnd.Replace(" ", "")
        End If

        ' Each of these characters is removed, so text on both sides joins up, for example "A&B"
        ' becomes "AB".
        fileName = fileName.Replace("´", "")
        fileName = fileName.Replace("'", "")
        fileName = fileName.Replace(ControlChars.Quote, "")
        fileName = fileName.Replace(".", "")
        fileName = fileName.Replace(",", "")
        fileName = fileName.Replace(":", "")
        fileName = fileName.Replace(";", "")
        fileName = fileName.Replace("*", "")
        fileName = fileName.Replace("/", "")
        fileName = fileName.Replace("\", "")
        fileName = fileName.Replace("?", "")
        fileName = fileName.Replace("!", "")
        fileName = fileName.Replace("&", "")
        fileName = fileName.Replace("|", "")
        fileName = fileName.Replace("{", "")
        fileName = fileName.Replace("}", "")
        fileName = fileName.Replace("(", "")
        fileName = fileName.Replace(")", "")
        fileName = fileName.Replace("…", "")
        fileName = fileName.Replace("#", "")

        'remove tags
        fileName = fileName.Replace("<b>", "")
        ' Slashes were already removed above, so closing tags such as </b> arrive here as <b> and
        ' are removed by these same lines.
        fileName = fileName.Replace("<B>", "")
        fileName = fileName.Replace("<I>", "")
        fileName = fileName.Replace("<i>", "")
        fileName = fileName.Replace("<strong>", "")
        fileName = fileName.Replace("<STRONG>", "")
        fileName = fileName.Replace("</strong>", "")
        fileName = fileName.Replace("</STRONG>", "")


        'remove section of consecutive dashes
        fileName = fileName.Replace("-----", "-")
        fileName = fileName.Replace("----", "-")
        fileName = fileName.Replace("---", "-")
        fileName = fileName.Replace("--", "-")

        'trim
        If fileName.Length > mMaxFileNameLength Then
            fileName = fileName.Substring(0, mMaxFileNameLength)
        End If

        ' Lowercasing makes titles that differ only in case map to the same file.
        fileName = fileName.ToLower()
        Return fileName
    End Function

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        ' Only .htm or .html extensions are previewed, with case and trailing spaces ignored. The
        ' page name follows the same page-1 rule as CreateIndexPage: "index" with First_As_Index
        ' set, otherwise "articles1".
        If txtExtension.Text.TrimEnd.ToUpper = ".HTM" Or txtExtension.Text.TrimEnd.ToUpper = ".HTML" Then
            'find and open the page
            Dim ArticlePath As String
            Dim mPage As String

            If chkFirstAsIndex.Checked Then
                mPage = "index" & txtExtension.Text.TrimEnd
            Else
                mPage = "articles1" & txtExtension.Text.TrimEnd
            End If

            ArticlePath = txtSavePath.Text & "/" & mPage

            If System.IO.File.Exists(ArticlePath) Then
                ' The page path is handed to Process.Start, which opens it with whatever the
                ' system associates with the extension.
                Process.Start(ArticlePath)
            Else
                MsgBox("File is missing >> " & ArticlePath, MsgBoxStyle.Exclamation)
            End If

        Else
            MsgBox("Only html paged can be previewed !!!", MsgBoxStyle.Exclamation)
        End If

    End Sub

    Private Sub btnWriteDatFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteDatFile.Click

        WriteDATFile()
        MsgBox("Finished")

    End Sub

    ''' <summary>
    ''' Writes data.dat in the save folder, with one line per article in article_id order. Each line
    ''' holds the id, a date value, a fixed "dynamic" marker, the headline, a tag-free 250-character
    ''' snippet ending in a "Read more" link to the .php page, and a final "XX" field.
    ''' </summary>
    Private Sub WriteDATFile()

        Dim fileName As String
        Dim sb As New StringBuilder
        Dim mDateSecs As Integer

        Dim i As Integer


        ' Fixed starting value for the date field. Each row adds whole 86400-second steps to it.
        Dim mBaseDateSecs As Integer = 1141983000


        mArticles = New Article
        dvArticle.Table = mArticles.GetArticlesForPages(Project_id)
        ' Sorting by article_id makes the date field grow with the id.
        dvArticle.Sort = "article_id asc"


        Dim fw As System.IO.StreamWriter
        Dim mStrippedArticle As String
        Dim mStrArticle As String
        Dim mStarTag As Boolean = False
        Dim mCharPos As Integer


        If dvArticle.Count > 0 Then
            ' These assignments overwrite the same fields that generation uses. Button1_Click and
            ' SaveProject set them again from the controls before the next generation run.
            snippetLength = 250
            mMaxFileNameLength = 60
            FileExtension = ".php"

            ' The file goes into the project's save folder, made as Generate makes it.
            System.IO.Directory.CreateDirectory(txtSavePath.Text)
            ' Directory.CreateDirectory does nothing if the folder already exists, so no check is
            ' needed first.
            fileName = txtSavePath.Text & "/data.dat"




            For i = 0 To dvArticle.Count - 1

                'strip tags from snippet
                If Not IsDBNull(dvArticle.Item(i)("Article_text")) Then
                    If CType(dvArticle.Item(i)("Article_text"), String).Length > snippetLength Then
                        mStrippedArticle = CType(dvArticle.Item(i)("Article_text"), String).Substring(0, snippetLength)
                        'aviod cutting words
                        mStrippedArticle = mStrippedArticle.Substring(0, mStrippedArticle.LastIndexOfAny(" ,."))
                    Else
                        mStrippedArticle = CType(dvArticle.Item(i)("Article_text"), String)
                    End If
                Else
                    ' Unlike CreateIndexPage, a missing text only warns here and the row is still
                    ' written with an empty snippet.
                    MsgBox("Article text is missing, supply text for article id: " & CType(dvArticle.Item(i)("article_id"), String), MsgBoxStyle.Exclamation)
                    mStrippedArticle = String.Empty
                End If

                mStarTag = False

                mStrArticle = ""
                'remove <BR> from the snippet befor removing html tags
                mStrippedArticle = mStrippedArticle.Replace("<BR>", " ")
                mStrippedArticle = mStrippedArticle.Replace("<br>", " ")

                'remove all html tags
                For mCharPos = 0 To mStrippedArticle.Length - 1
                    If mStrippedArticle.Substring(mCharPos, 1) = "<" Then
                        mStarTag = True
                    End If

                    If mStarTag = False Then
                        mStrArticle = mStrArticle & mStrippedArticle.Substring(mCharPos, 1)
                    End If

                    If mStrippedArticle.Substring(mCharPos, 1) = ">" Then
                        mStarTag = False
                    End If
                Next mCharPos


                'CREATE DAT FIELDS

                Dim mHead As String = CType(dvArticle.Item(i)("HEADLINE"), String).TrimEnd

                ' The link target uses the flat-mode page name with a .php extension, whatever
                ' extension the form shows.
                Dim mFileName As String = TitleToFileName(mHead) & FileExtension
                ' Row 0 gets the base plus 86400, and row 2 gets the base plus 259200, so
                ' consecutive rows are exactly one step apart.
                mDateSecs = mBaseDateSecs + (86400 * (i + 1))

                'id|date_secs|article_fn|headline|text|source|author|type

                sb.Append(CType(dvArticle.Item(i)("ARTICLE_ID"), String) & "|")
                ' Line feeds in the headline and snippet become spaces, and each record ends with
                ' a single line feed, so one article stays on one line. The snippet and its "Read
                ' more" link share one field.
                sb.Append(mDateSecs.ToString & "|")
                sb.Append("dynamic" & "|")
                sb.Append(CType(dvArticle.Item(i)("HEADLINE"), String).Replace(ControlChars.Lf, " ").TrimEnd & "|")
                sb.Append(mStrArticle.Replace(ControlChars.Lf, " "))
                sb.Append("<BR><BR><A HREF=""" & mFileName & """>Read more</A>")
                sb.Append("|")
                sb.Append("XX" & ControlChars.Lf)


            Next i
            ' The whole file is built in memory and written once, replacing any earlier data.dat.
            fw = New System.IO.StreamWriter(fileName, False, System.Text.Encoding.Default)
            fw.Write(sb.ToString)

            fw.Close()

        End If

    End Sub

    ''' <summary>
    ''' Both results carry spaces on each side, so they can sit between "&lt;A" and "HREF=" with no
    ''' extra spacing.
    ''' </summary>
    Private Function GetUrlTarget(ByVal newWindow As Boolean) As String

        If newWindow Then
            Return " target=_blank "

        Else
            Return " "
        End If

    End Function

End Class
