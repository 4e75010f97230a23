<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdSenseCode
    Inherits FastContent.ChildForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtAdUnit1 As System.Windows.Forms.TextBox
    Friend WithEvents txtAdUnit2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAdUnit3 As System.Windows.Forms.TextBox
    Friend WithEvents txtSearchCode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAdSenseCode))
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.txtAdUnit1 = New System.Windows.Forms.TextBox
        Me.txtAdUnit2 = New System.Windows.Forms.TextBox
        Me.txtAdUnit3 = New System.Windows.Forms.TextBox
        Me.txtSearchCode = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(632, 456)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(64, 24)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(704, 456)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(64, 24)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAdUnit1
        '
        Me.txtAdUnit1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtAdUnit1.Location = New System.Drawing.Point(16, 24)
        Me.txtAdUnit1.Multiline = True
        Me.txtAdUnit1.Name = "txtAdUnit1"
        Me.txtAdUnit1.Size = New System.Drawing.Size(184, 408)
        Me.txtAdUnit1.TabIndex = 2
        Me.txtAdUnit1.Text = ""
        '
        'txtAdUnit2
        '
        Me.txtAdUnit2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtAdUnit2.Location = New System.Drawing.Point(208, 24)
        Me.txtAdUnit2.Multiline = True
        Me.txtAdUnit2.Name = "txtAdUnit2"
        Me.txtAdUnit2.Size = New System.Drawing.Size(184, 408)
        Me.txtAdUnit2.TabIndex = 3
        Me.txtAdUnit2.Text = ""
        '
        'txtAdUnit3
        '
        Me.txtAdUnit3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtAdUnit3.Location = New System.Drawing.Point(400, 24)
        Me.txtAdUnit3.Multiline = True
        Me.txtAdUnit3.Name = "txtAdUnit3"
        Me.txtAdUnit3.Size = New System.Drawing.Size(184, 408)
        Me.txtAdUnit3.TabIndex = 4
        Me.txtAdUnit3.Text = ""
        '
        'txtSearchCode
        '
        Me.txtSearchCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSearchCode.Location = New System.Drawing.Point(592, 24)
        Me.txtSearchCode.Multiline = True
        Me.txtSearchCode.Name = "txtSearchCode"
        Me.txtSearchCode.Size = New System.Drawing.Size(184, 408)
        Me.txtSearchCode.TabIndex = 5
        Me.txtSearchCode.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "AdSense Ad Unit 1"
        '
        'Label2
        '
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Location = New System.Drawing.Point(208, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "AdSense Ad Unit 2"
        '
        'Label3
        '
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Location = New System.Drawing.Point(400, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "AdSense Ad Unit 3"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(592, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(144, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "AdSense Search Code"
        '
        'frmAdSenseCode
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(784, 485)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSearchCode)
        Me.Controls.Add(Me.txtAdUnit3)
        Me.Controls.Add(Me.txtAdUnit2)
        Me.Controls.Add(Me.txtAdUnit1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAdSenseCode"
        Me.Text = "frmAdSenseCode"
        Me.ResumeLayout(False)

    End Sub

End Class
