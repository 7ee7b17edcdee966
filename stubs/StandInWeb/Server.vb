' Stand-in for the network: the HTTP proxy end that the programs reach through http_proxy. Answers
' proxy-form requests (GET http://host/path HTTP/1.1) on 127.0.0.1 by host; http and https alike.

Public Class Request
    Public Method As String, Url As Uri, Headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public Body As String = "", Query As Specialized.NameValueCollection, Form As Specialized.NameValueCollection
    Public ReadOnly Property Path As String
        Get
            Return Url.AbsolutePath
        End Get
    End Property
    Public Function Param(name As String) As String
        Return If(Form(name), If(Query(name), ""))
    End Function
    Public Function Cookie(name As String) As String
        Dim c As String = Nothing
        If Not Headers.TryGetValue("Cookie", c) Then Return Nothing
        For Each part In c.Split(";"c)
            Dim kv = part.Trim().Split(New Char() {"="c}, 2)
            If kv.Length = 2 AndAlso kv(0) = name Then Return kv(1)
        Next
        Return Nothing
    End Function
End Class

Public Class Response
    Public Status As Integer = 200, ContentType As String = "text/html; charset=utf-8", Body As Byte() = {}, NoLength As Boolean
    Public Headers As New List(Of String)
    Public Shared Function Text(s As String, Optional type As String = "text/plain; charset=utf-8", Optional status As Integer = 200) As Response
        Return New Response With {.Body = Encoding.UTF8.GetBytes(s), .ContentType = type, .Status = status}
    End Function
    Public Shared Function Redirect(location As String) As Response
        Dim r = Text("<a href=""" & location & """>moved</a>", "text/html; charset=utf-8", 302)
        r.Headers.Add("Location: " & location)
        Return r
    End Function
End Class

Partial Public Class Server
    Private listener As TcpListener, running As Boolean
    Public Port As Integer
    Public DataFile As String

    ''' <summary>Starts a server on 127.0.0.1 (port 0 = a free one, see Port), seeded from dataFile.
    ''' toolFiles: "TOOL=PATH" items naming the file sent for a tool (overrides the data file).</summary>
    Public Shared Function Start(port As Integer, dataFile As String, ParamArray toolFiles As String()) As Server
        Dim s As New Server With {.DataFile = dataFile}
        If dataFile IsNot Nothing Then s.LoadData(dataFile)
        For Each tf In If(toolFiles, {})
            Dim kv = tf.Split(New Char() {"="c}, 2)
            If Not s.Tools.ContainsKey(kv(0)) Then s.Tools(kv(0)) = New Tool With {.Name = kv(0), .Version = "1.0"}
            s.Tools(kv(0)).File = Path.GetFullPath(kv(1))
        Next
        s.listener = New TcpListener(IPAddress.Loopback, port)
        s.listener.Start()
        s.Port = CType(s.listener.LocalEndpoint, IPEndPoint).Port
        s.running = True
        Dim t As New Thread(AddressOf s.AcceptLoop) With {.IsBackground = True, .Name = "StandInWeb"}
        t.Start()
        Return s
    End Function

    Public Sub [Stop]()
        running = False
        Try
            listener.Stop()
        Catch
        End Try
    End Sub

    Private Sub AcceptLoop()
        While running
            Try
                Dim c = listener.AcceptTcpClient()
                ThreadPool.QueueUserWorkItem(Sub() Serve(c))
            Catch
                If Not running Then Exit While
            End Try
        End While
    End Sub

    Private Shared Function ReadLine(s As Stream) As String
        Dim ms As New MemoryStream
        Do
            Dim b = s.ReadByte()
            If b < 0 Then
                If ms.Length = 0 Then Return Nothing
                Exit Do
            End If
            If b = 10 Then Exit Do
            If b <> 13 Then ms.WriteByte(CByte(b))
        Loop
        Return Encoding.UTF8.GetString(ms.ToArray())
    End Function

    Private Sub Serve(c As TcpClient)
        Try
            Using c
                Dim s = c.GetStream()
                s.ReadTimeout = 60000
                Dim first = ReadLine(s)
                If String.IsNullOrEmpty(first) Then Return
                Dim parts = first.Split(" "c)
                Dim req As New Request With {.Method = parts(0).ToUpperInvariant()}
                Do
                    Dim hl = ReadLine(s)
                    If String.IsNullOrEmpty(hl) Then Exit Do
                    Dim i = hl.IndexOf(":"c)
                    ' A repeated header name overwrites the earlier value here. A real HTTP server
                    ' keeps both values.
                    If i > 0 Then req.Headers(hl.Substring(0, i).Trim()) = hl.Substring(i + 1).Trim()
                Loop
                Dim resp As Response
                If req.Method = "CONNECT" Then
                    resp = Response.Text("The stand-in web has no TLS; fetch https:// addresses as http://", , 501)
                Else
                    If req.Headers.ContainsKey("Expect") AndAlso req.Headers("Expect").ToLowerInvariant().Contains("100-continue") Then
                        Dim cont = Encoding.ASCII.GetBytes("HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
                        s.Write(cont, 0, cont.Length)
                    End If
                    Dim len As Integer = 0
                    ' The body is read only by Content-Length, and a missing or unparsable value
                    ' counts as zero. A chunked request body, which HTTP/1.1 servers must accept,
                    ' is therefore read as empty here.
                    If req.Headers.ContainsKey("Content-Length") Then Integer.TryParse(req.Headers("Content-Length"), len)
                    Dim body(len - 1) As Byte, got = 0
                    While got < len
                        Dim n = s.Read(body, got, len - got)
                        If n <= 0 Then Exit While
                        got += n
                    End While
                    req.Body = Encoding.UTF8.GetString(body, 0, got)
                    Dim target = parts(1)
                    If Not target.StartsWith("http://", StringComparison.OrdinalIgnoreCase) AndAlso Not target.StartsWith("https://", StringComparison.OrdinalIgnoreCase) Then
                        target = "http://" & If(req.Headers.ContainsKey("Host"), req.Headers("Host"), "standin.local") & target
                    End If
                    req.Url = New Uri(target)
                    req.Query = HttpUtility.ParseQueryString(req.Url.Query)
                    req.Form = HttpUtility.ParseQueryString(If(req.Method = "POST", req.Body, ""))
                    SyncLock Me
                        If Visits.Count < 50000 Then Visits.Add(req.Method & " " & req.Url.ToString())
                        Try
                            resp = Route(req)
                        Catch ex As Exception
                            resp = Response.Text("Stand-in server error: " & ex.ToString(), , 500)
                        End Try
                    End SyncLock
                End If
                Dim head As New StringBuilder
                head.Append("HTTP/1.1 " & resp.Status & " " & StatusText(resp.Status) & vbCrLf)
                head.Append("Content-Type: " & resp.ContentType & vbCrLf)
                If Not resp.NoLength Then head.Append("Content-Length: " & resp.Body.Length & vbCrLf)
                ' Every response closes the connection, unlike HTTP/1.1's default of keeping it
                ' open for further requests, so a client must open a new connection for each
                ' request.
                head.Append("Cache-Control: no-cache" & vbCrLf & "Connection: close" & vbCrLf)
                For Each hdr In resp.Headers
                    head.Append(hdr & vbCrLf)
                Next
                head.Append(vbCrLf)
                Dim hb = Encoding.UTF8.GetBytes(head.ToString())
                s.Write(hb, 0, hb.Length)
                If req.Method <> "HEAD" Then s.Write(resp.Body, 0, resp.Body.Length)
                s.Flush()
                c.Client.Shutdown(SocketShutdown.Send)
            End Using
        Catch
        End Try
    End Sub

    Private Shared Function StatusText(code As Integer) As String
        Select Case code
            Case 200 : Return "OK"
            Case 302 : Return "Found"
            Case 403 : Return "Forbidden"
            Case 404 : Return "Not Found"
            Case 501 : Return "Not Implemented"
            ' Codes not listed, such as the 500 sent when Route throws, get the reason phrase
            ' Error rather than their standard one, for example Internal Server Error.
            Case Else : Return "Error"
        End Select
    End Function

    Private Function Route(req As Request) As Response
        Dim host = req.Url.Host.ToLowerInvariant()
        ' Any path ending in .png is answered with a drawn picture before the host is looked at.
        ' So image addresses on any host, real or not, get these pictures, never the host's own
        ' images.
        If req.Path.EndsWith(".png", StringComparison.OrdinalIgnoreCase) Then Return Png(req)
        Select Case host
            Case "www.pinterest.com", "pinterest.com" : Return Pinterest(req)
            Case "www.bing.com", "bing.com" : Return Bing(req)
            Case "updates.example" : Return Updates(req)
            Case "support.example" : Return Support(req)
            Case "blog.example" : Return Blog(req)
            Case "standin.local" : Return StandIn(req)
            Case "ajax.googleapis.com"
                ' Stand-in for jquery.min.js: just what InjectCleanupScripts' ie_removechild calls.
                Return Response.Text("window.jQuery=window.$=function(s){return {off:function(){return this}}};", "application/javascript")
        End Select
        Return NotFound("The stand-in web has no site " & host)
    End Function

    Private Shared Function NotFound(msg As String) As Response
        Return Response.Text(Page("Not found", "<h1>Not found</h1><p>" & H(msg) & "</p><p><a href=""/"">Home</a></p>"), "text/html; charset=utf-8", 404)
    End Function

    Private Function StandIn(req As Request) As Response
        Select Case req.Path
            Case "/state" : Return Response.Text(StateJson(), "application/json; charset=utf-8")
            Case "/tool"
                ' /tool?name=sm&version=1.134&file=/path : changes what the update host offers.
                Dim n = req.Param("name")
                If Not Tools.ContainsKey(n) Then Tools(n) = New Tool With {.Name = n, .Version = ""}
                If req.Param("version") <> "" Then Tools(n).Version = req.Param("version")
                If req.Param("file") <> "" Then Tools(n).File = req.Param("file")
                Return Response.Text("ok")
        End Select
        Return Response.Text("StandInWeb: /state (JSON), /tool?name=&version=&file=")
    End Function

    ''' <summary>HTML-encodes text for element content and attribute values.</summary>
    Public Shared Function H(s As String) As String
        Return WebUtility.HtmlEncode(If(s, ""))
    End Function

    Public Shared Function Page(title As String, body As String, Optional head As String = "") As String
        Return "<!DOCTYPE html>" & vbLf & "<html><head>" & head & "<meta charset=""utf-8""><title>" & H(title) & "</title></head>" & vbLf &
            "<body>" & vbLf & body & vbLf & "</body></html>" & vbLf
    End Function

    Private Shared Function Html(title As String, body As String, Optional head As String = "") As Response
        Return Response.Text(Page(title, body, head), "text/html; charset=utf-8")
    End Function
End Class

Public Module Program
    ''' <summary>StandInWeb.exe [PORT [DATAFILE [TOOL=FILE ...]]]: prints the port, then serves until killed.</summary>
    Public Sub Main(args As String())
        Dim port = If(args.Length > 0, CInt(args(0)), 0)
        Dim data = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "standin-data.txt"))
        If args.Length < 2 AndAlso Not File.Exists(data) Then data = "stubs/standin-data.txt"
        Dim s = Server.Start(port, data, args.Skip(2).ToArray())
        Console.WriteLine(s.Port)
        Console.Out.Flush()
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Module
