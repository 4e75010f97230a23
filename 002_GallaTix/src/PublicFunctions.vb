Module PublicFunctions
    ' One generator for all calls: new ones made close together take the same clock seed.
    Private r As New Random
    Function GetRandomNumber(ByVal low As Integer, ByVal high As Integer) As Integer
        System.Threading.Thread.Sleep(1)
        Return r.Next(low, high)
    End Function
    Function GenerateRandomKey(ByVal duzina As Integer) As String
        Dim random As String
        ' The upper bound is exclusive: 0 to 10 gives every digit.
        For counter As Integer = 1 To duzina
            random = random & GetRandomNumber(0, 10).ToString()
        Next
        Return random
    End Function
End Module
