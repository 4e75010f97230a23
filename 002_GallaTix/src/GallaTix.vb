Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Xml
''' <summary>
''' A designer component that builds a machine-bound software key, checks an activation key derived
''' from it, and keeps trial state in an encrypted XML license file. Callers read SoftwareKey to
''' produce the key. RunTrial opens or creates the license file and advances its usage counters.
''' ValidateLicense reloads the file state and verifies it, and Activate checks a caller-set
''' ActivationKey and saves it. The file path depends on HideLicenseFile, and every read and write
''' of it passes through StatusCrypto built with SoftwarePassword. LoadLicensceFile and
''' SaveLicensceFile set m_DateTempered when the stored last-run date lies after today, and RunTrial
''' refuses to run while it is set.
''' </summary>
<ToolboxBitmap("lock.bmp")> _
Public Class GallaTix
    Inherits System.ComponentModel.Component

#Region " Component Designer generated code "

#Region "Public declarations"

    ''' <summary>
    ''' Only the hard drive, Windows serial and custom string flags are read, in GetSoftwareKey;
    ''' each enabled one appends one source to the hashed input. No property exposes them, so all
    ''' three stay True.
    ''' </summary>
    Private m_LockToHardDrive As Boolean = True
    Private m_LockToWindowsSerial As Boolean = True
    Private m_LockToCustomString As Boolean = True
    Private m_LockToComputerName As Boolean = True
    Private m_LockToRandomNumber As Boolean = True
    Private m_LockToMACAddress As Boolean = True
    Private m_LockToCpuId As Boolean = True
    ''' <summary>
    ''' Both key lengths are Substring lengths taken from the start of a mapped hash, so a hash
    ''' shorter than the length makes Substring throw.
    ''' </summary>
    Private m_SoftwareKeyLength As Integer = 8
    Private m_ActivationKeyLength As Integer = 8
    Private m_CustomString As String
    ''' <summary>
    ''' Feeds the software key input, the activation key hash and the license file encryption, so
    ''' changing it changes all three.
    ''' </summary>
    Private m_SoftwarePassword As String = "YOUR-SOFTWARE-PASSWORD"
    Private m_HashAlgorithm As StatusHash.StatusHashType = StatusHash.StatusHashType.SHA1
    Private m_StatusHash As StatusHash
    ''' <summary>
    ''' Set either by the SoftwareKey getter or from the license file by LoadLicensceFile; Activate
    ''' and CheckLicense hash whichever value was written last.
    ''' </summary>
    Private m_SoftwareKey As String
    Private m_ActivationKey As String
    ''' <summary>
    ''' Holds the drive serial captured at trial or activation; ValidateLicense compares it with the
    ''' current drive serial.
    ''' </summary>
    Private m_ComputerIdentifierKey As String
    Private m_UsedDays As Integer
    Private m_UsedTimes As Integer
    Private m_DateTempered As Boolean
    Private m_HideLicenseFile As Boolean = False
#End Region

    Public Sub New()
        MyBase.New()
        'This call is required by the Component Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    'Component overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer. Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        'Do not delete this method. Used by the Component Designer
    End Sub


#End Region

    <DefaultValue(8)> _
    <System.ComponentModel.Description("Returns/sets the length of SoftwareKey.")> _
    Public Property SoftwareKeyLength() As Integer
        Get
            Return m_SoftwareKeyLength
        End Get
        Set(ByVal Value As Integer)
            ' Accepts only 1 through 19; any other value leaves the field unchanged and shows a
            ' message box instead of throwing.
            If Value < 20 And Value > 0 Then
                m_SoftwareKeyLength = Value
            Else
                MsgBox("SoftwareKeyLength must be between 1 and 20")
            End If
        End Set
    End Property

    <DefaultValue(8)> _
   <System.ComponentModel.Description("Returns/sets the length of ActivationKey.")> _
    Public Property ActivationKeyLength() As Integer
        Get
            Return m_ActivationKeyLength
        End Get
        Set(ByVal Value As Integer)
            If Value < 20 And Value > 0 Then
                m_ActivationKeyLength = Value
            Else
                MsgBox("ActivationKeyLength must be between 1 and 20")
            End If
        End Set
    End Property

    <DefaultValue("YOUR-SOFTWARE-PASSWORD")> _
  <System.ComponentModel.Description("Returns/sets the SoftwarePassword.")> _
    Public Property SoftwarePassword() As String
        Get
            Return m_SoftwarePassword
        End Get
        Set(ByVal Value As String)
            ' A value made only of whitespace counts as blank and is rejected the same way.
            If Value.TrimEnd.Length = 0 Then
                MsgBox("Blank SoftwarePassword is not allowed")
            Else
                m_SoftwarePassword = Value
            End If
        End Set
    End Property

    <DefaultValue(False)> _
  <System.ComponentModel.Description("Returns/sets the HideLicenseFile.")> _
    Public Property HideLicenseFile() As Boolean
        Get
            Return m_HideLicenseFile
        End Get
        Set(ByVal Value As Boolean)
            m_HideLicenseFile = Value
        End Set
    End Property

    <DefaultValue("")> _
    <System.ComponentModel.Description("Returns the generated SoftwareKey.")> _
    Public ReadOnly Property SoftwareKey() As String
        Get
            ' Recomputed from the current machine on every read, overwriting any software key
            ' loaded from the file, so reading this before Activate makes Activate hash this
            ' machine's key.
            m_SoftwareKey = GetSoftwareKey()
            Return m_SoftwareKey
        End Get
    End Property

    Public ReadOnly Property DateTempered() As Boolean
        Get
            Return m_DateTempered
        End Get
    End Property

    <DefaultValue("")> _
    <System.ComponentModel.Description("Returns/sets the generated ActivationKey.")> _
    Public Property ActivationKey() As String
        Get
            Return m_ActivationKey
        End Get
        Set(ByVal Value As String)
            ' The caller sets this before Activate; both Activate and CheckLicense compare it
            ' case-insensitively.
            m_ActivationKey = Value
        End Set
    End Property

    <DefaultValue("")> _
    <System.ComponentModel.Description("Returns the value of UsedDays counter.")> _
    Public ReadOnly Property UsedDays() As Integer
        Get
            Return m_UsedDays
        End Get
    End Property

    <DefaultValue("")> _
    <System.ComponentModel.Description("Returns the value of UsedTimes counter.")> _
    Public ReadOnly Property UsedTimes() As Integer
        Get
            Return m_UsedTimes
        End Get
    End Property

    <DefaultValue("")> _
    <System.ComponentModel.Description("Returns the value of Product Version.")> _
    Public ReadOnly Property Version() As String
        Get
            ' Joins the assembly name and version, the build date from ProductVersionDate and
            ' fixed text lines, each line ending in a newline.
            Return System.Reflection.Assembly.GetExecutingAssembly.GetName.Name + " " + _
                System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString + System.Environment.NewLine + _
                Me.ProductVersionDate + System.Environment.NewLine + _
                "Example Software Ltd." + System.Environment.NewLine + _
                "Example Street 1" + System.Environment.NewLine + _
                "Example City" + System.Environment.NewLine
        End Get
    End Property

    Public Function GetProductVersion() As String
        Return System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString
    End Function

    Private Function ProductVersionDate() As String
        Dim str() As String
        ' The build number counts days from this base date and the revision counts two-second
        ' steps; version 1.0.100.3600 adds 100 days and 7200 seconds, that is two hours.
        Dim dt As Date = System.DateTime.Parse("01.01.2000")
        Dim dtt As Date
        ' A limit of 4 yields major, minor, build and revision, so indexes 2 and 3 are build and
        ' revision.
        str = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString.Split(New Char() {"."c}, 4)
        dtt = dt.AddDays(CDbl(str(2)))
        dtt = dtt.AddSeconds(CDbl(str(3)) * 2)
        ProductVersionDate = dtt.ToString("dd.MM.yyyy HH:mm")
    End Function

    Private Sub GetComputerIdentifierKey()
        ' The computer identifier is only the drive serial number.
        m_ComputerIdentifierKey = SystemInformation.GetDriveSerialNumber
    End Sub

    Private Function GetSoftwareKey() As String
        Dim strTemp As String, strSoftwareKey As String
        ' The custom-string flag appends SoftwarePassword, not m_CustomString.
        If m_LockToCustomString Then
            strTemp = strTemp & m_SoftwarePassword
        End If
        If m_LockToWindowsSerial Then
            strTemp = strTemp & SystemInformation.GetWindowsSerial
        End If
        If m_LockToHardDrive Then
            strTemp = strTemp & SystemInformation.GetDriveSerialNumber
        End If

        Me.m_StatusHash = New StatusHash
        strSoftwareKey = Me.m_StatusHash.CreateHash(strTemp)
        ' Maps =, /, + and - to J, B, P and M, then upper-cases and cuts; with length 8 a hash
        ' "ab+c/d=xyz" gives "ABPCBDJX".
        strSoftwareKey = strSoftwareKey.Replace("=", "J")
        strSoftwareKey = strSoftwareKey.Replace("/", "B")
        strSoftwareKey = strSoftwareKey.Replace("+", "P")
        strSoftwareKey = strSoftwareKey.Replace("-", "M")
        Return strSoftwareKey.ToUpper.Substring(0, Me.m_SoftwareKeyLength)
    End Function

    Public Function RunTrial() As Boolean
        ' The flag comes from an earlier load or save, so on a fresh instance it is False and the
        ' first call always proceeds.
        If Me.m_DateTempered Then
            MsgBox("System date is tempered")
            Return False
        End If
        ' The drive serial must be captured before saving, because SaveLicensceFile writes
        ' m_ComputerIdentifierKey into the file.
        Me.GetComputerIdentifierKey()
        ' SaveLicensceFile either returns True or lets a write exception propagate, so after the
        ' tamper check this returns True or throws.
        If SaveLicensceFile() Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function ValidateLicense() As Boolean
        ' A missing file is created fresh with an empty ActivationKey, so a first validation on a
        ' new machine returns False.
        Me.LoadLicensceFile()
        If m_ActivationKey.Length = 0 Then
            Return False
        End If
        ' A license file copied to a machine with a different drive serial fails here.
        If m_ComputerIdentifierKey <> SystemInformation.GetDriveSerialNumber Then
            Return False
        End If
        Return Me.CheckLicense
    End Function

    ''' <summary>
    ''' Derives the expected activation key from the software key loaded from the file plus the
    ''' password, both trimmed and mapped like the software key. It is then cut to
    ''' m_ActivationKeyLength, so a stored key of 9 characters never matches an 8-character cut.
    ''' </summary>
    Private Function CheckLicense() As Boolean
        Dim strActivationKey As String

        Me.m_StatusHash = New StatusHash
        strActivationKey = Me.m_StatusHash.CreateHash(m_SoftwareKey.TrimEnd + m_SoftwarePassword.TrimEnd)
        strActivationKey = strActivationKey.Replace("=", "J")
        strActivationKey = strActivationKey.Replace("/", "B")
        strActivationKey = strActivationKey.Replace("+", "P")
        strActivationKey = strActivationKey.Replace("-", "M")
        If strActivationKey.ToUpper.Substring(0, Me.m_ActivationKeyLength) = Me.m_ActivationKey.ToUpper Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function Activate() As Boolean
        Dim strActivationKey As String

        Me.m_StatusHash = New StatusHash
        ' Uses m_SoftwareKey as it stands, whether it came from the SoftwareKey getter or from an
        ' earlier file load.
        strActivationKey = Me.m_StatusHash.CreateHash(m_SoftwareKey.TrimEnd + m_SoftwarePassword.TrimEnd)
        strActivationKey = strActivationKey.Replace("=", "J")
        strActivationKey = strActivationKey.Replace("/", "B")
        strActivationKey = strActivationKey.Replace("+", "P")
        strActivationKey = strActivationKey.Replace("-", "M")

        If strActivationKey.ToUpper.Substring(0, Me.m_ActivationKeyLength) = Me.m_ActivationKey.ToUpper Then
            Me.GetComputerIdentifierKey() 'Load ComputerID if activation succeds because the xml contains it
            ' SaveLicensceFile also advances both usage counters, so a successful activation
            ' counts as a run.
            SaveLicensceFile()
            Return True
        Else
            ' Clears only the in-memory key; the file keeps whatever it held.
            Me.m_ActivationKey = ""
            Return False
        End If
    End Function

    Private Function ReadFileAsString(ByVal FullPath As String) As String
        Dim strReturn As String
        ' The reader is created outside the Try, so a missing or locked file throws to the caller.
        ' A read failure instead shows a message and passes Nothing on to decryption.
        Dim objStreamReader As New System.IO.StreamReader(FullPath)
        Try
            strReturn = objStreamReader.ReadToEnd
            objStreamReader.Close()
        Catch Exception As Exception
            MsgBox(Exception.ToString)
        End Try
        Return Me.DecryptFileData(strReturn)
    End Function

    Private Function SaveStringAsFile(ByVal FullPath As String, ByVal text As String) As Boolean
        ' Opens with append False, so the file is overwritten. Any write failure is shown and
        ' rethrown, so this never returns False.
        Dim objStreamWriter As New System.IO.StreamWriter(FullPath, False)
        Try
            objStreamWriter.Write(text)
            objStreamWriter.Close()
            Return True
        Catch Exception As Exception
            MsgBox(Exception.ToString, 16)
            Throw Exception
        End Try
    End Function

    Private Function EncryptFileData(ByVal text As String) As String
        Dim CryptedText As String
        ' The password and a fixed salt string key the cipher. On failure a message is shown and
        ' Nothing is returned, which SaveStringAsFile writes as an empty file.
        Dim objSecureString As StatusCrypto = New StatusCrypto(m_SoftwarePassword, "YOUR-CRYPTO-SALT")
        Try
            CryptedText = objSecureString.EncryptString(text)
        Catch Exception As Exception
            MsgBox(Exception.ToString, 16)
        End Try
        objSecureString.Clear()
        objSecureString = Nothing
        Return CryptedText
    End Function

    Private Function DecryptFileData(ByVal CryptedText As String) As String
        Dim pathfilename As String
        Dim strTemp As String
        pathfilename = System.AppDomain.CurrentDomain.SetupInformation.ApplicationBase
        Dim objSecureString As New StatusCrypto(m_SoftwarePassword, "YOUR-CRYPTO-SALT")

        Try
            ' On failure the message points at License.licx under the application base, and
            ' Nothing is returned to be parsed as InnerXml.
            strTemp = objSecureString.DecryptString(CryptedText)
        Catch Exception As Exception
            MsgBox("There has been an  error please delete file " + pathfilename + "License.licx and try again !!!", 16)
        End Try
        objSecureString.Clear()
        objSecureString = Nothing
        Return strTemp
    End Function

    ''' <summary>
    ''' Copies the file's keys, counters and tamper flag into the fields without changing the file,
    ''' except when creating a missing one. All errors end in an information message box, and no
    ''' value is ever assigned to the result, so it returns False.
    ''' </summary>
    Private Function LoadLicensceFile() As Boolean
        Dim xd As New XmlDocument

        Dim node As XmlNode
        Dim root As XmlElement
        Dim keyword As String
        Dim iUsedDays As Integer
        Dim iUsedTimes As Integer
        Dim iDaysDif As Integer
        Dim dtLastRunTime As Date
        Dim strKeyFileName As String
        Dim strKeyFileDir As String
        Try
            Me.m_DateTempered = False
            ' The visible file name is relative, so it resolves against the current directory
            ' rather than the application folder.
            If Me.m_HideLicenseFile Then
                strKeyFileDir = System.Environment.SystemDirectory + "/"
                strKeyFileName = strKeyFileDir + System.Windows.Forms.Application.ProductName + ".licx"
            Else
                strKeyFileName = "License.licx"
            End If
            If System.IO.File.Exists(strKeyFileName) Then
                ' With no resolver, parsing cannot fetch external DTDs or entities.
                xd.XmlResolver = Nothing
                xd.InnerXml = Me.ReadFileAsString(strKeyFileName)
            Else
                xd = Me.CreateLicenseFile(strKeyFileName)
            End If

            ' If LicenseInfo is absent, root stays Nothing and the loop throws, which the Catch
            ' reports.
            node = xd.SelectSingleNode("//LicenseInfo")
            If TypeOf node Is XmlElement Then
                root = CType(node, XmlElement)
            End If

            For Each node In root.ChildNodes
                keyword = node.Name
                Select Case keyword
                    Case "SoftwareKey"
                        m_SoftwareKey = node.InnerText

                    Case "ActivationKey"
                        m_ActivationKey = node.InnerText

                    Case "ComputerIdentifierKey"
                        m_ComputerIdentifierKey = node.InnerText

                    ' CreationTime is kept in the file but never read.
                    Case "CreationTime"

                    Case "LastRunTime"
                        dtLastRunTime = Convert.ToDateTime(node.InnerText)
                        ' A stored last-run date after today marks the system date as tampered.
                        If dtLastRunTime.Date > Today Then
                            Me.m_DateTempered = True
                        Else
                            iDaysDif = CType(DateDiff(DateInterval.Day, dtLastRunTime.Date, Today.Date), Integer)
                        End If

                    Case "UsedTimesCounter"
                        ' A non-numeric counter throws into the Catch, leaving later nodes unread.
                        iUsedTimes = CType(node.InnerText, Integer)
                        m_UsedTimes = iUsedTimes


                    Case "UsedDaysCounter"
                        iUsedDays = CType(node.InnerText, Integer)
                        m_UsedDays = iUsedDays
                End Select
            Next

        Catch Exception As Exception
            MsgBox(Exception.ToString, 64)
        End Try
    End Function

    ''' <summary>
    ''' Reads or creates the file, overwrites its keys from the fields, advances the counters and
    ''' writes it back encrypted.
    ''' </summary>
    Private Function SaveLicensceFile() As Boolean
        Dim xd As New XmlDocument

        Dim node As XmlNode
        Dim root As XmlElement
        Dim keyword As String
        Dim iUsedTimes As Integer
        Dim iUsedDays As Integer
        Dim iDaysDif As Integer
        Dim dtLastRunTime As Date
        Dim strKeyFileName As String
        Dim strKeyFileDir As String

        Try
            If Me.m_HideLicenseFile Then
                strKeyFileDir = System.Environment.SystemDirectory + "/"
                strKeyFileName = strKeyFileDir + System.Windows.Forms.Application.ProductName + ".licx"
            Else
                strKeyFileName = "License.licx"
            End If
            Me.m_DateTempered = False

            If System.IO.File.Exists(strKeyFileName) Then
                xd.XmlResolver = Nothing
                xd.InnerXml = Me.ReadFileAsString(strKeyFileName)
            Else
                xd = Me.CreateLicenseFile(strKeyFileName)
            End If

            node = xd.SelectSingleNode("//LicenseInfo")
            If TypeOf node Is XmlElement Then
                root = CType(node, XmlElement)
            End If

            For Each node In root.ChildNodes
                keyword = node.Name
                Select Case keyword
                    Case "SoftwareKey"
                        node.InnerText = m_SoftwareKey

                    Case "ActivationKey"
                        node.InnerText = m_ActivationKey

                    Case "ComputerIdentifierKey"
                        node.InnerText = m_ComputerIdentifierKey

                    Case "CreationTime"

                    Case "LastRunTime"

                        ' LastRunTime precedes UsedDaysCounter in the created file, so iDaysDif is
                        ' already set when the day counter is updated.
                        dtLastRunTime = Convert.ToDateTime(node.InnerText)
                        If dtLastRunTime.Date > Today Then
                            Me.m_DateTempered = True
                            ' Leaving the loop here skips the counter updates, but keys already
                            ' replaced are still written below.
                            Exit For
                        Else
                            iDaysDif = CType(DateDiff(DateInterval.Day, dtLastRunTime.Date, Today.Date), Integer)
                            ' The new LastRunTime is three days before today, plus the current
                            ' time of day.
                            node.InnerText = Today.AddDays(-3).ToShortDateString + " " + Now.ToLongTimeString
                        End If

                    Case "UsedTimesCounter"
                        iUsedTimes = CType(node.InnerText, Integer)
                        iUsedTimes = iUsedTimes + 1
                        node.InnerText = iUsedTimes.ToString
                        m_UsedTimes = iUsedTimes


                    Case "UsedDaysCounter"
                        iUsedDays = CType(node.InnerText, Integer)
                        ' Adds the whole-day gap since the stored date; a stored date 2 days
                        ' before today and a counter of 5 give 7.
                        iUsedDays = iUsedDays + iDaysDif
                        node.InnerText = iUsedDays.ToString
                        m_UsedDays = iUsedDays
                End Select
            Next

        Catch Exception As Exception
            MsgBox(Exception.ToString, 16)
        End Try

        ' Runs even after the Catch fired, writing whatever xd holds at that point.
        If Me.SaveStringAsFile(strKeyFileName, Me.EncryptFileData(xd.InnerXml)) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Creates the element with one text child, appends it under xNode and returns it typed as
    ''' XmlElement.
    ''' </summary>
    Private Function InsertTextNode(ByVal xDoc As XmlDocument, _
                                    ByVal xNode As XmlNode, _
                                    ByVal strTag As String, _
                                    ByVal strText As String) As XmlElement

        Dim xElem As XmlNode = xDoc.CreateElement(strTag)
        xElem.AppendChild(xDoc.CreateTextNode(strText))
        xNode.AppendChild(xElem)
        Return CType(xElem, XmlElement)
    End Function

    ''' <summary>
    ''' Builds a processing instruction, a comment and an "xml" element wrapping LicenseInfo, with
    ''' seven children in a fixed order. Both counters start at "1" and LastRunTime is now.
    ''' </summary>
    Private Function CreateLicenseFile(ByVal FileName As String) As XmlDocument
        Dim xDoc As New XmlDocument
        Dim xComment As XmlComment
        Dim xLicenseInfo, xCopyright As XmlElement
        Dim xHeader As XmlProcessingInstruction = _
        xDoc.CreateProcessingInstruction("xml", "version='1.0'")
        xDoc.AppendChild(xHeader)
        xComment = xDoc.CreateComment("License Information")
        xDoc.AppendChild(xComment)

        xCopyright = xDoc.CreateElement("xml")
        xDoc.AppendChild(xCopyright)
        xLicenseInfo = CType(xCopyright.AppendChild(xDoc.CreateElement("LicenseInfo")), XmlElement)

        InsertTextNode(xDoc, xLicenseInfo, "SoftwareKey", "")
        InsertTextNode(xDoc, xLicenseInfo, "ActivationKey", "")
        InsertTextNode(xDoc, xLicenseInfo, "ComputerIdentifierKey", "")
        InsertTextNode(xDoc, xLicenseInfo, "CreationTime", _
        DateAndTime.Today.ToShortDateString + " " + Now.ToLongTimeString)
        InsertTextNode(xDoc, xLicenseInfo, "LastRunTime", _
        Today.ToShortDateString + " " + Now.ToLongTimeString)
        InsertTextNode(xDoc, xLicenseInfo, "UsedTimesCounter", "1")
        InsertTextNode(xDoc, xLicenseInfo, "UsedDaysCounter", "1")

        ' Writes the encrypted file at once and returns the in-memory document, so the caller does
        ' not read it back.
        Me.SaveStringAsFile(FileName, Me.EncryptFileData(xDoc.InnerXml))
        Return xDoc
    End Function
End Class
