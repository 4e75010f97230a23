' Replaces the grid's own edit text box with an upper-casing text box and a "..." button laid over
' the cell being edited. Edit places both controls over the base text box, hides that box, copies
' its text across and hooks the grid's Scroll event. Typing in the overlay marks the column as
' editing, and leaving it or Commit writes the overlay text to the current row. Clicking the
' button raises ColumnButtonClick and sets a flag, so the next change to the base text box's text
' is copied into the overlay. The text box class drops every key-up message.
Imports System.Windows.Forms
Imports System.Drawing

Public Class DataGridTextBoxButtonColumn
    Inherits DataGridTextBoxColumn

    Private _source As CurrencyManager = Nothing
    Private _rowNum As Integer
    Private _isEditing As Boolean
    Private _Updating As Boolean
    ''' <summary>
    ''' Set by a button click and cleared by Update once the base text box's text has been copied
    ''' into the overlay.
    ''' </summary>
    Private ButtonClicked As Boolean
    ''' <summary>
    ''' True while the pointer is over the overlay or the button; TBLeave reads it together with the
    ''' left mouse button state.
    ''' </summary>
    Private MouseOver As Boolean
    Public Shared _RowCount As Integer
    Public TB As New NoKeyUpTextBox
    Public myButton As New System.Windows.Forms.Button

    Public Event TextBoxLeave()
    Public Event ColumnButtonClick()

    Public Sub New()
        _RowCount = -1
        AddHandler Me.myButton.Click, AddressOf ButtonClick
        AddHandler Me.myButton.Leave, AddressOf TBLeave

        myButton.Text = "..."
        TB.Visible = False
        myButton.Visible = False
        AddHandler TextBox.TextChanged, AddressOf Update
        AddHandler TB.Enter, AddressOf TBEnter
        AddHandler TB.Leave, AddressOf TBLeave
        AddHandler TB.TextChanged, AddressOf TBChange
        AddHandler TB.MouseLeave, AddressOf MouseOut
        AddHandler TB.MouseEnter, AddressOf MouseIn
        AddHandler myButton.MouseEnter, AddressOf MouseIn
        AddHandler myButton.MouseLeave, AddressOf MouseOut


    End Sub

    ''' <summary>
    ''' The base text box stays hidden during an edit, so its text changes matter only straight
    ''' after a button click; the text is then copied into the overlay once.
    ''' </summary>
    Public Sub Update(ByVal sender As Object, ByVal e As EventArgs)
        If ButtonClicked Then
            ButtonClicked = False
            TB.Text = TextBox.Text
        End If
    End Sub

    Private Sub MouseOut(ByVal sender As Object, ByVal e As EventArgs)
        MouseOver = False
    End Sub
    Private Sub MouseIn(ByVal sender As Object, ByVal e As EventArgs)
        MouseOver = True
    End Sub

    Private Sub ButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        TB.Show()
        ButtonClicked = True
        RaiseEvent ColumnButtonClick()

    End Sub

    Private Sub TBChange(ByVal sender As Object, ByVal e As EventArgs)
        ' Edit sets _Updating while it loads the starting text, so that load is not counted as a
        ' user edit and does not start column editing.
        If _Updating Then Return
        _isEditing = True
        MyBase.ColumnStartedEditing(CType(sender, Control))
    End Sub

    Private Sub TBEnter(ByVal sender As Object, ByVal e As EventArgs)
        TB.Focus()
    End Sub

    Private Sub TBLeave(ByVal sender As Object, ByVal e As EventArgs)
        ' A left press over the overlay or the button means focus is only moving between these two
        ' controls, so the editor stays open and nothing is saved.
        If Control.MouseButtons = MouseButtons.Left AndAlso MouseOver Then
            Exit Sub
        End If

        If Me._isEditing Then
            Me.SetColumnValueAtRow(Me._source, Me._rowNum, TB.Text)
            Me._isEditing = False
            Me.Invalidate()
        End If
        TB.Hide()
        myButton.Hide()

        ' Undoes the Scroll hook that Edit adds, once the overlay has been hidden.
        RemoveHandler Me.DataGridTableStyle.DataGrid.Scroll, AddressOf Me.HandleScroll
    End Sub
    Private Sub HandleScroll(ByVal sender As Object, ByVal e As EventArgs)
        If TB.Visible = True Then 'Hide textbox if we scroll
            TB.Hide()
            myButton.Hide()
        End If
    End Sub

    Protected Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)


        MyBase.Edit(source, rowNum, bounds, [readOnly], instantText, cellIsVisible)

        Me._rowNum = rowNum
        Me._source = source

        TB.Visible = False
        TB.BorderStyle = BorderStyle.Fixed3D
        ' Taking the base text box's parent, size and position makes the overlay cover the cell
        ' exactly where the grid placed its own editor.
        TB.Parent = Me.TextBox.Parent
        TB.Height = Me.TextBox.Height
        TB.Width = Me.TextBox.Width
        TB.BorderStyle = BorderStyle.None


        TB.Top = Me.TextBox.Top
        TB.Left = Me.TextBox.Left
        Me._Updating = True
        TB.Text = Me.TextBox.Text
        TB.Visible = True
        Me._Updating = False

        Me.TextBox.Visible = False
        AddHandler Me.DataGridTableStyle.DataGrid.Scroll, AddressOf Me.HandleScroll
        TB.BringToFront()
        TB.Focus()


        myButton.Font = TextBox.Font
        myButton.TextAlign = ContentAlignment.MiddleCenter
        myButton.Visible = False
        myButton.Parent = TextBox.Parent
        myButton.BackColor = SystemColors.Control
        myButton.Top = TextBox.Top - 2
        myButton.Height = TB.Height + 2
        myButton.Width = 22
        ' Right-aligns the button in the cell: a text box at Left 100 with Width 80 puts the
        ' 22-pixel button at Left 158, and the button starts 2 pixels above the overlay.
        myButton.Left = TextBox.Left + TextBox.Width - myButton.Width
        myButton.BringToFront()
        myButton.Visible = True
        TB.Visible = True
        TB.Focus()
    End Sub


    ''' <summary>
    ''' The overlay text is written only if the user typed since the last save; the base commit then
    ''' runs, and True is returned whatever it reports.
    ''' </summary>
    Protected Overloads Overrides Function Commit(ByVal dataSource As CurrencyManager, ByVal rowNum As Integer) As Boolean

        If Me._isEditing Then
            Me._isEditing = False
            Me.SetColumnValueAtRow(dataSource, rowNum, TB.Text)
        End If

        MyBase.Commit(dataSource, rowNum)
        Return True

    End Function

    Protected Overrides Sub ConcedeFocus()
        MyBase.ConcedeFocus()
    End Sub

End Class

Public Class NoKeyUpTextBox
    Inherits System.Windows.Forms.TextBox

    ''' <summary>
    ''' Windows message number for a key release.
    ''' </summary>
    Private WM_KEYUP As Integer = &H101

    Public Sub New()
        Me.Multiline = True
        Me.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        'Swallow key up messages
        If m.Msg = WM_KEYUP Then
            Return
        End If
        MyBase.WndProc(m)
    End Sub
End Class
