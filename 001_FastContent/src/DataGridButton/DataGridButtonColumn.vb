Namespace DataGridButton
#Region " class DataGridCellButtonClickEventArgs "
''' <summary>
''' Carries the grid row and column of the button cell that was clicked.
''' </summary>
Public Class DataGridCellButtonClickEventArgs
    Inherits EventArgs

    Private _row, _col As Integer

    Public Sub New(ByVal row As Integer, ByVal col As Integer)
        _row = row
        _col = col
    End Sub

    Public ReadOnly Property RowIndex() As Integer
        Get
            Return _row
        End Get
    End Property

    Public ReadOnly Property ColIndex() As Integer
        Get
            Return _col
        End Get
    End Property
End Class
#End Region

#Region " class DataGridButtonColumn "
''' <summary>
''' Text column drawn as a stretched button bitmap. The column does not subscribe to grid mouse
''' events itself; the grid's MouseDown and MouseUp must be wired to HandleMouseDown and
''' HandleMouseUp.
''' </summary>
Public Class DataGridButtonColumn
    Inherits DataGridTextBoxColumn

    Public Event CellButtonClicked As DataGridCellButtonClickEventHandler

    'Member to store the reference to the buttonface image to be drawn within cells
    Private _buttonFace As Bitmap
    'Member to stpre the reference to the button face image to be drawn when the cell is presed
    Private _buttonFacePressed As Bitmap
    'Member to store the column number
    Private _columnNum As Integer
    'Member to store the row number of the button pressed
    Private _pressedRow As Integer

    'Constructor
    Public Sub New(ByVal colNum As Integer)
        'Setup column number and pressed row - pressed row is zero based
        _columnNum = colNum
        ' -1 means no button is held down. Paint compares each row against this value to pick the
        ' pressed face.
        _pressedRow = -1
        'Extract button face and pressed button face image from the executing assembly
        Try
            ' The resource names must match the embedded resources exactly. If loading fails, the
            ' error is shown, both bitmaps stay Nothing, and the column is still created.
            Dim str As IO.Stream = Me.GetType.Assembly.GetManifestResourceStream("OhipClaims.fullbuttonface.bmp")
            Me._buttonFace = New Bitmap(str)
            str = Me.GetType.Assembly.GetManifestResourceStream("OhipClaims.fullbuttonfacepressed.bmp")
            Me._buttonFacePressed = New Bitmap(str)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    'Provides functionality to draw the button in a cell at a specified row
    Private Sub DrawButton(ByVal g As Graphics, ByVal bm As Bitmap, ByVal bounds As Rectangle, ByVal row As Integer)
        ' The text is read from the grid at the column index given to the constructor, not through
        ' this column's own mapping.
        Dim dg As DataGrid = Me.DataGridTableStyle.DataGrid

        'Draw the cell contents (the row value)
        Dim text As String = dg(row, _columnNum).ToString

        'Surmise the text dimensions for the grid cell  by GDI+
        Dim textDimensions As SizeF = g.MeasureString( _
            text, _
            dg.Font, _
            bounds.Width - 4, _
            StringFormat.GenericTypographic)
        ' Centers the text horizontally. For example, a 100-pixel cell with 40-pixel text starts
        ' at Left + 30. Math.Max keeps text wider than the cell at the left edge.
        Dim textXStartPos As Integer = CInt(bounds.Left + Math.Max(0, (bounds.Width - textDimensions.Width) / 2))

        'Draw the button image by GDI+, stretching the bitmap to cover the full cell area
        g.DrawImage( _
            bm, _
            bounds, _
            0, _
            0, _
            bm.Width, _
            bm.Height, _
            GraphicsUnit.Pixel)

        'Only draw the text value if the column width and row height is greater than the text dimensions
        If textDimensions.Height < bounds.Height Then

            'Calculate the vertical starting co-ordinate for the text to be written on the button face
            Dim textYStartPos As Integer = CInt(bounds.Top + (bounds.Height - textDimensions.Height) / 2)

            'if the button is pressed place the text over 1 pixel
            If bm Is _buttonFacePressed Then textXStartPos += 1

            'Draw the cell text by GDI
            Using textBrush As New SolidBrush(dg.ForeColor)
                g.DrawString( _
                    text, _
                    dg.Font, _
                    textBrush, _
                    textXStartPos, _
                    textYStartPos)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Skipping the base Edit keeps the hosted text box from appearing, so the cell can never be
    ''' typed into.
    ''' </summary>
    Protected Overrides Sub Edit(ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal bounds As System.Drawing.Rectangle, ByVal [readOnly] As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)
        'Do Nothing...we do not want our cell to go into edit mode
    End Sub

    'Raised by the DataGrid.MouseUp event, selected by the datagrid parent (of this control)
    'for processing
    Public Sub HandleMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        'Get the current DataGrid instance
        Dim dg As DataGrid = Me.DataGridTableStyle.DataGrid

        'Calculate which cell was hit using the HitTest method of the datagrid
        Dim ht As DataGrid.HitTestInfo = dg.HitTest( _
            New Point(e.X, e.Y))

        'Test whether we are over the correct cell, the one that was pressed
        Dim hit As Boolean = (ht.Column = _columnNum And ht.Row > -1 And ht.Row = _pressedRow)
        Dim pressedRow As Integer = _pressedRow

        'Reset the pressed row
        _pressedRow = -1

        'Determine whether we have more work to do - I use the rectangle
        'as a data structure passing to the DrawButton method.
        Dim rect As Rectangle = New Rectangle(0, 0, 0, 0)
        ' Only the right-most strip of the cell counts as the button, as wide as the bitmap. For
        ' example, with the cell's right edge at 200 and a 20-pixel bitmap, only X above 180 is a
        ' hit, although the face is drawn over the whole cell.
        If hit Then
            rect = dg.GetCellBounds(ht.Row, ht.Column)
            'If we are still in the same cell, start processing the MouseUp code
            hit = (e.X > (rect.Right - Me._buttonFace.Width))
        End If


        ' The released face is drawn before the event is raised, so the cell already looks
        ' released while the handler runs.
        If hit Then

            'Get a graphics instance for drawing the button directly
            Dim g As Graphics = Graphics.FromHwnd(dg.Handle)
            'Draw the button
            Me.DrawButton(g, Me._buttonFace, rect, ht.Row)
            'Dispose the graphics instance
            g.Dispose()

            'Raise the CellButtonClicked event
            RaiseEvent CellButtonClicked(Me, New DataGridCellButtonClickEventArgs(ht.Row, ht.Column))
        ElseIf pressedRow > -1 Then
            ' Released elsewhere: the pressed cell is painted released again.
            dg.Invalidate(dg.GetCellBounds(pressedRow, _columnNum))
        End If

    End Sub

    'Raised by the DataGrid.MouseDown event, selected by the datagrid parent (of this control)
    'for processing
    Public Sub HandleMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        'Get a reference to the DataGrid instance
        Dim dg As DataGrid = Me.DataGridTableStyle.DataGrid

        'Get the cell from the MouseDown event
        Dim ht As DataGrid.HitTestInfo = dg.HitTest( _
            New Point(e.X, e.Y))

        'Test whether the cell hit is the button column cell (a bit clumsy this section)
        Dim hit As Boolean = (ht.Column = _columnNum And ht.Row > -1)

        'Determine whether we have more work to do - I use the rectangle
        'as a data structure passing to the DrawButton method.
        Dim rect As Rectangle = New Rectangle(0, 0, 0, 0)
        ' Uses the same right-edge test as HandleMouseUp, so a press and its release agree on what
        ' counts as the button.
        If hit Then
            rect = dg.GetCellBounds(ht.Row, ht.Column)
            hit = (e.X > (rect.Right - Me._buttonFace.Width))
        End If

        'If the mouse was clicked on the button
        If hit Then
            'Get a graphics instance for drawing the button directly
            Dim g As Graphics = Graphics.FromHwnd(dg.Handle)
            'Draw the button
            Me.DrawButton(g, Me._buttonFacePressed, rect, ht.Row)
            'Dispose the graphics instance
            g.Dispose()

            'Set the pressed row value
            _pressedRow = ht.Row
        End If

    End Sub

    'Provides implementation to override the standard column Paint method
    Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As System.Drawing.Brush, ByVal foreBrush As System.Drawing.Brush, ByVal alignToRight As Boolean)
        'Get a reference to the datagrid instance
        Dim dg As DataGrid = Me.DataGridTableStyle.DataGrid

        'Draw the background - this code is a little long winded but selects the appropriate colors
        'for selected/unselected rows and colums
        Dim backBrushColor As Color
        ' A cell is drawn as selected when its row is selected, or when it is the grid's current
        ' cell.
        Dim isSelected As Boolean = dg.IsSelected(rowNum)
        isSelected = isSelected Or ((dg.CurrentRowIndex = rowNum) And dg.CurrentCell.ColumnNumber = _columnNum)
        If isSelected Then backBrushColor = dg.SelectionBackColor Else backBrushColor = dg.BackColor
        Dim foreBrushColor As Color
        If isSelected Then foreBrushColor = dg.SelectionForeColor Else foreBrushColor = dg.ForeColor
        Using cellBrush As New SolidBrush(backBrushColor)
            g.FillRectangle(cellBrush, bounds)
        End Using

        'Get the cell contents
        Dim content As String = Me.GetColumnValueAtRow(source, rowNum).ToString

        'Draw the button face bitmap
        Dim bm As Bitmap
        ' Only the row recorded by HandleMouseDown gets the pressed face. HandleMouseUp resets it
        ' to -1 before redrawing.
        If Me._pressedRow = rowNum Then
            'The button is pressed
            bm = Me._buttonFacePressed
        Else
            'The button is not currently pressed
            bm = Me._buttonFace
        End If

        Me.DrawButton(g, bm, bounds, rowNum)

    End Sub

End Class
#End Region
End Namespace
