''' <summary>
''' Shows the web page or file ArticleURL in the browser control; frmViewHelp inherits it.
''' </summary>
Public Class frmViewArticle
    Public ArticleURL As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmViewArticle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AxWebBrowser1.Navigate(ArticleURL)
    End Sub
End Class
