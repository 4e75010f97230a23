''' <summary>
''' The user guide: the article viewer showing Help\help.htm from the program's folder.
''' </summary>
Public Class frmViewHelp

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ArticleURL = Application.StartupPath & "\Help\help.htm"
    End Sub
End Class
