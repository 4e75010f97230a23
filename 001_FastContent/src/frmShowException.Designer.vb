Partial Class frmShowException
    Inherits FastContent.frmShowText

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'frmShowException
        '
        Me.Name = "frmShowException"
        Me.Text = "Error"
        Me.ResumeLayout(False)

    End Sub

End Class
