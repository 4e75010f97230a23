Public Class CustomDateTimePicker
    Inherits DateTimePicker

    ''' <summary>
    ''' Passes key messages straight to ProcessKeyEventArgs, so the parent's ProcessKeyPreview never
    ''' sees them.
    ''' </summary>
    Protected Overrides Function ProcessKeyMessage(ByRef m As System.Windows.Forms.Message) As Boolean
        'Allows use to control default method handling of fontframe key messages
        Return Me.ProcessKeyEventArgs(m)
    End Function

End Class
