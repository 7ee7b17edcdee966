''' <summary>
''' Drives Pinterest group-invite schedules end to end against a StandInWeb server whose Invites
''' list holds board and invitee pairs. The first test builds, edits, pauses, restarts and deletes
''' invites through the main window, then starts the program twice with /runinvite 0 and counts the
''' invitees after each run. The second saves two due invites and lets a normally started program
''' launch its /runinvite children itself. Both tests read back the binary pinterest_invites.dat to
''' check how many invitees each invite remembers. xUnit makes a new instance for each test, so each
''' test gets its own server, which Dispose stops.
''' </summary>
Public Class InviteTests
    Implements IDisposable
    Private ReadOnly m_server As StandInWeb.Server = StartServer()

    Public Sub Dispose() Implements IDisposable.Dispose
        m_server.Stop()
    End Sub

    ''' <summary>
    ''' Registers a handler for the next invite dialog, so it must be called before the click that
    ''' opens it. The handler picks the tester account, sets the board and invite count, chooses
    ''' interval index 1 and hour index 0, which the list later shows as "Days @ 12 a.m.", and
    ''' presses OK.
    ''' </summary>
    Private Shared Sub Edit(ByVal board As String, ByVal invites As Integer)
        WhenShown(Of PinterestGroupInviteSchedule)(Sub(d)
                                                       d.cboAccount.SelectedItem = "tester@example.com"
                                                       d.txtBoard.Text = board
                                                       d.numInvites.Value = invites
                                                       d.cboInterval.SelectedIndex = 1
                                                       d.cboHour.SelectedIndex = 0
                                                       d.btnOK.PerformClick()
                                                   End Sub)
    End Sub

    ''' <summary>
    ''' Copies the server's invites as "board&gt;invitee" strings under a lock on the server object,
    ''' so callers split on '&gt;' and never walk the live list.
    ''' </summary>
    Private Function Invitees() As String()
        SyncLock m_server
            Return m_server.Invites.Select(Function(i) i.Board & ">" & i.Invitee).ToArray
        End SyncLock
    End Function

    <Fact>
    Public Sub InvitesAreMadeEditedPausedDeletedAndEachRunInvitesNewFollowersOnly()
        Dim home As String = Path.Combine(Path.GetTempPath, "sm-" & Guid.NewGuid.ToString("N"))
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 AddProfile(f, "tester@example.com", "secret", "tester")
                 f.tabs.SelectedTab = f.tabSchedules
                 Edit("https://www.pinterest.com/tester/recipes-to-try/", 3)
                 f.btnPinterestInvitesNew.PerformClick()
                 Edit("https://www.pinterest.com/tester/garden-ideas/", 2)
                 f.btnPinterestInvitesNew.PerformClick()
                 ' Item 1 is the garden-ideas invite made second; editing it to 4 is what the
                 ' SubItems(2) check reads back.
                 f.lvwPinterestInvites.Items(1).Selected = True
                 Edit("https://www.pinterest.com/tester/garden-ideas/", 4)
                 f.btnPinterestInvitesEdit.PerformClick()
                 Assert.Equal("4", f.lvwPinterestInvites.Items(1).SubItems(2).Text)
                 Assert.All(f.lvwPinterestInvites.Items.Cast(Of ListViewItem), Sub(i) Assert.EndsWith("Days @ 12 a.m.", i.SubItems(3).Text))
                 f.btnPinterestInvitesPause.PerformClick()
                 ' Deselecting and reselecting refreshes the pause button, whose text then shows
                 ' the paused state; the next click restarts the invite.
                 f.lvwPinterestInvites.Items(1).Selected = False
                 f.lvwPinterestInvites.Items(1).Selected = True
                 Assert.Equal("Restart Schedule", f.btnPinterestInvitesPause.Text)
                 f.btnPinterestInvitesPause.PerformClick()
                 ' Deleting item 0 leaves the garden-ideas invite at index 0, which must be
                 ' enabled again after the pause and restart.
                 f.lvwPinterestInvites.Items(0).Selected = True
                 AnswerMessageBox(DialogResult.Yes)
                 f.btnPinterestInvitesDelete.PerformClick()
                 Assert.True(CType(g_pinterest_invites(0), PinterestGroupInvite).enabled)
                 f.Close()
             End Sub)
        For Each run As Integer In {1, 2}
            ' Each run starts the program with /runinvite 0 on the same data directory, so the
            ' second run works from what the first left there.
            Dim p As Process = StartProgramWithData("/runinvite 0", home)
            Assert.True(p.WaitForExit(150000))
            ' 1 + 4 * run expects 5 invitees after the first run and 9 after the second: four new
            ' ones per run, the edited limit, beside one entry that the saved invited table (8 = 4
            ' + 4) does not hold.
            Assert.Equal(1 + 4 * run, Invitees.Length)
        Next
        ' Nine distinct sorted names mean no follower was invited twice across the two runs.
        Assert.Equal({"user0201", "user0205", "user0206", "user0207", "user0208", "user0209", "user0210", "user0211", "user0212"}, Invitees.Select(Function(i) i.Split(">"c)(1)).OrderBy(Function(n) n).ToArray)
        Assert.True(Invitees.All(Function(i) i.StartsWith("tester/garden-ideas>")))
        Dim fs As New FileStream(Path.Combine(ProgramDataPath(home), "pinterest_invites.dat"), FileMode.Open)
        ' The file holds a BinaryFormatter-serialized ArrayList; index 0 is the surviving invite.
        Dim saved As PinterestGroupInvite = CType(New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(fs), ArrayList)(0)
        fs.Close()
        Assert.Equal(8, saved.invited.Count)
        Directory.Delete(home, True)
    End Sub

    <Fact>
    Public Sub TheMainWindowKeepsTheInvitedListOfARunItStarted()
        Dim home As String = Path.Combine(Path.GetTempPath, "sm-" & Guid.NewGuid.ToString("N"))
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 AddProfile(f, "tester@example.com", "secret", "tester")
                 ' The first invite is due at the invite timer's first tick, the second at its next tick.
                 g_pinterest_invites.Add(New PinterestGroupInvite With {.account = "tester@example.com", .board = "https://www.pinterest.com/tester/garden-ideas/", .intervalvalue = 1, .maxinvites = 4, .invited = New Hashtable, .enabled = True})
                 g_pinterest_invites.Add(New PinterestGroupInvite With {.account = "tester@example.com", .board = "https://www.pinterest.com/tester/recipes-to-try/", .intervalvalue = 1, .maxinvites = 1, .invited = New Hashtable, .enabled = True, .lastrunat = Now.AddHours(-1).AddSeconds(100)})
                 f.SavePinterestInvites()
                 f.Close()
             End Sub)
        ' With no arguments the program opens its main window, whose invite timer has to launch
        ' the child itself.
        Dim program As Process = StartProgramWithData("", home)
        Try
            ' Waits up to 200 s for the child handling invite 1 to appear, then up to 150 s for it
            ' to end; the program is killed either way.
            Assert.True(Threading.SpinWait.SpinUntil(Function() ProcessesWith("/runinvite 1").Count > 0, 200000))
            Assert.True(Threading.SpinWait.SpinUntil(Function() ProcessesWith("/runinvite 1").Count = 0, 150000))
        Finally
            program.Kill()
        End Try
        ' 6 = the two limits 4 + 1 plus the one extra server entry also seen in the first test.
        Assert.Equal(6, Invitees.Length)
        Dim fs As New FileStream(Path.Combine(ProgramDataPath(home), "pinterest_invites.dat"), FileMode.Open)
        Dim saved As ArrayList = New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(fs)
        fs.Close()
        ' Each invite holds exactly its maxinvites count, so the first invite's four invitees are
        ' still in the file after the second run and the kill.
        Assert.Equal({4, 1}, saved.Cast(Of PinterestGroupInvite).Select(Function(i) i.invited.Count).ToArray)
        Directory.Delete(home, True)
    End Sub
End Class
