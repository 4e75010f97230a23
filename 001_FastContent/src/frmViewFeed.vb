''' <summary>
''' Shows the text of the feed file the caller has written (FeedFileName).
''' </summary>
Public Class frmViewFeed
    Public FeedFileName As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmViewFeed_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Info = IO.File.ReadAllText(FeedFileName)
    End Sub
End Class
