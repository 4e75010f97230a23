Partial Class frmStart
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents rbNewProject As System.Windows.Forms.RadioButton
    Friend WithEvents rbOpenProject As System.Windows.Forms.RadioButton
    Friend WithEvents rbViewHelp As System.Windows.Forms.RadioButton
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.rbNewProject = New System.Windows.Forms.RadioButton
        Me.rbOpenProject = New System.Windows.Forms.RadioButton
        Me.rbViewHelp = New System.Windows.Forms.RadioButton
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'rbNewProject
        '
        Me.rbNewProject.Location = New System.Drawing.Point(24, 16)
        Me.rbNewProject.Name = "rbNewProject"
        Me.rbNewProject.Size = New System.Drawing.Size(224, 24)
        Me.rbNewProject.TabIndex = 0
        Me.rbNewProject.Text = "Create a new project"
        '
        'rbOpenProject
        '
        Me.rbOpenProject.Checked = True
        Me.rbOpenProject.Location = New System.Drawing.Point(24, 48)
        Me.rbOpenProject.Name = "rbOpenProject"
        Me.rbOpenProject.Size = New System.Drawing.Size(224, 24)
        Me.rbOpenProject.TabIndex = 1
        Me.rbOpenProject.TabStop = True
        Me.rbOpenProject.Text = "Open an existing project"
        '
        'rbViewHelp
        '
        Me.rbViewHelp.Location = New System.Drawing.Point(24, 80)
        Me.rbViewHelp.Name = "rbViewHelp"
        Me.rbViewHelp.Size = New System.Drawing.Size(224, 24)
        Me.rbViewHelp.TabIndex = 2
        Me.rbViewHelp.Text = "View help"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(96, 120)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(72, 24)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(176, 120)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'frmStart
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(264, 160)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.rbViewHelp)
        Me.Controls.Add(Me.rbOpenProject)
        Me.Controls.Add(Me.rbNewProject)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStart"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FastContent - Start"
        Me.ResumeLayout(False)

    End Sub

End Class
