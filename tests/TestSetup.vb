Imports System.Reflection

' Forms built on two threads at once crash Mono's drawing, so the test classes run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the modal dialogs a job opens while a test drives it, as the user would: a message box
''' gets the button named Answer (else it is closed), the exception dialog is closed, and any other
''' dialog goes to OnDialog (else it is closed). Shown keeps each one's text, in order. OffThread
''' names each dialog shown, and each watched control repainted, from a thread other than its form's.
''' </summary>
Friend Class Dialogs
    Implements IDisposable
    Private WithEvents mTimer As New Timer With {.Interval = 50}
    Public Answer As String = "OK"
    Public OnDialog As Action(Of Form)
    Public Shown As New List(Of String)
    Public OffThread As New Concurrent.ConcurrentQueue(Of String)

    Public Sub New()
        mTimer.Start()
    End Sub

    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
        For Each frm As Form In Application.OpenForms
            If Not frm.Modal OrElse Not frm.Visible Then Continue For
            If frm.InvokeRequired Then OffThread.Enqueue(frm.Text)
            If TypeOf frm Is FastContent.frmShowException Then
                Shown.Add("Exception: " & CType(frm, FastContent.frmShowException).exep.Message)
                frm.Close()
            ElseIf frm.GetType().Name = "MessageBoxForm" Then
                Shown.Add(CStr(frm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)))
                Dim buttons() As Control = frm.Controls.Cast(Of Control).Where(Function(c) c.Text = Answer).ToArray()
                If buttons.Length > 0 Then CType(buttons(0), Button).PerformClick() Else frm.Close()
            Else
                Shown.Add(frm.Name)
                If OnDialog IsNot Nothing Then OnDialog(frm) Else frm.Close()
            End If
            Exit For
        Next
    End Sub

    ' Lets this thread go on with its messages until done holds, for at most a minute.
    Public Shared Sub PumpUntil(ByVal done As Func(Of Boolean))
        Dim until As Date = Date.Now.AddSeconds(60)
        While Not done() AndAlso Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ' Watches a shown window and its controls for changes made from another thread.
    Public Sub Watch(ByVal c As Control)
        For Each child As Control In c.Controls
            Watch(child)
        Next
        AddHandler c.Invalidated, Sub() If c.InvokeRequired Then OffThread.Enqueue(c.Name)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Dispose()
    End Sub
End Class
