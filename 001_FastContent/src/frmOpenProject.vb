' Lists the saved projects from Project.GetAll in a list box bound through a DataView, and lets
' the user open, delete or rename the selected one. Opening hands the chosen id and name to the
' MDI parent frmMain and closes the form. Delete and rename first call the shared mProject, and
' only change the DataView row when that call returns True. The buttons that need a selection are
' disabled whenever the view is empty, both on load and after a delete.
Option Strict Off
Option Explicit On 

Imports System.Data

Public Class frmOpenProject
    Inherits FastContent.ChildForm

    Dim mProject As Project
    Private dvProjects As New DataView

    Private Sub frmOpenProject_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mProject = New Project
        ' Wrapping GetAll's table in a DataView lets rows be removed or edited in place, and the
        ' bound list box follows without reloading.
        dvProjects.Table = mProject.GetAll

        lstProjects.DataSource = dvProjects
        lstProjects.DisplayMember = "PROJECT_NAME"
        lstProjects.ValueMember = "PROJECT_ID"

        If dvProjects.Count = 0 Then
            btnOpen.Enabled = False
            btnOpen2.Enabled = False
            btnDelete.Enabled = False
            btnRename.Enabled = False
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        OpenProject()
    End Sub

    Private Sub lstProjects_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstProjects.DoubleClick
        ' Routing the double-click through PerformClick sends it down the same path as the Open
        ' button, and it does nothing while that button is disabled.
        btnOpen.PerformClick()
    End Sub

    Private Sub OpenProject()
        Dim md As frmMain = CType(MdiParent, FastContent.frmMain)
        md.ActiveProjectId = lstProjects.SelectedValue
        ' The name is read from the view row at the list's SelectedIndex, which relies on the list
        ' and the view sharing the same row order.
        md.ActiveProject = dvProjects.Item(lstProjects.SelectedIndex)("PROJECT_NAME")
        Me.Close()
    End Sub

    Private Sub DeleteProject()

        If MsgBox("Are you sure you want to delete project >> " & dvProjects.Item(lstProjects.SelectedIndex)("PROJECT_NAME") _
                  & ", all articles retrieved for this project will be also deleted!!!", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' Delete is called on the shared mProject, so its Project_id is set from the selected
            ' row first.
            mProject.Project_id = dvProjects.Item(lstProjects.SelectedIndex)("PROJECT_ID")
            If mProject.Delete Then
                ' Removing the row from the view also drops it from the bound list, and the count
                ' check below then catches an emptied list.
                dvProjects.Item(lstProjects.SelectedIndex).Delete()
                If dvProjects.Count = 0 Then
                    btnOpen.Enabled = False
                    btnOpen2.Enabled = False
                    btnDelete.Enabled = False
                    btnRename.Enabled = False
                End If
            End If
        End If
    End Sub

    Private Sub RenameProject()
        mProject.Name = InputBox("Enter new name for selected project")
        ' An empty or whitespace-only reply, including the empty string InputBox returns on
        ' Cancel, leaves the project unchanged.
        If mProject.Name.TrimEnd.Length = 0 Then
            Exit Sub
        End If
        mProject.Project_id = dvProjects.Item(lstProjects.SelectedIndex)("PROJECT_ID")

        If Not mProject.IsUniqueName Then
            MsgBox("Project with this name already exists !!!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If mProject.Update Then
            ' The view row is edited only after Update succeeds, so the list never shows a name
            ' that was not saved.
            dvProjects.Item(lstProjects.SelectedIndex).BeginEdit()
            dvProjects.Item(lstProjects.SelectedIndex)("PROJECT_NAME") = mProject.Name
            dvProjects.Item(lstProjects.SelectedIndex).EndEdit()
        End If
    End Sub

    Private Sub btnOpen2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen2.Click
        OpenProject()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        DeleteProject()
    End Sub

    Private Sub btnRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRename.Click
        RenameProject()
    End Sub
End Class
