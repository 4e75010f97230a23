Public Class frmShowException
    Inherits System.Windows.Forms.Form
    Public exep As Exception
End Class
