' Makes FastContent's database, DB\FastContent.MDB, from DB\Schema.sql when FastContent is built off
' Windows, where no Access engine exists: the statements run through the stand-in OleDb classes
' (stubs/OleDb.vb) into a new SQLite file. Arguments: the Schema.sql file, the database file.
Imports System.Data.OleDb

Module MakeDatabase
    Sub Main(ByVal args() As String)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(args(1)))
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & args(1))
        cn.Open()
        For Each sql As String In IO.File.ReadAllText(args(0)).Split(";"c)
            If sql.Trim.Length > 0 Then
                Dim cmd As OleDbCommand = cn.CreateCommand()
                cmd.CommandText = sql
                cmd.ExecuteNonQuery()
            End If
        Next
        cn.Close()
    End Sub
End Module
