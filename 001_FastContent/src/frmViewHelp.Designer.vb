Partial Class frmViewHelp
    Inherits FastContent.frmViewArticle

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'frmViewHelp
        '
        Me.Name = "frmViewHelp"
        Me.Text = "FastContent Help"
        Me.ResumeLayout(False)

    End Sub

End Class
