Public Class BoardTests
    Implements IDisposable
    Private ReadOnly m_server As StandInWeb.Server = StartServer()

    Public Sub Dispose() Implements IDisposable.Dispose
        m_server.Stop()
    End Sub

    <Fact>
    Public Sub FindBoardsFillsTheListSearchesAppendAndClearEmptiesIt()
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 Dim shown As String = Nothing
                 ' This is registered before the click, so its timer answers the modal message box
                 ' and keeps its text while the click waits.
                 WhenShown(Function(m) m.GetType.Name = "MessageBoxForm", Sub(m)
                                                                            shown = MessageBoxText(m)
                                                                            m.DialogResult = DialogResult.OK
                                                                        End Sub)
                 f.btnPinterestFind.PerformClick()
                 Assert.Equal("Please select a Pinterest profile first.", shown)
                 AddProfile(f, "tester@example.com", "secret", "tester")
                 ' A profile is added and logged in first, because the search with none gives the
                 ' prompt above.
                 f.btnPinterestLogin.PerformClick()
                 f.txtPinterestKeywords.Text = "garden recipes"
                 f.btnPinterestFind.PerformClick()
                 ' rows is a function, so each call re-reads the list, turning every row into its
                 ' subitem texts joined by "|".
                 Dim rows = Function() f.lvwPinterestBoards.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToArray
                 Assert.Equal(New String() {"Garden Recipes|Cooking with vegetables from the garden|erin|410|-"}, rows())
                 f.txtPinterestKeywords.Text = "quick"
                 f.btnPinterestFind.PerformClick()
                 ' The second search appends to the list, so the first board stays in front.
                 Assert.Equal(New String() {"Garden Recipes", "Quick Recipes"}, rows().Select(Function(r) r.Split("|"c)(0)).ToArray)
                 ' The follower count column of the appended board reads 2346.
                 Assert.Equal("2346", f.lvwPinterestBoards.Items(1).SubItems(3).Text)
                 Assert.Equal("Done [2 boards found]", f.status.Text)
                 ' Clearing empties the list, so the next search starts from nothing.
                 f.btnPinterestClearBoards.PerformClick()
                 Assert.Equal(0, f.lvwPinterestBoards.Items.Count)
                 f.txtPinterestKeywords.Text = "sourdough"
                 f.btnPinterestFind.PerformClick()
                 Assert.Equal(New String() {"Sourdough Bread|Starters and loaves for home bakers|dave|21000|-"}, rows()) ' shown as 21k
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub WebTabLoadsThePageAndTheAddressBoxFollowsIt()
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 f.tabs.SelectedTab = f.tabWeb
                 ' Capitals and no trailing slash test that the box is rewritten from the loaded
                 ' page, not kept as typed.
                 f.txtUrl.Text = "HTTPS://WWW.PINTEREST.COM"
                 f.btnUrlGo.PerformClick()
                 Assert.Contains("turn on JavaScript", f.wbWeb2.Document.Body.InnerText)
                 Assert.Equal("https://www.pinterest.com/", f.txtUrl.Text)
                 f.Close()
             End Sub)
    End Sub
End Class
