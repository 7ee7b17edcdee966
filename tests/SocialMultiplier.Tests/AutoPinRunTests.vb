Public Class AutoPinRunTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own server.
    ''' </summary>
    Private ReadOnly m_server As StandInWeb.Server = StartServer()

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Leftover windows are closed first so the next test's WhenShown timers cannot act on
        ' them.
        CloseAll()
        m_server.Stop()
    End Sub

    ''' <summary>A schedule of two catalogue images, listed in the main window as the program lists a loaded one.</summary>
    Friend Shared Function AddSchedule(ByVal f As MainForm, ByVal account As String, ByVal board As String, ByVal removepinned As Boolean) As PinterestAutoPinData
        Dim ap As New PinterestAutoPinData With {.account = account, .board = board, .frequency = 3, .descfrequency = 1, .enabled = True,
            .images = New Hashtable, .imageData = New ArrayList, .lvis = New ArrayList, .pinstodate = New ArrayList, .removepinned = removepinned,
            .urls = {"http://blog.example/garden/", "http://blog.example/recipes/"}, .descriptions = {"Grow [IMAGE_TITLE]", "More at [TARGET_URL]"}}
        For Each id As String In {"bing01", "bing05"}
            ' Each image row holds the id as its text, then the image URL, then a link of its own.
            ap.lvis.Add(New ListViewItem({id, "http://www.bing.com/images/" & id & ".png", "http://blog.example/" & id & "/"}))
            ' imageData gets one bitmap per row, so it stays parallel to lvis.
            ap.imageData.Add(New Drawing.Bitmap(4, 4))
        Next
        g_pinterest_autopins.Add(ap)
        ' The same object goes into the global list and into the window, so later asserts on ap
        ' see what the run changed.
        f.AddPinterestAutoPin(ap)
        f.tabs.SelectedTab = f.tabSchedules
        Return ap
    End Function

    Private Function NewPins(ByVal before As Integer) As StandInWeb.Pin()
        SyncLock m_server
            ' The pins are copied after the first before of them, under the lock the other server
            ' readers here take.
            Return m_server.Pins.Skip(before).ToArray
        End SyncLock
    End Function

    <Fact>
    Public Sub RunNowPinsTheFirstImageAndRemovesIt()
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 Dim ap As PinterestAutoPinData = AddSchedule(f, AddTester(f), "Garden Ideas", True)
                 ' The server data may already hold pins, so only pins past this count belong to
                 ' the run.
                 Dim before As Integer = NewPins(0).Length
                 f.lvwPinterestAutoPins.Items(0).Selected = True
                 f.btnPinterestAutoRun.PerformClick()
                 Dim pin As StandInWeb.Pin = Assert.Single(NewPins(before))
                 Assert.Equal("garden-ideas", pin.Board)
                 Assert.Equal("http://www.bing.com/images/bing01.png", pin.Image)
                 Assert.Equal("http://blog.example/garden/", pin.Link)
                 ' The first URL and the first description are used, and [IMAGE_TITLE] becomes
                 ' bing01, giving "bing01 Grow bing01".
                 Assert.Equal("bing01 Grow bing01", pin.Description)
                 Assert.Equal(1, ap.pinstodate.Count)
                 ' removepinned is True, so the pinned bing01 row is dropped and only bing05 is
                 ' left.
                 Assert.Equal("bing05", Assert.Single(ap.lvis.Cast(Of ListViewItem)).Text)
                 Assert.Equal({"1", "1"}, {f.lvwPinterestAutoPins.Items(0).SubItems(2).Text, f.lvwPinterestAutoPins.Items(0).SubItems(3).Text})
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub PinTimerPinsTheImageAfterTheLastPinnedOneToTheNextBoard()
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 Dim ap As PinterestAutoPinData = AddSchedule(f, AddTester(f), "Garden Ideas" & vbCrLf & "Recipes To Try", False)
                 ' Marking bing01 as already pinned makes the timer pick bing05, the next board
                 ' and the second URL and description.
                 ap.pinstodate.Add(New PinterestPin With {.imageurl = "http://www.bing.com/images/bing01.png"})
                 Dim before As Integer = NewPins(0).Length
                 f.timPinSchedule.Interval = 200
                 f.timPinSchedule.Enabled = True
                 ' The count reaches 2 when the seeded pin plus one new pin are recorded;
                 ' PumpUntil keeps the timer ticking for up to 90 seconds.
                 Assert.True(PumpUntil(Function() ap.pinstodate.Count = 2))
                 ' The timer is turned off here so no second pin is added before the asserts.
                 f.timPinSchedule.Enabled = False
                 Dim pin As StandInWeb.Pin = Assert.Single(NewPins(before))
                 Assert.Equal({"recipes-to-try", "http://www.bing.com/images/bing05.png", "http://blog.example/recipes/", "bing05 More at http://blog.example/recipes/"},
                              {pin.Board, pin.Image, pin.Link, pin.Description})
                 Assert.Equal("2", f.lvwPinterestAutoPins.Items(0).SubItems(2).Text)
                 ' removepinned is False, so both image rows are kept.
                 Assert.Equal(2, ap.lvis.Count)
                 f.Close()
             End Sub)
    End Sub
End Class
