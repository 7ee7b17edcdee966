Partial Public Class MainForm
    Inherits Form

#Region "Follower Backup Functions"
    ''' <summary>
    ''' Opens the board, clicks its follower count to show the follower list, and clicks Follow on
    ''' each listed user until a stop condition is met; returns how many users this call followed.
    ''' totalfollows is passed ByVal, so its increments stay local: it is the count already done,
    ''' and the call stops once it reaches schedule.follows. For example, 40 passed in with
    ''' schedule.follows = 50 allows 10 more. cancelled is set True on user cancel, hourly cap or
    ''' site block.
    ''' </summary>
    Private Function FollowBoardFollowers(ByRef wb As Object, schedule As GlobalFunctions.PinterestSchedule, board As GlobalFunctions.PinterestBoard, totalfollows As Integer, ByRef cancelled As Boolean, Optional ByVal lvi As ListViewItem = Nothing) As Integer
        Dim account As String
        Dim limitreached As Boolean = False
        Dim followsthishour As Integer = 0
        Dim counthour As Integer = 0
        Dim countday As Integer = 0
        ' Names already handled in this call, keyed by display name, so rescans after "load more"
        ' skip users that were already processed.
        Dim followsused As Hashtable = New Hashtable

        Dim boardfollow As System.Windows.Forms.HtmlElement = Nothing
        Dim htmlel As System.Windows.Forms.HtmlElement

        account = schedule.account
        ' Per-account keys in g_settings persist the day-of-year, the hour and that hour's follow
        ' count. Lowercasing and trimming make differently typed account names share one counter.
        Dim lastdatematch As String = "lastdate_" & account.ToLower.Trim
        Dim lasthourmatch As String = "lasthour_" & account.ToLower.Trim
        Dim lasthourcountmatch As String = "lasthourcount_" & account.ToLower.Trim
        Dim followingcount As Integer = 0
        Dim seenfollowers As Integer = 0

        ' Start of the current page visit, used later for the 60 and 180 second give-up timeouts.
        Dim timeAtPage As DateTime = Now()

        ' Runs once through Exit Do, unless a login prompt jumps to restartfollow, which reloads
        ' the board from the top.
        Do
            If NavigateTo(schedule.account, wb, board.boardurl, 20, False, False) Then
                ' Read before clicking the follower list; later compared with seenfollowers to
                ' decide whether more users remain to load.
                board.followers = GetBoardFollowerCount(wb)

                ' The first button whose class contains "followerCount" is the control that opens
                ' the board's follower list.
                For Each htmlel In wb.Document.Body.GetElementsByTagName("button")
                    If Not htmlel.GetAttribute("className") Is Nothing AndAlso htmlel.GetAttribute("className").IndexOf("followerCount") > -1 Then
                        boardfollow = htmlel
                        Exit For
                    End If
                Next

                If Not boardfollow Is Nothing Then
                    boardfollow.InvokeMember("click")
                    Wait(5)

                    ' Resets the timeout clock to when the follower list was opened, not when the
                    ' board loaded.
                    timeAtPage = Now()

                    ' Each pass scans every div for user cards, then either stops or clicks "load
                    ' more" and scans again. Any path that sets limitreached ends the loop.
                    Do Until limitreached = True
                        Application.DoEvents()
                        If g_overloaded Then
                            Me.status.Text = "System is past allowed resource usage limits."
                            limitreached = True
                            Exit Do
                        End If

                        For Each htmlel In wb.document.getElementsbytagname("div")
                            Application.DoEvents()

                            If g_overloaded Then
                                Me.status.Text = "System is past allowed resource usage limits."
                                limitreached = True
                                Exit For
                            End If

                            ' Cancellation is only noticed here, per scanned div, so a stop takes
                            ' effect between elements and not during Wait calls.
                            If Me.btnPinterestFollow.Text = "Stopping..." Then
                                ShowStatus("(" & account & ") " & "Canceled [" & followingcount & " followed]", False)
                                Me.btnPinterestFollow.Text = "Follow Board Followers"
                                cancelled = True
                                Return followingcount
                            End If

                            ' A "turn on javascript" message means the session is not signed in;
                            ' after a successful login the whole board visit restarts.
                            If htmlel.GetAttribute("className") = "message" AndAlso htmlel.InnerText.ToLower.IndexOf("turn on javascript") > -1 Then
                                If LoginToPinterest(wb, account) Then
                                    GoTo restartfollow
                                Else
                                    ShowStatus("(" & account & ") " & "Failed to login to Pinterest!", False)
                                    Return 0
                                End If
                            End If

                            If htmlel.GetAttribute("className").IndexOf("User") > -1 Then
                                Application.DoEvents()

                                Try
                                    ' Seeds a default cap of 300 follows per hour when no setting
                                    ' exists.
                                    If Not g_settings.ContainsKey("PinterestMaxFollows") Then
                                        g_settings.Add("PinterestMaxFollows", 300)
                                    End If

                                    ' Decides whether the stored hourly count still applies. Only
                                    ' the same day-of-year and the same hour restore it. For
                                    ' example, stored day 150, hour 14, count 37 at 14:20 on day
                                    ' 150 resumes at 37; at 15:05 it resets to 0. This block runs
                                    ' for every user card, so the count also rolls over mid-run.
                                    If Not g_settings.ContainsKey(lastdatematch) Then
                                        'First time this account is being used. Set date to today
                                        followsthishour = 0
                                        counthour = Now.Hour
                                        countday = Now.DayOfYear
                                    Else
                                        If g_settings.Item(lastdatematch) <> Now.DayOfYear Then
                                            'The date value differs from when this user was last loaded. Reset values
                                            followsthishour = 0
                                            counthour = Now.Hour
                                            countday = Now.DayOfYear
                                        Else
                                            If Not g_settings.ContainsKey(lasthourmatch) Then
                                                followsthishour = 0
                                                counthour = Now.Hour
                                                countday = Now.DayOfYear
                                            Else
                                                'same day, get the last value for the hour count
                                                If g_settings.Item(lasthourmatch) <> Now.Hour Then
                                                    followsthishour = 0
                                                    counthour = Now.Hour
                                                    countday = Now.DayOfYear
                                                Else
                                                    'Same hour, get the last value for the totals
                                                    counthour = g_settings.Item(lasthourmatch)
                                                    followsthishour = g_settings.Item(lasthourcountmatch)
                                                    countday = g_settings.Item(lastdatematch)
                                                End If
                                            End If
                                        End If

                                    End If

                                    ' Writes the day, hour and count back, so the next card or a
                                    ' later run sees the same window.
                                    If g_settings.ContainsKey(lastdatematch) Then
                                        g_settings.Item(lastdatematch) = countday
                                    Else
                                        g_settings.Add(lastdatematch, countday)
                                    End If

                                    If g_settings.ContainsKey(lasthourmatch) Then
                                        g_settings.Item(lasthourmatch) = counthour
                                    Else
                                        g_settings.Add(lasthourmatch, counthour)
                                    End If

                                    If g_settings.ContainsKey(lasthourcountmatch) Then
                                        g_settings.Item(lasthourcountmatch) = followsthishour
                                    Else
                                        g_settings.Add(lasthourcountmatch, followsthishour)
                                    End If

                                    g_settings.Item(lasthourmatch) = Now.Hour
                                    SaveSettings()

                                    'Check if max follows for account have been reached
                                    If followsthishour >= g_settings.Item("PinterestMaxFollows") Then
                                        ShowStatus("(" & account & ") " & "Max follows reached for this hour [" & g_settings.Item("PinterestMaxFollows") & "]", False)
                                        Me.btnPinterestFollow.Text = "Follow Board Followers"
                                        cancelled = True
                                        Return followingcount
                                    End If

                                    SaveSettings()

                                    'Check for turing test
                                    If wb.Document.Body.InnerHTML.IndexOf("We've had to block actions (following) from your area because of suspicious activity.") > -1 OrElse wb.Document.Body.InnerHTML.IndexOf("You've hit a block (following) we have in place to combat spam.") > -1 Then
                                        ShowStatus("(" & account & ") " & "Pinterest has blocked following from your IP (usually temporary) [" & followsthishour.ToString & " follows]", False)
                                        Me.btnPinterestFollow.Text = "Follow Board Followers"
                                        Wait(5)
                                        cancelled = True
                                        Return followingcount
                                    End If

                                    ' A separate message meaning the account needs more followers
                                    ' before it may follow more; this also ends the run.
                                    If wb.Document.Body.InnerHTML.IndexOf("You've reached your following limit.") > -1 Then
                                        ShowStatus("(" & account & ") " & "Pinterest has blocked you from following until you have more followers [" & followsthishour.ToString & " follows]", False)
                                        Me.btnPinterestFollow.Text = "Follow Board Followers"
                                        Wait(5)
                                        cancelled = True
                                        Return followingcount
                                    End If

                                    ' Counts every user card seen, followed or not, once per call
                                    ' even though each pass rescans the cards. The total is
                                    ' compared with board.followers to decide whether to load
                                    ' more.
                                    If htmlel.GetAttribute("className").IndexOf("User") > -1 Then
                                        Application.DoEvents()
                                        Dim username As String = ""

                                        ' The display name comes from the first h4 with class
                                        ' "fullname" inside the card. Cards without one get an
                                        ' empty name and are skipped.
                                        For Each fnel As System.Windows.Forms.HtmlElement In htmlel.GetElementsByTagName("h4")
                                            If fnel.GetAttribute("className") = "fullname" Then
                                                username = fnel.InnerText.Trim
                                                Exit For
                                            End If
                                        Next

                                        ' Marks the name as used before looking for its button. A
                                        ' card is processed once per call, even if its button is
                                        ' missing or already shows another state.
                                        If username.Length > 0 AndAlso (Not followsused.ContainsKey(username)) Then
                                            followsused.Add(username, True)
                                            seenfollowers = seenfollowers + 1
                                            For Each hel As System.Windows.Forms.HtmlElement In htmlel.GetElementsByTagName("button")
                                                ' Only a button showing exactly "Follow" is clicked,
                                                ' so users who are already followed, whose button
                                                ' text differs, are left alone.
                                                If hel.GetAttribute("className").IndexOf("UserFollowButton") > -1 And (hel.InnerText.Trim = "Follow") Then
                                                    hel.InvokeMember("click")
                                                    followsthishour = followsthishour + 1
                                                    followingcount = followingcount + 1
                                                    totalfollows = totalfollows + 1

                                                    ' The hourly count is saved after every click, so a
                                                    ' crash or cancel keeps the cap accurate across
                                                    ' runs.
                                                    g_settings.Item(lasthourcountmatch) = followsthishour
                                                    SaveSettings()

                                                    ShowStatus("(" & account & ") " & "Following " & username & " [" & followsthishour & " this hour] ...", False)

                                                    ' One-second pause between follow clicks.
                                                    Wait(1)

                                                    ' Stops once the running total reaches the
                                                    ' schedule's target, counting follows made before
                                                    ' this call.
                                                    If totalfollows >= schedule.follows Then
                                                        limitreached = True
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        End If
                                    End If

                                Catch ex As Exception

                                End Try
                                Application.DoEvents()

                                If limitreached = True Then Exit For
                            End If
                        Next
                        Application.DoEvents()

                        ' Reached when a full scan ended without a stop. The loop ends unless a
                        ' "load more" button is clicked or the board's follower count says more
                        ' users exist.
                        If limitreached = False Then
                            limitreached = True
                            ' A board follower count of 0 (meta tag missing) skips loading more,
                            ' and the loop ends after one scan.
                            If board.followers > 0 AndAlso seenfollowers < board.followers Then
                                For Each hel As System.Windows.Forms.HtmlElement In wb.Document.Body.GetElementsByTagName("button")
                                    If hel.GetAttribute("className").IndexOf("moreItems") > -1 Then
                                        hel.InvokeMember("click")
                                        GlobalFunctions.Wait(3)
                                        ' Every "moreItems" button clicked gets a three-second
                                        ' wait and allows another scan pass.
                                        limitreached = False
                                    End If
                                Next
                                ' Gives up after 60 seconds if no user cards were ever seen, or
                                ' after 180 seconds if cards were seen but none were followed. The
                                ' timeouts only apply while more followers appear to remain.
                                If seenfollowers = 0 AndAlso Now.Subtract(timeAtPage).TotalSeconds >= 60 Then
                                    limitreached = True
                                ElseIf followingcount = 0 And Date.Now.Subtract(timeAtPage).TotalSeconds > 180 Then
                                    limitreached = True
                                End If
                            End If

                            ' Appends a dot as a progress tick after each scan pass.
                            ShowStatus(".", True)

                            Application.DoEvents()
                        End If

                        ' Called once per scan pass, because every pass re-enumerates the whole
                        ' DOM.
                        GlobalFunctions.ConserveMemory()
                    Loop
                Else
                    ' Without a follower-count button there is no list to open, so the call
                    ' returns 0 with no status message.
                    Return 0
                End If

                ShowStatus("(" & account & ") " & "Followed " & followingcount & " users from board.", False)
            Else
                ShowStatus("(" & account & ") " & "Failed to load selected board.", False)
                Application.DoEvents()
            End If
            ' Normal exit from the outer loop; only the restartfollow label below loops back.
            Exit Do
restartfollow:
            Continue Do
        Loop

        Return followingcount
    End Function

    ''' <summary>
    ''' Returns the content of the first meta tag whose markup contains "followers", converted to
    ''' Integer by late-bound conversion, or 0 when no tag matches.
    ''' </summary>
    Friend Function GetBoardFollowerCount(ByRef wb As Object) As Integer
        Dim followers As Integer = 0

        For Each metatag As System.Windows.Forms.HtmlElement In wb.Document.GetElementsByTagName("meta")
            If metatag.OuterHtml.IndexOf("followers") > -1 Then
                followers = metatag.GetAttribute("content")
                Exit For
            End If
        Next

        Return followers
    End Function

    ''' <summary>
    ''' Like GetBoardFollowerCount, but it matches only the "pinterestapp:followers" meta tag, which
    ''' identifies the profile's follower total.
    ''' </summary>
    Friend Function GetFollowerCount(ByRef wb As Object) As Integer
        Dim followers As Integer = 0

        For Each metatag As System.Windows.Forms.HtmlElement In wb.Document.GetElementsByTagName("meta")
            If metatag.OuterHtml.IndexOf("pinterestapp:followers") > -1 Then
                followers = metatag.GetAttribute("content")
                Exit For
            End If
        Next

        Return followers
    End Function

    ''' <summary>
    ''' Reads the "pinterestapp:following" meta tag. There is no Exit For, so the last matching tag
    ''' wins, or 0 if none match.
    ''' </summary>
    Friend Function GetFollowingCount(ByRef wb As Object) As Integer
        Dim followers As Integer = 0

        For Each metatag As System.Windows.Forms.HtmlElement In wb.Document.GetElementsByTagName("meta")
            If metatag.OuterHtml.IndexOf("pinterestapp:following") > -1 Then
                followers = metatag.GetAttribute("content")
            End If
        Next

        Return followers
    End Function

    ''' <summary>
    ''' Loads the followers page of g_pusername (the account argument is used only for status text
    ''' and login). It scrolls until about all followers are rendered, then returns their usernames
    ''' as Hashtable keys with the value True. It returns an empty table on login failure and when
    ''' the page fails to load.
    ''' </summary>
    Friend Function GetFollowerList(ByRef wb As Object, ByVal account As String) As Hashtable
        Dim followers As Integer = 0
        Dim userlist As Hashtable = New Hashtable
        Dim cardcount As Integer = 0
        Dim foundprofiles As Integer = 0

        ShowStatus("(" & account & ") " & "Getting list of followers ...", False)
        Application.DoEvents()

        Do
            ' A login prompt jumps to restartfollower, which reloads this page through the outer
            ' Do.
            If NavigateTo(account, wb, "https://www.pinterest.com/" & g_pusername & "/followers/", 20, False, False) Then
                followers = GetFollowerCount(wb)
                Wait(5)

                'Get followers
                Dim timeAtPage As DateTime = Now()
                Dim startTime As DateTime = timeAtPage
                foundprofiles = 0
                ' foundprofiles stays 0, so this loop ends only through the Exit Do below: enough
                ' grid items, or 60 minutes.
                Do Until foundprofiles > 0
                    cardcount = 0
                    ' Counts rendered follower cards by divs whose class contains "gridItem". The
                    ' count is recomputed from zero on every pass.
                    For Each hel As System.Windows.Forms.HtmlElement In wb.document.getElementsbytagname("div")
                        Application.DoEvents()
                        If hel.GetAttribute("className") = "message" AndAlso hel.InnerText.ToLower.IndexOf("turn on javascript") > -1 Then
                            If LoginToPinterest(wb, account) Then
                                GoTo restartfollower
                            Else
                                ShowStatus("(" & account & ") " & "Failed to login to Pinterest!", False)
                                Return New Hashtable
                            End If
                        End If
                        Application.DoEvents()
                        If hel.GetAttribute("className").IndexOf("gridItem") > -1 Then
                            cardcount = cardcount + 1
                        End If
                    Next
                    ShowStatus("(" & account & ") " & "Getting list of followers ... [" & cardcount & " followers found]", False)

                    timeAtPage = Now()
                    ' Keeps scrolling to the bottom for about three seconds so the page loads the
                    ' next batch of followers.
                    Do Until Now.Subtract(timeAtPage).Seconds >= 3
                        wb.Document.Window.ScrollTo(0, wb.Document.Body.ScrollRectangle.Height)
                        Application.DoEvents()
                    Loop
                    GlobalFunctions.ConserveMemory()
                    ' Accepts 99% of the advertised count. For example, 200 followers needs 198
                    ' cards. A count of 0 (meta tag missing) passes on the first scan.
                    If cardcount >= followers * 0.99 Or Now.Subtract(startTime).TotalMinutes > 60 Then
                        Exit Do
                    End If
                Loop

                'Collect names
                If cardcount >= followers * 0.99 Then
                    For Each hel As HtmlElement In wb.Document.Body.GetElementsByTagName("a")
                        If hel.GetAttribute("className") = "userWrapper" Then
                            Dim username As String = hel.GetAttribute("href").Replace("https://www.pinterest.com/", "").Replace("/", "").Trim
                            If (Not userlist.ContainsKey(username)) Then
                                userlist.Add(username, True)
                            End If
                        End If
                    Next
                End If

                ShowStatus("(" & account & ") " & "Done [" & userlist.Count & " followers found]", False)
            Else
                ' A failed page load clears the status and returns the empty table.
                ShowStatus("", False)
            End If
            Exit Do
restartfollower:
            Continue Do
        Loop

        Return userlist
    End Function
#End Region

End Class
