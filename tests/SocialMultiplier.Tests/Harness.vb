' Test harness: every form lives on one UI thread; dialogs are answered as a user would answer them.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Harness
    Private m_host As Form
    Public Root As String = FindRoot()

    Private Function FindRoot() As String
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        While Not File.Exists(Path.Combine(dir, "stubs", "standin-data.txt"))
            dir = Path.GetDirectoryName(dir.TrimEnd("/"c))
        End While
        Return dir
    End Function

    ''' <summary>Starts the stand-in web server on a free port and points this process and its children at it.</summary>
    Public Function StartServer() As StandInWeb.Server
        Dim server As StandInWeb.Server = StandInWeb.Server.Start(0, Path.Combine(Root, "stubs", "standin-data.txt"))
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & server.Port)
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & server.Port)
        Return server
    End Function

    ''' <summary>Runs action on the one UI thread that all the tests' forms live on.</summary>
    Public Sub OnUI(ByVal action As Action)
        If m_host Is Nothing Then
            Dim ready As New Threading.ManualResetEvent(False)
            Dim t As New Threading.Thread(Sub()
                                              m_host = New Form
                                              Dim handle As IntPtr = m_host.Handle
                                              ready.Set()
                                              Application.Run()
                                          End Sub)
            t.SetApartmentState(Threading.ApartmentState.STA)
            t.IsBackground = True
            t.Start()
            ready.WaitOne()
        End If
        Dim failure As Exception = Nothing
        m_host.Invoke(Sub()
                          Try
                              action()
                          Catch ex As Exception
                              failure = ex
                          End Try
                      End Sub)
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>When an open form fits, runs act on it once (a modal dialog is answered this way).</summary>
    Public Sub WhenShown(ByVal fits As Func(Of Form, Boolean), ByVal act As Action(Of Form))
        Dim tim As New Timer With {.Interval = 100}
        AddHandler tim.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                     If f.Visible AndAlso fits(f) Then
                                         tim.Stop()
                                         act(f)
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tim.Start()
    End Sub

    Public Sub WhenShown(Of T As Form)(ByVal act As Action(Of T))
        WhenShown(Function(f) TypeOf f Is T, Sub(f) act(CType(f, T)))
    End Sub

    ''' <summary>Answers the next message box with the given button.</summary>
    Public Sub AnswerMessageBox(ByVal answer As DialogResult)
        WhenShown(Function(f) f.GetType.Name = "MessageBoxForm", Sub(f) f.DialogResult = answer)
    End Sub

    ''' <summary>Resets the globals as a new process has them; with wipe, empties the data folder too.</summary>
    Public Sub ResetData(ByVal wipe As Boolean)
        If wipe Then
            For Each f As String In Directory.GetFiles(Application.LocalUserAppDataPath)
                File.Delete(f)
            Next
        End If
        g_settings = New Hashtable
        g_pinterest_profiles = New Hashtable
        g_pinterest_schedules = New ArrayList
        g_pinterest_autopins = New ArrayList
        g_pinterest_invites = New ArrayList
        g_loading = True
        g_runquietly = True
        g_overloaded = False
    End Sub

    ''' <summary>Starts the main window as the program does, with its timers held still.</summary>
    Public Function StartMainForm(Optional ByVal wipe As Boolean = True) As MainForm
        ResetData(wipe)
        Dim f As New MainForm
        f.Show()
        f.timSchedules.Enabled = False
        f.timPinSchedule.Enabled = False
        f.timInvites.Enabled = False
        f.timAutoRun.Enabled = False
        Return f
    End Function
End Module

''' <summary>Helpers for the auto-pin, bulk, settings, update and support tests.</summary>
Public Module JobHarness
    ''' <summary>Adds the stand-in's tester account as the program keeps it and selects it.</summary>
    Public Function AddTester(ByVal f As MainForm) As String
        AddProfile(f, "tester@example.com", "secret", "tester")
        Return "tester@example.com"
    End Function

    ''' <summary>Lets the UI thread run (timers, page loads) until done() or the timeout.</summary>
    Public Function PumpUntil(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 90) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        While Not done() AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return done()
    End Function

    ''' <summary>Copies build/ to a new temp folder, so a run there cannot overwrite the real build.</summary>
    Public Function CopyBuild() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "smbuild-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        For Each f As String In Directory.GetFiles(Path.Combine(Root, "build"))
            File.Copy(f, Path.Combine(dir, Path.GetFileName(f)))
        Next
        Return dir
    End Function

    ''' <summary>Starts a program under mono with this process's environment (stubs/env.sh, http_proxy) and dataHome.</summary>
    Public Function StartProgram(ByVal exe As String, ByVal args As String, ByVal dataHome As String) As Diagnostics.Process
        Dim psi As New Diagnostics.ProcessStartInfo("mono", """" & exe & """ " & args) With {.UseShellExecute = False}
        psi.EnvironmentVariables("XDG_DATA_HOME") = dataHome
        Return Diagnostics.Process.Start(psi)
    End Function

    ''' <summary>Closes the windows a test left open, so the next test's WhenShown cannot act on them.</summary>
    Public Sub CloseAll()
        OnUI(Sub()
                 For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible).ToList
                     f.Close()
                 Next
             End Sub)
    End Sub

    ''' <summary>A control and all the controls inside it.</summary>
    Public Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return {c}.Concat(c.Controls.Cast(Of Control).SelectMany(Function(x) AllControls(x)))
    End Function

    ''' <summary>The ids of running processes whose command line holds text.</summary>
    Public Function ProcessesWith(ByVal text As String) As List(Of Integer)
        Dim ids As New List(Of Integer)
        For Each d As String In Directory.GetDirectories("/proc")
            Dim id As Integer
            If Not Integer.TryParse(Path.GetFileName(d), id) OrElse id = Diagnostics.Process.GetCurrentProcess.Id Then Continue For
            Try
                If File.ReadAllText(Path.Combine(d, "cmdline")).Replace(ChrW(0), " ").Contains(text) Then ids.Add(id)
            Catch ex As Exception
            End Try
        Next
        Return ids
    End Function
End Module

' Helpers: profiles, message box text, and the program started as its own process.
Public Module ProfileAndProcessHarness
    ''' <summary>Adds a profile as the New Profile dialog leaves it, saved and selected.</summary>
    Public Sub AddProfile(ByVal f As MainForm, ByVal email As String, ByVal password As String, ByVal username As String)
        g_pinterest_profiles(email) = New PinterestProfile With {.email = email, .password = password, .username = username}
        SavePinterestProfiles()
        f.cboPinterestProfile.Items.Add(email)
        f.cboPinterestProfile.SelectedItem = email
    End Sub

    ''' <summary>The message of one of Mono's message box forms.</summary>
    Public Function MessageBoxText(ByVal box As Form) As String
        Return CStr(box.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
    End Function

    ''' <summary>Where SocialMultiplier.exe, started with XDG_DATA_HOME = home, keeps its data (its Application.LocalUserAppDataPath).</summary>
    Public Function ProgramDataPath(ByVal home As String) As String
        Dim a As Reflection.Assembly = GetType(MainForm).Assembly
        Dim company = CType(Attribute.GetCustomAttribute(a, GetType(Reflection.AssemblyCompanyAttribute)), Reflection.AssemblyCompanyAttribute).Company
        Dim product = CType(Attribute.GetCustomAttribute(a, GetType(Reflection.AssemblyProductAttribute)), Reflection.AssemblyProductAttribute).Product
        Dim info = CType(Attribute.GetCustomAttribute(a, GetType(Reflection.AssemblyInformationalVersionAttribute)), Reflection.AssemblyInformationalVersionAttribute)
        Return Path.Combine(home, company, product, If(info Is Nothing, a.GetName.Version.ToString, info.InformationalVersion))
    End Function

    ''' <summary>Starts build/SocialMultiplier.exe pointed at the stand-ins, with this process's data files copied to its data folder where it has none yet.</summary>
    Public Function StartProgramWithData(ByVal args As String, ByVal home As String) As Process
        Directory.CreateDirectory(ProgramDataPath(home))
        For Each f As String In Directory.GetFiles(Application.LocalUserAppDataPath, "*.dat")
            If Not File.Exists(Path.Combine(ProgramDataPath(home), Path.GetFileName(f))) Then File.Copy(f, Path.Combine(ProgramDataPath(home), Path.GetFileName(f)))
        Next
        Return StartProgram(Path.Combine(Root, "build", "SocialMultiplier.exe"), args, home)
    End Function

End Module
