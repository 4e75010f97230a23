''' <summary>
''' The navigator of an open project. Choosing an entry sets SelectedValue and raises
''' SelectionChanged; frmMain opens the window that belongs to the entry.
''' </summary>
Public Class SwitchBoard

    Public Event SelectionChanged()

    Private mSelectedValue As String
    Public Property SelectedValue() As String
        Get
            Return mSelectedValue
        End Get
        Set(ByVal Value As String)
            mSelectedValue = Value
        End Set
    End Property

    Private Sub lstEntries_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstEntries.Click
        If lstEntries.SelectedItem Is Nothing Then Exit Sub
        mSelectedValue = CStr(lstEntries.SelectedItem)
        RaiseEvent SelectionChanged()
    End Sub
End Class
