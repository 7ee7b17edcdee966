Public Class BulkTests
    Implements IDisposable
    Private ReadOnly m_server As StandInWeb.Server = StartServer()

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
        m_server.Stop()
    End Sub

    <Fact>
    Public Sub BulkBoardPinningPostsToEveryBoardAndKeepsTheBoardsPerAccount()
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 Dim account As String = AddTester(f)
                 Dim boards As String = "Garden Ideas" & vbCrLf & "Recipes To Try"
                 WhenShown(Of BulkBoardPinning)(Sub(b)
                                                    b.txtBoard.Text = boards
                                                    b.txtImageURL.Text = "http://www.bing.com/images/bing04.png"
                                                    b.txtTargetURL.Text = "http://blog.example/garden/"
                                                    b.txtDescription.Text = "Bulk herbs"
                                                    b.numWaitSeconds.Value = 1
                                                    b.btnPostPins.PerformClick()
                                                End Sub)
                 f.btnBulkBoardPin.PerformClick()
                 SyncLock m_server
                     Assert.Equal({"garden-ideas", "recipes-to-try"}, m_server.Pins.Where(Function(p) p.Description = "Bulk herbs" AndAlso p.Link = "http://blog.example/garden/").Select(Function(p) p.Board).ToArray)
                 End SyncLock
                 f.Close()
                 AddTester(StartMainForm(wipe:=False))
                 Dim again As New BulkBoardPinning
                 again.Show()
                 Assert.Equal({boards, "1"}, {again.txtBoard.Text, again.numWaitSeconds.Value.ToString})
                 Assert.Equal(boards, g_settings("bulk_boards_" & account))
                 again.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub ReplacePinTextEditsTheAccountsPinsUntilStopped()
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 AddTester(f)
                 Dim mine As StandInWeb.Pin()
                 SyncLock m_server
                     mine = m_server.Pins.Where(Function(p) p.Owner = "tester" AndAlso p.Description.ToLower.Contains("tomato")).ToArray
                 End SyncLock
                 f.btnPinterestBulkModifyPins.PerformClick()
                 Dim b As BulkPinModification = Application.OpenForms.OfType(Of BulkPinModification).Last
                 b.txtFind.Text = "TOMATO"
                 b.txtReplace.Text = "{Roma|Cherry} tomato"
                 b.cboReplaceIn.SelectedIndex = 0
                 ' Stop, as a user would, ten seconds (a few passes) after the tester's pins that mention tomato
                 ' were saved, or after 90 seconds.
                 Dim stopper As New Timer With {.Interval = 500}, stopAt As Date = Now.AddSeconds(90), saved As Boolean = False
                 AddHandler stopper.Tick, Sub()
                                              SyncLock m_server
                                                  If Not saved AndAlso mine.All(Function(p) p.Edits > 0) Then saved = True : stopAt = Now.AddSeconds(10)
                                              End SyncLock
                                              If Now > stopAt Then stopper.Stop() : b.btnReplace.PerformClick()
                                          End Sub
                 stopper.Start()
                 b.btnReplace.PerformClick()
                 stopper.Stop()
                 Assert.Equal("Replace Pin Text", b.btnReplace.Text)
                 Assert.Equal("Aborted (2 replacements made)", b.status.Text)
                 SyncLock m_server
                     Assert.Equal(2, mine.Length)
                     Assert.All(mine, Sub(p) Assert.Equal(1, p.Edits))
                     Assert.All(mine, Sub(p) Assert.Matches("^(Easy )?(Roma|Cherry) tomato ", p.Description))
                     Assert.All(m_server.Pins, Sub(p) Assert.StartsWith("http://blog.example/", p.Link))
                 End SyncLock
                 b.Close()
                 f.Close()
             End Sub)
    End Sub
End Class
