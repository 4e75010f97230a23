''' <summary>
''' Lets a user browse, edit, add, delete, copy, sort, search and re-rank the articles of one
''' project. Load fills a DataView from the Article object and binds it to the grid. BindData copies
''' the row at mCurrentIndex into the edit boxes, and navigation, Go To and tab changes move that
''' index and rebind. Saves and deletes build SQL text and run it through the Article object or a
''' DataProvider; on success they mirror the change into the view, lifting AllowNew, AllowEdit or
''' AllowDelete only around that change. The AddArticle flag decides whether Save inserts or updates
''' and whether Delete merely cancels, and ranking moves stay in the view until SaveRankings writes
''' every row back.
''' </summary>
Public Class frmEditArticles
    Inherits ChildForm
    ''' <summary>
    ''' Project whose articles Load reads. It is also written into new rows and used for the demo
    ''' article count, so it must be set before the form loads.
    ''' </summary>
    Dim mProject_id As Integer
    Dim mArticles As Article
    ''' <summary>
    ''' Every position in this form, mCurrentIndex and the grid row index alike, counts rows in this
    ''' view's current sort order, so changing Sort changes which article a position means.
    ''' </summary>
    Dim dvArticle As New DataView
    ''' <summary>
    ''' Position in dvArticle of the article shown in the edit boxes; save, delete, copy and
    ''' view-source all act on the row at this position.
    ''' </summary>
    Dim mCurrentIndex As Integer
    ''' <summary>
    ''' True from Add New until a successful insert or any navigation. While it is set, btnSave
    ''' inserts instead of updating and btnDelete discards the blank entry instead of deleting.
    ''' </summary>
    Dim AddArticle As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property Project_id() As Integer
        Get
            Return mProject_id
        End Get
        Set(ByVal Value As Integer)
            mProject_id = Value
        End Set
    End Property

    ''' <summary>
    ''' When False, btnAddNew counts the project's stored articles before allowing a new one.
    ''' </summary>
    Dim mLicOk As Boolean
    Public Property LicOk() As Boolean
        Get
            Return mLicOk
        End Get
        Set(ByVal Value As Boolean)
            mLicOk = Value
        End Set
    End Property
    Private Sub frmEditArticles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        
        cboFindFields.SelectedIndex = 0
        cboSortFields.SelectedIndex = 0

        mArticles = New Article
        mArticles.Project_id = mProject_id
        ' The view starts read-only so the grid cannot change rows; each save method opens the one
        ' permission it needs and closes it again.
        dvArticle.Table = mArticles.GetArticlesForPagesDateDesc(Project_id)
        dvArticle.AllowEdit = False
        dvArticle.AllowNew = False
        dvArticle.AllowDelete = False

        'Create a DataGridTableStyle object for ContentDataGrid
        dgArticles.TableStyles.Clear()
        ' CreateTableStyle reads dvArticle.Table.TableName, so the table must be assigned before
        ' this call.
        dgArticles.TableStyles.Add(CreateTableStyle)
        dgArticles.DataSource = dvArticle
        ' With no articles the edit boxes keep their designer contents and mCurrentIndex keeps its
        ' default of 0.
        If dvArticle.Count > 0 Then
            mCurrentIndex = 0
            BindData(mCurrentIndex)
        End If
    End Sub
    ''' <summary>
    ''' Copies the row at index into the edit boxes, turning each DBNull into an empty string, and
    ''' records index as the current position. An index outside 0 to Count-1, such as -1 from an
    ''' empty grid, clears the five text boxes but leaves the date picker and mCurrentIndex
    ''' unchanged.
    ''' </summary>
    Private Sub BindData(ByVal index As Integer)
        If index > -1 And index < dvArticle.Count Then

            If Not IsDBNull(dvArticle.Item(index)("Headline")) Then
                txtTitle.Text = CStr(dvArticle.Item(index)("Headline"))
            Else
                txtTitle.Text = ""
            End If

            If Not IsDBNull(dvArticle.Item(index)("Author")) Then
                txtAuthor.Text = CStr(dvArticle.Item(index)("Author"))
            Else
                txtAuthor.Text = ""
            End If

            If Not IsDBNull(dvArticle.Item(index)("custom_HEADLINE")) Then
                txtCustomTitle.Text = CStr(dvArticle.Item(index)("custom_HEADLINE"))
            Else
                txtCustomTitle.Text = ""
            End If

            If Not IsDBNull(dvArticle.Item(index)("custom_teXT")) Then
                txtCustomText.Text = CStr(dvArticle.Item(index)("custom_text"))
            Else
                txtCustomText.Text = ""
            End If

            ' A null date is not cleared, so the picker keeps the previously shown article's date.
            If Not IsDBNull(dvArticle.Item(index)("Article_Date")) Then
                dtpRetrived.Value = CDate(dvArticle.Item(index)("Article_Date"))
            End If
            ' The checkbox decides whether the box receives the text with tags blanked by
            ' RemoveHTML or the raw stored markup.
            If chkRemoveHtml.Checked Then
                If Not IsDBNull(dvArticle.Item(index)("Article_text")) Then
                    txtArticle.Text = RemoveHTML(CStr(dvArticle.Item(index)("Article_text")))
                Else
                    txtArticle.Text = ""
                End If
            Else
                If Not IsDBNull(dvArticle.Item(index)("Article_text")) Then
                    txtArticle.Text = CStr(dvArticle.Item(index)("Article_text"))
                Else
                    txtArticle.Text = ""
                End If
            End If

            ' Updated only on a successful bind, so a bad Go To index keeps the previous position.
            mCurrentIndex = index
        Else
            txtTitle.Text = ""
            txtAuthor.Text = ""
            txtArticle.Text = ""
            txtCustomTitle.Text = ""
            txtCustomText.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Walks the text one character at a time and writes a space for every character from a '&lt;'
    ''' through the next '&gt;', so the result has the same length as the input. For "a&lt;b&gt;c",
    ''' 'a' is kept, '&lt;', 'b' and '&gt;' each become a space, and 'c' is kept, giving "a   c". A
    ''' '&gt;' with no open tag is kept, and an unclosed '&lt;' blanks the rest of the text. On
    ''' empty input the loop never runs and the return variable is never assigned.
    ''' </summary>
    Private Function RemoveHTML(ByVal article As String) As String
        Dim i As Integer
        Dim open As Boolean = False

        For i = 0 To article.Length - 1
            If article.Substring(i, 1) = "<" Then
                open = True
            End If
            If Not open Then
                RemoveHTML &= article.Substring(i, 1)
            Else
                RemoveHTML &= " "
            End If
            If article.Substring(i, 1) = ">" Then
                open = False
            End If
        Next
    End Function

    ''' <summary>
    ''' Moving away abandons an unsaved new article; the index stops at 0.
    ''' </summary>
    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        AddArticle = False
        If mCurrentIndex > 0 Then
            mCurrentIndex -= 1
            BindData(mCurrentIndex)
            ' Refreshes the browser only if the Preview tab is showing.
            ShowPreview()

        End If
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        AddArticle = False
        ' Stops at the last row, so with one article Next does nothing.
        If mCurrentIndex < dvArticle.Count - 1 Then
            mCurrentIndex += 1
            BindData(mCurrentIndex)
            ShowPreview()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the text from the view row, not from the box, so toggling the checkbox replaces any
    ''' unsaved edits to the article text.
    ''' </summary>
    Private Sub chkRemoveHtml_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRemoveHtml.CheckedChanged
        If dvArticle.Count > 0 Then
            If chkRemoveHtml.Checked Then
                txtArticle.Text = RemoveHTML(CStr(dvArticle.Item(mCurrentIndex)("Article_text")))
            Else
                txtArticle.Text = CStr(dvArticle.Item(mCurrentIndex)("Article_text"))
            End If
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Runs only when adding or when at least one article exists. Title, author and text must
        ' each hold something besides trailing spaces, so "  " fails the check, while the custom
        ' fields may be empty.
        If AddArticle Or dvArticle.Count > 0 Then
            If txtTitle.Text.TrimEnd.Length = 0 Then
                MsgBox("Enter Article Title", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            If txtAuthor.Text.TrimEnd.Length = 0 Then
                MsgBox("Enter Article Author", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            If txtArticle.Text.TrimEnd.Length = 0 Then
                MsgBox("Enter Article Text", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            If AddArticle Then
                SaveNewArticle()
            Else
                SaveChanges()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Takes the next ranking from mArticles and inserts the new article with that ranking,
    ''' WEBARTICLE_ID 0 and RETRIVED 1. On success it appends the same values to the view and
    ''' selects that row. Text values are trimmed at the end and their single quotes doubled to fit
    ''' inside quoted SQL literals, so O'Brien is written as 'O''Brien'.
    ''' </summary>
    Private Sub SaveNewArticle()
        Dim ranking As Integer
        ranking = CInt(mArticles.GetNextRanking(mProject_id))
        Dim sSQL As String = "INSERT INTO ARTICLES (PROJECT_ID,HEADLINE,AUTHOR,ARTICLE_TEXT,custom_HEADLINE,CUSTOM_TEXT,RANKING,ARTICLE_DATE,WEBARTICLE_ID,RETRIVED) VALUES("
        sSQL = sSQL & mProject_id.ToString & ","
        sSQL = sSQL & "'" & txtTitle.Text.TrimEnd.Replace("'", "''") & "',"
        sSQL = sSQL & "'" & txtAuthor.Text.TrimEnd.Replace("'", "''") & "',"
        sSQL = sSQL & "'" & txtArticle.Text.TrimEnd.Replace("'", "''") & "',"
        sSQL = sSQL & "'" & txtCustomTitle.Text.TrimEnd.Replace("'", "''") & "',"
        sSQL = sSQL & "'" & txtCustomText.Text.TrimEnd.Replace("'", "''") & "',"
        sSQL = sSQL & ranking.ToString & ","
        ' The date is written as the picker's short date string in quotes.
        sSQL = sSQL & "'" & dtpRetrived.Value.ToShortDateString & "',0,1)"

        If mArticles.Insert(sSQL) Then
            ' AllowNew is lifted only for this AddNew and lowered again after the row is bound.
            dvArticle.AllowNew = True
            Dim rowArticle As DataRowView = dvArticle.AddNew
            rowArticle.BeginEdit()
            rowArticle.Item("Headline") = txtTitle.Text
            rowArticle.Item("Author") = txtAuthor.Text
            rowArticle.Item("Article_text") = txtArticle.Text
            rowArticle.Item("custom_HEADLINE") = txtCustomTitle.Text
            rowArticle.Item("custom_text") = txtCustomText.Text
            rowArticle.Item("ARTICLE_DATE") = dtpRetrived.Value
            rowArticle.Item("WEBARTICLE_ID") = 0
            rowArticle.Item("RETRIVED") = 1
            ' The new key is read from mArticles.Article_id after Insert returned True.
            rowArticle.Item("ARTICLE_ID") = mArticles.Article_id
            rowArticle.Item("RANKING") = ranking
            rowArticle.EndEdit()
            AddArticle = False
            MsgBox("New article is saved.", MsgBoxStyle.Information)
            ' The row just added sits last in the view unless the view is sorted; then it is
            ' looked up from the end.
            mCurrentIndex = dvArticle.Count - 1
            While dvArticle.Item(mCurrentIndex).Row IsNot rowArticle.Row
                mCurrentIndex -= 1
            End While
            BindData(mCurrentIndex)
            dvArticle.AllowNew = False
        Else
            MsgBox("Error", MsgBoxStyle.Critical)
        End If
    End Sub
    ''' <summary>
    ''' Writes the edit boxes back to the database row whose ARTICLE_ID matches the current view
    ''' row, then copies the same values into that view row. RANKING is not part of this update;
    ''' ranking changes reach the database only through SaveRankings.
    ''' </summary>
    Private Sub SaveChanges()
        If dvArticle.Count > 0 Then
            Dim sSQL As String = "UPDATE ARTICLES SET HEADLINE='" & txtTitle.Text.TrimEnd.Replace("'", "''") & "',"
            sSQL = sSQL & "AUTHOR='" & txtAuthor.Text.TrimEnd.Replace("'", "''") & "',"
            sSQL = sSQL & "Article_text='" & txtArticle.Text.TrimEnd.Replace("'", "''") & "',"
            sSQL = sSQL & "custom_HEADLINE='" & txtCustomTitle.Text.TrimEnd.Replace("'", "''") & "',"
            sSQL = sSQL & "CUSTOM_TEXT='" & txtCustomText.Text.TrimEnd.Replace("'", "''") & "',"
            sSQL = sSQL & "ARTICLE_DATE='" & dtpRetrived.Value.ToShortDateString & "'"
            sSQL = sSQL & " Where Article_ID=" & CStr(dvArticle.Item(mCurrentIndex)("ARTICLE_ID"))
            If mArticles.Update(sSQL) Then
                ' Edits are opened on the view only for this copy and closed again afterwards.
                dvArticle.AllowEdit = True
                dvArticle.Item(mCurrentIndex).BeginEdit()
                dvArticle.Item(mCurrentIndex)("Headline") = txtTitle.Text
                dvArticle.Item(mCurrentIndex)("Author") = txtAuthor.Text
                dvArticle.Item(mCurrentIndex)("Article_text") = txtArticle.Text
                dvArticle.Item(mCurrentIndex)("custom_HEADLINE") = txtCustomTitle.Text
                dvArticle.Item(mCurrentIndex)("CUSTOM_text") = txtCustomText.Text
                dvArticle.Item(mCurrentIndex)("ARTICLE_DATE") = dtpRetrived.Value
                dvArticle.Item(mCurrentIndex).EndEdit()
                dvArticle.AllowEdit = False
                MsgBox("Changes are saved.", MsgBoxStyle.Information)
            Else
                MsgBox("Error", MsgBoxStyle.Critical)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The user types a 1-based position, defaulting to 1, which maps to view row i-1, so entering
    ''' 3 shows row index 2. Text that CInt cannot convert, including the empty string InputBox
    ''' returns on Cancel, raises an exception that is caught and shown. A number out of range just
    ''' clears the boxes through BindData.
    ''' </summary>
    Private Sub btnGoTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoTo.Click
        AddArticle = False
        Try
            Dim i As Integer = CInt(InputBox("Enter index", Application.ProductName, 1))
            BindData(i - 1)
            ShowPreview()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' In add mode the button cancels: rebinding mCurrentIndex brings back the article shown before
    ''' Add New was pressed.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If AddArticle Then
            BindData(mCurrentIndex)
            AddArticle = False
        Else
            DeleteArticle()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the current article from the database by ARTICLE_ID, then removes its row from the
    ''' view and shows a neighbour. The position moves back one, except at 0, where it stays and so
    ''' shows the row that followed. Deleting the only article leaves Count at 0, and BindData then
    ''' clears the boxes. When the delete fails, nothing is shown and the view is unchanged.
    ''' </summary>
    Private Sub DeleteArticle()
        If dvArticle.Count > 0 Then
            Dim sSQL As String = "DELETE FROM ARTICLES Where Article_ID=" & CStr(dvArticle.Item(mCurrentIndex)("ARTICLE_ID"))
            If mArticles.Update(sSQL) Then
                dvArticle.AllowDelete = True
                dvArticle.Item(mCurrentIndex).Delete()
                dvArticle.AllowDelete = False
                If mCurrentIndex > 0 Then
                    mCurrentIndex -= 1
                Else
                    mCurrentIndex = 0
                End If
                MsgBox("Article is deleted.", MsgBoxStyle.Information)
                BindData(mCurrentIndex)
            End If
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' When mLicOk is False, the project's stored articles are counted first and the add is refused
    ''' when the count is above 20. With exactly 20 the count is not above 20, so one more is still
    ''' allowed.
    ''' </summary>
    Private Sub btnAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
        If mLicOk = False Then
            Dim sSQL As String = "SELECT COUNT(*) FROM ARTICLES WHERE PROJECT_ID=" & mProject_id.ToString
            Dim db As New DataProvider
            db.OpenConnection()
            If db.ExecuteScalar(sSQL) > 20 Then
                MsgBox("In demo version only 20 articles per project can be retrived or added !!!", MsgBoxStyle.Exclamation)
                MsgBox("This project allready contain more than 20 articles selected/retrived !!!", MsgBoxStyle.Exclamation)
                db.CloseConnection()
                Exit Sub
            Else
                db.CloseConnection()
            End If
        End If

        AddNewArticle()

    End Sub
    ''' <summary>
    ''' Blanks the edit boxes and sets the date to today but leaves mCurrentIndex alone, which is
    ''' what lets Delete restore the previous article.
    ''' </summary>
    Private Sub AddNewArticle()
        txtTitle.Text = ""
        txtAuthor.Text = ""
        txtArticle.Text = ""
        txtCustomTitle.Text = ""
        txtCustomText.Text = ""
        ' Converting through the short date string drops the time of day.
        dtpRetrived.Value = CDate(Date.Now.ToShortDateString)
        AddArticle = True
        TabControl1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Clicking a tab refreshes the preview; ShowPreview itself does nothing unless the Preview tab
    ''' is selected.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        ShowPreview()

    End Sub
    ''' <summary>
    ''' Wraps the current text in HTML and BODY tags and writes it to preview.htm in the startup
    ''' folder, with FileMode.Create overwriting any earlier file. It then points the browser
    ''' control at that file. The tab is recognised by its caption, so renaming the tab stops the
    ''' preview.
    ''' </summary>
    Private Sub ShowPreview()
        If TabControl1.SelectedTab.Text = "Preview" Then
            Dim prevFileName As String = Application.StartupPath & "/preview.htm"
            Dim swPreviewFile As New System.IO.StreamWriter(New System.IO.FileStream(prevFileName, System.IO.FileMode.Create))
            swPreviewFile.Write("<HTML><BODY>")
            swPreviewFile.Write(txtArticle.Text)
            swPreviewFile.Write("</BODY></HTML>")
            swPreviewFile.Close()
            AxWebBrowser1.Navigate(prevFileName)

        End If
    End Sub

    ''' <summary>
    ''' Each formatting button assigns SelectedText its own value plus a tag pair, so the selection
    ''' is kept and the empty pair lands right after it. Selecting "hi" and pressing Bold gives
    ''' "hi&lt;B&gt;&lt;/B&gt;", and with nothing selected the tags go in at the caret. Focus then
    ''' returns to the text box.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'BOLD
        txtArticle.SelectedText &= "<B></B>"
        txtArticle.Focus()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'H1
        txtArticle.SelectedText &= "<H1></H1>"
        txtArticle.Focus()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        'H2       
        txtArticle.SelectedText &= "<H2></H2>"
        txtArticle.Focus()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        'ITALIC
        txtArticle.SelectedText &= "<I></I>"
        txtArticle.Focus()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        'UNDERLINE
        txtArticle.SelectedText &= "<U></U>"
        txtArticle.Focus()
    End Sub

    ''' <summary>
    ''' Inserts a single line-break tag, which has no closing part.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        'BREAK LINE
        txtArticle.SelectedText &= "<BR>"
        txtArticle.Focus()
    End Sub

    ''' <summary>
    ''' Inserts a link whose address and text are left for the user to finish.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        'HREF
        txtArticle.SelectedText &= "<a href=""http://www.""></a>"
        txtArticle.Focus()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        'IMG
        txtArticle.SelectedText &= "<img src="""">"
        txtArticle.Focus()
    End Sub

    ''' <summary>
    ''' Copies the current article into the project chosen in frmCopyTo, unless that project already
    ''' has an article with the same WEBARTICLE_ID. The copy takes the values in the edit boxes,
    ''' unsaved edits included, gets its date from the database's DATE() instead of the picker, and
    ''' is given no RANKING.
    ''' </summary>
    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        ' With no article there is none to copy.
        If dvArticle.Count = 0 Then Exit Sub
        Dim frm As New frmCopyTo
        If frm.ShowDialog = DialogResult.OK Then
            Dim selectedId As Integer = frm.SelectedProjectId
            Dim sSQL As String
            Dim db As New DataProvider
            db.OpenConnection()
            Dim checkSQL As String = "SELECT 1 FROM ARTICLES WHERE WEBARTICLE_ID=" & dvArticle.Item(mCurrentIndex)("WEBARTICLE_ID") & " AND PROJECT_ID=" & selectedId.ToString
            ' Any result other than 1 counts as no match. Articles added on this form carry
            ' WEBARTICLE_ID 0, so copying one is refused whenever the target project already holds
            ' any article with ID 0.
            If db.ExecuteScalar(checkSQL) <> 1 Then

                sSQL = "INSERT INTO ARTICLES (PROJECT_ID,HEADLINE,CUSTOM_HEADLINE,CUSTOM_TEXT,AUTHOR,ARTICLE_TEXT,ARTICLE_DATE,WEBARTICLE_ID,RETRIVED) VALUES("
                sSQL = sSQL & selectedId.ToString & ","
                sSQL = sSQL & "'" & txtTitle.Text.TrimEnd.Replace("'", "''") & "',"
                sSQL = sSQL & "'" & txtCustomTitle.Text.TrimEnd.Replace("'", "''") & "',"
                sSQL = sSQL & "'" & txtCustomText.Text.TrimEnd.Replace("'", "''") & "',"
                sSQL = sSQL & "'" & txtAuthor.Text.TrimEnd.Replace("'", "''") & "',"
                sSQL = sSQL & "'" & txtArticle.Text.TrimEnd.Replace("'", "''") & "',"
                sSQL = sSQL & "DATE(),"
                sSQL = sSQL & dvArticle.Item(mCurrentIndex)("WEBARTICLE_ID") & ",1)"
                If db.ExecuteNonQuery(sSQL) Then
                    MsgBox("Article is copied.", MsgBoxStyle.Information)

                Else
                    MsgBox("Error", MsgBoxStyle.Exclamation)
                End If
                db.CloseConnection()
            Else
                MsgBox("Selected project already contains this article !!!", MsgBoxStyle.Exclamation)
                db.CloseConnection()
            End If
        End If
        ' The dialog is disposed whatever was chosen.
        frm.Dispose()
    End Sub

    Private Sub btnViewSourceArticle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewSourceArticle.Click
        If dvArticle.Table Is Nothing Then Exit Sub
        ' An article added here has no source address to show.
        If dvArticle.Count > 0 AndAlso Not IsDBNull(dvArticle.Item(mCurrentIndex)("article_url")) Then
            Dim frm As New frmViewArticle
            ' The search stores the complete address, site prefix included.
            frm.ArticleURL = CStr(dvArticle.Item(mCurrentIndex)("article_url"))
            ' The viewer opens non-modally and maximised, so editing can continue while it is
            ' open.
            frm.WindowState = FormWindowState.Maximized
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()

        End If
    End Sub

    ''' <summary>
    ''' Builds the grid layout. The style applies because its MappingName equals the table name, and
    ''' only the four read-only columns defined here are shown, whatever else the table holds. Each
    ''' column MappingName must match a column of the table loaded in Load.
    ''' </summary>
    Private Function CreateTableStyle() As DataGridTableStyle
        Dim tsContent As New DataGridTableStyle
        tsContent.MappingName = dvArticle.Table.TableName

        Dim tbID As New DataGridTextBoxColumn
        tbID.MappingName = "ARTICLE_ID"
        tbID.HeaderText = "ARTICLE_ID"
        tbID.ReadOnly = True
        tbID.Width = 90
        tsContent.GridColumnStyles.Add(tbID)

        Dim tbTitle As New DataGridTextBoxColumn
        tbTitle.MappingName = "HEADLINE"
        tbTitle.HeaderText = "Title"
        tbTitle.ReadOnly = True
        tbTitle.Width = 400
        tsContent.GridColumnStyles.Add(tbTitle)

        Dim tbAuthor As New DataGridTextBoxColumn
        tbAuthor.MappingName = "AUTHOR"
        tbAuthor.HeaderText = "Author"
        tbAuthor.ReadOnly = True
        tbAuthor.Width = 90
        tsContent.GridColumnStyles.Add(tbAuthor)

        Dim tbRanking As New DataGridTextBoxColumn
        tbRanking.MappingName = "Ranking"
        tbRanking.HeaderText = "Ranking"
        tbRanking.ReadOnly = True
        tbRanking.Width = 80
        tsContent.GridColumnStyles.Add(tbRanking)

        tsContent.RowHeadersVisible = True
        tsContent.SelectionBackColor = Color.Yellow
        tsContent.SelectionForeColor = Color.Black


        Return tsContent

    End Function

    ''' <summary>
    ''' Sets the view's sort from the chosen field and direction, so TITLE with Descending gives
    ''' "HEADLINE DESC". If neither radio button is checked, sAsc stays Nothing and the field alone
    ''' is used. Re-sorting renumbers positions, so mCurrentIndex then names whatever row sits there
    ''' in the new order.
    ''' </summary>
    Private Sub btnSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort.Click
        Dim sAsc As String
        If rbAsc.Checked Then
            sAsc = " ASC"
        ElseIf rbDesc.Checked Then
            sAsc = " DESC"
        End If
        Dim sSortFields As String
        If Convert.ToString(cboSortFields.SelectedItem) = "TITLE" Then
            sSortFields = "HEADLINE"
        ElseIf Convert.ToString(cboSortFields.SelectedItem) = "AUTHOR" Then
            sSortFields = "AUTHOR"
        ElseIf Convert.ToString(cboSortFields.SelectedItem) = "RANKING" Then
            sSortFields = "RANKING"
        End If
        dvArticle.Sort = sSortFields & sAsc

    End Sub

    ''' <summary>
    ''' Selects in the grid the first row whose chosen field, converted to text, equals the search
    ''' text exactly; searching ARTICLE ID for "42" finds the row whose id is 42. Only the grid's
    ''' current row moves, and mCurrentIndex follows when the Edit Article tab is next opened.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Dim sFields As String
        If Convert.ToString(cboFindFields.SelectedItem) = "ARTICLE ID" Then
            sFields = "ARTICLE_ID"
        ElseIf Convert.ToString(cboFindFields.SelectedItem) = "TITLE" Then
            sFields = "HEADLINE"
        ElseIf Convert.ToString(cboFindFields.SelectedItem) = "AUTHOR" Then
            sFields = "AUTHOR"
        End If
        Dim i As Integer
        Dim sValue As String = txtFindValue.Text
        For i = 0 To dvArticle.Count - 1
            ' Compared as text: an id or a missing value never fails the comparison.
            If Convert.ToString(dvArticle.Item(i).Item(sFields)) = sValue Then
                dgArticles.UnSelect(dgArticles.CurrentRowIndex)
                dgArticles.CurrentRowIndex = i
                dgArticles.Select(i)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Keeps the grid cursor and the edit boxes in step. Opening Edit Article binds the grid's
    ''' current row, and returning to Articles drops add mode and moves the grid cursor back to
    ''' mCurrentIndex. Tabs are matched by caption text.
    ''' </summary>
    Private Sub MainTab_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainTab.SelectedIndexChanged
        If MainTab.SelectedTab.Text = "Edit Article" Then
            mCurrentIndex = dgArticles.CurrentRowIndex
            BindData(mCurrentIndex)
        ElseIf MainTab.SelectedTab.Text = "Articles" Then
            AddArticle = False
            dgArticles.UnSelect(dgArticles.CurrentRowIndex)
            dgArticles.CurrentRowIndex = mCurrentIndex
            dgArticles.Select(mCurrentIndex)
        End If
    End Sub

    ''' <summary>
    ''' Moves the grid's current article up one place by swapping its RANKING with the row above.
    ''' The view must be sorted by ranking ascending so that the row above holds the next lower
    ''' rank. With rows ranked 3 and 5 at positions 1 and 2, selecting position 2 gives it 3 and the
    ''' other row 5, and the cursor moves to position 1. The change lives only in the view until
    ''' Save Rankings is pressed.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If dvArticle.Sort.ToUpper <> "RANKING ASC" And dvArticle.Sort.ToUpper <> "[RANKING]" Then
            MsgBox("Articles must be sorted by RANKING ASCENDING first", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        dvArticle.AllowEdit = True
        Dim iCurrent As Integer = dgArticles.CurrentRowIndex
        Dim iPrevious As Integer = iCurrent - 1
        If iCurrent > 0 Then
            ' Both old rankings are read before either row is written, so the swap does not depend
            ' on the first write.
            Dim nSelectedRanking As Integer = CInt(dvArticle.Item(iCurrent)("RANKING"))
            Dim nPreviousRanking As Integer = CInt(dvArticle.Item(iPrevious)("RANKING"))
            dvArticle.Item(iCurrent).BeginEdit()
            dvArticle.Item(iCurrent)("RANKING") = nPreviousRanking
            dvArticle.Item(iPrevious).BeginEdit()
            dvArticle.Item(iPrevious)("RANKING") = nSelectedRanking
            dvArticle.Item(iCurrent).EndEdit()
            dvArticle.Item(iPrevious).EndEdit()
            dgArticles.CurrentRowIndex = iPrevious


        End If
        ' The view is locked again whether or not a swap happened, including when the top row was
        ' selected.
        dvArticle.AllowEdit = False

    End Sub

    ''' <summary>
    ''' Mirror of the move-up handler: swaps RANKING with the row below and moves the cursor down,
    ''' doing nothing on the last row.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        If dvArticle.Sort.ToUpper <> "RANKING ASC" And dvArticle.Sort.ToUpper <> "[RANKING]" Then
            MsgBox("Articles must be sorted by RANKING ASCENDING first", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        dvArticle.AllowEdit = True
        Dim iCurrent As Integer = dgArticles.CurrentRowIndex
        Dim iNext As Integer = iCurrent + 1
        If iCurrent < dvArticle.Count - 1 Then

            Dim nSelectedRanking As Integer = CInt(dvArticle.Item(iCurrent)("RANKING"))
            Dim nNextRanking As Integer = CInt(dvArticle.Item(iNext)("RANKING"))
            dvArticle.Item(iCurrent).BeginEdit()
            dvArticle.Item(iCurrent)("RANKING") = nNextRanking
            dvArticle.Item(iNext).BeginEdit()
            dvArticle.Item(iNext)("RANKING") = nSelectedRanking
            dvArticle.Item(iCurrent).EndEdit()
            dvArticle.Item(iNext).EndEdit()
            dgArticles.CurrentRowIndex = iNext

        End If
        dvArticle.AllowEdit = False
    End Sub

    Private Sub btnAboutRatings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAboutRatings.Click
        Dim frm As New frmShowText
        frm.Info = "About articles ranking:" & vbCrLf
        frm.Info &= "Ranking is used to decide where articles will be published on generated pages." & vbCr & vbLf
        frm.Info &= "Top ranked articles are published first in generated index." & vbCr & vbLf
        frm.Info &= "Also similar articles can be grouped together by ranking them near each other." & vbCr & vbLf


        frm.StartPosition = FormStartPosition.CenterParent
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Shows the wait cursor while the rankings are written, since that issues one statement per
    ''' article.
    ''' </summary>
    Private Sub btnSaveRatings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveRatings.Click
        Me.Cursor = Cursors.WaitCursor()
        SaveRankings()
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Writes the RANKING of every row in the view back by ARTICLE_ID, whether it changed or not,
    ''' so 30 articles mean 30 UPDATE statements. A failure shows a message for that row, and the
    ''' loop continues with the rest.
    ''' </summary>
    Private Sub SaveRankings()
        If dvArticle.Count > 0 Then

            For i As Integer = 0 To dvArticle.Count - 1
                Dim sSQL As String = "UPDATE ARTICLES SET RANKING=" & CStr(dvArticle.Item(i)("RANKING"))
                sSQL = sSQL & " Where Article_ID=" & CStr(dvArticle.Item(i)("ARTICLE_ID"))
                If mArticles.Update(sSQL) = False Then
                    MsgBox("Error, can not save updated rankings to database !!!", MsgBoxStyle.Critical)
                End If
            Next
        End If
    End Sub
End Class
