Public Class frmViewArticle
    Inherits System.Windows.Forms.Form
    Public ArticleURL As String
End Class
