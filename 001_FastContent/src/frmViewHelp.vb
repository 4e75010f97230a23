Public Class frmViewHelp
    Inherits System.Windows.Forms.Form

End Class
