Imports System.Drawing.Printing
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.ComponentModel
Imports System.Resources
Imports System.Drawing
Imports System.Collections
Imports System.Windows.Forms
Public Class DataGridPrint
    Inherits PrintDocument

    'Sample usage:
    ' in printing sub write:
    'Dim grid As New DataGridPrint(DataGrid1)
    'grid.Print()

#Region " Private Class members "
    'Print Fonts
    Private _DataGrid As DataGrid
    Private mPageNumber As Integer
    Private _DataRowCount As Integer

    Private _CurrentPrintRow As Integer
    Private _CurrentPrintCol As Integer
    Private _DataGridTableStyle As DataGridTableStyle
    Private _ColumnHeaderFont As Font
    Private _RecordFont As Font
    Private _TitleFont As Font
    Private _ResetPrintRow As Boolean
#End Region

#Region " Constructors "

    Sub New(ByVal dataGrid As DataGrid)
        _DataGrid = dataGrid
    End Sub
    Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " Overrides "

    Protected Overrides Sub OnBeginPrint(ByVal ev As System.Drawing.Printing.PrintEventArgs)
        MyBase.OnBeginPrint(ev)
        'This is the first event called during printing    

        'Reset members
        _CurrentPrintRow = 0
        _CurrentPrintCol = 0
        If _ColumnHeaderFont Is Nothing Then _ColumnHeaderFont = _DataGrid.HeaderFont
        If _RecordFont Is Nothing Then _RecordFont = _DataGrid.Font
        If _TitleFont Is Nothing Then _TitleFont = _DataGrid.CaptionFont

        'Get the table style
        Dim CurrentGridDisplayMember As String = GetCurrentGridDisplayMember()
        _DataGridTableStyle = _DataGrid.TableStyles(CurrentGridDisplayMember)

        'If there isn't a GridTableStyle in the datagrid for this datasource,
        'create one based on the datasource
        If _DataGridTableStyle Is Nothing Then
            'Create a datagridTable object 
            Dim MyDataTable As New DataTable

            'Setup datatable based on what kind of source the grid is using
            If TypeOf _DataGrid.DataSource Is DataSet Then
                'dealing with a DataSet
                MyDataTable = CType(_DataGrid.DataSource, DataSet).Tables(CurrentGridDisplayMember)
            ElseIf TypeOf _DataGrid.DataSource Is DataView Then
                'Dealing with a DataView
                MyDataTable = CType(_DataGrid.DataSource, DataView).Table
            Else 'It must be a DataTable
                'Dealing with a DataTable
                MyDataTable = CType(_DataGrid.DataSource, DataTable)
            End If

            _DataGridTableStyle = CreateTableStyle(MyDataTable)

        End If

        'Set the datarow count
        _DataRowCount = _DataGrid.BindingContext.Item(_DataGrid.DataSource, _DataGrid.DataMember).Count


    End Sub

    Protected Overrides Sub OnPrintPage(ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        MyBase.OnPrintPage(ev)
        'This override is called one time for each page to be printed.

        'Left margin of page to be printed
        Dim CurrentLeftPosition As Single = ev.PageSettings.Margins.Left

        'To hold the position in the total data grid datasource
        Dim DataGridRow, DataGridCol As Integer

        'Current printing page row position
        Dim CurrentTopPosition As Single
        CurrentTopPosition = ev.PageSettings.Margins.Top + 10

        'Top position of the column headers and rows
        Dim GridTopPosition As Single

        'Declare Brush with default Color
        Dim MyBrush As SolidBrush
        MyBrush = New SolidBrush(Color.Black)

        'Declare black pen, to draw contents box
        Dim dividerPen As New Pen(Color.Black, 2)

        _ResetPrintRow = True

        'Write the title/Caption
        ev.Graphics.DrawString(Me.DocumentName, _TitleFont, MyBrush, CurrentLeftPosition, CurrentTopPosition)

        'Increment the row to print
        CurrentTopPosition += _TitleFont.GetHeight(ev.Graphics) + 2

        'Draw a line, to separate headers and rows
        ev.Graphics.DrawLine(dividerPen, CurrentLeftPosition, CurrentTopPosition, ev.MarginBounds.Right, CurrentTopPosition)
        GridTopPosition = CurrentTopPosition + 10

        ' Write the headers
        Dim CurrentHeader As String

        For DataGridCol = _CurrentPrintCol To _DataGridTableStyle.GridColumnStyles.Count - 1
            'Check to see if we are not going to get beyond page bounds
            If CurrentLeftPosition + _DataGridTableStyle.GridColumnStyles(DataGridCol).Width >= ev.MarginBounds.Right Then
                _ResetPrintRow = False
                Exit For
            Else
                'Print this column header
                CurrentHeader = _DataGridTableStyle.GridColumnStyles(DataGridCol).HeaderText
                ev.Graphics.DrawString(CurrentHeader, _ColumnHeaderFont, MyBrush, CurrentLeftPosition, GridTopPosition)
                'Increment the left position so values are in a nice column
                CurrentLeftPosition += _DataGridTableStyle.GridColumnStyles(DataGridCol).Width + 10
            End If
        Next

        dividerPen.Width = 1.0F
        'Increment row
        GridTopPosition += _ColumnHeaderFont.GetHeight(ev.Graphics) + 2
        ev.Graphics.DrawLine(dividerPen, ev.PageSettings.Margins.Left, GridTopPosition, ev.MarginBounds.Right, GridTopPosition)

        ' Write rows.

        Dim grdrowCntr As Integer
        Dim CurrentGridValue As String
        For DataGridRow = _CurrentPrintRow To _DataRowCount - 1
            CurrentLeftPosition = ev.PageSettings.Margins.Left
            CurrentTopPosition = GridTopPosition + (15 + grdrowCntr * _RecordFont.GetHeight(ev.Graphics))
            If CurrentTopPosition >= ev.MarginBounds.Bottom - 25 Then Exit For

            For DataGridCol = _CurrentPrintCol To _DataGridTableStyle.GridColumnStyles.Count - 1
                'Check to see if we are not going to get beyond page bounds
                If CurrentLeftPosition + _DataGridTableStyle.GridColumnStyles(DataGridCol).Width >= ev.MarginBounds.Right Then
                    _ResetPrintRow = False
                    Exit For
                Else
                    'Print this row item
                    CurrentGridValue = ""
                    If _DataGrid.Item(DataGridRow, DataGridCol) IsNot DBNull.Value Then
                        CurrentGridValue = CType(_DataGrid.Item(DataGridRow, DataGridCol), String).Replace(Environment.NewLine, " ")
                    End If
                    ev.Graphics.DrawString(CurrentGridValue, _RecordFont, MyBrush, CurrentLeftPosition, CurrentTopPosition)
                    'Increment the left position so values are in a nice column
                    CurrentLeftPosition += _DataGridTableStyle.GridColumnStyles(DataGridCol).Width + 10
                End If
            Next
            grdrowCntr += 1
        Next
        mPageNumber += 1

        ev.Graphics.DrawLine(dividerPen, ev.PageSettings.Margins.Left, ev.MarginBounds.Bottom - 20, ev.MarginBounds.Right, ev.MarginBounds.Bottom - 20)
        ev.Graphics.DrawString("Stranica: " + mPageNumber.ToString, _RecordFont, MyBrush, ev.MarginBounds.Right - 65, ev.MarginBounds.Bottom - 15)

        'increment to the next page row position
        'check to see if we need to print another page
        If _ResetPrintRow Then
            _CurrentPrintRow = DataGridRow
            _CurrentPrintCol = 0
        Else
            _CurrentPrintCol = DataGridCol
        End If
        If _CurrentPrintRow = _DataRowCount And _CurrentPrintCol = 0 Then ev.HasMorePages = False Else ev.HasMorePages = True

        MyBrush.Dispose()
        dividerPen.Dispose()
    End Sub

#End Region

#Region " Class Members "

    Private Function GetCurrentGridDisplayMember() As String
        'returns the current GridDisplayMember, this is needed if there
        'are multiple tables to be printed
        'The grid data member will not be the same the grid display member.
        'The data member is the member of the datasource used.
        'The display member is what is displayed in the grid, which is really
        'the list name, or table name. The datamember could be a table name,
        'or a relationship path. The list name is safer to use in this case.
        Dim myBindingContext As New BindingContext
        Dim myCurrencyManager As CurrencyManager
        myCurrencyManager = _
            CType(myBindingContext(_DataGrid.DataSource, _
            _DataGrid.DataMember), CurrencyManager)
        Dim myListObject As IList
        myListObject = myCurrencyManager.List
        Dim MyITypedList As ITypedList
        MyITypedList = CType(myListObject, ITypedList)
        Return MyITypedList.GetListName(Nothing)

    End Function


    Public Function CreateTableStyle(ByVal table As DataTable) As DataGridTableStyle
        'This function creates a table style with a column for each table column
        Dim myDataGridTableStyle As New DataGridTableStyle
        myDataGridTableStyle.MappingName = table.TableName
        For ColNum As Integer = 0 To table.Columns.Count - 1
            Dim ColType As Type = table.Columns(ColNum).DataType
            If ColType Is GetType(Boolean) Then
                Dim boolColumn As New DataGridBoolColumn
                boolColumn.HeaderText = table.Columns(ColNum).ColumnName
                boolColumn.MappingName = table.Columns(ColNum).ColumnName
                myDataGridTableStyle.GridColumnStyles.Add(boolColumn)
            Else
                Dim txtColumn As New DataGridTextBoxColumn
                txtColumn.HeaderText = table.Columns(ColNum).ColumnName
                txtColumn.MappingName = table.Columns(ColNum).ColumnName
                txtColumn.Width = 200
                myDataGridTableStyle.GridColumnStyles.Add(txtColumn)
            End If
        Next
        Return myDataGridTableStyle
    End Function

    Private Sub DataGridPrint_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles MyBase.BeginPrint
        mPageNumber = 0
    End Sub

#End Region

    Public Property ColumnHeaderFont() As Font
        Get
            Return _ColumnHeaderFont
        End Get
        Set(ByVal value As Font)
            _ColumnHeaderFont = value
        End Set
    End Property

    Public Property RecordFont() As Font
        Get
            Return _RecordFont
        End Get
        Set(ByVal value As Font)
            _RecordFont = value
        End Set
    End Property

    Public Property TitleFont() As Font
        Get
            Return _TitleFont
        End Get
        Set(ByVal value As Font)
            _TitleFont = value
        End Set
    End Property

    Public Property DataGrid() As DataGrid
        Get
            Return _DataGrid
        End Get
        Set(ByVal value As DataGrid)
            _DataGrid = value
        End Set
    End Property

End Class
