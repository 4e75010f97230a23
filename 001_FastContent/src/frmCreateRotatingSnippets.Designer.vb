<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateRotatingSnippets
    Inherits ChildForm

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
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents txtSavePath As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSelSavePath As System.Windows.Forms.Button
    Friend WithEvents txtHomePageURL As System.Windows.Forms.TextBox
    Friend WithEvents chkSaveArticlesInDirectory As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Button1 = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.btnSelSavePath = New System.Windows.Forms.Button
        Me.txtSavePath = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.txtHomePageURL = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkSaveArticlesInDirectory = New System.Windows.Forms.CheckBox
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(176, 16)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Save created links file to:"
        '
        'txtSavePath
        '
        Me.txtSavePath.Location = New System.Drawing.Point(8, 32)
        Me.txtSavePath.Name = "txtSavePath"
        Me.txtSavePath.Size = New System.Drawing.Size(480, 20)
        Me.txtSavePath.TabIndex = 0
        '
        'btnSelSavePath
        '
        Me.btnSelSavePath.Location = New System.Drawing.Point(496, 32)
        Me.btnSelSavePath.Name = "btnSelSavePath"
        Me.btnSelSavePath.Size = New System.Drawing.Size(24, 24)
        Me.btnSelSavePath.TabIndex = 1
        Me.btnSelSavePath.Text = "..."
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(472, 16)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Website URL (without closing slash)"
        '
        'txtHomePageURL
        '
        Me.txtHomePageURL.Location = New System.Drawing.Point(8, 80)
        Me.txtHomePageURL.Name = "txtHomePageURL"
        Me.txtHomePageURL.Size = New System.Drawing.Size(480, 20)
        Me.txtHomePageURL.TabIndex = 2
        Me.txtHomePageURL.Text = "http://"
        '
        'chkSaveArticlesInDirectory
        '
        Me.chkSaveArticlesInDirectory.Location = New System.Drawing.Point(8, 112)
        Me.chkSaveArticlesInDirectory.Name = "chkSaveArticlesInDirectory"
        Me.chkSaveArticlesInDirectory.Size = New System.Drawing.Size(272, 16)
        Me.chkSaveArticlesInDirectory.TabIndex = 3
        Me.chkSaveArticlesInDirectory.Text = "Generated article pages are saved in directories"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(16, 144)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(152, 24)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Generate Links"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(176, 144)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(64, 24)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(16, 184)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(512, 24)
        Me.ProgressBar1.Step = 1
        Me.ProgressBar1.TabIndex = 8
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 215)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(536, 22)
        Me.StatusBar1.TabIndex = 9
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 520
        '
        'frmCreateRotatingSnippets
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(536, 237)
        Me.Controls.Add(Me.chkSaveArticlesInDirectory)
        Me.Controls.Add(Me.txtHomePageURL)
        Me.Controls.Add(Me.txtSavePath)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnSelSavePath)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Button1)
        Me.Name = "frmCreateRotatingSnippets"
        Me.Text = "Generate links for rotation"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
