Public Class FindPopularPins


    ''' <summary>
    ''' Runs one fixed search when the form is first shown, using the embedded browser as its page.
    ''' </summary>
    Private Sub FindPopularPins_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        FindPopularPinImages(WebBrowser1, "pinner@mail.example", "jewelry")
    End Sub

    ''' <summary>
    ''' Returns one ListViewItem per pin: the text is the image alt, followed by the image src and
    ''' the pin's first link as sub-items; the list is empty if NavigateTo does not return True.
    ''' </summary>
    Private Function FindPopularPinImages(ByRef wb As WebBrowser, account As String, keywords As String) As ArrayList
        Dim images As New ArrayList, stop_searching As Boolean = False, count As Integer = 0
        Dim img As HtmlElement, script As HtmlElement

        wb.ScriptErrorsSuppressed = True

        LoginToPinterest(wb, account)

        If NavigateTo(account, wb, "https://www.pinterest.com/search/pins/?q=" & System.Web.HttpUtility.UrlEncode(keywords), 30, False, True) = True Then
            While stop_searching = False
                count = 0
                For Each div As HtmlElement In wb.Document.GetElementsByTagName("div")
                    ' Only divs whose class is exactly pinWrapper are collected.
                    If div.GetAttribute("className") IsNot Nothing AndAlso div.GetAttribute("className") = "pinWrapper" Then
                        Dim item As New ListViewItem
                        img = div.GetElementsByTagName("img")(0)
                        item.Text = img.GetAttribute("alt")
                        item.SubItems.Add(img.GetAttribute("src"))
                        item.SubItems.Add(div.GetElementsByTagName("a")(0).GetAttribute("href"))
                        images.Add(item)

                        ' Each collected wrapper is tagged and removed by an injected script, so
                        ' the next pass sees only pins that loaded after scrolling.
                        div.Id = "pleaseremoveme"
                        script = wb.Document.CreateElement("script")
                        script.InnerText = "var el=document.getElementById('pleaseremoveme');el.parentNode.removeChild(el);"
                        wb.Document.Body.AppendChild(script)
                        count += 1
                    End If
                Next

                ' The loop ends when a pass finds no new wrapper; otherwise it scrolls to the page
                ' bottom and waits before scanning again.
                If count = 0 Then Exit While
                wb.Document.Window.ScrollTo(0, wb.Document.Body.ScrollRectangle.Height)
                Wait(3)
            End While
        End If

        Return images
    End Function
End Class
