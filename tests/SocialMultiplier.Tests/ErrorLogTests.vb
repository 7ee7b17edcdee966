Public Class ErrorLogTests
    Implements IDisposable
    Private ReadOnly m_server As StandInWeb.Server = StartServer()

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
        m_server.Stop()
    End Sub

    <Fact>
    Public Sub AFailingAutoPinRunIsLoggedAndReported()
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 AddTester(f)
                 ' The server has no board by this name, so the run fails and nothing is pinned.
                 Dim ap As PinterestAutoPinData = AutoPinRunTests.AddSchedule(f, "tester@example.com", "No Such Board", False)
                 f.lvwPinterestAutoPins.Items(0).Selected = True
                 f.btnPinterestAutoRun.PerformClick()
                 Assert.Empty(ap.pinstodate)
                 Dim log As Hashtable
                 Using fs As New FileStream(Path.Combine(Application.LocalUserAppDataPath, "error_log.dat"), FileMode.Open)
                     ' The log is a serialized Hashtable, and its "autopin" entry must hold
                     ' exactly one item.
                     log = New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(fs)
                 End Using
                 Assert.Single(log("autopin"))
                 SyncLock m_server
                     ' Exactly one report must arrive, and its Ex text must name the missing
                     ' board.
                     Assert.Contains("to the board No Such Board", Assert.Single(m_server.ErrorReports).Ex)
                 End SyncLock
                 Assert.StartsWith("An error occured and was reported", f.status.Text)
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub ARequestThatCannotReachTheSupportSiteFailsWithTheNetworkError()
        ' The proxy still points at the stopped server's port, so the request cannot be answered.
        m_server.Stop()
        Assert.Throws(Of Net.WebException)(Sub() Call New EasyHttp().Send("http://support.example/socialmultiplier/index.php?action=versions"))
    End Sub

    <Fact>
    Public Sub HelpAndAffiliatesOpenTheSupportSiteInTheDefaultBrowser()
        Dim log As String = Path.Combine(Path.GetTempPath(), "xdg-open-" & Guid.NewGuid.ToString("N") & ".log")
        Environment.SetEnvironmentVariable("XDG_OPEN_LOG", log)
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 f.btnHelp.PerformClick()
                 f.btnAffiliates.PerformClick()
                 f.Close()
             End Sub)
        ' The browser is opened outside the UI thread, so the test waits up to 20 seconds for both
        ' lines.
        Threading.SpinWait.SpinUntil(Function() File.Exists(log) AndAlso File.ReadAllLines(log).Length = 2, 20000)
        ' The lines are sorted because the two opens may finish in either order.
        Assert.Equal({"http://support.example/socialmultiplier/index.php?action=affiliates", "http://support.example/socialmultiplier/index.php?action=help"},
                     File.ReadAllLines(log).OrderBy(Function(l) l).ToArray)
    End Sub
End Class
