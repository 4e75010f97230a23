' Stand-in for System.Data.OleDb with the Jet 4.0 provider (Microsoft Access .MDB files), which
' exists only on Windows. It keeps the members FastContent calls and hands the work to SQLite
' through Mono.Data.Sqlite: the Data Source file (backslashes read as slashes) is an SQLite file,
' Access DDL types are translated, UCASE() and DATE() are SQL functions, and Date/Time columns keep
' every date written to them in one sortable form ('yyyy-MM-dd HH:mm:ss') and read back as Date.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend Inner As SqliteConnection
        Private mConnectionString As String

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(JetDate))
            SqliteFunction.RegisterFunction(GetType(JetUCase))
            SqliteFunction.RegisterFunction(GetType(JetToDate))
        End Sub

        Public Sub New(ByVal connString As String)
            ConnectionString = connString
        End Sub

        Public Property ConnectionString() As String
            Get
                Return mConnectionString
            End Get
            Set(ByVal value As String)
                mConnectionString = value
                Dim file As String = Regex.Match(value, "Data Source=([^;]*)").Groups(1).Value
                Inner = New SqliteConnection("Data Source=" & file.Replace("\", "/"))
            End Set
        End Property

        ' Opening an open connection throws, as Jet's does.
        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public ReadOnly Property State() As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Function CreateCommand() As OleDbCommand
            Return New OleDbCommand(Inner.CreateCommand())
        End Function
    End Class

    Public Class OleDbCommand
        Private mCmd As SqliteCommand
        Private mParameters As New OleDbParameterCollection

        Friend Sub New(ByVal cmd As SqliteCommand)
            mCmd = cmd
            mParameters.Cmd = cmd
        End Sub

        Public Property CommandText() As String
            Get
                Return mCmd.CommandText
            End Get
            Set(ByVal value As String)
                mCmd.CommandText = value
            End Set
        End Property

        Public ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return mParameters
            End Get
        End Property

        ' CREATE TABLE and ALTER TABLE take Access types; each Date/Time column gets triggers that
        ' turn the text written into it into the sortable form.
        Public Function ExecuteNonQuery() As Integer
            Dim sql As String = mCmd.CommandText
            Dim ddl As Match = Regex.Match(sql, "^\s*(CREATE|ALTER)\s+TABLE\s+(\w+)", RegexOptions.IgnoreCase)
            If Not ddl.Success Then Return mCmd.ExecuteNonQuery()
            sql = Regex.Replace(sql, "\bINTEGER\b", "INT", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "\bCOUNTER\b", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "\bMEMO\b", "TEXT", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "\bDEFAULT\s+Date\(\)", "DEFAULT (DATE())", RegexOptions.IgnoreCase)
            Dim t As String = ddl.Groups(2).Value
            ' SQLite adds no column with a non-constant default: existing rows get today, new rows a trigger.
            Dim today As Match = Regex.Match(sql, "ADD\s+COLUMN\s+(\w+).*(\s+DEFAULT \(DATE\(\)\))", RegexOptions.IgnoreCase)
            If today.Success Then
                Dim col As String = today.Groups(1).Value
                sql = sql.Remove(today.Groups(2).Index, today.Groups(2).Length) & ";UPDATE " & t & " SET " & col & "=DATE();CREATE TRIGGER " & _
                    t & "_" & col & "_D AFTER INSERT ON " & t & " WHEN NEW." & col & " IS NULL BEGIN UPDATE " & t & " SET " & col & "=DATE() WHERE rowid=NEW.rowid; END"
            End If
            For Each c As Match In Regex.Matches(sql, "(\w+)\s+DATETIME\b", RegexOptions.IgnoreCase)
                Dim col As String = c.Groups(1).Value
                Dim body As String = " ON " & t & " BEGIN UPDATE " & t & " SET " & col & "=TODATE(" & col & ") WHERE rowid=NEW.rowid; END;"
                sql &= ";CREATE TRIGGER " & t & "_" & col & "_I AFTER INSERT" & body
                sql &= "CREATE TRIGGER " & t & "_" & col & "_U AFTER UPDATE OF " & col & body
            Next
            mCmd.CommandText = sql
            Return mCmd.ExecuteNonQuery()
        End Function

        Public Function ExecuteScalar() As Object
            Return mCmd.ExecuteScalar()
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader With {.Reader = mCmd.ExecuteReader()}
        End Function
    End Class

    ' Values are bound in the order they are added, to the ? placeholders; the names are not used.
    Public Class OleDbParameterCollection
        Friend Cmd As SqliteCommand

        Public Function AddWithValue(ByVal name As String, ByVal value As Object) As SqliteParameter
            Dim p As New SqliteParameter()
            p.Value = value
            Cmd.Parameters.Add(p)
            Return p
        End Function
    End Class

    Public Class OleDbDataReader
        Friend Reader As SqliteDataReader

        Public Function Read() As Boolean
            Return Reader.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal column As Object) As Object
            Get
                Return Reader(column)
            End Get
        End Property

        Public Sub Close()
            Reader.Close()
        End Sub
    End Class

    ' Fill opens a closed connection and closes it again, and leaves an open one open.
    Public Class OleDbDataAdapter
        Private mAdapter As SqliteDataAdapter

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            mAdapter = New SqliteDataAdapter(sql, connection.Inner)
        End Sub

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return mAdapter.Fill(dataSet, srcTable)
        End Function
    End Class

    ' DATE(): today, at midnight.
    <SqliteFunction(Name:="DATE", Arguments:=0, FuncType:=FunctionType.Scalar)> _
    Friend Class JetDate
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return Date.Today.ToString("yyyy-MM-dd HH:mm:ss")
        End Function
    End Class

    <SqliteFunction(Name:="UCASE", Arguments:=1, FuncType:=FunctionType.Scalar)> _
    Friend Class JetUCase
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If TypeOf args(0) Is String Then Return CStr(args(0)).ToUpper()
            Return args(0)
        End Function
    End Class

    ' A date written as text in any form the current culture reads becomes 'yyyy-MM-dd HH:mm:ss'.
    <SqliteFunction(Name:="TODATE", Arguments:=1, FuncType:=FunctionType.Scalar)> _
    Friend Class JetToDate
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim d As Date
            If TypeOf args(0) Is String AndAlso Date.TryParse(CStr(args(0)), d) Then Return d.ToString("yyyy-MM-dd HH:mm:ss")
            Return args(0)
        End Function
    End Class

End Namespace
