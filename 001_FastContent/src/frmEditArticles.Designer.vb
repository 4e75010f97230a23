Partial Class frmEditArticles
    Inherits ChildForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtAuthor As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpRetrived As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnViewSourceArticle As System.Windows.Forms.Button
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents btnAddNew As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnGoTo As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtArticle As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents AxWebBrowser1 As AxSHDocVw.AxWebBrowser
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCustomText As System.Windows.Forms.TextBox
    Friend WithEvents txtCustomTitle As System.Windows.Forms.TextBox
    Friend WithEvents chkRemoveHtml As System.Windows.Forms.CheckBox
    Friend WithEvents dgArticles As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents cboFindFields As System.Windows.Forms.ComboBox
    Friend WithEvents cboSortFields As System.Windows.Forms.ComboBox
    Friend WithEvents btnSort As System.Windows.Forms.Button
    Friend WithEvents txtFindValue As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents rbAsc As System.Windows.Forms.RadioButton
    Friend WithEvents rbDesc As System.Windows.Forms.RadioButton
    Friend WithEvents MainTab As System.Windows.Forms.TabControl
    Friend WithEvents TabArticles As System.Windows.Forms.TabPage
    Friend WithEvents TabEdit As System.Windows.Forms.TabPage
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAboutRatings As System.Windows.Forms.Button
    Friend WithEvents btnSaveRatings As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmEditArticles))
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.txtAuthor = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpRetrived = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnViewSourceArticle = New System.Windows.Forms.Button
        Me.MainTab = New System.Windows.Forms.TabControl
        Me.TabArticles = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnSaveRatings = New System.Windows.Forms.Button
        Me.btnAboutRatings = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbDesc = New System.Windows.Forms.RadioButton
        Me.rbAsc = New System.Windows.Forms.RadioButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnSort = New System.Windows.Forms.Button
        Me.cboSortFields = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtFindValue = New System.Windows.Forms.TextBox
        Me.cboFindFields = New System.Windows.Forms.ComboBox
        Me.btnFind = New System.Windows.Forms.Button
        Me.dgArticles = New System.Windows.Forms.DataGrid
        Me.TabEdit = New System.Windows.Forms.TabPage
        Me.chkRemoveHtml = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCustomText = New System.Windows.Forms.TextBox
        Me.txtCustomTitle = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.txtArticle = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.AxWebBrowser1 = New AxSHDocVw.AxWebBrowser
        Me.btnCopy = New System.Windows.Forms.Button
        Me.btnAddNew = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnGoTo = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.MainTab.SuspendLayout()
        Me.TabArticles.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgArticles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabEdit.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtTitle
        '
        Me.txtTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtTitle.Location = New System.Drawing.Point(24, 24)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(432, 22)
        Me.txtTitle.TabIndex = 0
        Me.txtTitle.Text = ""
        '
        'txtAuthor
        '
        Me.txtAuthor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtAuthor.Location = New System.Drawing.Point(128, 64)
        Me.txtAuthor.Name = "txtAuthor"
        Me.txtAuthor.Size = New System.Drawing.Size(472, 22)
        Me.txtAuthor.TabIndex = 1
        Me.txtAuthor.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Article Title"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(128, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Author"
        '
        'dtpRetrived
        '
        Me.dtpRetrived.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpRetrived.Location = New System.Drawing.Point(24, 64)
        Me.dtpRetrived.Name = "dtpRetrived"
        Me.dtpRetrived.Size = New System.Drawing.Size(88, 20)
        Me.dtpRetrived.TabIndex = 18
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(24, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(136, 16)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Custom Title"
        '
        'btnViewSourceArticle
        '
        Me.btnViewSourceArticle.Location = New System.Drawing.Point(464, 24)
        Me.btnViewSourceArticle.Name = "btnViewSourceArticle"
        Me.btnViewSourceArticle.Size = New System.Drawing.Size(128, 24)
        Me.btnViewSourceArticle.TabIndex = 24
        Me.btnViewSourceArticle.Text = "View source article"
        '
        'MainTab
        '
        Me.MainTab.Controls.Add(Me.TabArticles)
        Me.MainTab.Controls.Add(Me.TabEdit)
        Me.MainTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTab.Location = New System.Drawing.Point(0, 0)
        Me.MainTab.Name = "MainTab"
        Me.MainTab.SelectedIndex = 0
        Me.MainTab.Size = New System.Drawing.Size(712, 549)
        Me.MainTab.TabIndex = 25
        '
        'TabArticles
        '
        Me.TabArticles.Controls.Add(Me.GroupBox3)
        Me.TabArticles.Controls.Add(Me.GroupBox2)
        Me.TabArticles.Controls.Add(Me.GroupBox1)
        Me.TabArticles.Controls.Add(Me.dgArticles)
        Me.TabArticles.Location = New System.Drawing.Point(4, 22)
        Me.TabArticles.Name = "TabArticles"
        Me.TabArticles.Size = New System.Drawing.Size(704, 523)
        Me.TabArticles.TabIndex = 1
        Me.TabArticles.Text = "Articles"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.btnSaveRatings)
        Me.GroupBox3.Controls.Add(Me.btnAboutRatings)
        Me.GroupBox3.Controls.Add(Me.Button9)
        Me.GroupBox3.Controls.Add(Me.Button10)
        Me.GroupBox3.Location = New System.Drawing.Point(624, 168)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(72, 224)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Rankings"
        '
        'btnSaveRatings
        '
        Me.btnSaveRatings.Image = CType(resources.GetObject("btnSaveRatings.Image"), System.Drawing.Image)
        Me.btnSaveRatings.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaveRatings.Location = New System.Drawing.Point(8, 184)
        Me.btnSaveRatings.Name = "btnSaveRatings"
        Me.btnSaveRatings.Size = New System.Drawing.Size(56, 32)
        Me.btnSaveRatings.TabIndex = 10
        Me.btnSaveRatings.Text = "Save"
        Me.btnSaveRatings.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAboutRatings
        '
        Me.btnAboutRatings.Image = CType(resources.GetObject("btnAboutRatings.Image"), System.Drawing.Image)
        Me.btnAboutRatings.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAboutRatings.Location = New System.Drawing.Point(8, 144)
        Me.btnAboutRatings.Name = "btnAboutRatings"
        Me.btnAboutRatings.Size = New System.Drawing.Size(56, 32)
        Me.btnAboutRatings.TabIndex = 9
        Me.btnAboutRatings.Text = "About"
        Me.btnAboutRatings.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button9
        '
        Me.Button9.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Button9.Location = New System.Drawing.Point(8, 16)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(56, 32)
        Me.Button9.TabIndex = 7
        Me.Button9.Text = "UP"
        '
        'Button10
        '
        Me.Button10.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Button10.Location = New System.Drawing.Point(8, 56)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(56, 32)
        Me.Button10.TabIndex = 8
        Me.Button10.Text = "DOWN"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbDesc)
        Me.GroupBox2.Controls.Add(Me.rbAsc)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.btnSort)
        Me.GroupBox2.Controls.Add(Me.cboSortFields)
        Me.GroupBox2.Location = New System.Drawing.Point(264, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(232, 152)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Sort"
        '
        'rbDesc
        '
        Me.rbDesc.Location = New System.Drawing.Point(104, 80)
        Me.rbDesc.Name = "rbDesc"
        Me.rbDesc.Size = New System.Drawing.Size(56, 24)
        Me.rbDesc.TabIndex = 6
        Me.rbDesc.Text = "DESC"
        '
        'rbAsc
        '
        Me.rbAsc.Checked = True
        Me.rbAsc.Location = New System.Drawing.Point(16, 80)
        Me.rbAsc.Name = "rbAsc"
        Me.rbAsc.Size = New System.Drawing.Size(64, 24)
        Me.rbAsc.TabIndex = 5
        Me.rbAsc.TabStop = True
        Me.rbAsc.Text = "ASC"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Field"
        '
        'btnSort
        '
        Me.btnSort.Location = New System.Drawing.Point(168, 120)
        Me.btnSort.Name = "btnSort"
        Me.btnSort.Size = New System.Drawing.Size(56, 24)
        Me.btnSort.TabIndex = 1
        Me.btnSort.Text = "Sort"
        '
        'cboSortFields
        '
        Me.cboSortFields.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSortFields.Items.AddRange(New Object() {"TITLE", "AUTHOR", "RANKING"})
        Me.cboSortFields.Location = New System.Drawing.Point(8, 40)
        Me.cboSortFields.Name = "cboSortFields"
        Me.cboSortFields.Size = New System.Drawing.Size(192, 21)
        Me.cboSortFields.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtFindValue)
        Me.GroupBox1.Controls.Add(Me.cboFindFields)
        Me.GroupBox1.Controls.Add(Me.btnFind)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(232, 152)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Find"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 16)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Value"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Field"
        '
        'txtFindValue
        '
        Me.txtFindValue.Location = New System.Drawing.Point(16, 88)
        Me.txtFindValue.Name = "txtFindValue"
        Me.txtFindValue.Size = New System.Drawing.Size(192, 20)
        Me.txtFindValue.TabIndex = 2
        Me.txtFindValue.Text = ""
        '
        'cboFindFields
        '
        Me.cboFindFields.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFindFields.Items.AddRange(New Object() {"ARTICLE ID", "TITLE", "AUTHOR"})
        Me.cboFindFields.Location = New System.Drawing.Point(16, 40)
        Me.cboFindFields.Name = "cboFindFields"
        Me.cboFindFields.Size = New System.Drawing.Size(192, 21)
        Me.cboFindFields.TabIndex = 1
        '
        'btnFind
        '
        Me.btnFind.Location = New System.Drawing.Point(168, 120)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(56, 24)
        Me.btnFind.TabIndex = 0
        Me.btnFind.Text = "Find"
        '
        'dgArticles
        '
        Me.dgArticles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgArticles.BackgroundColor = System.Drawing.Color.White
        Me.dgArticles.CaptionVisible = False
        Me.dgArticles.DataMember = ""
        Me.dgArticles.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dgArticles.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgArticles.Location = New System.Drawing.Point(16, 168)
        Me.dgArticles.Name = "dgArticles"
        Me.dgArticles.Size = New System.Drawing.Size(600, 336)
        Me.dgArticles.TabIndex = 4
        '
        'TabEdit
        '
        Me.TabEdit.Controls.Add(Me.chkRemoveHtml)
        Me.TabEdit.Controls.Add(Me.Label3)
        Me.TabEdit.Controls.Add(Me.txtCustomText)
        Me.TabEdit.Controls.Add(Me.txtCustomTitle)
        Me.TabEdit.Controls.Add(Me.Label4)
        Me.TabEdit.Controls.Add(Me.TabControl1)
        Me.TabEdit.Controls.Add(Me.btnCopy)
        Me.TabEdit.Controls.Add(Me.btnAddNew)
        Me.TabEdit.Controls.Add(Me.btnClose)
        Me.TabEdit.Controls.Add(Me.btnGoTo)
        Me.TabEdit.Controls.Add(Me.btnSave)
        Me.TabEdit.Controls.Add(Me.btnDelete)
        Me.TabEdit.Controls.Add(Me.btnNext)
        Me.TabEdit.Controls.Add(Me.btnPrevious)
        Me.TabEdit.Controls.Add(Me.Label5)
        Me.TabEdit.Controls.Add(Me.dtpRetrived)
        Me.TabEdit.Controls.Add(Me.txtAuthor)
        Me.TabEdit.Controls.Add(Me.Label2)
        Me.TabEdit.Controls.Add(Me.txtTitle)
        Me.TabEdit.Controls.Add(Me.Label1)
        Me.TabEdit.Controls.Add(Me.btnViewSourceArticle)
        Me.TabEdit.Location = New System.Drawing.Point(4, 22)
        Me.TabEdit.Name = "TabEdit"
        Me.TabEdit.Size = New System.Drawing.Size(704, 523)
        Me.TabEdit.TabIndex = 0
        Me.TabEdit.Text = "Edit Article"
        '
        'chkRemoveHtml
        '
        Me.chkRemoveHtml.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkRemoveHtml.Location = New System.Drawing.Point(616, 440)
        Me.chkRemoveHtml.Name = "chkRemoveHtml"
        Me.chkRemoveHtml.Size = New System.Drawing.Size(88, 32)
        Me.chkRemoveHtml.TabIndex = 38
        Me.chkRemoveHtml.Text = "Remove HTML Tags"
        Me.chkRemoveHtml.Visible = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 16)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "Custom text"
        '
        'txtCustomText
        '
        Me.txtCustomText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtCustomText.Location = New System.Drawing.Point(24, 144)
        Me.txtCustomText.MaxLength = 254
        Me.txtCustomText.Multiline = True
        Me.txtCustomText.Name = "txtCustomText"
        Me.txtCustomText.Size = New System.Drawing.Size(576, 48)
        Me.txtCustomText.TabIndex = 36
        Me.txtCustomText.Text = ""
        '
        'txtCustomTitle
        '
        Me.txtCustomTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtCustomTitle.Location = New System.Drawing.Point(24, 104)
        Me.txtCustomTitle.MaxLength = 254
        Me.txtCustomTitle.Name = "txtCustomTitle"
        Me.txtCustomTitle.Size = New System.Drawing.Size(576, 22)
        Me.txtCustomTitle.TabIndex = 35
        Me.txtCustomTitle.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "Retrived on"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(32, 208)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(576, 312)
        Me.TabControl1.TabIndex = 33
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Button8)
        Me.TabPage1.Controls.Add(Me.Button7)
        Me.TabPage1.Controls.Add(Me.Button6)
        Me.TabPage1.Controls.Add(Me.Button5)
        Me.TabPage1.Controls.Add(Me.Button4)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.txtArticle)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(568, 286)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "HTML"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(296, 8)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(48, 24)
        Me.Button8.TabIndex = 25
        Me.Button8.Text = "<BR>"
        '
        'Button7
        '
        Me.Button7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button7.Location = New System.Drawing.Point(248, 8)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(48, 24)
        Me.Button7.TabIndex = 24
        Me.Button7.Text = "<IMG>"
        '
        'Button6
        '
        Me.Button6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button6.Location = New System.Drawing.Point(208, 8)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(40, 24)
        Me.Button6.TabIndex = 23
        Me.Button6.Text = "<A>"
        '
        'Button5
        '
        Me.Button5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button5.Location = New System.Drawing.Point(168, 8)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(40, 24)
        Me.Button5.TabIndex = 22
        Me.Button5.Text = "<U>"
        '
        'Button4
        '
        Me.Button4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Button4.Location = New System.Drawing.Point(128, 8)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(40, 24)
        Me.Button4.TabIndex = 21
        Me.Button4.Text = "<I>"
        '
        'Button3
        '
        Me.Button3.ForeColor = System.Drawing.Color.Maroon
        Me.Button3.Location = New System.Drawing.Point(48, 8)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(40, 24)
        Me.Button3.TabIndex = 20
        Me.Button3.Text = "<H2>"
        '
        'Button2
        '
        Me.Button2.ForeColor = System.Drawing.Color.Red
        Me.Button2.Location = New System.Drawing.Point(8, 8)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(40, 24)
        Me.Button2.TabIndex = 19
        Me.Button2.Text = "<H1>"
        '
        'txtArticle
        '
        Me.txtArticle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtArticle.BackColor = System.Drawing.Color.MintCream
        Me.txtArticle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtArticle.ForeColor = System.Drawing.Color.Black
        Me.txtArticle.Location = New System.Drawing.Point(8, 32)
        Me.txtArticle.Multiline = True
        Me.txtArticle.Name = "txtArticle"
        Me.txtArticle.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtArticle.Size = New System.Drawing.Size(560, 248)
        Me.txtArticle.TabIndex = 2
        Me.txtArticle.Text = ""
        '
        'Button1
        '
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(88, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(40, 24)
        Me.Button1.TabIndex = 18
        Me.Button1.Text = "<B>"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.AxWebBrowser1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(568, 286)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Preview"
        Me.TabPage2.Visible = False
        '
        'AxWebBrowser1
        '
        Me.AxWebBrowser1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AxWebBrowser1.ContainingControl = Me
        Me.AxWebBrowser1.Enabled = True
        Me.AxWebBrowser1.Location = New System.Drawing.Point(8, 8)
        Me.AxWebBrowser1.OcxState = CType(resources.GetObject("AxWebBrowser1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWebBrowser1.Size = New System.Drawing.Size(552, 272)
        Me.AxWebBrowser1.TabIndex = 0
        '
        'btnCopy
        '
        Me.btnCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopy.Image = CType(resources.GetObject("btnCopy.Image"), System.Drawing.Image)
        Me.btnCopy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCopy.Location = New System.Drawing.Point(624, 264)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(72, 40)
        Me.btnCopy.TabIndex = 32
        Me.btnCopy.Text = "Copy"
        Me.btnCopy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAddNew
        '
        Me.btnAddNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddNew.Image = CType(resources.GetObject("btnAddNew.Image"), System.Drawing.Image)
        Me.btnAddNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddNew.Location = New System.Drawing.Point(624, 168)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(72, 40)
        Me.btnAddNew.TabIndex = 31
        Me.btnAddNew.Text = "New"
        Me.btnAddNew.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(624, 384)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(72, 40)
        Me.btnClose.TabIndex = 30
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnGoTo
        '
        Me.btnGoTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGoTo.Image = CType(resources.GetObject("btnGoTo.Image"), System.Drawing.Image)
        Me.btnGoTo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGoTo.Location = New System.Drawing.Point(624, 120)
        Me.btnGoTo.Name = "btnGoTo"
        Me.btnGoTo.Size = New System.Drawing.Size(72, 40)
        Me.btnGoTo.TabIndex = 29
        Me.btnGoTo.Text = "Go To"
        Me.btnGoTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(624, 336)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(72, 40)
        Me.btnSave.TabIndex = 28
        Me.btnSave.Text = "Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.Location = New System.Drawing.Point(624, 216)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 40)
        Me.btnDelete.TabIndex = 27
        Me.btnDelete.Text = "Delete "
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.Image = CType(resources.GetObject("btnNext.Image"), System.Drawing.Image)
        Me.btnNext.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNext.Location = New System.Drawing.Point(624, 72)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 40)
        Me.btnNext.TabIndex = 26
        Me.btnNext.Text = "Next"
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnPrevious
        '
        Me.btnPrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrevious.Image = CType(resources.GetObject("btnPrevious.Image"), System.Drawing.Image)
        Me.btnPrevious.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrevious.Location = New System.Drawing.Point(624, 24)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(72, 40)
        Me.btnPrevious.TabIndex = 25
        Me.btnPrevious.Text = "Prev"
        Me.btnPrevious.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmEditArticles
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(712, 549)
        Me.Controls.Add(Me.MainTab)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEditArticles"
        Me.Text = "Author"
        Me.MainTab.ResumeLayout(False)
        Me.TabArticles.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgArticles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabEdit.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
