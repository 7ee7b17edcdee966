Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a Hashtable whose keys are follower usernames, each mapped to True, that are not yet
    ''' in invite.invited. It gathers them by scrolling the followers page and stops when
    ''' invite.maxinvites names are found, when every loaded follower card has been counted, or when
    ''' an hour has passed. A failed re-login returns a new empty table, and a failed navigation
    ''' returns the still-empty list.
    ''' </summary>
    Friend Function GetGroupInviteFollowerList(ByRef wb As Object, ByVal invite As PinterestGroupInvite) As Hashtable

        Dim followers_counter As Integer = 0
        Dim start As Integer = 0

        ' Declared above the restart label, so names collected before a re-login are kept when
        ' scanning starts again.
        Dim list As New Hashtable

        ShowStatus("(" & invite.account & ") Getting list of followers to invite ...", False)
        Application.DoEvents()

' Control returns here after a successful re-login: the page is reloaded and both scroll timers
' restart.
startagain:
        ' Opens the followers page for g_pusername. The collection runs only if NavigateTo reports
        ' success.
        If NavigateTo(invite.account, wb, "https://www.pinterest.com/" & g_pusername & "/followers/", 20, False, False) Then

            ' The follower total read from the page is the stop target: once this many cards have
            ' been counted, the list is taken as complete.
            Dim found_followers As Integer = GetFollowerCount(wb)

            Wait(5)

            ' scrollstart marks the start of the one-hour cap, and lastscroll is reset before each
            ' burst of scrolling.
            Dim lastscroll As Date = Now
            Dim scrollstart As Date = lastscroll
            start = 0

            Do While start <> -1

                'get the count of followers so far
                followers_counter = 0
                ' Counts the gridItem cards now in the page. The count is taken before this pass
                ' scrolls, so it reflects what earlier scrolls loaded.
                For Each ele As HtmlElement In wb.Document.GetElementsByTagName("div")

                    Application.DoEvents()

                    'did pintrest stop us?
                    If ele.GetAttribute("className") = "message" Then
                        ' A message div asking to turn on JavaScript is taken to mean the session
                        ' was stopped. A successful re-login restarts from the label, and a failed
                        ' one discards everything collected.
                        If ele.InnerText.ToLower.IndexOf("turn on javascript") > -1 Then
                            If Not LoginToPinterest(wb, invite.account) Then
                                ShowStatus("(" & invite.account & ") Failed to login to Pinterest!", False)
                                Return New Hashtable
                            Else
                                GoTo startagain
                            End If
                        End If
                    End If

                    Application.DoEvents()

                    ' IndexOf matches any class list that contains gridItem, so cards that carry
                    ' extra classes still count.
                    If ele.GetAttribute("className").IndexOf("gridItem") > -1 Then
                        followers_counter += 1
                    End If

                Next
                lastscroll = Now

                'scroll the page down
                Do While Now.Subtract(lastscroll).Seconds < 3
                    ' Keeps scrolling to the bottom and pumping events, so the page can load more
                    ' cards, until the Seconds part of the time elapsed since lastscroll reaches
                    ' 3.
                    wb.Document.Window.ScrollTo(0, wb.Document.Body.ScrollRectangle.Height)
                    Application.DoEvents()
                Loop

                ' Usernames come from h3 elements whose class is exactly "username". Cards seen in
                ' earlier passes are skipped by the ContainsKey checks.
                For Each ele As HtmlElement In wb.Document.Body.GetElementsByTagName("h3")
                    If ele.GetAttribute("className") = "username" Then
                        Dim username As String = ele.InnerText.Trim
                        If Not invite.invited.ContainsKey(username) AndAlso Not list.ContainsKey(username) Then
                            list.Add(username, True)
                            ' Exit Do leaves the whole scroll loop, not only this For, so the
                            ' final status line still runs. For example, with maxinvites at 50,
                            ' the 50th new name ends collection at once.
                            If list.Count >= invite.maxinvites Then
                                Exit Do
                            End If
                        End If
                    End If
                Next

                ShowStatus("(" & invite.account & ") Getting list of followers to invite ... [" & list.Count & " followers found]", False)

                ' Example: with 1,200 followers reported, the loop ends on the first pass that
                ' counted at least 1,200 cards, or once scrolling has run past 60 minutes,
                ' whichever comes first.
                If followers_counter >= found_followers Or Now.Subtract(scrollstart).TotalMinutes > 60 Then
                    Exit Do
                End If

            Loop

            ShowStatus("(" & invite.account & ") Done [" & list.Count & " followers found]", False)

        Else
            ' Navigation failed, so the status is cleared and the empty list is returned.
            ShowStatus("", False)
        End If

        Return list

    End Function

    ''' <summary>
    ''' Scrolls the account's following list on the Pinners tab and leaves the 2,000 follows listed
    ''' first untouched. For each later follow whose username is not a key of followers, it clicks
    ''' Unfollow. It stops at maxunfollows, after hours of runtime, after four stalled passes in a
    ''' row, or at the tenth re-login attempt. It returns the unfollowed usernames as keys, or a new
    ''' empty table when login gives up.
    ''' </summary>
    Friend Function UnfollowNonReciprocatingFollows(ByRef wb As WebBrowser, ByVal account As String, ByRef followers As Hashtable, ByVal maxunfollows As Integer, ByVal hours As Integer) As Hashtable

        Dim removed As New Hashtable

        Dim lastcount As Integer = 0

        Dim i As Integer = 0

        ' list, found_count and login_retries are declared above the restart label. After a
        ' re-login, follows already seen are not counted again, and retries keep adding up.
        Dim list As New Hashtable

        Dim starttime As Date
        starttime = Now

        Dim login_retries As Integer = 0

        Dim found_count As Integer = 0

        Dim stalledpasses As Integer = 0

        ShowStatus("(" & account & ") Unfollowing non-reciprocating follows...", False)
        Application.DoEvents()

startagain:
        If NavigateTo(account, wb, "https://www.pinterest.com/" & g_pusername & "/following/", 20, False, False) Then

            Wait(10)

            ' Clicks every link whose trimmed text is Pinners and waits 10 seconds after each
            ' click before scanning.
            For Each ele As HtmlElement In wb.Document.GetElementsByTagName("a")
                Application.DoEvents()
                If Not ele.InnerText Is Nothing Then
                    If ele.InnerText.Trim = "Pinners" Then
                        ele.InvokeMember("click")
                        Wait(10)
                    End If
                End If
            Next

            ' lastcount starts at 0, so a first pass that finds no follows at all counts as a
            ' stall.
            lastcount = 0
            ' i is never changed, so this loop ends only through its Exit Do
            ' statements.
            Do While i < 2

                For Each ele As HtmlElement In wb.Document.Body.GetElementsByTagName("div")

                    Application.DoEvents()

                    'did pintrest stop us?
                    If ele.GetAttribute("className") = "message" Then
                        If ele.InnerText.ToLower.IndexOf("turn on javascript") > -1 Then
                            ' The retry count is kept across restarts. On the tenth detection the
                            ' method returns without trying to log in again.
                            login_retries += 1
                            If login_retries >= 10 Then
                                Return New Hashtable
                            End If
                            If Not LoginToPinterest(wb, account) Then
                                ShowStatus("(" & account & ") Failed to login to Pinterest!", False)
                                Return New Hashtable
                            Else
                                GoTo startagain
                            End If
                        End If
                    End If

                    Application.DoEvents()

                    'scroll until we have gone sufficiently far back on list
                    If ele.GetAttribute("className").IndexOf("GridItems") > -1 Then
                        ' Inside each GridItems container, each gridItem card is expected to hold
                        ' a userWrapper link that carries the profile URL.
                        For Each d As HtmlElement In ele.GetElementsByTagName("div")
                            If d.GetAttribute("className").IndexOf("gridItem") > -1 Then
                                For Each a As HtmlElement In d.GetElementsByTagName("a")
                                    If a.GetAttribute("className") = "userWrapper" Then
                                        Dim username As String = a.GetAttribute("href").Replace("https://www.pinterest.com/", "").Replace("/", "").Trim

                                        ' Every pass rescans all cards from the top. This check
                                        ' makes each follow count and act only once.
                                        If Not list.ContainsKey(username) Then

                                            list.Add(username, True)
                                            found_count += 1

                                            ' found_count exceeds 2000 only at the 2001st distinct
                                            ' follow, so the first 2,000 cards in the list, the
                                            ' newest according to the status text, are only
                                            ' counted.
                                            If found_count > 2000 Then
                                                ' A follow that also appears in followers is kept,
                                                ' and Exit For ends work on this card.
                                                If followers.ContainsKey(username) Then
                                                    'skip those who follow
                                                    Exit For
                                                Else
                                                    ' Clicks the first button whose text is Unfollow and
                                                    ' pauses one second. The name is recorded as removed
                                                    ' only if such a button exists.
                                                    For Each b As HtmlElement In d.GetElementsByTagName("button")
                                                        If b.InnerText.Trim = "Unfollow" Then
                                                            b.InvokeMember("click")
                                                            removed.Add(username, True)
                                                            Wait(1)
                                                            Exit For
                                                        End If
                                                    Next
                                                    ShowStatus("(" & account & ") Unfollowing non-reciprocal follows [" & removed.Count & " of " & maxunfollows & "]", False)
                                                    Application.DoEvents()
                                                    Exit For
                                                End If
                                            End If

                                            'skip the 2,000 newest follows
                                            ShowStatus("(" & account & ") Skipping newest follows... [" & found_count & " of 2,000]", False)
                                            ' Each new card's processing ends after its first
                                            ' userWrapper link.
                                            Exit For

                                        End If
                                    End If
                                Next
                                ' Once the cap is reached, stops scanning this container's cards.
                                ' The Do loop then ends after the scroll below.
                                If removed.Count >= maxunfollows Then
                                    ShowStatus("(" & account & ") Max unfollows reached [" & maxunfollows & "]", False)
                                    Exit For
                                End If
                            End If
                        Next
                    End If

                    ' Check the time
                    If Now.Subtract(starttime).TotalSeconds > (3600 * hours) Then
                        ' This runtime check runs for every div. With hours = 2, the run stops
                        ' once more than 7,200 seconds have passed since starttime.
                        Exit Do
                    End If

                    Application.DoEvents()

                Next

                'scroll the page down
                wb.Document.Window.ScrollTo(0, wb.Document.Body.ScrollRectangle.Height)
                ' Gives the page time to load more cards before the next pass. ConserveMemory then
                ' runs once per pass.
                Wait(3)
                ConserveMemory()

                ' lastcount holds the list size after the previous pass. Equal sizes mean the
                ' last scroll added no new follows.
                If lastcount = list.Count Or removed.Count >= maxunfollows Then
                    If removed.Count >= maxunfollows Then
                        Exit Do
                    End If
                    ' Stalled passes raise stalledpasses to 1, 2 and 3, and the fourth stall
                    ' in a row exits. Any pass that finds new follows resets the count to 0.
                    If lastcount = list.Count And stalledpasses = 3 Then
                        Exit Do
                    End If
                    stalledpasses += 1
                Else
                    lastcount = list.Count
                    stalledpasses = 0
                End If

            Loop

            ShowStatus("(" & account & ") Done [" & removed.Count & " users unfollowed]", False)

        Else
            ShowStatus("", False)
        End If

        Return removed

    End Function

    ''' <summary>
    ''' Reads settings.dat into g_settings and copies its values into the form controls. Defaults
    ''' are added for PinterestMaxFollows, max_cpu and max_mem when those keys are missing. The
    ''' auto-update and randomize boxes default to unchecked without adding keys. With no file,
    ''' g_settings starts with AppSpeed 10 and CPU and memory limits of 100.
    ''' </summary>
    Friend Sub LoadSettings()

        Dim binary As New BinaryFormatter
        Dim fs As FileStream

        ' Static, so the attempt count survives the recursive retries below. It is reset only
        ' after the fifth failure.
        Static current_tries As Integer = 0
        Try
            If File.Exists(Application.LocalUserAppDataPath & "\settings.dat") = True Then
                'load existing file
                fs = New FileStream(Application.LocalUserAppDataPath & "\settings.dat", FileMode.Open)
                ' DirectCast throws if the file holds anything other than a Hashtable, which sends
                ' control to the retry path.
                g_settings = DirectCast(binary.Deserialize(fs), Hashtable)

                If g_settings.ContainsKey("AppSpeed") Then
                    speedbar.Value = g_settings("AppSpeed")
                End If

                If g_settings.ContainsKey("PinterestMaxFollows") Then
                    numPinterestMaxFollows.Value = g_settings("PinterestMaxFollows")
                Else
                    g_settings.Add("PinterestMaxFollows", 300)
                    numPinterestMaxFollows.Value = 300
                End If

                If g_settings.Contains("max_cpu") Then
                    numCPUMax.Value = g_settings("max_cpu")
                Else
                    g_settings.Add("max_cpu", 100)
                    numCPUMax.Value = 100
                End If

                If g_settings.Contains("max_mem") Then
                    numMemMax.Value = g_settings("max_mem")
                Else
                    g_settings.Add("max_mem", 100)
                    numMemMax.Value = 100
                End If

                If g_settings.ContainsKey("auto-update") Then
                    chkAutoUpdate.Checked = g_settings("auto-update")
                Else
                    chkAutoUpdate.Checked = False
                End If

                If g_settings.ContainsKey("randomize") Then
                    chkPinterestRandomize.Checked = g_settings("randomize")
                Else
                    chkPinterestRandomize.Checked = False
                End If

                If g_settings.ContainsKey("autorun") Then
                    chkAutoRun.Checked = g_settings("autorun")
                End If

                fs.Close()

            Else
                g_settings = New Hashtable
                g_settings.Add("AppSpeed", 10)
                g_settings.Add("max_cpu", 100)
                g_settings.Add("max_mem", 100)
            End If

        Catch ex As Exception

            If Not fs Is Nothing Then
                fs.Close()
            End If
            current_tries += 1
            ' Failures 1 to 4 wait three seconds and call LoadSettings again. The fifth
            ' failure resets the counter and shows the error.
            If current_tries < 5 Then
                Wait(3)
                LoadSettings()
            Else
                current_tries = 0
                ShowError("There was a problem loading the settings.", ex)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Loads pinterest_profiles.dat into g_pinterest_profiles and fills the profile combo with each
    ''' profile's email. One warning is shown if any profile has an empty username. On the first
    ''' failure, if both the main file and pinterest_profiles_bak.dat exist, the backup replaces the
    ''' main file and loading is retried with tries = 1, so the restore happens at most once.
    ''' </summary>
    Friend Sub LoadPinterestProfiles(Optional ByVal tries As Integer = 0)

        Dim binary As New BinaryFormatter
        Dim fs As FileStream
        Dim pinterest_profile As PinterestProfile
        Dim show_warning As Boolean = False

        Try
            If File.Exists(Application.LocalUserAppDataPath & "\pinterest_profiles.dat") = True Then
                'load existing file
                fs = New FileStream(Application.LocalUserAppDataPath & "\pinterest_profiles.dat", FileMode.Open)
                g_pinterest_profiles = DirectCast(binary.Deserialize(fs), Hashtable)

                cboPinterestProfile.Items.Clear()
                For Each k As String In g_pinterest_profiles.Keys
                    pinterest_profile = g_pinterest_profiles(k)
                    If pinterest_profile.username = "" Then
                        show_warning = True
                    End If
                    cboPinterestProfile.Items.Add(pinterest_profile.email)
                Next

                fs.Close()

                If show_warning Then
                    MessageBox.Show("NOTICE! This version of Social Multiplier requires that you add the username of each Pinterest account into the account details. To do this, Edit each Pinterest account and add the Pinterest username for that account." & vbCrLf & vbCrLf & "SOCIAL MULTIPLIER WILL NOT WORK PROPERLY UNTIL YOU DO THIS!", "Notice", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            Else
                'create a new file
                g_pinterest_profiles = New Hashtable
            End If

        Catch ex As Exception

            If Not fs Is Nothing Then
                fs.Close()
            End If

            tries += 1
            ' Not binds looser than =, so Not File.Exists(...) = False is true when the file
            ' exists. Both files must be present.
            If tries = 1 AndAlso Not File.Exists(Application.LocalUserAppDataPath & "\pinterest_profiles_bak.dat") = False AndAlso Not File.Exists(Application.LocalUserAppDataPath & "\pinterest_profiles.dat") = False Then
                Try
                    File.Delete(Application.LocalUserAppDataPath & "\pinterest_profiles.dat")
                    File.Copy(Application.LocalUserAppDataPath & "\pinterest_profiles_bak.dat", Application.LocalUserAppDataPath & "\pinterest_profiles.dat")
                    Wait(3)
                    LoadPinterestProfiles(tries)
                Catch ex2 As Exception

                End Try
            End If

            ' Runs after the restore attempt as well, whatever its outcome, so this call's error
            ' is always reported.
            ShowError("There was a problem loading the Pinterest profiles.", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Loads pinterest_schedules.dat into g_pinterest_schedules and rebuilds the schedule list
    ''' view. Each row shows the account, keywords, follows, an interval description and the last
    ''' run time, and disabled schedules are shaded pink.
    ''' </summary>
    Friend Sub LoadPinterestSchedules()

        Dim binary As New BinaryFormatter
        Dim fs As FileStream
        Dim lvi As ListViewItem
        Dim description As String
        Dim pinterest_schedule As PinterestSchedule

        Try
            If File.Exists(Application.LocalUserAppDataPath & "\pinterest_schedules.dat") = True Then
                'load existing file
                fs = New FileStream(Application.LocalUserAppDataPath & "\pinterest_schedules.dat", FileMode.Open)
                g_pinterest_schedules = DirectCast(binary.Deserialize(fs), ArrayList)

                lvwPinterestSchedule.Items.Clear()
                For Each pinterest_schedule In g_pinterest_schedules
                    lvi = lvwPinterestSchedule.Items.Add(pinterest_schedule.account)
                    lvi.SubItems.Add(pinterest_schedule.keywords)
                    lvi.SubItems.Add(pinterest_schedule.follows)

                    description = "Every " & pinterest_schedule.intervalvalue & " "
                    ' intervaltype 0 gives "Every 4 Hours". Type 1 adds the hour on a 12-hour
                    ' clock: intervalvalue 2 with intervalhour 15 gives "Every 2 Days @ 3 p.m.",
                    ' and with intervalhour 9 gives "Every 2 Days @ 9 a.m.". Other types leave
                    ' only "Every n ".
                    Select Case pinterest_schedule.intervaltype
                        Case 0
                            description &= "Hours"
                        Case 1
                            description &= "Days "
                            If pinterest_schedule.intervalhour >= 12 Then
                                description &= "@ " & If(pinterest_schedule.intervalhour = 12, 12, pinterest_schedule.intervalhour - 12) & " p.m."
                            Else
                                description &= "@ " & If(pinterest_schedule.intervalhour = 0, 12, pinterest_schedule.intervalhour) & " a.m."
                            End If

                    End Select
                    lvi.SubItems.Add(description)
                    ' Dates before the cutoff, including an unset Date, are shown as "-".
                    If pinterest_schedule.lastrunat >= #1/1/2015# Then
                        lvi.SubItems.Add(pinterest_schedule.lastrunat.ToString)
                    Else
                        lvi.SubItems.Add("-")
                    End If

                    If pinterest_schedule.enabled = True Then
                        lvi.BackColor = Color.White
                    Else
                        lvi.BackColor = Color.Pink
                    End If
                    ' Links each row to the schedule object it displays.
                    lvi.Tag = pinterest_schedule
                Next

                fs.Close()

            Else
                'create a new file
                g_pinterest_schedules = New ArrayList

            End If

        Catch ex As Exception
            If Not fs Is Nothing Then
                fs.Close()
            End If
            ShowError("There was a problem loading the Pinterest schedules.", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Overwrites pinterest_schedules.dat with the whole g_pinterest_schedules list.
    ''' FileMode.Create truncates any existing file.
    ''' </summary>
    Friend Sub SavePinterestSchedules()

        Dim binary As New BinaryFormatter
        Dim fs As FileStream

        Try
            fs = New FileStream(Application.LocalUserAppDataPath & "\pinterest_schedules.dat", FileMode.Create)
            binary.Serialize(fs, g_pinterest_schedules)
            fs.Close()
        Catch ex As Exception
            If Not fs Is Nothing Then
                fs.Close()
            End If
            ShowError("There was a problem saving the Pinterest profiles.", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Saves g_pinterest_autopins and does nothing while g_loading is set. It writes
    ''' pinterest_autopins2.dat first, then swaps it in for pinterest_autopins.dat and refreshes
    ''' pinterest_autopins_bak.dat as a copy, so a failed serialize leaves the previous main file
    ''' untouched. Failures retry after three seconds, up to five attempts in total, then stop
    ''' silently.
    ''' </summary>
    Friend Sub SavePinterestAutoPins(Optional ByVal tries As Integer = 0)

        Dim binary As New BinaryFormatter
        Dim fs As FileStream

        If Not g_loading Then

            Try
                fs = New FileStream(Application.LocalUserAppDataPath & "\pinterest_autopins2.dat", FileMode.Create)
                binary.Serialize(fs, g_pinterest_autopins)
                fs.Close()

                ' File.Move fails if the target already exists, so the old main file is deleted
                ' first.
                If File.Exists(Application.LocalUserAppDataPath & "\pinterest_autopins.dat") = True Then
                    File.Delete(Application.LocalUserAppDataPath & "\pinterest_autopins.dat")
                End If
                File.Move(Application.LocalUserAppDataPath & "\pinterest_autopins2.dat", Application.LocalUserAppDataPath & "\pinterest_autopins.dat")

                If File.Exists(Application.LocalUserAppDataPath & "\pinterest_autopins_bak.dat") = True Then
                    File.Delete(Application.LocalUserAppDataPath & "\pinterest_autopins_bak.dat")
                End If
                File.Copy(Application.LocalUserAppDataPath & "\pinterest_autopins.dat", Application.LocalUserAppDataPath & "\pinterest_autopins_bak.dat")

            Catch ex As Exception
                If Not fs Is Nothing Then
                    fs.Close()
                End If
                tries += 1
                ' tries counts attempts. Calls run with tries 0 through 4, and a failure in the
                ' call with tries 4 makes it 5 and ends the retries.
                If tries < 5 Then
                    Wait(3)
                    SavePinterestAutoPins(tries)
                End If
            End Try

        End If

    End Sub

End Class
