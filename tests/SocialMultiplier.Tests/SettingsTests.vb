''' <summary>
''' Checks that main-window settings survive a restart, that debug mode switches the three schedule
''' timers off, and that CPU use above the set limit keeps the pin schedule from running. Dispose
''' closes any remaining windows before stopping the StandInWeb server.
''' </summary>
Public Class SettingsTests
    Implements IDisposable
    Private ReadOnly m_server As StandInWeb.Server = StartServer()

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
        m_server.Stop()
    End Sub

    <Fact>
    Public Sub SettingsAreKeptAcrossARestartAndDebugModeStopsTheScheduleTimers()
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 ' The resource check is kept off here, since the second test shows it acts on the
                 ' timers once use passes the limits.
                 f.timResourceCheck.Enabled = False
                 f.speedbar.Value = 9
                 f.numPinterestMaxFollows.Value = 150
                 f.numCPUMax.Value = 90
                 f.numMemMax.Value = 95
                 f.chkPinterestRandomize.Checked = True
                 f.chkAutoUpdate.Checked = True
                 f.chkAutoRun.Checked = True
                 ' All three timers are on first, so the assertion shows that enabling debug,
                 ' after its message box is answered OK, turned each of them off.
                 f.timSchedules.Enabled = True : f.timPinSchedule.Enabled = True : f.timInvites.Enabled = True
                 AnswerMessageBox(DialogResult.OK)
                 f.chkDebug.Checked = True
                 Assert.False(f.timSchedules.Enabled OrElse f.timPinSchedule.Enabled OrElse f.timInvites.Enabled)
                 f.Close()
                 Dim g As MainForm = StartMainForm(wipe:=False)
                 g.timResourceCheck.Enabled = False
                 ' Compared as strings: speed bar, max follows, CPU and memory limits, all as set
                 ' before the restart.
                 Assert.Equal({"9", "150", "90", "95"}, {g.speedbar.Value.ToString, g.numPinterestMaxFollows.Value.ToString, g.numCPUMax.Value.ToString, g.numMemMax.Value.ToString})
                 Assert.True(g.chkPinterestRandomize.Checked AndAlso g.chkAutoUpdate.Checked AndAlso g.chkAutoRun.Checked)
                 g.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub CpuPastTheLimitHoldsTheScheduleTimers()
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 Dim ap As PinterestAutoPinData = AutoPinRunTests.AddSchedule(f, AddTester(f), "Garden Ideas", False)
                 Dim busyUntil As Date = Now.AddSeconds(60)
                 ' The spinning thread keeps a core busy for up to 60 seconds; setting busyUntil
                 ' to Now ends it, because the lambda reads the captured variable.
                 Dim busy As New Threading.Thread(Sub()
                                                      While Now < busyUntil
                                                      End While
                                                  End Sub)
                 ' A 200 ms pin timer and a 1% CPU limit let the overload show within the waits.
                 f.timPinSchedule.Interval = 200
                 busy.Start()
                 f.numCPUMax.Value = 1
                 ' Waits until g_overloaded is set and the status bar shows a measured CPU figure,
                 ' before the pin timer may tick.
                 Assert.True(PumpUntil(Function() g_overloaded AndAlso f.statusCPU.Text <> "CPU 0%"))
                 f.timPinSchedule.Enabled = True
                 Assert.True(PumpUntil(Function() f.status.Text = "System is past allowed resource usage limits.", 30))
                 f.timPinSchedule.Enabled = False
                 busyUntil = Now
                 ' The tick reported the limit instead of pinning, so no pins were made.
                 Assert.Empty(ap.pinstodate)
                 Assert.StartsWith("Memory ", f.statusMem.Text)
                 f.Close()
             End Sub)
    End Sub
End Class
