Imports System.ComponentModel
Public Class ChildForm

    'MANUALLY ADDED IN MAIN FORM CLASS CREATION
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Action Events "
    Public Enum ToolbarState
        NoChildForm
        GridNoRecords
        GridHaveRecords
        SaveMode
        PropertiesMode
    End Enum
    Public Event AddRecord()
    Public Event EditRecord()
    Public Event DeleteRecord()
    Public Event ViewRecord()
    Public Event Save()
    Public Event Undo()
    Public Event Print()
    Public Event Export()
    Public Event RefreshForm()
#End Region

#Region " Class Functions "
    Private mSelectedValue As String = ""
    Public Property SelectedValue() As String
        Get
            Return mSelectedValue
        End Get
        Set(ByVal Value As String)
            mSelectedValue = Value
        End Set
    End Property

    Private mUsageLevel As Integer
    Public Property UsageLevel() As Integer
        Get
            Return mUsageLevel
        End Get
        Set(ByVal Value As Integer)
            mUsageLevel = Value
        End Set
    End Property

    Public Overloads Sub Call_AddRecord()
        RaiseEvent AddRecord()
    End Sub
    Public Overloads Sub Call_EditRecord()
        RaiseEvent EditRecord()
    End Sub
    Public Overloads Sub Call_DeleteRecord()
        RaiseEvent DeleteRecord()
    End Sub
    Public Overloads Sub Call_ViewRecord()
        RaiseEvent ViewRecord()
    End Sub
    Public Overloads Sub Call_Save()
        RaiseEvent Save()
    End Sub
    Public Overloads Sub Call_Undo()
        RaiseEvent Undo()
    End Sub
    Public Overloads Sub Call_Print()
        RaiseEvent Print()
    End Sub
    Public Overloads Sub Call_Export()
        RaiseEvent Export()
    End Sub
    Public Overloads Sub Call_Refresh()
        RaiseEvent RefreshForm()
    End Sub

    ''' <summary>
    ''' A worker thread touches the form's controls and shows its messages through this: the action
    ''' runs on the form's own thread, and the worker waits for it. Once the form's window is gone,
    ''' the action runs where it is called.
    ''' </summary>
    Protected Sub OnFormThread(ByVal action As MethodInvoker)
        If InvokeRequired AndAlso IsHandleCreated Then Invoke(action) Else action()
    End Sub


#End Region

#Region " Methods - PrintDataGrid(DataGrid, header) & CreateTypeStyles "
    Public Sub PrintDataGrid(ByVal GridToPrint As DataGrid, ByVal header As String)
    End Sub


#End Region

End Class
