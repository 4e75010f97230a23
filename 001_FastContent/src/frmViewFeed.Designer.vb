Partial Class frmViewFeed
    Inherits FastContent.frmShowText

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'frmViewFeed
        '
        Me.Name = "frmViewFeed"
        Me.Text = "RSS Feed"
        Me.ResumeLayout(False)

    End Sub

End Class
