Public Class InviteTests
    Implements IDisposable
    Private ReadOnly m_server As StandInWeb.Server = StartServer()

    Public Sub Dispose() Implements IDisposable.Dispose
        m_server.Stop()
    End Sub

    Private Shared Sub Edit(ByVal board As String, ByVal invites As Integer)
        WhenShown(Of PinterestGroupInviteSchedule)(Sub(d)
                                                       d.cboAccount.SelectedItem = "tester@example.com"
                                                       d.txtBoard.Text = board
                                                       d.numInvites.Value = invites
                                                       d.btnOK.PerformClick()
                                                   End Sub)
    End Sub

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
                 f.lvwPinterestInvites.Items(1).Selected = True
                 Edit("https://www.pinterest.com/tester/garden-ideas/", 4)
                 f.btnPinterestInvitesEdit.PerformClick()
                 Assert.Equal("4", f.lvwPinterestInvites.Items(1).SubItems(2).Text)
                 f.btnPinterestInvitesPause.PerformClick()
                 f.lvwPinterestInvites.Items(1).Selected = False
                 f.lvwPinterestInvites.Items(1).Selected = True
                 Assert.Equal("Restart Schedule", f.btnPinterestInvitesPause.Text)
                 f.btnPinterestInvitesPause.PerformClick()
                 f.lvwPinterestInvites.Items(0).Selected = True
                 AnswerMessageBox(DialogResult.Yes)
                 f.btnPinterestInvitesDelete.PerformClick()
                 Assert.True(CType(g_pinterest_invites(0), PinterestGroupInvite).enabled)
                 f.Close()
             End Sub)
        For Each run As Integer In {1, 2}
            Dim p As Process = StartProgramWithData("/runinvite 0", home)
            Assert.True(p.WaitForExit(150000))
            Assert.Equal(1 + 4 * run, Invitees.Length)
        Next
        Assert.Equal({"user0201", "user0205", "user0206", "user0207", "user0208", "user0209", "user0210", "user0211", "user0212"}, Invitees.Select(Function(i) i.Split(">"c)(1)).OrderBy(Function(n) n).ToArray)
        Assert.True(Invitees.All(Function(i) i.StartsWith("tester/garden-ideas>")))
        Dim fs As New FileStream(Path.Combine(ProgramDataPath(home), "pinterest_invites.dat"), FileMode.Open)
        Dim saved As PinterestGroupInvite = CType(New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(fs), ArrayList)(0)
        fs.Close()
        Assert.Equal(8, saved.invited.Count)
        Directory.Delete(home, True)
    End Sub
End Class
