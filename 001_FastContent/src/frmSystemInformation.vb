Public Class frmSystemInformation
    Inherits System.Windows.Forms.Form

End Class
