Public Class FormsConstructTests
    ' Every form of the first commit must build under Mono with its blank .resx.
    <Fact>
    Public Sub EveryFormConstructs()
        Dim failed As String = ""
        For Each name As String In Split("ChildForm frmAbout frmAdSenseCode frmBackupDatabase frmCompactRepair frmCopyTo frmCreateRSSFeed frmEditArticles frmGeneratePages frmMain frmOpenProject frmProject frmProjectMaintenance frmRegister frmRestoreDatabase frmRetriveArticles frmSearchArticles frmSearchLocal frmTemplateEditor")
            Try
                CType(Activator.CreateInstance(GetType(FastContent.frmMain).Assembly.GetType("FastContent." & name)), Form).Dispose()
            Catch ex As Exception
                failed &= name & ": " & ex.GetBaseException().Message & vbLf
            End Try
        Next
        Assert.Equal("", failed)
    End Sub
End Class
