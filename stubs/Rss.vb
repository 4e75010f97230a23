' Stand-in for the RSS library (namespace Rss: RssFeed, RssChannel, RssItem) that
' frmCreateRSSFeed uses: a feed of channels of items, written out as an RSS 2.0 file.
Imports System.Xml

Namespace Rss
    Public Class RssFeed
        Public Channels As New ArrayList

        Public Sub Write(ByVal path As String)
            Dim w As New XmlTextWriter(path, System.Text.Encoding.UTF8)
            w.Formatting = Formatting.Indented
            w.WriteStartDocument()
            w.WriteStartElement("rss")
            w.WriteAttributeString("version", "2.0")
            For Each c As RssChannel In Channels
                w.WriteStartElement("channel")
                w.WriteElementString("title", c.Title)
                w.WriteElementString("link", c.Link.AbsoluteUri)
                w.WriteElementString("description", c.Description)
                w.WriteElementString("lastBuildDate", Rfc822(c.LastBuildDate))
                For Each i As RssItem In c.Items
                    w.WriteStartElement("item")
                    w.WriteElementString("title", i.Title)
                    w.WriteElementString("link", i.Link.AbsoluteUri)
                    w.WriteElementString("description", i.Description)
                    w.WriteElementString("pubDate", Rfc822(i.PubDate))
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
            Next
            w.WriteEndDocument()
            w.Close()
        End Sub

        ' RFC 822 date in GMT, e.g. "Tue, 15 Dec 2026 05:26:36 GMT".
        Private Function Rfc822(ByVal d As Date) As String
            Return d.ToUniversalTime().ToString("ddd, dd MMM yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & " GMT"
        End Function
    End Class

    Public Class RssChannel
        Public Title, Description As String
        Public Link As Uri
        Public LastBuildDate As Date
        Public Items As New RssItemCollection
    End Class

    Public Class RssItemCollection
        Inherits System.Collections.Generic.List(Of RssItem)

        Public Function LatestPubDate() As Date
            Dim latest As Date
            For Each i As RssItem In Me
                If i.PubDate > latest Then latest = i.PubDate
            Next
            Return latest
        End Function
    End Class

    Public Class RssItem
        Public Title, Description As String
        Public Link As Uri
        Public PubDate As Date
    End Class
End Namespace
