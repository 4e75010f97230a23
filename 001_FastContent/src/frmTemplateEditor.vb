''' <summary>
''' Edits a template text file. The user picks a sitemap or article tag list with the radio buttons,
''' and the selected tag's description shows in a label. The tag can be inserted at the caret or
''' found in the text. The file path is kept in mTemplateFile, which only Open and Save As set. Save
''' and Preview do nothing until it holds a non-blank path. Reads and writes both use
''' Encoding.Default, and Preview passes the path to frmViewArticle.
''' </summary>
Public Class frmTemplateEditor
    Inherits ChildForm

    ''' <summary>
    ''' Path of the template on disk; blank means no file has been opened or saved yet.
    ''' </summary>
    Private mTemplateFile As String = ""

#Region " Windows Form Designer generated code "

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region

    Private Sub frmTemplateEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fills the combo for whichever radio button starts checked; if neither is, the combo
        ' stays empty.
        If rbSitemap.Checked Then
            FillSitemapTags()
        ElseIf rbArticle.Checked Then
            FillArticleTags()
        End If
    End Sub

    ''' <summary>
    ''' The tag lists live in TemplateTags, which Templeate Tags reads too.
    ''' </summary>
    Private Sub FillSitemapTags()
        Me.cboTags.Items.Clear()
        Me.cboTags.Items.AddRange(TemplateTags.SitemapTags)
        ' Setting index 0 raises SelectedIndexChanged, so the description label is filled right
        ' after the list loads.
        Me.cboTags.SelectedIndex = 0
    End Sub

    Private Sub FillArticleTags()
        Me.cboTags.Items.Clear()
        Me.cboTags.Items.AddRange(TemplateTags.ArticleTags)
        Me.cboTags.SelectedIndex = 0
    End Sub

    Private Sub rbSitemap_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSitemap.CheckedChanged
        ' Both buttons are re-read, so the list is refilled from whichever one is checked once the
        ' change is done.
        If rbSitemap.Checked Then
            FillSitemapTags()
        ElseIf rbArticle.Checked Then
            FillArticleTags()
        End If
    End Sub

    Private Sub cboTags_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTags.SelectedIndexChanged
        SetDescription()
    End Sub

    Private Sub SetDescription()
        Dim description As String = TemplateTags.Description(CStr(Me.cboTags.SelectedItem))
        ' When no description comes back, the label keeps the text it already had.
        If description IsNot Nothing Then Me.lblDescription.Text = description
    End Sub

    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        Dim tag As String = CStr(Me.cboTags.SelectedItem)
        ' Replaces any highlighted text with the tag, or inserts it at the caret when nothing is
        ' selected.
        Me.txtTemplate.SelectedText = tag
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Dim pos As Integer
        Dim tag As String = CStr(Me.cboTags.SelectedItem)
        ' Only the first match is found, so repeated clicks select the same place; for text
        ' "ab{X}" and tag "{X}", pos is 2 and three characters are selected.
        pos = Me.txtTemplate.Text.IndexOf(tag)
        If pos > -1 Then
            Me.txtTemplate.SelectionStart = pos
            Me.txtTemplate.SelectionLength = tag.Length
            Me.txtTemplate.Focus()
        Else
            MsgBox("Nothing found !!!", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Dim dirBr As New DirectoryBrowser()
        dirBr.Description = "Select templeate"
        dirBr.ShowFileBrowser()
        ' A blank path (the browser cancelled) loads nothing and keeps the file that is open.
        If dirBr.ReturnPath.TrimEnd.Length > 0 Then
            Me.mTemplateFile = dirBr.ReturnPath
            ' Uses the same encoding as the save methods, so text read here is written back the
            ' same way.
            Dim recReader As New IO.StreamReader(Me.mTemplateFile, System.Text.Encoding.Default)
            Me.txtTemplate.Text = recReader.ReadToEnd
            recReader.Close()
            Me.txtTemplateFile.Text = Me.mTemplateFile
        End If
        dirBr = Nothing
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' AndAlso skips the confirmation prompt entirely when no path is known.
        If Me.mTemplateFile.TrimEnd.Length > 0 AndAlso MsgBox("Save changes ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' False overwrites the file instead of appending to it.
            Dim sw As New IO.StreamWriter(Me.mTemplateFile, False, System.Text.Encoding.Default)
            sw.Write(Me.txtTemplate.Text)
            sw.Close()
            MsgBox("Changes are saved.", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub btnSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAs.Click
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            ' The new name becomes the current file, so later Save and Preview use it.
            Me.mTemplateFile = SaveFileDialog1.FileName
            Dim sw As New IO.StreamWriter(Me.mTemplateFile, False, System.Text.Encoding.Default)
            sw.Write(Me.txtTemplate.Text)
            sw.Close()

            Me.txtTemplateFile.Text = Me.mTemplateFile
            MsgBox("File is saved.", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        If Me.mTemplateFile.TrimEnd.Length > 0 Then
            Dim frmPreview As New frmViewArticle
            ' Preview reads the file on disk, so edits not yet saved are not shown.
            frmPreview.ArticleURL = Me.mTemplateFile
            frmPreview.WindowState = FormWindowState.Maximized
            frmPreview.StartPosition = FormStartPosition.CenterScreen
            frmPreview.Show()
        End If
    End Sub
End Class
