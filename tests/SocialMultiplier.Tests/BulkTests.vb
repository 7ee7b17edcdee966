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
                 ' This is registered before the click, so the dialog the click opens is filled in
                 ' and posted from the timer.
                 WhenShown(Of BulkBoardPinning)(Sub(b)
                                                    b.txtBoard.Text = boards
                                                    b.txtImageURL.Text = "http://www.bing.com/images/bing04.png"
                                                    b.txtTargetURL.Text = "http://blog.example/garden/"
                                                    b.txtDescription.Text = "Bulk herbs"
                                                    ' A one-second wait keeps the run short, and it is
                                                    ' also checked later as a saved value.
                                                    b.numWaitSeconds.Value = 1
                                                    b.btnPostPins.PerformClick()
                                                End Sub)
                 f.btnBulkBoardPin.PerformClick()
                 SyncLock m_server
                     ' Filtering by description and link skips pins that come with the server
                     ' data, and the boards must come in the order they were typed.
                     Assert.Equal({"garden-ideas", "recipes-to-try"}, m_server.Pins.Where(Function(p) p.Description = "Bulk herbs" AndAlso p.Link = "http://blog.example/garden/").Select(Function(p) p.Board).ToArray)
                 End SyncLock
                 f.Close()
                 ' wipe:=False keeps the data folder, so the fresh globals reload what the first
                 ' window saved.
                 AddTester(StartMainForm(wipe:=False))
                 Dim again As New BulkBoardPinning
                 again.Show()
                 Assert.Equal({boards, "1"}, {again.txtBoard.Text, again.numWaitSeconds.Value.ToString})
                 ' The boards are saved under a key made from "bulk_boards_" and the account
                 ' email.
                 Assert.Equal(boards, g_settings("bulk_boards_" & account))
                 again.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub ReplacePinTextEditsTheAccountsMatchingPinsUntilTheyRunOutOrItIsStopped()
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 AddTester(f)
                 Dim mine As StandInWeb.Pin()
                 SyncLock m_server
                     ' These are the server's own pin objects, so later asserts read their Edits
                     ' and Description as the run changed them.
                     mine = m_server.Pins.Where(Function(p) p.Owner = "tester" AndAlso p.Description.ToLower.Contains("tomato")).ToArray
                 End SyncLock
                 f.btnPinterestBulkModifyPins.PerformClick()
                 ' The dialog is not modal, so the newest open one is the one just opened.
                 Dim b As BulkPinModification = Application.OpenForms.OfType(Of BulkPinModification).Last
                 ' Stop, as a user would, once stopNow() holds, or after 90 seconds.
                 Dim stopper As New Timer With {.Interval = 50}, stopAt As Date, stopNow As Func(Of Boolean) = Function() False
                 AddHandler stopper.Tick, Sub()
                                              SyncLock m_server
                                                  ' stopNow reads server pins, so it is checked under
                                                  ' the server lock.
                                                  If Not stopNow() AndAlso Now < stopAt Then Return
                                              End SyncLock
                                              ' Pressing btnReplace during a run is what stops it.
                                              stopper.Stop() : b.btnReplace.PerformClick()
                                          End Sub
                 Dim run As Action(Of String) = Sub(expected)
                                                    stopAt = Now.AddSeconds(90) : stopper.Start()
                                                    ' The click returns only when the run ends, either
                                                    ' finished or stopped.
                                                    b.btnReplace.PerformClick()
                                                    stopper.Stop()
                                                    Assert.Equal({expected, "Replace Pin Text"}, {b.status.Text, b.btnReplace.Text})
                                                End Sub
                 b.chkCaseSensitive.Checked = True
                 run("Done. 0 replacements made.") ' an empty find text matches no pin
                 b.chkCaseSensitive.Checked = False
                 b.txtFind.Text = "TOMATO"
                 b.txtReplace.Text = "{Roma|Cherry} tomato"
                 b.cboReplaceIn.SelectedIndex = 0
                 ' Case is ignored, so "TOMATO" matches both of tester's tomato pins, and the
                 ' result is 2 replacements.
                 run("Done. 2 replacements made.")
                 SyncLock m_server
                     Assert.Equal(2, mine.Length)
                     Assert.All(mine, Sub(p) Assert.Equal(1, p.Edits))
                     ' One of the braced choices is picked per pin, and an "Easy " prefix from the
                     ' old text may stay in front.
                     Assert.All(mine, Sub(p) Assert.Matches("^(Easy )?(Roma|Cherry) tomato ", p.Description))
                     Assert.All(m_server.Pins, Sub(p) Assert.StartsWith("http://blog.example/", p.Link))
                 End SyncLock
                 ' The third run is stopped as soon as either pin is edited a second time, after 1
                 ' replacement.
                 stopNow = Function() mine.Any(Function(p) p.Edits > 1)
                 run("Aborted (1 replacements made)")
                 b.Close()
                 f.Close()
             End Sub)
    End Sub
End Class
