Option Explicit On 
Imports System.Text
Imports System.Security.Cryptography
Imports System.IO
Imports System.Convert
Imports System.Management
Imports System
Imports Microsoft.Win32

#Region "SystemInformation"
''' <summary>
''' Reads identifying values of the local machine: the system drive's volume serial, the computer
''' name, a network adapter's MAC address, the first processor's id and the Windows product id from
''' the registry.
''' </summary>
Module SystemInformation

    ''' <summary>
    ''' Declares the ANSI kernel32 entry point; the StringBuilder buffers receive the volume label
    ''' and file system name, and the ByRef Int32 arguments receive the serial number, maximum
    ''' component length and flags.
    ''' </summary>
    Private Declare Function GetVolumeInformation Lib "kernel32" Alias _
            "GetVolumeInformationA" (ByVal lpRootPathName As String, _
            ByVal pVolumeNameBuffer As System.Text.StringBuilder, _
            ByVal nVolumeNameSize As Int32, _
            ByRef lpVolumeSerialNumber As Int32, _
            ByRef lpMaximumComponentLength As Int32, _
            ByRef lpFileSystemFlags As Int32, _
            ByVal lpFileSystemNameBuffer As System.Text.StringBuilder, _
            ByVal nFileSystemNameSize As Int32) _
            As Int32

    ''' <summary>
    ''' Returns the volume serial number of the drive that holds the system directory, as a signed
    ''' decimal string, so a high serial can come back negative.
    ''' </summary>
    Public Function GetDriveSerialNumber() As String

        Dim ret As Int32
        Dim MaximumComponentLength As Int32
        Dim VolumeSerialNumber As Int32

        Dim VolumeName As System.Text.StringBuilder
        Dim FileSystemName As System.Text.StringBuilder

        Dim DriveLetter As String
        Dim VolLabel As String
        Dim SerialNumber As String

        '' create the drive string based on the system directory...
        DriveLetter = Environment.SystemDirectory.Substring(0, 3)

        '' size the string variables to handle the received information
        VolumeName = New System.Text.StringBuilder(256)
        FileSystemName = New System.Text.StringBuilder(256)

        ''retrieve the drive information...
        ret = GetVolumeInformation( _
                            DriveLetter, _
                            VolumeName, _
                            VolumeName.Capacity, _
                            VolumeSerialNumber, _
                            MaximumComponentLength, _
                            0, _
                            FileSystemName, _
                            FileSystemName.Capacity)

        '' if value returned is greater than 0 then success...
        If ret > 0 Then
            VolLabel = VolumeName.ToString
            SerialNumber = FileSystemName.ToString
            ' Only the serial number is returned; the label and file system name read above are
            ' not used by the caller.
            Return VolumeSerialNumber.ToString
        Else
            MsgBox("Error during GetVolumeInformation method call", MsgBoxStyle.Critical)
            ' On failure the user sees a message box first, and the exception is then thrown to
            ' the caller as well.
            Throw New Exception("Error during GetVolumeInformation method call")
        End If

    End Function

    Public Function GetComputerNameEx() As String
        Return System.Windows.Forms.SystemInformation.ComputerName
    End Function

    ''' <summary>
    ''' Uses WMI to pick the first adapter whose IPEnabled is true and returns its MAC with the
    ''' colons removed, for example 00:1A:2B:3C:4D:5E becomes 001A2B3C4D5E; it returns an empty
    ''' string when no adapter qualifies.
    ''' </summary>
    Public Function GetMACAddressEx() As String
        Dim management_class As ManagementClass = _
            New ManagementClass("Win32_NetworkAdapterConfiguration")
        Dim management_objects As ManagementObjectCollection = _
            management_class.GetInstances()

        Dim result As String = String.Empty

        For Each management_object As ManagementObject In management_objects
            ' Get the first card with IP enabled.
            If result = String.Empty Then
                If CBool(management_object("IPEnabled")) Then
                    result = management_object("MacAddress").ToString()
                End If
            End If
            management_object.Dispose()
        Next

        result = result.Replace(":", "")

        Return result
    End Function

    ''' <summary>
    ''' Returns the ProcessorId of the first processor that WMI lists, or an empty string when none
    ''' are listed.
    ''' </summary>
    Public Function GetCPUIdEx() As String
        Dim result As String = String.Empty
        Dim strTest As String = String.Empty

        Dim management_class As ManagementClass = _
                                New ManagementClass("Win32_Processor")
        Dim management_objects As ManagementObjectCollection = _
                                management_class.GetInstances()

        For Each management_object As ManagementObject In management_objects
            ' Get the first CPU 
            If result = String.Empty Then
                result = management_object.Properties("ProcessorId").Value.ToString
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Reads ProductId from the Windows 9x/Me key first and falls back to the Windows NT key when
    ''' the first read gives an empty string.
    ''' </summary>
    Public Function GetWindowsSerial() As String
        Dim xLocalMachine As Object, xSubKey As Object
        Dim sRegKeyPath9x As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\ProductId"
        Dim sRegKeyPathNT As String = "SOFTWARE\Microsoft\Windows NT\CurrentVersion\ProductId"
        Dim sKeyString As String

        ' Try to access 9x/Me location
        xLocalMachine = Registry.LocalMachine
        xSubKey = xLocalMachine.OpenSubKey(GetKeyFromString(sRegKeyPath9x), False)
        ' The empty-string default makes a missing value read as length zero, which triggers the
        ' fallback below.
        sKeyString = CType(xSubKey.GetValue(GetSubKeyFromString(sRegKeyPath9x), ""), String)

        ' Not found.  Try to access NT/XP location
        If sKeyString.Length = 0 Then
            xSubKey = xLocalMachine.OpenSubKey(GetKeyFromString(sRegKeyPathNT), False)
            sKeyString = CType(xSubKey.GetValue(GetSubKeyFromString(sRegKeyPathNT), ""), String)
        End If

        xSubKey.Close()

        Return sKeyString
    End Function

    ''' <summary>
    ''' Splits a registry path at its last backslash and returns the part before it, so
    ''' SOFTWARE\Microsoft\Windows\CurrentVersion\ProductId gives
    ''' SOFTWARE\Microsoft\Windows\CurrentVersion; a path with no backslash comes back whole.
    ''' </summary>
    Private Function GetKeyFromString(ByVal KeyString As String) As Object
        Dim LenPath As Object
        LenPath = InStrRev(KeyString, "\")
        If LenPath = 0 Then
            GetKeyFromString = KeyString
        Else
            GetKeyFromString = Left(KeyString, CInt(LenPath - 1))
        End If
    End Function

    ''' <summary>
    ''' Returns the part after the last backslash, which is used as the value name, so the same path
    ''' gives ProductId; InStrRev is one-based, so a backslash at position 41 of a 51-character path
    ''' leaves the last 10 characters.
    ''' </summary>
    Private Function GetSubKeyFromString(ByVal KeyString As String) As Object
        Dim LenPath As Object
        LenPath = InStrRev(KeyString, "\")
        If LenPath = 0 Then
            GetSubKeyFromString = KeyString
        Else
            GetSubKeyFromString = Right(KeyString, CInt(Len(KeyString) - LenPath))
        End If
    End Function

End Module
#End Region

''' <summary>
''' Wraps TripleDES to turn strings into Base64 ciphertext and back, with a key and IV derived from
''' the strings passed to the constructor.
''' </summary>
Class StatusCrypto
    ''' <summary>
    ''' The field is Shared, so every constructor call replaces the provider, key and IV used by all
    ''' existing instances.
    ''' </summary>
    Private Shared clientDESCryptoServiceProvider As TripleDESCryptoServiceProvider

    Sub New(ByVal keystring As String, ByVal IVstring As String)

        clientDESCryptoServiceProvider = New TripleDESCryptoServiceProvider
        ' The key is exactly 16 ASCII bytes, which is a 128-bit TripleDES key; characters outside
        ' ASCII become question marks before they are used as key bytes.
        clientDESCryptoServiceProvider.Key = StringToByteArray(FormatKey(keystring))
        clientDESCryptoServiceProvider.IV = StringToByteArray(FormatIV(IVstring))

    End Sub

    Public Sub Clear()
        clientDESCryptoServiceProvider.Clear()
        clientDESCryptoServiceProvider.Clear()
    End Sub

    ''' <summary>
    ''' Left-pads short keys with X and cuts long ones to 16 characters, so abc becomes
    ''' XXXXXXXXXXXXXabc.
    ''' </summary>
    Private Function FormatKey(ByVal keystring As String) As String
        'format key string to 16 digits, padding with X
        'if longer than 16, return the first 16 characters
        If keystring.Length <= 16 Then
            Return keystring.PadLeft(16, CType("X", Char))
        Else
            Return keystring.Substring(0, 16)
        End If
    End Function

    ''' <summary>
    ''' Left-pads short IVs with Y to the 8 bytes that the TripleDES block size needs, and cuts
    ''' longer ones to their first 8 characters.
    ''' </summary>
    Private Function FormatIV(ByVal IVstring As String) As String
        'format initialization vector  to 8 digits, padding with Y
        'if longer than 8, return the first 8 characters
        If IVstring.Length <= 8 Then
            Return IVstring.PadLeft(8, CType("Y", Char))
        Else
            Return IVstring.Substring(0, 8)
        End If
    End Function

    ''' <summary>
    ''' Runs the text through a StreamWriter into an encrypting CryptoStream that is backed by
    ''' memory, then returns the buffered ciphertext as Base64; an empty input comes back unchanged.
    ''' </summary>
    Public Function EncryptString(ByVal AString As String) As String
        'encrypt a string
        'return original if string blank

        Dim encryptor As ICryptoTransform
        Dim strOut As String
        Dim outdata() As Byte
        Dim memstream As MemoryStream
        Dim cryptostream As CryptoStream
        Dim sw As StreamWriter

        If AString = String.Empty Then Return AString
        encryptor = clientDESCryptoServiceProvider.CreateEncryptor()
        'encrypt the string into a memory stream
        'encrypted stream can contain bytes that aren't valid in a string
        'so we then encode it and write it to our data source -  EncodedData
        Try
            memstream = New MemoryStream
            Try
                cryptostream = New CryptoStream(memstream, encryptor, System.Security.Cryptography.CryptoStreamMode.Write)
                Try
                    sw = New StreamWriter(cryptostream)

                    sw.Write(AString)
                    sw.Flush()
                    ' The writer must be flushed before FlushFinalBlock, otherwise text still held
                    ' in the writer would be left out of the padded final block.
                    cryptostream.FlushFinalBlock()
                    'read data from memory stream and export to string using Base64 encoding
                    memstream.Position = 0
                    ' ReDim takes an upper bound, so this array holds one byte more than the
                    ' stream; 16 ciphertext bytes give a 17-byte array whose last byte is zero,
                    ' and DecryptString relies on that extra byte being present.
                    ReDim outdata(CInt(memstream.Length))
                    memstream.Read(outdata, 0, CInt(memstream.Length))
                    strOut = Convert.ToBase64String(outdata)
                Finally
                    sw.Close()
                End Try
            Finally
                cryptostream.Close()
            End Try
        Finally
            memstream.Close()
        End Try
        EncryptString = strOut
    End Function

    ''' <summary>
    ''' Decodes the Base64 input, decrypts it through a CryptoStream backed by memory, and builds
    ''' the result one byte per character; errors are shown in message boxes instead of being
    ''' thrown.
    ''' </summary>
    Public Function DecryptString(ByVal AString As String) As String
        'decrypt a string
        'return original if string blank

        Dim decryptor As ICryptoTransform
        Dim d() As Byte
        Dim i As Integer
        Dim lenStream As Integer
        Dim memStream As MemoryStream
        Dim cryptoStream As CryptoStream
        Dim strOutput As String

        If AString = String.Empty Then Return AString

        'get byte() out of converted string
        Try
            ' If decoding fails, d stays Nothing, the Write below throws, and after the message
            ' boxes the function returns Nothing.
            d = Convert.FromBase64String(AString)
        Catch ex As Exception
            MsgBox("Error at DecryptString - Convert.FromBase64String " & ex.ToString)
        End Try

        Try
            memStream = New MemoryStream
            Try
                'decrypt the string from the memory stream 
                decryptor = clientDESCryptoServiceProvider.CreateDecryptor()
                ' Ciphertext is written through the decryptor in write mode, so the plaintext
                ' builds up in memStream and is read back after the final block is flushed.
                cryptoStream = New CryptoStream(memStream, decryptor, System.Security.Cryptography.CryptoStreamMode.Write)

                'write it to the cryptostream
                cryptoStream.Write(d, 0, d.Length - 1)
                Try
                    ' A wrong key or bad padding fails here; the message is shown, and whatever
                    ' had already been decrypted is still read back below.
                    cryptoStream.FlushFinalBlock()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

                'read the decrypted bytes back from the memory stream
                memStream.Position = 0
                lenStream = CInt(memStream.Length)
                ReDim d(lenStream - 1)
                memStream.Read(d, 0, lenStream)

                'convert the bytes to a string
                For i = 0 To lenStream - 1
                    ' Chr maps each byte to one character, so only single-byte text maps back to
                    ' the characters that were encrypted.
                    strOutput = strOutput & Chr(d(i))
                Next

                Return strOutput
            Catch ex As Exception
                MsgBox(ex.ToString)
            Finally
                cryptoStream.Close()
            End Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            memStream.Close()
        End Try
    End Function

    ''' <summary>
    ''' Used for the key and IV bytes; ASCII encoding gives one byte per character, which keeps the
    ''' 16 and 8 character lengths equal to the byte lengths.
    ''' </summary>
    Shared Function StringToByteArray(ByVal s As String) As Byte()
        Dim encoding As ASCIIEncoding = New ASCIIEncoding()
        Return encoding.GetBytes(s)
    End Function

    ''' <summary>
    ''' Decodes bytes as ASCII, the reverse of StringToByteArray.
    ''' </summary>
    Shared Function ByteArrayToString(ByVal b() As Byte) As String
        Dim encoding As ASCIIEncoding = New ASCIIEncoding()
        Return encoding.GetString(b)
    End Function

End Class
