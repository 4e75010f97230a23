' Loads one project's feed settings and its article list, lets the user edit them, writes them
' back to the PROJECTS row, then writes an RSS file from the articles on a separate thread. Load
' opens the data provider connection, fills the controls from the project row and fills dvArticle
' through Article.GetArticlesForRSS; closing the form closes that connection. Button1 validates
' the inputs, copies them into form fields and saves them, then starts a thread running
' GenerateFeed, which reads only those fields and hands every UI update to OnFormThread. Each
' item's link is built from its headline by TitleToFileName, and its description by
' CreateDescription.
Imports System.IO
Partial Public Class frmCreateRSSFeed

	Dim mArticles As Article
	Dim dvProject As New DataView
	Dim descLength As Integer
	Dim feedItemsNumber As Integer
	Dim RSS_TITLE As String
	Dim RSS_DESCRIPTION As String
	Dim Website_Url As String
	Dim selectRandom As Boolean = False
	Dim mSavePath As String

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
	End Sub

	Dim dvArticle As New DataView
	Private mProject_id As Integer
	''' <summary>
	''' Must be set before the form loads, because Load uses it both to read the project row and to
	''' pick the articles.
	''' </summary>
	Public Property Project_id() As Integer
		Get
			Return mProject_id
		End Get
		Set(ByVal Value As Integer)
			mProject_id = Value
		End Set
	End Property
	Dim Project_name As String
	Dim mDP As New DataProvider
	Dim FileExtension As String
	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		If Not IsNumeric(txtFeedItemsNumber.Text) Then
			MsgBox("Please enter the number of feed items !!!", MsgBoxStyle.Exclamation)
			Return
		End If
		If Not IsNumeric(txtDescLength.Text) Then
			MsgBox("Please enter character length of item description  !!!", MsgBoxStyle.Exclamation)
			Return
		End If
		' IsNumeric also accepts values such as "1.5", which CType then rounds to an Integer.
		descLength = CType(txtDescLength.Text, Integer)
		mSavePath = txtSavePath.Text
		Website_Url = txtHomePageURL.Text
		feedItemsNumber = CType(txtFeedItemsNumber.Text, Integer)
		RSS_TITLE = txtRssTitle.Text
		RSS_DESCRIPTION = txtRSS_Description.Text
		Save_Articles_In_Directory = chkSaveArticlesInDirectory.Checked
		' TitleToFileName truncates to this length, so it has to be set before the worker thread
		' builds links.
		mMaxFileNameLength = 60
		If rbSelectRandom.Checked Then
			selectRandom = True
		Else
			selectRandom = False
		End If
		If RSS_TITLE.TrimEnd.Length = 0 Then
			MsgBox("Please enter RSS title !!!", MsgBoxStyle.Exclamation)
			Return
		End If
		If RSS_DESCRIPTION.TrimEnd.Length = 0 Then
			MsgBox("Please enter RSS description !!!", MsgBoxStyle.Exclamation)
			Return
		End If
		If mSavePath.TrimEnd.Length = 0 Then
			MsgBox("Please select the save directory !!!", MsgBoxStyle.Exclamation)
			Return
		End If
		' Used only as a check: the Uri constructor throws on a malformed or relative address, and
		' the object is then dropped.
		Try
			Dim ur1 As New System.Uri(Website_Url)
		Catch ex As Exception
			MsgBox("Invalid URL address !!!", MsgBoxStyle.Exclamation)
			Return
		End Try
		' Settings are stored before generation, so a failed UPDATE stops the run before anything
		' is written to disk.
		If Not SaveProject() Then Return
		If Not Directory.Exists(mSavePath) Then
			Directory.CreateDirectory(mSavePath)
		End If
		' GenerateFeed calls PerformStep once per loop pass, so with Step 1 the bar advances one
		' unit per attempted item.
		ProgressBar1.Value = 0
		ProgressBar1.Step = 1
		StatusBarPanel1.Text = "Generating RSS Feed"
		Dim tr As System.Threading.Thread
		' GenerateFeed reads the fields assigned above, not the text boxes, so every field must be
		' set before the thread starts; Generate stays disabled until it ends.
		Button1.Enabled = False
		tr = New System.Threading.Thread(Sub()
			GenerateFeed()
			OnFormThread(Sub() Button1.Enabled = True)
		End Sub)
		tr.Start()
	End Sub


	Private Sub GenerateFeed()
		If dvArticle.Count > 0 Then
			Dim channel As New Rss.RssChannel()
			Dim item As Rss.RssItem

			Dim i As Integer
			Dim ranNumb As Integer

			Dim selectedRowsList As New ArrayList

			' Runs feedItemsNumber passes at most; zero or a negative count gives a feed with no
			' items.
			For i = 0 To feedItemsNumber - 1
				item = New Rss.RssItem()
				OnFormThread(Sub() ProgressBar1.PerformStep())
				If selectRandom Then
					' Stops once every row has been picked, which also keeps the Do loop below
					' from searching forever for an unused index.
					If selectedRowsList.Count - 1 >= dvArticle.Count - 1 Then
						Exit For
					End If
					' ranNumb starts at 0 and the list starts empty, so the first pick is always
					' row 0; later picks are Int((Count-1)*Rnd()+1), e.g. Count 5 gives 1 to 4,
					' repeated until an unused row turns up.
					Do While selectedRowsList.Contains(ranNumb)
						Randomize()
						ranNumb = Int((dvArticle.Count - 1) * Rnd() + 1)
					Loop
					selectedRowsList.Add(ranNumb)
				Else
					ranNumb = i
				End If
				' In sequential mode this ends the loop when rows run out, e.g. 10 requested from
				' 4 articles gives 4 items.
				If ranNumb > dvArticle.Count - 1 Then
					Exit For
				End If
				item.Title = dvArticle(ranNumb)("HEADLINE")
				item.Description = CreateDescription(dvArticle(ranNumb)("ARTICLE_TEXT"))
				item.PubDate = Date.Now.ToUniversalTime()
				' Links to a directory named after the headline get no extension; otherwise the
				' project's EXTENSION is appended to the file name.
				If Save_Articles_In_Directory Then
					item.Link = New System.Uri(Website_Url + "/" + TitleToFileName(dvArticle(ranNumb)("HEADLINE")))
				Else
					item.Link = New System.Uri(Website_Url + "/" + TitleToFileName(dvArticle(ranNumb)("HEADLINE")) + _
										  FileExtension)
				End If
				channel.Items.Add(item)
			Next

			channel.Title = RSS_TITLE
			channel.Description = RSS_DESCRIPTION
			channel.LastBuildDate = channel.Items.LatestPubDate()
			channel.Link = New System.Uri(Website_Url)

			Dim feed As Rss.RssFeed = New Rss.RssFeed()
			feed.Channels.Add(channel)
			Dim FileName As String
			' Named from the project name with trailing spaces trimmed and spaces made
			' underscores, e.g. "My Site " becomes "My_Site.xml" in the save folder.
			FileName = mSavePath & "\" & _
						Project_name.TrimEnd.Replace(" ", "_") & ".xml"
			feed.Write(FileName)

			OnFormThread(Sub()
				MsgBox("Rss Feed is created file: " & FileName, MsgBoxStyle.Information)
				StatusBarPanel1.Text = "Rss Feed is created file: " & FileName
			End Sub)
			Dim mb As MsgBoxResult
			' mb is read just below, after OnFormThread returns, so the answer is seen only if
			' OnFormThread runs the lambda before returning.
			OnFormThread(Sub() mb = MsgBox("Do you want to preview created feed?", MsgBoxStyle.YesNo))
			If mb = MsgBoxResult.Yes Then
				OnFormThread(Sub()
					Dim frmView As frmViewFeed
					frmView = New frmViewFeed
					frmView.FeedFileName = FileName
					frmView.ShowDialog()
				End Sub)
			End If

			OnFormThread(Sub() ProgressBar1.Value = 0)
		Else
			' Reached when the project has no articles; no file is written.
			OnFormThread(Sub()
				MsgBox("There is no articles in this project !!!", MsgBoxStyle.Exclamation)
				StatusBarPanel1.Text = ""
			End Sub)
		End If
	End Sub


	''' <summary>
	''' Cuts the text to descLength characters before stripping tags, so markup counts toward the
	''' length. With descLength 10, "&lt;b&gt;Hello&lt;/b&gt; world" is cut to
	''' "&lt;b&gt;Hello&lt;/", and the unclosed "&lt;" drops the rest, giving "Hello...".
	''' </summary>
	Private Function CreateDescription(ByVal text As String) As String
		Dim mDescription As String
		' Compares the trimmed length, so trailing spaces alone never trigger a cut.
		If text.TrimEnd.Length > descLength Then
			mDescription = text.Substring(0, descLength)
		Else
			mDescription = text
		End If
		Dim bBracket As Boolean
		bBracket = False
		Dim i As Integer
		Dim s As String
		s = ""
		' Line breaks become spaces so the words on either side stay apart; any other tag is
		' removed by the loop with no space.
		mDescription = mDescription.Replace("<BR>", " ")
		mDescription = mDescription.Replace("<br>", " ")
		For i = 0 To mDescription.Length - 1
			If mDescription.Substring(i, 1) = "<" Then
				bBracket = True
			End If
			If Not bBracket Then
				s = s + mDescription.Substring(i, 1)
			End If
			If mDescription.Substring(i, 1) = ">" Then
				bBracket = False
			End If
		Next
		' The ellipsis is added even when the text was not cut.
		Return s + "..."
	End Function

	Private Sub frmCreateRSSFeed_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Order matters: the connection must be open and mProject_id set before GetProject and the
		' article query run.
		mDP.OpenConnection()
		GetProject()
		mArticles = New Article
		dvArticle.Table = mArticles.GetArticlesForRSS(Project_id)
	End Sub
	Private Sub GetProject()
		' If no row matches, the controls keep their designer values.
		Dim SQL_Text As String = "SELECT * FROM PROJECTS WHERE PROJECT_ID=" & mProject_id.ToString
		dvProject.Table = mDP.SelectFromTable(SQL_Text, "Project")
		If dvProject.Count > 0 Then
			If Not IsDBNull(dvProject(0)("PROJECT_NAME")) Then Project_name = dvProject(0)("PROJECT_NAME")
			If Not IsDBNull(dvProject(0)("EXTENSION")) Then FileExtension = dvProject(0)("EXTENSION")
			' A null or blank SAVE_PATH falls back to a Content folder named after the project
			' under the application's startup path.
			If IsDBNull(dvProject(0)("SAVE_PATH")) Then
				txtSavePath.Text = Application.StartupPath & "\Content\" & dvProject(0)("PROJECT_NAME")
			ElseIf CType(dvProject(0)("SAVE_PATH"), String).TrimEnd.Length = 0 Then
				txtSavePath.Text = Application.StartupPath & "\Content\" & dvProject(0)("PROJECT_NAME")
			Else
				txtSavePath.Text = dvProject(0)("SAVE_PATH")
			End If
			If Not IsDBNull(dvProject(0)("WEBSITE_URL")) Then txtHomePageURL.Text = dvProject(0)("WEBSITE_URL")
			If Not IsDBNull(dvProject(0)("RSS_TITLE")) Then txtRssTitle.Text = dvProject(0)("RSS_TITLE")
			If Not IsDBNull(dvProject(0)("RSS_DESCRIPTION")) Then txtRSS_Description.Text = dvProject(0)("RSS_DESCRIPTION")
			If Not IsDBNull(dvProject(0)("FEED_ITEMS_NUMBER")) Then txtFeedItemsNumber.Text = dvProject(0)("FEED_ITEMS_NUMBER")
			If Not IsDBNull(dvProject(0)("FEED_ITEMS_DESC_LENGTH")) Then txtDescLength.Text = dvProject(0)("FEED_ITEMS_DESC_LENGTH")
			If Not IsDBNull(dvProject(0)("SELECT_RANDOM")) Then
				' Only the value 1 selects random mode; any other non-null value selects the
				' latest articles.
				If dvProject(0)("SELECT_RANDOM") = 1 Then
					selectRandom = True
					rbSelectRandom.Checked = True
				Else
					selectRandom = False
					rbSelectLast.Checked = True
				End If
			End If
			If Not IsDBNull(dvProject(0)("Save_Articles_In_Directory")) Then
				If dvProject(0)("Save_Articles_In_Directory") = 1 Then
					chkSaveArticlesInDirectory.Checked = True
				Else
					chkSaveArticlesInDirectory.Checked = False
				End If
			End If
		End If
	End Sub
	''' <summary>
	''' Writes the current field values back as one UPDATE; text values have single quotes doubled,
	''' e.g. O'Neil becomes 'O''Neil', and flags are stored as 1 or 0, the values GetProject reads
	''' back.
	''' </summary>
	Private Function SaveProject() As Boolean
		mSavePath = txtSavePath.Text
		Dim strSelectRandom As String
		If selectRandom Then
			strSelectRandom = "1"
		Else
			strSelectRandom = "0"
		End If
		Dim strSaveInDirectories As String
		If Save_Articles_In_Directory Then
			strSaveInDirectories = "1"
		Else
			strSaveInDirectories = "0"
		End If
		Dim ProjectString As String
		ProjectString = "UPDATE PROJECTS SET RSS_TITLE='" & RSS_TITLE.Replace("'", "''") & "',"
		ProjectString += "RSS_DESCRIPTION='" & RSS_DESCRIPTION.Replace("'", "''") & "',"
		ProjectString += "SAVE_PATH='" & mSavePath.Replace("'", "''") & "',"
		ProjectString += "WEBSITE_URL='" & Website_Url.Replace("'", "''") & "',"
		ProjectString += "FEED_ITEMS_NUMBER=" & feedItemsNumber.ToString & ",FEED_ITEMS_DESC_LENGTH=" & _
						descLength.ToString & ",SAVE_ARTICLES_IN_DIRECTORY=" & strSaveInDirectories & "," & _
						 "SELECT_RANDOM=" & strSelectRandom & " WHERE PROJECT_ID=" & mProject_id.ToString

		' Returns False when ExecuteNonQuery reports failure, which makes Button1 stop before
		' generating.
		If Not mDP.ExecuteNonQuery(ProjectString) Then
			MsgBox("Error")
			Return False
		End If
		Return True
	End Function

	Private Sub btnSelSavePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelSavePath.Click
		Dim FolderBrowser As DirectoryBrowser

		FolderBrowser = New DirectoryBrowser()
		FolderBrowser.Description = "Select save path"
		FolderBrowser.ShowFolderBrowser()
		' The typed path is replaced by whatever ReturnPath holds after the browser closes.
		txtSavePath.Text = FolderBrowser.ReturnPath

		FolderBrowser = Nothing
	End Sub

	Private Sub frmCreateRSSFeed_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		mDP.CloseConnection()
	End Sub

	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub
	#Region "HTML File  Name Constructor"
	''' <summary>
	''' Zero until Button1 sets it, so links must not be built before that.
	''' </summary>
	Dim mMaxFileNameLength As Integer
	''' <summary>
	''' Set from the checkbox in Button1, read by both SaveProject and GenerateFeed.
	''' </summary>
	Dim Save_Articles_In_Directory As Boolean
	''' <summary>
	''' Turns a headline into a lowercase slug: spaces become hyphens, punctuation is dropped,
	''' hyphen runs collapse, then the result is cut to mMaxFileNameLength. "Hello, World: Part 2!"
	''' becomes "hello-world-part-2".
	''' </summary>
	Private Function TitleToFileName(ByVal title As String) As String
		Dim fileName As String

		fileName = title.TrimEnd.Replace(" ", "-")
		fileName = fileName.Replace("´", "")
		fileName = fileName.Replace("'", "")
		fileName = fileName.Replace("""", "")
		fileName = fileName.Replace(".", "")
		fileName = fileName.Replace(",", "")
		fileName = fileName.Replace(":", "")
		fileName = fileName.Replace(";", "")
		fileName = fileName.Replace("*", "")
		' Removing "/" here turns closing tags such as "</b>" into "<b>", which the tag
		' replacements below then remove.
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
		fileName = fileName.Replace("<b>", "")
		fileName = fileName.Replace("<B>", "")
		fileName = fileName.Replace("<I>", "")
		fileName = fileName.Replace("<i>", "")
		fileName = fileName.Replace("<strong>", "")
		fileName = fileName.Replace("<STRONG>", "")
		fileName = fileName.Replace("</strong>", "")
		fileName = fileName.Replace("</STRONG>", "")
		' Longer runs are replaced first; "A - B" becomes "A---B" after the space step, then
		' "A-B".
		fileName = fileName.Replace("-----", "-")
		fileName = fileName.Replace("----", "-")
		fileName = fileName.Replace("---", "-")
		fileName = fileName.Replace("--", "-")
		' The cut is applied after collapsing hyphens, so the limit counts the final characters.
		If fileName.Length > mMaxFileNameLength Then
			fileName = fileName.Substring(0, mMaxFileNameLength)
		End If
		fileName = fileName.ToLower
		Return fileName
	End Function
#End Region

End Class
