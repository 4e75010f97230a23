Partial Public Class frmCreateRSSFeed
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
	Friend WithEvents rbSelectRandom As System.Windows.Forms.RadioButton
	Friend WithEvents rbSelectLast As System.Windows.Forms.RadioButton
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtFeedItemsNumber As System.Windows.Forms.TextBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents btnSelSavePath As System.Windows.Forms.Button
	Friend WithEvents txtDescLength As System.Windows.Forms.TextBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents txtHomePageURL As System.Windows.Forms.TextBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents txtRssTitle As System.Windows.Forms.TextBox
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents txtRSS_Description As System.Windows.Forms.TextBox
	Friend WithEvents chkSaveArticlesInDirectory As System.Windows.Forms.CheckBox
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCreateRSSFeed))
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
		Me.rbSelectRandom = New System.Windows.Forms.RadioButton
		Me.rbSelectLast = New System.Windows.Forms.RadioButton
		Me.Label2 = New System.Windows.Forms.Label
		Me.txtFeedItemsNumber = New System.Windows.Forms.TextBox
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.txtDescLength = New System.Windows.Forms.TextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.txtRssTitle = New System.Windows.Forms.TextBox
		Me.Label6 = New System.Windows.Forms.Label
		Me.txtRSS_Description = New System.Windows.Forms.TextBox
		Me.chkSaveArticlesInDirectory = New System.Windows.Forms.CheckBox
		CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Button1
		'
		Me.Button1.Location = New System.Drawing.Point(16, 480)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(152, 24)
		Me.Button1.TabIndex = 6
		Me.Button1.Text = "Generate RSS Feed"
		'
		'ProgressBar1
		'
		Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ProgressBar1.Location = New System.Drawing.Point(16, 520)
		Me.ProgressBar1.Name = "ProgressBar1"
		Me.ProgressBar1.Size = New System.Drawing.Size(512, 24)
		Me.ProgressBar1.TabIndex = 8
		'
		'StatusBar1
		'
		Me.StatusBar1.Location = New System.Drawing.Point(0, 551)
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
		'btnSelSavePath
		'
		Me.btnSelSavePath.Image = CType(resources.GetObject("btnSelSavePath.Image"), System.Drawing.Image)
		Me.btnSelSavePath.Location = New System.Drawing.Point(496, 32)
		Me.btnSelSavePath.Name = "btnSelSavePath"
		Me.btnSelSavePath.Size = New System.Drawing.Size(24, 24)
		Me.btnSelSavePath.TabIndex = 12
		'
		'txtSavePath
		'
		Me.txtSavePath.Location = New System.Drawing.Point(8, 32)
		Me.txtSavePath.Name = "txtSavePath"
		Me.txtSavePath.Size = New System.Drawing.Size(480, 20)
		Me.txtSavePath.TabIndex = 0
		Me.txtSavePath.Text = ""
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(8, 16)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(176, 16)
		Me.Label3.TabIndex = 20
		Me.Label3.Text = "Save created  XML file to:"
		'
		'btnClose
		'
		Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
		Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnClose.Location = New System.Drawing.Point(176, 480)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(64, 24)
		Me.btnClose.TabIndex = 7
		Me.btnClose.Text = "Close"
		Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtHomePageURL
		'
		Me.txtHomePageURL.Location = New System.Drawing.Point(8, 80)
		Me.txtHomePageURL.Name = "txtHomePageURL"
		Me.txtHomePageURL.Size = New System.Drawing.Size(480, 20)
		Me.txtHomePageURL.TabIndex = 1
		Me.txtHomePageURL.Text = "http://"
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(8, 64)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(472, 16)
		Me.Label1.TabIndex = 29
		Me.Label1.Text = "Website URL (without closing slash)"
		'
		'rbSelectRandom
		'
		Me.rbSelectRandom.Checked = True
		Me.rbSelectRandom.Location = New System.Drawing.Point(16, 16)
		Me.rbSelectRandom.Name = "rbSelectRandom"
		Me.rbSelectRandom.Size = New System.Drawing.Size(144, 24)
		Me.rbSelectRandom.TabIndex = 0
		Me.rbSelectRandom.TabStop = True
		Me.rbSelectRandom.Text = "Select Random Articles"
		'
		'rbSelectLast
		'
		Me.rbSelectLast.Location = New System.Drawing.Point(176, 16)
		Me.rbSelectLast.Name = "rbSelectLast"
		Me.rbSelectLast.Size = New System.Drawing.Size(200, 24)
		Me.rbSelectLast.TabIndex = 1
		Me.rbSelectLast.Text = "Select From Last Retrieved Articles"
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(8, 256)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(184, 16)
		Me.Label2.TabIndex = 32
		Me.Label2.Text = "Number Of Feed Items"
		'
		'txtFeedItemsNumber
		'
		Me.txtFeedItemsNumber.AcceptsReturn = True
		Me.txtFeedItemsNumber.Location = New System.Drawing.Point(8, 272)
		Me.txtFeedItemsNumber.Name = "txtFeedItemsNumber"
		Me.txtFeedItemsNumber.Size = New System.Drawing.Size(32, 20)
		Me.txtFeedItemsNumber.TabIndex = 4
		Me.txtFeedItemsNumber.Text = "10"
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.rbSelectRandom)
		Me.GroupBox1.Controls.Add(Me.rbSelectLast)
		Me.GroupBox1.Location = New System.Drawing.Point(16, 424)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(408, 48)
		Me.GroupBox1.TabIndex = 34
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Feed Content"
		'
		'txtDescLength
		'
		Me.txtDescLength.AcceptsReturn = True
		Me.txtDescLength.Location = New System.Drawing.Point(8, 320)
		Me.txtDescLength.Name = "txtDescLength"
		Me.txtDescLength.Size = New System.Drawing.Size(32, 20)
		Me.txtDescLength.TabIndex = 5
		Me.txtDescLength.Text = "250"
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(8, 304)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(184, 16)
		Me.Label4.TabIndex = 35
		Me.Label4.Text = "Description Length"
		'
		'Label5
		'
		Me.Label5.Location = New System.Drawing.Point(8, 112)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(88, 16)
		Me.Label5.TabIndex = 38
		Me.Label5.Text = "RSS Title"
		'
		'txtRssTitle
		'
		Me.txtRssTitle.Location = New System.Drawing.Point(8, 128)
		Me.txtRssTitle.Name = "txtRssTitle"
		Me.txtRssTitle.Size = New System.Drawing.Size(480, 20)
		Me.txtRssTitle.TabIndex = 2
		Me.txtRssTitle.Text = ""
		'
		'Label6
		'
		Me.Label6.Location = New System.Drawing.Point(8, 160)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(88, 16)
		Me.Label6.TabIndex = 40
		Me.Label6.Text = "RSS Description"
		'
		'txtRSS_Description
		'
		Me.txtRSS_Description.Location = New System.Drawing.Point(8, 176)
		Me.txtRSS_Description.Multiline = True
		Me.txtRSS_Description.Name = "txtRSS_Description"
		Me.txtRSS_Description.Size = New System.Drawing.Size(480, 64)
		Me.txtRSS_Description.TabIndex = 3
		Me.txtRSS_Description.Text = ""
		'
		'chkSaveArticlesInDirectory
		'
		Me.chkSaveArticlesInDirectory.Location = New System.Drawing.Point(8, 360)
		Me.chkSaveArticlesInDirectory.Name = "chkSaveArticlesInDirectory"
		Me.chkSaveArticlesInDirectory.Size = New System.Drawing.Size(272, 16)
		Me.chkSaveArticlesInDirectory.TabIndex = 41
		Me.chkSaveArticlesInDirectory.Text = "Generated article pages are saved in directories"
		'
		'frmCreateRSSFeed
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(536, 573)
		Me.Controls.Add(Me.chkSaveArticlesInDirectory)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.txtRSS_Description)
		Me.Controls.Add(Me.txtRssTitle)
		Me.Controls.Add(Me.txtDescLength)
		Me.Controls.Add(Me.txtFeedItemsNumber)
		Me.Controls.Add(Me.txtHomePageURL)
		Me.Controls.Add(Me.txtSavePath)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.btnClose)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.btnSelSavePath)
		Me.Controls.Add(Me.StatusBar1)
		Me.Controls.Add(Me.ProgressBar1)
		Me.Controls.Add(Me.Button1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmCreateRSSFeed"
		Me.Text = "Generate RSS Feed"
		CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
