''' <summary>
''' Collects one Pinterest profile: login email and password (typed twice), the Pinterest username
''' and an optional proxy. The caller reads the text boxes after ShowDialog returns OK. Updating is
''' set by the caller when an existing profile is edited, so its own email is not reported as taken.
''' </summary>
Public Class NewPinterestProfile
    Friend Updating As Boolean = False

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strError As String = ""
        ' Each failed check adds its own line, so every problem is reported in one ShowError call.
        If Me.txtEmail.Text.Trim.Length = 0 Then strError += "[*] You need to enter the email address of the Pinterest account." & vbCrLf
        If Me.txtPassword.Text.Length = 0 Then strError += "[*] You need to enter the password of the Pinterest account." & vbCrLf
        If Me.txtPassword.Text <> Me.txtPassword2.Text Then strError += "[*] The two passwords do not match." & vbCrLf
        If Me.txtUsername.Text.Trim.Length = 0 Then strError += "[*] You need to enter the Pinterest username of the account." & vbCrLf
        ' Profiles are keyed by their trimmed email.
        If Not Updating AndAlso g_pinterest_profiles.ContainsKey(Me.txtEmail.Text.Trim) Then strError += "[*] A profile with this email address already exists." & vbCrLf

        If strError.Length > 0 Then
            ShowError(strError, Nothing)
            Return
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
