Public Class frmViewLogFile
    Inherits System.Windows.Forms.Form

End Class
