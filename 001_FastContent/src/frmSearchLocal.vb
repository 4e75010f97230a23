''' <summary>
''' Searches the local ARTICLES table for a keyword, shows the matches in a grid with a Copy
''' checkbox on each row, and copies the checked articles into a project chosen in a dialog. Load
''' opens the shared connection and Closing closes it. btnStart_Click fills dvArticles through that
''' connection and builds the grid style, and the check, uncheck and clear buttons edit that same
''' table. The copy runs on a background thread with its own DataProvider, reads dvArticles and
''' toProject_Id from the form's fields, and sends status text and button changes through
''' OnFormThread. A search must run first, since the copy only walks the rows dvArticles holds.
''' </summary>
Public Class frmSearchLocal
    Inherits FastContent.ChildForm

    ''' <summary>
    ''' The connection is opened in Load and closed in Closing. The search uses it.
    ''' </summary>
    Dim mDP As New DataProvider
    ''' <summary>
    ''' The view bound to the grid. Each search gives it a new Table, and the copy thread reads its
    ''' rows.
    ''' </summary>
    Dim dvArticles As New DataView
    ''' <summary>
    ''' Target project for the copy, set from the dialog just before the copy thread starts.
    ''' </summary>
    Dim toProject_Id As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        btnStart.Enabled = False
        ' Each single quote in the keyword is doubled so it stays inside the literal, so O'Neil
        ' becomes O''Neil. With %...% on both sides, the keyword matches anywhere in the article
        ' text.
        Dim sSQL As String = "SELECT ARTICLES.* FROM ARTICLES where ARTICLE_TEXT LIKE '%" & txtKeyword.Text.Replace("'", "''") & "%'"

        dvArticles.Table = mDP.SelectFromTable(sSQL, "ARTICLES")

        ' COPY exists only in the client table. Its values start as DBNull until CheckAll runs,
        ' which is why CopyArticles tests for DBNull.
        dvArticles.Table.Columns.Add(New DataColumn("COPY", Type.GetType("System.Boolean")))

        ' These settings block adding and deleting rows through the grid. Button4 still empties
        ' the list through the table itself.
        dvArticles.AllowDelete = False
        dvArticles.AllowNew = False

        'create tablestyle    
        DataGrid1.TableStyles.Clear()
        ' The style is built after the Table is assigned, because its MappingName is taken from
        ' the table's name.
        DataGrid1.TableStyles.Add(CreateTableStyle)
        DataGrid1.DataSource = dvArticles
        ' When nothing matches, CheckAll is skipped and no row is preselected.
        If dvArticles.Count > 0 Then
            CheckAll()
            CType(DataGrid1.TableStyles(0).GridColumnStyles("COPY"), DataGridCheckBoxColumn).DropEdit()
            DataGrid1.Focus()
            ' Column 3 is Copy (ARTICLE_ID 0, HEADLINE 1, AUTHOR 2, COPY 3), so focus lands on the
            ' first row's checkbox.
            DataGrid1.CurrentCell = New DataGridCell(0, 3)
        End If

        btnStart.Enabled = True
    End Sub

    Private Sub frmSearchLocal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This connection serves every search and is closed in frmSearchLocal_Closing.
        mDP.OpenConnection()
        ' As in Search for Articles: under Mono a grid with no data source throws on losing the focus.
        DataGrid1.DataSource = New DataTable
    End Sub

    Private Sub frmSearchLocal_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        mDP.CloseConnection()
    End Sub

    ''' <summary>
    ''' Builds four column styles in a fixed order that btnStart_Click depends on. Each MappingName
    ''' must match a column of the search result or the added COPY column.
    ''' </summary>
    Private Function CreateTableStyle() As DataGridTableStyle

        'generates a DataGridTableStyle object
        Dim tsTable As New DataGridTableStyle
        Dim tcColumn As DataGridTextBoxColumn
        Dim bcColumn As DataGridBoolColumn

        ''
        '' Set properties for DataGrid  
        ''
        tsTable.MappingName = dvArticles.Table.TableName

        ''
        '' Define a column for ID  
        ''
        tcColumn = New DataGridTextBoxColumn
        With tcColumn
            .MappingName = "ARTICLE_ID"
            .HeaderText = "ARTICLE_ID"
            .ReadOnly = True
            ' A width of 0 keeps the ID column in the style but hides it from view.
            .Width = 0
        End With
        tsTable.GridColumnStyles.Add(tcColumn)

        ''
        '' Define a column for Headline  
        ''
        tcColumn = New DataGridTextBoxColumn
        With tcColumn
            .MappingName = "HEADLINE"
            .HeaderText = "Title"
            .ReadOnly = True
            .Width = 450
        End With
        tsTable.GridColumnStyles.Add(tcColumn)

        ''
        '' Define a column for Author  
        ''
        tcColumn = New DataGridTextBoxColumn
        With tcColumn
            .MappingName = "AUTHOR"
            .HeaderText = "Author"
            .ReadOnly = True
            .Width = 145
        End With
        tsTable.GridColumnStyles.Add(tcColumn)

        ''
        '' Define a column for Copy  
        ''
        bcColumn = New DataGridCheckBoxColumn
        With bcColumn
            .MappingName = "COPY"
            .HeaderText = "Copy"
            ' With AllowNull set to False, clicking the checkbox toggles only between true and
            ' false.
            .AllowNull = False
            .Width = 55
        End With
        tsTable.GridColumnStyles.Add(bcColumn)

        ''
        '' Set the appearance for selected rows  
        ''
        tsTable.RowHeadersVisible = True
        tsTable.SelectionBackColor = Color.Yellow
        tsTable.SelectionForeColor = Color.Black

        Return tsTable
    End Function

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Dim f As New frmCopyTo
        ' The copy starts only when the dialog returns OK, and the dialog is disposed either way.
        If f.ShowDialog() = DialogResult.OK Then
            toProject_Id = f.SelectedProjectId
            ' toProject_Id is assigned before the thread starts, because CopyArticles reads it
            ' instead of taking a parameter. The list stays as it is until the copy ends.
            btnStart.Enabled = False
            Button4.Enabled = False
            btnCopy.Enabled = False
            Dim t As New Threading.Thread(AddressOf CopyArticles)
            t.Start()
        End If
        f.Dispose()
    End Sub
    Private Sub CopyArticles()
        Dim sSQL As String
        Dim sTEST As String
        Dim i As Integer
        ' The copy has its own connection, which closing the window leaves open until it ends.
        Dim db As New DataProvider
        db.OpenConnection()
        ' Rows are read through the view by index. Rows whose COPY is DBNull or False are skipped.
        For i = 0 To dvArticles.Count - 1
            If Not IsDBNull(dvArticles.Item(i)("COPY")) Then
                If dvArticles.Item(i)("COPY") = True Then
                    ' The duplicate test compares the trimmed headline within the target project.
                    ' Any result other than 1 counts as absent, and the article is copied.
                    sTEST = "SELECT 1 FROM ARTICLES WHERE HEADLINE='" & CType(dvArticles.Item(i)("HEADLINE"), String).TrimEnd.Replace("'", "''") & "' AND PROJECT_ID=" & toProject_Id.ToString()
                    If db.ExecuteScalar(sTEST) <> 1 Then
                        ' This status text, like every control change on this thread, goes through
                        ' OnFormThread.
                        OnFormThread(Sub() StatusBarPanel1.Text = "Copying article : " & CType(dvArticles.Item(i)("HEADLINE"), String))
                        ' The values follow the column list in order. Missing custom fields become
                        ' empty strings, ARTICLE_DATE comes from DATE(), and RETRIVED is always 1.
                        sSQL = "INSERT INTO ARTICLES (PROJECT_ID,HEADLINE,CUSTOM_HEADLINE,CUSTOM_TEXT,AUTHOR,ARTICLE_TEXT,ARTICLE_DATE,WEBARTICLE_ID,RETRIVED,PUBLISHED_DATE) VALUES("
                        sSQL &= toProject_Id.ToString() & ","
                        sSQL &= "'" & CType(dvArticles.Item(i)("HEADLINE"), String).Replace("'", "''") & "',"

                        If Not IsDBNull(dvArticles.Item(i)("CUSTOM_HEADLINE")) Then
                            sSQL &= "'" & CType(dvArticles.Item(i)("CUSTOM_HEADLINE"), String).Replace("'", "''") & "',"
                        Else
                            sSQL &= "'',"
                        End If

                        If Not IsDBNull(dvArticles.Item(i)("CUSTOM_TEXT")) Then
                            sSQL &= "'" & CType(dvArticles.Item(i)("CUSTOM_TEXT"), String).Replace("'", "''") & "',"
                        Else
                            sSQL &= "'',"
                        End If
                        sSQL &= "'" & CType(dvArticles.Item(i)("AUTHOR"), String).Replace("'", "''") & "',"
                        sSQL &= "'" & CType(dvArticles.Item(i)("ARTICLE_TEXT"), String).Replace("'", "''") & "',"
                        sSQL &= "DATE(),"
                        ' WEBARTICLE_ID is added without quotes, so it goes in as a number, while
                        ' PUBLISHED_DATE goes in as quoted text.
                        sSQL = sSQL & dvArticles.Item(i)("WEBARTICLE_ID") & ",1,'" & CType(dvArticles.Item(i)("PUBLISHED_DATE"), String).Replace("'", "''") & "')"

                        ' A failed insert shows a message and the loop moves on to the next row.
                        If db.ExecuteNonQuery(sSQL) = False Then
                            OnFormThread(Sub() MsgBox("Error", MsgBoxStyle.Exclamation))
                        End If

                    Else
                        OnFormThread(Sub() StatusBarPanel1.Text = "Project already contain article : " & CType(dvArticles.Item(i)("HEADLINE"), String))
                    End If
                End If
            End If
        Next i
        ' The copy's connection is closed before the form is told the copy has finished.
        db.CloseConnection()
        ' Re-enables the buttons that btnCopy_Click disabled, so the list can be replaced or
        ' cleared again.
        OnFormThread(Sub()
                         btnStart.Enabled = True
                         Button4.Enabled = True
                         btnCopy.Enabled = True
                     End Sub)
        OnFormThread(Sub()
                         StatusBarPanel1.Text = "Copying finished."
                         MsgBox("Copying finished.", MsgBoxStyle.Information)
                     End Sub)


    End Sub

    ''' <summary>
    ''' Sets COPY on every row of the table directly, and the bound grid then shows the change. With
    ''' no search yet, the Table is Nothing and the method does nothing.
    ''' </summary>
    Private Sub CheckAll()
        If dvArticles.Table Is Nothing Then Exit Sub
        If dvArticles.Table.Rows.Count > 0 Then
            Dim r As DataRow
            For Each r In dvArticles.Table.Rows
                r.BeginEdit()
                r.Item("COPY") = True
                r.EndEdit()
            Next r
        End If

    End Sub
    ''' <summary>
    ''' Sets COPY to False rather than DBNull, so these rows pass the null test in CopyArticles but
    ''' fail the True test.
    ''' </summary>
    Private Sub UncheckAll()
        If dvArticles.Table Is Nothing Then Exit Sub
        If dvArticles.Table.Rows.Count > 0 Then
            Dim r As DataRow
            For Each r In dvArticles.Table.Rows
                r.BeginEdit()
                r.Item("COPY") = False
                r.EndEdit()
            Next r
        End If
    End Sub

    Private Sub btnCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckAll.Click
        CheckAll()
    End Sub

    Private Sub btnUncheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUncheckAll.Click
        UncheckAll()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        If MsgBox("Clear list ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If dvArticles.Table Is Nothing Then Exit Sub
            ' Clearing the rows through the table works even though the view has AllowDelete set
            ' to False.
            dvArticles.Table.Rows.Clear()
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Selects the whole current row so it shows in the yellow selection colour. CurrentRowIndex is
    ''' -1 when there is no current row.
    ''' </summary>
    Private Sub DataGrid1_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.CurrentCellChanged
        If DataGrid1.CurrentRowIndex > -1 Then
            DataGrid1.Select(DataGrid1.CurrentRowIndex)
        End If
    End Sub

End Class
