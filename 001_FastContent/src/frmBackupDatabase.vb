''' <summary>
''' Copies the application's Access database, DB\FastContent.MDB under the startup folder, into a
''' folder the user picks, overwriting any FastContent.MDB already there. The browse button fills
''' the save-path text box from a directory browser, and the backup button reads that box and copies
''' only if the folder exists.
''' </summary>
Public Class frmBackupDatabase

    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub btnSelIndexTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelIndexTemp.Click
        Dim dirB As New DirectoryBrowser

        With dirB
            .Description = "Select Directory"
            .ShowFolderBrowser()
            txtSavePath.Text = .ReturnPath
        End With
        dirB = Nothing
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Trailing spaces are ignored, so a path made only of spaces counts as empty.
        If txtSavePath.Text.TrimEnd.Length = 0 Then
            MsgBox("Please select save path !!!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' The button stays disabled while the copy runs and is enabled again whichever branch is
        ' taken.
        Button1.Enabled = False
        If IO.Directory.Exists(txtSavePath.Text.TrimEnd) Then
            Dim src As String = Application.StartupPath & "\DB\FastContent.MDB"
            Dim dest As String = txtSavePath.Text & "\FastContent.MDB"
            ' A copy that fails, e.g. on a locked or read-only file, is reported and the button
            ' works again.
            Try
                IO.File.Copy(src, dest, True)
                MsgBox("Backup created.", MsgBoxStyle.Information)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        Else
            MsgBox("Please select save path !!!", MsgBoxStyle.Exclamation)
        End If
        Button1.Enabled = True
    End Sub
End Class
