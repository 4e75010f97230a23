Imports System.ComponentModel
Imports System.Windows.Forms
Public Class NoKeyPreviewDataGrid
    Inherits System.Windows.Forms.DataGrid
    Public Event SelectionChanged(ByVal newindex As Integer)
    Public Event SortColumn(ByVal Column As Integer)
    Private mAllowMultiselect As Boolean = False
    Private Const WM_KEYDOWN As Integer = &H100
    Private OldSelectedRow As Integer
    Private ResizeStatus As Boolean = False
    Private toolTip1 As ToolTip
    Private hitRow As Integer = -1
    Private hitColumn As Integer = -1

    Public Property AllowMultiSelect() As Boolean
        Get
            Return mAllowMultiselect
        End Get
        Set(ByVal Value As Boolean)
            mAllowMultiselect = Value
        End Set
    End Property

    Public Sub New()
        FlatMode = False
        AllowSorting = True
        Me.ReadOnly = True 'disable editing
        CaptionVisible = False
        BackgroundColor = Color.White
        toolTip1 = New ToolTip()
        toolTip1.InitialDelay = 300


    End Sub


    ''' <summary>
    ''' Returning True marks every key message from a child control as handled here, so the child
    ''' never processes it.
    ''' </summary>
    Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean
        Return True
    End Function

    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Letters and digits, for example Keys.A (65) giving "A", are reported unhandled. Other
        ' dialog keys such as Tab (9) or arrows are reported handled and so do nothing.
        ' Only the key code is converted: Shift, Ctrl and Alt bits would take it out of Chr's range.
        Dim test As Char = Chr(keyData And Keys.KeyCode) 'Convert to ASCII to test for Chars
        If Char.IsLetterOrDigit(test) Then
            Return False
        Else
            Return True
        End If
    End Function


End Class
