Public Class frmValidateDatabase
    Inherits System.Windows.Forms.Form

End Class
