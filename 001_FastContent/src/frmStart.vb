Public Class frmStart
    Inherits System.Windows.Forms.Form
    Public CreateNewProject, OpenExistingProject, ViewHelpFiles As Boolean
End Class
