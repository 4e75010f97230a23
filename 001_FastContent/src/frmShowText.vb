''' <summary>
''' Shows a text read-only with a Close button; the other text viewers inherit it and set Info on load.
''' </summary>
Public Class frmShowText

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property Info() As String
        Get
            Return txtInfo.Text
        End Get
        Set(ByVal Value As String)
            txtInfo.Text = Value
        End Set
    End Property
End Class
