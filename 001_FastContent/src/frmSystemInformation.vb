''' <summary>
''' Shows the operating system, run-time, machine, program folder and the database file.
''' </summary>
Public Class frmSystemInformation

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmSystemInformation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The path is built from the program folder alone and is listed whether or not the file
        ' exists; the check below chooses the last line.
        Dim DBFile As String = Application.StartupPath & "\DB\FastContent.MDB"
        ' The final vbCrLf puts the size or missing-file line that is appended next on its own
        ' line.
        Info = "Operating system: " & Environment.OSVersion.ToString & vbCrLf & _
            "Run-time version: " & Environment.Version.ToString & vbCrLf & _
            "Machine name: " & Environment.MachineName & vbCrLf & _
            "Program folder: " & Application.StartupPath & vbCrLf & _
            "Database file: " & DBFile & vbCrLf
        ' FileLen throws on an absent file, so the size is read only after the existence check.
        If IO.File.Exists(DBFile) Then
            Info &= "Database size: " & FileLen(DBFile) & " bytes"
        Else
            Info &= "The database file is missing."
        End If
    End Sub
End Class
