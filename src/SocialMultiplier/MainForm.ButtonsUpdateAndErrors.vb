Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Web
Imports System.IO
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stamps the selected schedule as run now, saves it, and then runs it. The list row and the
    ''' stored copy are updated before the run starts, so the Last Run column changes at once.
    ''' </summary>
    Private Sub btnPinterestScheduleRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinterestScheduleRun.Click
        ' Run the selected schedule immediately, passing it off to the scheduling tool
        If (lvwPinterestSchedule.SelectedIndices.Count > 0) Then
            Dim objSchedule As PinterestSchedule
            objSchedule = lvwPinterestSchedule.SelectedItems(0).Tag
            objSchedule.lastrunat = Now
            ' The list row's index is used as the index into g_pinterest_schedules, so this relies
            ' on both lists keeping the same order. The object is written back to the global list
            ' and to the row's Tag so that both hold the new lastrunat.
            g_pinterest_schedules(lvwPinterestSchedule.SelectedIndices(0)) = objSchedule
            SavePinterestSchedules()
            lvwPinterestSchedule.SelectedItems(0).Tag = objSchedule
            lvwPinterestSchedule.SelectedItems(0).SubItems(4).Text = objSchedule.lastrunat.ToString
            ' In debug mode the schedule runs inside this process, with its status messages sent
            ' to this form's label. Otherwise a second copy of the executable is started and does
            ' the run.
            If (DEBUG) Then
                g_status = status
                RunPinterestSchedule(objSchedule)
            Else
                ' The child process gets only "/runpinterest" and the row index, for example
                ' "/runpinterest 2" for the third row. It does not receive the schedule object.
                Process.Start(Application.ExecutablePath, "/runpinterest " & lvwPinterestSchedule.SelectedIndices(0))
            End If
        End If

    End Sub

    Private Sub btnPinterestUnfollow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinterestUnfollow.Click
        If (cboPinterestProfile.SelectedIndex > -1) Then
            ' ShowStatus and SaveErrorInfo write to g_status, so pointing it at this form's label
            ' makes progress and errors from the unfollow run appear here.
            g_status = status
            ManualUnfollow(cboPinterestProfile.Text)
        Else
            status.Text = "Please select an account first."
        End If
    End Sub

    ''' <summary>
    ''' Asks for a limit, checks it, logs in, fetches the account's follower list, and then
    ''' unfollows non-reciprocating follows up to that limit. Each failure leaves a message and
    ''' stops before any unfollowing.
    ''' </summary>
    Friend Sub ManualUnfollow(ByVal account As String)
        Dim strMaxUnfollows As String

        ' When the dialog is cancelled, InputBox returns an empty string. That fails the IsNumeric
        ' test below and is reported as an invalid count.
        strMaxUnfollows = InputBox("Maximum number of users to unfollow?", "Max Unfollows", "500")

        Dim browser As WebBrowser
        wbWeb2.BringToFront()
        browser = wbWeb2

        ' Script errors from the loaded pages are suppressed, so they do not open dialogs in the
        ' middle of an unattended run.
        browser.ScriptErrorsSuppressed = True

        If (IsNumeric(strMaxUnfollows.Trim)) Then
            ' CInt rounds a fractional entry, so "12.7" becomes 13.
            Dim intMaxUnfollows As Integer = CInt(strMaxUnfollows)
            ' Only values above 500 are rejected here. The message states the hourly limit that
            ' this check enforces.
            If (intMaxUnfollows > 500) Then
                ShowError("Pinterest will only allow you to unfollow 500 people per hour.", Nothing)
            Else
                If (LoginToPinterest(browser, account)) Then
                    Dim hash_followers As Hashtable = GetFollowerList(browser, account)
                    ' An empty follower table skips the unfollow step entirely. No status is set
                    ' for that case.
                    If (hash_followers.Count > 0) Then
                        UnfollowNonReciprocatingFollows(browser, account, hash_followers, intMaxUnfollows, 24)
                    End If
                Else
                    status.Text = "Failed to login to Pinterest!"
                End If
            End If
        Else
            status.Text = "Invalid unfollow count."
        End If
    End Sub

    ''' <summary>
    ''' On close, both browser settings are written back to "yes" in the current user's registry
    ''' hive. Any change made to them during the session therefore does not remain after the
    ''' application exits.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Reset IE Status
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Internet Explorer\Main", "Display Inline Images", "yes")
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Internet Explorer\Main", "Use StyleSheets", "yes")
    End Sub

    Private Sub btnProfileDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProfileDelete.Click
        ' Delete profile and all associated schedules
        If (cboPinterestProfile.SelectedIndex > -1) Then
            ' Of the three buttons, only Yes continues. No and Cancel both leave everything
            ' unchanged.
            If (MessageBox.Show("Delete this profile and ALL associated schedules. Are you SURE?", "Delete Profile", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes) Then
                Dim obj_schedule As PinterestSchedule
                Dim arr_new_schedules As New ArrayList
                ' The schedule list is rebuilt with every schedule whose account differs from the
                ' profile name. Matching is exact string comparison against the combo box text.
                For i = 0 To g_pinterest_schedules.Count - 1
                    obj_schedule = g_pinterest_schedules(i)
                    If (obj_schedule.account <> cboPinterestProfile.Text) Then
                        arr_new_schedules.Add(obj_schedule)
                    End If
                Next
                ' The filtered list replaces the global one and is saved before it is reloaded, so
                ' the schedule view is refilled from the saved data.
                g_pinterest_schedules = arr_new_schedules
                SavePinterestSchedules()
                LoadPinterestSchedules()

                ' The profile is removed by its name as the key. It is saved and the combo box
                ' reloaded afterwards, so the deleted name disappears from the choices.
                g_pinterest_profiles.Remove(cboPinterestProfile.Text)
                SavePinterestProfiles()
                LoadPinterestProfiles(0)
            End If
        Else
            status.Text = "Please select an account to remove first."
        End If
    End Sub

    Private Sub btnPinterestAutoNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinterestAutoNew.Click
        Dim frmAutoPin As New PinterestAutoPinSchedule
        If (frmAutoPin.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
            ' A new auto-pin schedule always starts enabled. The global list and the list view
            ' both append at the end, which keeps their indices aligned.
            frmAutoPin.AutoPin.enabled = True
            g_pinterest_autopins.Add(frmAutoPin.AutoPin)
            AddPinterestAutoPin(frmAutoPin.AutoPin)
            SavePinterestAutoPins(0)
        End If
        frmAutoPin.Dispose()
    End Sub

    Private Sub btnPinterestAutoEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinterestAutoEdit.Click
        Dim frmAutoPin As New PinterestAutoPinSchedule
        If (lvwPinterestAutoPins.SelectedIndices.Count > 0) Then
            frmAutoPin.LoadAutoPinData(lvwPinterestAutoPins.SelectedItems(0).Tag)
            If (frmAutoPin.ShowDialog(Me) <> System.Windows.Forms.DialogResult.None) Then
                ' The edited data goes back to the same index in g_pinterest_autopins as the
                ' selected row. It is then saved and the row redrawn from it.
                g_pinterest_autopins(lvwPinterestAutoPins.SelectedIndices(0)) = frmAutoPin.AutoPin
                SavePinterestAutoPins(0)
                UpdatePinterestAutoPin(lvwPinterestAutoPins.SelectedIndices(0), frmAutoPin.AutoPin)
            End If
            frmAutoPin.Dispose()
        Else
            ShowError("Please select an auto pin schedule to modify.", Nothing)
        End If
    End Sub

    Private Sub btnPinterestAutoDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinterestAutoDelete.Click
        If (lvwPinterestAutoPins.SelectedIndices.Count > 0) Then
            If MessageBox.Show("Remove this auto-pinning schedule. Are you sure? This cannot be undone!", "Remove Auto-Pin Schedule", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Error) = DialogResult.Yes Then
                ' The global entry is removed first, while SelectedIndices(0) still names the
                ' selected row. Removing the list item clears that selection, so the two calls
                ' cannot be swapped.
                g_pinterest_autopins.RemoveAt(lvwPinterestAutoPins.SelectedIndices(0))
                lvwPinterestAutoPins.Items.RemoveAt(lvwPinterestAutoPins.SelectedIndices(0))
                SavePinterestAutoPins(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The pause button's caption follows the selected schedule's state. It reads "Pause" for
    ''' enabled schedules and "Restart" for paused ones.
    ''' </summary>
    Private Sub lvwPinterestAutoPins_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwPinterestAutoPins.SelectedIndexChanged
        If (lvwPinterestAutoPins.SelectedIndices.Count > 0) Then
            Dim objSchedule As PinterestAutoPinData
            objSchedule = lvwPinterestAutoPins.SelectedItems(0).Tag
            If (objSchedule.enabled) Then
                btnPinterestAutoPause.Text = "Pause Schedule"
            Else
                btnPinterestAutoPause.Text = "Restart Schedule"
            End If
        End If
    End Sub

    Private Sub btnPinterestAutoPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinterestAutoPause.Click
        If (lvwPinterestAutoPins.SelectedIndices.Count > 0) Then
            Dim objSchedule As PinterestAutoPinData
            objSchedule = lvwPinterestAutoPins.SelectedItems(0).Tag
            ' Enabled is toggled and written back to both the global list and the row Tag before
            ' saving. The row colour then marks paused schedules in pink.
            objSchedule.enabled = Not objSchedule.enabled
            g_pinterest_autopins(lvwPinterestAutoPins.SelectedIndices(0)) = objSchedule
            lvwPinterestAutoPins.SelectedItems(0).Tag = objSchedule
            SavePinterestAutoPins(0)
            If (objSchedule.enabled) Then
                lvwPinterestAutoPins.SelectedItems(0).BackColor = Color.White
            Else
                lvwPinterestAutoPins.SelectedItems(0).BackColor = Color.Pink
            End If
        End If

    End Sub

    Private Sub btnPinterestAutoRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinterestAutoRun.Click
        If (lvwPinterestAutoPins.SelectedIndices.Count > 0) Then
            Dim objAutoPin As PinterestAutoPinData = lvwPinterestAutoPins.SelectedItems(0).Tag
            ' The start time is recorded and saved before the run. The row's counts of pins to
            ' date and list items are refreshed from the same object.
            objAutoPin.lastpinat = Now
            g_pinterest_autopins(lvwPinterestAutoPins.SelectedIndices(0)) = objAutoPin
            SavePinterestAutoPins(0)
            lvwPinterestAutoPins.SelectedItems(0).Tag = objAutoPin
            lvwPinterestAutoPins.SelectedItems(0).SubItems(2).Text = objAutoPin.pinstodate.Count
            lvwPinterestAutoPins.SelectedItems(0).SubItems(3).Text = objAutoPin.lvis.Count
            ' The last pin time column is only filled for schedules that remove pinned items.
            If (objAutoPin.removepinned) Then
                lvwPinterestAutoPins.SelectedItems(0).SubItems(5).Text = objAutoPin.lastpinat.ToString
            End If
            g_status = status

            ' Unlike the other Run buttons, this one always runs inside this process, whatever the
            ' debug setting. Any exception is logged under the "autopin" key instead of reaching
            ' the user.
            Try
                RunPinterestAutoPin(lvwPinterestAutoPins.SelectedIndices(0), objAutoPin)
            Catch ex As Exception
                SaveErrorInfo("autopin", ex)
            End Try
        End If

    End Sub

    Private Sub lvwPinterestSchedule_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwPinterestSchedule.DoubleClick
        btnPinterestScheduleEdit_Click(sender, e)
    End Sub

    Private Sub lvwPinterestAutoPins_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwPinterestAutoPins.DoubleClick
        btnPinterestAutoEdit_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Writes a status message, either replacing the current text or appending to it when add is
    ''' True. g_status can hold a String or a control with a Text property.
    ''' </summary>
    Private Sub ShowStatus(ByVal msg As String, Optional ByVal add As Boolean = False)
        ' When g_status holds a String, messages are dropped. DoEvents still runs, so callers keep
        ' the UI responsive either way.
        If (TypeOf g_status Is String) Then
            ' in batch processing mode, most likely
        Else
            If (add) Then
                g_status.Text = g_status.Text & msg
            Else
                g_status.Text = msg
            End If
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Clearing is the only way the board list is emptied. The search appends rows and filters
    ''' duplicate URLs only within a single search.
    ''' </summary>
    Private Sub btnPinterestClearBoards_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinterestClearBoards.Click
        lvwPinterestBoards.Items.Clear()
    End Sub

    ''' <summary>
    ''' Each change stores the new limit in g_settings, adding the key on first use. Settings are
    ''' saved on every value change.
    ''' </summary>
    Private Sub numCPUMax_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numCPUMax.ValueChanged
        If (Not g_settings.Contains("max_cpu")) Then
            g_settings.Add("max_cpu", numCPUMax.Value)
        Else
            g_settings("max_cpu") = numCPUMax.Value
        End If
        SaveSettings()
    End Sub

    Private Sub numMemMax_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numMemMax.ValueChanged
        If (Not g_settings.Contains("max_mem")) Then
            g_settings.Add("max_mem", numMemMax.Value)
        Else
            g_settings("max_mem") = numMemMax.Value
        End If
        SaveSettings()
    End Sub

    Private Sub btnPinterestInvitesNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinterestInvitesNew.Click
        Dim frmInvite As New PinterestGroupInviteSchedule
        If (frmInvite.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
            frmInvite.GroupInvite.enabled = True
            g_pinterest_invites.Add(frmInvite.GroupInvite)
            SavePinterestInvites()
            AddPinterestGroupInvite(frmInvite.GroupInvite)
        End If
        frmInvite.Close()
        frmInvite.Dispose()
    End Sub

    ''' <summary>
    ''' Appends one row for a group invite schedule, with these columns: account, board, max
    ''' invites, interval description, last run. Other code refers to the last run column as
    ''' SubItems(4).
    ''' </summary>
    Friend Sub AddPinterestGroupInvite(ByVal invite As PinterestGroupInvite)
        ' Pinterest Group Invites
        Dim lvi As ListViewItem = lvwPinterestInvites.Items.Add(invite.account)
        lvi.SubItems.Add(invite.board)
        lvi.SubItems.Add(invite.maxinvites)
        Dim strDescription As String
        ' Type 0 reads like "Every 3 Hours". Type 1 adds a 12-hour clock time, so value 2 with
        ' hour 15 gives "Every 2 Days @ 3 p.m.". Any other type leaves only "Every N ".
        strDescription = "Every " & invite.intervalvalue & " "
        Select Case invite.intervaltype
            Case 0
                strDescription = strDescription & "Hours"
            Case 1
                strDescription = strDescription & "Days "
                If (invite.intervalhour >= 12) Then
                    ' Hour 12 stays 12 p.m. Hours 13 to 23 lose 12, and hour 0 shows as 12 a.m.
                    strDescription = strDescription & "@ " & If(invite.intervalhour = 12, 12, invite.intervalhour - 12) & " p.m."
                Else
                    strDescription = strDescription & "@ " & If(invite.intervalhour = 0, 12, invite.intervalhour) & " a.m."
                End If
        End Select
        lvi.SubItems.Add(strDescription)
        ' A lastrunat whose year is below the threshold, which includes an unset Date (year 1),
        ' shows "-" instead of a time.
        If (invite.lastrunat.Year < 2015) Then
            lvi.SubItems.Add("-")
        Else
            lvi.SubItems.Add(invite.lastrunat.ToString)
        End If
        ' The Tag keeps the schedule itself. The pause, run and selection handlers read it back
        ' from there.
        lvi.Tag = invite
        If (invite.enabled) Then
            lvi.BackColor = Color.White
        Else
            lvi.BackColor = Color.Pink
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the row at idx in place, using the same formatting as AddPinterestGroupInvite. A
    ''' change to the interval text has to be made in both methods.
    ''' </summary>
    Friend Sub UpdatePinterestGroupInvite(ByVal idx As Integer, ByVal invite As PinterestGroupInvite)
        ' Pinterest Group Invites
        Dim lvi As ListViewItem = lvwPinterestInvites.Items(idx)
        lvi.Text = invite.account
        lvi.SubItems(1).Text = invite.board
        lvi.SubItems(2).Text = invite.maxinvites
        Dim strDescription As String
        strDescription = "Every " & invite.intervalvalue & " "
        Select Case invite.intervaltype
            Case 0
                strDescription = strDescription & "Hours"
            Case 1
                strDescription = strDescription & "Days "
                If (invite.intervalhour >= 12) Then
                    strDescription = strDescription & "@ " & If(invite.intervalhour = 12, 12, invite.intervalhour - 12) & " p.m."
                Else
                    strDescription = strDescription & "@ " & If(invite.intervalhour = 0, 12, invite.intervalhour) & " a.m."
                End If
        End Select
        lvi.SubItems(3).Text = strDescription
        If (invite.lastrunat.Year < 2015) Then
            lvi.SubItems(4).Text = "-"
        Else
            lvi.SubItems(4).Text = invite.lastrunat.ToString
        End If
        lvi.Tag = invite
        If (invite.enabled) Then
            lvi.BackColor = Color.White
        Else
            lvi.BackColor = Color.Pink
        End If
    End Sub

    Private Sub btnPinterestInvitesEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinterestInvitesEdit.Click
        ' Group Invites
        Dim frmInvite As New PinterestGroupInviteSchedule
        If (lvwPinterestInvites.SelectedIndices.Count > 0) Then
            frmInvite.LoadGroupInvite(lvwPinterestInvites.SelectedItems(0).Tag)
            If (frmInvite.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
                ' Only an OK result stores the edit, at the same index in g_pinterest_invites as
                ' the selected row. The form is disposed whether or not a row was selected.
                g_pinterest_invites(lvwPinterestInvites.SelectedIndices(0)) = frmInvite.GroupInvite
                SavePinterestInvites()
                UpdatePinterestGroupInvite(lvwPinterestInvites.SelectedIndices(0), frmInvite.GroupInvite)
            End If
            frmInvite.Close()
        End If
        frmInvite.Dispose()
    End Sub

    Private Sub btnPinterestInvitesDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinterestInvitesDelete.Click
        If (lvwPinterestInvites.SelectedIndices.Count > 0) Then
            If (MessageBox.Show("Delete selected schedule. Are you sure?", "Delete Schedule", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes) Then
                ' As with auto-pins, the global entry is removed before the row, while the
                ' selection index is still valid.
                g_pinterest_invites.RemoveAt(lvwPinterestInvites.SelectedIndices(0))
                lvwPinterestInvites.Items.RemoveAt(lvwPinterestInvites.SelectedIndices(0))
                SavePinterestInvites()
            End If
        End If
    End Sub

    Private Sub btnPinterestInvitesPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinterestInvitesPause.Click
        If (lvwPinterestInvites.SelectedIndices.Count > 0) Then
            Dim objSchedule As PinterestGroupInvite
            objSchedule = lvwPinterestInvites.SelectedItems(0).Tag
            ' Enabled is toggled, then stored in both places and saved. The row colour is updated
            ' to match.
            objSchedule.enabled = Not objSchedule.enabled
            g_pinterest_invites(lvwPinterestInvites.SelectedIndices(0)) = objSchedule
            lvwPinterestInvites.SelectedItems(0).Tag = objSchedule
            SavePinterestInvites()
            If (objSchedule.enabled) Then
                lvwPinterestInvites.SelectedItems(0).BackColor = Color.White
            Else
                lvwPinterestInvites.SelectedItems(0).BackColor = Color.Pink
            End If
        End If
    End Sub

    Private Sub lvwPinterestInvites_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwPinterestInvites.SelectedIndexChanged
        If (lvwPinterestInvites.SelectedIndices.Count > 0) Then
            Dim objSchedule As PinterestGroupInvite
            objSchedule = lvwPinterestInvites.SelectedItems(0).Tag
            If (objSchedule.enabled) Then
                btnPinterestInvitesPause.Text = "Pause Schedule"
            Else
                btnPinterestInvitesPause.Text = "Restart Schedule"
            End If
        End If
    End Sub

    Private Sub btnPinterestInvitesRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinterestInvitesRun.Click
        If (lvwPinterestInvites.SelectedIndices.Count > 0) Then
            Dim objSchedule As PinterestGroupInvite
            objSchedule = lvwPinterestInvites.SelectedItems(0).Tag
            objSchedule.lastrunat = Now
            g_pinterest_invites(lvwPinterestInvites.SelectedIndices(0)) = objSchedule
            SavePinterestInvites()
            lvwPinterestInvites.SelectedItems(0).Tag = objSchedule
            lvwPinterestInvites.SelectedItems(0).SubItems(4).Text = objSchedule.lastrunat.ToString
            ' Debug mode runs the invite here. Otherwise a new instance is started with
            ' "/runinvite" and the row index, and the started Process is handed to
            ' ReloadInvitesWhenEnded.
            If (DEBUG) Then
                g_status = status
                RunPinterestGroupInvite(lvwPinterestInvites.SelectedIndices(0), objSchedule)
            Else
                ReloadInvitesWhenEnded(Process.Start(Application.ExecutablePath, "/runinvite " & lvwPinterestInvites.SelectedIndices(0)))
            End If
        End If
    End Sub

    Private Sub lvwPinterestInvites_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwPinterestInvites.DoubleClick
        btnPinterestInvitesEdit_Click(sender, e)
    End Sub

    Private Sub chkAutoUpdate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoUpdate.CheckedChanged
        If (g_settings.ContainsKey("auto-update")) Then
            g_settings("auto-update") = chkAutoUpdate.Checked
        Else
            g_settings.Add("auto-update", chkAutoUpdate.Checked)
        End If
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Looks for a newer build and hands over to the updater executable when the version differs.
    ''' It does nothing when another instance is running or the user lacks the administrator role.
    ''' </summary>
    Public Sub AutoUpdate()
        Dim i As Int32 = 0
        Dim app As Process = Process.GetCurrentProcess()
        ' Processes are counted by name, and this process counts itself, so a result above one
        ' means another instance is running. A process that exits during the scan raises
        ' InvalidOperationException and is skipped.
        For Each p As Process In Process.GetProcesses()
            Try
                If (p.ProcessName = app.ProcessName) Then
                    i = i + 1
                End If
            Catch ex As InvalidOperationException
                'The process ended after the list was taken
            End Try
        Next
        If (i > 1) Then
            g_status = status
            ShowStatus("Multiple SM instances running. Skipping auto-update...")
            Wait(2)
            ShowStatus("")
            Exit Sub
        End If
        ' Without the administrator role the check is skipped silently.
        If My.User.IsInRole(Microsoft.VisualBasic.ApplicationServices.BuiltInRole.Administrator) Then
            g_status = status
            ShowStatus("Checking for updates...")
            Dim updater As New GetLatestVersion
            updater.Tool = "sm"
            ' Any difference from g_version triggers the update, not only a higher version.
            If (updater.getLatestVersion() <> g_version) Then
                If (File.Exists(Application.StartupPath & "\SMUpdate.exe")) Then
                    ShowStatus("Performing automatic update...")
                    Wait(2)
                    ' The updater gets this executable's path in quotes, so paths with spaces
                    ' survive. End stops this process immediately, without the FormClosing handler
                    ' running.
                    Process.Start(Application.StartupPath & "\SMUpdate.exe", """" & Application.ExecutablePath & """")
                    End
                End If
            Else
                ShowStatus("")
            End If
        End If
    End Sub

    Private Sub btnPinterestBulkModifyPins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinterestBulkModifyPins.Click
        Dim frmBulk As New BulkPinModification
        ' The bulk form is shown without a modal dialog, so it runs beside the main window.
        frmBulk.Show()
    End Sub

    Private Sub chkPinterestRandomize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPinterestRandomize.CheckedChanged
        If (g_settings.ContainsKey("randomize")) Then
            g_settings("randomize") = chkPinterestRandomize.Checked
        Else
            g_settings.Add("randomize", chkPinterestRandomize.Checked)
        End If
        SaveSettings()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Process.Start("http://support.example/socialmultiplier/index.php?action=help")
    End Sub

    Private Sub btnPinterestLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinterestLogin.Click
        status.Text = "Logging into Pinterest..."
        Application.DoEvents()
        wbWeb2.BringToFront()
        If (LoginToPinterest(wbWeb2, cboPinterestProfile.Text)) Then
            status.Text = "Logged into Pinterest as " & cboPinterestProfile.Text
        Else
            status.Text = "Failed to login to Pinterest!"
        End If
    End Sub

    ''' <summary>
    ''' Logs an exception and reports it. The local log is a serialized Hashtable that maps each
    ''' desc to an ArrayList of ErrorInfo entries, and the text of the exception is also posted to
    ''' the support server.
    ''' </summary>
    Private Sub SaveErrorInfo(ByVal desc As String, ByVal ex As Exception)
        Dim formatter As New BinaryFormatter
        Dim fs As FileStream
        Dim hash_errors As New Hashtable
        Dim arr_errors As New ArrayList
        Try
            ' out of memory exception
            If (ex.ToString.IndexOf("Insufficient memory") > -1) Then
                ' A low-memory error restarts the application with "/nologin" and the current tick
                ' count, then ends this process before anything is logged.
                Process.Start(Application.ExecutablePath, "/nologin " & Now.Ticks)
                End
            End If
            ' The existing log is read in full, and the new entry is appended under its desc key.
            ' A missing file starts an empty table.
            If (File.Exists(Application.LocalUserAppDataPath & "\error_log.dat")) Then
                fs = New FileStream(Application.LocalUserAppDataPath & "\error_log.dat", FileMode.Open)
                hash_errors = formatter.Deserialize(fs)
                fs.Close()
            End If
            If (hash_errors.ContainsKey(desc)) Then
                arr_errors = hash_errors(desc)
            End If
            Dim err = New ErrorInfo
            err.description = desc
            err.ex = ex
            err.ts = Now
            arr_errors.Add(err)
            If hash_errors.ContainsKey(desc) Then
                hash_errors(desc) = arr_errors
            Else
                hash_errors.Add(desc, arr_errors)
            End If
            ' FileMode.Create truncates the file, so the whole table is written again each time.
            fs = New FileStream(Application.LocalUserAppDataPath & "\error_log.dat", FileMode.Create)
            formatter.Serialize(fs, hash_errors)
            fs.Close()
            Dim server As New EasyHttp
            server.Send("http://support.example/sm/error_log.php", "ex=" & HttpUtility.UrlEncode(ex.ToString), EasyHttp.HTTPMethod.HTTP_POST, "")
        Catch eex As Exception
            ' Any failure while logging or sending is swallowed after closing the stream. The
            ' status message below is still shown.
            If Not fs Is Nothing Then
                fs.Close()
            End If
        End Try
        ' When g_status was never set, it falls back to this form's label. It stays silent in
        ' batch mode, where g_status is a String.
        If (g_status Is Nothing) Then
            g_status = status
        End If
        If Not (TypeOf g_status Is String) Then
            g_status.Text = "An error occured and was reported for debugging (" & ex.Message & ")"
        End If
    End Sub

    Private Sub btnAffiliates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAffiliates.Click
        Process.Start("http://support.example/socialmultiplier/index.php?action=affiliates")
    End Sub

    Private Sub chkDebug_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDebug.CheckedChanged
        ' The DEBUG flag also makes the Run buttons execute in this process. Turning it on stops
        ' all three schedule timers, and turning it off restarts them.
        DEBUG = chkDebug.Checked
        If (chkDebug.Checked) Then
            timPinSchedule.Enabled = False
            timSchedules.Enabled = False
            timInvites.Enabled = False
            MessageBox.Show("When running in debug mode, schedules will not be executed and all processes will occur on the Web tab so you can see what's going on.", "Debug Mode", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            timPinSchedule.Enabled = True
            timSchedules.Enabled = True
            timInvites.Enabled = True
        End If
    End Sub

End Class
