' Stands in for the web sites that Search for Articles and Retrive Articles reach: the article
' directories IdeaMarketers, EZineArticles, ArticleHub, ISnare, GoArticles and ContentDesk, and
' Google's SOAP Search API (http://api.google.com/search/beta2). The program reaches it through
' http_proxy=http://127.0.0.1:<port>/, so each request line carries the original address.
' Usage: mono WebStandIn.exe <port> [delay]. The articles are the files in articles\, one per site;
' delay (milliseconds before each answer) lets a search run long enough to be stopped by hand.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Security
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web

''' <summary>
''' Serves the article sites and the Google SOAP service from files. Main reads each articles\*.txt
''' file, in name order, into Page records whose Ids run on from 101 across all sites, and adds an
''' Id 0 home page for each site; it then serves connections one at a time. Serve parses the request
''' head and body and passes them to Answer. Answer sends Google calls to GoogleApi, search posts
''' and IdeaMarketers' results.cfm to ResultsPage, and any other address to the stored page whose
''' Url matches, or gives 404. Both kinds of search filter Pages by host and a case-insensitive
''' phrase match through Has.
''' </summary>
Module WebStandIn

    Class Page
        Public Id As Integer
        Public Host, Title, Author, Posted, Url As String
        Public Paragraphs() As String

        Function Text() As String
            Return Join(Paragraphs, " ")
        End Function

        Function Html() As String
            Return "<p>" & Join(Paragraphs, "</p>" & vbLf & "<p>") & "</p>"
        End Function
    End Class

    ' The articles, and for each site its home page, which lists the site's titles.
    Dim Pages As New List(Of Page)
    Dim Delay As Integer

    Sub Main(ByVal args() As String)
        Dim id As Integer = 100
        For Each fileName As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "articles"), "*.txt").OrderBy(Function(f) f)
            Dim host As String = Path.GetFileNameWithoutExtension(fileName)
            Dim home As New Page With {.Host = host, .Title = host & " - free articles", .Url = "http://" & host & "/"}
            Dim titles As New List(Of String)
            For Each record As String In File.ReadAllText(fileName).Replace(vbCr, "").Split(New String() {"===="}, StringSplitOptions.RemoveEmptyEntries)
                Dim parts() As String = Regex.Split(record.Trim(), "\n\s*\n")
                Dim fields() As String = parts(0).Split(vbLf)
                id += 1
                Dim a As New Page With {.Id = id, .Host = host, .Title = FieldValue(fields(0)), .Author = FieldValue(fields(1)), .Posted = FieldValue(fields(2))}
                a.Paragraphs = parts.Skip(1).ToArray()
                a.Url = ArticleUrl(a)
                Pages.Add(a)
                titles.Add(a.Title)
            Next
            home.Paragraphs = titles.ToArray()
            Pages.Add(home)
        Next
        If args.Length > 1 Then Delay = CInt(args(1))
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("WebStandIn: " & Pages.Count & " pages, listening on 127.0.0.1:" & args(0))
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Try
                Serve(client)
            Catch ex As Exception
                Console.Error.WriteLine(ex.Message)
            End Try
            client.Close()
        Loop
    End Sub

    Function FieldValue(ByVal line As String) As String
        Return line.Substring(line.IndexOf(":") + 1).Trim()
    End Function

    ' Each address carries the marker that the program's Google search keeps for that site.
    Function ArticleUrl(ByVal a As Page) As String
        Select Case a.Host
            Case "www.ideamarketers.com" : Return "http://www.ideamarketers.com/library/article.cfm?articleid=" & a.Id
            Case "www.ezinearticles.com" : Return "http://www.ezinearticles.com/?" & Regex.Replace(a.Title, "\W+", "-") & "&id=" & a.Id
            Case "www.articlehub.com" : Return "http://www.articlehub.com/Article/" & a.Id & ".html"
            Case "www.isnare.com" : Return "http://www.isnare.com/?aid=" & a.Id & "&ca=General"
            Case "www.goarticles.com" : Return "http://www.goarticles.com/cgi-bin/showa.cgi?C=" & a.Id
            Case Else : Return "http://" & a.Host & "/article.php?articleid=" & a.Id
        End Select
    End Function

    ' One HTTP/1.1 exchange per connection. A proxied request line holds the absolute address.
    Sub Serve(ByVal client As TcpClient)
        client.ReceiveTimeout = 10000
        Dim stream As NetworkStream = client.GetStream()
        Dim head As New StringBuilder
        Do Until head.ToString().EndsWith(vbCrLf & vbCrLf)
            Dim b As Integer = stream.ReadByte()
            If b < 0 Then Exit Sub
            head.Append(ChrW(b))
        Loop
        Dim lines() As String = head.ToString().Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Dim headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each line As String In lines.Skip(1)
            headers(line.Substring(0, line.IndexOf(":"))) = line.Substring(line.IndexOf(":") + 1).Trim()
        Next
        Dim body(-1) As Byte
        If headers.ContainsKey("Content-Length") Then
            If headers.ContainsKey("Expect") Then Send(stream, "HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
            ReDim body(CInt(headers("Content-Length")) - 1)
            Dim got As Integer = 0
            Do While got < body.Length
                Dim n As Integer = stream.Read(body, got, body.Length - got)
                If n = 0 Then Exit Do
                got += n
            Loop
        End If
        Dim method As String = lines(0).Split(" "c)(0)
        Dim target As String = lines(0).Split(" "c)(1)
        If target.StartsWith("/") Then target = "http://" & headers("Host") & target
        Dim status As String = "200 OK"
        Dim contentType As String = "text/html; charset=utf-8"
        Dim reply As String = Answer(method, New Uri(target), Encoding.UTF8.GetString(body), status, contentType)
        Dim bytes() As Byte = Encoding.UTF8.GetBytes(reply)
        Threading.Thread.Sleep(Delay)
        ' Answered as the proxy it is: Mono reads Proxy-Connection, not Connection, on a proxied request.
        Send(stream, "HTTP/1.1 " & status & vbCrLf & "Content-Type: " & contentType & vbCrLf & "Content-Length: " & bytes.Length & vbCrLf & "Connection: close" & vbCrLf & "Proxy-Connection: close" & vbCrLf & vbCrLf)
        stream.Write(bytes, 0, bytes.Length)
    End Sub

    Sub Send(ByVal stream As Stream, ByVal text As String)
        Dim bytes() As Byte = Encoding.ASCII.GetBytes(text)
        stream.Write(bytes, 0, bytes.Length)
    End Sub

    Function Answer(ByVal method As String, ByVal url As Uri, ByVal body As String, ByRef status As String, ByRef contentType As String) As String
        If url.Host = "api.google.com" Then
            contentType = "text/xml; charset=utf-8"
            Return GoogleApi(body, status)
        End If
        Dim form = HttpUtility.ParseQueryString(body)
        Dim query = HttpUtility.ParseQueryString(url.Query)
        If method = "POST" OrElse url.AbsolutePath = "/library/results.cfm" Then
            ' The keyword comes in the form field each site's search form posts (stxt, q, keyword),
            ' or for IdeaMarketers' further pages in the address.
            Dim keyword As String = If(form("stxt"), If(form("q"), If(form("keyword"), query("keyword"))))
            Dim found = Pages.Where(Function(p) p.Host = url.Host AndAlso p.Id > 0 AndAlso Has(p.Title & " " & p.Text(), keyword)).ToList()
            Return ResultsPage(url.Host, found, If(query("StartRow") Is Nothing, 1, CInt(query("StartRow")) - 1))
        End If
        Dim page As Page = PageAt(url.AbsoluteUri)
        If page IsNot Nothing Then Return PageHtml(page)
        status = "404 Not Found"
        Return "<html><body><h1>Not Found</h1>" & HttpUtility.HtmlEncode(url.AbsoluteUri) & "</body></html>"
    End Function

    ' The page held for an address, or Nothing.
    Function PageAt(ByVal address As String) As Page
        Dim u As Uri = Nothing
        If Not Uri.TryCreate(address, UriKind.Absolute, u) Then Return Nothing
        Return Pages.FirstOrDefault(Function(p) New Uri(p.Url).AbsoluteUri = u.AbsoluteUri)
    End Function

    Function Has(ByVal text As String, ByVal phrase As String) As Boolean
        Return phrase IsNot Nothing AndAlso phrase.Trim().Length > 0 AndAlso text.IndexOf(phrase.Trim(), StringComparison.OrdinalIgnoreCase) >= 0
    End Function

    Function Enc(ByVal s As String) As String
        Return WebUtility.HtmlEncode(s)
    End Function

    ' A site's search results in its own markup. IdeaMarketers shows 10 a page, from row first
    ' (1-based): the program asks for the page from row n with StartRow=n+1.
    Function ResultsPage(ByVal host As String, ByVal found As List(Of Page), ByVal first As Integer) As String
        Dim sb As New StringBuilder("<html><head><title>" & host & " - search results</title></head><body>" & vbLf)
        Select Case host
            Case "www.ideamarketers.com"
                Dim shown = found.Skip(first - 1).Take(10).ToList()
                sb.Append("<p>Results " & If(shown.Count = 0, 0, first) & " - " & (first - 1 + shown.Count) & " of " & found.Count & " items</p>" & vbLf & "<table>" & vbLf)
                For i As Integer = 0 To shown.Count - 1
                    Dim a As Page = shown(i)
                    sb.Append("<tr><td><font size=""2"">" & (first + i) & ".</font><font face=""arial,helvetica"" size=""3"">" & vbLf)
                    sb.Append("<B><a href=""article.cfm?articleid=" & a.Id & """>" & Enc(a.Title) & "</a></B><br></font>" & vbLf)
                    sb.Append("<font face=""arial,helvetica"" size=""2"">" & vbLf)
                    sb.Append("<I>by <a href=""author.cfm?articleid=" & a.Id & """>" & Enc(a.Author) & "</a></I></font></td></tr>" & vbLf)
                Next
                sb.Append("</table>" & vbLf)
            Case "www.ezinearticles.com"
                For Each a As Page In found
                    sb.Append("<a href=""" & a.Url.Substring(("http://" & host).Length) & """><b>" & Enc(a.Title) & "</b></a><br>" & vbLf)
                Next
            Case "www.articlehub.com"
                sb.Append("<table>" & vbLf)
                For Each a As Page In found
                    sb.Append("<tr><td><a href=""" & a.Url & """>" & Enc(a.Title) & "</a><br>" & vbLf)
                    sb.Append("By: <a href=""http://www.articlehub.com/author/" & a.Id & ".html"">" & Enc(a.Author) & "</a></td>" & vbLf)
                    sb.Append("<td>" & a.Posted & "</td>" & vbLf & "</tr>" & vbLf)
                Next
                sb.Append("</table>" & vbLf)
        End Select
        Return sb.Append("</body></html>").ToString()
    End Function

    ' An article page in its site's markup; a site's home page lists its articles.
    Function PageHtml(ByVal a As Page) As String
        Dim t As String = Enc(a.Title)
        Dim top As String = "<html><head><title>" & t & "</title></head><body>" & vbLf
        If a.Id = 0 Then
            Dim links As New StringBuilder(top & "<h1>" & t & "</h1>" & vbLf)
            For Each p As Page In Pages.Where(Function(x) x.Host = a.Host AndAlso x.Id > 0)
                links.Append("<a href=""" & p.Url & """>" & Enc(p.Title) & "</a><br>" & vbLf)
            Next
            Return links.Append("</body></html>").ToString()
        End If
        Select Case a.Host
            Case "www.ideamarketers.com"
                Return top & "<div align=""center""><table><tr><td>" & vbLf & "<center>" & vbLf & "<table><tr><td>" & vbLf & "<h2>" & t & "</h2>" & vbLf &
                    "by " & a.Author & "<P>" & vbLf & "</td></tr></table>" & vbLf & "</center>" & vbLf & "</td></tr></table>" & vbLf & "</div>" & vbLf &
                    a.Html() & vbLf & "<p align=""right"">" & vbLf & "This article was posted on " & a.Posted & ".</p>" & vbLf & "</body></html>"
            Case "www.ezinearticles.com"
                Return top & "<h1>" & t & "</h1>" & vbLf &
                    "<font class=""copyright"">By <a href=""/?expert=" & a.Author.Replace(" ", "_") & """>" & a.Author & "</a>&nbsp;&nbsp;|&nbsp;&nbsp;Submitted On " & a.Posted & "</font>" & vbLf &
                    "<!-- google_ad_section_start -->" & vbLf & a.Html() & vbLf & "<!-- google_ad_section_end -->" & vbLf & "</body></html>"
            Case "www.articlehub.com"
                Return top & "<h1>" & t & "</h1>" & vbLf & "<p>By " & a.Author & ", " & a.Posted & "</p>" & vbLf &
                    "<div class=""ads""><div><div>" & vbLf & "<script type=""text/javascript"">var slot = 1;</script>" & vbLf & "</div>" & vbLf & "</div>" & vbLf & "</div>" & vbLf &
                    a.Html() & vbLf & "<div align=""center"">ArticleHub.com</div>" & vbLf & "</body></html>"
            Case "www.isnare.com"
                Return top & "<div class=""article"">" & vbLf & "<h1>" & t & "</h1>" & vbLf &
                    "<table><tr><td>By <a href=""http://www.isnare.com/?s=author&aid=" & a.Id & """ class='biggerlink'>" & a.Author & "</a></td></tr><tr><td>Published: " & a.Posted & "</td></tr>" & vbLf &
                    "</table>" & vbLf & "</div>" & vbLf & a.Html() & "</p>" & vbLf & "<br>" & vbLf & "</body></html>"
            Case "www.goarticles.com"
                Return top & "<DIV class=""article"">" & vbLf & "<h1>" & t & "&nbsp;<em>by " & a.Author & "</em></H1><BR><p>" & a.Html() & "</DIV><BR><BR>" & vbLf &
                    "Submitted: " & a.Posted & vbLf & "</body></html>"
            Case Else
                Return top & "<table><tr>" & vbLf & "<td>" & vbLf & "<div class=""view_title"">" & t & "</div>" & vbLf &
                    "<span class=""view_auth"">" & a.Author & "</span>" & vbLf & "<div class=""view_article"">" & a.Html() & vbLf &
                    "</td>" & vbLf & "<td width=""2%"">&nbsp;</td>" & vbLf & "</tr></table>" & vbLf & "</body></html>"
        End Select
    End Function

    ' Google's SOAP Search API, rpc/encoded in namespace urn:GoogleSearch: doGoogleSearch over the
    ' pages above, doGetCachedPage returning the page held for an address.
    Function GoogleApi(ByVal body As String, ByRef status As String) As String
        Dim doc As New Xml.XmlDocument
        doc.LoadXml(body)
        Dim soapCall As Xml.XmlNode = doc.SelectSingleNode("//*[local-name()='Body']/*")
        Dim arg As New Dictionary(Of String, String)
        For Each n As Xml.XmlNode In soapCall.ChildNodes
            arg(n.LocalName) = n.InnerText
        Next
        Dim result As String
        ' Any key that is not blank passes here, while Google's service answered a fault for a key
        ' it had not issued.
        If arg("key").Trim().Length = 0 Then
            status = "500 Internal Server Error"
            result = "<SOAP-ENV:Fault><faultcode>SOAP-ENV:Server</faultcode><faultstring>Invalid authorization key: " & arg("key") & "</faultstring></SOAP-ENV:Fault>"
        ElseIf soapCall.LocalName = "doGetCachedPage" Then
            Dim page As Page = PageAt(arg("url"))
            Dim html As String = If(page Is Nothing, "<html><body>Your search - " & Enc(arg("url")) & " - did not match any documents.</body></html>", PageHtml(page))
            result = Reply("doGetCachedPage", "<return xsi:type=""xsd:base64Binary"">" & Convert.ToBase64String(Encoding.UTF8.GetBytes(html)) & "</return>")
        Else
            ' q is [operator:]"phrase" site:host, as the program builds it.
            Dim q As Match = Regex.Match(arg("q"), "^\s*(?:(\w+):)?""([^""]*)""\s*site:(\S+)")
            Dim op As String = q.Groups(1).Value.ToLower()
            Dim found = Pages.Where(Function(p) p.Host = q.Groups(3).Value.ToLower() AndAlso
                Has(If(op.EndsWith("intitle"), p.Title, If(op.EndsWith("inurl"), p.Url, p.Title & " " & p.Text())), q.Groups(2).Value)).ToList()
            ' Google's service refused a maxResults above 10; here start and maxResults only slice
            ' the matches.
            Dim shown = found.Skip(CInt(arg("start"))).Take(CInt(arg("maxResults"))).ToList()
            Dim items As New StringBuilder
            For Each p As Page In shown
                Dim snippet As String = p.Text()
                If snippet.Length > 150 Then snippet = snippet.Substring(0, snippet.LastIndexOf(" ", 150)) & " ..."
                items.Append("<item xsi:type=""ns1:ResultElement""><URL xsi:type=""xsd:string"">" & SecurityElement.Escape(p.Url) & "</URL>" &
                    "<title xsi:type=""xsd:string"">" & SecurityElement.Escape(Bold(p.Title, q.Groups(2).Value)) & "</title>" &
                    "<snippet xsi:type=""xsd:string"">" & SecurityElement.Escape(Bold(snippet, q.Groups(2).Value)) & "</snippet></item>")
            Next
            ' The estimated count here is the exact number of matches, where Google gave an
            ' estimate.
            result = Reply("doGoogleSearch", "<return xsi:type=""ns1:GoogleSearchResult"">" &
                "<estimatedTotalResultsCount xsi:type=""xsd:int"">" & found.Count & "</estimatedTotalResultsCount>" &
                "<resultElements xsi:type=""SOAP-ENC:Array"" SOAP-ENC:arrayType=""ns1:ResultElement[" & shown.Count & "]"">" & items.ToString() & "</resultElements></return>")
        End If
        Return "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf &
            "<SOAP-ENV:Envelope xmlns:SOAP-ENV=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:SOAP-ENC=""http://schemas.xmlsoap.org/soap/encoding/"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"">" &
            "<SOAP-ENV:Body>" & result & "</SOAP-ENV:Body></SOAP-ENV:Envelope>"
    End Function

    Function Reply(ByVal method As String, ByVal content As String) As String
        Return "<ns1:" & method & "Response xmlns:ns1=""urn:GoogleSearch"" SOAP-ENV:encodingStyle=""http://schemas.xmlsoap.org/soap/encoding/"">" & content & "</ns1:" & method & "Response>"
    End Function

    ' Google's titles and snippets are HTML, with the searched words in bold.
    Function Bold(ByVal text As String, ByVal phrase As String) As String
        Return Regex.Replace(Enc(text), Regex.Escape(Enc(phrase.Trim())), "<b>$0</b>", RegexOptions.IgnoreCase)
    End Function
End Module
