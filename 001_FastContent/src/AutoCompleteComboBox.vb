''' <summary>
''' A combo box that chooses items by typed prefix instead of free editing. OnKeyPress adds each
''' typed character to a buffer and selects the first item that starts with the buffer. Characters
''' with no match are dropped. KeyDown swallows every key except Up and Down. KeyUp treats Left or
''' Backspace as removing the last matched character. The buffer is discarded whenever the caret is
''' no longer where the last match left it.
''' </summary>
Public Class AutoCompleteComboBox
    Inherits System.Windows.Forms.ComboBox

#Region " Class Functions "
    Sub New()
        MyBase.New()
        mAllowFreeText = False
    End Sub

#End Region

#Region " Variables "
    ''' <summary>
    ''' Characters typed so far that still match the start of some item.
    ''' </summary>
    Private mText As String
    ''' <summary>
    ''' Caret position after the last match or backspace; a mismatch with SelectionStart means the
    ''' caret was moved elsewhere.
    ''' </summary>
    Private mLastPosition As Integer
    Private mAllowFreeText As Boolean
    Private mFreeTextStart As Integer
    Private mFreeTextLength As Integer
    Public Property AllowFreeText() As Boolean
        Get
            Return mAllowFreeText
        End Get
        Set(ByVal Value As Boolean)
            mAllowFreeText = Value
        End Set
    End Property
    Public Property FreeTextStart() As Integer
        Get
            Return mFreeTextStart
        End Get
        Set(ByVal Value As Integer)
            mFreeTextStart = Value
        End Set
    End Property
    Public Property FreeTextLength() As Integer
        Get
            Return mFreeTextLength
        End Get
        Set(ByVal Value As Integer)
            mFreeTextLength = Value
        End Set
    End Property
#End Region

#Region " Event Handlers "
    Private Sub AutoCompleteComboBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If e.KeyCode = Keys.Left Or e.KeyCode = Keys.Back Then
            If Not String.IsNullOrEmpty(mText) Then
                ' Example: mText "ab" with the caret at 2 becomes "a", selecting one character
                ' from position 1, and mLastPosition becomes 1.
                If Me.mLastPosition <> Me.SelectionStart Then
                    'Collapse
                    Me.mText = String.Empty
                    Me.SelectionStart = 0
                    Me.SelectionLength = 0
                    Me.mLastPosition = 0
                Else
                    'simulate the backspace & save
                    Me.SelectionStart = mText.Length - 1
                    Me.SelectionLength = 1
                    Me.mText = Me.mText.Remove(Me.mText.Length - 1, 1)
                    Me.mLastPosition = Me.SelectionStart
                End If
            Else
                ' Nothing has been typed yet, so there is nothing to remove.
                e.Handled = True
            End If
        ElseIf e.KeyCode = Keys.Right Then
            e.Handled = True
        End If
    End Sub

    Private Sub AutoCompleteComboBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    'Overriding annoying OnKeyPress event
    '(Form.KeyPress event handlers automatically receive all characters in the combo box as input)
    'Should not work like that. It's not Windows standard.
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Me.mLastPosition <> Me.SelectionStart Then
            Me.mText = String.Empty
            Me.mLastPosition = 0
        End If
        ' FindString returns the first item beginning with this text, or -1. For example, buffer
        ' "ca" plus "t" searches for "cat".
        Dim index As Integer = FindString(Me.mText & e.KeyChar)
        If index >= 0 Then
            Me.SelectedIndex = index
            Me.mText &= e.KeyChar
            Me.SelectionStart = Me.mText.Length
            Me.SelectionLength = 1
            Me.mLastPosition = Me.SelectionStart
        End If
        ' Marked handled so the character is never typed into the edit portion.
        e.Handled = True
    End Sub

#End Region

End Class
