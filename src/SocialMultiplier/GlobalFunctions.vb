Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

''' <summary>
''' Holds the shared state and helpers that the rest of the application uses to drive Pinterest
''' accounts through a WebBrowser control: serializable record structures, global collections keyed
''' by account, and browser, proxy and cookie routines. Navigation goes through NavigateTo, which
''' looks up the account's profile, applies or clears its proxy via UseProxyProfile, then pumps the
''' message loop until the page reaches the wanted ready state or a deadline passes.
''' LoginToPinterest builds on NavigateTo to log out, fill the login form and read the username,
''' then writes the cookies back into g_pinterest_profiles and persists them with
''' SavePinterestProfiles. Proxy and cookie changes are made process-wide or per user through
''' wininet and the registry, so a change made for one account stays in effect for every browser
''' until something resets it.
''' </summary>
Module GlobalFunctions

    'External structures and functions (shared among modules)
    <Serializable()> Friend Structure ErrorInfo
        ''' <summary>
        ''' Captures a failure message, its exception and when it happened; marked Serializable so
        ''' BinaryFormatter can write it like the other records here.
        ''' </summary>
        Friend description As String
        Friend ex As Exception
        Friend ts As DateTime
    End Structure
    <Serializable()> Friend Structure PinterestBoard
        Friend boardname As String
        Friend boarddescription As String
        Friend boarduser As String
        Friend boardurl As String
        Friend pins As Integer
        Friend followers As Integer
    End Structure
    ''' <summary>
    ''' Per-account login and proxy record, stored in g_pinterest_profiles under the email used as
    ''' its key. UseProxyProfile routes through a proxy only when proxyip and proxyport are both
    ''' non-empty, and adds credentials to the URL when proxyuser is set. LoginToPinterest
    ''' overwrites cookies after each successful login, and a non-empty username there overrides the
    ''' one read from the page.
    ''' </summary>
    <Serializable()> Friend Structure PinterestProfile
        Friend email As String
        Friend password As String
        Friend proxyip As String
        Friend proxyport As String
        Friend proxyuser As String
        Friend proxypass As String
        Friend cookies As String
        Friend username As String
    End Structure
    ''' <summary>
    ''' Declared Public, unlike most records here, so it can be used outside the assembly.
    ''' </summary>
    <Serializable()> Public Structure PinterestPin
        Public account As String
        Public board As String
        Public title As String
        Public imageurl As String
        Public targeturl As String
        Public description As String
        Public pinurl As String
        Public pinnedat As DateTime
    End Structure
    ''' <summary>
    ''' invited is a reference field, so a New structure leaves it Nothing until a Hashtable is
    ''' assigned. Because the structure is a value type, a copy taken from g_pinterest_invites
    ''' shares that Hashtable but not the scalar fields, so changes to lastrunat or enabled must be
    ''' written back into the list.
    ''' </summary>
    <Serializable()> Public Structure PinterestGroupInvite
        Friend account As String
        Friend board As String
        Friend intervaltype As Integer
        Friend intervalhour As Integer
        Friend intervalvalue As Integer
        Friend maxinvites As Integer
        Friend invited As Hashtable
        Friend lastrunat As DateTime
        Friend enabled As Boolean
    End Structure
    <Serializable()> Friend Structure PinterestSchedule
        Friend account As String
        Friend keywords As String
        Friend follows As Integer
        Friend intervalvalue As Integer
        Friend intervaltype As Integer
        Friend intervalhour As Integer
        Friend unfollow As Boolean
        Friend unfollows As Integer
        Friend lastrunat As DateTime
        Friend enabled As Boolean
    End Structure
    ''' <summary>
    ''' The collections and arrays in this record start as Nothing. When the structure is copied out
    ''' of g_pinterest_autopins they are shared rather than duplicated, while scalar fields such as
    ''' lastpinat are not shared.
    ''' </summary>
    <Serializable()> Friend Structure PinterestAutoPinData
        Friend account As String
        Friend board As String
        Friend frequency As Integer
        Friend images As Hashtable
        Friend imageData As ArrayList
        Friend notitle As Boolean
        Friend originalurls As Boolean
        Friend urls As String()
        Friend pagesnippet As Boolean
        Friend skipfirstparagraph As Boolean
        Friend readmoretext As String
        Friend descriptions As String()
        Friend descfrequency As Integer
        Friend lvis As ArrayList
        Friend imported As Boolean
        Friend removepinned As Boolean
        Friend pinstodate As ArrayList
        Friend lastpinat As DateTime
        Friend enabled As Boolean
    End Structure

    'Global variables
    Friend g_username As String
    Friend g_password As String
    ''' <summary>
    ''' Late-bound, so whatever object is assigned must expose a Text property; LoginToPinterest
    ''' writes to it when the system is overloaded.
    ''' </summary>
    Friend g_status As Object
    Friend g_rand As Random
    Friend g_version As String = "1.133"
    ''' <summary>
    ''' Wait reads the AppSpeed entry from here, and SaveSettings writes the whole table to disk.
    ''' </summary>
    Friend g_settings As New Hashtable                      'Application settings
    Friend g_pinterest_profiles As New Hashtable            'Pinterest profiles
    Friend g_pinterest_schedules As New ArrayList           'Pinterest scheduled activities
    Friend g_pinterest_autopins As New ArrayList            'Pinterest autopin schedules
    Friend g_pinterest_invites As New ArrayList             'Pinterest group leave invitations
    ''' <summary>
    ''' Set by each LoginToPinterest call, so it holds the username of the account that logged in
    ''' most recently.
    ''' </summary>
    Friend g_pusername As String = ""                       'Pinterest username
    Friend g_runquietly As Boolean = False                  'Whether to run quietly
    Friend g_overloaded As Boolean = False                  'Whether the system is using too many resources
    ''' <summary>
    ''' SaveSettings does nothing while this is True, so settings changed during loading are not
    ''' written back.
    ''' </summary>
    Friend g_loading As Boolean = True                      'Whether data is loading

    'Show error message
    Friend Sub ShowError(ByVal msg As String, ByVal ex As Exception)
        ' In quiet mode errors are dropped entirely; nothing is shown or recorded.
        If Not g_runquietly Then
            If (ex Is Nothing) Then
                MessageBox.Show(msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(msg + vbCrLf + vbCrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    'Navigate to url
    Friend Function NavigateTo(ByVal account As String, ByRef wb As WebBrowser, ByVal url As String, ByVal waitseconds As Integer, ByVal interactive As Boolean, Optional ByVal loadimages As Boolean = True) As Boolean
        ' Returns True once the page is ready and False on timeout or on any exception, for
        ' example a Nothing account, which throws on .Length.
        Try
            'Vars
            Dim uri As New Uri(url)
            Dim pinprofile As New PinterestProfile

            'Get pinprofile if an account is specified
            If account.Length > 0 Then
                ' An unknown key returns Nothing, which VB turns into an empty PinterestProfile.
                ' The proxy is then disabled rather than an error being raised.
                pinprofile = g_pinterest_profiles.Item(account)
            End If

            'Default until configured for other behavior
            Dim dm As Date = Now.AddSeconds(waitseconds)
            Dim br As WebBrowserReadyState
            If interactive Then
                br = WebBrowserReadyState.Interactive
            Else
                br = WebBrowserReadyState.Complete
            End If

            'Use proxy profile
            url = UseProxyProfile(pinprofile, url)

            'Navigate
            wb.Navigate(url, "_self", Nothing, "User-Agent: Mozilla/5.0 (Windows NT 6.3; rv:36.0) Gecko/20100101 Firefox/36.0")

            'Poll until loaded
            While wb.ReadyState = WebBrowserReadyState.Complete
                Application.DoEvents()
            End While
            While wb.Document Is Nothing
                Application.DoEvents()
                If Now.Ticks > dm.Ticks Then
                    Return False
                End If
            End While
            While wb.ReadyState <> br
                Application.DoEvents()
                ' In interactive mode a loaded body is enough to stop waiting, even if ReadyState
                ' never reaches Interactive.
                If interactive AndAlso wb.Document IsNot Nothing AndAlso wb.Document.Body IsNot Nothing Then
                    Exit While
                End If
                If Now.Ticks > dm.Ticks Then
                    Return False
                End If
            End While

            'Success
            Return True
        Catch ex As Exception
            'Failed
            Return False
        End Try
    End Function

    'Wait a pre-determined number of seconds
    Friend Sub Wait(ByVal seconds As Single)
        ' Adds 10 minus the AppSpeed setting to the requested delay: Wait(1) with AppSpeed 7 lasts
        ' about 4 seconds, and with AppSpeed 10 exactly 1. DoEvents keeps the UI pumping, so event
        ' handlers can run and re-enter code during the wait.
        Dim dm As Date = Now.AddSeconds(seconds + (10 - g_settings("AppSpeed")))
        While Now.Ticks <= dm.Ticks
            Application.DoEvents()
        End While
    End Sub

    'Random number generator
    Private objRandom As New System.Random(CInt(Date.Now.Ticks Mod Integer.MaxValue))
    Public Function GetRandomNumber(Optional ByVal Low As Integer = 1, Optional ByVal High As Integer = 100) As Integer
        ' Random.Next excludes its upper bound, so adding 1 makes High inclusive. The defaults
        ' give values from 1 through 100.
        Return objRandom.Next(Low, High + 1)
    End Function

    'Disable browser compatability problems
    Public Sub DisableCompatMode()
        ' The registry value is keyed by executable file name only, so it applies to any program
        ' with the same file name.
        Dim ExeName As String = Environment.GetCommandLineArgs(0)
        Dim app As String = System.IO.Path.GetFileName(ExeName)
        ' Opened for writing under HKCU, which needs no elevation; missing parent keys are created
        ' below.
        Dim folder As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION", True)
        If folder Is Nothing Then
            Dim pkey As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Internet Explorer\Main\FeatureControl", True)
            If pkey Is Nothing Then
                ' If the Main key itself is missing, pkey is Nothing here and the next call throws
                ' to the caller.
                pkey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Internet Explorer\Main", True)
                pkey.CreateSubKey("FeatureControl")
                pkey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Internet Explorer\Main\FeatureControl", True)
            End If
            folder = pkey.CreateSubKey("FEATURE_BROWSER_EMULATION")
        End If
        If Not folder Is Nothing Then
            ' Written as a DWORD for this executable. The browser control reads it when it starts,
            ' so this needs to run before any WebBrowser is created.
            folder.SetValue(app, 11001, RegistryValueKind.DWord)
            folder.Close()
        End If
    End Sub

    'Log in to pinterest, if required
    Friend Function LoginToPinterest(ByRef wb As Object, ByVal email As String) As Boolean
        'Vars
        Dim confirmed As Boolean = False
        ' Counts login rounds; more than five rounds that still show the email-login button make
        ' the method return False.
        Dim i As Integer = 0
        Dim clickedlogin As Boolean = False
        Dim steps As Integer
        Dim downloadflags As Integer
        ' The profile is copied out of the table by value, changed on the copy and written back at
        ' the end. An email with no profile gives an empty profile, so the form is filled with
        ' blank credentials.
        Dim pinprofile As PinterestProfile = g_pinterest_profiles.Item(email)

        'Ensure we are logged in
        Try

            'Disable images on wb if necessary
            If TypeOf wb Is WebBrowserEx Then
                ' The current flags are saved so the Finally block can restore them on every exit
                ' path, including the early Returns in the loop; the property is late-bound
                ' because wb is declared Object.
                downloadflags = wb.DownloadControlFlags
                wb.DownloadControlFlags = WebBrowserDownloadControlFlags.SILENT
            End If
            ' confirmed starts False, so the login loop always runs at least once.
            If Not confirmed Then
                steps = 0
                Do
                    ' Checked at the top of each round so an overloaded system stops before any
                    ' navigation.
                    If g_overloaded Then
                        g_status.Text = "System is past allowed resource usage limits."
                        Return False
                    End If

                    'Open main pinterest page to check login
                    If NavigateTo(email, wb, "https://www.pinterest.com/logout/", 20, False) Then
                        Try
                            Dim dm As Date = Now.AddSeconds(20)
                            ' Waits up to 20 seconds for the URL to show either the logout path or
                            ' the logged_out flag.
                            While wb.Document.Url.ToString.IndexOf("/logout") <= 0 And wb.Document.Url.ToString.IndexOf("logged_out=true") <= 0 And Now < dm
                                Application.DoEvents()
                            End While
                            Wait(1)
                            ' Clearing document cookies here and again after the login page loads
                            ' keeps a previous account's session from carrying over.
                            wb.Document.Cookie = ""
                            If NavigateTo(email, wb, "https://www.pinterest.com/login/", 20, False) Then
                                While wb.Document.Url.ToString.IndexOf("/login") <= 0
                                    Application.DoEvents()
                                    ' Landing on the site root instead of the login page restarts
                                    ' the round through Continue Do, without incrementing i.
                                    If wb.Document.Url.ToString = "https://www.pinterest.com/" Then
                                        Continue Do
                                    End If
                                End While
                                wb.Document.Cookie = ""
                                ' Fields are matched by their name attribute; if neither name is
                                ' present, nothing is filled and the round goes on without
                                ' credentials.
                                For Each inp As HtmlElement In wb.Document.GetElementsByTagName("input")
                                    If inp.Name = "username_or_email" Then
                                        inp.SetAttribute("value", pinprofile.email)
                                        steps += 1
                                    ElseIf inp.Name = "password" Then
                                        inp.SetAttribute("value", pinprofile.password)
                                        steps += 1
                                    End If
                                Next
                                For Each btn As HtmlElement In wb.Document.GetElementsByTagName("button")
                                    ' The button is matched by its trimmed, lower-cased text.
                                    ' Focus and mousedown are fired before click so page scripts
                                    ' listening to those events run as they would for a real
                                    ' click.
                                    If btn.InnerText.Trim.ToLower = "log in" Then
                                        btn.RaiseEvent("onfocus")
                                        Application.DoEvents()
                                        btn.RaiseEvent("onmousedown")
                                        Application.DoEvents()
                                        btn.InvokeMember("click")
                                        Wait(1)
                                        dm = Now.AddSeconds(20)
                                        ' Waits up to 20 seconds for the button's text to
                                        ' disappear, taken as a sign that the page has moved on,
                                        ' then for the new page to finish loading.
                                        While btn.InnerText IsNot Nothing And Now < dm
                                            Application.DoEvents()
                                        End While
                                        steps += 1
                                        Wait(3)
                                        While wb.ReadyState <> WebBrowserReadyState.Complete
                                            Application.DoEvents()
                                        End While
                                        Exit For
                                    End If
                                Next
                                ' Login counts as confirmed if the body contains the email or the
                                ' serialized user object that the username lookup below also
                                ' depends on.
                                If wb.Document.Body.InnerHtml.IndexOf(email) > -1 Or wb.Document.Body.InnerHTML.IndexOf("{""data"": {""type"": ""user"", ""id"": """) > -1 Then
                                    confirmed = True
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    Wait(3)
                    clickedlogin = False
                    ' After each round, a button whose class contains emailLogin means the login
                    ' form is still showing. Its absence ends the loop whether or not confirmed
                    ' was set.
                    For Each btn As HtmlElement In wb.Document.Body.GetElementsByTagName("button")
                        If btn.GetAttribute("className") IsNot Nothing AndAlso btn.GetAttribute("className").IndexOf("emailLogin") > -1 Then
                            clickedlogin = True
                        End If
                    Next
                    If Not clickedlogin Then
                        Exit Do
                    End If
                    ' For example, six rounds that all still show that button return False, and
                    ' the Finally block still restores the download flags.
                    i += 1
                    If i > 5 Then
                        Return False
                    End If
                Loop
            End If

            'Confirm if username has loaded
            Dim findusername As String = "{""data"": {""type"": ""user"", ""id"": """
            ' The username is taken from the first username key after the user object, up to the
            ' next double quote. For example, a page containing "username": "abc" yields abc.
            Dim findmetadata As String = "{""username"": """
            Dim pos As Integer = wb.Document.Body.InnerHTML.IndexOf(findusername)
            If pos > -1 Then
                pos += findusername.Length
                Dim metapos As Integer = wb.Document.Body.InnerHTML.IndexOf(findmetadata, pos)
                If metapos > -1 Then
                    pos = metapos + findmetadata.Length
                    ' If no closing quote follows, endpos is -1 and Substring throws; the Catch
                    ' turns that into a False return.
                    Dim endpos As Integer = wb.Document.Body.InnerHTML.IndexOf(""""c, pos)
                    g_pusername = wb.Document.Body.InnerHTML.Substring(pos, endpos - pos)
                End If
            End If

            'Success
            If pinprofile.username <> "" Then g_pusername = pinprofile.username
            pinprofile.cookies = wb.Document.Cookie
            ' pinprofile is a copy, so assigning it back is what makes the new cookies visible to
            ' other code; SavePinterestProfiles then writes every profile to disk.
            g_pinterest_profiles(email) = pinprofile
            SavePinterestProfiles()
            Return True

        Catch ex As Exception
            'Failed
            Return False
        Finally
            'Enable images on wb if necessary, whichever way the login ends
            If TypeOf wb Is WebBrowserEx Then
                wb.DownloadControlFlags = downloadflags
            End If
        End Try
    End Function

    'Inject javascript code to fix IE memory leaks
    Friend Sub InjectCleanupScripts(ByRef wb As WebBrowser)
        ' Adds three scripts to the head in this order: a recursive function that nulls
        ' function-valued attributes on a node and its descendants, the jQuery library by URL, and
        ' ie_removechild, which purges the element with id removeThisDivNow, unbinds its jQuery
        ' handlers and removes it. ie_removechild needs both earlier scripts and an element with
        ' that id, and the jQuery script loads asynchronously, so it only works once that load has
        ' finished.
        Dim elm As HtmlElement = wb.Document.CreateElement("script")
        elm.InnerHtml = "function ie_purge(d){var a = d.attributes, i, l, n;if (a) {for (i = a.length - 1; i >= 0 ; i -= 1) {n = a[i].name;if (typeof d[n] === 'function') {d[n] = null;}}}a = d.childNodes;if (a) {l = a.length;for (i = 0; i < l; i += 1) {ie_purge(d.childNodes[i]);}}}"
        wb.Document.GetElementsByTagName("head")(0).AppendChild(elm)
        elm = wb.Document.CreateElement("script")
        elm.SetAttribute("src", "https://ajax.googleapis.com/ajax/libs/jquery/1.11.3/jquery.min.js")
        wb.Document.GetElementsByTagName("head")(0).AppendChild(elm)
        elm = wb.Document.CreateElement("script")
        elm.InnerHtml = "function ie_removechild(){var el=document.getElementById('removeThisDivNow');ie_purge(el);$('#removeThisDivNow').off();el.parentNode.removeChild(el);}"
        wb.Document.GetElementsByTagName("head")(0).AppendChild(elm)
    End Sub

    'Inject jquery link
    Friend Sub InjectJQuery(ByRef wb As WebBrowser)
        ' Adds only the jQuery script tag; each call appends another tag.
        Dim elm As HtmlElement = wb.Document.CreateElement("script")
        elm.SetAttribute("src", "https://ajax.googleapis.com/ajax/libs/jquery/1.11.3/jquery.min.js")
        wb.Document.GetElementsByTagName("head")(0).AppendChild(elm)
    End Sub

    'Conserve memory
    Friend Declare Function SetProcessWorkingSetSize Lib "KERNEL32.DLL" (ByVal pProcess As IntPtr, ByVal dwMinimumWorkingSetSize As Integer, ByVal dwMaximumWorkingSetSize As Integer) As Boolean
    Friend Declare Function GetCurrentProcess Lib "KERNEL32.DLL" () As IntPtr
    Friend Sub ConserveMemory()
        ' Passing -1 for both sizes asks Windows to trim the working set, moving pages out of
        ' physical memory, and GC.Collect then frees unreachable managed objects. Neither call
        ' changes how much memory the process has committed.
        Dim pHandle As IntPtr = GetCurrentProcess()
        SetProcessWorkingSetSize(pHandle, -1, -1)
        GC.Collect()
    End Sub

    'Save settings
    Friend Sub SaveSettings()
        ' FileMode.Create replaces any existing settings file, and every value stored in
        ' g_settings must be serializable or Serialize throws into the error dialog.
        Dim formatter As New BinaryFormatter
        If Not g_loading Then
            Try
                Dim fs As New System.IO.FileStream(Application.LocalUserAppDataPath & "\settings.dat", IO.FileMode.Create)
                formatter.Serialize(fs, g_settings)
                fs.Close()
            Catch ex As Exception
                ShowError("There was a problem saving the settings.", ex)
            End Try
        End If
    End Sub

    'WinInternetAPI necessary objects
    Friend Structure Struct_INTERNET_PROXY_INFO
        ''' <summary>
        ''' Marshalled by field position into the wininet proxy info layout, so the order of these
        ''' three fields must stay as it is.
        ''' </summary>
        Public dwAccessType As Integer
        Public proxy As IntPtr
        Public proxyBypass As IntPtr
    End Structure
    <DllImport("wininet.dll", EntryPoint:="InternetSetCookie", CharSet:=CharSet.Auto, SetLastError:=True)>
    Friend Function InternetSetCookie(ByVal lpszUrl As String, ByVal lpszCookieName As String, ByVal lpszCookieData As String) As Boolean
    End Function
    <DllImport("wininet.dll", EntryPoint:="InternetGetCookie", CharSet:=CharSet.Auto, SetLastError:=True)>
    Friend Function InternetGetCookie(ByVal lpszUrl As String, ByVal lpszCookieName As String, ByVal lpszCookieData As String, ByRef lpdwSize As Integer) As Boolean
    End Function
    <DllImport("wininet.dll", EntryPoint:="InternetSetOption", SetLastError:=True)>
    Friend Function InternetSetOption(ByVal hInternet As IntPtr, ByVal dwOption As Integer, ByVal lpBuffer As IntPtr, ByVal lpdwBufferLength As Integer) As Boolean
    End Function
    ''' <summary>
    ''' Same entry point as InternetSetOption, but the buffer is passed ByRef so a single integer
    ''' can be handed over by address, as DisablePersistentCookies does.
    ''' </summary>
    <DllImport("wininet.dll", EntryPoint:="InternetSetOption", SetLastError:=True)>
    Friend Function InternetSetOption2(ByVal hInternet As IntPtr, ByVal dwOption As Integer, ByRef lpBuffer As IntPtr, ByVal lpdwBufferLength As Integer) As Boolean
    End Function

    'Set Proxy
    Friend Sub UseProxy(ByVal strProxy As String)
        ' Clears the registry proxy flag, then sets a proxy for the whole process through wininet.
        ' strProxy is host:port as built by UseProxyProfile, and local addresses bypass the proxy.
        DisableProxy()
        Dim proxyinfo As New Struct_INTERNET_PROXY_INFO
        proxyinfo.dwAccessType = 3
        proxyinfo.proxy = Marshal.StringToHGlobalAnsi(strProxy)
        proxyinfo.proxyBypass = Marshal.StringToHGlobalAnsi("local")
        Dim intptrStruct As IntPtr = Marshal.AllocCoTaskMem(Marshal.SizeOf(proxyinfo))
        Marshal.StructureToPtr(proxyinfo, intptrStruct, True)
        ' IntPtr.Zero applies the option globally rather than to one wininet handle.
        InternetSetOption(IntPtr.Zero, 38, intptrStruct, Marshal.SizeOf(proxyinfo))
        ' Each block is freed with the call that matches its allocator, right after
        ' InternetSetOption, so they only need to live for the length of that call.
        Marshal.FreeHGlobal(proxyinfo.proxy)
        Marshal.FreeHGlobal(proxyinfo.proxyBypass)
        Marshal.FreeCoTaskMem(intptrStruct)
    End Sub

    'Disable proxy
    Friend Sub DisableProxy()
        Dim regKey As Microsoft.Win32.RegistryKey
        ' Turns off the current user's registry proxy setting, which other programs using the
        ' per-user settings also read. If the key cannot be opened, regKey is Nothing and SetValue
        ' throws.
        regKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings", True)
        regKey.SetValue("ProxyEnable", 0)
        regKey.Close()
    End Sub

    'Use proxy profile
    Friend Function UseProxyProfile(ByVal pinprofile As PinterestProfile, ByVal url As String) As String
        ' A proxy is used only when both the IP and the port are non-empty. Otherwise the proxy is
        ' disabled, so navigating with an account that has no proxy undoes the previous account's
        ' proxy.
        If pinprofile.proxyport IsNot Nothing AndAlso pinprofile.proxyport.Length > 0 AndAlso pinprofile.proxyip IsNot Nothing AndAlso pinprofile.proxyip.Length > 0 Then
            UseProxy(pinprofile.proxyip.Trim() + ":" + pinprofile.proxyport.Trim())
            If pinprofile.proxyuser IsNot Nothing AndAlso pinprofile.proxyuser.Length > 0 Then
                If url.StartsWith("https://") Then
                    url = url.Substring(0, 8) + pinprofile.proxyuser + ":" + pinprofile.proxypass + "@" + url.Substring(8)
                Else
                    url = url.Substring(0, 7) + pinprofile.proxyuser + ":" + pinprofile.proxypass + "@" + url.Substring(7)
                End If
            End If
        Else
            DisableProxy()
        End If
        Return url
    End Function

    'Save pinterest profile data
    Friend Sub SavePinterestProfiles()
        ' After a successful write, the backup is replaced with a copy of the new file, so it
        ' matches the last good save. If serialization throws, the previous backup is left
        ' untouched.
        Dim formatter As New BinaryFormatter
        Try
            Dim fs As New System.IO.FileStream(Application.LocalUserAppDataPath & "\pinterest_profiles.dat", IO.FileMode.Create)
            formatter.Serialize(fs, g_pinterest_profiles)
            fs.Close()
            If System.IO.File.Exists(Application.LocalUserAppDataPath & "\pinterest_profiles_bak.dat") Then
                System.IO.File.Delete(Application.LocalUserAppDataPath & "\pinterest_profiles_bak.dat")
            End If
            System.IO.File.Copy(Application.LocalUserAppDataPath & "\pinterest_profiles.dat", Application.LocalUserAppDataPath & "\pinterest_profiles_bak.dat")
        Catch ex As Exception
            ShowError("There was a problem saving the Pinterest profiles.", ex)
        End Try
    End Sub

    'Get pinterest cookies
    Friend Function GetPinterestCookies() As String
        ' Two-call pattern: the first call, with an empty buffer, fails and reports the needed
        ' size in cookiesize. A space-filled string of that size is then passed as the buffer, and
        ' the result is returned untrimmed.
        Dim cookie As String = ""
        Dim cookiesize As Integer
        If Not InternetGetCookie("https://pinterest.com/", Nothing, cookie, cookiesize) Then
            cookie = New [String](" "c, cookiesize)
            InternetGetCookie("https://pinterest.com/", Nothing, cookie, cookiesize)
        End If
        Return cookie
    End Function

    'Change cookie folder
    Friend Sub ChangeCookieFolder(ByVal account As String)
        ' Points the current user's Cookies shell folder at a subfolder named after account, used
        ' as given in the path. This is a per-user registry change, not a per-process one, so it
        ' also affects other programs that read this folder.
        Dim regKey As Microsoft.Win32.RegistryKey
        regKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\User Shell Folders", True)
        regKey.SetValue("Cookies", Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Microsoft\Windows\INetCookies\" & account)
        regKey.Close()
    End Sub

    'Add cookies to pinterest WebBrowser control
    Friend Sub AddPinterestCookies(ByRef wb As WebBrowser, ByVal cookies As String)
        ' Defines createCookie, which sets a cookie with a one-year expiry (365*24*60*60*1000 ms),
        ' clearCookie, which expires a cookie on the current domain and root path, and
        ' clearAllCookies, which splits document.cookie on semicolons and clears each name. Only
        ' clearAllCookies is invoked, and it also shows an alert listing the cookies that remain.
        Dim elm As HtmlElement
        elm = wb.Document.CreateElement("script")
        elm.InnerHtml = "function createCookie(name, value, domain, path){var date = new Date();date.setTime(date.getTime()+(365*24*60*60*1000));var domain = domain || document.domain;var path = path || '/';document.cookie = name + '=' + value + '; expires=' + date.toGMTString() + '; domain=' + domain + '; path=' + path;};"
        elm.InnerHtml += vbCrLf + "function clearCookie(name, domain, path){var domain = domain || document.domain;var path = path || '/';document.cookie = name + '=; expires=' + +new Date + '; domain=' + domain + '; path=' + path;};"
        elm.InnerHtml += vbCrLf + "function clearAllCookies(){var cookies = document.cookie.split(';');for (var i = 0; i < cookies.length; i++){clearCookie(cookies[i].split('=')[0])};alert('AFTER:' + document.cookie);}"
        wb.Document.GetElementsByTagName("head")(0).AppendChild(elm)
        wb.Document.InvokeScript("clearAllCookies")
    End Sub

    'Fix IE persistant cookie save
    Friend Sub DisablePersistentCookies()
        ' Sets wininet option 81 to 3 for the whole process, passing the integer by reference with
        ' its 4-byte size through InternetSetOption2.
        Dim iOption As Integer = 81
        Dim iVal As Integer = 3
        InternetSetOption2(IntPtr.Zero, iOption, iVal, 4)
    End Sub

End Module
