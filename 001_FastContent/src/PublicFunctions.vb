Imports System.Data
Imports System.Data.SqlClient
Friend Module PublicFunctions

    ''' <summary>
    ''' A call to Google's API that fails this many times in a row is given up.
    ''' </summary>
    Public Const GoogleTries As Integer = 5

    ' Here you can put your public functions
    ' Next two functions are just good for anything if you want. You don't have to use it

    Public Function GetString(ByVal _dataRow As DataRowView, ByVal columnName As String) As String
        If IsDBNull(_dataRow(columnName)) Then
            Return String.Empty
        Else
            Return CType(_dataRow(columnName), String)
        End If
    End Function

    Public Function CreateSqlParameterName(ByVal paramName As String) As String
        Return "@" + paramName
    End Function
End Module
