Partial Public Class frmRestoreDatabase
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSelIndexTemp As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtSourcePath As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRestoreDatabase))
        Me.txtSourcePath = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSelIndexTemp = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtSourcePath
        '
        Me.txtSourcePath.Location = New System.Drawing.Point(8, 24)
        Me.txtSourcePath.Name = "txtSourcePath"
        Me.txtSourcePath.Size = New System.Drawing.Size(360, 20)
        Me.txtSourcePath.TabIndex = 24
        Me.txtSourcePath.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(272, 16)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Restore from:"
        '
        'btnSelIndexTemp
        '
        Me.btnSelIndexTemp.Image = CType(resources.GetObject("btnSelIndexTemp.Image"), System.Drawing.Image)
        Me.btnSelIndexTemp.Location = New System.Drawing.Point(376, 24)
        Me.btnSelIndexTemp.Name = "btnSelIndexTemp"
        Me.btnSelIndexTemp.Size = New System.Drawing.Size(24, 24)
        Me.btnSelIndexTemp.TabIndex = 23
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(136, 56)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(144, 32)
        Me.Button1.TabIndex = 22
        Me.Button1.Text = "Restore Database"
        '
        'frmRestoreDatabase
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(408, 93)
        Me.Controls.Add(Me.txtSourcePath)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSelIndexTemp)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRestoreDatabase"
        Me.Text = "Restore Database"
        Me.ResumeLayout(False)

    End Sub

End Class
