Imports System.IO

''' <summary>
''' Generate Pages, Generate RSS Feed, Template Editor, Backup and Restore Database, and the main
''' window's exception handler and demo close, driven through the forms' own buttons.
''' </summary>
Public Class SiteJobsTests
    Private Shared ReadOnly Here As String = Path.GetDirectoryName(GetType(SiteJobsTests).Assembly.Location)

    ' A project with three retrieved articles: its id, its name and a folder for its site.
    Private Shared Function NewProject(ByRef name As String, ByRef dir As String) As Integer
        name = "Site " & Guid.NewGuid().ToString()
        dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Dim dp As New FastContent.DataProvider
        dp.OpenConnection()
        dp.ExecuteNonQuery("INSERT INTO PROJECTS (PROJECT_NAME, WEBSITE_URL) VALUES (?, 'http://example.com')", name)
        Dim id As Integer = dp.ExecuteScalar("SELECT PROJECT_ID FROM PROJECTS WHERE PROJECT_NAME='" & name & "'")
        For i As Integer = 1 To 3
            dp.ExecuteNonQuery("INSERT INTO ARTICLES (PROJECT_ID, HEADLINE, AUTHOR, ARTICLE_TEXT, ARTICLE_DATE, RETRIVED, RANKING) VALUES (?, ?, 'Ann Lee', ?, ?, 1, ?)", _
                               id, "Garden Tip " & i, "<p>Water the garden number " & i & " early.</p>", New Date(2024, 1, i), i)
        Next
        dp.CloseConnection()
        Return id
    End Function

    Private Shared Function Find(ByVal f As Control, ByVal name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    Private Shared Sub Click(ByVal f As Control, ByVal name As String)
        CType(Find(f, name), Button).PerformClick()
    End Sub

    ' The generators run on a worker thread, which ends with a message box and enables Generate
    ' again: pump until both, then check that the window changed on its own thread only.
    Private Shared Sub WaitFor(ByVal d As Dialogs, ByVal text As String, ByVal f As Form)
        Dialogs.PumpUntil(Function() d.Shown.Any(Function(s) s.StartsWith(text)) AndAlso Find(f, "Button1").Enabled)
        Assert.Contains(d.Shown, Function(s) s.StartsWith(text))
        Assert.Empty(d.OffThread)
    End Sub

    <Fact>
    Public Sub GeneratePagesWritesIndexAndArticlePagesAndKeepsSettings()
        Dim name As String = Nothing, dir As String = Nothing
        Dim id As Integer = NewProject(name, dir)
        Using d As New Dialogs
            Dim f As New FastContent.frmGeneratePages
            f.Project_id = id
            f.Show()
            Find(f, "txtIndexTempleate").Text = Path.Combine(Here, "Templates/articles.htm")
            Find(f, "txtArticleTempleate").Text = Path.Combine(Here, "Templates/viewarticle.htm")
            Find(f, "txtSavePath").Text = dir
            Find(f, "txtArticlesOnIndexPage").Text = "2"
            Find(f, "txtRelatedLinks").Text = ""
            Click(f, "Button1")
            Assert.Equal("Please enter the number of related links !!!", d.Shown.Single())
            Find(f, "txtRelatedLinks").Text = "5"
            d.Watch(f)
            Click(f, "Button1")
            WaitFor(d, "Pages are created !!!", f)
            f.Close()
        End Using
        Assert.Contains("<A HREF=""garden-tip-2.htm""><H1>Garden Tip 2</H1></A>", File.ReadAllText(dir & "/articles1.htm"))
        Assert.Contains("garden-tip-3.htm", File.ReadAllText(dir & "/articles2.htm"))
        Dim page As String = File.ReadAllText(dir & "/garden-tip-3.htm")
        Assert.Contains("Water the garden number 3 early.", page)
        Assert.Contains(name, page)
        Dim dp As New FastContent.DataProvider
        dp.OpenConnection()
        Assert.Equal(2, CInt(dp.ExecuteScalar("SELECT ARTICLES_ON_INDEX FROM PROJECTS WHERE PROJECT_ID=" & id)))
        dp.CloseConnection()
    End Sub

    <Fact>
    Public Sub RssFeedListsTheProjectsArticles()
        Dim name As String = Nothing, dir As String = Nothing
        Dim id As Integer = NewProject(name, dir)
        Using d As New Dialogs
            d.Answer = "No"
            Dim f As New FastContent.frmCreateRSSFeed
            f.Project_id = id
            f.Show()
            Find(f, "txtRssTitle").Text = "Garden feed"
            Find(f, "txtRSS_Description").Text = "Tips"
            Find(f, "txtSavePath").Text = dir
            d.Watch(f)
            Click(f, "Button1")
            WaitFor(d, "Do you want to preview created feed?", f)
            f.Close()
        End Using
        Dim feed As String = File.ReadAllText(dir & "/" & name.Replace(" ", "_") & ".xml")
        For i As Integer = 1 To 3
            Assert.Contains("<title>Garden Tip " & i & "</title>", feed)
            Assert.Contains("<link>http://example.com/garden-tip-" & i & "</link>", feed)
        Next
        Assert.Contains("Water the garden number 1 early....", feed)
    End Sub

    <Fact>
    Public Sub TemplateEditorSavesTheInsertedTag()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".htm")
        Using d As New Dialogs With {.Answer = "Yes"}
            Dim cancel As Boolean = False
            d.OnDialog = Sub(dlg As Form)
                             If cancel Then
                                 dlg.Close()
                                 Return
                             End If
                             ' Mono's file dialog: its file name box and its Save or Open button.
                             dlg.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                             CType(dlg.AcceptButton, Button).PerformClick()
                         End Sub
            Dim f As New FastContent.frmTemplateEditor
            f.Show()
            Dim text As TextBox = Find(f, "txtTemplate")
            text.Text = "<BODY></BODY>"
            text.SelectionStart = 6
            CType(Find(f, "cboTags"), ComboBox).SelectedItem = "[%ARTICLES_INDEX%]"
            Click(f, "btnInsert")
            Click(f, "btnSaveAs")
            Assert.Contains("File is saved.", d.Shown)
            Assert.Equal("<BODY>[%ARTICLES_INDEX%]</BODY>", IO.File.ReadAllText(file))
            ' The user opens the file, edits it, opens again but cancels, and saves the edit.
            Click(f, "btnOpen")
            text.Text &= "<BR>"
            cancel = True
            Click(f, "btnOpen")
            Click(f, "btnSave")
            f.Close()
            Assert.Contains("Changes are saved.", d.Shown)
        End Using
        Assert.Equal("<BODY>[%ARTICLES_INDEX%]</BODY><BR>", IO.File.ReadAllText(file))
    End Sub

    ' Restore puts back the very file just backed up, so the other tests' database is unchanged.
    <Fact>
    Public Sub BackupCopiesTheDatabaseAndRestoreOnlyTakesAnMdbFile()
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        Dim backup As String = dir & "/FastContent.MDB"
        Using d As New Dialogs
            Dim b As New FastContent.frmBackupDatabase
            b.Show()
            Find(b, "txtSavePath").Text = dir
            Click(b, "Button1")
            Assert.Equal(File.ReadAllBytes(Path.Combine(Application.StartupPath, "DB/FastContent.MDB")), File.ReadAllBytes(backup))
            ' While the file it copies from is locked, backup and restore each say why they failed,
            ' and their buttons work again.
            Dim r As New FastContent.frmRestoreDatabase
            r.Show()
            Find(r, "txtSourcePath").Text = backup
            Using locked As New FileStream(Path.Combine(Application.StartupPath, "DB/FastContent.MDB"), FileMode.Open, FileAccess.Read, FileShare.None)
                Click(b, "Button1")
            End Using
            Using locked As New FileStream(backup, FileMode.Open, FileAccess.Read, FileShare.None)
                Click(r, "Button1")
            End Using
            Assert.True(Find(b, "Button1").Enabled And Find(r, "Button1").Enabled)
            Assert.Equal(3, d.Shown.Count)
            Assert.All(d.Shown.Skip(1), Sub(s) Assert.Contains("FastContent.MDB", s))
            b.Close()
            ' A project added after the backup is gone once the backup is restored.
            Dim p As New FastContent.Project
            p.Name = "Restore " & Guid.NewGuid().ToString()
            p.Insert()
            File.Copy(backup, dir & "/FastContent.txt")
            Find(r, "txtSourcePath").Text = dir & "/FastContent.txt"
            Click(r, "Button1")
            Assert.False(p.IsUniqueName())
            Find(r, "txtSourcePath").Text = backup
            Click(r, "Button1")
            r.Close()
            Assert.True(p.IsUniqueName())
            Assert.Equal("Please select database MDB file !!!", d.Shown(3))
            Assert.StartsWith("Restore finished.", d.Shown(4))
        End Using
    End Sub

    ' An exception on the UI thread reaches the main window's handler: shown, logged, and seen in
    ' View Log File. Closing the window in demo mode then shows About. The window runs on its own
    ' thread, as Main runs it: the Application.ExitThread of the demo close, on the test's thread
    ' (no message loop), would end that thread's next dialog unanswered.
    <Fact>
    Public Sub MainWindowShowsAndLogsExceptionsAndShowsAboutOnDemoClose()
        Dim message As String = "Failure " & Guid.NewGuid().ToString()
        Dim shown As List(Of String) = Nothing
        Dim t As New Threading.Thread(Sub()
                                          Using d As New Dialogs
                                              Dim m As New FastContent.frmMain
                                              AddHandler m.Shown, Sub()
                                                                      Application.OnThreadException(New InvalidOperationException(message))
                                                                      m.Close()
                                                                  End Sub
                                              Application.Run(m)
                                              shown = d.Shown
                                          End Using
                                      End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        Assert.True(t.Join(30000))
        Assert.Equal(New String() {"frmStart", "Exception: " & message, "frmAbout"}, shown.Distinct())
        Dim log As New FastContent.frmViewLogFile
        log.Show()
        Assert.Contains("Error:       " & message, log.Info)
        log.Close()
    End Sub
End Class
