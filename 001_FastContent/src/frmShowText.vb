Public Class frmShowText
    Inherits System.Windows.Forms.Form
    Public Info As String
End Class
