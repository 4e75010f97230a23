Namespace com.google.api
    Public Class GoogleSearchService
        Public Function doGoogleSearch(ByVal key As String, ByVal q As String, ByVal start As Integer, ByVal maxResults As Integer, ByVal filter As Boolean, ByVal restrict As String, ByVal safeSearch As Boolean, ByVal lr As String, ByVal ie As String, ByVal oe As String) As GoogleSearchResult
        End Function
        Public Function doGetCachedPage(ByVal key As String, ByVal url As String) As Byte()
        End Function
    End Class
    Public Class GoogleSearchResult
        Public estimatedTotalResultsCount As Integer
        Public resultElements() As ResultElement
    End Class
    Public Class ResultElement
        Public URL, title, snippet As String
    End Class
End Namespace
