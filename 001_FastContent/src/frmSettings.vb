''' <summary>
''' Shows and saves the Google API key (AppSettings.GOOGLEKEY) that searches and retrievals read.
''' </summary>
Public Class frmSettings

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Reads AppSettings the way the search and retrieve forms do.
    ''' </summary>
    Private Function ReadSettings() As DataView
        Dim dp As New DataProvider
        Dim dv As New DataView
        dp.OpenConnection()
        dv.Table = dp.SelectFromTable("SELECT * FROM AppSettings", "AppSettings")
        dp.CloseConnection()
        Return dv
    End Function

    Private Sub frmSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dv As DataView = ReadSettings()
        If dv.Count > 0 Then
            If Not IsDBNull(dv(0)("GOOGLEKEY")) Then txtGoogleKey.Text = dv(0)("GOOGLEKEY")
        End If
    End Sub

    ' Updates the settings row, or inserts one when the table is still empty.
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim sql As String = "INSERT INTO AppSettings (GOOGLEKEY) VALUES (?)"
        If ReadSettings().Count > 0 Then sql = "UPDATE AppSettings SET GOOGLEKEY = ?"
        Dim dp As New DataProvider
        dp.OpenConnection()
        If dp.ExecuteNonQuery(sql, txtGoogleKey.Text) Then DialogResult = DialogResult.OK
        dp.CloseConnection()
    End Sub
End Class
