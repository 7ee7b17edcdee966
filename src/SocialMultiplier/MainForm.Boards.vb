Imports System.Web

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The button doubles as start and stop: a second click while searching only changes its
    ''' caption, and the running loop notices that caption on its next element check and ends the
    ''' search.
    ''' </summary>
    Private Sub btnPinterestFind_Click(sender As Object, e As EventArgs) Handles btnPinterestFind.Click
        'find all boards matching the given keywords
        Dim seenurls As New Collections.Hashtable

        'make sure something is selected
        If Me.cboPinterestProfile.SelectedIndex = -1 Then MessageBox.Show("Please select a Pinterest profile first.") : Exit Sub

        ' This cancel check depends on reentrancy: the second click is only handled when the
        ' message queue is pumped, such as by the DoEvents calls, while the first click's handler
        ' is still running.
        If Me.btnPinterestFind.Text = "Stop Search" Then
            Me.btnPinterestFind.Text = "Stopping..."
            Exit Sub
        Else
            Me.btnPinterestFind.Text = "Stop Search"
            Me.status.Text = "Searching for boards..."
            Application.DoEvents()
            Me.wbWeb2.BringToFront()
            ' Keywords are trimmed and URL-encoded, so spaces and symbols reach the query string
            ' intact; a False result from NavigateTo resets the button and reports failure without
            ' touching the list.
            If NavigateTo(Me.cboPinterestProfile.Text, Me.wbWeb2, "https://www.pinterest.com/search/boards/?q=" & HttpUtility.UrlEncode(Me.txtPinterestKeywords.Text.Trim), 20, False, False) Then
                Me.status.Text = "Searching for boards..."
                Application.DoEvents()

                Dim found As Integer = 0
                Dim x As Integer
                ' x never changes, so this loop ends only through the cancel exit or when a scroll
                ' pass adds no new rows.
                Do While x < 2
                    For Each elem As HtmlElement In Me.wbWeb2.Document.Body.GetElementsByTagName("div")
                        If Me.btnPinterestFind.Text = "Stopping..." Then
                            Me.btnPinterestFind.Text = "Find Boards"
                            Me.status.Text = "Canceled [" & Me.lvwPinterestBoards.Items.Count & " boards found]"
                            Exit Sub
                        End If
                        ' A board is recognised by a div whose class contains boardCoverImage; the
                        ' name, owner, link and pin count are then read from that div's own img, a
                        ' and span descendants.
                        If elem.GetAttribute("className").IndexOf("boardCoverImage") > -1 Then
                            Dim newboard As New PinterestBoard
                            'keep the actual board, but convert it all the important bits...
                            For Each child As HtmlElement In elem.GetElementsByTagName("img")
                                If child.GetAttribute("className") = "boardCover" Then
                                    'alt="Board Name/Board Description/Board User"
                                    Dim coverinfo As String = child.GetAttribute("alt")
                                    ' For an alt of "Cats/Funny cats/jane" this gives three parts;
                                    ' a name or description containing a slash gives more than
                                    ' three, the img is skipped, boarduser stays empty and the
                                    ' board is dropped at the next test.
                                    Dim vals() As String = coverinfo.Split("/")
                                    If vals.Length = 3 Then
                                        newboard.boardname = vals(0)
                                        newboard.boarddescription = vals(1)
                                        newboard.boarduser = vals(2)
                                        Exit For
                                    End If
                                End If
                            Next
                            If newboard.boarduser <> "" Then
                                'if we got a key response... continue...
                                For Each child As HtmlElement In elem.GetElementsByTagName("a")
                                    If child.GetAttribute("className") = "boardLinkWrapper" Then
                                        newboard.boardurl = child.GetAttribute("href")
                                        Exit For
                                    End If
                                Next
                                ' seenurls is new on every click while the list view is never cleared
                                ' here, so duplicate URLs are filtered only within this search,
                                ' and a repeated search appends to the earlier rows.
                                If newboard.boardurl <> "" AndAlso seenurls.ContainsKey(newboard.boardurl) = False Then
                                    seenurls.Add(newboard.boardurl, True)
                                    'add it to the list
                                    For Each child As HtmlElement In elem.GetElementsByTagName("span")
                                        If child.GetAttribute("className") = "boardPinCount" Then
                                            newboard.pins = PinCount(child.InnerText)
                                        End If
                                    Next

                                    Dim item As System.Windows.Forms.ListViewItem = Me.lvwPinterestBoards.Items.Add(newboard.boardname)
                                    item.SubItems.Add(newboard.boarddescription)
                                    item.SubItems.Add(newboard.boarduser)
                                    item.SubItems.Add(newboard.pins)
                                    item.SubItems.Add("-")

                                    item.Tag = newboard
                                    Me.status.Text = "Searching for boards [" & Me.lvwPinterestBoards.Items.Count & " boards found]"
                                End If
                            End If
                        End If
                    Next
                    ' Scrolling to the bottom of the page makes the site load more results; after
                    ' the three-second wait the next pass rescans every div, and already-added
                    ' URLs are skipped through seenurls.
                    Me.wbWeb2.Document.Window.ScrollTo(0, Me.wbWeb2.Document.Body.ScrollRectangle.Height)

                    Wait(3)
                    ' found starts at 0 and is compared with the full row count, so a pass that
                    ' adds nothing ends the search; the first pass ends it only if the list was
                    ' empty and stays empty.
                    If found = Me.lvwPinterestBoards.Items.Count Then Exit Do
                    found = Me.lvwPinterestBoards.Items.Count
                Loop

                Me.status.Text = "Done [" & Me.lvwPinterestBoards.Items.Count & " boards found]"
                Me.btnPinterestFind.Text = "Find Boards"

            Else
                Me.btnPinterestFind.Text = "Find Boards"
                Me.status.Text = "Failed to load Pinterest search results."
                Exit Sub
            End If
        End If


    End Sub

    ''' <summary>
    ''' Headless form of the search: it returns the unique PinterestBoard objects in an ArrayList
    ''' instead of filling the list view, and it has its own stop limits but no cancel button.
    ''' </summary>
    Private Function FindPinterestBoards(ByRef wb As WebBrowserEx, account As String, keywords As String, Optional maxboards As Integer = 100) As ArrayList
        'perform the board search and collect the results
        Dim seenurls As New Collections.Hashtable
        Dim boards As New ArrayList
        Dim newboard As PinterestBoard
        ' The keywords go through SpinFunctions.randomSpin before use, and the returned text is
        ' both searched and shown in the status messages.
        keywords = SpinFunctions.randomSpin(keywords)
        If NavigateTo(account, wb, "https://www.pinterest.com/search/boards/?q=" & HttpUtility.UrlEncode(keywords), 20, False, False) Then
            ' A fixed ten-second wait lets the results render before the first scan.
            Wait(10)
            Dim found As Integer = 0
            Dim loopcount As Integer = 0
            Dim x As Integer
            Do While x < 2
                ' g_overloaded is tested once before each pass; when it is set, the search stops
                ' and returns whatever boards were gathered so far.
                If g_overloaded Then Me.status.Text = "System is past allowed resource usage limits." : Exit Do
                For Each elem As HtmlElement In wb.Document.Body.GetElementsByTagName("div")
                    If elem.GetAttribute("className").IndexOf("boardCoverImage") > -1 Then
                        newboard = New PinterestBoard
                        For Each e As HtmlElement In elem.GetElementsByTagName("img")
                            If e.GetAttribute("className") = "boardCover" Then
                                'alt="Board Name/Board Description/Board User"
                                Dim coverinfo As String = e.GetAttribute("alt")
                                Dim vals() As String = coverinfo.Split("/")
                                If vals.Length = 3 Then
                                    newboard.boardname = vals(0)
                                    newboard.boarddescription = vals(1)
                                    newboard.boarduser = vals(2)
                                    Exit For
                                End If
                            End If
                        Next
                        If newboard.boarduser <> "" Then
                            'if we got a key response... continue...
                            For Each e As HtmlElement In elem.GetElementsByTagName("a")
                                If e.GetAttribute("className") = "boardLinkWrapper" Then
                                    newboard.boardurl = e.GetAttribute("href")
                                    Exit For
                                End If
                            Next
                            If newboard.boardurl <> "" AndAlso seenurls.ContainsKey(newboard.boardurl) = False Then
                                seenurls.Add(newboard.boardurl, True)
                                'add it to the list
                                For Each e As HtmlElement In elem.GetElementsByTagName("span")
                                    If e.GetAttribute("className") = "boardPinCount" Then
                                        ' A board whose span has no boardPinCount class keeps its
                                        ' default pins value.
                                        newboard.pins = PinCount(e.InnerText)
                                    End If
                                Next
                                ' Boards are collected in page order, and each URL appears only
                                ' once because of the seenurls check above.
                                boards.Add(newboard)
                            End If
                        End If
                    End If
                Next

                Me.ShowStatus("(" & account & ") Finding Pinterest boards for [" & keywords & "] (" & boards.Count & " found)", False)
                Application.DoEvents()
                wb.Document.Window.ScrollTo(0, wb.Document.Body.ScrollRectangle.Height)
                Wait(3)
                ' loopcount grows by 3 per pass, roughly the seconds spent in Wait(3), so the
                ' limit of 60 allows at most 21 passes: after the 21st pass loopcount is 63.
                loopcount += 3
                ' The search stops on the first pass that finds nothing new, on reaching maxboards
                ' (100 by default), or on the pass limit; boards can exceed maxboards because a whole
                ' pass is added before this test.
                If found = boards.Count Or boards.Count >= maxboards Or loopcount > 60 Then Exit Do
                found = boards.Count

            Loop
        End If

        Return boards
    End Function

    ''' <summary>
    ''' A board's pin count as the search shows it: "1,234 Pins" gives 1234 and "21k Pins" or
    ''' "21k" gives 21000; a unit word left after the number is ignored.
    ''' </summary>
    Private Function PinCount(ByVal text As String) As Integer
        'pins.... its in the simplest format, just a number, but it can be like 21k
        Dim pinstring As String = text.Trim.Replace(",", "").Replace(" ", "").Replace("følgere", "").Replace("Pins", "")
        Return Val(pinstring) * If(pinstring.EndsWith("k"), 1000, 1)
    End Function

    ''' <summary>
    ''' Uses the same caption toggle as the search button: a click while following only sets
    ''' "Stopping...", and any check of that caption is left to the follow routine.
    ''' </summary>
    Private Sub btnPinterestFollow_Click(sender As Object, e As EventArgs) Handles btnPinterestFollow.Click
        'follow the followers of the selected boards
        Dim schedule As New PinterestSchedule
        Dim pinboard As PinterestBoard
        Dim cancelled As Boolean
        If Me.btnPinterestFollow.Text = "Stop Following" Then
            Me.btnPinterestFollow.Text = "Stopping..."
            Exit Sub
        Else
            Me.btnPinterestFollow.Text = "Stop Following"
            Dim followed As Integer
            If lvwPinterestBoards.SelectedItems.Count > 0 Then
                Me.status.Text = "Finding new users to follow [this can take a while]..."
                Application.DoEvents()
                ' Boards are handled one after another in selection order, each through its row's
                ' Tag, which was set when the search added the row.
                For Each item As ListViewItem In Me.lvwPinterestBoards.SelectedItems
                    pinboard = item.Tag
                    ' g_status is pointed at this form's status label before each follow run, as
                    ' shared state alongside the status text set here.
                    g_status = status
                    Me.wbWeb2.BringToFront()
                    ' Login is repeated for every selected board, and a failed login only writes a
                    ' status message and moves on to the next board.
                    If LoginToPinterest(Me.wbWeb2, Me.cboPinterestProfile.Text) Then
                        schedule.account = Me.cboPinterestProfile.Text
                        ' The follow limit is set to 300 per board here and does not read
                        ' numPinterestMaxFollows.
                        schedule.follows = 300
                        ' The browser, schedule, board, followed, cancelled and the list row itself are
                        ' handed to FollowBoardFollowers, so that routine can report back on the
                        ' same row that was selected.
                        Me.FollowBoardFollowers(Me.wbWeb2, schedule, pinboard, followed, cancelled, item)
                        If cancelled Then Exit For
                    Else
                        Me.status.Text = "Failed to login to Pinterest!"
                    End If
                Next
            Else
                Me.status.Text = "Select a board first."
            End If
            Me.btnPinterestFollow.Text = "Follow Board Followers"
        End If

    End Sub

End Class
