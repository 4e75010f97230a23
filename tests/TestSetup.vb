' Forms built on two threads at once crash Mono's drawing, so the test classes run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Closes the exception dialog that Logger shows for a logged error, as the user would, so that
''' error paths run unattended; tells how many it closed.
''' </summary>
Friend Class ExceptionDialogs
    Implements IDisposable
    Private WithEvents mTimer As New Timer With {.Interval = 50}
    Public Closed As Integer

    Public Sub New()
        mTimer.Start()
    End Sub

    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is FastContent.frmShowException Then
                frm.Close()
                Closed += 1
                Exit For
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Dispose()
    End Sub
End Class
