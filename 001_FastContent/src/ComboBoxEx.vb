''' <summary>
''' Tints the combo box background while it has focus and puts the earlier color back when focus
''' leaves. One switch, on by default, turns this on, and light blue is the default tint. The
''' GotFocus handler saves the current BackColor before painting the tint, and the LostFocus handler
''' restores that saved value, so the two work as a pair. SetItemsCore and RefreshItem are
''' overridden with empty bodies that never call the base class.
''' </summary>
Public Class ComboBoxEx
    Inherits ComboBox
    'This class provides behaviour such as color change on gotfocus.
    'Mimics browser text entry behaviour

#Region "Member Variables"
    Private mFocusColor As Color
    Private mOldBackColor As Color
    Private mChangeColorOnGotFocus As Boolean
#End Region

#Region "Constructors and Destructors"
    Public Sub New()
        MyBase.New()

        mFocusColor = Color.LightBlue
        mChangeColorOnGotFocus = True
    End Sub

#End Region

#Region "Member Properties"
    Public Property FocusColor() As Color
        Get
            Return mFocusColor
        End Get
        Set(ByVal Value As Color)
            mFocusColor = Value
        End Set
    End Property

    Public Property ChangeColorOnGotFocus() As Boolean
        Get
            Return mChangeColorOnGotFocus
        End Get
        Set(ByVal Value As Boolean)
            mChangeColorOnGotFocus = Value
        End Set
    End Property
#End Region

#Region "Member Functions"
    Protected Overrides Sub SetItemsCore(ByVal items As System.Collections.IList)
        'Disable SetItemsCore
    End Sub

    Protected Overrides Sub RefreshItem(ByVal index As Integer)
        'Disable RefreshItem
    End Sub
#End Region

#Region "Event Functions"
    Private Sub ComboBoxEx_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.GotFocus
        If mChangeColorOnGotFocus Then
            ' The saved color holds whatever BackColor was at the latest gain of focus, and
            ' LostFocus writes exactly that value back.
            mOldBackColor = BackColor
            BackColor = mFocusColor
        End If
    End Sub

    Private Sub ComboBoxEx_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.LostFocus
        If mChangeColorOnGotFocus Then
            BackColor = mOldBackColor
        End If
    End Sub
#End Region

End Class
