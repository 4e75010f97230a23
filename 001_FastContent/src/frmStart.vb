''' <summary>
''' Start dialog: OK sets the chosen one of the three members; Cancel leaves all False.
''' </summary>
Public Class frmStart
    Public CreateNewProject, OpenExistingProject, ViewHelpFiles As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        CreateNewProject = rbNewProject.Checked
        OpenExistingProject = rbOpenProject.Checked
        ViewHelpFiles = rbViewHelp.Checked
        DialogResult = DialogResult.OK
    End Sub
End Class
