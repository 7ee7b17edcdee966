Imports System.IO
Imports System.Collections.ObjectModel
Imports System.Xml.XPath
Imports System.Runtime.Serialization.Formatters.Binary
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Text.RegularExpressions
Imports System.Net.Mail
Imports System.Web.Script.Serialization

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Restores the auto pin list from pinterest_autopins.dat into g_pinterest_autopins and the
    ''' list view, retrying through the tries counter. A failed first attempt replaces the file with
    ''' the backup copy and retries; later failures wait and retry. Once tries passes 5 an error is
    ''' shown. With a backup present, calls with tries 0 through 5 give six attempts, and the sixth
    ''' failure reports. If the first failure finds no backup or no main file, the method returns
    ''' without any message.
    ''' </summary>
    Friend Sub LoadPinterestAutoPins(Optional ByVal tries As Integer = 0)
        Dim formatter As BinaryFormatter = New BinaryFormatter()
        Dim stream As FileStream

        Dim autopin As PinterestAutoPinData

        Try
            'Attempt to restore the backup if the file doesn't exist
            If Not File.Exists(Application.LocalUserAppDataPath & "\pinterest_autopins.dat") AndAlso File.Exists(Application.LocalUserAppDataPath & "\pinterest_autopins_bak.dat") Then
                File.Copy(Application.LocalUserAppDataPath & "\pinterest_autopins_bak.dat", Application.LocalUserAppDataPath & "\pinterest_autopins.dat")
            End If

            'Load the schedules
            If File.Exists(Application.LocalUserAppDataPath & "\pinterest_autopins.dat") Then
                ' FileMode.Open throws if the file vanished after the Exists check, and that error
                ' goes into the retry path below.
                stream = New FileStream(Application.LocalUserAppDataPath & "\pinterest_autopins.dat", FileMode.Open)

                'Clear the updates list
                lvwPinterestAutoPins.Items.Clear()

                'Load autopins
                g_pinterest_autopins = formatter.Deserialize(stream)
                ' Each entry gets one list view row in collection order, so row i always matches
                ' g_pinterest_autopins item i, as the timer code expects.
                For Each autopin In g_pinterest_autopins
                    AddPinterestAutoPin(autopin)
                Next

                stream.Close()
            Else
                ' With no data file at all, the list starts empty rather than Nothing, so the
                ' timer loop can read Count safely.
                g_pinterest_autopins = New ArrayList()
            End If
        Catch ex As Exception
            ' stream is still Nothing when the failure came before the file was opened, such as
            ' during the backup copy.
            If Not stream Is Nothing Then stream.Close()
            tries = tries + 1
            If tries = 1 Then
                'Try to restore
                If File.Exists(Application.LocalUserAppDataPath & "\pinterest_autopins_bak.dat") Then
                    If File.Exists(Application.LocalUserAppDataPath & "\pinterest_autopins.dat") Then
                        Try
                            ' The recursive call below catches its own errors, so this inner Catch
                            ' only sees failures of the delete or the copy.
                            File.Delete(Application.LocalUserAppDataPath & "\pinterest_autopins.dat")
                            File.Copy(Application.LocalUserAppDataPath & "\pinterest_autopins_bak.dat", Application.LocalUserAppDataPath & "\pinterest_autopins.dat")

                            Wait(3)

                            LoadPinterestAutoPins(tries)
                        Catch ex2 As Exception
                            'Do nothing
                        End Try
                    End If
                End If
            ElseIf tries > 5 Then
                ShowError("There was a problem loading the Pinterest auto pin data.", ex)
            Else
                Wait(3)

                LoadPinterestAutoPins(tries)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Works like the auto pin loader but has no backup or retry: any failure shows an error
    ''' straight away, and a missing file gives an empty list.
    ''' </summary>
    Friend Sub LoadPinterestInvites()
        Dim formatter As BinaryFormatter = New BinaryFormatter()
        Dim stream As FileStream

        Dim invite As PinterestGroupInvite

        Try
            'Load the schedules
            If File.Exists(Application.LocalUserAppDataPath & "\pinterest_invites.dat") Then
                stream = New FileStream(Application.LocalUserAppDataPath & "\pinterest_invites.dat", FileMode.Open)

                'Load
                g_pinterest_invites = formatter.Deserialize(stream)

                'Populate the group invite list
                lvwPinterestInvites.Items.Clear()
                For Each invite In g_pinterest_invites
                    AddPinterestGroupInvite(invite)
                Next

                stream.Close()
            Else
                g_pinterest_invites = New ArrayList()
            End If
        Catch ex As Exception
            If Not stream Is Nothing Then
                stream.Close()
            End If
            ShowError("There was a problem loading the Pinterest group invites.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Takes back the invites, with the invited list that a "/runinvite" run saves, on this form's
    ''' thread once that run ends, so that no later save writes an older list over it.
    ''' </summary>
    Private Sub ReloadInvitesWhenEnded(ByVal proc As Process)
        proc.SynchronizingObject = Me
        proc.EnableRaisingEvents = True
        AddHandler proc.Exited, Sub() LoadPinterestInvites()
    End Sub

    ''' <summary>
    ''' FileMode.Create truncates any existing file, so the whole g_pinterest_invites list is
    ''' rewritten each time. The timer calls this after every timestamp change.
    ''' </summary>
    Friend Sub SavePinterestInvites()
        Dim formatter As BinaryFormatter = New BinaryFormatter()
        Dim stream As FileStream

        Try
            'Save the pinterest schedules
            stream = New FileStream(Application.LocalUserAppDataPath & "\pinterest_invites.dat", FileMode.Create)
            formatter.Serialize(stream, g_pinterest_invites)

            stream.Close()
        Catch ex As Exception
            ShowError("There was a problem saving the Pinterest invites.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Appends one row whose column order (account, board, pins so far, remaining, frequency, last
    ''' pin) must match the indexes UpdatePinterestAutoPin and timPinSchedule_Tick write to; the
    ''' last pin time is SubItems(5).
    ''' </summary>
    Friend Sub AddPinterestAutoPin(ByVal autopin As PinterestAutoPinData)
        Dim lvi As ListViewItem = lvwPinterestAutoPins.Items.Add(autopin.account)
        lvi.SubItems.Add(autopin.board)
        If Not autopin.pinstodate Is Nothing Then
            lvi.SubItems.Add(autopin.pinstodate.Count)
        Else
            ' A Nothing pin list is replaced with an empty one on the local value, and the Tag set
            ' below carries it, so the count shows 0.
            autopin.pinstodate = New ArrayList
            lvi.SubItems.Add(0)
        End If
        If autopin.removepinned Then
            lvi.SubItems.Add(autopin.lvis.Count)
        Else
            lvi.SubItems.Add("-")
        End If
        lvi.SubItems.Add("Every " & autopin.frequency & " Minutes")
        ' A never-set lastpinat holds the default DateTime in year 1, so anything before 2015
        ' shows as "-" instead of a meaningless date.
        If autopin.lastpinat.Year < 2015 Then
            lvi.SubItems.Add("-")
        Else
            lvi.SubItems.Add(autopin.lastpinat.ToString)
        End If
        lvi.Tag = autopin
        ' Pink marks disabled auto pins, which the timer skips.
        If autopin.enabled Then lvi.BackColor = Color.White Else lvi.BackColor = Color.Pink
    End Sub

    ''' <summary>
    ''' Rewrites the row at index in place, so index must be the entry's position in both the list
    ''' view and g_pinterest_autopins.
    ''' </summary>
    Friend Sub UpdatePinterestAutoPin(ByVal index As Integer, ByVal autopin As PinterestAutoPinData)
        Dim lvi As ListViewItem = lvwPinterestAutoPins.Items(index)
        lvi.Text = autopin.account
        lvi.SubItems(1).Text = autopin.board
        If Not autopin.pinstodate Is Nothing Then
            lvi.SubItems(2).Text = autopin.pinstodate.Count
        Else
            autopin.pinstodate = New ArrayList
            lvi.SubItems(2).Text = 0
        End If
        If autopin.removepinned Then
            ' Remaining count is total images minus images pinned, for example 20 images with 5
            ' pinned shows 15.
            lvi.SubItems(3).Text = (autopin.imageData.Count - autopin.pinstodate.Count)
        Else
            lvi.SubItems(3).Text = "-"
        End If
        lvi.SubItems(4).Text = "Every " & autopin.frequency & " Minutes"
        If autopin.lastpinat.Year < 2015 Then
            lvi.SubItems(5).Text = "-"
        Else
            lvi.SubItems(5).Text = autopin.lastpinat.ToString
        End If
        lvi.Tag = autopin
    End Sub

    ''' <summary>
    ''' Each change is written straight to the settings store, adding the key on first use so the
    ''' indexer never needs an existing entry.
    ''' </summary>
    Private Sub numPinterestMaxFollows_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPinterestMaxFollows.ValueChanged
        'Save the value
        If g_settings.ContainsKey("PinterestMaxFollows") Then
            g_settings("PinterestMaxFollows") = numPinterestMaxFollows.Value
        Else
            g_settings.Add("PinterestMaxFollows", numPinterestMaxFollows.Value)
        End If
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Same add-or-update pattern as the follow limit, stored under "AppSpeed".
    ''' </summary>
    Private Sub speedbar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles speedbar.ValueChanged
        'Save the value
        If g_settings.ContainsKey("AppSpeed") Then
            g_settings("AppSpeed") = speedbar.Value
        Else
            g_settings.Add("AppSpeed", speedbar.Value)
        End If
        SaveSettings()
    End Sub

    ''' <summary>
    ''' The new profile is keyed by its trimmed email, which is also the combo box text, so later
    ''' lookups by cboPinterestProfile.Text find it.
    ''' </summary>
    Private Sub btnPinterestNewProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinterestNewProfile.Click
        'New Pinterest profile
        Dim npinterestprofile As NewPinterestProfile = New NewPinterestProfile
        Dim new_pinterest_profile As PinterestProfile = Nothing

        If npinterestprofile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            new_pinterest_profile.email = npinterestprofile.txtEmail.Text.Trim
            new_pinterest_profile.password = npinterestprofile.txtPassword.Text
            new_pinterest_profile.proxyip = npinterestprofile.txtProxyIP.Text.Trim
            new_pinterest_profile.proxyport = npinterestprofile.txtProxyPort.Text.Trim
            new_pinterest_profile.proxyuser = npinterestprofile.txtProxyUser.Text.Trim
            new_pinterest_profile.proxypass = npinterestprofile.txtProxyPass.Text.Trim
            new_pinterest_profile.username = npinterestprofile.txtUsername.Text.Trim

            'Store the new profile in the collection
            g_pinterest_profiles.Add(new_pinterest_profile.email, new_pinterest_profile)
            SavePinterestProfiles()
            cboPinterestProfile.Items.Add(new_pinterest_profile.email)
            ' Selects the entry just added, which is always the last item.
            cboPinterestProfile.SelectedIndex = cboPinterestProfile.Items.Count - 1
        End If

        npinterestprofile.Close()
    End Sub

    ''' <summary>
    ''' The profile is looked up by the combo box text, so a profile must be selected for the lookup
    ''' to find one.
    ''' </summary>
    Private Sub btnPinterestEditProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinterestEditProfile.Click
        'Edit existing Pinterest profile
        Dim npinterestprofile As NewPinterestProfile = New NewPinterestProfile
        Dim edit_pinterest_profile As PinterestProfile = Nothing

        edit_pinterest_profile = g_pinterest_profiles.Item(cboPinterestProfile.Text)

        npinterestprofile.txtEmail.Text = edit_pinterest_profile.email
        npinterestprofile.txtPassword.Text = edit_pinterest_profile.password
        ' Both password boxes are filled with the stored password so the form opens with them
        ' matching.
        npinterestprofile.txtPassword2.Text = edit_pinterest_profile.password
        npinterestprofile.txtProxyIP.Text = edit_pinterest_profile.proxyip
        npinterestprofile.txtProxyPort.Text = edit_pinterest_profile.proxyport
        npinterestprofile.txtProxyUser.Text = edit_pinterest_profile.proxyuser
        npinterestprofile.txtProxyPass.Text = edit_pinterest_profile.proxypass
        npinterestprofile.txtUsername.Text = edit_pinterest_profile.username
        ' Set before ShowDialog so the dialog opens in update mode.
        npinterestprofile.Updating = True
        If npinterestprofile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            edit_pinterest_profile.email = npinterestprofile.txtEmail.Text.Trim
            edit_pinterest_profile.password = npinterestprofile.txtPassword.Text
            edit_pinterest_profile.proxyip = npinterestprofile.txtProxyIP.Text.Trim
            edit_pinterest_profile.proxyport = npinterestprofile.txtProxyPort.Text.Trim
            edit_pinterest_profile.proxyuser = npinterestprofile.txtProxyUser.Text.Trim
            edit_pinterest_profile.proxypass = npinterestprofile.txtProxyPass.Text
            edit_pinterest_profile.username = npinterestprofile.txtUsername.Text

            'Save the updated profile to the collection, under its new email if that changed
            g_pinterest_profiles.Remove(cboPinterestProfile.Text)
            g_pinterest_profiles(edit_pinterest_profile.email) = edit_pinterest_profile
            SavePinterestProfiles()
            cboPinterestProfile.Items.Remove(cboPinterestProfile.Text)
            cboPinterestProfile.Items.Add(edit_pinterest_profile.email)
            cboPinterestProfile.SelectedIndex = cboPinterestProfile.Items.Count - 1
        End If

        npinterestprofile.Close()
    End Sub

    Private Sub btnUrlGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUrlGo.Click
        ' Brings the browser to the front before navigating, so the page is visible while it
        ' loads.
        wbWeb2.BringToFront()
        NavigateTo(cboPinterestProfile.Text, wbWeb2, txtUrl.Text, 60, False, True)
    End Sub

    Private Sub btnPinterestNewSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinterestScheduleNew.Click
        Dim new_pinterest_sched_form As PinterestScheduleForm = New PinterestScheduleForm

        ' A schedule is only created once at least one profile exists in the combo box.
        If cboPinterestProfile.Items.Count > 0 Then
            If new_pinterest_sched_form.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                'New pinterest schedule
                new_pinterest_sched_form.Schedule.enabled = True
                ' New schedules are always enabled; the list is then saved and reloaded so list
                ' view rows line up with collection indexes again.
                g_pinterest_schedules.Add(new_pinterest_sched_form.Schedule)

                'Save the user settings
                SavePinterestSchedules()

                'Refresh the schedules
                LoadPinterestSchedules()
            End If
        Else
            ShowError("You need to setup at least one Pinterest profile before adding a new schedule.", Nothing)
        End If
        new_pinterest_sched_form.Dispose()
    End Sub

    Private Sub btnPinterestScheduleEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinterestScheduleEdit.Click
        Dim pinterest_sched_form As PinterestScheduleForm = New PinterestScheduleForm

        If lvwPinterestSchedule.SelectedIndices.Count > 0 Then
            ' Starts the dialog from the schedule stored in the selected row's Tag.
            pinterest_sched_form.LoadSchedule(lvwPinterestSchedule.SelectedItems(0).Tag)

            'Update an existing pinterest schedule
            If pinterest_sched_form.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Replaces by the selected row's index, which relies on list view order matching
                ' g_pinterest_schedules order, as LoadPinterestSchedules keeps it.
                g_pinterest_schedules.Item(lvwPinterestSchedule.SelectedIndices(0)) = pinterest_sched_form.Schedule

                'Save the user settings
                SavePinterestSchedules()

                'Refresh the schedules
                LoadPinterestSchedules()
            End If
        End If
        pinterest_sched_form.Dispose()
    End Sub

    Private Sub wbWeb2_ProgressChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserProgressChangedEventArgs) Handles wbWeb2.ProgressChanged
        ' Url is Nothing before the first page loads; after that the address box follows
        ' redirects and link clicks as the page loads.
        If Not wbWeb2.Url Is Nothing Then
            txtUrl.Text = wbWeb2.Url.ToString
        End If
    End Sub

    ''' <summary>
    ''' Checks every schedule on each tick and starts any that are due as a separate copy of this
    ''' program, passing the schedule's index on its command line. A due entry either runs or, if
    ''' randomizing skips it, has its last-run time reset to now.
    ''' </summary>
    Private Sub timSchedules_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timSchedules.Tick
        Dim next_schedule_run As DateTime = Nothing
        Dim pinterest_schedule As PinterestSchedule
        Dim proc As Process
        Dim randomnum As Integer = 0

        'This routine will check the schedules and any that are due to be run will be launched
        If chkAutoUpdate.Checked Then
            ' Throttles update checks to at most one per 60 seconds, however often the timer
            ' fires.
            If Now.Subtract(m_lastupdatecheck).TotalSeconds >= 60 Then
                'Check for updates every 60 seconds
                AutoUpdate()
                m_lastupdatecheck = Now
            End If
        End If

        'Update Pinterest schedules
        For i = 0 To (g_pinterest_schedules.Count - 1)
            ' Exit For stops all remaining schedules for this tick, not just the current one.
            If g_overloaded Then status.Text = "System is past allowed resource usage limits." : Exit For
            pinterest_schedule = g_pinterest_schedules.Item(i)
            Dim run_now As Boolean = False

            If pinterest_schedule.enabled Then
                If pinterest_schedule.intervaltype = 0 Then
                    'Hours
                    next_schedule_run = pinterest_schedule.lastrunat.AddHours(pinterest_schedule.intervalvalue)
                ElseIf pinterest_schedule.intervaltype = 1 Then
                    'Days
                    next_schedule_run = pinterest_schedule.lastrunat.AddDays(pinterest_schedule.intervalvalue)
                End If

                If chkPinterestRandomize.Checked Then
                    ' The double max is converted to Integer with round-half-to-even, and Next
                    ' excludes it. With 3 schedules, 3.5 becomes 4, so 1 comes up one time in
                    ' three; with 2 schedules, 2.5 becomes 2 and the result is always 1.
                    randomnum = g_rand.Next(1, g_pinterest_schedules.Count + 0.5)
                Else
                    randomnum = 1
                End If

                If Now.CompareTo(next_schedule_run) >= 0 AndAlso randomnum = 1 Then
                    'Only run this in a day interval type if we are at least at the hour designated
                    If pinterest_schedule.intervaltype = 1 Then
                        'Check the interval run hour
                        If pinterest_schedule.intervalhour > -1 Then
                            If Now.Hour = pinterest_schedule.intervalhour Then
                                run_now = True
                            Else
                                run_now = False
                            End If
                        Else
                            run_now = True
                        End If
                    Else
                        run_now = True
                    End If
                ElseIf Now.CompareTo(next_schedule_run) >= 0 Then
                    'We shouldn't run the scheduled item now because it didn't pass the randomizer, but it is stuck in a frozen state
                    'so unfreeze it and allow it to pass through to the scheduler again.
                    pinterest_schedule.lastrunat = Now
                    ' The collection item, the row Tag and the last-run column (SubItems(4)) are
                    ' all updated so the three stay the same.
                    g_pinterest_schedules.Item(i) = pinterest_schedule
                    lvwPinterestSchedule.Items(i).Tag = pinterest_schedule
                    lvwPinterestSchedule.Items(i).SubItems(4).Text = pinterest_schedule.lastrunat.ToString

                    'Save the user settings
                    SavePinterestSchedules()
                End If

                If run_now Then
                    'Update the last run time
                    pinterest_schedule.lastrunat = Now
                    g_pinterest_schedules.Item(i) = pinterest_schedule
                    lvwPinterestSchedule.Items(i).Tag = pinterest_schedule
                    lvwPinterestSchedule.Items(i).SubItems(4).Text = pinterest_schedule.lastrunat.ToString

                    'Save the updated last run timestamp
                    SavePinterestSchedules()

                    'Run the scheduled task in its own process rather than in this main program
                    proc = Process.Start(Application.ExecutablePath, "/runpinterest " & i)
                    ' Lower priority keeps the child from starving this UI and the resource
                    ' monitor.
                    proc.PriorityClass = ProcessPriorityClass.BelowNormal
                    ' Pauses before checking the next schedule, so several due schedules start one
                    ' after another.
                    Wait(5)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Auto pins run inside this process through RunPinterestAutoPin, not in a child copy. Each is
    ''' due frequency minutes after its last pin: last pin 10:00 with frequency 30 is due at 10:30,
    ''' and a never-set lastpinat is due at once.
    ''' </summary>
    Private Sub timPinSchedule_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timPinSchedule.Tick
        Dim pin_sched As PinterestAutoPinData
        Dim next_sched_run As DateTime = Nothing
        Dim randomnum As Integer = 0

        For i = 0 To (g_pinterest_autopins.Count - 1)
            If g_overloaded Then status.Text = "System is past allowed resource usage limits." : Exit For
            pin_sched = g_pinterest_autopins.Item(i)
            If pin_sched.enabled Then
                If chkPinterestRandomize.Checked Then
                    ' Same rounding applies as for schedules, so with one or two auto pins the
                    ' randomizer always passes.
                    randomnum = g_rand.Next(1, g_pinterest_autopins.Count + 0.5)
                Else
                    randomnum = 1
                End If

                next_sched_run = pin_sched.lastpinat.AddMinutes(pin_sched.frequency)
                If Now.CompareTo(next_sched_run) >= 0 AndAlso randomnum = 1 Then
                    'It is time to start a pin
                    pin_sched.lastpinat = Now
                    g_pinterest_autopins.Item(i) = pin_sched

                    'Update the list view item tags and subitem text with the updated timestamp
                    lvwPinterestAutoPins.Items(i).Tag = pin_sched
                    ' SubItems(5) is the last-pin column added by AddPinterestAutoPin.
                    lvwPinterestAutoPins.Items(i).SubItems(5).Text = pin_sched.lastpinat.ToString

                    'Save the autopin information
                    SavePinterestAutoPins(0)

                    'Run the auto pin
                    g_status = status
                    Try
                        ' An exception from one auto pin is logged under "autopin" and the loop
                        ' goes on to the next entry.
                        RunPinterestAutoPin(i, pin_sched)
                    Catch ex As Exception
                        SaveErrorInfo("autopin", ex)
                    End Try

                    'Wait for page loads and such
                    Wait(5)
                ElseIf Now.CompareTo(next_sched_run) >= 0 Then
                    'We shouldn't run the scheduled item now because it didn't pass the randomizer, but it is stuck in a frozen state
                    'so unfreeze it and allow it to pass through to the scheduler again.
                    pin_sched.lastpinat = Now
                    g_pinterest_autopins.Item(i) = pin_sched
                    lvwPinterestAutoPins.Items(i).Tag = pin_sched
                    lvwPinterestAutoPins.Items(i).SubItems(5).Text = pin_sched.lastpinat.ToString

                    'Save the autopin information
                    SavePinterestAutoPins(0)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Mirrors the schedule timer for group invites: hour or day intervals, optional run hour,
    ''' randomizer reset, and a child process started with "/runinvite" and the invite index.
    ''' </summary>
    Private Sub timInvites_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timInvites.Tick
        Dim pinterest_invite As PinterestGroupInvite
        Dim next_invite_run As DateTime = Nothing
        Dim proc As Process
        Dim randomnum As Integer = 0
        Dim i As Integer

        'This routine will check the invites and any that are due to be run will be launched
        For i = 0 To (g_pinterest_invites.Count - 1)
            ' While g_overloaded is set, no invites start until a resource check clears it.
            If g_overloaded Then status.Text = "System is past allowed resource usage limits." : Exit For
            pinterest_invite = g_pinterest_invites.Item(i)
            Dim run_now As Boolean = False

            If pinterest_invite.enabled Then
                If pinterest_invite.intervaltype = 0 Then
                    'Hours
                    next_invite_run = pinterest_invite.lastrunat.AddHours(pinterest_invite.intervalvalue)
                ElseIf pinterest_invite.intervaltype = 1 Then
                    'Days
                    next_invite_run = pinterest_invite.lastrunat.AddDays(pinterest_invite.intervalvalue)
                End If

                If chkPinterestRandomize.Checked Then
                    randomnum = g_rand.Next(1, g_pinterest_invites.Count + 0.5)
                Else
                    randomnum = 1
                End If

                If Now.CompareTo(next_invite_run) >= 0 AndAlso randomnum = 1 Then
                    'Only run this in a day interval type if we are at least at the hour designated
                    If pinterest_invite.intervaltype = 1 Then
                        'Check the interval run hour
                        If pinterest_invite.intervalhour > -1 Then
                            If Now.Hour = pinterest_invite.intervalhour Then
                                run_now = True
                            Else
                                run_now = False
                            End If
                        Else
                            run_now = True
                        End If
                    Else
                        run_now = True
                    End If
                ElseIf Now.CompareTo(next_invite_run) >= 0 Then
                    'We shouldn't run the scheduled item now because it didn't pass the randomizer, but it is stuck in a frozen state
                    'so unfreeze it and allow it to pass through to the scheduler again.
                    pinterest_invite.lastrunat = Now
                    g_pinterest_invites.Item(i) = pinterest_invite
                    lvwPinterestInvites.Items(i).Tag = pinterest_invite
                    ' SubItems(4) is the invite list's last-run column.
                    lvwPinterestInvites.Items(i).SubItems(4).Text = pinterest_invite.lastrunat.ToString

                    'Save the user settings
                    SavePinterestInvites()
                End If

                If run_now Then
                    'Update the last run time
                    pinterest_invite.lastrunat = Now
                    g_pinterest_invites.Item(i) = pinterest_invite
                    lvwPinterestInvites.Items(i).Tag = pinterest_invite
                    lvwPinterestInvites.Items(i).SubItems(4).Text = pinterest_invite.lastrunat.ToString

                    'Save the updated last run timestamp
                    SavePinterestInvites()

                    'Run the scheduled task in its own process rather than in this main program
                    proc = Process.Start(Application.ExecutablePath, "/runinvite " & i)
                    proc.PriorityClass = ProcessPriorityClass.BelowNormal
                    ReloadInvitesWhenEnded(proc)
                    Wait(5)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Updates the CPU and memory labels and sets g_overloaded, the flag all three task timers
    ''' check before starting work. Any error, such as a missing "max_cpu" or "max_mem" setting, is
    ''' swallowed and leaves the labels and flag as they were.
    ''' </summary>
    Private Sub timResourceCheck_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timResourceCheck.Tick
        'Check the system resources
        Dim cpu_now As Single
        Dim mem_now As Single
        Dim mem_avail As Long
        Dim mem_total As ULong

        Try
            'CPU
            cpu_now = Math.Round(m_cpu.NextValue)
            statusCPU.Text = "CPU " & cpu_now & "%"
            If cpu_now > g_settings("max_cpu") Then
                statusCPU.ForeColor = Color.Red
                g_overloaded = True
            Else
                statusCPU.ForeColor = Color.Green
                g_overloaded = False
            End If

            'Memory
            mem_avail = m_mem.NextValue * 1024000
            mem_total = My.Computer.Info.TotalPhysicalMemory
            ' For example 2,048,000,000 bytes free of 8,192,000,000 total is 25 percent free, so
            ' 75 percent in use.
            mem_now = 100 - Math.Round(mem_avail / mem_total * 100)
            statusMem.Text = "Memory " & mem_now.ToString & "%"
            ' Either check past its limit leaves g_overloaded set.
            If mem_now > g_settings("max_mem") Then
                statusMem.ForeColor = Color.Red
                g_overloaded = True

                'If we are not in auto processing and the last launch is over 30 minutes ago then try to relaunch
                If Not m_autoprocess AndAlso Now.Subtract(m_lastlaunch).TotalMinutes > 30 Then
                    'Relaunch auto processing
                    Process.Start(Application.ExecutablePath, "/nologin " & Now.Ticks)
                    End
                End If
            Else
                statusMem.ForeColor = Color.Green
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
