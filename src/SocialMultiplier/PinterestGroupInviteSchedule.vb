''' <summary>
''' Lets the user edit one PinterestGroupInvite. LoadGroupInvite fills the account list and copies
''' the invite's fields into the controls, and OK checks the inputs, writes them back into that same
''' object and hides the form with DialogResult.OK. OK writes into GroupInvite, so LoadGroupInvite
''' must be called before the form is shown. Choosing "Days" enables the start-hour picker.
''' </summary>
Public Class PinterestGroupInviteSchedule
    Friend GroupInvite As PinterestGroupInvite

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strError As String = ""
        ' Each failed check adds its own message, so the user sees every problem in one ShowError
        ' call; an empty account and an empty board give two "[*]" entries.
        If Me.cboAccount.SelectedIndex = -1 Then strError += "[*] You need to select which account to use." 'ELSE PROCESS
        If Me.txtBoard.Text.Trim.Length = 0 Then strError += "[*] You need to specify which board you will invite people to." 'ELSE PROCESS
        If Me.cboInterval.SelectedIndex = -1 Then strError += "[*] You need to select the time interval." 'ELSE PROCESS
        If Me.numInterval.Value = 0 Then strError += "[*] You need to select how often to invite people." 'ELSE PROCESS
        If Me.numInvites.Value = 0 Then strError += "[*] You need to specify how many people to invite per run." 'ELSE PROCESS

        ' Nothing is written to GroupInvite unless every check passed.
        If strError.Length > 0 Then
            ShowError(strError, Nothing)
            Return
        End If
        GroupInvite.account = Me.cboAccount.Text
        GroupInvite.board = Me.txtBoard.Text
        GroupInvite.intervalhour = Me.numInterval.Value
        GroupInvite.intervaltype = Me.cboInterval.SelectedIndex
        GroupInvite.intervalvalue = Me.numInterval.Value
        ' The index is the hour of day, from 0 for 12 a.m. to 23 for 11 p.m., or -1 when no hour
        ' was picked.
        GroupInvite.intervalhour = Me.cboHour.SelectedIndex
        GroupInvite.maxinvites = Me.numInvites.Value
        ' After a successful OK, invited is never Nothing.
        If GroupInvite.invited Is Nothing Then GroupInvite.invited = New Hashtable

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub cboInterval_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInterval.SelectedIndexChanged
        ' Index 1 is "Days"; only daily runs use a start hour.
        If Me.cboInterval.SelectedIndex = 1 Then
            'DAYS SELECTED
            Me.lblStartingAt.Enabled = True
            Me.cboHour.Enabled = True
        Else
            Me.lblStartingAt.Enabled = False
            Me.cboHour.Enabled = False
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Friend Sub LoadGroupInvite(ByVal invite As PinterestGroupInvite)
        'Load Accounts
        Me.cboAccount.Items.Clear()
        For Each account As String In g_pinterest_profiles.Keys
            Me.cboAccount.Items.Add(account)
        Next
        Me.GroupInvite = invite
        ' Setting an index outside -1..23 throws, and the NumericUpDown assignments below throw
        ' for values outside 1..100.
        Me.cboHour.SelectedIndex = invite.intervalhour
        ' This raises SelectedIndexChanged, which enables or disables the hour picker to match.
        Me.cboInterval.SelectedIndex = invite.intervaltype
        Me.numInterval.Value = invite.intervalvalue
        Me.txtBoard.Text = invite.board
        Me.numInvites.Value = invite.maxinvites

        ' If no listed account matches invite.account, nothing is selected and OK will ask for
        ' one.
        For i As Integer = 0 To Me.cboAccount.Items.Count - 1
            If Me.cboAccount.Items(i) = invite.account Then
                Me.cboAccount.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    Private Sub PinterestGroupInviteSchedule_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The list is filled only when LoadGroupInvite has not already done it, so the loaded
        ' selections are kept.
        If Me.cboAccount.Items.Count = 0 Then
            'Load Accounts
            Me.cboInterval.SelectedIndex = 0
            For Each account As String In g_pinterest_profiles.Keys
                Me.cboAccount.Items.Add(account)
            Next
            If Me.cboAccount.Items.Count > 0 Then
                Me.cboAccount.SelectedIndex = 0
            End If
        End If
    End Sub
End Class
