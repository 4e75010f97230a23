Imports System.IO

''' <summary>
''' Checks every table and column of DB\Schema.sql against the database, creates missing tables,
''' adds missing columns, and lists what it found and did.
''' </summary>
Public Class frmValidateDatabase

    Private Sub btnValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValidate.Click
        Me.Cursor = Cursors.WaitCursor
        ValidateDatabase()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Schema.sql holds one "CREATE TABLE NAME (" statement per table, statements separated by
    ''' ";", one column a line and ")" on its own line. A missing table is created by its statement,
    ''' a missing column added by "ALTER TABLE NAME ADD COLUMN" and its line.
    ''' </summary>
    Public Sub ValidateDatabase()
        Dim reader As New StreamReader(Application.StartupPath & "\DB\Schema.sql")
        Dim statements() As String = reader.ReadToEnd.Split(";"c)
        reader.Close()
        Dim dp As New DataProvider
        dp.OpenConnection()
        lstResult.Items.Clear()
        Dim statement, lines(), table, line, column As String
        Dim i As Integer
        For Each statement In statements
            lines = statement.Trim.Split(ControlChars.Lf)
            If Not lines(0).ToUpper.StartsWith("CREATE TABLE ") Then Continue For
            table = lines(0).Substring(13).Replace("(", "").Trim
            ' A failing SELECT means the table (or below, the column) is not there.
            If Not dp.ExecuteCheckFieldQuery("SELECT * FROM " & table & " WHERE 1=0") Then
                lstResult.Items.Add("Table " & table & ": missing, " & IIf(dp.ExecuteNonQuery(statement.Trim), "created", "could not be created"))
                Continue For
            End If
            lstResult.Items.Add("Table " & table & ": found")
            For i = 1 To lines.Length - 1
                line = lines(i).Trim.TrimEnd(","c)
                If line = ")" OrElse line = "" Then Continue For
                column = line.Split(" "c)(0)
                If Not dp.ExecuteCheckFieldQuery("SELECT " & column & " FROM " & table & " WHERE 1=0") Then
                    lstResult.Items.Add("    Column " & column & ": missing, " & IIf(dp.ExecuteNonQuery("ALTER TABLE " & table & " ADD COLUMN " & line), "added", "could not be added"))
                End If
            Next
        Next
        dp.CloseConnection()
        lstResult.Items.Add("Validation finished.")
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
