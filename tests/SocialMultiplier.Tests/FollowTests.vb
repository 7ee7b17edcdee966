Public Class FollowTests
    Implements IDisposable
    Private ReadOnly m_server As StandInWeb.Server = StartServer()

    Public Sub Dispose() Implements IDisposable.Dispose
        m_server.Stop()
    End Sub

    ''' <summary>
    ''' The list is copied under the server lock, so callers get a snapshot.
    ''' </summary>
    Private Function Follows(ByVal name As String) As String()
        SyncLock m_server
            Return m_server.FindUser(name).Follows.ToArray
        End SyncLock
    End Function

    ''' <summary>Searches the keywords, selects the first board found and follows its followers.</summary>
    Private Shared Sub FollowTheFirstBoardFound(ByVal f As MainForm, ByVal keywords As String)
        f.txtPinterestKeywords.Text = keywords
        f.btnPinterestFind.PerformClick()
        ' Row 0 is the first board the search returned.
        f.lvwPinterestBoards.Items(0).Selected = True
        f.btnPinterestFollow.PerformClick()
    End Sub

    <Fact>
    Public Sub FollowSkipsUsersAlreadyFollowedAndStopsAtTheHourlyCap()
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 AddProfile(f, "tester@example.com", "secret", "tester")
                 ' The cap is set to 3, so the run stops after three new follows in this hour.
                 f.numPinterestMaxFollows.Value = 3
                 FollowTheFirstBoardFound(f, "vegetable")
                 Assert.Equal("(tester@example.com) Max follows reached for this hour [3]", f.status.Text)
                 ' The whole list is compared in order, so both the users already followed and the
                 ' order of new follows matter.
                 Assert.Equal(New String() {"alice", "user0102", "user0104", "user0113", "user0201", "user0106", "user0105", "user0103"}, Follows("tester"))
                 ' The hourly count is kept under "lasthourcount_" plus the email.
                 Assert.Equal(3, g_settings("lasthourcount_tester@example.com"))
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub FollowGoesThroughEveryBatchOfABigBoardsFollowers()
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 AddProfile(f, "tester@example.com", "secret", "tester")
                 FollowTheFirstBoardFound(f, "sourdough")
                 ' Range(301, 25) with "user0" gives user0301 to user0325, and each must be
                 ' followed. Only names from "user0301" up are compared, so earlier follows do not
                 ' count.
                 Assert.Equal(Enumerable.Range(301, 25).Select(Function(i) "user0" & i).OrderBy(Function(n) n).ToArray, Follows("tester").Where(Function(n) n >= "user0301").OrderBy(Function(n) n).ToArray)
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub StopEndsTheWholeRunAndTheButtonStartsTheNextRunAtOnce()
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 AddProfile(f, "tester@example.com", "secret", "tester")
                 ' With no board selected the run does not start, and the caption stays the start
                 ' text.
                 f.btnPinterestFollow.PerformClick()
                 Assert.Equal({"Select a board first.", "Follow Board Followers"}, {f.status.Text, f.btnPinterestFollow.Text})
                 f.txtPinterestKeywords.Text = "garden"
                 f.btnPinterestFind.PerformClick()
                 For Each row As ListViewItem In f.lvwPinterestBoards.Items
                     ' Rows are selected by each board's owner, read from its Tag.
                     row.Selected = {"alice", "bob"}.Contains(CType(row.Tag, PinterestBoard).boarduser)
                 Next
                 ' Stop, as a user would, once the first board's first follower was followed.
                 Dim stopper As New Timer With {.Interval = 100}
                 AddHandler stopper.Tick, Sub()
                                              If Follows("tester").Length > 5 Then stopper.Stop() : f.btnPinterestFollow.PerformClick()
                                          End Sub
                 stopper.Start()
                 ' The click returns only when the run ends, here by the stopper's second click.
                 f.btnPinterestFollow.PerformClick()
                 Assert.Contains("Canceled", f.status.Text)
                 Assert.Equal("Follow Board Followers", f.btnPinterestFollow.Text)
                 ' These later followers must not be followed after the stop.
                 Assert.Empty({"user0107", "user0108", "user0109", "user0110", "carol"}.Intersect(Follows("tester")))
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub UnfollowRemovesNonFollowersPastTheNewest2000UpToTheNumberAskedAndRefusesMoreThan500()
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 AddProfile(f, "heavy@example.com", "secret", "heavy")
                 Dim answer As String = "501"
                 ' ask registers a one-shot answer, so it is called again before each click.
                 Dim ask As Action = Sub() WhenShown(Function(m) m.Text = "Max Unfollows", Sub(m)
                                                                                            m.Controls.OfType(Of TextBox).First.Text = answer
                                                                                            m.DialogResult = DialogResult.OK
                                                                                        End Sub)
                 ask()
                 f.btnPinterestUnfollow.PerformClick()
                 ' 501 is refused before any login reaches the server.
                 Assert.Empty(m_server.Logins)
                 answer = "5"
                 ask()
                 f.btnPinterestUnfollow.PerformClick()
                 Dim left As String() = Follows("heavy")
                 ' Unfollowing 5 of 2100 leaves 2095.
                 Assert.Equal(2095, left.Length)
                 ' Names user0001 to user2100 are built with "0000", so the five missing ones show
                 ' which were unfollowed.
                 Assert.Equal(New String() {"user0096", "user0097", "user0098", "user0099", "user0100"}, Enumerable.Range(1, 2100).Select(Function(i) "user" & i.ToString("0000")).Except(left).ToArray)
                 Assert.Equal("(heavy@example.com) Done [5 users unfollowed]", f.status.Text)
                 f.Close()
             End Sub)
    End Sub
End Class
