''' <summary>
''' Exercises Pinterest profile management through the main window: a new-profile dialog that
''' refuses mismatched passwords, renaming a profile in place, and deleting one together with its
''' schedules. The form is closed and reopened with wipe:=False between steps, so each check after a
''' restart reads what the program saved, not what it held in memory. Dialog handlers are registered
''' with WhenShown before the button that opens the dialog is clicked.
''' </summary>
Public Class ProfileTests
    Implements IDisposable
    Private ReadOnly m_server As StandInWeb.Server = StartServer()

    Public Sub Dispose() Implements IDisposable.Dispose
        m_server.Stop()
    End Sub

    <Fact>
    Public Sub ProfilesAreAddedEditedAndDeletedWithTheirSchedulesAndKeptAcrossARestart()
        OnUI(Sub()
                 Dim f As MainForm = StartMainForm()
                 Dim shown As String = Nothing
                 WhenShown(Of NewPinterestProfile)(Sub(d)
                                                       d.txtEmail.Text = "tester@example.com"
                                                       d.txtPassword.Text = "secret"
                                                       d.txtPassword2.Text = "other"
                                                       d.txtUsername.Text = "tester"
                                                       ' Message boxes are shown only around the first OK;
                                                       ' the nested handler records the box's text and
                                                       ' closes it, so the mismatch warning can be checked
                                                       ' once the dialog is done.
                                                       g_runquietly = False
                                                       WhenShown(Function(m) m.GetType.Name = "MessageBoxForm", Sub(m)
                                                                                                                  shown = MessageBoxText(m)
                                                                                                                  m.DialogResult = DialogResult.OK
                                                                                                              End Sub)
                                                       d.btnOK.PerformClick()
                                                       g_runquietly = True
                                                       ' The mismatch left the dialog open and added no
                                                       ' profile, so the same dialog is corrected and
                                                       ' submitted again.
                                                       Assert.Equal(0, g_pinterest_profiles.Count)
                                                       d.txtPassword2.Text = "secret"
                                                       d.btnOK.PerformClick()
                                                   End Sub)
                 f.btnPinterestNewProfile.PerformClick()
                 Assert.Contains("The two passwords do not match.", shown)
                 Assert.Equal("tester@example.com", f.cboPinterestProfile.Text)
                 ' Only email and username change; the password is left as loaded, and the restart
                 ' below checks that it is still secret.
                 WhenShown(Of NewPinterestProfile)(Sub(d)
                                                       d.txtEmail.Text = "renamed@example.com"
                                                       d.txtUsername.Text = "tester2"
                                                       d.btnOK.PerformClick()
                                                   End Sub)
                 f.btnPinterestEditProfile.PerformClick()
                 ' The new email replaces the old key in both the profile table and the combo box
                 ' rather than adding a second entry.
                 Assert.Equal({"renamed@example.com"}, g_pinterest_profiles.Keys.Cast(Of String).ToArray)
                 Assert.Equal({"renamed@example.com"}, f.cboPinterestProfile.Items.Cast(Of String).ToArray)
                 Assert.Equal("renamed@example.com", f.cboPinterestProfile.Text)
                 AddProfile(f, "heavy@example.com", "secret", "heavy")
                 ' One schedule per account, so the later delete can show that only the deleted
                 ' profile's schedule goes.
                 g_pinterest_schedules.Add(New PinterestSchedule With {.account = "renamed@example.com", .keywords = "garden"})
                 g_pinterest_schedules.Add(New PinterestSchedule With {.account = "heavy@example.com", .keywords = "recipes"})
                 f.SavePinterestSchedules()
                 f.Close()

                 f = StartMainForm(wipe:=False)
                 Assert.Equal("tester2", CType(g_pinterest_profiles("renamed@example.com"), PinterestProfile).username)
                 Assert.Equal("secret", CType(g_pinterest_profiles("renamed@example.com"), PinterestProfile).password)
                 f.cboPinterestProfile.SelectedItem = "renamed@example.com"
                 AnswerMessageBox(DialogResult.Yes)
                 f.btnProfileDelete.PerformClick()
                 f.Close()

                 ' After another restart only heavy's profile and schedule remain, so deleting a
                 ' profile also dropped its schedule from the saved data.
                 f = StartMainForm(wipe:=False)
                 Assert.Equal(New String() {"heavy@example.com"}, f.cboPinterestProfile.Items.Cast(Of String).ToArray)
                 Assert.Equal(New String() {"heavy@example.com"}, g_pinterest_schedules.Cast(Of PinterestSchedule).Select(Function(s) s.account).ToArray)
                 f.Close()
             End Sub)
    End Sub
End Class
