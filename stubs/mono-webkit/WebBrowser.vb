' Stand-in for the Windows browser engine (Internet Explorer) under Mono's WebBrowser, built on AngleSharp.
' Mono's System.Windows.Forms.WebBrowser loads this class (MONO_BROWSER_ENGINE=webkit, assembly mono-webkit).
' Loads run asynchronously: LoadStarted is posted to the UI thread, the page is fetched and parsed on a
' worker, and the remaining load events are raised on the UI thread. Superseded loads are dropped.
Namespace Global.Mono.WebKit

    ' The engine. Visual Basic cannot implement IWebBrowser itself (its CreateNewWindow event's delegate
    ' returns a value), so Mono talks to it through WebBrowser, a proxy that forwards IWebBrowser calls here.
    Public Class Engine
        Implements INavigation

        Private Ctl As System.Windows.Forms.Control
        Private Ver As Integer
        Private Win As BrowserWindow
        Private ReadOnly Hist As New List(Of String)
        Private HistPos As Integer = -1
        Friend Current As Page

        Public Function Load(handle As IntPtr, width As Integer, height As Integer) As Boolean
            Ctl = System.Windows.Forms.Control.FromHandle(handle)
            ' A finalizer-thread Dispose would call Shutdown through the remoting proxy, which Mono cannot do
            ' there (BadImageFormatException, fatal); an undisposed control is left to process exit instead.
            If Ctl IsNot Nothing Then GC.SuppressFinalize(Ctl)
            Win = New BrowserWindow(Me)
            Return True
        End Function

        ' Starts a load of url (GET, or POST with a url-encoded body), or of the given markup.
        ' From WebBrowser.Navigate (started) the load has started when the call returns, as in IE: a posted LoadStarted
        ' and the page's commit could both run in one DoEvents, and NavigateTo would never see ReadyState leave Complete.
        Friend Sub StartLoad(url As String, method As String, body As String, Optional html As String = Nothing, Optional histIndex As Integer = -1, Optional started As Boolean = False)
            Dim u As Uri = Nothing
            If Not Uri.TryCreate(url, UriKind.Absolute, u) AndAlso Not Uri.TryCreate("http://" & url, UriKind.Absolute, u) Then u = New Uri("about:blank")
            url = u.AbsoluteUri
            Dim v = Interlocked.Increment(Ver)
            If started Then RaiseEvent LoadStarted(Me, New LoadStartedEventArgs(url, "")) Else Post(Sub() RaiseEvent LoadStarted(Me, New LoadStartedEventArgs(url, "")))
            ThreadPool.QueueUserWorkItem(
                Sub(state)
                    Dim p As Page
                    Try
                        p = Page.Open(Me, url, method, body, html)
                    Catch ex As System.Exception
                        p = Page.Open(Me, url, "GET", Nothing, "<html><head><title>Cannot display the webpage</title></head><body>" & WebUtility.HtmlEncode(ex.Message) & "</body></html>")
                    End Try
                    Post(Sub() Commit(v, p, histIndex))
                End Sub)
        End Sub

        Private Sub Commit(v As Integer, p As Page, histIndex As Integer)
            If v <> Ver Then Return
            If Current IsNot Nothing Then Current.Live = False
            Current = p
            If histIndex >= 0 Then
                HistPos = histIndex
            Else
                If HistPos + 1 < Hist.Count Then Hist.RemoveRange(HistPos + 1, Hist.Count - HistPos - 1)
                Hist.Add(p.Url)
                HistPos = Hist.Count - 1
            End If
            RaiseEvent LoadCommited(Me, New LoadCommitedEventArgs(p.Url))
            RaiseEvent ProgressChanged(Me, New ProgressChangedEventArgs(100, 100))
            RaiseEvent LoadFinished(Me, New LoadFinishedEventArgs(p.Url))
        End Sub

        Friend Sub Post(a As Action)
            Try
                If Ctl IsNot Nothing AndAlso Ctl.IsHandleCreated AndAlso Not Ctl.IsDisposed Then Ctl.BeginInvoke(a) Else a()
            Catch
            End Try
        End Sub

        Public ReadOnly Property Document As IDocument
            Get
                Return If(Current Is Nothing, Nothing, Current.Main)
            End Get
        End Property
        Public ReadOnly Property Initialized As Boolean
            Get
                Return Win IsNot Nothing
            End Get
        End Property
        Public ReadOnly Property Navigation As INavigation
            Get
                Return Me
            End Get
        End Property
        ''' <summary>
        ''' Offline is only stored in this stub, and loads still go to the network; a real engine
        ''' would hold its loads back while offline.
        ''' </summary>
        Public Property Offline As Boolean
        Public ReadOnly Property Window As IWindow
            Get
                Return Win
            End Get
        End Property

        Public Sub Render(html As String)
            Render(html, "about:blank", "text/html")
        End Sub
        ''' <summary>
        ''' contentType is ignored in this stub, so the markup is always treated as HTML.
        ''' </summary>
        Public Sub Render(html As String, uri As String, contentType As String)
            StartLoad(If(uri, "about:blank"), "GET", Nothing, If(html, ""))
        End Sub
        Public Sub Render(data As Byte())
            Render(Encoding.UTF8.GetString(data))
        End Sub
        Public Sub ExecuteScript(script As String)
            If Current IsNot Nothing Then Current.RunJs(script)
        End Sub
        ''' <summary>
        ''' Activate, Deactivate, FocusIn, FocusOut and Resize do nothing in this stub, because
        ''' nothing is laid out or drawn.
        ''' </summary>
        Public Sub Activate()
        End Sub
        Public Sub Deactivate()
        End Sub
        Public Sub FocusIn(focus As FocusOption)
        End Sub
        Public Sub FocusOut()
        End Sub
        Public Sub Resize(width As Integer, height As Integer)
        End Sub
        Public Sub Shutdown()
            ' Shutdown only raises Ver, so pending commits are dropped; no worker is stopped and
            ' no resource is freed.
            Interlocked.Increment(Ver)
        End Sub

        ' INavigation
        Public Sub Go(url As String) Implements INavigation.Go
            StartLoad(url, "GET", Nothing, started:=True)
        End Sub
        ''' <summary>
        ''' LoadFlags are ignored in this stub; every load is a plain GET.
        ''' </summary>
        Public Sub Go(url As String, flags As LoadFlags) Implements INavigation.Go
            Go(url)
        End Sub
        Public Sub Go(index As Integer) Implements INavigation.Go
            If index >= 0 AndAlso index < Hist.Count Then StartLoad(Hist(index), "GET", Nothing, Nothing, index)
        End Sub
        Public Sub Go(index As Integer, relative As Boolean) Implements INavigation.Go
            Go(If(relative, HistPos + index, index))
        End Sub
        Public Function Back() As Boolean Implements INavigation.Back
            If Not CanGoBack Then Return False
            Go(HistPos - 1)
            Return True
        End Function
        Public Function Forward() As Boolean Implements INavigation.Forward
            If Not CanGoForward Then Return False
            Go(HistPos + 1)
            Return True
        End Function
        Public Sub Home() Implements INavigation.Home
            Go("about:blank")
        End Sub
        ''' <summary>
        ''' A reload is a fresh GET of the history URL, so the body of a posted page is not sent
        ''' again.
        ''' </summary>
        Public Sub Reload() Implements INavigation.Reload
            If HistPos >= 0 Then Go(HistPos)
        End Sub
        ''' <summary>
        ''' ReloadOption is ignored in this stub.
        ''' </summary>
        Public Sub Reload(opt As ReloadOption) Implements INavigation.Reload
            Reload()
        End Sub
        Public Sub [Stop]() Implements INavigation.Stop
            Interlocked.Increment(Ver)
        End Sub
        Public ReadOnly Property CanGoBack As Boolean Implements INavigation.CanGoBack
            Get
                Return HistPos > 0
            End Get
        End Property
        Public ReadOnly Property CanGoForward As Boolean Implements INavigation.CanGoForward
            Get
                Return HistPos + 1 < Hist.Count
            End Get
        End Property
        Public ReadOnly Property HistoryCount As Integer Implements INavigation.HistoryCount
            Get
                Return Hist.Count
            End Get
        End Property

        ' Events Mono subscribes to (CreateNewWindow is accepted by the proxy); only the load events are raised.
        Public Event Alert As AlertEventHandler
        Public Event ContextMenuShown As ContextMenuEventHandler
        Public Event Focus As EventHandler
        Public Event KeyDown As NodeEventHandler
        Public Event KeyPress As NodeEventHandler
        Public Event KeyUp As NodeEventHandler
        Public Event LoadCommited As LoadCommitedEventHandler
        Public Event LoadFinished As LoadFinishedEventHandler
        Public Event LoadStarted As LoadStartedEventHandler
        Public Event MouseClick As NodeEventHandler
        Public Event MouseDoubleClick As NodeEventHandler
        Public Event MouseDown As NodeEventHandler
        Public Event MouseEnter As NodeEventHandler
        Public Event MouseLeave As NodeEventHandler
        Public Event MouseMove As NodeEventHandler
        Public Event MouseUp As NodeEventHandler
        Public Event NavigationRequested As NavigationRequestedEventHandler
        Public Event ProgressChanged As ProgressChangedEventHandler
        Public Event SecurityChanged As SecurityChangedEventHandler
        Public Event StatusChanged As StatusChangedEventHandler
    End Class

    ' The browser's window: no layout, so scrolling does nothing.
    Friend Class BrowserWindow
        Implements IWindow

        Private ReadOnly B As Engine
        Sub New(b As Engine)
            Me.B = b
        End Sub
        Public Sub ScrollTo(x As Integer, y As Integer) Implements IWindow.ScrollTo
        End Sub
        Public Sub Open(url As String) Implements IWindow.Open
            B.Go(url)
        End Sub
        Public Sub Focus() Implements IWindow.Focus
        End Sub
        ''' <summary>
        ''' Attach and detach keep no handler in this stub, so window events never reach a
        ''' subscriber.
        ''' </summary>
        Public Sub AttachEventHandler(eventName As String, handler As EventHandler) Implements IWindow.AttachEventHandler
        End Sub
        Public Sub DetachEventHandler(eventName As String, handler As EventHandler) Implements IWindow.DetachEventHandler
        End Sub
        Public Overrides Function Equals(obj As Object) As Boolean Implements IWindow.Equals
            Return obj Is Me
        End Function
        Public Overrides Function GetHashCode() As Integer Implements IWindow.GetHashCode
            Return MyBase.GetHashCode()
        End Function
        Public ReadOnly Property Document As IDocument Implements IWindow.Document
            Get
                Return B.Document
            End Get
        End Property
        ''' <summary>
        ''' Frames and History throw in this stub instead of returning a collection.
        ''' </summary>
        Public ReadOnly Property Frames As IWindowCollection Implements IWindow.Frames
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        Public ReadOnly Property History As IHistory Implements IWindow.History
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        Public Property Name As String = "" Implements IWindow.Name
        Public ReadOnly Property Parent As IWindow Implements IWindow.Parent
            Get
                Return Me
            End Get
        End Property
        Public ReadOnly Property StatusText As String = "" Implements IWindow.StatusText
        Public ReadOnly Property Top As IWindow Implements IWindow.Top
            Get
                Return Me
            End Get
        End Property
        Public Event [Error] As EventHandler Implements IWindow.Error
        Public Event Load As EventHandler Implements IWindow.Load
        Public Event OnBlur As EventHandler Implements IWindow.OnBlur
        Public Event OnFocus As EventHandler Implements IWindow.OnFocus
        Public Event Scroll As EventHandler Implements IWindow.Scroll
        Public Event Unload As EventHandler Implements IWindow.Unload
    End Class

    ' HTTP for pages, forms and scripts: one cookie jar for the process, the default (http_proxy) proxy,
    ' https fetched as plain http, redirects followed by hand so every hop's cookies are kept.
    Friend Class Net
        Friend Shared ReadOnly Jar As New CookieContainer()

        Friend Shared Function Fetch(url As String, method As String, body As String, ByRef final As String, ByRef contentType As String, Optional ByRef status As Integer = 0) As Byte()
            Dim u As New Uri(url)
            For hop = 0 To 20
                Dim wire = u.AbsoluteUri
                If u.Scheme = Uri.UriSchemeHttps Then wire = New UriBuilder(u) With {.Scheme = "http", .Port = If(u.IsDefaultPort, 80, u.Port)}.Uri.AbsoluteUri
                Dim req = CType(WebRequest.Create(wire), HttpWebRequest)
                req.AllowAutoRedirect = False
                req.Method = method
                req.Timeout = 60000
                req.UserAgent = "Mozilla/5.0 (Windows NT 6.3; Trident/7.0; rv:11.0) like Gecko"
                Dim c = Jar.GetCookieHeader(u)
                If c <> "" Then req.Headers("Cookie") = c
                If body IsNot Nothing Then
                    Dim b = Encoding.UTF8.GetBytes(body)
                    req.ContentType = "application/x-www-form-urlencoded"
                    req.ContentLength = b.Length
                    Using s = req.GetRequestStream()
                        s.Write(b, 0, b.Length)
                    End Using
                End If
                Dim resp As HttpWebResponse
                Try
                    resp = CType(req.GetResponse(), HttpWebResponse)
                Catch ex As WebException When ex.Response IsNot Nothing
                    resp = CType(ex.Response, HttpWebResponse)
                End Try
                Using resp
                    Dim sc = resp.Headers("Set-Cookie")
                    If Not String.IsNullOrEmpty(sc) Then
                        Try
                            Jar.SetCookies(u, sc)
                        Catch
                        End Try
                    End If
                    status = CInt(resp.StatusCode)
                    Dim loc = resp.Headers("Location")
                    If status >= 300 AndAlso status < 400 AndAlso Not String.IsNullOrEmpty(loc) Then
                        u = New Uri(u, loc)
                        If status <> 307 AndAlso status <> 308 Then method = "GET" : body = Nothing
                        Continue For
                    End If
                    contentType = resp.ContentType
                    final = u.AbsoluteUri
                    Using ms As New MemoryStream()
                        resp.GetResponseStream().CopyTo(ms)
                        Return ms.ToArray()
                    End Using
                End Using
            Next
            Throw New WebException("Too many redirects")
        End Function
    End Class

    ' Lets AngleSharp load external scripts through Net.Fetch (same proxy and cookies).
    Friend Class Requester
        Inherits AngleSharp.Io.BaseRequester

        Public Overrides Function SupportsProtocol(protocol As String) As Boolean
            Return protocol = "http" OrElse protocol = "https"
        End Function

        Protected Overrides Function PerformRequestAsync(request As AngleSharp.Io.Request, cancel As CancellationToken) As Task(Of AngleSharp.Io.IResponse)
            Dim res As New AngleSharp.Io.DefaultResponse With {.Headers = New Dictionary(Of String, String), .Address = request.Address}
            Try
                ' Nothing is drawn, so images and style sheets are not fetched.
                If System.Text.RegularExpressions.Regex.IsMatch(request.Address.Path, "\.(png|jpe?g|gif|webp|svg|ico|css)$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New NotSupportedException()
                Dim final As String = Nothing, ct As String = Nothing, status As Integer
                res.Content = New MemoryStream(Net.Fetch(request.Address.Href, "GET", Nothing, final, ct, status))
                res.StatusCode = CType(status, HttpStatusCode)
                If ct IsNot Nothing Then res.Headers("Content-Type") = ct
            Catch
                res.StatusCode = HttpStatusCode.NotFound
                res.Content = New MemoryStream()
            End Try
            Return Task.FromResult(Of AngleSharp.Io.IResponse)(res)
        End Function
    End Class

End Namespace
