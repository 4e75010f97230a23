''' <summary>
''' Hosts the application as an MDI shell that checks a license at load, offers a start dialog and
''' shows one working window at a time inside itself. The active project's name and id are kept in
''' fields. Setting the name reveals the switchboard, and its selection decides which child form
''' opens and receives the project id and license flag. SelectForm closes every open child before
''' showing the new one. The maintenance menu items clear the children and open modal dialogs.
''' Unhandled UI-thread exceptions go to the logger, and closing without a valid license shows the
''' about dialog.
''' </summary>
Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        ' Created before InitializeComponent so the logger already exists when Load registers
        ' HandleExp, which writes to it.
        mLogger = New Logger

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    <STAThread()> _
    Public Shared Sub Main()
        ' Entry point; the STAThread attribute gives Windows Forms the single-threaded apartment
        ' it requires.
        Application.Run(New frmMain())
    End Sub

#Region "Class Var"
    Private mActiveProject As String
    ''' <summary>
    ''' Zero means no project is loaded; MenuItem15 only toggles the switchboard when this is above
    ''' zero.
    ''' </summary>
    Private mActiveProjectId As Integer
    ''' <summary>
    ''' Set once by Test during Load and then copied into the forms that take a LicOk value.
    ''' </summary>
    Private mLicOk As Boolean
    Private mLogger As Logger
#End Region

    Property ActiveProject() As String
        Get
            Return mActiveProject
        End Get
        Set(ByVal Value As String)
            ' Besides storing the name, the setter retitles the window and shows the switchboard.
            ' The new-project and open-project menu handlers reset the field directly so none of
            ' these side effects fire.
            mActiveProject = Value
            Me.Text = "FastContent - " & mActiveProject
            SwitchBoard1.Visible = True
            MenuItem15.Checked = True

        End Set
    End Property
    Property ActiveProjectId() As Integer
        Get
            Return mActiveProjectId
        End Get
        Set(ByVal Value As Integer)
            ' Stored independently of ActiveProject, so callers must set both. Setting only the
            ' name leaves the id at 0, and the switchboard menu toggle stays inert.
            mActiveProjectId = Value
        End Set
    End Property

#Region "Menu Events"

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Registered first so exceptions raised by the start dialog or the first child form are
        ' already logged.
        AddHandler Application.ThreadException, AddressOf HandleExp
        ' Must run before any child form is created, because they read mLicOk. The Boolean result
        ' is ignored; the flag is what matters.
        Test()
        Dim dlg As New frmStart
        ' Each choice is tested separately. If both project flags were true, frmOpenProject would
        ' replace frmProject, because SelectForm closes existing children first.
        If dlg.ShowDialog() = DialogResult.OK Then
            If dlg.CreateNewProject Then
                Dim frm As New frmProject
                SelectForm(frm)
            End If
            If dlg.OpenExistingProject Then
                Dim frm As New frmOpenProject
                SelectForm(frm)
            End If
            If dlg.ViewHelpFiles Then
                ShowHelp()
            End If
        End If

    End Sub
    Private Sub ShowHelp()
        MsgBox("Help files will be shown in new window.", MsgBoxStyle.Information)
        ' The help form is shown as a standalone window, not an MDI child, and the shell is
        ' minimized behind it.
        Dim frm As New frmViewHelp
        frm.WindowState = FormWindowState.Maximized
        frm.StartPosition = FormStartPosition.CenterScreen
        Me.WindowState = FormWindowState.Minimized
        frm.Show()
        ' Maximized again after Show, the same order SelectForm uses.
        frm.WindowState = FormWindowState.Maximized
    End Sub
    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Tile_Horizontally()

    End Sub

    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Tile_Vertically()
    End Sub

    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cascade()
    End Sub

    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MinimizeAll()
    End Sub

    Private Sub MenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CloseAll()
    End Sub
    Private Sub CloseAll()
        Dim i As Integer
        For i = 0 To Me.MdiChildren.Length - 1

            Me.ActiveMdiChild.Close()

        Next i
    End Sub
    Private Sub MinimizeAll()
        Dim i As Integer
        ' With no children the range is 0 To -1 and the loop body never runs.
        For i = 0 To Me.MdiChildren.Length - 1
            Dim f As Form = MdiChildren.GetValue(i)
            f.WindowState = FormWindowState.Minimized
        Next i
    End Sub

    Private Sub Cascade()
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub Tile_Vertically()
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub Tile_Horizontally()
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        ' Clears all children and project state before starting a new project, so the switchboard
        ' cannot open forms for the previous project id.
        CloseAllWindows()
        SwitchBoard1.Visible = False
        mActiveProject = ""
        mActiveProjectId = 0
        Me.Text = "FastContent"
        Dim frm As New frmProject
        ' SelectForm calls CloseAllWindows again, which finds no children left.
        SelectForm(frm)
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        CloseAllWindows()
        SwitchBoard1.Visible = False
        mActiveProject = ""
        mActiveProjectId = 0
        Me.Text = "FastContent"
        Dim frm As New frmOpenProject
        SelectForm(frm)
    End Sub
    Sub SelectForm(ByVal frm As System.Windows.Forms.Form)
        CloseAllWindows()
        frm.MdiParent = Me
        ' A fixed border stops the user from resizing the child away from its maximized layout.
        frm.FormBorderStyle = FormBorderStyle.FixedSingle
        ' Maximized after Show: under Mono, a form maximized before it is shown gets its anchored
        ' controls moved too far.
        frm.WindowState = FormWindowState.Normal
        frm.Show()
        frm.WindowState = FormWindowState.Maximized
    End Sub
    Private Sub CloseAllWindows()
        Dim i As Integer
        For i = 0 To Me.MdiChildren.Length - 1
            ' Each child is assigned to a ChildForm variable, so every form opened inside the
            ' shell must derive from ChildForm for this loop to succeed.
            Dim f As ChildForm = MdiChildren.GetValue(i)
            f.Close()


        Next i
    End Sub

    Private Sub SwitchBoard1_SelectionChanged() Handles SwitchBoard1.SelectionChanged
        Dim val As String = SwitchBoard1.SelectedValue
        ' The cases match the switchboard's exact display strings, spelling included. A value with
        ' no matching case does nothing. Only the search and edit forms receive the license flag,
        ' and the template and local-search forms receive no project id.
        Select Case val
            Case "Search for Articles"

                Dim frm As New frmSearchArticles
                frm.Project_id = mActiveProjectId
                frm.LicOk = mLicOk
                SelectForm(frm)
            Case "Retrive Articles"
                Dim frm As New frmRetriveArticles
                frm.Project_id = mActiveProjectId
                SelectForm(frm)
            Case "Edit Articles"
                Dim frm As New frmEditArticles
                frm.Project_id = mActiveProjectId
                frm.LicOk = mLicOk
                SelectForm(frm)
            Case "AdSense Code"
                Dim frm As New frmAdSenseCode
                frm.Project_id = mActiveProjectId
                SelectForm(frm)
            Case "Generate Pages"
                Dim frm As New frmGeneratePages
                frm.Project_id = mActiveProjectId
                SelectForm(frm)
            Case "Generate RSS Feed"
                Dim frm As New frmCreateRSSFeed
                frm.Project_id = mActiveProjectId
                SelectForm(frm)
            Case "Generate links for rotation"
                Dim frm As New frmCreateRotatingSnippets
                frm.Project_id = mActiveProjectId
                SelectForm(frm)
            Case "Templeate Tags"
                Dim frm As New frmTempleateTags
                SelectForm(frm)
            Case "Template Editor"
                Dim frm As New frmTemplateEditor
                SelectForm(frm)
            Case "Local Search"
                Dim frm As New frmSearchLocal
                SelectForm(frm)
            Case "User Guide"
                ShowHelp()
        End Select
    End Sub

#End Region

    Private Sub MenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem15.Click
        ' Without a loaded project the menu does nothing, so the switchboard cannot be shown with
        ' an id of 0.
        If mActiveProjectId > 0 Then
            SwitchBoard1.Visible = Not SwitchBoard1.Visible
            MenuItem15.Checked = SwitchBoard1.Visible
        End If

    End Sub

    Private Sub SwitchBoard1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SwitchBoard1.VisibleChanged
        ' Keeps the check mark in sync when visibility changes from elsewhere, such as the
        ' ActiveProject setter or MenuItem7 and MenuItem8.
        MenuItem15.Checked = SwitchBoard1.Visible
    End Sub

    Private Sub MenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem27.Click
        ShowAboutForm()
    End Sub
    Private Function Test() As Boolean
        Dim lic As New GallaTix.GallaTix
        ' Configures the license component with 8-character activation and software keys plus a
        ' fixed software password. ValidateLicense's outcome becomes the whole application's
        ' license state.
        lic.ActivationKeyLength = 8
        lic.SoftwareKeyLength = 8

        lic.SoftwarePassword = "BAKALELA"
        lic.HideLicenseFile = True
        If lic.ValidateLicense Then
            mLicOk = True
        Else
            mLicOk = False
        End If
    End Function
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim dlg As New frmRegister
        dlg.ShowDialog()
    End Sub

    Private Sub frmMain_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Shows the about dialog when closing unlicensed; the close itself is never cancelled.
        If Not mLicOk Then
            ShowAboutForm()
        End If
    End Sub

    Private Sub ShowAboutForm()
        Dim dlg As New frmAbout()
        dlg.LicOk = mLicOk
        dlg.ShowDialog()

    End Sub

    Private Sub HandleExp(ByVal Sender As Object, ByVal t As Threading.ThreadExceptionEventArgs)
        ' Only logs the exception; no message is shown and the application keeps running.
        mLogger.WriteException(t.Exception)
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        ShowHelp()
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        ' Each maintenance item follows the same pattern: close all child windows, then show a
        ' modal dialog. When it returns, the shell is left empty.
        CloseAllWindows()
        Dim f As New frmBackupDatabase
        f.ShowDialog()
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        CloseAllWindows()
        Dim f As New frmRestoreDatabase
        f.ShowDialog()
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        CloseAllWindows()
        Dim frm As New frmValidateDatabase
        frm.ShowDialog()
    End Sub

    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        CloseAllWindows()
        Dim frm As New frmViewLogFile
        frm.ShowDialog()

    End Sub

    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        CloseAllWindows()
        Dim frm As New frmSystemInformation
        frm.ShowDialog()
    End Sub

    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        CloseAllWindows()
        Dim frm As New frmCompactRepair
        frm.ShowDialog()
    End Sub

    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        CloseAllWindows()
        Dim f As New frmSettings
        f.ShowDialog()

    End Sub

    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        CloseAllWindows()
        Dim frm As New frmProjectMaintenance
        frm.ShowDialog()
    End Sub
End Class
