' Startup and the runs that drive the form's web browser controls against Pinterest. MainForm_Load
' fills the global settings and the four lists, then either runs one follow schedule or group
' invite in this process and ends it, or starts the schedule timers. Each run logs in with
' LoginToPinterest on its own browser (wbWeb2 in DEBUG), acts on pages through element ids and
' button class names, then writes the changed item back into its g_pinterest_* list and, where it
' has one, the list view row's Tag, and saves that list. PostPinterestPin is shared by bulk
' pinning and auto-pinning, and failure there is an exception.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the settings and the four data files, sets up the resource counters and the Help and
    ''' Versions pages. "/runpinterest N" and "/runinvite N" (started by the timers and the Run
    ''' buttons) run that one item with no schedule timers and then end the process.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim args() As String = Environment.GetCommandLineArgs()

        g_rand = New Random
        g_status = status
        DisableCompatMode()
        LoadSettings()
        LoadPinterestProfiles()
        LoadPinterestSchedules()
        LoadPinterestAutoPins()
        LoadPinterestInvites()
        g_loading = False

        m_cpu.CategoryName = "Processor"
        m_cpu.CounterName = "% Processor Time"
        m_cpu.InstanceName = "_Total"
        m_mem.CategoryName = "Memory"
        m_mem.CounterName = "Available MBytes"
        timResourceCheck.Enabled = True

        webHelp.Navigate("http://support.example/socialmultiplier/index.php?action=help")
        webVersions.Navigate("http://support.example/socialmultiplier/index.php?action=versions")

        ' args(0) is the program path, so a length above 2 means a switch in args(1) and a list
        ' index in args(2); CInt throws if that index is not a number.
        If args.Length > 2 AndAlso (args(1) = "/runpinterest" OrElse args(1) = "/runinvite") Then
            m_autoprocess = True
            timAutoRun.Enabled = False
            ' The window is shown and pending messages handled before the run starts, so the form
            ' and its browser controls are on screen while the run drives them.
            Me.Show()
            Application.DoEvents()
            If args(1) = "/runpinterest" Then
                RunPinterestSchedule(g_pinterest_schedules(CInt(args(2))))
            Else
                ' The invite run also gets the index, because it stores the updated invite back
                ' into that list slot and list view row.
                RunPinterestGroupInvite(CInt(args(2)), g_pinterest_invites(CInt(args(2))))
            End If
            End
        End If

        ' Reached only in a normal start; a command-line run ends the process before these timers
        ' are enabled.
        timSchedules.Enabled = True
        timPinSchedule.Enabled = True
        timInvites.Enabled = True
    End Sub

    Private Sub btnPinterestScheduleDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinterestScheduleDelete.Click
        If (lvwPinterestSchedule.SelectedIndices.Count > 0) Then
            If (MessageBox.Show("Delete selected schedule. Are you sure?", "Delete Schedule", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes) Then
                ' The list and the list view rows share positions, so the same index is removed
                ' from both; the list goes first because removing the row drops the selection that
                ' supplies the index.
                g_pinterest_schedules.RemoveAt(lvwPinterestSchedule.SelectedIndices(0))
                lvwPinterestSchedule.Items.RemoveAt(lvwPinterestSchedule.SelectedIndices(0))
                SavePinterestSchedules()
            End If
        End If
    End Sub

    Private Sub btnPinterestSchedulePause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinterestSchedulePause.Click
        If (lvwPinterestSchedule.SelectedIndices.Count > 0) Then
            Dim objSchedule As PinterestSchedule
            objSchedule = lvwPinterestSchedule.SelectedItems(0).Tag
            objSchedule.enabled = Not objSchedule.enabled
            ' The toggled schedule is written to both the list slot and the row's Tag, so the two
            ' stay equal whether PinterestSchedule is copied on assignment or not.
            g_pinterest_schedules(lvwPinterestSchedule.SelectedIndices(0)) = objSchedule
            lvwPinterestSchedule.SelectedItems(0).Tag = objSchedule
            SavePinterestSchedules()
            If (objSchedule.enabled) Then
                lvwPinterestSchedule.SelectedItems(0).BackColor = Color.White
            Else
                ' Pink marks a paused schedule; white an active one.
                lvwPinterestSchedule.SelectedItems(0).BackColor = Color.Pink
            End If
        End If
    End Sub

    Private Sub lvwPinterestSchedule_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwPinterestSchedule.SelectedIndexChanged
        If (lvwPinterestSchedule.SelectedIndices.Count > 0) Then
            Dim objSchedule As PinterestSchedule
            objSchedule = lvwPinterestSchedule.SelectedItems(0).Tag
            If (objSchedule.enabled) Then
                btnPinterestSchedulePause.Text = "Pause Schedule"
            Else
                btnPinterestSchedulePause.Text = "Restart Schedule"
            End If
        End If
    End Sub

    Private Sub chkAutoRun_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoRun.CheckedChanged
        ' Updates the key if present, otherwise adds it, then persists and makes the timer follow
        ' the box at once.
        If (g_settings.ContainsKey("autorun")) Then
            g_settings("autorun") = chkAutoRun.Checked
        Else
            g_settings.Add("autorun", chkAutoRun.Checked)
        End If
        SaveSettings()
        timAutoRun.Enabled = chkAutoRun.Checked
    End Sub

    Private Sub timAutoRun_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timAutoRun.Tick
        If Not DEBUG Then
            ' The time is stamped on every non-DEBUG tick; the three schedule handlers are called
            ' directly only when m_autoprocess is set.
            m_lastAutoRun = Now
            If m_autoprocess Then
                timSchedules_Tick(sender, e)
                timPinSchedule_Tick(sender, e)
                timInvites_Tick(sender, e)
            End If
        End If
    End Sub

    Private Sub btnBulkBoardPin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBulkBoardPin.Click
        Dim frmBulk As New BulkBoardPinning
        If (frmBulk.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
            Dim wb As WebBrowser = If(DEBUG, wbWeb2, wbPinning)
            Dim posted As Integer = 0
            g_status = status
            ShowStatus("(" & frmBulk.cboAccount.Text & ") Logging into Pinterest...")
            If LoginToPinterest(wb, frmBulk.cboAccount.Text) Then
                For Each board As String In frmBulk.txtBoard.Lines
                    ' Blank lines in the board box are skipped and do not count as posts.
                    If board.Trim.Length = 0 Then Continue For
                    ' posted counts successes only, so the wait comes before every board after the
                    ' first success: with boards A, B, C where A fails, B is tried at once and C
                    ' after the wait.
                    If posted > 0 Then Wait(frmBulk.numWaitSeconds.Value)
                    Try
                        PostPinterestPin(wb, frmBulk.cboAccount.Text, board.Trim, frmBulk.txtImageURL.Text.Trim, frmBulk.txtTargetURL.Text.Trim, frmBulk.txtDescription.Text.Trim)
                        posted += 1
                    Catch ex As Exception
                        ' A failed board is logged and the loop goes on to the next one.
                        SaveErrorInfo("bulkpin", ex)
                    End Try
                Next
                ShowStatus("(" & frmBulk.cboAccount.Text & ") Done [" & posted & " pins posted]")
            Else
                ShowStatus("Failed to login to Pinterest!")
            End If
        End If
        ' The dialog is closed whether or not it returned OK.
        frmBulk.Close()
    End Sub

    ''' <summary>
    ''' Logs in, finds boards for the schedule's keywords and follows their followers board after
    ''' board until the schedule's follows are reached or a run is cancelled; then, when the
    ''' schedule says so, unfollows those who don't follow back.
    ''' </summary>
    Friend Sub RunPinterestSchedule(ByVal schedule As PinterestSchedule)
        Dim wb As WebBrowserEx = If(DEBUG, wbWeb2, wbFollow)
        Dim cancelled As Boolean = False
        Dim total As Integer = 0

        ShowStatus("(" & schedule.account & ") Logging into Pinterest...")
        If Not LoginToPinterest(wb, schedule.account) Then
            ShowStatus("(" & schedule.account & ") Failed to login to Pinterest!")
            Exit Sub
        End If
        For Each board As PinterestBoard In FindPinterestBoards(wb, schedule.account, schedule.keywords)
            ' Each board call gets the running total and returns how many it followed; e.g. with
            ' follows 100 and boards giving 60 then 40, the loop stops after the second board.
            total += FollowBoardFollowers(wb, schedule, board, total, cancelled)
            If cancelled OrElse total >= schedule.follows Then Exit For
        Next
        If schedule.unfollow Then
            Dim followers As Hashtable = GetFollowerList(wb, schedule.account)
            ' With an empty follower list every follow would look unreturned, so unfollowing is
            ' skipped then.
            If followers.Count > 0 Then UnfollowNonReciprocatingFollows(wb, schedule.account, followers, schedule.unfollows, 24)
        End If
    End Sub

    ''' <summary>
    ''' Invites the account's followers that were not invited before, up to maxinvites, to the
    ''' invite's board, and records each one in invite.invited.
    ''' </summary>
    Friend Sub RunPinterestGroupInvite(ByVal index As Integer, ByVal invite As PinterestGroupInvite)
        Dim wb As WebBrowser = If(DEBUG, wbWeb2, wbGroup)

        m_lastlaunch = Now
        ShowStatus("(" & invite.account & ") Logging into Pinterest...")
        If Not LoginToPinterest(wb, invite.account) Then
            ShowStatus("(" & invite.account & ") Failed to login to Pinterest!")
            Exit Sub
        End If
        Dim names As Hashtable = GetGroupInviteFollowerList(wb, invite)
        ' Nothing is invited unless there are names and the board page loads within the timeout.
        If names.Count > 0 AndAlso NavigateTo(invite.account, wb, invite.board.Trim, 20, False) Then
            For Each name As String In names.Keys
                ' The name is typed into the invite box and the first button whose class contains
                ' inviteButton is clicked.
                wb.Document.GetElementById("boardInviteInput").SetAttribute("value", name)
                For Each btn As HtmlElement In wb.Document.GetElementsByTagName("button")
                    If btn.GetAttribute("className").IndexOf("inviteButton") > -1 Then
                        btn.InvokeMember("click")
                        Exit For
                    End If
                Next
                ' One second per name lets the page act on the click before the next name replaces
                ' the input.
                Wait(1)
                ' Marked after the click whether or not it took effect; invited.Count is the
                ' running total shown.
                invite.invited(name) = True
                ShowStatus("(" & invite.account & ") Invited " & invite.invited.Count & " followers")
            Next
        End If
        ' A failed login returns before this point, so only a run that got past login is saved.
        g_pinterest_invites(index) = invite
        lvwPinterestInvites.Items(index).Tag = invite
        SavePinterestInvites()
    End Sub

    ''' <summary>
    ''' Posts one pin of the auto-pin schedule: the next image, board, target URL and description as
    ''' the schedule sets them out, then records the pin and saves the schedule.
    ''' </summary>
    Friend Sub RunPinterestAutoPin(ByVal index As Integer, ByVal autopin As PinterestAutoPinData)
        Dim wb As WebBrowser = If(DEBUG, wbWeb2, wbPinning)
        ' The number of pins made so far drives the rotation of boards, target URLs and
        ' descriptions below.
        Dim count As Integer = autopin.pinstodate.Count
        Dim n As Integer = 0

        'The next image: the first when pinned images are removed, else the one after the last pinned
        If Not autopin.removepinned AndAlso count > 0 Then
            Dim last As PinterestPin = autopin.pinstodate(count - 1)
            For i As Integer = 0 To autopin.lvis.Count - 1
                ' No Exit For, so the last match wins; the index wraps: with 5 images and the last
                ' pin from index 4, n becomes 0. If the last image is not found, n stays 0.
                If CType(autopin.lvis(i), ListViewItem).SubItems(1).Text = last.imageurl Then n = (i + 1) Mod autopin.lvis.Count
            Next
        End If
        ' An empty image list makes this index throw.
        Dim lvi As ListViewItem = autopin.lvis(n)
        ' Boards are one per line in the schedule text.
        Dim boards() As String = autopin.board.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)

        ShowStatus("(" & autopin.account & ") Logging into Pinterest...")
        If Not LoginToPinterest(wb, autopin.account) Then Throw New Exception("Failed to login to Pinterest as " & autopin.account)

        Dim pin As New PinterestPin
        pin.account = autopin.account
        ' Boards rotate by pin count: with 3 boards and 4 pins so far, boards(1) is used.
        pin.board = boards(count Mod boards.Length).Trim
        pin.title = lvi.Text
        pin.imageurl = lvi.SubItems(1).Text
        ' The image's own link is used when asked for or when no URLs are listed; otherwise the
        ' URLs rotate like the boards.
        If autopin.originalurls OrElse autopin.urls.Length = 0 Then
            pin.targeturl = lvi.SubItems(2).Text
        Else
            pin.targeturl = autopin.urls(count Mod autopin.urls.Length)
        End If

        Dim desc As String = ""
        If autopin.pagesnippet Then
            If NavigateTo(autopin.account, wb, pin.targeturl, 20, False) Then
                Dim paragraphs As HtmlElementCollection = wb.Document.GetElementsByTagName("p")
                ' skipfirstparagraph takes the second paragraph; if the page has too few, only the
                ' read-more text is left.
                Dim p As Integer = If(autopin.skipfirstparagraph, 1, 0)
                If paragraphs.Count > p Then desc = paragraphs(p).InnerText.Trim
            End If
            desc &= " " & autopin.readmoretext
        ElseIf autopin.descriptions.Length > 0 AndAlso count Mod autopin.descfrequency = 0 Then
            desc = autopin.descriptions((count \ autopin.descfrequency) Mod autopin.descriptions.Length)
        End If
        If Not autopin.notitle Then desc = pin.title & " " & desc
        ' Placeholders are replaced after the title is prefixed, so they work in the title part
        ' too; [EIMAGE_TITLE] is the URL-encoded title.
        pin.description = desc.Replace("[IMAGE_TITLE]", pin.title).Replace("[EIMAGE_TITLE]", System.Web.HttpUtility.UrlEncode(pin.title)).Replace("[TARGET_URL]", pin.targeturl).Trim

        ' PostPinterestPin throws on failure, so a failed pin is never recorded, the image is not
        ' removed and nothing is saved.
        pin.pinurl = PostPinterestPin(wb, autopin.account, pin.board, pin.imageurl, pin.targeturl, pin.description)
        pin.pinnedat = Now
        autopin.pinstodate.Add(pin)
        ' With removepinned the pinned image leaves the list, so the next run starts again at
        ' index 0.
        If autopin.removepinned Then autopin.lvis.RemoveAt(n)
        autopin.lastpinat = Now
        g_pinterest_autopins(index) = autopin
        UpdatePinterestAutoPin(index, autopin)
        SavePinterestAutoPins()
        ShowStatus("(" & autopin.account & ") Pinned " & pin.title & " to " & pin.board)
    End Sub

    ''' <summary>
    ''' Posts one pin through Pinterest's pin button page and returns the new pin's address.
    ''' </summary>
    Friend Function PostPinterestPin(ByRef wb As WebBrowser, ByVal account As String, ByVal board As String, ByVal imageurl As String, ByVal targeturl As String, ByVal description As String) As String
        ' Target, image and description go into the query string URL-encoded.
        Dim url As String = "https://www.pinterest.com/pin/create/button/?url=" & System.Web.HttpUtility.UrlEncode(targeturl) & "&media=" & System.Web.HttpUtility.UrlEncode(imageurl) & "&description=" & System.Web.HttpUtility.UrlEncode(description)
        If NavigateTo(account, wb, url, 20, False) Then
            ' The board is chosen by setting the value of pinFormBoard.
            wb.Document.GetElementById("pinFormBoard").SetAttribute("value", board)
            For Each btn As HtmlElement In wb.Document.GetElementsByTagName("button")
                If btn.GetAttribute("className").IndexOf("pinItButton") > -1 Then
                    btn.InvokeMember("click")
                    ' One 30-second deadline covers both waits below.
                    Dim dm As Date = Now.AddSeconds(30)
                    ' Waits while the clicked button still has text, then for the page to finish
                    ' loading.
                    While btn.InnerText IsNot Nothing AndAlso Now < dm
                        Application.DoEvents()
                    End While
                    While wb.ReadyState <> WebBrowserReadyState.Complete AndAlso Now < dm
                        Application.DoEvents()
                    End While
                    Exit For
                End If
            Next
            Dim pinurl As String = wb.Document.Url.ToString
            ' Success is judged by the final URL: a pin page containing /pin/ but not the
            ' /pin/create/ form.
            If pinurl.IndexOf("/pin/") > -1 AndAlso pinurl.IndexOf("/pin/create/") = -1 Then Return pinurl
        End If
        ' Reached on a failed navigation or a URL that is not a pin page.
        Throw New Exception("Failed to pin " & imageurl & " to the board " & board)
    End Function

End Class
