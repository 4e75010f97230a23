Public Class frmAdSenseCode
    Inherits ChildForm

    Dim mProject_id As Integer
    Dim dvAdSenseCode As New DataView
    Dim mDP As New DataProvider

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Set this before the form is shown, because Load reads it to pick the row and Save writes it
    ''' as the key; left unset it stays 0.
    ''' </summary>
    Public Property Project_id() As Integer
        Get
            Return mProject_id
        End Get
        Set(ByVal Value As Integer)
            mProject_id = Value
        End Set
    End Property

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmAdSenseCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'load the adsense code of this project from the database.
        Dim lcSql As String = "SELECT * FROM AdSenseCode WHERE PROJECT_ID=" & _
            mProject_id.ToString
        mDP.OpenConnection()
        dvAdSenseCode.Table = mDP.SelectFromTable(lcSql, "AdSenseCode")
        'if there are no entries in adsensecode table, dv will return zero as the count.
        If dvAdSenseCode.Count > 0 Then
            ' Only the first matching row is shown, even if the project has several.
            txtAdUnit1.Text = dvAdSenseCode(0)("ADUNIT1")
            txtAdUnit2.Text = dvAdSenseCode(0)("ADUNIT2")
            txtAdUnit3.Text = dvAdSenseCode(0)("ADUNIT3")
            txtSearchCode.Text = dvAdSenseCode(0)("SEARCHCODE")
        Else
            MsgBox("Enter your AdSense Code here", MsgBoxStyle.Information)
        End If
    End Sub

    '--------------save adsense code in the database-----------
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Me.SaveAdsenseCode Then
            MsgBox("AdSense code is saved", MsgBoxStyle.Information)
        Else
            MsgBox("ERROR", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Function SaveAdsenseCode() As Boolean
        Dim lcSql As String
        ' The view is filled in Load; after the first insert it gets a row too, so later saves update.
        If dvAdSenseCode.Count = 0 Then 'this will return zero if record is not found in the table  
            lcSql = "INSERT INTO AdSenseCode(PROJECT_ID,ADUNIT1,ADUNIT2,ADUNIT3,SEARCHCODE) VALUES("
            lcSql &= Me.mProject_id.ToString & ","
            ' Trailing spaces and line breaks are dropped, and each single quote is doubled so the
            ' text stays inside the SQL literal, e.g. It's becomes 'It''s'.
            lcSql &= "'" & txtAdUnit1.Text.TrimEnd.Replace("'", "''") & "',"
            lcSql &= "'" & txtAdUnit2.Text.TrimEnd.Replace("'", "''") & "',"
            lcSql &= "'" & txtAdUnit3.Text.TrimEnd.Replace("'", "''") & "',"
            lcSql &= "'" & txtSearchCode.Text.TrimEnd.Replace("'", "''") & "')" ' here searchcode is added 
            If mDP.ExecuteNonQuery(lcSql) Then
                dvAdSenseCode.Table.Rows.Add(dvAdSenseCode.Table.NewRow())
                Return True
            Else
                Return False
            End If
        Else
            lcSql = "UPDATE AdSenseCode SET "
            lcSql &= "ADUNIT1='" & txtAdUnit1.Text.TrimEnd.Replace("'", "''") & "',"
            lcSql &= "ADUNIT2='" & txtAdUnit2.Text.TrimEnd.Replace("'", "''") & "',"
            lcSql &= "ADUNIT3='" & txtAdUnit3.Text.TrimEnd.Replace("'", "''") & "',"
            ' Every row with this project id gets the same four values.
            lcSql &= "SEARCHCODE='" & txtSearchCode.Text.TrimEnd.Replace("'", "''") & "' WHERE PROJECT_ID=" & Me.mProject_id.ToString
            If mDP.ExecuteNonQuery(lcSql) Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

End Class
