Imports System.IO

''' <summary>
''' Writes a text file of links, one line per retrieved article of the project, each pointing at
''' the page Generate Pages writes for that article, for use in link rotation scripts.
''' </summary>
Public Class frmCreateRotatingSnippets

    ''' <summary>
    ''' Must be set before the form loads, because Load reads the project and articles by this id.
    ''' </summary>
    Public Project_id As Integer

    Dim mDP As New DataProvider
    Dim dvProject As New DataView
    Dim dvArticle As New DataView
    Dim Project_name As String
    Dim FileExtension As String

    Private Sub frmCreateRotatingSnippets_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mDP.OpenConnection()
        GetProject()
        mDP.CloseConnection()
        dvArticle.Table = New Article().GetArticlesForPages(Project_id)
    End Sub

    ''' <summary>
    ''' Reads the same PROJECTS columns as Generate RSS Feed; an empty SAVE_PATH falls back to
    ''' StartupPath\Content\(project name) as there.
    ''' </summary>
    Private Sub GetProject()
        dvProject.Table = mDP.SelectFromTable("SELECT * FROM PROJECTS WHERE PROJECT_ID=" & Project_id.ToString, "Project")
        If dvProject.Count > 0 Then
            Project_name = dvProject(0)("PROJECT_NAME")
            If Not IsDBNull(dvProject(0)("EXTENSION")) Then FileExtension = dvProject(0)("EXTENSION")
            txtSavePath.Text = Application.StartupPath & "\Content\" & Project_name
            If Not IsDBNull(dvProject(0)("SAVE_PATH")) AndAlso CStr(dvProject(0)("SAVE_PATH")).TrimEnd.Length > 0 Then txtSavePath.Text = dvProject(0)("SAVE_PATH")
            If Not IsDBNull(dvProject(0)("WEBSITE_URL")) Then txtHomePageURL.Text = dvProject(0)("WEBSITE_URL")
            If Not IsDBNull(dvProject(0)("Save_Articles_In_Directory")) Then chkSaveArticlesInDirectory.Checked = (dvProject(0)("Save_Articles_In_Directory") = 1)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If txtSavePath.Text.TrimEnd.Length = 0 Then
            MsgBox("Please select the save directory !!!", MsgBoxStyle.Exclamation)
            Return
        End If
        Try
            ' The Uri is built only to check the address, as Generate RSS Feed does.
            Dim ur1 As New System.Uri(txtHomePageURL.Text)
        Catch ex As Exception
            MsgBox("Invalid URL address !!!", MsgBoxStyle.Exclamation)
            Return
        End Try
        If dvArticle.Count = 0 Then
            MsgBox("There is no articles in this project !!!", MsgBoxStyle.Exclamation)
            Return
        End If
        StatusBarPanel1.Text = "Links for rotation are created file: " & WriteLinks()
        MsgBox(StatusBarPanel1.Text, MsgBoxStyle.Information)
        ProgressBar1.Value = 0
    End Sub

    ''' <summary>
    ''' Writes one "&lt;A HREF="url"&gt;headline&lt;/A&gt;" line per article, in page order, to
    ''' (project name)_links.txt in the save folder and returns that file's path. Links are built
    ''' as Generate RSS Feed builds them: in directory mode the link is the folder, with no
    ''' extension.
    ''' </summary>
    Public Function WriteLinks() As String
        If Not Directory.Exists(txtSavePath.Text) Then Directory.CreateDirectory(txtSavePath.Text)
        Dim FileName As String = txtSavePath.Text & "/" & Project_name.TrimEnd.Replace(" ", "_") & "_links.txt"
        Dim fw As New StreamWriter(FileName, False, System.Text.Encoding.Default)
        Dim url As String
        Dim i As Integer
        ' TitleToFileName cuts names to this length, as Generate Pages sets it.
        frmGeneratePages.mMaxFileNameLength = 60
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = dvArticle.Count
        For i = 0 To dvArticle.Count - 1
            ProgressBar1.PerformStep()
            url = txtHomePageURL.Text & "/" & frmGeneratePages.TitleToFileName(dvArticle(i)("HEADLINE"))
            If Not chkSaveArticlesInDirectory.Checked Then url = url & FileExtension
            fw.WriteLine("<A HREF=""" & url & """>" & dvArticle(i)("HEADLINE") & "</A>")
        Next
        fw.Close()
        Return FileName
    End Function

    Private Sub btnSelSavePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelSavePath.Click
        Dim FolderBrowser As New DirectoryBrowser()
        FolderBrowser.Description = "Select save path"
        FolderBrowser.ShowFolderBrowser()
        txtSavePath.Text = FolderBrowser.ReturnPath
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
