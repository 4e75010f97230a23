<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTempleateTags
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lvSitemapTags As System.Windows.Forms.ListView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lvArticleTags As System.Windows.Forms.ListView
    Friend WithEvents btnClose As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.lvSitemapTags = New System.Windows.Forms.ListView
        Me.Label2 = New System.Windows.Forms.Label
        Me.lvArticleTags = New System.Windows.Forms.ListView
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(400, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Index (site map) templeate tags"
        '
        'lvSitemapTags
        '
        Me.lvSitemapTags.Columns.Add("Tag", 160)
        Me.lvSitemapTags.Columns.Add("Description", 800)
        Me.lvSitemapTags.FullRowSelect = True
        Me.lvSitemapTags.Location = New System.Drawing.Point(8, 24)
        Me.lvSitemapTags.Name = "lvSitemapTags"
        Me.lvSitemapTags.Size = New System.Drawing.Size(624, 184)
        Me.lvSitemapTags.TabIndex = 1
        Me.lvSitemapTags.View = System.Windows.Forms.View.Details
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 216)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(400, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Article templeate tags"
        '
        'lvArticleTags
        '
        Me.lvArticleTags.Columns.Add("Tag", 160)
        Me.lvArticleTags.Columns.Add("Description", 800)
        Me.lvArticleTags.FullRowSelect = True
        Me.lvArticleTags.Location = New System.Drawing.Point(8, 232)
        Me.lvArticleTags.Name = "lvArticleTags"
        Me.lvArticleTags.Size = New System.Drawing.Size(624, 280)
        Me.lvArticleTags.TabIndex = 3
        Me.lvArticleTags.View = System.Windows.Forms.View.Details
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(8, 520)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(64, 24)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        '
        'frmTempleateTags
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(640, 552)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lvArticleTags)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lvSitemapTags)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmTempleateTags"
        Me.Text = "Templeate Tags"
        Me.ResumeLayout(False)

    End Sub

End Class
