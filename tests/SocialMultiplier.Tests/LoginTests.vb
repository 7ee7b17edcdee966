''' <summary>
''' Checks the Login button against the StandInWeb server: a correct password logs in, updates the
''' status bar and stores non-empty cookies on the profile, while a wrong one reports failure.
''' </summary>
Public Class LoginTests
    Implements IDisposable
    Private ReadOnly m_server As StandInWeb.Server = StartServer()

    Public Sub Dispose() Implements IDisposable.Dispose
        m_server.Stop()
    End Sub

    <Fact>
    Public Sub LoginButtonLogsInAndKeepsTheSessionCookies()
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 Dim p As New PinterestProfile With {.email = "tester@example.com", .password = "secret", .username = "tester"}
                 g_pinterest_profiles.Add(p.email, p)
                 f.cboPinterestProfile.Items.Add(p.email)
                 f.cboPinterestProfile.SelectedIndex = 0
                 f.btnPinterestLogin.PerformClick()
                 Assert.Equal("Logged into Pinterest as tester@example.com", f.status.Text)
                 Assert.NotEqual("", CType(g_pinterest_profiles(p.email), PinterestProfile).cookies)
                 f.Close()
                 ' A fresh window with a wrong-password profile must fail, and the server's Logins
                 ' list still names only tester, so a failed attempt is not recorded as a login.
                 f = StartMainForm()
                 AddProfile(f, "alice@example.com", "wrong", "alice")
                 f.btnPinterestLogin.PerformClick()
                 Assert.Equal("Failed to login to Pinterest!", f.status.Text)
                 Assert.Equal(New String() {"tester"}, m_server.Logins.ToArray)
                 f.Close()
             End Sub)
    End Sub
End Class
