''' <summary>
''' Lists the tags Generate Pages replaces in each template type, with what each becomes.
''' </summary>
Public Class frmTempleateTags

    Private Sub frmTempleateTags_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillTags(lvSitemapTags, TemplateTags.SitemapTags)
        FillTags(lvArticleTags, TemplateTags.ArticleTags)
    End Sub

    Private Sub FillTags(ByVal lv As ListView, ByVal tags() As String)
        Dim tag As String
        For Each tag In tags
            lv.Items.Add(New ListViewItem(New String() {tag, TemplateTags.Description(tag)}))
        Next
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
