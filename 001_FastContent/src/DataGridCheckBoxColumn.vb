''' <summary>
''' A DataGridBoolColumn whose pending edit can be dropped. Under Mono the column starts as if row 0
''' were being edited with an unticked state, and stores and draws that state once the current cell
''' moves onto the column.
''' </summary>
Public Class DataGridCheckBoxColumn
    Inherits DataGridBoolColumn

    ''' <summary>
    ''' Drops row 0's pending edit, so its stored value is kept. Called once the grid is bound to rows.
    ''' </summary>
    Public Sub DropEdit()
        Abort(0)
    End Sub
End Class
