''' <summary>
''' Dialog that lists the projects from Project.GetAll, showing PROJECT_NAME and using PROJECT_ID as
''' each item's value. OK copies the selected id into SelectedProjectId and sets DialogResult.OK,
''' which closes a modally shown form, so callers should read the property after that result.
''' </summary>
Public Class frmCopyTo

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private mProject As Project
    Private dvProjects As New DataView
    Public Property SelectedProjectId As Integer
        Get
            Return mSelectedProjectId
        End Get
        Set(ByVal Value As Integer)
            mSelectedProjectId = Value
        End Set
    End Property
    Dim mSelectedProjectId As Integer
    Private Sub frmCopyTo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mProject = New Project
        dvProjects.Table = mProject.GetAll
        lstProjects.DataSource = dvProjects
        lstProjects.DisplayMember = "PROJECT_NAME"
        lstProjects.ValueMember = "PROJECT_ID"
        ' An empty list has no selected value to convert, so OK is disabled.
        If dvProjects.Count = 0 Then : btnOk.Enabled = False : End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        mSelectedProjectId = CType(lstProjects.SelectedValue, Integer)
        DialogResult = DialogResult.OK
    End Sub
End Class
