Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Hashes a text for the software and activation keys and returns the hash as Base64.
''' </summary>
Class StatusHash
    Public Enum StatusHashType
        SHA1
    End Enum

    Public Function CreateHash(ByVal text As String) As String
        Dim hasher As HashAlgorithm = New SHA1Managed
        Return Convert.ToBase64String(hasher.ComputeHash(Encoding.UTF8.GetBytes(text)))
    End Function
End Class
