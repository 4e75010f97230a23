Namespace Rss
    Public Class RssFeed
        Public Channels As New ArrayList
        Public Sub Write(ByVal path As String)
        End Sub
    End Class
    Public Class RssChannel
        Public Title, Description As String
        Public Link As Uri
        Public LastBuildDate As Date
        Public Items As New RssItemCollection
    End Class
    Public Class RssItemCollection
        Inherits ArrayList
        Public Function LatestPubDate() As Date
        End Function
    End Class
    Public Class RssItem
        Public Title, Description As String
        Public Link As Uri
        Public PubDate As Date
    End Class
End Namespace
