Imports System.IO
Imports System.Reflection
Public Class Logger

    ' Include Logger.vb in base directory of project.
    ' Namespace is FastContent

    ' Make instance: Dim log As New Logger
    ' log.WriteException(New System.Exception("Error"))

    ' To save in .txt file created in application directory just use previous 2 lines
    ' To save in custom directory set filepath - log.filepath = "C:\myfilelog.txt"

    ' You can change filepath at any time 
    ' log.filepath = "exerror.txt" ' Will save in application directory
    ' log.filepath = "C:\error.txt" ' Will save it in root of C drive
    ' log.filepath = "C:\folder1\err.txt" ' Will save it in c:\folder1, but this folder must exist.

    ' Use log.WriteEvent instead of log.WriteException when you are writing txt files,
    ' not using logger in catch block, instead you use it in if-then-else part of the code

    ' WriteException is used in Catch e as exeption part

#Region " Exeptions "
    Dim InvalidFilePath As New System.Exception("File path does not exist")
    Dim InvalidFileName As New System.Exception("Invalid file name. Must be a text file (i.e ""C:\log.txt"")")
#End Region

#Region " Constructors "
    Sub New()

    End Sub
#End Region

    '  ***WRITE EVENTS


#Region " Exception Overloads "

    Sub WriteException(ByVal e As System.Exception)
        WriteErrorLog(e, "")
    End Sub

    Public Sub WriteEvent(ByVal eventname As String, ByVal eventdata As String)
        Try
            CheckFilePath()
            Try
                Dim strm As New StreamWriter(_filepath, True)
                strm.WriteLine("=======================================================")
                strm.WriteLine("[" & DateTime.Now & "]")
                strm.WriteLine("[Computer: " & Environment.MachineName & "]")
                strm.WriteLine("Event:       " & eventname)
                strm.WriteLine("EventInfo:" & eventdata)
                strm.WriteLine("=======================================================")
                strm.Flush()
                strm.Close()
            Catch ex As Exception
                Throw ex
            End Try
        Catch e As Exception
            If ThrowInternalExceptions Then Throw e
        End Try
    End Sub
    ' The filename that you want to log to
    ' Generally includes full path to file. Can be a text file or XML file
    ' The exception that is to be logged
    ' Additional information that you want written to the log

    Sub WriteException(ByVal LogFilePath As String, ByVal e As System.Exception)
        _filepath = LogFilePath
        WriteErrorLog(e, "")
    End Sub

    Sub WriteException(ByVal e As System.Exception, ByVal AdditionalInfo As String)
        WriteErrorLog(e, AdditionalInfo)
    End Sub
    ' Additional information that you want written to the log

    Sub WriteException(ByVal LogFilePath As String, ByVal e As System.Exception, ByVal AdditionalInfo As String)
        _filepath = LogFilePath
        WriteErrorLog(e, AdditionalInfo)
    End Sub

#End Region

#Region " Class Members "
    Private Sub CheckFilePath()
        If _filepath <> "" Then

            If Not System.IO.Directory.Exists(_filepath.Substring(0, _filepath.LastIndexOf("\") + 1)) Then
                Throw InvalidFilePath
            End If

            Dim file As String
            file = _filepath.Substring(_filepath.LastIndexOf("\") + 1)

            If file = "" Then Throw InvalidFileName
            If file.Length < 4 Then Throw InvalidFileName

            If file.Substring(file.Length - 4) <> ".txt" Then Throw InvalidFileName
        Else
            Throw InvalidFilePath
        End If
    End Sub

    Private Sub WriteErrorLog(ByRef e As System.Exception, ByRef AdditionalInfo As String)
        Try
            'If an error in the file name occurs, throw that error
            CheckFilePath()
            WriteToFile(e, AdditionalInfo)
        Catch ex As Exception
            If ThrowInternalExceptions Then Throw ex
        End Try
    End Sub
    ' We are writing error information to the logs, so if there's an error inside the logger, this will get ugly

    ' Write the information..

    Private Sub WriteToFile(ByVal e As System.Exception, Optional ByVal Info As String = "")
        Try
            Dim frm As New frmShowException
            'show error message to user
            frm.exep = e
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog()

            Dim strm As New StreamWriter(_filepath, True)
            strm.WriteLine("=======================================================")
            strm.WriteLine("[" & DateTime.Now & "]")
            strm.WriteLine("[Computer: " & Environment.MachineName & "]")
            strm.WriteLine("[Product Version: " & Application.ProductVersion & "]")
            strm.WriteLine("Error:       " & e.Message)
            strm.WriteLine("Source:      " & e.Source)
            If e.TargetSite IsNot Nothing Then
                strm.WriteLine("Method:      " & e.TargetSite.Name)
            Else
                strm.WriteLine("Method:      ")
            End If
            strm.WriteLine("Stack Trace: " & e.StackTrace)
            If Info <> "" Then strm.WriteLine("More Info:   " & Info)
            strm.WriteLine("=======================================================")
            strm.Flush()
            strm.Close()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region " Public Properties "
    Dim _filepath As String = Application.StartupPath & "\log.txt"
    Public Property FilePath() As String
        Get
            Return _filepath
        End Get
        Set(ByVal Value As String)
            _filepath = Value
        End Set
    End Property

    Dim _throwexceptions As Boolean
    Property ThrowInternalExceptions() As Boolean
        Get
            Return _throwexceptions
        End Get
        Set(ByVal Value As Boolean)
            _throwexceptions = Value
        End Set
    End Property
#End Region

End Class
