''' <summary>
''' Shows the log file Logger writes, or says there is none.
''' </summary>
Public Class frmViewLogFile

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmViewLogFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim LogFile As String = New Logger().FilePath
        If IO.File.Exists(LogFile) Then
            Info = IO.File.ReadAllText(LogFile)
        Else
            Info = "There is no log file (" & LogFile & ")."
        End If
    End Sub
End Class
