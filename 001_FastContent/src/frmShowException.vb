''' <summary>
''' Shows the message and stack trace of exep, set by the caller before ShowDialog.
''' </summary>
Public Class frmShowException
    Public exep As Exception

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmShowException_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Info = exep.Message & vbCrLf & vbCrLf & exep.StackTrace
    End Sub
End Class
