''' <summary>
''' Checks the Pinterest auto-pin schedule dialog end to end against a StandInWeb server that each
''' test instance starts and that Dispose stops after closing every window. Each test runs its UI
''' work inside OnUI. Forms that a click opens are driven by handlers registered beforehand with
''' WhenShown, and those handlers have run by the time the click returns, because the assertions
''' after the click read the values they captured. State shared with the code under test lives in
''' the globals g_pinterest_autopins and g_runquietly, and in m_server.Pins, which is read only
''' under a lock on the server.
''' </summary>
Public Class AutoPinDialogTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test gets its own server, stopped in
    ''' Dispose.
    ''' </summary>
    Private ReadOnly m_server As StandInWeb.Server = StartServer()

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
        m_server.Stop()
    End Sub

    ''' <summary>
    ''' Sorting makes the assertions independent of list order, so a list of "Soup" and "Beds,
    ''' raised" compares as {"Beds, raised", "Soup"}.
    ''' </summary>
    Private Shared Function Titles(ByVal d As PinterestAutoPinSchedule) As String()
        Return d.lvwImages.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(t) t).ToArray
    End Function

    ''' <summary>Opens a new auto-pin dialog beside a started main window with the tester account.</summary>
    Private Shared Function OpenDialog() As PinterestAutoPinSchedule
        ' Show, not ShowDialog, returns at once, so the caller keeps control and must close the
        ' dialog itself.
        AddTester(StartMainForm())
        Dim d As New PinterestAutoPinSchedule
        d.Show()
        Return d
    End Function

    <Fact>
    Public Sub FindImagesHonoursTallAndCreativeCommonsAndSaveAddsTheSchedule()
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 AddTester(f)
                 Dim found As String() = Nothing, thumbs As Integer
                 ' Runs while btnPinterestAutoNew's click is in progress, fills the dialog,
                 ' searches and saves it.
                 WhenShown(Of PinterestAutoPinSchedule)(Sub(d)
                                                            ' Two keywords, one per line, with the tall and
                                                            ' Creative Commons filters on, should give exactly
                                                            ' the three titles asserted below.
                                                            d.txtKeywords.Text = "garden" & vbCrLf & "recipes"
                                                            d.chkTallImages.Checked = True
                                                            d.chkCreativeCommons.Checked = True
                                                            d.btnSearch.PerformClick()
                                                            found = Titles(d)
                                                            thumbs = d.imgList.Images.Count
                                                            d.txtBoard.Text = "Garden Ideas"
                                                            d.txtURLs.Text = "http://blog.example/garden/"
                                                            ' [IMAGE_TITLE] is a placeholder in the description
                                                            ' template.
                                                            d.txtDescriptions.Text = "[IMAGE_TITLE] ideas"
                                                            d.btnSave.PerformClick()
                                                        End Sub)
                 f.tabs.SelectedTab = f.tabSchedules
                 f.btnPinterestAutoNew.PerformClick()
                 ' found was captured inside the handler before Save, so it shows the search
                 ' result and not the saved schedule.
                 Assert.Equal({"Garden vegetable recipes", "Tall sunflowers in the garden", "Tomato soup recipe"}, found)
                 Assert.Equal(3, thumbs)
                 Assert.Equal(1, g_pinterest_autopins.Count)
                 ' Sub-item 1 of the schedule row holds the board name.
                 Assert.Equal("Garden Ideas", f.lvwPinterestAutoPins.Items(0).SubItems(1).Text)
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub ImportedImagesNeedNoTargetUrlOrDescriptionAndPinToTheirOwnPages()
        Dim csv As String = Path.Combine(Path.GetTempPath(), "autopin-import.csv")
        ' The first row is fully quoted so that "Beds, raised" keeps its comma. The columns are
        ' image, target page and title, and the titles expected below are the third column.
        File.WriteAllLines(csv, {"""http://www.bing.com/th/bing01.png"",""http://blog.example/garden/"",""Beds, raised""",
                                 "http://www.bing.com/th/bing05.png,http://blog.example/recipes/,Soup"})
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 AddTester(f)
                 Dim found As String() = Nothing, thumbs As Integer
                 WhenShown(Of PinterestAutoPinSchedule)(Sub(d)
                                                            ' Mono's open-file window: type the name into its "File name" box and press Open.
                                                            WhenShown(Function(x) AllControls(x).OfType(Of Button).Any(Function(b) b.Text = "Open"),
                                                                      Sub(x)
                                                                          ' The first DropDown-style combo box is taken as the
                                                                          ' file name box; the full path is typed, so the
                                                                          ' folder shown does not matter.
                                                                          AllControls(x).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = csv
                                                                          AllControls(x).OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                                                                      End Sub)
                                                            d.openfile.InitialDirectory = Path.GetTempPath()
                                                            d.btnImportImages.PerformClick()
                                                            found = Titles(d)
                                                            thumbs = d.imgList.Images.Count
                                                            d.txtBoard.Text = "Garden Ideas"
                                                            d.btnSave.PerformClick()
                                                        End Sub)
                 f.tabs.SelectedTab = f.tabSchedules
                 f.btnPinterestAutoNew.PerformClick()
                 Assert.Equal({"Beds, raised", "Soup"}, found)
                 Assert.Equal(2, thumbs)
                 ' Counting the pins before the run lets Skip(before) isolate the pins this run
                 ' creates; Assert.Single then fails if the run made none or several.
                 Dim before As Integer
                 ' Pins is read under a lock on the server object, the same lock every test takes
                 ' before touching it.
                 SyncLock m_server
                     before = m_server.Pins.Count
                 End SyncLock
                 f.lvwPinterestAutoPins.Items(0).Selected = True
                 f.btnPinterestAutoRun.PerformClick()
                 SyncLock m_server
                     Dim pin As StandInWeb.Pin = Assert.Single(m_server.Pins.Skip(before))
                     ' The board name "Garden Ideas" arrives as "garden-ideas". The link is the
                     ' CSV's target page, since txtURLs was left empty.
                     Assert.Equal({"garden-ideas", "http://blog.example/garden/", "Beds, raised"}, {pin.Board, pin.Link, pin.Description})
                 End SyncLock
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub TheDialogOpensWithoutTheRateWarningAndWarnsBelowThreeMinutes()
        OnUI(Sub()
                 AddTester(StartMainForm())
                 Dim warned As Integer = 0
                 ' Message boxes are matched by type name; each one is counted and closed with OK
                 ' so it does not block the test.
                 WhenShown(Function(m) m.GetType.Name = "MessageBoxForm", Sub(m)
                                                                            warned += 1
                                                                            m.DialogResult = DialogResult.OK
                                                                        End Sub)
                 Dim d As New PinterestAutoPinSchedule
                 d.Show()
                 Assert.Equal(0, warned)
                 ' The dialog opens at 3 minutes without warning; lowering it to 2 must warn
                 ' exactly once.
                 Assert.Equal(3D, d.numFrequency.Value)
                 d.numFrequency.Value = 2
                 Assert.Equal(1, warned)
                 d.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub LoadImagesFromScheduleAppendsAnotherSchedulesImagesWithTheirOwnThumbnails()
        OnUI(Sub()
                 Dim d As PinterestAutoPinSchedule = OpenDialog()
                 ' A second schedule with one image whose item points at thumbnail 0 of its own
                 ' imageData.
                 Dim other As New PinterestAutoPinData With {.account = "tester@example.com", .board = "Recipes To Try", .lvis = New ArrayList,
                                                             .images = New Hashtable From {{"http://www.bing.com/th/bing06.png", True}}, .imageData = New ArrayList From {New Drawing.Bitmap(16, 16)}}
                 other.lvis.Add(New ListViewItem({"Quick pasta recipe", "http://www.bing.com/images/bing06.png", "http://blog.example/recipes/"}, 0))
                 g_pinterest_autopins.Add(other)
                 d.imgList.Images.Add(New Drawing.Bitmap(16, 16))
                 d.lvwImages.Items.Add("Already here", 0)
                 ' Loading the same schedule twice must append it twice, giving three rows in all.
                 For Each time As Integer In {1, 2} ' the same schedule twice
                     WhenShown(Of PinterestAutoPinLoadSchedule)(Sub(l)
                                                                    l.lvwSchedules.Items(0).Selected = True
                                                                    l.btnOK.PerformClick()
                                                                End Sub)
                     d.btnLoadFromSchedule.PerformClick()
                 Next
                 Assert.Equal({"Already here", "Quick pasta recipe", "Quick pasta recipe"}, Titles(d))
                 ' Appended items are renumbered after the thumbnails already present (0, then 1
                 ' and 2) instead of keeping index 0 from the other schedule.
                 Assert.Equal({0, 1, 2}, d.lvwImages.Items.Cast(Of ListViewItem).Select(Function(i) i.ImageIndex).ToArray)
                 Assert.Equal(3, d.imgList.Images.Count)
                 ' The other schedule's list is unchanged, so loading copies its items and does
                 ' not take them.
                 Assert.Equal(1, other.lvis.Count)
                 d.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub CrawlSiteFillsTheTargetUrlsAndSkipsTheListedTerms()
        OnUI(Sub()
                 Dim d As PinterestAutoPinSchedule = OpenDialog()
                 WhenShown(Of CrawlSite)(Sub(c)
                                             c.txtURL.Text = "http://blog.example/"
                                             ' The skip terms are given in mixed case, and the
                                             ' expected URLs below contain neither term.
                                             c.txtSkip.Text = "jewelry" & vbCrLf & "CONTACT"
                                             c.btnCrawl.PerformClick()
                                             c.btnSave.PerformClick()
                                         End Sub)
                 d.btnCrawlSite.PerformClick()
                 ' Blank lines are dropped and the rest sorted, so trailing newlines and crawl
                 ' order do not matter.
                 Assert.Equal({"http://blog.example/about/", "http://blog.example/garden/", "http://blog.example/recipes/"},
                              d.txtURLs.Lines.Where(Function(l) l <> "").OrderBy(Function(l) l).ToArray)
                 d.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub FindPopularPinterestImagesListsTheSearchedPins()
        OnUI(Sub()
                 Dim d As PinterestAutoPinSchedule = OpenDialog()
                 d.txtKeywords.Text = "garden"
                 d.btnFindPop.PerformClick()
                 Dim expected As String()
                 SyncLock m_server
                     ' Expected titles come from the server's own pins: a case-insensitive match
                     ' on title plus description.
                     expected = m_server.Pins.Where(Function(p) (p.Title & " " & p.Description).ToLower.Contains("garden")).Select(Function(p) p.Title).OrderBy(Function(t) t).ToArray
                 End SyncLock
                 ' Without this, an empty search on both sides would make the next assertion pass
                 ' vacuously.
                 Assert.NotEmpty(expected)
                 Assert.Equal(expected, Titles(d))
                 Assert.Equal(expected.Length, d.imgList.Images.Count)
                 ' Sub-item 2 holds the pin's page link.
                 Assert.Contains("/pin/", d.lvwImages.Items(0).SubItems(2).Text)
                 d.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub SaveRefusesAScheduleWithSomethingMissingAndSaysWhat()
        OnUI(Sub()
                 Dim d As PinterestAutoPinSchedule = OpenDialog()
                 Dim said As New List(Of String)
                 Dim save As Action = Sub()
                                          ' The message box is expected only with g_runquietly
                                          ' off, so it is cleared for this save and set back
                                          ' afterwards.
                                          g_runquietly = False
                                          WhenShown(Function(m) m.GetType.Name = "MessageBoxForm", Sub(m)
                                                                                                     said.Add(MessageBoxText(m))
                                                                                                     m.DialogResult = DialogResult.OK
                                                                                                 End Sub)
                                          d.btnSave.PerformClick()
                                          g_runquietly = True
                                      End Sub
                 ' With no account and everything else empty, the single message must name all
                 ' five missing parts.
                 d.cboAccount.SelectedIndex = -1
                 save()
                 Assert.NotEqual(DialogResult.OK, d.DialogResult)
                 For Each what As String In {"account", "image", "board", "target URL", "description"}
                     Assert.Contains(what, said(0))
                 Next
                 d.cboAccount.SelectedIndex = 0
                 d.lvwImages.Items.Add(New ListViewItem({"Beds", "http://www.bing.com/images/bing01.png", "http://blog.example/garden/"}))
                 d.txtBoard.Text = "Garden Ideas"
                 d.txtDescriptions.Text = "Nice"
                 save()
                 Assert.NotEqual(DialogResult.OK, d.DialogResult)
                 ' With every other part filled in, only the target URL complaint is left.
                 Assert.Equal("* You must provide at least one target URL.", said(1).Trim)
                 ' With chkOriginalURL checked, the save succeeds without any target URL.
                 d.chkOriginalURL.Checked = True
                 d.btnSave.PerformClick()
                 Assert.Equal(DialogResult.OK, d.DialogResult)
                 d.Close()
             End Sub)
    End Sub
End Class
