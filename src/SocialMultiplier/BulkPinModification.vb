Public Class BulkPinModification

    ''' <summary>
    ''' Fills the account list from the keys of g_pinterest_profiles and selects the first one if
    ''' there is any; with no profiles, cboAccount stays empty and cboAccount.Text is an empty
    ''' string when Replace is clicked.
    ''' </summary>
    Private Sub BulkPinModification_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each username As String In g_pinterest_profiles.Keys
            cboAccount.Items.Add(username)
        Next
        If cboAccount.Items.Count > 0 Then cboAccount.SelectedIndex = 0
        ' Index 2 is "Pin Description AND URL", so by default both fields are edited.
        cboReplaceIn.SelectedIndex = 2
    End Sub

    ''' <summary>
    ''' Runs the whole job on the UI thread in a WebBrowserEx created for this click: log in, open
    ''' the account's pins page, then repeatedly scan the loaded pins, edit the matching ones and
    ''' scroll to load more. Progress goes to the status label.
    ''' </summary>
    Private Sub btnReplace_Click(sender As Object, e As EventArgs) Handles btnReplace.Click
        Dim currentPinCount As Integer
        Dim replacementCount As Integer = 0
        Dim editBox As HtmlElement = Nothing
        Dim timeOutCounter As Integer = 0
        Dim browser As New WebBrowserEx
        Dim newText As String = ""
        Dim pinCount As Integer = 0
        browser.ScriptErrorsSuppressed = True
        browser.DownloadControlFlags = WebBrowserDownloadControlFlags.SILENT Or WebBrowserDownloadControlFlags.PRAGMA_NO_CACHE Or WebBrowserDownloadControlFlags.DOWNLOADONLY

        ' The button text is the run state. A second click while a run is active re-enters this
        ' handler through Application.DoEvents, sets "Stopping..." and returns at once. The
        ' running loop checks for that text on each div and aborts. Clicks during "Stopping..."
        ' are ignored.
        If btnReplace.Text = "Replace Pin Text" Then
            btnReplace.Text = "Stop Replacing"
        ElseIf btnReplace.Text = "Stop Replacing" Then
            btnReplace.Text = "Stopping..."
            browser.Dispose()
            Exit Sub
        Else
            browser.Dispose()
            Exit Sub
        End If

        status.Text = "Logging into Pinterest..."
        ' Lets the label repaint and lets a stop click be handled, since this handler blocks the
        ' UI thread.
        Application.DoEvents()

        If LoginToPinterest(browser, cboAccount.Text) Then

            status.Text = "Loading pins..."
            Application.DoEvents()
            ' The pins URL is built from g_pusername, not from cboAccount.Text.
            If NavigateTo(cboAccount.Text, browser, "https://www.pinterest.com/" & g_pusername & "/pins/", 20, False, True) Then

                Wait(7)
                InjectCleanupScripts(browser)

                ' Each pass handles the pin wrappers currently in the page and then scrolls. The
                ' stop check inside the div loop, or a pass that finds no pin, ends this loop.
                While True

                    currentPinCount = 0

                    For Each div As HtmlElement In browser.Document.GetElementsByTagName("div")

                        If btnReplace.Text = "Stopping..." Then
                            btnReplace.Text = "Replace Pin Text"
                            status.Text = "Aborted (" & replacementCount.ToString & " replacements made)"
                            browser.Dispose()
                            Exit Sub
                        End If

                        ' Pins are recognised by an exact className of "pinWrapper".
                        ' currentPinCount counts them per pass, and pinCount counts them
                        ' across all passes for the status text.
                        If div.GetAttribute("className") Is Nothing = False AndAlso div.GetAttribute("className") = "pinWrapper" Then

                            currentPinCount += 1

                            pinCount += 1
                            status.Text = "Loading pins (" & pinCount.ToString & ") - " & replacementCount.ToString & " replacements made"
                            Application.DoEvents()

                            For Each p As HtmlElement In div.GetElementsByTagName("p")
                                ' A pin is opened for editing only when the HTML of a
                                ' "pinDescription" paragraph contains the find text (in any case unless
                                ' Case Sensitive is ticked), whichever
                                ' Replace In choice is selected; an empty find text matches no pin.
                                If p.GetAttribute("className") Is Nothing = False AndAlso p.GetAttribute("className") = "pinDescription" AndAlso txtFind.Text <> "" AndAlso InStr(p.InnerHtml, txtFind.Text, If(chkCaseSensitive.Checked, CompareMethod.Binary, CompareMethod.Text)) > 0 Then
                                    For Each button As HtmlElement In div.GetElementsByTagName("button")
                                        If button.GetAttribute("className") Is Nothing = False AndAlso button.GetAttribute("className").IndexOf("editPin") > -1 Then
                                            button.InvokeMember("click")
                                            Application.DoEvents()
                                            timeOutCounter = 0
                                            ' Waits up to 10 one-second steps for the edit form's
                                            ' description field to appear. On the 10th the pin is
                                            ' skipped after a 3 second pause, and no replacement
                                            ' is counted.
                                            Do While browser.Document Is Nothing OrElse browser.Document.GetElementById("pinFormDescription") Is Nothing
                                                Wait(1)
                                                timeOutCounter += 1
                                                If timeOutCounter = 10 Then
                                                    status.Text = "Failed to edit pin!"
                                                    Wait(3)
                                                    GoTo NextPin
                                                End If
                                            Loop

                                            ' One spin result per pin, so each pin can get a
                                            ' different variant while its description and link
                                            ' share the same one.
                                            newText = randomSpin(txtReplace.Text)


                                            If cboReplaceIn.SelectedIndex = 0 Or cboReplaceIn.SelectedIndex = 2 Then
                                                If chkCaseSensitive.Checked Then
                                                    browser.Document.GetElementById("pinFormDescription").SetAttribute("value", browser.Document.GetElementById("pinFormDescription").GetAttribute("value").Replace(txtFind.Text, newText))
                                                Else
                                                    ' VB Replace with CompareMethod.Text ignores case.
                                                    ' Finding "red" in "Red red" with "blue" gives "blue
                                                    ' blue", whereas String.Replace above gives "Red
                                                    ' blue".
                                                    browser.Document.GetElementById("pinFormDescription").SetAttribute("value", Replace(browser.Document.GetElementById("pinFormDescription").GetAttribute("value"), txtFind.Text, newText, , , CompareMethod.Text))
                                                End If
                                            End If

                                            If cboReplaceIn.SelectedIndex = 1 Or cboReplaceIn.SelectedIndex = 2 Then
                                                If chkCaseSensitive.Checked Then
                                                    browser.Document.GetElementById("pinFormLink").SetAttribute("value", browser.Document.GetElementById("pinFormLink").GetAttribute("value").Replace(txtFind.Text, newText))
                                                Else
                                                    browser.Document.GetElementById("pinFormLink").SetAttribute("value", Replace(browser.Document.GetElementById("pinFormLink").GetAttribute("value"), txtFind.Text, newText, , , CompareMethod.Text))
                                                End If
                                            End If

                                            editBox = Nothing
                                            ' The save button is searched only inside the parent
                                            ' of the "Edit this Pin" heading. If no such heading
                                            ' exists, Exit For leaves the edit button loop and the
                                            ' pin is not saved.
                                            For Each heading As HtmlElement In browser.Document.GetElementsByTagName("h1")
                                                If heading.InnerText = "Edit this Pin" Then editBox = heading.Parent : Exit For
                                            Next

                                            If editBox Is Nothing Then Exit For

                                            For Each savebutton As HtmlElement In editBox.GetElementsByTagName("button")

                                                If savebutton.GetAttribute("className") Is Nothing = False AndAlso savebutton.GetAttribute("className").IndexOf("savePinButton") > -1 Then

                                                    timeOutCounter = 0
                                                    ' Keeps clicking save once a second for as long as
                                                    ' the description field is still present, treating
                                                    ' its disappearance as success. After 10 tries the
                                                    ' pin is skipped uncounted.
                                                    Do While browser.Document Is Nothing OrElse browser.Document.GetElementById("pinFormDescription") Is Nothing = False
                                                        savebutton.InvokeMember("click")
                                                        Wait(1) : timeOutCounter += 1
                                                        If timeOutCounter = 10 Then
                                                            status.Text = "Failed to update pin description!"
                                                            Wait(3)
                                                            GoTo NextPin
                                                        End If
                                                    Loop

                                                    replacementCount += 1
                                                    Application.DoEvents()

                                                    GoTo NextPin

                                                End If

                                            Next

                                            ' Reached when the edit dialog has no savePinButton,
                                            ' so nothing is counted.
                                            GoTo NextPin

                                        End If
                                    Next

' NextPin jumps on to NextPin2, leaving the paragraph loop so a pin is handled at most once per
' pass.
NextPin:
                                    GoTo NextPin2

                                End If

                            Next
NextPin2:
                            ' Tags the handled wrapper with a fixed id and then calls the page
                            ' function ie_removechild, which is invoked without arguments. This
                            ' runs for every pin wrapper, matched or not, and pinCount would
                            ' count any wrapper still present on the next pass a second time.
                            div.SetAttribute("id", "removeThisDivNow")
                            browser.Document.InvokeScript("ie_removechild")
                            div = Nothing

                        End If

                    Next

                    ' Handled pins are removed from the page, so a pass without any means that
                    ' scrolling loaded no more.
                    If currentPinCount = 0 Then Exit While

                    'scroll down
                    browser.Document.Window.ScrollTo(0, browser.Document.Body.ScrollRectangle.Height)
                    ' Gives the page three seconds after the scroll to load further pins before
                    ' the next pass.
                    Wait(3)

                    ConserveMemory()

                End While

                status.Text = "Done. " & replacementCount.ToString & " replacements made."
            Else
                status.Text = "Failed to load pins!"
            End If

        Else
            status.Text = "Failed to login to Pinterest!"
        End If

        ' Reached when the pins run out or login or navigation fails, resetting the button.
        btnReplace.Text = "Replace Pin Text"
        browser.Dispose()
    End Sub

End Class
