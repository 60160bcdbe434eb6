' Stand-in for the online business directory and the businesses' own web sites, which can't be
' reached from here. It is an HTTP proxy on 127.0.0.1: the program is pointed at it with the
' http_proxy setting and keeps its own fixed host name. Every page is built on request from the
' data file businesses.txt.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' Start loads the businesses list once and shares it with every connection, and the code shown
''' here only reads that list. A background thread accepts loopback clients and queues each one to
''' the thread pool. There Serve reads the request line and Host header, rebuilds the absolute URL
''' and writes one response before the client is disposed. Page chooses the body by host: the
''' directory host answers only /listings.jsp, filtered by category and place and paged by offset.
''' Any other host must match a listed business's website and gets its home, about or contact page;
''' everything else is a 404.
''' </summary>
Public Module DirectoryServer
    Public Const DirectoryHost As String = "yellowpages.superpages.com"
    Private Const PageSize As Integer = 15

    ''' <summary>Usage: DirectoryStandIn.exe PORT [DATAFILE]. Serves until the process ends.</summary>
    Sub Main(ByVal args() As String)
        Dim dataFile As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "businesses.txt"))
        Console.WriteLine("Directory stand-in on 127.0.0.1:" & Start(Integer.Parse(args(0)), dataFile))
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ''' <summary>Starts serving on the port (0: a free one) and returns the port.</summary>
    Public Function Start(ByVal port As Integer, ByVal dataFile As String) As Integer
        Dim businesses As List(Of Business) = Business.Load(dataFile)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim accept As New Thread(Sub()
                                     While True
                                         Dim client As TcpClient = listener.AcceptTcpClient()
                                         ThreadPool.QueueUserWorkItem(Sub() Serve(client, businesses))
                                     End While
                                 End Sub)
        accept.IsBackground = True
        accept.Start()
        Return CType(listener.LocalEndpoint, IPEndPoint).Port
    End Function

    Private Sub Serve(ByVal client As TcpClient, ByVal businesses As List(Of Business))
        Using client
            Dim stream As NetworkStream = client.GetStream()
            Dim reader As New StreamReader(stream, Encoding.ASCII)
            Dim target As String = reader.ReadLine().Split(" "c)(1)
            Dim host As String = ""
            Dim line As String = reader.ReadLine()
            While Not String.IsNullOrEmpty(line)
                If line.StartsWith("Host:", StringComparison.OrdinalIgnoreCase) Then host = line.Substring(5).Trim()
                line = reader.ReadLine()
            End While
            ' A proxy request names the whole URL; a direct one only the path.
            Dim url As New Uri(If(target.StartsWith("/"), "http://" & host & target, target))
            Dim body As String = Page(url, businesses)
            Dim content() As Byte = Encoding.UTF8.GetBytes(If(body, "<html><body>Not found</body></html>"))
            Dim head() As Byte = Encoding.ASCII.GetBytes(If(body Is Nothing, "HTTP/1.1 404 Not Found", "HTTP/1.1 200 OK") & vbCrLf &
                "Content-Type: text/html; charset=utf-8" & vbCrLf & "Content-Length: " & content.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
            stream.Write(head, 0, head.Length)
            stream.Write(content, 0, content.Length)
        End Using
    End Sub

    ''' <summary>The page for the URL, or Nothing where there is none.</summary>
    Public Function Page(ByVal url As Uri, ByVal businesses As List(Of Business)) As String
        If url.Host.Equals(DirectoryHost, StringComparison.OrdinalIgnoreCase) Then
            Return If(url.AbsolutePath = "/listings.jsp", Listings(Query(url), businesses), Nothing)
        End If
        Dim site As Business = businesses.Find(Function(b) b.Website <> "" AndAlso New Uri("http://" & b.Website).Host.Equals(url.Host, StringComparison.OrdinalIgnoreCase))
        If site Is Nothing Then Return Nothing
        Select Case url.AbsolutePath
            Case "/", "/index.html"
                Return "<html><body><h1>" & Html(site.Name) & "</h1><p>" & Html(site.Street) & " " & Html(site.City) & "</p>" &
                    "<a href=""about.html"">About Us</a> | <a href=""/contact.html"">Contact Us</a></body></html>"
            Case "/about.html"
                Return "<html><body><h1>About " & Html(site.Name) & "</h1><p>Family run since 1990. Write to " & String.Join(", ", site.Emails.Take(1)) & ".</p></body></html>"
            Case "/contact.html"
                Return "<html><body><h1>Contact</h1><p>" & String.Join("<br>", site.Emails) & "</p></body></html>"
        End Select
        Return Nothing
    End Function

    ''' <summary>The query's fields; "+", "%20" and spaces all read as a space.</summary>
    Private Function Query(ByVal url As Uri) As Dictionary(Of String, String)
        Dim fields As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each pair As String In url.Query.TrimStart("?"c).Split("&"c)
            Dim parts() As String = pair.Split(New Char() {"="c}, 2)
            If parts.Length = 2 Then fields(parts(0)) = Uri.UnescapeDataString(parts(1).Replace("+", " ")).Trim()
        Next
        Return fields
    End Function

    ''' <summary>The businesses of category C in the city and state of L ("City ST"), PageSize a page from offset PI.</summary>
    Private Function Listings(ByVal fields As Dictionary(Of String, String), ByVal businesses As List(Of Business)) As String
        Dim category As String = If(fields.ContainsKey("C"), fields("C"), "")
        Dim place As String = If(fields.ContainsKey("L"), fields("L"), "")
        Dim split As Integer = place.LastIndexOf(" "c)
        Dim city As String = If(split < 0, place, place.Substring(0, split).Trim())
        Dim state As String = If(split < 0, "", place.Substring(split + 1))
        Dim found As List(Of Business) = businesses.FindAll(Function(b) b.Category.Equals(category, StringComparison.OrdinalIgnoreCase) AndAlso
            b.City.Equals(city, StringComparison.OrdinalIgnoreCase) AndAlso b.State.Equals(state, StringComparison.OrdinalIgnoreCase))
        If found.Count = 0 Then
            Return "<html><body><p class=""errortext"">We could not find any results for " & Html(category) & " in " & Html(place) & ".</p></body></html>"
        End If
        Dim offset As Integer = 0
        If fields.ContainsKey("PI") Then Integer.TryParse(fields("PI"), offset)
        Dim page As New StringBuilder("<html><body><div class=""srchhdr""><span class=""lgtxt"">" & found.Count & "</span> Results found for " &
            Html(category) & " in " & Html(city) & ", " & Html(state) & "</div>" & vbLf & "<b>All&nbsp;Listings</b>" & vbLf)
        For Each b As Business In found.Skip(offset).Take(PageSize)
            page.Append("<div class=""listing""><h3 class=""lstname""><a href=""http://" & DirectoryHost & "/bp/" & Uri.EscapeDataString(b.Name) & """>" & Html(b.Name) & "</a></h3>" & vbLf)
            For Each phone As String In b.Phones
                page.Append("<span class=""phonetxt"">" & Html(phone) & "</span>" & vbLf)
            Next
            If b.Fax <> "" Then page.Append("<span class=""phonetxt"">(fax) " & Html(b.Fax) & "</span>" & vbLf)
            page.Append("<p class=""address"">" & If(b.Street = "", "", Html(b.Street) & "<br/>") & Html(b.City) & ", " & b.State &
                " <span class=""zipval""><span class=""postalCode"">" & b.Zip & "</span></span></p>" & vbLf)
            If b.Website <> "" Then
                page.Append("<div style=""white-space: nowrap;""><a class=""url"" href=""http://" & DirectoryHost & "/redirect?FL=url&amp;LOC=http://" & b.Website & """>Visit Web Site</a></div>" & vbLf)
            End If
            page.Append("</div>" & vbLf)
        Next
        Return page.Append("</body></html>").ToString()
    End Function

    Private Function Html(ByVal text As String) As String
        Return WebUtility.HtmlEncode(text).Replace("&#39;", "'")
    End Function

    ''' <summary>A line of the data file: name|category|street|city|state|zip|phones|fax|web site|e-mails, lists split by ";".</summary>
    Public Class Business
        Public Name, Category, Street, City, State, Zip, Fax, Website As String
        Public Phones(), Emails() As String

        Public Shared Function Load(ByVal dataFile As String) As List(Of Business)
            Dim list As New List(Of Business)
            For Each line As String In File.ReadAllLines(dataFile)
                If line.Trim() = "" OrElse line.StartsWith("#") Then Continue For
                Dim f() As String = line.Split("|"c)
                list.Add(New Business With {.Name = f(0), .Category = f(1), .Street = f(2), .City = f(3), .State = f(4), .Zip = f(5),
                    .Phones = f(6).Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries), .Fax = f(7), .Website = f(8),
                    .Emails = f(9).Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)})
            Next
            Return list
        End Function
    End Class
End Module
