Partial Class frmSearchArticles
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

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSearchTerm As System.Windows.Forms.TextBox
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblDemo As System.Windows.Forms.Label
    Friend WithEvents btnUncheckAll As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbReturnAll As System.Windows.Forms.RadioButton
    Friend WithEvents rbReturnOnly As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nuReturnItems As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboSites As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents btnCheckAllDirs As System.Windows.Forms.Button
    Friend WithEvents txtGoogleOperator As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSearchArticles))
    Me.DataGrid1 = New System.Windows.Forms.DataGrid
    Me.Button1 = New System.Windows.Forms.Button
    Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
    Me.StatusBar1 = New System.Windows.Forms.StatusBar
    Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
    Me.Button2 = New System.Windows.Forms.Button
    Me.Button4 = New System.Windows.Forms.Button
    Me.btnStop = New System.Windows.Forms.Button
    Me.Label3 = New System.Windows.Forms.Label
    Me.cboSites = New System.Windows.Forms.CheckedListBox
    Me.lblDemo = New System.Windows.Forms.Label
    Me.Label1 = New System.Windows.Forms.Label
    Me.txtSearchTerm = New System.Windows.Forms.TextBox
    Me.btnStart = New System.Windows.Forms.Button
    Me.btnClose = New System.Windows.Forms.Button
    Me.btnUncheckAll = New System.Windows.Forms.Button
    Me.GroupBox1 = New System.Windows.Forms.GroupBox
    Me.nuReturnItems = New System.Windows.Forms.NumericUpDown
    Me.Label2 = New System.Windows.Forms.Label
    Me.rbReturnOnly = New System.Windows.Forms.RadioButton
    Me.rbReturnAll = New System.Windows.Forms.RadioButton
    Me.btnCheckAllDirs = New System.Windows.Forms.Button
    Me.txtGoogleOperator = New System.Windows.Forms.TextBox
    Me.Label4 = New System.Windows.Forms.Label
    Me.Button3 = New System.Windows.Forms.Button
    CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.GroupBox1.SuspendLayout()
    CType(Me.nuReturnItems, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'DataGrid1
    '
    Me.DataGrid1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
        Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.DataGrid1.BackgroundColor = System.Drawing.Color.White
    Me.DataGrid1.CaptionVisible = False
    Me.DataGrid1.DataMember = ""
    Me.DataGrid1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
    Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
    Me.DataGrid1.Location = New System.Drawing.Point(16, 200)
    Me.DataGrid1.Name = "DataGrid1"
    Me.DataGrid1.Size = New System.Drawing.Size(528, 256)
    Me.DataGrid1.TabIndex = 3
    '
    'Button1
    '
    Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
    Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Button1.Location = New System.Drawing.Point(552, 200)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(88, 40)
    Me.Button1.TabIndex = 4
    Me.Button1.Text = "View article"
    Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'ProgressBar1
    '
    Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.ProgressBar1.Location = New System.Drawing.Point(16, 456)
    Me.ProgressBar1.Name = "ProgressBar1"
    Me.ProgressBar1.Size = New System.Drawing.Size(568, 24)
    Me.ProgressBar1.TabIndex = 7
    '
    'StatusBar1
    '
    Me.StatusBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.StatusBar1.Dock = System.Windows.Forms.DockStyle.None
    Me.StatusBar1.Location = New System.Drawing.Point(0, 479)
    Me.StatusBar1.Name = "StatusBar1"
    Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
    Me.StatusBar1.ShowPanels = True
    Me.StatusBar1.Size = New System.Drawing.Size(648, 22)
    Me.StatusBar1.TabIndex = 8
    '
    'StatusBarPanel1
    '
    Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
    Me.StatusBarPanel1.Width = 632
    '
    'Button2
    '
    Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
    Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Button2.Location = New System.Drawing.Point(552, 296)
    Me.Button2.Name = "Button2"
    Me.Button2.Size = New System.Drawing.Size(88, 40)
    Me.Button2.TabIndex = 9
    Me.Button2.Text = "Add selected to retrive list"
    Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Button4
    '
    Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
    Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Button4.Location = New System.Drawing.Point(552, 344)
    Me.Button4.Name = "Button4"
    Me.Button4.Size = New System.Drawing.Size(88, 40)
    Me.Button4.TabIndex = 13
    Me.Button4.Text = "Clear list"
    Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'btnStop
    '
    Me.btnStop.Image = CType(resources.GetObject("btnStop.Image"), System.Drawing.Image)
    Me.btnStop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnStop.Location = New System.Drawing.Point(544, 112)
    Me.btnStop.Name = "btnStop"
    Me.btnStop.Size = New System.Drawing.Size(72, 32)
    Me.btnStop.TabIndex = 17
    Me.btnStop.Text = "Abort"
    Me.btnStop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Label3
    '
    Me.Label3.Location = New System.Drawing.Point(24, 8)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(144, 16)
    Me.Label3.TabIndex = 16
    Me.Label3.Text = "Search:"
    '
    'cboSites
    '
    Me.cboSites.CheckOnClick = True
    Me.cboSites.Items.AddRange(New Object() {"IdeaMarketers.com", "EZineArticles.com", "ArticleHub.com", "EZineArticles.com (Google search)", "ISnare.com (Google search)", "GoArticles.com (Google search)", "ContentDesk.com (Google search)"})
    Me.cboSites.Location = New System.Drawing.Point(24, 24)
    Me.cboSites.Name = "cboSites"
    Me.cboSites.Size = New System.Drawing.Size(216, 94)
    Me.cboSites.TabIndex = 15
    '
    'lblDemo
    '
    Me.lblDemo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
    Me.lblDemo.ForeColor = System.Drawing.Color.Red
    Me.lblDemo.Location = New System.Drawing.Point(248, 96)
    Me.lblDemo.Name = "lblDemo"
    Me.lblDemo.Size = New System.Drawing.Size(376, 16)
    Me.lblDemo.TabIndex = 10
    Me.lblDemo.Text = "Demo version - only 20 articles per project can be retrived"
    '
    'Label1
    '
    Me.Label1.Location = New System.Drawing.Point(248, 8)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(64, 16)
    Me.Label1.TabIndex = 9
    Me.Label1.Text = "Search for :"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'txtSearchTerm
    '
    Me.txtSearchTerm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtSearchTerm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
    Me.txtSearchTerm.Location = New System.Drawing.Point(248, 24)
    Me.txtSearchTerm.Multiline = True
    Me.txtSearchTerm.Name = "txtSearchTerm"
    Me.txtSearchTerm.Size = New System.Drawing.Size(376, 24)
    Me.txtSearchTerm.TabIndex = 8
    Me.txtSearchTerm.Text = ""
    '
    'btnStart
    '
    Me.btnStart.Image = CType(resources.GetObject("btnStart.Image"), System.Drawing.Image)
    Me.btnStart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnStart.Location = New System.Drawing.Point(464, 112)
    Me.btnStart.Name = "btnStart"
    Me.btnStart.Size = New System.Drawing.Size(72, 32)
    Me.btnStart.TabIndex = 7
    Me.btnStart.Text = "Search"
    Me.btnStart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'btnClose
    '
    Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
    Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnClose.Location = New System.Drawing.Point(552, 392)
    Me.btnClose.Name = "btnClose"
    Me.btnClose.Size = New System.Drawing.Size(88, 40)
    Me.btnClose.TabIndex = 16
    Me.btnClose.Text = "Close"
    Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'btnUncheckAll
    '
    Me.btnUncheckAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnUncheckAll.Image = CType(resources.GetObject("btnUncheckAll.Image"), System.Drawing.Image)
    Me.btnUncheckAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnUncheckAll.Location = New System.Drawing.Point(552, 248)
    Me.btnUncheckAll.Name = "btnUncheckAll"
    Me.btnUncheckAll.Size = New System.Drawing.Size(88, 40)
    Me.btnUncheckAll.TabIndex = 18
    Me.btnUncheckAll.Text = "Uncheck All"
    Me.btnUncheckAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.nuReturnItems)
    Me.GroupBox1.Controls.Add(Me.Label2)
    Me.GroupBox1.Controls.Add(Me.rbReturnOnly)
    Me.GroupBox1.Controls.Add(Me.rbReturnAll)
    Me.GroupBox1.Location = New System.Drawing.Point(24, 144)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(616, 48)
    Me.GroupBox1.TabIndex = 19
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Return"
    '
    'nuReturnItems
    '
    Me.nuReturnItems.Enabled = False
    Me.nuReturnItems.Increment = New Decimal(New Integer() {10, 0, 0, 0})
    Me.nuReturnItems.Location = New System.Drawing.Point(256, 20)
    Me.nuReturnItems.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
    Me.nuReturnItems.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
    Me.nuReturnItems.Name = "nuReturnItems"
    Me.nuReturnItems.ReadOnly = True
    Me.nuReturnItems.Size = New System.Drawing.Size(56, 20)
    Me.nuReturnItems.TabIndex = 4
    Me.nuReturnItems.Value = New Decimal(New Integer() {10, 0, 0, 0})
    '
    'Label2
    '
    Me.Label2.Location = New System.Drawing.Point(320, 24)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(64, 16)
    Me.Label2.TabIndex = 3
    Me.Label2.Text = "headlines"
    '
    'rbReturnOnly
    '
    Me.rbReturnOnly.Location = New System.Drawing.Point(200, 24)
    Me.rbReturnOnly.Name = "rbReturnOnly"
    Me.rbReturnOnly.Size = New System.Drawing.Size(56, 16)
    Me.rbReturnOnly.TabIndex = 1
    Me.rbReturnOnly.Text = "Return"
    '
    'rbReturnAll
    '
    Me.rbReturnAll.Checked = True
    Me.rbReturnAll.Location = New System.Drawing.Point(24, 24)
    Me.rbReturnAll.Name = "rbReturnAll"
    Me.rbReturnAll.Size = New System.Drawing.Size(160, 16)
    Me.rbReturnAll.TabIndex = 0
    Me.rbReturnAll.TabStop = True
    Me.rbReturnAll.Text = "Return all found headlines"
    '
    'btnCheckAllDirs
    '
    Me.btnCheckAllDirs.Location = New System.Drawing.Point(144, 120)
    Me.btnCheckAllDirs.Name = "btnCheckAllDirs"
    Me.btnCheckAllDirs.Size = New System.Drawing.Size(96, 24)
    Me.btnCheckAllDirs.TabIndex = 20
    Me.btnCheckAllDirs.Text = "Check All"
    '
    'txtGoogleOperator
    '
    Me.txtGoogleOperator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtGoogleOperator.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
    Me.txtGoogleOperator.Location = New System.Drawing.Point(248, 72)
    Me.txtGoogleOperator.Multiline = True
    Me.txtGoogleOperator.Name = "txtGoogleOperator"
    Me.txtGoogleOperator.Size = New System.Drawing.Size(176, 24)
    Me.txtGoogleOperator.TabIndex = 21
    Me.txtGoogleOperator.Text = "allintitle:"
    '
    'Label4
    '
    Me.Label4.Location = New System.Drawing.Point(248, 56)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(96, 16)
    Me.Label4.TabIndex = 22
    Me.Label4.Text = "Google operator:"
    Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Button3
    '
    Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
    Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Button3.Location = New System.Drawing.Point(432, 72)
    Me.Button3.Name = "Button3"
    Me.Button3.Size = New System.Drawing.Size(24, 24)
    Me.Button3.TabIndex = 44
    Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'frmSearchArticles
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(648, 501)
    Me.Controls.Add(Me.Button3)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.txtGoogleOperator)
    Me.Controls.Add(Me.btnCheckAllDirs)
    Me.Controls.Add(Me.GroupBox1)
    Me.Controls.Add(Me.btnUncheckAll)
    Me.Controls.Add(Me.btnClose)
    Me.Controls.Add(Me.Button4)
    Me.Controls.Add(Me.Button2)
    Me.Controls.Add(Me.StatusBar1)
    Me.Controls.Add(Me.ProgressBar1)
    Me.Controls.Add(Me.Button1)
    Me.Controls.Add(Me.DataGrid1)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.txtSearchTerm)
    Me.Controls.Add(Me.cboSites)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.lblDemo)
    Me.Controls.Add(Me.btnStart)
    Me.Controls.Add(Me.btnStop)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "frmSearchArticles"
    Me.Text = "Search Articles"
    Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
    CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.GroupBox1.ResumeLayout(False)
    CType(Me.nuReturnItems, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

End Class
