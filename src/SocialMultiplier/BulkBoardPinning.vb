Public Class BulkBoardPinning
    ''' <summary>
    ''' Set by any keypress in the board box and never reset here; once true, switching to an
    ''' account with no saved boards keeps the typed text instead of clearing it.
    ''' </summary>
    Private m_boards_changed As Boolean = False

    Private Sub btnPostPins_Click(sender As Object, e As EventArgs) Handles btnPostPins.Click
        ' Each failed check appends its message with no separator, so every problem shows in one
        ' box and any message stops the post.
        Dim error_text As String = ""

        If cboAccount.SelectedIndex = -1 Then error_text &= "[*] You must select an account to pin to."
        If txtBoard.Text.Trim().Length = 0 Then error_text &= "[*] You must specify which boards to post to."
        If txtImageURL.Text.Trim().Length = 0 Then error_text &= "[*] The image URL is required."
        If txtTargetURL.Text.Trim().Length = 0 Then error_text &= "[*] The target URL is required."
        If txtDescription.Text.Trim().Length = 0 Then error_text &= "[*] The pin description is required."

        If error_text.Length > 0 Then
            MessageBox.Show(error_text, "Errors Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' Board lists are saved per account under "bulk_boards_" plus the account name, while the
        ' wait time shares one key for all accounts.
        If GlobalFunctions.g_settings.ContainsKey("bulk_boards_" & cboAccount.Text) Then
            GlobalFunctions.g_settings("bulk_boards_" & cboAccount.Text) = txtBoard.Text.Trim()
        Else
            GlobalFunctions.g_settings.Add("bulk_boards_" & cboAccount.Text, txtBoard.Text.Trim())
        End If

        If GlobalFunctions.g_settings.ContainsKey("bulk_boards_wait") Then
            GlobalFunctions.g_settings("bulk_boards_wait") = numWaitSeconds.Value
        Else
            GlobalFunctions.g_settings.Add("bulk_boards_wait", numWaitSeconds.Value)
        End If

        GlobalFunctions.SaveSettings()

        ' Hiding instead of closing leaves the entered values in the controls for the caller to
        ' read after the dialog returns OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

    Private Sub BulkBoardPinning_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The account list is filled only while empty, so saved settings are copied into the
        ' fields just once.
        If cboAccount.Items.Count = 0 Then
            For Each account As String In GlobalFunctions.g_pinterest_profiles.Keys
                cboAccount.Items.Add(account)
            Next

            ' Setting index 0 raises SelectedIndexChanged, which already loads that account's
            ' saved boards; the next line repeats the lookup.
            If cboAccount.Items.Count > 0 Then cboAccount.SelectedIndex = 0
            If GlobalFunctions.g_settings.ContainsKey("bulk_boards_" & cboAccount.Text) Then txtBoard.Text = GlobalFunctions.g_settings("bulk_boards_" & cboAccount.Text)
            If GlobalFunctions.g_settings.ContainsKey("bulk_boards_wait") Then numWaitSeconds.Value = GlobalFunctions.g_settings("bulk_boards_wait")
        End If
    End Sub

    Private Sub cboAccount_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAccount.SelectedIndexChanged
        ' A saved list always replaces the box; without one, the box clears only if nothing has
        ' been typed yet.
        If GlobalFunctions.g_settings.ContainsKey("bulk_boards_" & cboAccount.Text) Then
            txtBoard.Text = GlobalFunctions.g_settings("bulk_boards_" & cboAccount.Text)
        ElseIf m_boards_changed = False Then
            txtBoard.Text = ""
        End If
    End Sub

    Private Sub txtBoard_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBoard.KeyPress
        m_boards_changed = True
    End Sub
End Class
