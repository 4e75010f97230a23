Imports System
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Text
Public Class StringCrypto

    'Fast string encrypt and decrypt class
    'Used algorithm: TripleDES

#Region " Public methods EncryptString & DecryptString "

    Public Shared Function EncryptString(ByVal AString As String) As String

        ' Does not encrypt empty string
        If (AString = String.Empty) Then
            Return AString
        End If

        Dim Result As String

        Dim Encryptor As ICryptoTransform _
                        = clientDESCryptoServiceProvider.CreateEncryptor()

        Dim MyMemoryStream As New MemoryStream()
        Try
            ' Create a CryptoStream using the MemoryStream
            ' and the passed key and initialization vector (IV).
            Dim MyCryptoStream As New CryptoStream _
                (MyMemoryStream, Encryptor, CryptoStreamMode.Write)
            Try

                ' Stream all the incoming text to the encrypting stream
                Dim MyStreamWriter As New StreamWriter(MyCryptoStream)
                Try

                    MyStreamWriter.Write(AString)
                    MyStreamWriter.Flush()
                    MyCryptoStream.FlushFinalBlock()
                    MyMemoryStream.Position = 0

                    ' Encrypted bytes from the memory stream.
                    Dim EncryptedBytes As Byte() = _
                        New [Byte](Convert.ToInt32(MyMemoryStream.Length)) {}

                    ' Total number of encrypted bytes read 
                    ' from the memory stream.
                    MyMemoryStream.Read _
                        (EncryptedBytes, 0, Convert.ToInt32(MyMemoryStream.Length))

                    ' The result is the encrypted bytes, 
                    ' returned as a string. We use
                    '    Base64 encoding so that the data is not corrupted.
                    Result = System.Convert.ToBase64String(EncryptedBytes)

                Finally
                    MyStreamWriter.Close()
                End Try
            Finally
                MyCryptoStream.Close()
            End Try
        Finally
            MyMemoryStream.Close()
        End Try

        Return Result

    End Function

    Public Shared Function DecryptString(ByVal AString As String) As String

        'Returns empty string
        '*******************************************
        If (AString = String.Empty) Then
            Return AString
        End If
        '*******************************************

        Dim Result As String

        'Convert the Base64 string to bytes
        Dim EncryptedBytes As Byte() = System.Convert.FromBase64String(AString)

        Dim MyMemoryStream As New MemoryStream()
        Try

            ' Create a CryptoStream using the MemoryStream
            ' and the passed key and initialization vector (IV).
            Dim Decryptor As ICryptoTransform _
                = clientDESCryptoServiceProvider.CreateDecryptor()

            Dim MyCryptoStream As New CryptoStream _
            (MyMemoryStream, Decryptor, CryptoStreamMode.Write)
            Try

                ' Write all the encrypted bytes into the decrypting stream.
                MyCryptoStream.Write(EncryptedBytes, 0, EncryptedBytes.Length - 1)
                MyCryptoStream.FlushFinalBlock()
                MyMemoryStream.Position = 0

                Dim bCount As Integer = Convert.ToInt32(MyMemoryStream.Length)
                ' Decrypted bytes from the memory stream.
                EncryptedBytes = New Byte(bCount - 1) {}
                MyMemoryStream.Read(EncryptedBytes, 0, bCount)

                'Add read bytes to decrypted string
                '***********************************************
                ' The StreamWriter of EncryptString wrote the text as UTF-8.
                Result = Encoding.UTF8.GetString(EncryptedBytes, 0, bCount)
                '***********************************************

            Finally
                MyCryptoStream.Close()
            End Try
        Finally
            MyMemoryStream.Close()
        End Try

        Return Result
    End Function
#End Region

#Region "CryptoServiceProvider"

    Private Shared clientDESCryptoServiceProvider As TripleDESCryptoServiceProvider

    Public Sub New()
        'Setup SymmetricAlgorithm     
        clientDESCryptoServiceProvider = New TripleDESCryptoServiceProvider
        With clientDESCryptoServiceProvider
            .Key = Encoding.ASCII.GetBytes("KEY_PLACEHOLDER_")
            .IV = Encoding.ASCII.GetBytes("IV_PLACE")
        End With
    End Sub

    Public Sub Clear()
        clientDESCryptoServiceProvider.Clear()
    End Sub

    Private Function FormatKey(ByVal keystring As String) As String
        ' Ensure the key material has the appropriate length for DES
        If keystring.Length <= 16 Then
            Return keystring.PadLeft(16, "X"c)
        Else
            Return keystring.Substring(0, 16)
        End If
    End Function

    Private Function FormatIV(ByVal IVstring As String) As String
        ' Ensure the IV material has the appropriate length for DES
        If IVstring.Length <= 8 Then
            Return IVstring.PadLeft(8, "Y"c)
        Else
            Return IVstring.Substring(0, 8)
        End If
    End Function

    Private Function StringToByteArray(ByVal s As String) As Byte()
        Return System.Convert.FromBase64String(s)
    End Function

    Private Function ByteArrayToString(ByVal b As Byte()) As String
        Return System.Convert.ToBase64String(b)
    End Function
#End Region


End Class
