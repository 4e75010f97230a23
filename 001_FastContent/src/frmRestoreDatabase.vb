' Restores the database by copying a user-chosen MDB file over DB\FastContent.MDB in the
' application's startup folder. The browse button fills the path box. The restore button checks
' that the path is present and ends in MDB, disables itself during the copy and reports the
' result.
Imports System.IO

Public Class frmRestoreDatabase

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnSelIndexTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelIndexTemp.Click
        Dim dirbr As New DirectoryBrowser

        dirbr.Description = "Select File"
        ' The chosen file's path is read from ReturnPath into the text box.
        dirbr.ShowFileBrowser()
        Me.txtSourcePath.Text = dirbr.ReturnPath
        dirbr = Nothing

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Me.txtSourcePath.Text.TrimEnd.Length = 0 Then
            MsgBox("Please select database file !!!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The shortest path accepted here has 5 characters, such as "x.mdb".
        If Me.txtSourcePath.Text.TrimEnd.Length < 5 Then
            MsgBox("Please select database MDB file !!!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Only the last three characters are compared, without regard to case: "backup.mdb"
        ' passes, while "data.accdb" ends in "cdb" and is rejected.
        If Not (Me.txtSourcePath.Text.TrimEnd.Substring(Me.txtSourcePath.Text.TrimEnd.Length - 3, 3).ToUpper = "MDB") Then
            MsgBox("Please select database MDB file !!!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Me.Button1.Enabled = False

        If File.Exists(Me.txtSourcePath.Text.TrimEnd) Then
            Dim sDest As String
            Dim sSource As String

            sSource = Me.txtSourcePath.Text
            sDest = Application.StartupPath & "\DB\FastContent.MDB"
            ' A copy that fails, e.g. on a locked database, is reported and the button works again.
            Try
                ' Passing True overwrites the current database file.
                System.IO.File.Copy(sSource, sDest, True)
                MsgBox("Restore finished.Please Validate database (from Utilities menu) to ensure that database has correct structure !!!", MsgBoxStyle.Information)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        Else
            MsgBox("Please select database file !!!", MsgBoxStyle.Exclamation)
        End If

        ' The button is enabled again on every path after the checks, including when the file is
        ' not found.
        Me.Button1.Enabled = True

    End Sub
End Class
