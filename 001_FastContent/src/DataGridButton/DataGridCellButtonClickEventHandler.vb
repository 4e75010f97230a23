Namespace DataGridButton
'Button Clicked Event Handler Delegate
Public Delegate Sub DataGridCellButtonClickEventHandler(ByVal sender As Object, ByVal e As DataGridCellButtonClickEventArgs)
End Namespace
