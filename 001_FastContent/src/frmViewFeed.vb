Public Class frmViewFeed
    Inherits System.Windows.Forms.Form
    Public FeedFileName As String
End Class
