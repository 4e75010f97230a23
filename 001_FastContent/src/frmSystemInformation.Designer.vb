Partial Class frmSystemInformation
    Inherits FastContent.frmShowText

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'frmSystemInformation
        '
        Me.Name = "frmSystemInformation"
        Me.Text = "System Information"
        Me.ResumeLayout(False)

    End Sub

End Class
