Partial Class frmViewLogFile
    Inherits FastContent.frmShowText

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'frmViewLogFile
        '
        Me.Name = "frmViewLogFile"
        Me.Text = "Log File"
        Me.ResumeLayout(False)

    End Sub

End Class
