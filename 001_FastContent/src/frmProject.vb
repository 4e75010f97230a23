' Creates a project from the name typed in txtProject_Name, rejecting blank or duplicate names. On
' a successful insert it makes the new project the active one on the MDI parent frmMain and closes
' the form.
Option Strict Off
Option Explicit On 
Public Class frmProject
    Inherits FastContent.ChildForm

    Dim mProject As Project

    Private Sub frmProject_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' TrimEnd reduces a whitespace-only name to length zero, so such input falls through to
        ' the warning below.
        If txtProject_Name.Text.TrimEnd.Length > 0 Then

            mProject = New Project

            mProject.Name = txtProject_Name.Text

            If Not mProject.IsUniqueName Then
                MsgBox("Project with this name already exists !!!", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            If mProject.Insert Then
                Dim md As frmMain = CType(MdiParent, FastContent.frmMain)
                md.ActiveProject = mProject.Name
                ' The new id is taken from GetMaxId after the insert, which assumes the inserted
                ' row holds the highest id.
                md.ActiveProjectId = mProject.GetMaxId
                Me.Close()
            End If

        Else
            MsgBox("Please enter valid project name !!!", MsgBoxStyle.Exclamation)
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
