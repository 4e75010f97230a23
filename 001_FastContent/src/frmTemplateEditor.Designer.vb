<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTemplateEditor
    Inherits FastContent.ChildForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtTemplate As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents btnInsert As System.Windows.Forms.Button
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnSaveAs As System.Windows.Forms.Button
    Friend WithEvents rbArticle As System.Windows.Forms.RadioButton
    Friend WithEvents rbSitemap As System.Windows.Forms.RadioButton
    Friend WithEvents cboTags As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTemplateFile As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnPreview As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTemplateEditor))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.txtTemplate = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbArticle = New System.Windows.Forms.RadioButton()
        Me.rbSitemap = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnFind = New System.Windows.Forms.Button()
        Me.btnInsert = New System.Windows.Forms.Button()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.cboTags = New System.Windows.Forms.ComboBox()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnSaveAs = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTemplateFile = New System.Windows.Forms.TextBox()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(536, 460)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(64, 24)
        Me.btnClose.TabIndex = 42
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTemplate
        '
        Me.txtTemplate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTemplate.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtTemplate.Location = New System.Drawing.Point(8, 224)
        Me.txtTemplate.Multiline = True
        Me.txtTemplate.Name = "txtTemplate"
        Me.txtTemplate.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTemplate.Size = New System.Drawing.Size(592, 216)
        Me.txtTemplate.TabIndex = 43
        Me.txtTemplate.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbArticle)
        Me.GroupBox1.Controls.Add(Me.rbSitemap)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 80)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(592, 48)
        Me.GroupBox1.TabIndex = 44
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Template type"
        '
        'rbArticle
        '
        Me.rbArticle.Location = New System.Drawing.Point(128, 16)
        Me.rbArticle.Name = "rbArticle"
        Me.rbArticle.Size = New System.Drawing.Size(120, 24)
        Me.rbArticle.TabIndex = 1
        Me.rbArticle.Text = "Article template"
        '
        'rbSitemap
        '
        Me.rbSitemap.Checked = True
        Me.rbSitemap.Location = New System.Drawing.Point(8, 16)
        Me.rbSitemap.Name = "rbSitemap"
        Me.rbSitemap.Size = New System.Drawing.Size(112, 24)
        Me.rbSitemap.TabIndex = 0
        Me.rbSitemap.TabStop = True
        Me.rbSitemap.Text = "Sitemap template"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnFind)
        Me.GroupBox2.Controls.Add(Me.btnInsert)
        Me.GroupBox2.Controls.Add(Me.lblDescription)
        Me.GroupBox2.Controls.Add(Me.cboTags)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 136)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(592, 80)
        Me.GroupBox2.TabIndex = 45
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Template tags"
        '
        'btnFind
        '
        Me.btnFind.Location = New System.Drawing.Point(96, 48)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(72, 24)
        Me.btnFind.TabIndex = 3
        Me.btnFind.Text = "Find"
        '
        'btnInsert
        '
        Me.btnInsert.Location = New System.Drawing.Point(8, 48)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(72, 24)
        Me.btnInsert.TabIndex = 2
        Me.btnInsert.Text = "Insert"
        '
        'lblDescription
        '
        Me.lblDescription.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDescription.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblDescription.Location = New System.Drawing.Point(184, 16)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(400, 56)
        Me.lblDescription.TabIndex = 1
        '
        'cboTags
        '
        Me.cboTags.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTags.DropDownWidth = 180
        Me.cboTags.Location = New System.Drawing.Point(16, 16)
        Me.cboTags.Name = "cboTags"
        Me.cboTags.Size = New System.Drawing.Size(152, 21)
        Me.cboTags.TabIndex = 0
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(8, 48)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(80, 24)
        Me.btnOpen.TabIndex = 46
        Me.btnOpen.Text = "Open"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(104, 48)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(72, 24)
        Me.btnSave.TabIndex = 47
        Me.btnSave.Text = "Save"
        '
        'btnSaveAs
        '
        Me.btnSaveAs.Location = New System.Drawing.Point(192, 48)
        Me.btnSaveAs.Name = "btnSaveAs"
        Me.btnSaveAs.Size = New System.Drawing.Size(80, 24)
        Me.btnSaveAs.TabIndex = 48
        Me.btnSaveAs.Text = "Save as"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 20)
        Me.Label1.TabIndex = 49
        Me.Label1.Text = "File:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTemplateFile
        '
        Me.txtTemplateFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTemplateFile.Location = New System.Drawing.Point(56, 16)
        Me.txtTemplateFile.Name = "txtTemplateFile"
        Me.txtTemplateFile.ReadOnly = True
        Me.txtTemplateFile.Size = New System.Drawing.Size(544, 20)
        Me.txtTemplateFile.TabIndex = 50
        Me.txtTemplateFile.Text = ""
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(288, 48)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(80, 24)
        Me.btnPreview.TabIndex = 51
        Me.btnPreview.Text = "Preview"
        '
        'frmTemplateEditor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(608, 493)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.txtTemplateFile)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSaveAs)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtTemplate)
        Me.Controls.Add(Me.btnClose)
        Me.Name = "frmTemplateEditor"
        Me.Text = "frmTemplateEditor"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
