''' <summary>
''' Tests follow schedules: editing them through PinterestScheduleForm and the schedule list, and
''' running them against a StandInWeb server whose users each keep a Follows list. The first test
''' creates, edits, pauses, deletes and restarts schedules, then uses Run in debug mode. The second
''' saves a due schedule, starts the whole program and watches a /runpinterest child follow,
''' unfollow and exit. Results are read from the server's follow lists and from the saved
''' pinterest_schedules.dat.
''' </summary>
Public Class ScheduleTests
    Implements IDisposable
    Private ReadOnly m_server As StandInWeb.Server = StartServer()

    Public Sub Dispose() Implements IDisposable.Dispose
        m_server.Stop()
    End Sub

    ''' <summary>
    ''' Copies the named user's follows under a lock on the server object, so callers never iterate
    ''' the live list.
    ''' </summary>
    Private Function Follows(ByVal name As String) As String()
        SyncLock m_server
            Return m_server.FindUser(name).Follows.ToArray
        End SyncLock
    End Function

    ''' <summary>
    ''' Registers the handler for the next schedule dialog: one follow per run, interval index 1
    ''' (days) with hour index 12 or index 0 otherwise, and the unfollow box ticked only for a
    ''' positive count.
    ''' </summary>
    Private Shared Sub Edit(ByVal account As String, ByVal keywords As String, ByVal days As Boolean, ByVal unfollows As Integer)
        WhenShown(Of PinterestScheduleForm)(Sub(d)
                                                d.cboAccount.SelectedItem = account
                                                d.txtKeywords.Text = keywords
                                                d.numFollows.Value = 1
                                                d.cboInterval.SelectedIndex = If(days, 1, 0)
                                                If days Then d.cboHour.SelectedIndex = 12
                                                d.chkUnfollow.Checked = unfollows > 0
                                                If unfollows > 0 Then d.numUnfollows.Value = unfollows
                                                d.btnOK.PerformClick()
                                            End Sub)
    End Sub

    <Fact>
    Public Sub SchedulesAreMadeEditedPausedDeletedAndRunNowInDebugMode()
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 AddProfile(f, "tester@example.com", "secret", "tester")
                 f.tabs.SelectedTab = f.tabSchedules
                 ' A whitespace-only keyword must be refused: the dialog stays visible with no
                 ' DialogResult, and Cancel then closes it so the IsDisposed check can pass.
                 Dim refused As Boolean = False, dialog As Form = Nothing
                 WhenShown(Of PinterestScheduleForm)(Sub(d)
                                                         dialog = d
                                                         d.txtKeywords.Text = " "
                                                         d.btnOK.PerformClick()
                                                         refused = d.Visible AndAlso d.DialogResult = DialogResult.None
                                                         d.btnCancel.PerformClick()
                                                     End Sub)
                 f.btnPinterestScheduleNew.PerformClick()
                 Assert.True(refused)
                 Assert.True(dialog.IsDisposed) ' under Mono a dialog left to the finalizer after an error ends the program
                 Assert.Equal(0, g_pinterest_schedules.Count)
                 Edit("tester@example.com", "garden", False, 0)
                 f.btnPinterestScheduleNew.PerformClick()
                 Edit("tester@example.com", "recipes", False, 0)
                 f.btnPinterestScheduleNew.PerformClick()
                 f.lvwPinterestSchedule.Items(0).Selected = True
                 Edit("tester@example.com", "vegan", True, 0)
                 f.btnPinterestScheduleEdit.PerformClick()
                 ' Past the first column the row reads keywords, follows, interval and last run
                 ' "-"; hour index 12 shows as 12 p.m., where index 0 shows 12 a.m. in the invite
                 ' tests.
                 Assert.Equal("vegan|1|Every 1 Days @ 12 p.m.|-", String.Join("|", f.lvwPinterestSchedule.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Select(Function(s) s.Text)))
                 f.lvwPinterestSchedule.Items(1).Selected = True
                 ' Pausing recipes, then reselecting, refreshes the button to "Restart Schedule"
                 ' and turns the row pink.
                 f.btnPinterestSchedulePause.PerformClick()
                 f.lvwPinterestSchedule.Items(1).Selected = False
                 f.lvwPinterestSchedule.Items(1).Selected = True
                 Assert.Equal("Restart Schedule", f.btnPinterestSchedulePause.Text)
                 Assert.Equal(Drawing.Color.Pink, f.lvwPinterestSchedule.Items(1).BackColor)
                 AnswerMessageBox(DialogResult.Yes)
                 ' Yes to the prompt deletes recipes, which the restart confirms by leaving only
                 ' vegan.
                 f.btnPinterestScheduleDelete.PerformClick()
                 f.Close()

                 f = StartMainForm(wipe:=False)
                 Assert.Equal(New String() {"vegan"}, g_pinterest_schedules.Cast(Of PinterestSchedule).Select(Function(s) s.keywords).ToArray)
                 f.tabs.SelectedTab = f.tabSchedules
                 f.lvwPinterestSchedule.Items(0).Selected = True
                 ' The two clicks pause and then restart, so the schedule ends enabled.
                 f.btnPinterestSchedulePause.PerformClick()
                 f.btnPinterestSchedulePause.PerformClick()
                 Assert.True(CType(g_pinterest_schedules(0), PinterestSchedule).enabled)
                 f.tabs.SelectedTab = f.tabPinterest
                 ' Enabling debug raises a message box, answered OK beforehand; in debug mode
                 ' Run's follows are on the server as soon as the click returns.
                 AnswerMessageBox(DialogResult.OK)
                 f.chkDebug.Checked = True
                 f.tabs.SelectedTab = f.tabSchedules
                 f.btnPinterestScheduleRun.PerformClick()
                 Assert.Contains("user0120", Follows("tester"))
                 ' Exactly six follows with user0120 among them, and the last-run column is filled
                 ' in.
                 Assert.Equal(6, Follows("tester").Length)
                 Assert.NotEqual("-", f.lvwPinterestSchedule.Items(0).SubItems(4).Text)
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub ADueScheduleIsRunByTheTimerInAChildCopyThatFollowsUnfollowsAndEnds()
        Dim home As String = Path.Combine(Path.GetTempPath, "sm-" & Guid.NewGuid.ToString("N"))
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 AddProfile(f, "heavy@example.com", "secret", "heavy")
                 ' No lastrunat is set, so the schedule is due at the timer's first tick; unfollow
                 ' with unfollows = 3 asks for unfollowing as well as following.
                 g_pinterest_schedules.Add(New PinterestSchedule With {.account = "heavy@example.com", .keywords = "flower", .follows = 1, .intervalvalue = 1, .unfollow = True, .unfollows = 3, .enabled = True})
                 f.SavePinterestSchedules()
                 f.Close()
             End Sub)
        Dim program As Process = StartProgramWithData("", home)
        Try
            ' Pumps UI messages until heavy's follow count reaches 2098; the asserts below then
            ' check who is and is not followed.
            OnUI(Sub() PumpUntil(Function() Follows("heavy").Length = 2098, 170))
            Assert.Contains("carol", Follows("heavy"))
            Assert.Empty(New String() {"user0099", "user0100", "user0101"}.Intersect(Follows("heavy")))
            ' Finds the children by /proc/<pid>/cmdline, where Linux separates arguments with NUL,
            ' so this matches a command line with /runpinterest followed by the argument 0.
            Dim children = Directory.GetDirectories("/proc").Where(Function(d) File.Exists(d & "/cmdline") AndAlso File.ReadAllText(d & "/cmdline").Contains("/runpinterest" & vbNullChar & "0")).ToArray
            ' A child has ended once its /proc directory is gone; PumpUntil's result is not used
            ' here, so the next line asserts it.
            OnUI(Sub() PumpUntil(Function() children.All(Function(d) Not Directory.Exists(d)), 60))
            Assert.True(children.All(Function(d) Not Directory.Exists(d)))
        Finally
            program.Kill()
        End Try
        Dim fs As New FileStream(Path.Combine(ProgramDataPath(home), "pinterest_schedules.dat"), FileMode.Open)
        Dim saved As PinterestSchedule = CType(New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(fs), ArrayList)(0)
        fs.Close()
        ' The child saved its run time, so lastrunat falls within the last five minutes.
        Assert.True(saved.lastrunat > Now.AddMinutes(-5))
        Directory.Delete(home, True)
    End Sub
End Class
