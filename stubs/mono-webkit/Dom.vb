' Stand-in for the Windows browser engine (Internet Explorer) under Mono's WebBrowser, built on AngleSharp.
' The DOM Mono's HtmlDocument/HtmlElement read: AngleSharp nodes wrapped once each, answering as IE does.
Namespace Global.Mono.WebKit

    ' One loaded document: its AngleSharp DOM, final URL and the wrappers of its elements.
    Friend Class Page
        Friend Browser As Engine
        Friend Doc As AD.IDocument
        Friend Url As String
        Friend Live As Boolean = True
        Friend Main As DocNode
        Private ReadOnly Map As New Dictionary(Of AD.INode, ElemNode)

        Friend Shared Function Open(b As Engine, url As String, method As String, body As String, html As String) As Page
            Dim p As New Page With {.Browser = b, .Url = url}
            Dim bytes As Byte(), ct As String = "text/html; charset=utf-8"
            If html Is Nothing Then
                bytes = Net.Fetch(url, method, body, p.Url, ct)
            Else
                bytes = Encoding.UTF8.GetBytes(html)
            End If
            Dim cfg = Configuration.Default.WithJs().With(New Requester()).WithDefaultLoader(New AngleSharp.Io.LoaderOptions With {.IsResourceLoadingEnabled = True, .IsNavigationDisabled = True})
            Dim ctx = BrowsingContext.[New](cfg)
            p.Doc = ctx.OpenAsync(Sub(r) r.Content(New MemoryStream(bytes), True).Address(p.Url).Header("Content-Type", If(ct, "text/html"))).Result
            p.Main = New DocNode(p, Nothing)
            Return p
        End Function

        Friend Function Wrap(e As AD.IElement) As ElemNode
            If e Is Nothing Then Return Nothing
            Dim w As ElemNode = Nothing
            If Not Map.TryGetValue(e, w) Then
                w = New ElemNode(Me, e)
                Map(e) = w
            End If
            Return w
        End Function

        Friend Function List(items As IEnumerable(Of AD.IElement)) As ElemList
            Dim l As New ElemList()
            If items IsNot Nothing Then
                For Each e In items
                    l.Add(Wrap(e))
                Next
            End If
            Return l
        End Function

        ' Runs script in the page; errors are swallowed as IE does with script errors suppressed.
        Friend Function RunJs(code As String) As Object
            Try
                Return AngleSharp.Js.JsApiExtensions.ExecuteScript(Doc, code, "text/javascript", Nothing)
            Catch
                Return Nothing
            End Try
        End Function

        Friend Function Absolute(href As String) As String
            Try
                Return New Uri(New Uri(If(Doc.BaseUri, Url)), href).AbsoluteUri
            Catch
                Return href
            End Try
        End Function

        ' Scripts see the event first; then the element's default action runs.
        Friend Sub Click(e As AD.IElement)
            Dim go = True
            Try
                go = e.Dispatch(New AD.Events.Event("click", True, True))
            Catch
            End Try
            If Not go Then Return
            Dim type = If(e.GetAttribute("type"), "").ToLowerInvariant()
            Select Case e.LocalName
                Case "a", "area"
                    Dim href = e.GetAttribute("href")
                    If Not String.IsNullOrEmpty(href) AndAlso Not href.StartsWith("javascript:", StringComparison.OrdinalIgnoreCase) AndAlso Not href.StartsWith("#") Then Browser.StartLoad(Absolute(href), "GET", Nothing)
                Case "button"
                    If type = "" OrElse type = "submit" Then Submit(FormOf(e), e)
                Case "input"
                    If type = "submit" OrElse type = "image" Then
                        Submit(FormOf(e), e)
                    ElseIf type = "checkbox" OrElse type = "radio" Then
                        CType(e, AH.IHtmlInputElement).IsChecked = type = "radio" OrElse Not CType(e, AH.IHtmlInputElement).IsChecked
                    End If
            End Select
        End Sub

        Private Shared Function FormOf(e As AD.IElement) As AD.IElement
            Dim f = e.ParentElement
            While f IsNot Nothing AndAlso f.LocalName <> "form"
                f = f.ParentElement
            End While
            Return f
        End Function

        ' Sends a form: GET as a query, POST url-encoded. A target naming an iframe of the page is sent in
        ' the background and the page stays.
        Friend Sub Submit(form As AD.IElement, submitter As AD.IElement)
            If form Is Nothing Then Return
            Dim pairs As New List(Of String)
            For Each f In form.QuerySelectorAll("input,select,textarea,button")
                Dim n = f.GetAttribute("name"), t = If(f.GetAttribute("type"), "").ToLowerInvariant()
                If String.IsNullOrEmpty(n) OrElse f.HasAttribute("disabled") Then Continue For
                ' An image submitter goes out here as name=value, whereas a browser sends the
                ' click position as name.x and name.y instead.
                If f.LocalName = "button" OrElse (f.LocalName = "input" AndAlso (t = "submit" OrElse t = "image" OrElse t = "button" OrElse t = "reset")) Then
                    If f IsNot submitter Then Continue For
                ElseIf (t = "checkbox" OrElse t = "radio") AndAlso Not CType(f, AH.IHtmlInputElement).IsChecked Then
                    Continue For
                ElseIf t = "file" Then
                    Continue For
                End If
                pairs.Add(WebUtility.UrlEncode(n) & "=" & WebUtility.UrlEncode(If(LiveValue(f), "")))
            Next
            Dim data = String.Join("&", pairs)
            Dim action = form.GetAttribute("action")
            Dim url = If(String.IsNullOrEmpty(action), Me.Url, Absolute(action))
            Dim method = If(form.GetAttribute("method"), "get").ToUpperInvariant()
            Dim body As String = Nothing
            If method = "POST" Then
                body = data
            Else
                method = "GET"
                Dim cut = url.IndexOfAny({"?"c, "#"c})
                url = If(cut >= 0, url.Substring(0, cut), url) & "?" & data
            End If
            Dim target = form.GetAttribute("target")
            ' A submit aimed at a named iframe is fetched in the background and the response is
            ' thrown away, so the iframe's content never changes; in a browser the response loads
            ' into that iframe.
            If Not String.IsNullOrEmpty(target) AndAlso Doc.QuerySelectorAll("iframe").Any(Function(i) i.GetAttribute("name") = target) Then
                ThreadPool.QueueUserWorkItem(Sub(s)
                                                 Try
                                                     Net.Fetch(url, method, body, Nothing, Nothing)
                                                 Catch
                                                 End Try
                                             End Sub)
            Else
                Browser.StartLoad(url, method, body)
            End If
        End Sub

        ' The live value of a form field, or Nothing for other elements.
        Friend Shared Function LiveValue(e As AD.IElement) As String
            If TypeOf e Is AH.IHtmlInputElement Then Return CType(e, AH.IHtmlInputElement).Value
            If TypeOf e Is AH.IHtmlTextAreaElement Then Return CType(e, AH.IHtmlTextAreaElement).Value
            If TypeOf e Is AH.IHtmlSelectElement Then Return CType(e, AH.IHtmlSelectElement).Value
            If TypeOf e Is AH.IHtmlButtonElement Then Return If(e.GetAttribute("value"), "")
            Return Nothing
        End Function
    End Class

    ' Element-only list; Mono's HtmlElementCollection enumerates it.
    Friend Class ElemList
        Inherits ArrayList
        Implements IElementCollection

        Private Property NodeItem(i As Integer) As INode Implements INodeList.Item
            Get
                Return CType(MyBase.Item(i), INode)
            End Get
            Set(value As INode)
                MyBase.Item(i) = value
            End Set
        End Property
        Private Property ElemItem(i As Integer) As IElement Implements IElementCollection.Item
            Get
                Return CType(MyBase.Item(i), IElement)
            End Get
            Set(value As IElement)
                MyBase.Item(i) = value
            End Set
        End Property
        Public Overrides Function GetHashCode() As Integer Implements INodeList.GetHashCode, IElementCollection.GetHashCode
            Return MyBase.GetHashCode()
        End Function
    End Class

    ' What documents and elements share. Text nodes are never exposed: navigation skips them.
    Friend MustInherit Class NodeBase
        Implements INode

        Friend ReadOnly P As Page
        Friend ReadOnly N As AD.INode

        Protected Sub New(p As Page, n As AD.INode)
            Me.P = p
            Me.N = n
        End Sub

        Protected Function Elem(n As AD.INode) As AD.IElement
            Return TryCast(n, AD.IElement)
        End Function

        Public Function AppendChild(child As INode) As INode Implements INode.AppendChild
            N.AppendChild(CType(child, NodeBase).N)
            Return child
        End Function
        Public Function InsertBefore(newChild As INode, refChild As INode) As INode Implements INode.InsertBefore
            N.InsertBefore(CType(newChild, NodeBase).N, If(refChild Is Nothing, Nothing, CType(refChild, NodeBase).N))
            Return newChild
        End Function
        Public Function RemoveChild(child As INode) As INode Implements INode.RemoveChild
            N.RemoveChild(CType(child, NodeBase).N)
            Return child
        End Function
        Public Function ReplaceChild(newChild As INode, oldChild As INode) As INode Implements INode.ReplaceChild
            N.ReplaceChild(CType(newChild, NodeBase).N, CType(oldChild, NodeBase).N)
            Return oldChild
        End Function
        ''' <summary>
        ''' Handlers given to these four methods are dropped, so none is ever called, unlike a
        ''' browser engine, which calls an attached handler each time the event fires on the node.
        ''' </summary>
        Public Sub AttachEventHandler(eventName As String, handler As [Delegate]) Implements INode.AttachEventHandler
        End Sub
        Public Sub AttachEventHandler(eventName As String, handler As EventHandler) Implements INode.AttachEventHandler
        End Sub
        Public Sub DetachEventHandler(eventName As String, handler As [Delegate]) Implements INode.DetachEventHandler
        End Sub
        Public Sub DetachEventHandler(eventName As String, handler As EventHandler) Implements INode.DetachEventHandler
        End Sub

        ' RaiseEvent("onfocus") arrives here: the page's scripts get the event.
        Public Sub FireEvent(eventName As String) Implements INode.FireEvent
            Dim name = eventName.ToLowerInvariant()
            If name.StartsWith("on") Then name = name.Substring(2)
            Try
                CType(N, AD.IEventTarget).Dispatch(New AD.Events.Event(name, True, True))
            Catch
            End Try
        End Sub

        Public Overrides Function Equals(obj As Object) As Boolean Implements INode.Equals
            Return TypeOf obj Is NodeBase AndAlso CType(obj, NodeBase).N Is N
        End Function
        Public Overrides Function GetHashCode() As Integer Implements INode.GetHashCode
            Return N.GetHashCode()
        End Function

        Public ReadOnly Property AccessibleObject As IntPtr Implements INode.AccessibleObject
            Get
                ' Always zero here: no accessibility object is handed out.
                Return IntPtr.Zero
            End Get
        End Property
        Public ReadOnly Property Attributes As IAttributeCollection Implements INode.Attributes
            Get
                ' Throws NotSupportedException, where a DOM returns the element's attribute list;
                ' attributes can still be read by name through GetAttribute.
                Throw New NotSupportedException()
            End Get
        End Property
        Public ReadOnly Property ChildNodes As INodeList Implements INode.ChildNodes
            Get
                Return P.List(N.ChildNodes.OfType(Of AD.IElement)())
            End Get
        End Property
        Public ReadOnly Property FirstChild As INode Implements INode.FirstChild
            Get
                Return P.Wrap(N.ChildNodes.OfType(Of AD.IElement)().FirstOrDefault())
            End Get
        End Property
        Public ReadOnly Property LastChild As INode Implements INode.LastChild
            Get
                Return P.Wrap(N.ChildNodes.OfType(Of AD.IElement)().LastOrDefault())
            End Get
        End Property
        Public ReadOnly Property [Next] As INode Implements INode.Next
            Get
                Dim e = Elem(N)
                Return If(e Is Nothing, Nothing, P.Wrap(e.NextElementSibling))
            End Get
        End Property
        Public ReadOnly Property Previous As INode Implements INode.Previous
            Get
                Dim e = Elem(N)
                Return If(e Is Nothing, Nothing, P.Wrap(e.PreviousElementSibling))
            End Get
        End Property
        Public ReadOnly Property Parent As INode Implements INode.Parent
            Get
                Return P.Wrap(N.ParentElement)
            End Get
        End Property
        Public ReadOnly Property LocalName As String Implements INode.LocalName
            Get
                Return N.NodeName.ToLowerInvariant()
            End Get
        End Property
        Public MustOverride ReadOnly Property Owner As IDocument Implements INode.Owner
        Public ReadOnly Property Type As NodeType Implements INode.Type
            Get
                Return CType(CInt(N.NodeType) - 1, NodeType)
            End Get
        End Property
        Public Property Value As String Implements INode.Value
            Get
                Return N.NodeValue
            End Get
            Set(value As String)
                N.NodeValue = value
            End Set
        End Property

        ''' <summary>
        ''' No RaiseEvent for these events appears in this class, and Visual Basic only lets the
        ''' declaring class raise them, so subscribers never hear of a click, key or mouse action as
        ''' they would from a browser.
        ''' </summary>
        Public Event Click As NodeEventHandler Implements INode.Click
        Public Event DoubleClick As NodeEventHandler Implements INode.DoubleClick
        Public Event KeyDown As NodeEventHandler Implements INode.KeyDown
        Public Event KeyPress As NodeEventHandler Implements INode.KeyPress
        Public Event KeyUp As NodeEventHandler Implements INode.KeyUp
        Public Event MouseDown As NodeEventHandler Implements INode.MouseDown
        Public Event MouseEnter As NodeEventHandler Implements INode.MouseEnter
        Public Event MouseLeave As NodeEventHandler Implements INode.MouseLeave
        Public Event MouseMove As NodeEventHandler Implements INode.MouseMove
        Public Event MouseOver As NodeEventHandler Implements INode.MouseOver
        Public Event MouseUp As NodeEventHandler Implements INode.MouseUp
        Public Event OnBlur As NodeEventHandler Implements INode.OnBlur
        Public Event OnFocus As NodeEventHandler Implements INode.OnFocus
    End Class

    ' The document; with a Target it is the Owner view of that element, where Mono's
    ' InvokeMember ("eval ('click()');") is run on the element.
    Friend Class DocNode
        Inherits NodeBase
        Implements IDocument

        Private ReadOnly Target As ElemNode

        Friend Sub New(p As Page, target As ElemNode)
            MyBase.New(p, p.Doc)
            Me.Target = target
        End Sub

        Private ReadOnly Property D As AD.IDocument
            Get
                Return P.Doc
            End Get
        End Property

        Public Overrides ReadOnly Property Owner As IDocument
            Get
                Return Me
            End Get
        End Property

        Public Function InvokeScript(script As String) As String Implements IDocument.InvokeScript
            If Target IsNot Nothing Then
                ' Only click, submit, focus and blur are recognised; any other script sent to an
                ' element's view is not run at all and gives "", where a browser engine would
                ' evaluate it.
                Dim m = System.Text.RegularExpressions.Regex.Match(script, "^\s*eval\s*\(\s*'\s*(\w+)")
                Select Case If(m.Success, m.Groups(1).Value.ToLowerInvariant(), "")
                    Case "click"
                        P.Click(Target.E)
                    Case "submit"
                        If Target.E.LocalName = "form" Then P.Submit(Target.E, Nothing)
                    Case "focus", "blur"
                        Target.FireEvent(m.Groups(1).Value)
                End Select
                Return ""
            End If
            Dim r = P.RunJs(script)
            Return If(r Is Nothing, "", r.ToString())
        End Function

        Public Function CreateElement(tagName As String) As IElement Implements IDocument.CreateElement
            Return P.Wrap(D.CreateElement(tagName))
        End Function
        Public Function GetElementById(id As String) As IElement Implements IDocument.GetElementById
            Return P.Wrap(D.GetElementById(id))
        End Function
        Public Function GetElementsByTagName(name As String) As IElementCollection Implements IDocument.GetElementsByTagName
            Return P.List(D.GetElementsByTagName(name))
        End Function
        ''' <summary>
        ''' Always Nothing, since there is no hit test, whereas a browser returns the element drawn
        ''' at that point.
        ''' </summary>
        Public Function GetElement(x As Integer, y As Integer) As IElement Implements IDocument.GetElement
            Return Nothing
        End Function
        Public Function CreateAttribute(name As String) As IAttribute Implements IDocument.CreateAttribute
            Throw New NotSupportedException()
        End Function
        ''' <summary>
        ''' Appends to the body's markup and does nothing if there is no body; in a browser, write
        ''' after the page has loaded opens a new document and replaces the old content.
        ''' </summary>
        Public Sub Write(text As String) Implements IDocument.Write
            If D.Body IsNot Nothing Then D.Body.InnerHtml &= text
        End Sub
        Public Function IDocument_GetHashCode() As Integer Implements IDocument.GetHashCode
            Return GetHashCode()
        End Function

        Public ReadOnly Property Active As IElement Implements IDocument.Active
            Get
                Return P.Wrap(D.ActiveElement)
            End Get
        End Property
        Public ReadOnly Property Body As IElement Implements IDocument.Body
            Get
                Return P.Wrap(D.Body)
            End Get
        End Property
        Public ReadOnly Property DocumentElement As IElement Implements IDocument.DocumentElement
            Get
                Return P.Wrap(D.DocumentElement)
            End Get
        End Property
        Public ReadOnly Property Anchors As IElementCollection Implements IDocument.Anchors
            Get
                Return P.List(D.Anchors)
            End Get
        End Property
        Public ReadOnly Property Applets As IElementCollection Implements IDocument.Applets
            Get
                ' Always an empty list, even when the page has applet elements.
                Return New ElemList()
            End Get
        End Property
        Public ReadOnly Property Forms As IElementCollection Implements IDocument.Forms
            Get
                Return P.List(D.Forms)
            End Get
        End Property
        Public ReadOnly Property Images As IElementCollection Implements IDocument.Images
            Get
                Return P.List(D.Images)
            End Get
        End Property
        Public ReadOnly Property Links As IElementCollection Implements IDocument.Links
            Get
                Return P.List(D.Links)
            End Get
        End Property

        ' The cookies the process-wide jar holds for this document's URL.
        Public Property Cookie As String Implements IDocument.Cookie
            Get
                Try
                    Return Net.Jar.GetCookieHeader(New Uri(P.Url))
                Catch
                    Return ""
                End Try
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) OrElse Not value.Contains("=") Then Return
                Try
                    Net.Jar.SetCookies(New Uri(P.Url), value)
                Catch
                End Try
            End Set
        End Property
        Public ReadOnly Property Url As String Implements IDocument.Url
            Get
                Return P.Url
            End Get
        End Property
        Public ReadOnly Property Domain As String Implements IDocument.Domain
            Get
                Return New Uri(P.Url).Host
            End Get
        End Property
        Public Property Title As String Implements IDocument.Title
            Get
                Return If(D.Title, "")
            End Get
            Set(value As String)
                D.Title = value
            End Set
        End Property
        ''' <summary>
        ''' The setter ignores its value, so the charset stays the one found at parse time; in IE,
        ''' assigning charset changes the document's encoding.
        ''' </summary>
        Public Property Charset As String Implements IDocument.Charset
            Get
                Return D.CharacterSet
            End Get
            Set(value As String)
            End Set
        End Property
        Public ReadOnly Property Window As IWindow Implements IDocument.Window
            Get
                Return P.Browser.Window
            End Get
        End Property
        Public ReadOnly Property DocType As IDocumentType Implements IDocument.DocType
            Get
                ' Nothing even for a page that declares a doctype, whereas a DOM gives its
                ' document type node.
                Return Nothing
            End Get
        End Property
        Public ReadOnly Property Implementation As IDOMImplementation Implements IDocument.Implementation
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        Public ReadOnly Property Stylesheets As IStylesheetList Implements IDocument.Stylesheets
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        ''' <summary>
        ''' These six colours are plain stored strings, "" at first, and are not tied to the page;
        ''' in IE they reflect the body's colour attributes such as bgcolor and link.
        ''' </summary>
        Public Property ActiveLinkColor As String = "" Implements IDocument.ActiveLinkColor
        Public Property BackColor As String = "" Implements IDocument.BackColor
        Public Property Background As String = "" Implements IDocument.Background
        Public Property ForeColor As String = "" Implements IDocument.ForeColor
        Public Property LinkColor As String = "" Implements IDocument.LinkColor
        Public Property VisitedLinkColor As String = "" Implements IDocument.VisitedLinkColor
        ''' <summary>
        ''' Never raised, for the same reason as the node events: no RaiseEvent for it appears in
        ''' this class.
        ''' </summary>
        Public Event LoadStopped As EventHandler Implements IDocument.LoadStopped
    End Class

    Friend Class ElemNode
        Inherits NodeBase
        Implements IElement

        Friend ReadOnly E As AD.IElement
        Private View As DocNode

        Friend Sub New(p As Page, e As AD.IElement)
            MyBase.New(p, e)
            Me.E = e
        End Sub

        Public Overrides ReadOnly Property Owner As IDocument
            Get
                If View Is Nothing Then View = New DocNode(P, Me)
                Return View
            End Get
        End Property

        ' IE's answers: className/htmlFor name class/for, value is the live value, href/src are
        ' absolute, and a missing attribute reads "".
        Public Function GetAttribute(name As String) As String Implements IElement.GetAttribute
            Dim n = AttrName(name)
            If n = "value" Then
                Dim v = Page.LiveValue(E)
                If v IsNot Nothing Then Return v
            End If
            Dim a = E.GetAttribute(n)
            If a Is Nothing Then Return ""
            If n = "href" OrElse n = "src" Then Return P.Absolute(a)
            Return a
        End Function
        Public Sub SetAttribute(name As String, value As String) Implements IElement.SetAttribute
            Dim n = AttrName(name)
            If n = "value" Then
                If TypeOf E Is AH.IHtmlInputElement Then CType(E, AH.IHtmlInputElement).Value = value : Return
                If TypeOf E Is AH.IHtmlTextAreaElement Then CType(E, AH.IHtmlTextAreaElement).Value = value : Return
                If TypeOf E Is AH.IHtmlSelectElement Then CType(E, AH.IHtmlSelectElement).Value = value : Return
            End If
            E.SetAttribute(n, value)
        End Sub
        Private Shared Function AttrName(name As String) As String
            Dim n = name.ToLowerInvariant()
            Return If(n = "classname", "class", If(n = "htmlfor", "for", n))
        End Function
        Public Function HasAttribute(name As String) As Boolean Implements IElement.HasAttribute
            Return E.HasAttribute(AttrName(name))
        End Function

        Public Overloads Function AppendChild(child As IElement) As IElement Implements IElement.AppendChild
            MyBase.AppendChild(child)
            Return child
        End Function
        Public Function GetElementsByTagName(name As String) As IElementCollection Implements IElement.GetElementsByTagName
            Return P.List(E.GetElementsByTagName(name))
        End Function
        Public Function IElement_GetHashCode() As Integer Implements IElement.GetHashCode
            Return GetHashCode()
        End Function
        Public Sub Blur() Implements IElement.Blur
            FireEvent("blur")
        End Sub
        Public Sub Focus() Implements IElement.Focus
            FireEvent("focus")
        End Sub
        Public Sub ScrollIntoView(alignWithTop As Boolean) Implements IElement.ScrollIntoView
        End Sub

        Public ReadOnly Property All As IElementCollection Implements IElement.All
            Get
                Return P.List(E.QuerySelectorAll("*"))
            End Get
        End Property
        Public ReadOnly Property Children As IElementCollection Implements IElement.Children
            Get
                Return P.List(E.Children)
            End Get
        End Property

        ' Nothing once a later navigation replaced this element's document (IE after unload).
        Public Property InnerText As String Implements IElement.InnerText
            Get
                Return If(P.Live, E.TextContent, Nothing)
            End Get
            Set(value As String)
                E.TextContent = value
            End Set
        End Property
        Public Property OuterText As String Implements IElement.OuterText
            Get
                Return InnerText
            End Get
            Set(value As String)
                ' Throws NotSupportedException, whereas IE replaces the element with a text node
                ' holding the value.
                Throw New NotSupportedException()
            End Set
        End Property
        Public Property InnerHTML As String Implements IElement.InnerHTML
            Get
                Return E.InnerHtml
            End Get
            Set(value As String)
                E.InnerHtml = value
            End Set
        End Property
        Public Property OuterHTML As String Implements IElement.OuterHTML
            Get
                Return E.OuterHtml
            End Get
            Set(value As String)
                E.OuterHtml = value
            End Set
        End Property
        Public ReadOnly Property TagName As String Implements IElement.TagName
            Get
                Return E.TagName
            End Get
        End Property
        Public Property Style As String Implements IElement.Style
            Get
                Return GetAttribute("style")
            End Get
            Set(value As String)
                E.SetAttribute("style", value)
            End Set
        End Property
        Public Property Disabled As Boolean Implements IElement.Disabled
            Get
                Return E.HasAttribute("disabled")
            End Get
            Set(value As Boolean)
                If value Then E.SetAttribute("disabled", "disabled") Else E.RemoveAttribute("disabled")
            End Set
        End Property
        ''' <summary>
        ''' A plain stored number, 0 at first, not read from or written to the tabindex attribute as
        ''' a DOM's tabIndex is.
        ''' </summary>
        Public Property TabIndex As Integer Implements IElement.TabIndex
        Public ReadOnly Property ContentStream As Stream Implements IElement.ContentStream
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        ' No layout: fixed sizes, and scrolling does nothing.
        Public ReadOnly Property ClientWidth As Integer = 1024 Implements IElement.ClientWidth
        Public ReadOnly Property ClientHeight As Integer = 768 Implements IElement.ClientHeight
        Public ReadOnly Property ScrollWidth As Integer = 1024 Implements IElement.ScrollWidth
        Public ReadOnly Property ScrollHeight As Integer = 2048 Implements IElement.ScrollHeight
        Public Property ScrollLeft As Integer Implements IElement.ScrollLeft
        Public Property ScrollTop As Integer Implements IElement.ScrollTop
        ''' <summary>
        ''' OffsetLeft and OffsetTop stay 0 for every element.
        ''' </summary>
        Public ReadOnly Property OffsetLeft As Integer Implements IElement.OffsetLeft
        Public ReadOnly Property OffsetTop As Integer Implements IElement.OffsetTop
        Public ReadOnly Property OffsetWidth As Integer = 1024 Implements IElement.OffsetWidth
        Public ReadOnly Property OffsetHeight As Integer = 20 Implements IElement.OffsetHeight
        Public ReadOnly Property OffsetParent As IElement Implements IElement.OffsetParent
            Get
                ' The direct parent element, or Nothing at the root, where a browser gives the
                ' nearest positioned ancestor or the body.
                Return CType(Parent, IElement)
            End Get
        End Property
    End Class

End Namespace
