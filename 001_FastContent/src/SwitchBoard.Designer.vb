Partial Class SwitchBoard
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lstEntries = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(152, 24)
        Me.lblTitle.Text = "Navigator"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lstEntries
        '
        Me.lstEntries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstEntries.IntegralHeight = False
        Me.lstEntries.ItemHeight = 20
        Me.lstEntries.Items.AddRange(New Object() {"Search for Articles", "Retrive Articles", "Edit Articles", "AdSense Code", "Generate Pages", "Generate RSS Feed", "Generate links for rotation", "Templeate Tags", "Template Editor", "Local Search", "User Guide"})
        Me.lstEntries.Name = "lstEntries"
        Me.lstEntries.TabIndex = 0
        '
        'SwitchBoard
        '
        Me.Controls.Add(Me.lstEntries)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "SwitchBoard"
        Me.Size = New System.Drawing.Size(152, 369)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lstEntries As System.Windows.Forms.ListBox
End Class
