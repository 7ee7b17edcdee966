' Stand-in for the live sites' pages: www.pinterest.com, www.bing.com image search, updates.example,
' support.example and blog.example, computed from the data and the request with exactly the markup
' the program reads, plus PNG images drawn on request.

Partial Public Class Server
    Private Const Sess As String = "_pinterest_sess"
    Private Const FollowerBatch As Integer = 10
    Private Const Frame As String = "<iframe name=""actions"" style=""display:none""></iframe>"
    Private pngCache As New Dictionary(Of String, Byte())

    Private Function SessionUser(req As Request) As User
        Dim t = req.Cookie(Sess), n As String = Nothing
        If t IsNot Nothing AndAlso Sessions.TryGetValue(t, n) Then Return FindUser(n)
        Return Nothing
    End Function

    Private Shared Function NeedLogin() As Response
        Return Html("Pinterest", "<div class=""message"">Please turn on JavaScript to use Pinterest, or <a href=""/login/"">log in</a>.</div>")
    End Function

    Private Shared Function Words(q As String) As String()
        Return If(q, "").ToLowerInvariant().Split({" "c, "+"c, vbTab(0)}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Private Shared Function Matches(text As String, words As String()) As Boolean
        Dim t = text.ToLowerInvariant()
        Return words.Length > 0 AndAlso words.All(Function(w) t.Contains(w))
    End Function

    Private Function Meta(name As String) As String
        Return "<meta property=""pinterestapp:followers"" content=""" & FollowersOf(name).Count & """>" &
               "<meta property=""pinterestapp:following"" content=""" & FindUser(name).Follows.Count & """>"
    End Function

    Private Function PinHtml(p As Pin, editable As Boolean) As String
        Return "<div class=""pinWrapper""><a href=""/pin/" & p.Id & "/""><img src=""" & H(p.Image) & """ alt=""" & H(p.Title) & """></a>" &
            "<p class=""pinDescription"">" & H(p.Description) & "</p>" &
            If(editable, "<button class=""editPin"" type=""button"" data-pin=""" & p.Id & """ data-description=""" & H(p.Description) & """ data-link=""" & H(p.Link) & """>Edit</button>", "") & "</div>" & vbLf
    End Function

    ' On the owner's pins page, Edit shows the pin's form inside the page; Save posts it to the hidden
    ' frame (no new page) and takes the form away.
    Private Const EditScript As String = "<script>document.addEventListener('click', function (e) {" &
        "var b = e.target, d = document.getElementById('pinEditor');" &
        "if (b.className == 'savePinButton') { d.parentNode.removeChild(d); return; }" &
        "if (b.className != 'editPin') return;" &
        "if (d) d.parentNode.removeChild(d);" &
        "d = document.createElement('div'); d.id = 'pinEditor';" &
        "d.innerHTML = '<h1>Edit this Pin</h1><form method=""post"" target=""actions""><input id=""pinFormDescription"" name=""description""><input id=""pinFormLink"" name=""link""><button class=""savePinButton"">Save</button></form>';" &
        "d.getElementsByTagName('form')[0].setAttribute('action', '/pin/' + b.getAttribute('data-pin') + '/edit/');" &
        "d.getElementsByTagName('input')[0].setAttribute('value', b.getAttribute('data-description'));" &
        "d.getElementsByTagName('input')[1].setAttribute('value', b.getAttribute('data-link'));" &
        "document.body.appendChild(d); });</script>"

    Private Function Pinterest(req As Request) As Response
        Dim u = SessionUser(req), path = req.Path, post = req.Method = "POST"
        If Not path.EndsWith("/") Then path &= "/"
        Dim seg = path.Trim("/"c).Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)
        Select Case path
            Case "/"
                If u Is Nothing Then Return NeedLogin()
                Return Html("Pinterest", "<h1>Home feed</h1><p>Signed in as " & H(u.FullName) & " (" & H(u.Email) & ")</p>" &
                    "<p><a href=""/" & u.Name & "/"">Profile</a> <a href=""/" & u.Name & "/pins/"">Pins</a> <a href=""/logout/"">Log out</a></p>" &
                    "<script type=""application/json"" id=""initialData"">{""data"": {""type"": ""user"", ""id"": """ & u.Id &
                    """, ""user"": {""username"": """ & u.Name & """}}}</script>")
            Case "/login/"
                Dim err = ""
                If post Then
                    Dim x = FindUser(req.Param("username_or_email"))
                    If x IsNot Nothing AndAlso x.Password = req.Param("password") Then
                        Dim tok = Guid.NewGuid().ToString("N")
                        Sessions(tok) = x.Name : Logins.Add(x.Name)
                        Dim r = Response.Redirect("/")
                        r.Headers.Add("Set-Cookie: " & Sess & "=" & tok & "; Path=/")
                        Return r
                    End If
                    err = "<p class=""loginError"">The email or password you entered is incorrect.</p>"
                End If
                Return Html("Log in | Pinterest", "<h1>Log in to Pinterest</h1>" & err & "<form method=""post"" action=""/login/"">" &
                    "<input name=""username_or_email"" type=""email"" placeholder=""Email""> <input name=""password"" type=""password"" placeholder=""Password""> " &
                    "<button class=""emailLogin"" type=""submit"">Log In</button></form>")
            Case "/logout/"
                Dim t = req.Cookie(Sess)
                If t IsNot Nothing Then Sessions.Remove(t)
                Dim r = Html("Pinterest", "<h1>You are logged out</h1><p><a href=""/login/"">Log in</a></p>")
                r.Headers.Add("Set-Cookie: " & Sess & "=; Path=/; Expires=Thu, 01 Jan 1970 00:00:00 GMT")
                Return r
            Case "/search/boards/"
                Dim w = Words(req.Param("q")), sb As New StringBuilder
                For Each b In Boards.Where(Function(x) Matches(x.Name & " " & x.Description, w))
                    sb.Append("<div class=""boardCoverImage""><a class=""boardLinkWrapper"" href=""/" & b.Owner & "/" & b.Slug & "/"">" &
                        "<img class=""boardCover"" src=""http://i.pinimg.com/boards/" & b.Slug & ".png"" alt=""" & H(b.Name & "/" & b.Description & "/" & b.Owner) & """></a>" &
                        "<span class=""boardPinCount"">" & If(b.PinCount >= 10000, b.PinCount \ 1000 & "k", b.PinCount.ToString("#,0")) & "</span></div>" & vbLf)
                Next
                Return Html("Boards | Pinterest", "<h1>Boards for " & H(req.Param("q")) & "</h1>" & vbLf & sb.ToString())
            Case "/search/pins/"
                Dim w = Words(req.Param("q"))
                Return Html("Pins | Pinterest", "<h1>Pins for " & H(req.Param("q")) & "</h1>" & vbLf &
                    String.Concat(Pins.Where(Function(p) Matches(p.Title & " " & p.Description, w)).Select(Function(p) PinHtml(p, False))))
            Case "/follow/", "/unfollow/"
                If u Is Nothing Then Return NeedLogin()
                Dim who = If(req.Param("board") <> "", req.Param("board"), req.Param("user"))
                If Not who.Contains("/") AndAlso FindUser(who) Is Nothing Then Return Response.Text("No such user", , 404)
                Dim changed = If(path = "/follow/", Follow(u.Name, who), Unfollow(u.Name, who))
                Return Html("Pinterest", "<p>" & If(path = "/follow/", "Following ", "Not following ") & H(who) & If(changed, "", " (unchanged)") & "</p>")
            Case "/pin/create/button/"
                If u Is Nothing Then Return NeedLogin()
                Dim msg = ""
                If post Then
                    Dim bd = BoardsOf(u.Name).FirstOrDefault(Function(b) String.Equals(b.Name, req.Param("board").Trim(), StringComparison.OrdinalIgnoreCase))
                    If bd IsNot Nothing Then
                        Dim d = req.Param("description")
                        Return Response.Redirect("/pin/" & AddPin(u.Name, bd, If(d.Length > 100, d.Substring(0, 100), d), d, req.Param("url"), req.Param("media")).Id & "/")
                    End If
                    msg = "<div class=""message"">Pick one of your boards: " & H(String.Join(", ", BoardsOf(u.Name).Select(Function(b) b.Name))) & "</div>"
                End If
                Return Html("Pin it | Pinterest", "<h1>Pin it</h1>" & msg & "<img src=""" & H(req.Param("media")) & """ alt=""preview"">" &
                    "<form method=""post"" action=""/pin/create/button/""><input type=""hidden"" name=""url"" value=""" & H(req.Param("url")) & """>" &
                    "<input type=""hidden"" name=""media"" value=""" & H(req.Param("media")) & """>" &
                    "<input name=""description"" value=""" & H(req.Param("description")) & """>" &
                    "<input id=""pinFormBoard"" name=""board"" value=""" & H(req.Param("board")) & """>" &
                    "<button class=""pinItButton"" type=""submit"">Pin it</button></form>")
        End Select

        If seg.Length >= 2 AndAlso seg(0) = "pin" Then
            Dim p = Pins.FirstOrDefault(Function(x) x.Id.ToString() = seg(1))
            If p Is Nothing Then Return Response.Text("No such pin", , 404)
            If seg.Length = 2 Then
                Return Html(p.Title & " | Pinterest", PinHtml(p, False) & "<p>Saved by <a href=""/" & p.Owner & "/"">" & H(p.Owner) & "</a> to <a href=""/" & p.Owner & "/" & p.Board & "/"">" & H(p.Board) & "</a></p>" &
                    "<p><a class=""pinLink"" href=""" & H(p.Link) & """>" & H(p.Link) & "</a></p>")
            End If
            If u Is Nothing Then Return NeedLogin()
            If Not String.Equals(u.Name, p.Owner, StringComparison.OrdinalIgnoreCase) Then Return Response.Text("Not your pin", , 403)
            ' The edit form lives in the pins page (EditScript); this only stores what it posts.
            If Not post Then Return NotFound("Pins are edited on their owner's pins page")
            If req.Form("description") IsNot Nothing Then p.Description = req.Form("description")
            If req.Form("link") IsNot Nothing Then p.Link = req.Form("link")
            p.Edits += 1
            Return Html("Pinterest", "<p>Pin saved</p>")
        End If

        If seg.Length = 0 OrElse FindUser(seg(0)) Is Nothing Then Return NotFound("Page not found")
        Dim owner = FindUser(seg(0)), own = u IsNot Nothing AndAlso u Is owner
        Dim sub1 = If(seg.Length > 1, seg(1), "")
        If seg.Length = 1 OrElse sub1 = "boards" Then
            Return Html(owner.FullName & " | Pinterest", "<h1>" & H(owner.FullName) & "</h1><p>" & FollowersOf(owner.Name).Count & " followers, " & owner.Follows.Count & " following</p><ul>" &
                String.Concat(BoardsOf(owner.Name).Select(Function(b) "<li><a href=""/" & b.Owner & "/" & b.Slug & "/"">" & H(b.Name) & "</a></li>")) & "</ul>" &
                "<p><a href=""/" & owner.Name & "/pins/"">Pins</a> <a href=""/" & owner.Name & "/followers/"">Followers</a> <a href=""/" & owner.Name & "/following/"">Following</a></p>",
                Meta(owner.Name))
        End If
        If seg.Length = 2 AndAlso sub1 = "pins" Then
            Return Html(owner.FullName & " pins | Pinterest", "<h1>Pins by " & H(owner.FullName) & "</h1>" & vbLf & "<div class=""pinGrid"">" & vbLf &
                String.Concat(Pins.Where(Function(p) p.Owner = owner.Name).Reverse().Select(Function(p) PinHtml(p, own))) & "</div>" & If(own, Frame & EditScript, ""))
        End If
        If seg.Length = 2 AndAlso (sub1 = "followers" OrElse sub1 = "following") Then
            If u Is Nothing Then Return NeedLogin()
            Dim list = If(sub1 = "followers", FollowersOf(owner.Name), Enumerable.Reverse(owner.Follows).ToList())
            Dim sb As New StringBuilder
            For Each n In list
                sb.Append("<div class=""gridItem""><a class=""userWrapper"" href=""/" & n & "/""><h3 class=""username"">" & H(n) & "</h3></a>")
                If own AndAlso sub1 = "following" Then sb.Append("<form method=""post"" action=""/unfollow/"" target=""actions""><input type=""hidden"" name=""user"" value=""" & H(n) & """><button class=""unfollowButton"">Unfollow</button></form>")
                sb.Append("</div>" & vbLf)
            Next
            Return Html(owner.FullName & " " & sub1 & " | Pinterest", "<h1>" & H(owner.FullName) & " " & sub1 & "</h1><p><a href=""/" & owner.Name & "/following/"">Pinners</a></p>" & vbLf &
                "<div class=""GridItems"">" & vbLf & sb.ToString() & "</div>" & Frame, Meta(owner.Name))
        End If

        Dim bd2 = FindBoard(seg(0) & "/" & sub1)
        If bd2 Is Nothing Then Return NotFound("Board not found")
        Dim bpath = "/" & bd2.Owner & "/" & bd2.Slug & "/"
        If seg.Length = 2 Then
            Return Html(bd2.Name & " | Pinterest", "<h1>" & H(bd2.Name) & "</h1><p class=""boardDescription"">" & H(bd2.Description) & "</p>" &
                "<p>By <a href=""/" & owner.Name & "/"">" & H(owner.FullName) & "</a>, " & bd2.PinCount.ToString("#,0") & " pins</p>" &
                "<form method=""get"" action=""" & bpath & "followers/""><button class=""followerCount"">" & bd2.Followers.Count & " Followers</button></form>" &
                If(own, "<form method=""post"" action=""" & bpath & "invite/"" target=""actions""><input name=""invitee"" id=""boardInviteInput""><button class=""inviteButton"">Invite</button></form>", "") & vbLf &
                String.Concat(Pins.Where(Function(p) p.Owner = bd2.Owner AndAlso p.Board = bd2.Slug).Reverse().Select(Function(p) PinHtml(p, False))) & Frame,
                "<meta property=""pinterestapp:followers"" content=""" & bd2.Followers.Count & """>")
        End If
        If seg.Length = 3 AndAlso seg(2) = "followers" Then
            If u Is Nothing Then Return NeedLogin()
            ' The first batch of followers is in the page; each click on More adds the next batch.
            Dim sb As New StringBuilder, batches As New List(Of String), i = 0
            For Each n In Enumerable.Reverse(bd2.Followers)
                Dim f = FindUser(n), followed = u.Follows.Contains(n, StringComparer.OrdinalIgnoreCase)
                sb.Append("<div class=""User""><h4 class=""fullname"">" & H(If(f Is Nothing, n, f.FullName)) & "</h4>")
                If Not String.Equals(n, u.Name, StringComparison.OrdinalIgnoreCase) Then
                    sb.Append("<form method=""post"" action=""" & If(followed, "/unfollow/", "/follow/") & """ target=""actions""><input type=""hidden"" name=""user"" value=""" & H(n) & """>" &
                        "<button class=""UserFollowButton"">" & If(followed, "Unfollow", "Follow") & "</button></form>")
                End If
                sb.Append("</div>")
                i += 1
                If i Mod FollowerBatch = 0 OrElse i = bd2.Followers.Count Then batches.Add(sb.ToString()) : sb.Clear()
            Next
            Dim more = If(batches.Count < 2, "", "<button class=""moreItems"" type=""button"">More</button><script>var more = ['" & String.Join("', '", batches.Skip(1)) & "'];" &
                "document.addEventListener('click', function (e) { if (e.target.className != 'moreItems') return;" &
                "var d = document.createElement('div'); d.innerHTML = more.shift(); document.getElementById('followerList').appendChild(d);" &
                "if (more.length == 0) e.target.parentNode.removeChild(e.target); });</script>")
            Return Html("Followers of " & bd2.Name & " | Pinterest", "<h1>" & bd2.Followers.Count & " followers of " & H(bd2.Name) & "</h1>" & vbLf &
                "<div id=""followerList"">" & batches.FirstOrDefault() & "</div>" & more & Frame,
                "<meta property=""pinterestapp:followers"" content=""" & bd2.Followers.Count & """>")
        End If
        If seg.Length = 3 AndAlso seg(2) = "invite" Then
            If u Is Nothing Then Return NeedLogin()
            If Not own Then Return Response.Text("Only the board's owner can invite", , 403)
            Dim who = req.Param("invitee").Trim(), x = FindUser(who)
            If x IsNot Nothing Then who = x.Name
            If who = "" Then Return Html("Pinterest", "<p>Nobody to invite</p>")
            If Not Invites.Any(Function(i) i.Board = bd2.Key AndAlso String.Equals(i.Invitee, who, StringComparison.OrdinalIgnoreCase)) Then
                Invites.Add(New Invite With {.Board = bd2.Key, .Inviter = u.Name, .Invitee = who, .Time = Now.ToString("s")})
            End If
            Return Html("Pinterest", "<p>Invited " & H(who) & " to " & H(bd2.Name) & "</p>")
        End If
        Return NotFound("Page not found")
    End Function

    Private Function Bing(req As Request) As Response
        If Not req.Path.StartsWith("/images/search") Then Return Html("Bing", "<form action=""/images/search""><input name=""q""><button>Search images</button></form>")
        If req.Param("view") = "detailV2" Then
            Dim im = Images.FirstOrDefault(Function(x) x.Mid = req.Param("id"))
            If im Is Nothing Then Return Response.Text("No such image", , 404)
            Return Html(im.Title & " - Bing", "<h1>" & H(im.Title) & "</h1><img src=""" & H(im.Full) & """ alt=""" & H(im.Title) & """><p><a href=""" & H(im.Page) & """>" & H(im.Page) & "</a></p>")
        End If
        Dim w = Words(req.Param("q")), qft = req.Param("qft").ToLowerInvariant(), sb As New StringBuilder
        ' Of Bing's filterui terms, only aspect-tall, aspect-wide and license are applied here;
        ' any other term in qft is ignored, while Bing itself narrows results by it. The license
        ' group may name several licences joined by underscores, and an image passes if its
        ' Licence is any one of them.
        Dim lic = RegularExpressions.Regex.Match(qft, "filterui:license-([a-z0-9_]+)")
        Dim js As New JavaScriptSerializer
        For Each im In Images
            If Not Matches(im.Title & " " & im.Keywords, w) Then Continue For
            If qft.Contains("filterui:aspect-tall") AndAlso Not im.Tall Then Continue For
            If qft.Contains("filterui:aspect-wide") AndAlso im.Tall Then Continue For
            If lic.Success AndAlso Not lic.Groups(1).Value.Split("_"c).Contains(im.Licence.ToLowerInvariant()) Then Continue For
            Dim m = js.Serialize(New Dictionary(Of String, String) From {{"mid", im.Mid}, {"surl", im.Page}, {"imgurl", im.Full}})
            sb.Append("<a href=""/images/search?view=detailV2&amp;id=" & im.Mid & "&amp;FORM=IRPRST"" m='" & m.Replace("&", "&amp;").Replace("'", "&#39;") & "' t1=""" & H(im.Title) & """><img src2=""" & H(im.Thumb) & """ alt=""" & H(im.Title) & """></a>" & vbLf)
        Next
        Return Html(req.Param("q") & " - Bing images", "<h1>Images for " & H(req.Param("q")) & "</h1>" & vbLf & sb.ToString())
    End Function

    Private Function Updates(req As Request) As Response
        Dim t As Tool = Nothing
        Tools.TryGetValue(req.Param("tool"), t)
        Select Case req.Path
            Case "/tool_versions.php" : Return Response.Text(If(t Is Nothing, "", t.Version))
            Case "/tool_location.php"
                If t Is Nothing Then Return Response.Text("")
                Return Response.Text("http://updates.example/files/" & t.Name & "/" & If(t.File Is Nothing, t.Name & "-setup.exe", IO.Path.GetFileName(t.File)))
        End Select
        If req.Path.StartsWith("/files/") Then
            Dim seg = req.Path.Split("/"c)
            If seg.Length > 2 AndAlso Tools.TryGetValue(seg(2), t) Then
                Dim bytes = If(t.File IsNot Nothing AndAlso File.Exists(t.File), File.ReadAllBytes(t.File),
                               Encoding.UTF8.GetBytes("Stand-in setup file for " & t.Name & " " & t.Version & vbLf))
                Return New Response With {.Body = bytes, .ContentType = "application/octet-stream", .NoLength = t.NoLength}
            End If
            Return Response.Text("No such file", , 404)
        End If
        Return Html("Updates", "<ul>" & String.Concat(Tools.Values.Select(Function(x) "<li>" & H(x.Name) & " " & H(x.Version) & "</li>")) & "</ul>")
    End Function

    Private Function Support(req As Request) As Response
        If req.Path = "/sm/error_log.php" Then
            If req.Method = "POST" Then ErrorReports.Add(New ErrorReport With {.Time = Now.ToString("s"), .Ex = req.Param("ex")})
            Return Response.Text("OK " & ErrorReports.Count)
        End If
        Select Case req.Param("action")
            Case "help" : Return Html("Help - Social Multiplier", "<h1>Social Multiplier help</h1><p>Add a Pinterest profile, log in, then find boards and follow their followers.</p>")
            Case "affiliates" : Return Html("Affiliates - Social Multiplier", "<h1>Affiliate program</h1><p>Earn a share of every sale you refer.</p>")
            Case "versions" : Return Html("Versions - Social Multiplier", "<h1>Versions</h1><ul>" & String.Concat(Tools.Values.Select(Function(x) "<li>" & H(x.Name) & " " & H(x.Version) & "</li>")) & "</ul>")
        End Select
        Return Html("Support", "<h1>Support</h1><p><a href=""/socialmultiplier/index.php?action=help"">Help</a></p>")
    End Function

    Private Function Blog(req As Request) As Response
        Dim pg = Pages.FirstOrDefault(Function(x) x.Path = req.Path OrElse x.Path = req.Path & "/")
        If pg Is Nothing Then Return NotFound("Not found")
        Dim links = String.Concat(pg.Links.Select(Function(l)
                                                      Dim t = Pages.FirstOrDefault(Function(x) x.Path = l)
                                                      Return "<li><a href=""" & H(l) & """>" & H(If(t Is Nothing, l, t.Title)) & "</a></li>"
                                                  End Function))
        Return Html(pg.Title & " - Sample Blog", "<h1>" & H(pg.Title) & "</h1>" & vbLf & String.Concat(pg.Paragraphs.Select(Function(p) "<p>" & H(p) & "</p>" & vbLf)) &
            "<img src=""/images/" & Slug(pg.Title) & ".png"" alt=""" & H(pg.Title) & """><ul class=""nav"">" & links & "</ul>",
            "<meta property=""og:title"" content=""" & H(pg.Title) & """>")
    End Function

    ''' <summary>Any *.png on any host: a small picture drawn from its name (catalogue images tall or wide, thumbnails smaller).</summary>
    Private Function Png(req As Request) As Response
        Dim key = req.Url.Host & req.Path, bytes As Byte() = Nothing
        If Not pngCache.TryGetValue(key, bytes) Then
            Dim name = IO.Path.GetFileNameWithoutExtension(req.Path), im = Images.FirstOrDefault(Function(x) x.Mid = name)
            Dim w = 236, hh = 236
            If im IsNot Nothing Then w = If(im.Tall, 200, 300) : hh = If(im.Tall, 300, 200)
            If req.Path.StartsWith("/th/") Then w \= 3 : hh \= 3
            Dim hash = key.Aggregate(17, Function(a, ch) (a * 31 + AscW(ch)) And &HFFFFFF)
            Using bmp As New Bitmap(w, hh), g = Graphics.FromImage(bmp)
                g.Clear(Color.FromArgb(255, hash And 255, (hash >> 8) And 255, (hash >> 16) And 255))
                g.FillEllipse(Brushes.White, w \ 4, hh \ 4, w \ 2, hh \ 2)
                Try
                    Using f As New Font(FontFamily.GenericSansSerif, 9)
                        g.DrawString(If(im Is Nothing, name, im.Title), f, Brushes.Black, 2, 2)
                    End Using
                Catch
                End Try
                Using ms As New MemoryStream
                    bmp.Save(ms, ImageFormat.Png)
                    bytes = ms.ToArray()
                End Using
            End Using
            pngCache(key) = bytes
        End If
        Return New Response With {.Body = bytes, .ContentType = "image/png"}
    End Function
End Class
