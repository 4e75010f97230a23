''' <summary>
''' Settings: the Google key goes through DataProvider into AppSettings, where searches and
''' retrievals read it.
''' </summary>
Public Class SettingsTests
    <Fact>
    Public Sub SettingsKeepsTheGoogleKeyInOneRow()
        ' The first save inserts the row into the empty table, the second updates it.
        For Each key As String In New String() {"FIRST-KEY", "SECOND-KEY"}
            Dim frm As New FastContent.frmSettings
            frm.Show()
            frm.Controls("txtGoogleKey").Text = key
            CType(frm.Controls("btnSave"), Button).PerformClick()
            frm.Close()
        Next
        Dim dp As New FastContent.DataProvider
        dp.OpenConnection()
        Dim rows As DataTable = dp.SelectFromTable("SELECT * FROM AppSettings", "AppSettings")
        dp.CloseConnection()
        Assert.Equal(1, rows.Rows.Count)
        Assert.Equal("SECOND-KEY", rows.Rows(0)("GOOGLEKEY"))
        Dim again As New FastContent.frmSettings
        again.Show()
        Assert.Equal("SECOND-KEY", again.Controls("txtGoogleKey").Text)
        again.Close()
    End Sub
End Class
