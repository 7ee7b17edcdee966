Imports System.IO
Imports System.Net
Imports System.Web

''' <summary>
''' A dialog that edits one PinterestAutoPinData. LoadAutoPinData copies a schedule into the
''' controls. The search, import and load buttons append rows to lvwImages and thumbnails to
''' imgList, and btnSave_Click validates the controls, writes them back into AutoPin and sets
''' DialogResult to OK.
''' </summary>
Public Class PinterestAutoPinSchedule
    Private m_titles As New ArrayList
    Private m_oimages As New ArrayList
    ''' <summary>
    ''' Keyed by image URL (the Bing src2 thumbnail URL, the first CSV column, or the keys of a
    ''' loaded schedule) with the value True. Search and import check it so the same URL is not
    ''' added twice.
    ''' </summary>
    Private m_images As New Hashtable
    ''' <summary>
    ''' Set True after a CSV import or copied from the loaded schedule. While it is True, Save does
    ''' not require target URLs or descriptions.
    ''' </summary>
    Private m_imported As Boolean = False
    ''' <summary>
    ''' The schedule being edited. btnSave_Click writes into this object and never creates one, so
    ''' the caller must set it before Save can succeed.
    ''' </summary>
    Friend AutoPin As PinterestAutoPinData

    ''' <summary>
    ''' Meant to run before the dialog is shown. It fills cboAccount, so the Load handler sees a
    ''' non-empty list and does not refill it or reset the selection.
    ''' </summary>
    Friend Sub LoadAutoPinData(ByVal autopindata As PinterestAutoPinData)
        AutoPin = autopindata

        cboAccount.Items.Clear()

        Dim pname As String
        For Each pname In g_pinterest_profiles.Keys
            cboAccount.Items.Add(pname)
        Next

        ' Selects the saved account by matching text. If that profile no longer exists,
        ' SelectedIndex stays -1 and Save will ask for an account.
        For a As Integer = 0 To cboAccount.Items.Count - 1
            If cboAccount.Items(a) = autopindata.account Then
                cboAccount.SelectedIndex = a
                Exit For
            End If
        Next

        ' This is a reference assignment, so m_images and AutoPin.images are the same Hashtable
        ' and later additions in this dialog show up in both.
        m_images = AutoPin.images
        imgList.Images.Clear()
        Dim img As Image
        ' Thumbnails are added in their saved order, so each restored ListViewItem's ImageIndex
        ' points at the same image it had when saved.
        For Each img In AutoPin.imageData
            imgList.Images.Add(img)
        Next

        m_imported = autopindata.imported

        lvwImages.Items.Clear()
        Dim lvi As ListViewItem
        For Each lvi In autopindata.lvis
            lvwImages.Items.Add(lvi)
        Next

        lblImageCount.Text = lvwImages.Items.Count & " Images Found"

        txtBoard.Text = autopindata.board

        ' Each URL is followed by CRLF so it becomes one line of the text box. The trailing empty
        ' line this leaves is removed by the Trim in btnSave_Click.
        Dim urls As String = ""
        Dim url As String
        For Each url In autopindata.urls
            urls &= url & vbCrLf
        Next
        txtURLs.Text = urls

        chkOriginalURL.Checked = autopindata.originalurls

        Dim pds As String = ""
        Dim pd As String

        For Each pd In autopindata.descriptions
            pds &= pd & vbCrLf
        Next
        txtDescriptions.Text = pds

        chkPageSnippet.Checked = autopindata.pagesnippet
        ' Setting Checked above already fires chkPageSnippet_CheckedChanged, which makes the same
        ' Enabled changes. When the flag is False, the designer defaults (descriptions enabled,
        ' read-more disabled) stay in place.
        If autopindata.pagesnippet Then
            txtDescriptions.Enabled = False
            txtReadMore.Enabled = True
        End If

        chkSkipFirst.Checked = autopindata.skipfirstparagraph
        ' The fallback matches the designer's default text. [TARGET_URL] is kept literally here
        ' for whatever later fills it in.
        If Not autopindata.readmoretext Is Nothing Then
            txtReadMore.Text = autopindata.readmoretext
        Else
            txtReadMore.Text = "FULL ARTICLE @ [TARGET_URL]"
        End If
        chkRemove.Checked = autopindata.removepinned
        chkNoTitles.Checked = autopindata.notitle


        ' NumericUpDown throws if the value lies outside Minimum..Maximum, which is 1..1440 here
        ' and 1..100 (the default Maximum) for numDescFrequency. A stored value of 1 or 2 also
        ' triggers the rate warning in numFrequency_ValueChanged.
        numFrequency.Value = autopindata.frequency
        numDescFrequency.Value = autopindata.descfrequency
    End Sub

    ''' <summary>
    ''' Runs a Bing image search for each keyword line in an invisible WebBrowser and appends the
    ''' matching images to lvwImages. The button caption doubles as run state: "Stop" while running,
    ''' "Stopping" once a stop is requested, and "Find Images" when idle.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        Dim wb As New WebBrowser
        Dim imgurls As New Hashtable
        Dim pageurls As New Hashtable
        Dim titles As New Hashtable
        Dim serializer As New Web.Script.Serialization.JavaScriptSerializer
        Dim lastcount, s, endpos As Integer
        Dim href, keyword, searchurl, filters As String
        filters = ""
        ' Because the loop below calls Application.DoEvents, a second click re-enters this
        ' handler. It only switches the caption to "Stopping", which the running loop checks after
        ' each image and each round.
        If btnSearch.Text = "Stop" Then
            btnSearch.Text = "Stopping"
            wb.Dispose()
            Exit Sub
        End If
        btnSearch.Text = "Stop"
        wb.ScriptErrorsSuppressed = True
        If txtKeywords.Text.Trim.Length = 0 Then
            ShowError("You must provide the search keywords.", Nothing)
            btnSearch.Text = "Find Images"
            wb.Dispose()
            Exit Sub
        End If
        For Each keyword In txtKeywords.Lines
            status.Text = "(" & keyword & ") Searching for images..."
            Application.DoEvents()
            keyword = keyword.Trim
            If keyword.Length = 0 Then Continue For
            ' Adds the tall-aspect filter to the qft query parameter. The Creative Commons branch
            ' appends a license filter to the same parameter.
            If chkTallImages.Checked Then
                filters = "+filterui:aspect-tall"
            End If
            If chkCreativeCommons.Checked Then
                searchurl = "http://www.bing.com/images/search?&q=" & HttpUtility.UrlEncode(keyword) & "&qft=" & filters & "+filterui:license-L2_L3_L4_L5_L6_L7&FORM=R5IR39"
            Else
                searchurl = "http://www.bing.com/images/search?q=" & HttpUtility.UrlEncode(keyword) & "&qft=" & filters & "&qs=n&form=QBILPG&pq=diamond+ring&sc=8-8&sp=-1&sk="
            End If
            ' Result pages are scanned only when NavigateTo reports success; otherwise an error is
            ' shown and the next keyword is tried.
            If NavigateTo(cboAccount.Text, wb, searchurl, 20, False, False) Then
                Dim tries As Integer = 0
                ' tries counts consecutive rounds that add no new image. Two such rounds in a row
                ' end the current keyword.
                While tries < 2
                    Dim elem As HtmlElement
                    ' First pass: result anchors carry their metadata as a JSON object in
                    ' attribute m. Wrapping it in [ ] lets it be deserialized as a one-element
                    ' list, and its mid becomes the key for the surl, imgurl and t1-title tables.
                    ' The first occurrence of a mid wins.
                    For Each elem In wb.Document.GetElementsByTagName("a")
                        If Not elem.GetAttribute("href") Is Nothing AndAlso elem.GetAttribute("href").IndexOf("/images/search?") > -1 Then
                            If Not elem.GetAttribute("m") Is Nothing AndAlso elem.GetAttribute("m").Length > 0 Then
                                'Find URL and full size image
                                Dim o = serializer.Deserialize(Of List(Of Object))("[" & elem.GetAttribute("m") & "]")
                                If Not imgurls.ContainsKey(o(0)("mid")) Then
                                    pageurls.Add(o(0)("mid"), o(0)("surl"))
                                    imgurls.Add(o(0)("mid"), o(0)("imgurl"))
                                    titles.Add(o(0)("mid"), elem.GetAttribute("t1"))
                                End If
                            End If
                        End If
                    Next
                    ' Second pass: each thumbnail whose src2 is not yet in m_images is matched to
                    ' its metadata through the id in its parent link. For example, with href
                    ' "...&id=ABC&FORM=x", s lands just after "&id=", endpos at "&FORM", and the
                    ' mid is "ABC".
                    For Each elem In wb.Document.GetElementsByTagName("img")
                        If Not elem.GetAttribute("src2") Is Nothing AndAlso elem.GetAttribute("src2").Length > 0 Then
                            If Not m_images.ContainsKey(elem.GetAttribute("src2")) Then
                                href = ""
                                Dim parent As HtmlElement = elem.Parent
                                If parent Is Nothing Then
                                    Continue For
                                End If
                                If Not parent.GetAttribute("href") Is Nothing AndAlso parent.GetAttribute("href").IndexOf("&id=") > -1 Then
                                    s = parent.GetAttribute("href").IndexOf("&id=")
                                    s += 4
                                    endpos = parent.GetAttribute("href").IndexOf("&", s)
                                    If endpos = -1 Then endpos = parent.GetAttribute("href").Length
                                    href = parent.GetAttribute("href").Substring(s, endpos - s)
                                End If
                                If href.Length > 0 Then
                                    ' A row is added only when both a non-empty title and a
                                    ' non-empty full image URL are known. Text holds the title,
                                    ' SubItems(1) the full image URL and SubItems(2) the surl
                                    ' page.
                                    If titles.ContainsKey(href) AndAlso imgurls.ContainsKey(href) AndAlso titles(href).ToString.Length > 0 AndAlso imgurls(href).ToString.Length > 0 Then
                                        m_images.Add(elem.GetAttribute("src2"), True)
                                        ' When previews are off no thumbnail is added, so
                                        ' ImageIndex = Count - 1 points at the last existing
                                        ' thumbnail, or -1 when the list is empty.
                                        If chkNoPreview.Checked Then
                                        Else
                                            Using resp As WebResponse = WebRequest.Create(elem.GetAttribute("src2")).GetResponse
                                                imgList.Images.Add("test", Image.FromStream(resp.GetResponseStream))
                                            End Using
                                        End If
                                        Dim lvi As ListViewItem = lvwImages.Items.Add("")
                                        lvi.Text = titles(href)
                                        lvi.SubItems.Add(imgurls(href))
                                        lvi.SubItems.Add(pageurls(href))
                                        lvi.ImageIndex = imgList.Images.Count - 1
                                        lblImageCount.Text = lvwImages.Items.Count & " Images Found"
                                    End If
                                End If
                                Application.DoEvents()
                                If btnSearch.Text = "Stopping" Then Exit While
                            End If
                        End If
                    Next
                    ' lastcount holds m_images.Count at the end of the previous round, starting at 0. It
                    ' is not reset between keywords, so a round counts as productive only if it
                    ' added images since the last check.
                    If lastcount = m_images.Count Then
                        'Haven't found any new images this round. Click the "See More" button
                        For Each elem In wb.Document.GetElementsByTagName("a")
                            If elem.GetAttribute("className") = "btn_seemore" Then
                                elem.InvokeMember("click")
                            End If
                        Next
                        tries += 1
                    Else
                        lastcount = m_images.Count
                        tries = 0
                    End If
                    ' Scrolling to the bottom and waiting makes the results page load more
                    ' thumbnails for the next round.
                    wb.Document.Window.ScrollTo(0, wb.Document.Body.ScrollRectangle.Height)
                    Wait(3)
                    If btnSearch.Text = "Stopping" Then Exit While
                End While
            Else
                ShowError("Failed to load image results page.", Nothing)
            End If
            If btnSearch.Text = "Stopping" Then Exit For
        Next
        status.Text = "Done."
        btnSearch.Text = "Find Images"
        wb.Dispose()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim msg As String = ""
        ' Trimming first drops blank leading and trailing lines, so Lines.Count below counts real
        ' entries. An empty box gives zero lines.
        txtBoard.Text = txtBoard.Text.Trim
        txtDescriptions.Text = txtDescriptions.Text.Trim
        txtURLs.Text = txtURLs.Text.Trim
        If cboAccount.SelectedIndex = -1 Then msg &= "* You must select the account to use." & vbCrLf
        If lvwImages.Items.Count = 0 Then msg &= "* You must load at least one image to pin." & vbCrLf
        If txtBoard.Text.Trim.Length = 0 Then msg &= "* You must supply the board to pin to." & vbCrLf
        ' Rows imported from CSV are not held to the URL and description requirements. Both checks
        ' also pass when their checkbox alternative is ticked.
        If Not m_imported Then
            If txtURLs.Lines.Count = 0 And Not chkOriginalURL.Checked Then msg &= "* You must provide at least one target URL." & vbCrLf
            If txtDescriptions.Lines.Count = 0 AndAlso Not chkPageSnippet.Checked Then msg &= "* You must provide at least one pin description to use." & vbCrLf
        End If
        If msg.Length > 0 Then
            ShowError(msg, Nothing)
            Exit Sub
        End If

        AutoPin.imported = m_imported
        AutoPin.account = cboAccount.Text
        AutoPin.urls = txtURLs.Lines
        AutoPin.originalurls = chkOriginalURL.Checked
        AutoPin.descriptions = txtDescriptions.Lines
        AutoPin.pagesnippet = chkPageSnippet.Checked
        AutoPin.readmoretext = txtReadMore.Text.Trim
        AutoPin.skipfirstparagraph = chkSkipFirst.Checked
        ' The rows and thumbnails are copied into new lists in their current order, so each item's
        ' ImageIndex still matches its position in imageData.
        AutoPin.lvis = New ArrayList
        Dim lvi As ListViewItem
        For Each lvi In lvwImages.Items
            AutoPin.lvis.Add(lvi)
        Next
        AutoPin.imageData = New ArrayList
        Dim img As Image
        For Each img In imgList.Images
            AutoPin.imageData.Add(img)
        Next

        AutoPin.images = m_images
        AutoPin.frequency = numFrequency.Value
        AutoPin.removepinned = chkRemove.Checked
        AutoPin.descfrequency = numDescFrequency.Value
        AutoPin.board = txtBoard.Text.Trim
        AutoPin.notitle = chkNoTitles.Checked
        ' The pin history is created only if missing, so editing an existing schedule keeps the
        ' history it already has.
        If AutoPin.pinstodate Is Nothing Then AutoPin.pinstodate = New ArrayList
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' The account list is filled only if LoadAutoPinData has not already done it; in that case the
    ''' first account is selected.
    ''' </summary>
    Private Sub PinterestAutoPinSchedule_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If cboAccount.Items.Count = 0 Then
            Dim pname As String
            For Each pname In g_pinterest_profiles.Keys
                cboAccount.Items.Add(pname)
            Next
            If cboAccount.Items.Count > 0 Then cboAccount.SelectedIndex = 0
        End If

        ' Restoring the saved setting fires chkNoPreview_CheckedChanged, which writes the same
        ' value back and saves the settings again.
        If g_settings.ContainsKey("images_no_preview") Then
            chkNoPreview.Checked = g_settings("images_no_preview")
        End If
    End Sub

    ''' <summary>
    ''' Removes only the first selected row. Its thumbnail stays in imgList and its URL stays in
    ''' m_images, so later searches and imports will still skip that URL.
    ''' </summary>
    Private Sub lvwImages_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lvwImages.KeyDown
        If lvwImages.SelectedIndices.Count > 0 Then
            If e.KeyCode = Keys.Delete Then
                lvwImages.Items.RemoveAt(lvwImages.SelectedIndices(0))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens SubItems(1) in a BrowserForm: the full image URL for search and CSV rows, or the img
    ''' src for popular-pin rows. With nothing selected, the browser opens without navigating
    ''' anywhere.
    ''' </summary>
    Private Sub lvwImages_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvwImages.DoubleClick
        Dim bf As New BrowserForm
        If lvwImages.SelectedIndices.Count > 0 Then
            bf.wb.Navigate(lvwImages.SelectedItems(0).SubItems(1).Text)
            bf.Width = 800
            bf.Height = 600
        End If
        bf.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' The warning fires on every change to 1 or 2, including values set by LoadAutoPinData.
    ''' </summary>
    Private Sub numFrequency_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles numFrequency.ValueChanged
        If numFrequency.Value > 0 AndAlso numFrequency.Value < 3 Then
            MessageBox.Show("WARNING! Pinning to the same account more than once every three minutes can cause Pinterest to block you from being able to pin. These blocks usually last for an hour, but can last up to 24 hours or even longer if you go over their pinning limit too often. You have been warned.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' The preference is saved as soon as the box changes, so it carries over to later dialogs
    ''' through the Load handler.
    ''' </summary>
    Private Sub chkNoPreview_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkNoPreview.CheckedChanged
        If g_settings.ContainsKey("images_no_preview") Then
            g_settings("images_no_preview") = chkNoPreview.Checked
        Else
            g_settings.Add("images_no_preview", chkNoPreview.Checked)
        End If
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Appends the chosen schedule's URL keys, thumbnails and rows to what is already loaded;
    ''' nothing is replaced. A URL key already loaded is kept once, and each row's thumbnail index
    ''' moves past the thumbnails that were already there.
    ''' </summary>
    Private Sub btnLoadFromSchedule_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoadFromSchedule.Click
        Dim loadsched As New PinterestAutoPinLoadSchedule
        If loadsched.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            status.Text = "Loading images..."
            Application.DoEvents()
            Me.Cursor = Cursors.WaitCursor
            For Each s As String In loadsched.AutoPin.images.Keys
                If Not m_images.ContainsKey(s) Then m_images.Add(s, True)
            Next
            Dim offset As Integer = imgList.Images.Count
            For Each img As Image In loadsched.AutoPin.imageData
                imgList.Images.Add(img)
            Next
            For Each litem As ListViewItem In loadsched.AutoPin.lvis
                If litem.ImageIndex > -1 Then litem.ImageIndex += offset
                lvwImages.Items.Add(litem)
            Next
            lblImageCount.Text = lvwImages.Items.Count & " Images Found"
            Me.Cursor = Cursors.Default
            status.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Imports rows from a CSV file whose columns are: image URL, page URL (stored in SubItems(2))
    ''' and title (stored as the row text). Each URL is recorded in m_images, and its thumbnail is
    ''' downloaded unless previews are off.
    ''' </summary>
    Private Sub btnImportImages_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImportImages.Click
        Try
            If openfile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim fs As New FileStream(openfile.FileName, FileMode.Open)
                Dim stream As New StreamReader(fs)
                Dim line As String
                Dim params() As String
                Dim l As Integer = 0
                Me.Cursor = Cursors.WaitCursor
                While Not stream.EndOfStream
                    line = stream.ReadLine
                    line = line.Trim
                    If line.Length > 0 Then
                        l = line.Length
                        ' Quoted fields are split on the "," sequence. Bare commas are used as
                        ' separators only when no such sequence occurs, so commas inside quoted
                        ' fields survive. For example, "a.jpg","page","T, x" becomes
                        ' "a.jpg~page~T, x" once the outer quotes are stripped.
                        line = line.Replace(""",""", "~")
                        If line.Length = l Then
                            line = line.Replace(",", "~")
                        End If
                        ' After the replacement, only the very first and very last quote remain,
                        ' and they are stripped here.
                        If line(0) = """"c AndAlso line(line.Length - 1) = """"c Then
                            line = line.Substring(1, line.Length - 2)
                        End If
                        params = line.Split("~"c)
                        If Not m_images.ContainsKey(params(0)) Then
                            If params(0).Length > 0 Then
                                ' A failure here skips only the current line, including a line
                                ' with fewer than three columns. m_images.Add runs before the
                                ' download, so a URL that fails to download still counts as seen.
                                Try
                                    m_images.Add(params(0), True)
                                    If Not chkNoPreview.Checked Then
                                        Using resp As WebResponse = WebRequest.Create(params(0)).GetResponse
                                            imgList.Images.Add("test", Image.FromStream(resp.GetResponseStream))
                                        End Using
                                    End If
                                    Dim lvi As ListViewItem = lvwImages.Items.Add(params(2))
                                    lvi.SubItems.Add(params(0))
                                    lvi.SubItems.Add(params(1))
                                    lvi.ImageIndex = imgList.Images.Count - 1
                                Catch ex As Exception
                                    'We failed to find a real image at this address
                                End Try
                            End If
                        End If
                    End If
                End While
                stream.Close()
                lblImageCount.Text = lvwImages.Items.Count & " Images Found"
                Me.Cursor = Cursors.Default
                ' The flag is set only after the whole file has been read, and it stays set for
                ' the rest of the dialog's life.
                m_imported = True
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ShowError("Failed to load CSV file!", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Snippet mode and typed descriptions exclude each other: only one of the two text boxes is
    ''' editable at a time.
    ''' </summary>
    Private Sub chkPageSnippet_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkPageSnippet.CheckedChanged
        txtDescriptions.Enabled = Not chkPageSnippet.Checked
        txtReadMore.Enabled = chkPageSnippet.Checked
    End Sub

    ''' <summary>
    ''' Replaces the target URL list with the crawler's result, and only when that dialog returns
    ''' OK.
    ''' </summary>
    Private Sub btnCrawlSite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCrawlSite.Click
        Dim crawler As New CrawlSite
        If crawler.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtURLs.Text = crawler.txtURLs.Text
        End If
        crawler.Close()
    End Sub

    ''' <summary>
    ''' Logs the selected account into Pinterest, then gathers popular pins for each keyword line
    ''' through FindPopularPinImages. Its caption works as a stop flag in the same way as btnSearch.
    ''' </summary>
    Private Sub btnFindPop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFindPop.Click
        Dim wb As New WebBrowserEx
        Dim keyword As String
        If txtKeywords.Text.Trim.Length = 0 Then
            ShowError("You must provide the search keywords.", Nothing)
            Exit Sub
        End If
        If btnFindPop.Text = "Stop" Then
            btnFindPop.Text = "Stopping"
            Exit Sub
        End If
        btnFindPop.Text = "Stop"
        wb.ScriptErrorsSuppressed = True
        ' A fixed set of download-control flags for the WebBrowserEx, applied before the login
        ' navigation.
        wb.DownloadControlFlags = WebBrowserDownloadControlFlags.SILENT Or WebBrowserDownloadControlFlags.PRAGMA_NO_CACHE
        status.Text = "(" & cboAccount.Text & ") Logging into Pinterest..."
        If LoginToPinterest(wb, cboAccount.Text) Then
            For Each keyword In txtKeywords.Lines
                status.Text = "(" & keyword & ") Searching for images..."
                Application.DoEvents()
                keyword = keyword.Trim
                If keyword.Length = 0 Then Continue For
                FindPopularPinImages(wb, cboAccount.Text, keyword)
                If btnFindPop.Text = "Stopping" Then
                    status.Text = "Aborted."
                    Exit For
                End If
            Next
        Else
            MessageBox.Show("Failed to login to Pinterest to search for images.", "Login Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        btnFindPop.Text = "Find Popular Pinterest Images"
    End Sub

    ''' <summary>
    ''' Each pass reads every div whose class contains pinWrapper, adds one row per pin, then
    ''' removes that div from the page. After scrolling, the next pass therefore sees only newly
    ''' loaded pins, and a pass that finds none ends the loop.
    ''' </summary>
    Private Sub FindPopularPinImages(ByRef wb As WebBrowserEx, ByVal account As String, ByVal keywords As String)

        Dim foundimages As New ArrayList
        Dim stopped As Boolean = False
        Dim detailsdiv As HtmlElement
        Dim found As Integer = 0
        If NavigateTo(account, wb, "https://www.pinterest.com/search/pins/?q=" & HttpUtility.UrlEncode(keywords), 30, False, True) Then
            While Not stopped
                found = 0
                For Each detailsdiv In wb.Document.GetElementsByTagName("div")
                    If Not detailsdiv.GetAttribute("className") Is Nothing AndAlso detailsdiv.GetAttribute("className").Contains("pinWrapper") Then

                        Dim lvi As New ListViewItem
                        ' The first img supplies the title (alt) and the image URL (src), and the
                        ' first anchor supplies the link stored in SubItems(2). These URLs are not
                        ' recorded in m_images, so repeats are not filtered.
                        Dim img As HtmlElement = detailsdiv.GetElementsByTagName("img")(0)
                        lvi.Text = img.GetAttribute("alt")
                        lvi.SubItems.Add(img.GetAttribute("src"))
                        lvi.SubItems.Add(detailsdiv.GetElementsByTagName("a")(0).GetAttribute("href"))
                        If chkNoPreview.Checked Then
                        Else
                            Using resp As WebResponse = WebRequest.Create(lvi.SubItems(1).Text).GetResponse
                                imgList.Images.Add("test", Image.FromStream(resp.GetResponseStream))
                            End Using
                        End If
                        lvi.ImageIndex = imgList.Images.Count - 1
                        lvi = lvwImages.Items.Add(lvi)
                        foundimages.Add(lvi)
                        lblImageCount.Text = lvwImages.Items.Count & " Images Found"
                        If btnFindPop.Text = "Stopping" Then
                            stopped = True
                            Exit For
                        End If
                        ' The div cannot be removed directly, so it is tagged with a fixed id and
                        ' an injected script removes it. Each pin is tagged and removed one at a
                        ' time, so only one element carries that id at any moment.
                        detailsdiv.Id = "pleaseremoveme"
                        Dim script As HtmlElement = wb.Document.CreateElement("script")
                        script.InnerText = "var el=document.getElementById('pleaseremoveme');el.parentNode.removeChild(el);"
                        wb.Document.Body.AppendChild(script)
                        found += 1
                    End If
                Next

                ' found counts the pins added in the current pass and is reset at the start of
                ' each pass. Zero means scrolling loaded nothing new.
                If found = 0 Then Exit While
                wb.Document.Window.ScrollTo(0, wb.Document.Body.ScrollRectangle.Height)
                Wait(3)
            End While
        End If

        status.Text = foundimages.Count & " images found."
    End Sub
End Class
