''' <summary>
''' Tests self-update: a copy with auto-update on checks the sm version, runs SMUpdate, which
''' downloads the smu file over the exe and restarts it with /nologin; SMUpdate started through the
''' start script does the same directly. Each instance works in its own copied build directory,
''' which Dispose removes after killing every process whose command line mentions it.
''' </summary>
Public Class UpdateTests
    Implements IDisposable
    Private ReadOnly m_server As StandInWeb.Server = StartServer()
    Private ReadOnly m_dir As String = CopyBuild()
    Private ReadOnly m_built As String = Path.Combine(Root, "build", "SocialMultiplier.exe")

    Public Sub New()
        SyncLock m_server
            ' The smu download serves the freshly built exe, so a finished update makes the copy
            ' byte-identical to it.
            m_server.Tools("smu").File = m_built
        End SyncLock
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kill can throw when a process has already ended; that is ignored so cleanup goes on.
        For Each id As Integer In ProcessesWith(m_dir)
            Try
                Diagnostics.Process.GetProcessById(id).Kill()
            Catch ex As Exception
            End Try
        Next
        m_server.Stop()
        Directory.Delete(m_dir, True)
    End Sub

    Private Function Visited(ByVal url As String) As Boolean
        SyncLock m_server
            ' Visits records each request as method and URL.
            Return m_server.Visits.Contains("GET " & url)
        End SyncLock
    End Function

    ''' <summary>Waits until the program runs again from exe with /nologin, as SMUpdate starts it.</summary>
    Private Shared Function Restarted(ByVal exe As String, ByVal seconds As Integer) As Boolean
        Return Threading.SpinWait.SpinUntil(Function() ProcessesWith(exe & " /nologin ").Count > 0, seconds * 1000)
    End Function

    <Fact>
    Public Sub AutoUpdateRunsSMUpdateWhichReplacesAndRestartsTheProgram()
        Dim exe As String = Path.Combine(m_dir, "SocialMultiplier.exe")
        File.AppendAllText(exe, "old build") ' still runs; the update gives back the file as built
        Dim data As String = ProgramDataPath(Path.Combine(m_dir, "data"))
        Directory.CreateDirectory(data)
        Using fs As New FileStream(Path.Combine(data, "settings.dat"), FileMode.Create)
            ' Auto-update on, with CPU and memory limits at 100 so resource checks do not hold the
            ' timers.
            Call New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Serialize(fs, New Hashtable From {{"AppSpeed", 10}, {"max_cpu", 100}, {"max_mem", 100}, {"auto-update", True}})
        End Using
        SyncLock m_server
            ' The version the server reports for sm when the program checks.
            m_server.Tools("sm").Version = "1.134"
        End SyncLock
        StartProgram(exe, "", Path.Combine(m_dir, "data"))
        Assert.True(Restarted(exe, 110)) ' the schedule timer first ticks after 60 seconds
        Assert.True(Visited("http://updates.example/tool_versions.php?tool=sm"))
        ' The appended text is gone: the exe now matches the build exactly.
        Assert.Equal(File.ReadAllBytes(m_built), File.ReadAllBytes(exe))
    End Sub

    <Fact>
    Public Sub SMUpdateStartedAsTheReadmeSaysDownloadsOverTheGivenFileAndStartsIt()
        Dim target As String = Path.Combine(m_dir, "SocialMultiplier.exe")
        File.WriteAllText(target, "old")
        SyncLock m_server
            m_server.Tools("smu").NoLength = True ' the length is not known until the download ends
        End SyncLock
        ' Runs the start script through bash, passing the data home and the server's port in the
        ' environment.
        Dim psi As New ProcessStartInfo("bash", """" & Path.Combine(Root, "stubs", "start.sh") & """ SMUpdate """ & target & """") With {.UseShellExecute = False}
        psi.EnvironmentVariables("XDG_DATA_HOME") = Path.Combine(m_dir, "data")
        psi.EnvironmentVariables("STANDIN_PORT") = m_server.Port.ToString
        Dim start As Process = Process.Start(psi)
        Assert.True(Restarted(target, 60))
        Assert.True(Visited("http://updates.example/tool_location.php?tool=smu"))
        Assert.Equal(File.ReadAllBytes(m_built), File.ReadAllBytes(target))
        ' The start script (and so xvfb-run's display) stays until the restarted program has ended too.
        Assert.True(Threading.SpinWait.SpinUntil(Function() ProcessesWith("SMUpdate.exe " & target).Count = 0, 30000))
        Assert.False(start.WaitForExit(3000))
        ' Killing the restarted program lets the start script end, which must follow within 10
        ' seconds.
        For Each id As Integer In ProcessesWith(target & " /nologin ")
            Process.GetProcessById(id).Kill()
        Next
        Assert.True(start.WaitForExit(10000))
    End Sub
End Class
