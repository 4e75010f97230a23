''' <summary>
''' Loads all projects into a list box, showing PROJECT_NAME and keeping PROJECT_ID as each item's
''' value. When OK is pressed, it deletes the selected project's articles whose RETRIVED flag is 0
''' and stores that id in SelectedProjectId for callers. A second button opens a help text.
''' </summary>
Public Class frmProjectMaintenance

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private mProject As Project
    ''' <summary>
    ''' Created with the form, so Load only has to point it at the table returned by Project.GetAll.
    ''' </summary>
    Private dvProjects As DataView = New DataView
    Private mSelectedProjectId As Integer
    Public Property SelectedProjectId() As Integer
        Get
            Return Me.mSelectedProjectId
        End Get
        Set(ByVal Value As Integer)
            Me.mSelectedProjectId = Value
        End Set
    End Property

    Private Sub frmProjectMaintenance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Get projects from database
        mProject = New Project()
        dvProjects.Table = mProject.GetAll
        'Fill lstProjects
        lstProjects.DataSource = dvProjects
        lstProjects.DisplayMember = "PROJECT_NAME"
        lstProjects.ValueMember = "PROJECT_ID"
        ' With an empty list OK stays disabled, so no delete can be started.
        If dvProjects.Count = 0 Then
            btnOk.Enabled = False
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Because ValueMember is PROJECT_ID, SelectedValue is the id of the highlighted row.
        mSelectedProjectId = CInt(lstProjects.SelectedValue)
        'Delete unretrived articles fro selected projetc
        If mSelectedProjectId > 0 Then
            Dim strSQL As String
            ' The id is appended as integer text; for example, project 7 gives "... AND
            ' PROJECT_ID=7".
            strSQL = "DELETE FROM ARTICLES WHERE RETRIVED=0 AND PROJECT_ID=" & mSelectedProjectId.ToString
            Dim db As DataProvider = New DataProvider()
            db.OpenConnection()
            ' The message appears only when ExecuteNonQuery returns True, and the connection is
            ' closed after either result.
            If db.ExecuteNonQuery(strSQL) Then
                MsgBox("Unretrived articles are deleted for selected project", MsgBoxStyle.Information)
            End If
            db.CloseConnection()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim frmText As frmShowText = New frmShowText
        frmText.Info = "When to delete unretrived articles:" & vbCrLf
        frmText.Info = frmText.Info & "Delete unretrived articles if articles can not be retrived for some reason to speed up the process of article retrieval." & vbCrLf
        frmText.ShowDialog()
    End Sub
End Class
