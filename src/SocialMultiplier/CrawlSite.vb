''' <summary>
''' Crawls one site breadth-first; the crawl button both starts a crawl and, while one is running,
''' asks it to stop, while Save and Cancel only set the dialog result and hide the form without
''' disposing it.
''' </summary>
Public Class CrawlSite


    ''' <summary>
    ''' Runs the whole crawl on the UI thread, calling Application.DoEvents so the status text
    ''' refreshes and a second click on btnCrawl can be handled mid-crawl.
    ''' </summary>
    Private Sub btnCrawl_Click(sender As Object, e As EventArgs) Handles btnCrawl.Click
        ' urls is the visit queue in discovery order; urlshash holds every address already queued
        ' or visited, keyed by the exact href string, so a repeated link is queued once.
        Dim urls As New ArrayList
        Dim urlshash As New Hashtable
        Dim x As Integer = 0
        Dim url As Uri = Nothing
        Dim base As Uri = Nothing
        Dim skip As Boolean = False

        If txtURL.Text.Trim.Length = 0 Then MessageBox.Show("Please enter a URL to craw first.", "No URL Given", MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub

        Try
            base = New Uri(txtURL.Text.Trim)
        Catch ex As Exception
            MessageBox.Show("Invalid site URL.", "Invalid URL", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' The button caption holds the crawl state: a second click while crawling only changes it
        ' to Stopping..., which the running loop checks after each link.
        If btnCrawl.Text = "Crawl Site For URLs" Then
            btnCrawl.Text = "Stop Crawling"
            txtURLs.Text = ""
        ElseIf btnCrawl.Text = "Stop Crawling" Or btnCrawl.Text = "Stopping..." Then
            btnCrawl.Text = "Stopping..." : Exit Sub
        End If

        Dim wb As New WebBrowserEx
        wb.ScriptErrorsSuppressed = True
        wb.DownloadControlFlags = WebBrowserDownloadControlFlags.SILENT Or WebBrowserDownloadControlFlags.PRAGMA_NO_CACHE Or WebBrowserDownloadControlFlags.DOWNLOADONLY

        urls.Add(txtURL.Text.Trim)

        ' urls grows while it is walked, so the loop ends only once x catches up with the last
        ' queued address.
        While x < urls.Count
            status.Text = "[" & x + 1 & " of " & urls.Count & "] Crawling " & urls.Item(x)
            Application.DoEvents()

            NavigateTo("", wb, urls.Item(x), 30, False, True)
            ' The start address is marked as seen here, after its page loads, because it never
            ' passes through the link branch below.
            If urlshash.ContainsKey(urls.Item(x)) = False Then urlshash.Add(urls.Item(x), True)

            Dim linkscollection As HtmlElementCollection = wb.Document.GetElementsByTagName("a")
            For Each link As HtmlElement In linkscollection
                If link.GetAttribute("href") IsNot Nothing Then
                    If urlshash.ContainsKey(link.GetAttribute("href")) = False Then
                        'The element has a href attribute
                        Try
                            ' An href that Uri cannot parse throws here, and that link is silently
                            ' passed over.
                            url = New Uri(link.GetAttribute("href"))
                            'See if we should crawl links on a similar tld as our base test.
                            If url.Host.Replace("www.", "") = base.Host.Replace("www.", "") Then
                                skip = False
                                'See if we've been instructed to skip links with these terms in the URL.
                                For Each term As String In txtSkip.Lines
                                    term = term.Trim
                                    If term.Length > 0 AndAlso url.ToString.ToLower.IndexOf(term.ToLower) > -1 Then skip = True : Exit For
                                Next

                                'If the URL we came across isn't supposed to be skipped, add it into our data stores.
                                If skip = False Then
                                    urls.Add(link.GetAttribute("href"))
                                    urlshash.Add(link.GetAttribute("href"), True)
                                    txtURLs.Text &= link.GetAttribute("href") & vbCrLf
                                    lblURLs.Text = urls.Count & " URLs Found"
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                        Application.DoEvents()
                    End If
                End If

                If btnCrawl.Text = "Stopping..." Then Exit While
            Next
            x += 1
        End While

        wb.Dispose()
        btnCrawl.Text = "Crawl Site For URLs"
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel : Hide()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        DialogResult = Windows.Forms.DialogResult.OK : Hide()
    End Sub
End Class
