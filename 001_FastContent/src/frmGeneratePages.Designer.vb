Partial Class frmGeneratePages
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

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnSelIndexTemp As System.Windows.Forms.Button
    Friend WithEvents txtIndexTempleate As System.Windows.Forms.TextBox
    Friend WithEvents txtArticleTempleate As System.Windows.Forms.TextBox
    Friend WithEvents btnSelArticleTemp As System.Windows.Forms.Button
    Friend WithEvents txtSavePath As System.Windows.Forms.TextBox
    Friend WithEvents btnSelSavePath As System.Windows.Forms.Button
    Friend WithEvents txtExtension As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSnippetLength As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtArticlesOnIndexPage As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbAllArticles As System.Windows.Forms.RadioButton
    Friend WithEvents rbArticlesAfter As System.Windows.Forms.RadioButton
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents rbRemoveLinks As System.Windows.Forms.RadioButton
    Friend WithEvents rbOpenInNewWindow As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbLeaveLinks As System.Windows.Forms.RadioButton
    Friend WithEvents txtRelatedLinks As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkFirstAsIndex As System.Windows.Forms.CheckBox
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnWriteDatFile As System.Windows.Forms.Button
    Friend WithEvents chkOpenArticlesInNewWindow As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaveArticlesInDirectory As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmGeneratePages))
        Me.Button1 = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.txtExtension = New System.Windows.Forms.TextBox
        Me.btnSelIndexTemp = New System.Windows.Forms.Button
        Me.txtIndexTempleate = New System.Windows.Forms.TextBox
        Me.txtArticleTempleate = New System.Windows.Forms.TextBox
        Me.btnSelArticleTemp = New System.Windows.Forms.Button
        Me.txtSavePath = New System.Windows.Forms.TextBox
        Me.btnSelSavePath = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtSnippetLength = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtArticlesOnIndexPage = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.rbArticlesAfter = New System.Windows.Forms.RadioButton
        Me.rbAllArticles = New System.Windows.Forms.RadioButton
        Me.btnClose = New System.Windows.Forms.Button
        Me.rbRemoveLinks = New System.Windows.Forms.RadioButton
        Me.rbOpenInNewWindow = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbLeaveLinks = New System.Windows.Forms.RadioButton
        Me.txtRelatedLinks = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.chkFirstAsIndex = New System.Windows.Forms.CheckBox
        Me.btnPreview = New System.Windows.Forms.Button
        Me.btnWriteDatFile = New System.Windows.Forms.Button
        Me.chkOpenArticlesInNewWindow = New System.Windows.Forms.CheckBox
        Me.chkSaveArticlesInDirectory = New System.Windows.Forms.CheckBox
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(16, 472)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(152, 24)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Start Page Generation"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
        Me.ProgressBar1.Location = New System.Drawing.Point(16, 504)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(512, 24)
        Me.ProgressBar1.TabIndex = 8
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 535)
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
        'txtExtension
        '
        Me.txtExtension.Location = New System.Drawing.Point(160, 144)
        Me.txtExtension.Name = "txtExtension"
        Me.txtExtension.Size = New System.Drawing.Size(48, 20)
        Me.txtExtension.TabIndex = 11
        Me.txtExtension.Text = ".htm"
        '
        'btnSelIndexTemp
        '
        Me.btnSelIndexTemp.Image = CType(resources.GetObject("btnSelIndexTemp.Image"), System.Drawing.Image)
        Me.btnSelIndexTemp.Location = New System.Drawing.Point(504, 32)
        Me.btnSelIndexTemp.Name = "btnSelIndexTemp"
        Me.btnSelIndexTemp.Size = New System.Drawing.Size(24, 24)
        Me.btnSelIndexTemp.TabIndex = 12
        '
        'txtIndexTempleate
        '
        Me.txtIndexTempleate.Location = New System.Drawing.Point(16, 32)
        Me.txtIndexTempleate.Name = "txtIndexTempleate"
        Me.txtIndexTempleate.Size = New System.Drawing.Size(480, 20)
        Me.txtIndexTempleate.TabIndex = 13
        Me.txtIndexTempleate.Text = ""
        '
        'txtArticleTempleate
        '
        Me.txtArticleTempleate.Location = New System.Drawing.Point(16, 72)
        Me.txtArticleTempleate.Name = "txtArticleTempleate"
        Me.txtArticleTempleate.Size = New System.Drawing.Size(480, 20)
        Me.txtArticleTempleate.TabIndex = 14
        Me.txtArticleTempleate.Text = ""
        '
        'btnSelArticleTemp
        '
        Me.btnSelArticleTemp.Image = CType(resources.GetObject("btnSelArticleTemp.Image"), System.Drawing.Image)
        Me.btnSelArticleTemp.Location = New System.Drawing.Point(504, 72)
        Me.btnSelArticleTemp.Name = "btnSelArticleTemp"
        Me.btnSelArticleTemp.Size = New System.Drawing.Size(24, 24)
        Me.btnSelArticleTemp.TabIndex = 15
        '
        'txtSavePath
        '
        Me.txtSavePath.Location = New System.Drawing.Point(16, 112)
        Me.txtSavePath.Name = "txtSavePath"
        Me.txtSavePath.Size = New System.Drawing.Size(480, 20)
        Me.txtSavePath.TabIndex = 16
        Me.txtSavePath.Text = ""
        '
        'btnSelSavePath
        '
        Me.btnSelSavePath.Image = CType(resources.GetObject("btnSelSavePath.Image"), System.Drawing.Image)
        Me.btnSelSavePath.Location = New System.Drawing.Point(504, 112)
        Me.btnSelSavePath.Name = "btnSelSavePath"
        Me.btnSelSavePath.Size = New System.Drawing.Size(24, 24)
        Me.btnSelSavePath.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(296, 16)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Index Template (Site map)"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 16)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Article Template"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(176, 16)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Save created pages  to"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(144, 24)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Created Pages Extension"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 208)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 24)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Snippet Length"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSnippetLength
        '
        Me.txtSnippetLength.Location = New System.Drawing.Point(160, 208)
        Me.txtSnippetLength.Name = "txtSnippetLength"
        Me.txtSnippetLength.Size = New System.Drawing.Size(48, 20)
        Me.txtSnippetLength.TabIndex = 22
        Me.txtSnippetLength.Text = "250"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 176)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(136, 24)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Number of Articles Per Index Page"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtArticlesOnIndexPage
        '
        Me.txtArticlesOnIndexPage.Location = New System.Drawing.Point(160, 176)
        Me.txtArticlesOnIndexPage.Name = "txtArticlesOnIndexPage"
        Me.txtArticlesOnIndexPage.Size = New System.Drawing.Size(48, 20)
        Me.txtArticlesOnIndexPage.TabIndex = 24
        Me.txtArticlesOnIndexPage.Text = "10"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpDate)
        Me.GroupBox1.Controls.Add(Me.rbArticlesAfter)
        Me.GroupBox1.Controls.Add(Me.rbAllArticles)
        Me.GroupBox1.Location = New System.Drawing.Point(264, 144)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 96)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Create article pages for"
        '
        'dtpDate
        '
        Me.dtpDate.Enabled = False
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(24, 64)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(88, 20)
        Me.dtpDate.TabIndex = 2
        '
        'rbArticlesAfter
        '
        Me.rbArticlesAfter.Location = New System.Drawing.Point(16, 40)
        Me.rbArticlesAfter.Name = "rbArticlesAfter"
        Me.rbArticlesAfter.Size = New System.Drawing.Size(128, 24)
        Me.rbArticlesAfter.TabIndex = 1
        Me.rbArticlesAfter.Text = "Articles retrived after"
        '
        'rbAllArticles
        '
        Me.rbAllArticles.Checked = True
        Me.rbAllArticles.Location = New System.Drawing.Point(16, 24)
        Me.rbAllArticles.Name = "rbAllArticles"
        Me.rbAllArticles.Size = New System.Drawing.Size(168, 16)
        Me.rbAllArticles.TabIndex = 0
        Me.rbAllArticles.TabStop = True
        Me.rbAllArticles.Text = "All articles"
        '
        'btnClose
        '
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(272, 472)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(64, 24)
        Me.btnClose.TabIndex = 27
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rbRemoveLinks
        '
        Me.rbRemoveLinks.Location = New System.Drawing.Point(296, 264)
        Me.rbRemoveLinks.Name = "rbRemoveLinks"
        Me.rbRemoveLinks.Size = New System.Drawing.Size(168, 24)
        Me.rbRemoveLinks.TabIndex = 28
        Me.rbRemoveLinks.Text = "Remove Links From Articles"
        Me.rbRemoveLinks.Visible = False
        '
        'rbOpenInNewWindow
        '
        Me.rbOpenInNewWindow.Location = New System.Drawing.Point(8, 40)
        Me.rbOpenInNewWindow.Name = "rbOpenInNewWindow"
        Me.rbOpenInNewWindow.Size = New System.Drawing.Size(200, 24)
        Me.rbOpenInNewWindow.TabIndex = 29
        Me.rbOpenInNewWindow.Text = "Open Article Links in New Window"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbLeaveLinks)
        Me.GroupBox2.Controls.Add(Me.rbOpenInNewWindow)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 392)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(488, 72)
        Me.GroupBox2.TabIndex = 30
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Article Links"
        '
        'rbLeaveLinks
        '
        Me.rbLeaveLinks.Checked = True
        Me.rbLeaveLinks.Location = New System.Drawing.Point(8, 20)
        Me.rbLeaveLinks.Name = "rbLeaveLinks"
        Me.rbLeaveLinks.Size = New System.Drawing.Size(184, 16)
        Me.rbLeaveLinks.TabIndex = 30
        Me.rbLeaveLinks.TabStop = True
        Me.rbLeaveLinks.Text = "Leave Links As Is"
        '
        'txtRelatedLinks
        '
        Me.txtRelatedLinks.Location = New System.Drawing.Point(160, 240)
        Me.txtRelatedLinks.Name = "txtRelatedLinks"
        Me.txtRelatedLinks.Size = New System.Drawing.Size(48, 20)
        Me.txtRelatedLinks.TabIndex = 31
        Me.txtRelatedLinks.Text = "5"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 240)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 24)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Number of links to other articles on article page"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkFirstAsIndex
        '
        Me.chkFirstAsIndex.Location = New System.Drawing.Point(16, 296)
        Me.chkFirstAsIndex.Name = "chkFirstAsIndex"
        Me.chkFirstAsIndex.Size = New System.Drawing.Size(240, 16)
        Me.chkFirstAsIndex.TabIndex = 33
        Me.chkFirstAsIndex.Text = "Save first page of site map as index.*"
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(176, 472)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(88, 24)
        Me.btnPreview.TabIndex = 34
        Me.btnPreview.Text = "Preview"
        '
        'btnWriteDatFile
        '
        Me.btnWriteDatFile.Location = New System.Drawing.Point(360, 472)
        Me.btnWriteDatFile.Name = "btnWriteDatFile"
        Me.btnWriteDatFile.Size = New System.Drawing.Size(120, 24)
        Me.btnWriteDatFile.TabIndex = 35
        Me.btnWriteDatFile.Text = "Write DAT file"
        Me.btnWriteDatFile.Visible = False
        '
        'chkOpenArticlesInNewWindow
        '
        Me.chkOpenArticlesInNewWindow.Location = New System.Drawing.Point(16, 320)
        Me.chkOpenArticlesInNewWindow.Name = "chkOpenArticlesInNewWindow"
        Me.chkOpenArticlesInNewWindow.Size = New System.Drawing.Size(240, 16)
        Me.chkOpenArticlesInNewWindow.TabIndex = 36
        Me.chkOpenArticlesInNewWindow.Text = "Open article pages in new window"
        '
        'chkSaveArticlesInDirectory
        '
        Me.chkSaveArticlesInDirectory.Location = New System.Drawing.Point(16, 344)
        Me.chkSaveArticlesInDirectory.Name = "chkSaveArticlesInDirectory"
        Me.chkSaveArticlesInDirectory.Size = New System.Drawing.Size(240, 16)
        Me.chkSaveArticlesInDirectory.TabIndex = 37
        Me.chkSaveArticlesInDirectory.Text = "Save article pages in directories"
        '
        'frmGeneratePages
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(536, 557)
        Me.Controls.Add(Me.chkSaveArticlesInDirectory)
        Me.Controls.Add(Me.chkOpenArticlesInNewWindow)
        Me.Controls.Add(Me.btnWriteDatFile)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.chkFirstAsIndex)
        Me.Controls.Add(Me.txtRelatedLinks)
        Me.Controls.Add(Me.txtArticlesOnIndexPage)
        Me.Controls.Add(Me.txtSnippetLength)
        Me.Controls.Add(Me.txtSavePath)
        Me.Controls.Add(Me.txtArticleTempleate)
        Me.Controls.Add(Me.txtIndexTempleate)
        Me.Controls.Add(Me.txtExtension)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSelSavePath)
        Me.Controls.Add(Me.btnSelArticleTemp)
        Me.Controls.Add(Me.btnSelIndexTemp)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.rbRemoveLinks)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmGeneratePages"
        Me.Text = "Generate Pages"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
