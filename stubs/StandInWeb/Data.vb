' Stand-in for the data behind the live Pinterest, Bing, update and support sites: users, boards,
' pins, invites, an image catalogue, tool versions and blog pages, seeded from a plain data file
' (see stubs/standin-data.txt for the format) and changed by what the program does.

Public Class User
    Public Id As String, Name As String, Email As String, Password As String, FullName As String
    ''' <summary>Users this user follows, oldest first.</summary>
    Public Follows As New List(Of String)
End Class

Public Class Board
    Public Owner As String, Name As String, Slug As String, Description As String
    ''' <summary>Shown pin count: the number given in the data plus every pin made on the board.</summary>
    Public PinCount As Integer
    ''' <summary>Users following the board, oldest first.</summary>
    Public Followers As New List(Of String)
    Public ReadOnly Property Key As String
        Get
            Return Owner & "/" & Slug
        End Get
    End Property
End Class

Public Class Pin
    Public Id As Integer, Owner As String, Board As String, Title As String, Description As String
    Public Link As String, Image As String, Created As String, Edits As Integer
End Class

Public Class Invite
    Public Board As String, Inviter As String, Invitee As String, Time As String
End Class

Public Class ErrorReport
    Public Time As String, Ex As String
End Class

Public Class CatalogueImage
    Public Mid As String, Title As String, Keywords As String, Tall As Boolean, Licence As String, Page As String
    Public Full As String, Thumb As String
End Class

Public Class Tool
    Public Name As String, Version As String, File As String
    ''' <summary>The file is sent without a Content-Length header, until the connection closes.</summary>
    Public NoLength As Boolean
End Class

Public Class BlogPage
    Public Path As String, Title As String
    Public Links As New List(Of String), Paragraphs As New List(Of String)
End Class

Partial Public Class Server
    Public Users As New Dictionary(Of String, User)(StringComparer.OrdinalIgnoreCase)
    Public Boards As New List(Of Board), Pins As New List(Of Pin), Invites As New List(Of Invite)
    Public ErrorReports As New List(Of ErrorReport), Images As New List(Of CatalogueImage)
    Public Tools As New Dictionary(Of String, Tool)(StringComparer.OrdinalIgnoreCase)
    Public Pages As New List(Of BlogPage)
    ''' <summary>"METHOD URL" of every request, oldest first (capped at 50,000).</summary>
    Public Visits As New List(Of String)
    ''' <summary>User names of successful logins, in order.</summary>
    Public Logins As New List(Of String)
    ''' <summary>Session cookie value to user name.</summary>
    Public Sessions As New Dictionary(Of String, String)
    Private followSeq As New Dictionary(Of String, Long), seq As Long, nextPin As Integer = 100001

    Public Shared Function Slug(name As String) As String
        Return RegularExpressions.Regex.Replace(name.ToLowerInvariant(), "[^a-z0-9]+", "-")
    End Function

    Public Function FindUser(nameOrEmail As String) As User
        If nameOrEmail Is Nothing Then Return Nothing
        nameOrEmail = nameOrEmail.Trim()
        If Users.ContainsKey(nameOrEmail) Then Return Users(nameOrEmail)
        Return Users.Values.FirstOrDefault(Function(x) String.Equals(x.Email, nameOrEmail, StringComparison.OrdinalIgnoreCase))
    End Function

    Public Function FindBoard(key As String) As Board
        Return Boards.FirstOrDefault(Function(b) String.Equals(b.Key, key.Trim("/"c), StringComparison.OrdinalIgnoreCase))
    End Function

    Public Function BoardsOf(name As String) As List(Of Board)
        Return Boards.Where(Function(b) String.Equals(b.Owner, name, StringComparison.OrdinalIgnoreCase)).ToList()
    End Function

    ''' <summary>Users following NAME, newest follow first.</summary>
    Public Function FollowersOf(name As String) As List(Of String)
        Return Users.Values.Where(Function(x) x.Follows.Contains(name, StringComparer.OrdinalIgnoreCase)) _
            .OrderByDescending(Function(x) Seen(x.Name, name)).Select(Function(x) x.Name).ToList()
    End Function

    Private Function Seen(a As String, b As String) As Long
        Dim v As Long
        followSeq.TryGetValue((a & ">" & b).ToLowerInvariant(), v)
        Return v
    End Function

    ''' <summary>Makes A follow B (a user name, or OWNER/SLUG for a board). False if already so.</summary>
    Public Function Follow(a As String, b As String) As Boolean
        If b.Contains("/") Then
            Dim bd = FindBoard(b)
            If bd Is Nothing OrElse bd.Followers.Contains(a, StringComparer.OrdinalIgnoreCase) Then Return False
            bd.Followers.Add(a) : Return True
        End If
        Dim u = FindUser(a), t = FindUser(b)
        If u Is Nothing OrElse t Is Nothing OrElse u.Follows.Contains(t.Name, StringComparer.OrdinalIgnoreCase) Then Return False
        u.Follows.Add(t.Name)
        seq += 1 : followSeq((u.Name & ">" & t.Name).ToLowerInvariant()) = seq
        Return True
    End Function

    Public Function Unfollow(a As String, b As String) As Boolean
        If b.Contains("/") Then
            Dim bd = FindBoard(b)
            Return bd IsNot Nothing AndAlso bd.Followers.RemoveAll(Function(x) String.Equals(x, a, StringComparison.OrdinalIgnoreCase)) > 0
        End If
        Dim u = FindUser(a)
        Return u IsNot Nothing AndAlso u.Follows.RemoveAll(Function(x) String.Equals(x, b, StringComparison.OrdinalIgnoreCase)) > 0
    End Function

    Public Function AddPin(owner As String, board As Board, title As String, description As String, link As String, image As String) As Pin
        Dim p As New Pin With {.Id = nextPin, .Owner = owner, .Board = board.Slug, .Title = title, .Description = description,
            .Link = link, .Image = image, .Created = Now.ToString("s")}
        nextPin += 1
        If String.IsNullOrEmpty(p.Image) Then p.Image = "http://i.pinimg.com/pins/" & p.Id & ".png"
        Pins.Add(p) : board.PinCount += 1
        Return p
    End Function

    ''' <summary>"user0001..user0040 alice" gives user0001, ..., user0040, alice.</summary>
    Public Shared Function Expand(list As String) As List(Of String)
        Dim r As New List(Of String)
        For Each tok In list.Split({" "c, vbTab(0), ","c}, StringSplitOptions.RemoveEmptyEntries)
            Dim m = RegularExpressions.Regex.Match(tok, "^(.*?)(\d+)\.\.\D*?(\d+)$")
            If m.Success Then
                Dim w = m.Groups(2).Value.Length
                For i = CInt(m.Groups(2).Value) To CInt(m.Groups(3).Value)
                    r.Add(m.Groups(1).Value & i.ToString().PadLeft(w, "0"c))
                Next
            Else
                r.Add(tok)
            End If
        Next
        Return r
    End Function

    ''' <summary>Reads the data file (format at its top).</summary>
    Public Sub LoadData(path As String)
        Dim dir = IO.Path.GetDirectoryName(IO.Path.GetFullPath(path)), page As BlogPage = Nothing
        For Each raw In File.ReadAllLines(path)
            Dim line = raw.Trim()
            If line = "" OrElse line.StartsWith("#") Then Continue For
            Dim sp = line.IndexOf(" "c), kw = If(sp < 0, line, line.Substring(0, sp)).ToLowerInvariant()
            Dim rest = If(sp < 0, "", line.Substring(sp + 1).Trim())
            Dim f = rest.Split("|"c).Select(Function(x) x.Trim()).ToArray()
            Select Case kw
                Case "user"
                    Dim a = rest.Split(New Char() {" "c}, 4, StringSplitOptions.RemoveEmptyEntries)
                    AddUser(a(0), a(1), a(2), If(a.Length > 3, a(3), a(0)))
                Case "users"
                    Dim a = rest.Split(New Char() {" "c}, 2, StringSplitOptions.RemoveEmptyEntries)
                    For Each n In Expand(a(0))
                        Dim num = RegularExpressions.Regex.Match(n, "\d+$").Value
                        AddUser(n, n & "@example.com", If(a.Length > 1, a(1), "secret"),
                                StrConv(n.Substring(0, n.Length - num.Length), VbStrConv.ProperCase) & " " & num)
                    Next
                Case "board"
                    Boards.Add(New Board With {.Owner = f(0), .Name = f(1), .Slug = Slug(f(1)), .Description = f(2),
                        .PinCount = If(f.Length > 3, CInt(f(3).Replace(",", "")), 0)})
                Case "follow"
                    Dim a = rest.Split(">"c)
                    For Each x In Expand(a(0))
                        For Each y In Expand(a(1))
                            Follow(x, y)
                        Next
                    Next
                Case "invite"
                    Dim a = rest.Split(">"c), bd = FindBoard(a(0).Trim())
                    For Each y In Expand(a(1))
                        Invites.Add(New Invite With {.Board = bd.Key, .Inviter = bd.Owner, .Invitee = y, .Time = Now.ToString("s")})
                    Next
                Case "pin"
                    Dim bd = FindBoard(f(0))
                    AddPin(bd.Owner, bd, f(1), f(2), f(3), If(f.Length > 4, f(4), Nothing))
                Case "image"
                    Dim host = New Uri(f(5)).Host
                    Images.Add(New CatalogueImage With {.Mid = f(0), .Title = f(1), .Keywords = f(2),
                        .Tall = f(3).ToLowerInvariant() = "tall", .Licence = f(4), .Page = f(5),
                        .Full = "http://" & host & "/images/" & f(0) & ".png", .Thumb = "http://www.bing.com/th/" & f(0) & ".png"})
                Case "tool"
                    Dim a = rest.Split(New Char() {" "c}, 3, StringSplitOptions.RemoveEmptyEntries)
                    Tools(a(0)) = New Tool With {.Name = a(0), .Version = a(1),
                        .File = If(a.Length > 2, IO.Path.Combine(dir, a(2)), Nothing)}
                Case "page"
                    page = New BlogPage With {.Path = f(0), .Title = f(1)}
                    If f.Length > 2 Then page.Links.AddRange(Expand(f(2)))
                    Pages.Add(page)
                Case "p"
                    page.Paragraphs.Add(rest)
                Case Else
                    Throw New InvalidDataException("standin data: unknown line: " & line)
            End Select
        Next
    End Sub

    Private Sub AddUser(name As String, email As String, password As String, fullName As String)
        Users(name) = New User With {.Id = (5000000 + Users.Count + 1).ToString(), .Name = name, .Email = email,
            .Password = password, .FullName = fullName}
    End Sub

    ''' <summary>The whole data as JSON (served at http://standin.local/state).</summary>
    Public Function StateJson() As String
        Dim js As New JavaScriptSerializer With {.MaxJsonLength = Integer.MaxValue, .RecursionLimit = 20}
        Dim d As New Dictionary(Of String, Object) From {
            {"port", Port}, {"users", Users.Values.ToList()}, {"boards", Boards}, {"pins", Pins}, {"invites", Invites},
            {"errorReports", ErrorReports}, {"images", Images}, {"tools", Tools.Values.ToList()}, {"pages", Pages},
            {"logins", Logins}, {"sessions", Sessions.Values.ToList()}, {"visits", Visits}}
        Return js.Serialize(d)
    End Function
End Class
