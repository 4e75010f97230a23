Imports System.Reflection

''' <summary>
''' The project jobs (new, open, navigator, edit articles, AdSense code, local search, project
''' maintenance) driven through their forms' buttons, with Dialogs answering what they show.
''' </summary>
Public Class ProjectJobsTests
    ' A form's control or menu item (Friend WithEvents, so reached by reflection).
    Private Shared Function Ctl(ByVal o As Object, ByVal name As String) As Object
        ' WithEvents members are compiled as properties, so GetProperty finds them where GetField
        ' would not. The result is Object, and callers use it late-bound. A misspelt name makes
        ' GetProperty return Nothing, and the GetValue call then throws NullReferenceException.
        Return o.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(o)
    End Function

    ''' <summary>
    ''' Opens its own connection for each query, so it reads only what the forms have already
    ''' written to the database, not their in-memory tables.
    ''' </summary>
    Private Shared Function Rows(ByVal sql As String) As DataTable
        Dim dp As New FastContent.DataProvider
        dp.OpenConnection()
        ' Assigning to the function name sets the result, which lets the connection close before
        ' the function returns.
        Rows = dp.SelectFromTable(sql, "T")
        dp.CloseConnection()
    End Function

    ' A stored project and its articles (headline, text, retrieved, ranking); returns its id.
    Friend Shared Function NewProject(ByVal name As String, ByVal ParamArray articles()() As Object) As Integer
        Dim dp As New FastContent.DataProvider
        dp.OpenConnection()
        dp.ExecuteNonQuery("INSERT INTO PROJECTS (PROJECT_NAME) VALUES (?)", name)
        ' Takes the new project's id as the highest one, which holds only while nothing else
        ' inserts a project in between.
        NewProject = dp.ExecuteScalar("SELECT MAX(PROJECT_ID) FROM PROJECTS")
        For Each a() As Object In articles
            ' Each article array is headline, text, retrieved flag and ranking. ARTICLE_DATE is 1
            ' January 2024 less ranking days, so ranking 1 gives 31 December 2023 and ranking 3
            ' gives 29 December 2023: a higher ranking is older. Every article gets WEBARTICLE_ID
            ' 77, which the copy test checks.
            dp.ExecuteNonQuery("INSERT INTO ARTICLES (PROJECT_ID, HEADLINE, AUTHOR, ARTICLE_TEXT, RETRIVED, RANKING, WEBARTICLE_ID, ARTICLE_DATE) VALUES (?, ?, 'An Author', ?, ?, ?, 77, ?)", _
                                NewProject, a(0), a(1), a(2), a(3), New Date(2024, 1, 1).AddDays(-CInt(a(3))))
        Next
        dp.CloseConnection()
    End Function

    Private Shared Function Unique(ByVal prefix As String) As String
        ' The 32 hex digits keep names apart across runs that share the database, since no test
        ' removes its projects.
        Return prefix & " " & Guid.NewGuid().ToString("N")
    End Function

    ' The main window as the program starts it (the start dialog is cancelled by Dialogs).
    Private Shared Function NewMain() As FastContent.frmMain
        NewMain = New FastContent.frmMain
        ' Showing the form runs its Load handling, which is where the start dialog comes up.
        NewMain.Show()
    End Function

    ' Selects the project in a form's project list, as the user clicks it.
    Private Shared Sub Pick(ByVal f As Form, ByVal id As Integer)
        Dim lst As ListBox = Ctl(f, "lstProjects")
        ' The list's items are DataRowViews of PROJECT_ID rows. If the id is not listed, FindIndex
        ' gives -1, which leaves nothing selected.
        lst.SelectedIndex = lst.Items.Cast(Of DataRowView).ToList().FindIndex(Function(r) CInt(r("PROJECT_ID")) = id)
    End Sub

    ' Answers frmCopyTo by choosing the project.
    Private Shared Function ChooseProject(ByVal id As Integer) As Action(Of Form)
        ' Meant for Dialogs.OnDialog; it works only on a dialog that has lstProjects and btnOk.
        Return Sub(dlg)
                   Pick(dlg, id)
                   Ctl(dlg, "btnOk").PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub NewProjectRefusesBlankAndDuplicateNamesThenOpensIt()
        Using d As New Dialogs
            Dim taken As String = Unique("Taken")
            ' The taken name is stored before frmProject opens, so the duplicate check has
            ' something to find.
            NewProject(taken)
            Dim m As FastContent.frmMain = NewMain()
            Dim f As New FastContent.frmProject
            m.SelectForm(f)
            ' The first name is only spaces. The second is the taken name in lower case, so its
            ' refusal shows the check ignores case.
            For Each name As String In New String() {"   ", taken.ToLower()}
                Ctl(f, "txtProject_Name").Text = name
                Ctl(f, "btnSave").PerformClick()
            Next
            ' frmStart comes first because NewMain's start dialog is recorded too; each refused
            ' save adds exactly one message.
            Assert.Equal(New String() {"frmStart", "Please enter valid project name !!!", "Project with this name already exists !!!"}, d.Shown.ToArray())
            Dim fresh As String = Unique("Fresh")
            Ctl(f, "txtProject_Name").Text = fresh
            Ctl(f, "btnSave").PerformClick()
            ' A successful save closes and disposes the form; the main window then holds the new
            ' project as active and shows it in its title.
            Assert.True(f.IsDisposed)
            Assert.Equal(CInt(Rows("SELECT PROJECT_ID FROM PROJECTS WHERE PROJECT_NAME='" & fresh & "'").Rows(0)(0)), m.ActiveProjectId)
            Assert.Equal(fresh, m.ActiveProject)
            Assert.Equal("FastContent - " & fresh, m.Text)
            m.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub OpenProjectRenamesDeletesWithArticlesAndOpens()
        ' Answering Yes lets the delete go ahead if it asks for confirmation.
        Using d As New Dialogs With {.Answer = "Yes"}
            ' This project has one article, so the delete can be checked for removing articles
            ' with the project.
            Dim gone As Integer = NewProject(Unique("Gone"), New Object() {"h", "t", 1, 1})
            Dim kept As String = Unique("Kept")
            Dim keptId As Integer = NewProject(kept)
            Dim renamed As String = Unique("Renamed")
            Dim m As FastContent.frmMain = NewMain()
            Dim f As New FastContent.frmOpenProject
            m.SelectForm(f)
            ' The rename dialog is answered by filling its first TextBox and clicking its
            ' AcceptButton; a dialog with no AcceptButton would throw here.
            d.OnDialog = Sub(dlg)
                             dlg.Controls.OfType(Of TextBox)().First().Text = renamed
                             dlg.AcceptButton.PerformClick()
                         End Sub
            Pick(f, gone)
            Ctl(f, "btnRename").PerformClick()
            Assert.Equal(renamed, Rows("SELECT PROJECT_NAME FROM PROJECTS WHERE PROJECT_ID=" & gone).Rows(0)(0))
            Ctl(f, "btnDelete").PerformClick()
            Assert.Equal(0, Rows("SELECT PROJECT_ID FROM PROJECTS WHERE PROJECT_ID=" & gone).Rows.Count)
            Assert.Equal(0, Rows("SELECT ARTICLE_ID FROM ARTICLES WHERE PROJECT_ID=" & gone).Rows.Count)
            Pick(f, keptId)
            ' The user double-clicks the project, which opens it as the Open buttons do.
            GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Ctl(f, "lstProjects"), {EventArgs.Empty})
            Assert.Equal(keptId, m.ActiveProjectId)
            Assert.Equal(kept, m.ActiveProject)
            m.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub NavigatorTogglesOnlyWithAProjectAndOpensTheChosenWindow()
        Using d As New Dialogs
            Dim m As FastContent.frmMain = NewMain()
            Dim nav As Control = Ctl(m, "SwitchBoard1")
            ' With no active project the menu item must leave the navigator hidden.
            Ctl(m, "MenuItem15").PerformClick()
            Assert.False(nav.Visible)
            m.ActiveProjectId = NewProject(Unique("Nav"))
            m.ActiveProject = "Nav"
            ' Setting the active project shows the navigator on its own, with no click.
            Assert.True(nav.Visible)
            Ctl(m, "MenuItem15").PerformClick()
            Assert.False(nav.Visible)
            Ctl(m, "MenuItem15").PerformClick()
            Dim entries As ListBox = Ctl(nav, "lstEntries")
            entries.SelectedItem = "Edit Articles"
            ' ListBox.OnClick is protected, so it is invoked by reflection to raise the Click
            ' handler for the selected entry.
            GetType(ListBox).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(entries, New Object() {EventArgs.Empty})
            ' Assert.IsType also returns the child cast to frmEditArticles, so its Project_id can
            ' be read.
            Dim child As FastContent.frmEditArticles = Assert.IsType(Of FastContent.frmEditArticles)(m.ActiveMdiChild)
            Assert.Equal(m.ActiveProjectId, child.Project_id)
            m.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub EditArticlesAddsEditsAndDeletes()
        Using d As New Dialogs
            Dim p As Integer = NewProject(Unique("Edit"))
            Dim f As New FastContent.frmEditArticles With {.Project_id = p}
            f.Show()
            ' Selects the second tab before the article buttons are clicked.
            Ctl(f, "MainTab").SelectedIndex = 1
            Ctl(f, "btnAddNew").PerformClick()
            Ctl(f, "txtTitle").Text = "Added"
            Ctl(f, "txtAuthor").Text = "Ann"
            Ctl(f, "txtArticle").Text = "Body"
            Ctl(f, "btnSave").PerformClick()
            Assert.Equal("Added", Rows("SELECT HEADLINE FROM ARTICLES WHERE PROJECT_ID=" & p).Rows(0)(0))
            Ctl(f, "btnViewSourceArticle").PerformClick() ' an article added here has no source to show
            Ctl(f, "txtTitle").Text = "Edited"
            Ctl(f, "btnSave").PerformClick()
            Assert.Equal("Edited", Rows("SELECT HEADLINE FROM ARTICLES WHERE PROJECT_ID=" & p).Rows(0)(0))
            Ctl(f, "btnDelete").PerformClick()
            Assert.Equal(0, Rows("SELECT HEADLINE FROM ARTICLES WHERE PROJECT_ID=" & p).Rows.Count)
            ' With no article left there is nothing to copy.
            d.OnDialog = ChooseProject(NewProject(Unique("Target")))
            ' The expected messages below hold no frmCopyTo, so this click must not open the copy
            ' dialog at all.
            Ctl(f, "btnCopy").PerformClick()
            ' The first article of a project has no MAX(RANKING) to follow, and that is no error.
            Assert.Equal(New String() {"New article is saved.", "Changes are saved.", "Article is deleted."}, d.Shown.ToArray())
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EditArticlesRefusesAddingPastTheDemoLimit()
        Using d As New Dialogs
            ' Indexes 0 to 20 make 21 retrieved articles, one more than the demo allows.
            Dim full(20)() As Object
            For i As Integer = 0 To 20 : full(i) = New Object() {"h", "t", 1, i} : Next
            ' LicOk False puts the form in demo mode.
            Dim f As New FastContent.frmEditArticles With {.Project_id = NewProject(Unique("Full"), full), .LicOk = False}
            f.Show()
            Ctl(f, "MainTab").SelectedIndex = 1
            Ctl(f, "btnAddNew").PerformClick()
            ' FirstOrDefault gives Nothing when no message was shown, so the assertion fails with
            ' a readable value instead of throwing.
            Assert.Equal("In demo version only 20 articles per project can be retrived or added !!!", d.Shown.FirstOrDefault())
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EditArticlesRanksUpAndDownAfterSortingByRanking()
        Using d As New Dialogs
            ' Rankings A=1, B=2, C=3.
            Dim p As Integer = NewProject(Unique("Rank"), New Object() {"A", "t", 1, 1}, New Object() {"B", "t", 1, 2}, New Object() {"C", "t", 1, 3})
            Dim f As New FastContent.frmEditArticles With {.Project_id = p}
            f.Show()
            ' Ranking up is refused while the grid is not sorted by RANKING ascending.
            Ctl(f, "Button9").PerformClick()
            Assert.Equal("Articles must be sorted by RANKING ASCENDING first", d.Shown.FirstOrDefault())
            Ctl(f, "cboSortFields").SelectedItem = "RANKING"
            Ctl(f, "rbAsc").Checked = True
            ' After sorting, the rows are A, B, C at 0, 1, 2.
            Ctl(f, "btnSort").PerformClick()
            ' Find compares as text, so any text may be looked for by id; by title it goes to C.
            Ctl(f, "cboFindFields").SelectedItem = "ARTICLE ID"
            Ctl(f, "txtFindValue").Text = "abc"
            Ctl(f, "btnFind").PerformClick()
            Ctl(f, "cboFindFields").SelectedItem = "TITLE"
            Ctl(f, "txtFindValue").Text = "C"
            Ctl(f, "btnFind").PerformClick()
            ' The id search with text is expected to leave the grid working, and the title search
            ' then lands on C at row 2.
            Assert.Equal(2, Ctl(f, "dgArticles").CurrentRowIndex)
            Ctl(f, "dgArticles").CurrentRowIndex = 1
            ' Row 1 is B; moving it up gives B, A, C.
            Ctl(f, "Button9").PerformClick() ' B up
            Ctl(f, "dgArticles").CurrentRowIndex = 1
            ' Row 1 is now A; moving it down gives B, C, A, which the saved rankings must keep.
            Ctl(f, "Button10").PerformClick() ' A down
            Ctl(f, "btnSaveRatings").PerformClick()
            Dim ranked As DataTable = Rows("SELECT HEADLINE FROM ARTICLES WHERE PROJECT_ID=" & p & " ORDER BY RANKING")
            Assert.Equal(New Object() {"B", "C", "A"}, ranked.Rows.Cast(Of DataRow).Select(Function(r) r(0)).ToArray())
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EditArticlesCopiesTheArticleToTheChosenProject()
        Using d As New Dialogs
            Dim target As Integer = NewProject(Unique("Target"))
            Dim f As New FastContent.frmEditArticles With {.Project_id = NewProject(Unique("Source"), New Object() {"Copied", "Text", 1, 1})}
            f.Show()
            Ctl(f, "MainTab").SelectedIndex = 1
            d.OnDialog = ChooseProject(target)
            Ctl(f, "btnCopy").PerformClick()
            Assert.Contains("Article is copied.", d.Shown)
            Dim copy As DataTable = Rows("SELECT HEADLINE, ARTICLE_TEXT, WEBARTICLE_ID FROM ARTICLES WHERE PROJECT_ID=" & target)
            ' The database may return the id as another numeric type, so non-strings are converted
            ' to Integer before comparing; 77 is the WEBARTICLE_ID from NewProject.
            Assert.Equal(New Object() {"Copied", "Text", 77}, copy.Rows(0).ItemArray.Select(Function(v) If(TypeOf v Is String, v, CInt(v))).ToArray())
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AdSenseCodeIsKeptInOneRowAndShownAgain()
        Using d As New Dialogs
            Dim p As Integer = NewProject(Unique("Ads"))
            Dim f As New FastContent.frmAdSenseCode With {.Project_id = p}
            f.Show()
            ' Saving twice must update the one row rather than add a second one.
            For Each code As String In New String() {"first", "second"}
                Ctl(f, "txtAdUnit1").Text = code
                Ctl(f, "btnSave").PerformClick()
            Next
            f.Close()
            Dim again As New FastContent.frmAdSenseCode With {.Project_id = p}
            again.Show()
            Assert.Equal("second", Ctl(again, "txtAdUnit1").Text)
            again.Close()
            Assert.Equal(1, Rows("SELECT ADUNIT1 FROM AdSenseCode WHERE PROJECT_ID=" & p).Rows.Count)
            ' The prompt appears only for the first opening, when the project has no code; the
            ' reopened form shows the saved code instead.
            Assert.Equal(New String() {"Enter your AdSense Code here", "AdSense code is saved", "AdSense code is saved"}, d.Shown.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub LocalSearchFindsTextInAllProjectsAndCopiesCheckedOnes()
        Using d As New Dialogs
            Dim word As String = Guid.NewGuid().ToString("N")
            ' The word appears upper-case in one project and lower-case in another, while "Other"
            ' lacks it, so the search must ignore case and span projects.
            NewProject(Unique("One"), New Object() {"Upper", "x " & word.ToUpper() & " y", 1, 1}, New Object() {"Other", "nothing", 1, 2})
            NewProject(Unique("Two"), New Object() {"Lower", "z " & word, 1, 1})
            Dim target As Integer = NewProject(Unique("Into"))
            Dim f As New FastContent.frmSearchLocal
            f.Show()
            ' The user clicks from the grid into the search box before any search.
            Ctl(f, "DataGrid1").Focus()
            Ctl(f, "txtKeyword").Focus()
            ' Searching for the first 12 digits in upper case checks matching on part of a word.
            Ctl(f, "txtKeyword").Text = word.Substring(0, 12).ToUpper()
            Ctl(f, "btnStart").PerformClick()
            Dim found As DataView = Ctl(f, "DataGrid1").DataSource
            Assert.Equal(New String() {"Upper", "Lower"}, found.Cast(Of DataRowView).Select(Function(r) CStr(r("HEADLINE"))).ToArray())
            ' Every found row starts ticked, the first one too; the user unticks the second.
            Assert.All(found.Cast(Of DataRowView), Sub(r) Assert.Equal(True, r("COPY")))
            ' Unticking the second row should leave only "Upper" to be copied.
            found(1)("COPY") = False
            d.OnDialog = ChooseProject(target)
            d.Watch(f)
            Ctl(f, "btnCopy").PerformClick()
            ' The copy runs on a worker, so the test pumps messages until its closing message is
            ' recorded before reading the table.
            Dialogs.PumpUntil(Function() d.Shown.Contains("Copying finished."))
            Assert.Equal("Upper", Rows("SELECT HEADLINE FROM ARTICLES WHERE PROJECT_ID=" & target).Rows.Cast(Of DataRow).Single()(0))
            Assert.Equal(New String() {"frmCopyTo", "Copying finished."}, d.Shown.ToArray())
            Assert.Empty(d.OffThread) ' the copy's worker changes the window on its own thread only
            ' Closing the window while a copy runs leaves the copy to finish.
            Dim other As Integer = NewProject(Unique("Other"))
            d.OnDialog = ChooseProject(other)
            Ctl(f, "btnCopy").PerformClick()
            f.Close()
            ' Four entries means the second copy added its own frmCopyTo and "Copying finished."
            ' after the first two.
            Dialogs.PumpUntil(Function() d.Shown.Count = 4)
            Assert.Equal(New String() {"frmCopyTo", "Copying finished."}, d.Shown.Skip(2))
            ' The second copy still takes only "Upper", because the COPY flags set earlier stay as
            ' they were.
            Assert.Equal("Upper", Rows("SELECT HEADLINE FROM ARTICLES WHERE PROJECT_ID=" & other).Rows.Cast(Of DataRow).Single()(0))
        End Using
    End Sub

    <Fact>
    Public Sub ProjectMaintenanceDeletesOnlyTheProjectsUnretrievedArticles()
        Using d As New Dialogs
            ' The project has one retrieved and one unretrieved article; the other project's
            ' unretrieved article must survive.
            Dim p As Integer = NewProject(Unique("Maint"), New Object() {"Kept", "t", 1, 1}, New Object() {"Unfetched", "t", 0, 2})
            Dim other As Integer = NewProject(Unique("Other"), New Object() {"Other unfetched", "t", 0, 1})
            Dim f As New FastContent.frmProjectMaintenance
            f.Show()
            Pick(f, p)
            Ctl(f, "btnOk").PerformClick()
            Assert.Equal("Kept", Rows("SELECT HEADLINE FROM ARTICLES WHERE PROJECT_ID=" & p).Rows.Cast(Of DataRow).Single()(0))
            Assert.Equal(1, Rows("SELECT HEADLINE FROM ARTICLES WHERE PROJECT_ID=" & other).Rows.Count)
            ' Single also proves that exactly one message was shown.
            Assert.Equal("Unretrived articles are deleted for selected project", d.Shown.Single())
            f.Close()
        End Using
    End Sub
End Class
