Imports System.Runtime.InteropServices
Imports System.IO

Public Class frmCompactRepair

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        ' The button is disabled while compaction runs so it cannot start twice, and it is
        ' re-enabled whether or not compaction succeeded.
        btnStart.Text = "Working"
        btnStart.Enabled = False

        Dim mwdFile As String = Application.StartupPath & "\DB\FastContent.MDB"
        Dim MyConnection As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mwdFile & ";Persist Security Info=False"

        If CompactAccessDB(MyConnection, mwdFile) Then
            MsgBox("Database is compacted and repaired.", MsgBoxStyle.Information)
        End If
        btnStart.Enabled = True
        btnStart.Text = "Start"
    End Sub

    ''' <summary>
    ''' Returns True only when both the compaction and the file swap finish. Any exception is shown
    ''' to the user and False is returned, so no success message appears.
    ''' </summary>
    Private Function CompactAccessDB(ByVal connectionString As String, ByVal mdwfilename As String) As Boolean
        ' JRO is created late-bound from its ProgID, so no interop reference is needed.
        ' CompactDatabase writes to a separate file, which then replaces the original.
        Try
            'create object and set reference
            Dim objJRO As Object = Activator.CreateInstance(Type.GetTypeFromProgID("JRO.JetEngine"))

            ' The compacted copy is written beside the database, where the program may write; a
            ' copy left by an earlier run is removed first, since CompactDatabase will not overwrite.
            Dim tempFile As String = Path.ChangeExtension(mdwfilename, "tmp")
            File.Delete(tempFile)

            'Set the parameters for the method
            Dim args As Object() = New Object(1) {connectionString, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & tempFile & ";Jet OLEDB:Engine Type=5"}

            'Call the method to compact the data
            objJRO.GetType().InvokeMember("CompactDatabase", System.Reflection.BindingFlags.InvokeMethod, Nothing, objJRO, args)

            'copy the compacted data to the source file
            File.Delete(mdwfilename)
            ' The original is deleted first because File.Move does not overwrite an existing file.
            File.Move(tempFile, mdwfilename)

            'release object
            Marshal.ReleaseComObject(objJRO)
            objJRO = Nothing

        Catch err As Exception
            MsgBox(err.ToString)
            Return False
        End Try

        Return True
    End Function

    Private Sub frmCompactRepair_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = "To ensure optimal performance, compact FastContent database (Microsoft Access) on a regular basis."
        Label1.Text &= ControlChars.CrLf & ControlChars.CrLf & "Please before doing this backup your database."
        Label1.Text &= ControlChars.CrLf & ControlChars.CrLf & "After you delete data (whole projects or articles) compact database."
        Label1.Text &= ControlChars.CrLf & ControlChars.CrLf & "If an  database behaves unpredictably, compact it."
    End Sub
End Class
