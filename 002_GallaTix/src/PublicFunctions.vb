Module PublicFunctions
    Function GetRandomNumber(ByVal low As Integer, ByVal high As Integer) As Integer
        System.Threading.Thread.Sleep(1)
        Dim r As New Random
        Return r.Next(low, high)
    End Function
    Function GenerateRandomKey(ByVal duzina As Integer) As String
        Dim random As String
        For counter As Integer = 1 To duzina
            random = random & GetRandomNumber(1, 9).ToString()
        Next
        Return random
    End Function
End Module
