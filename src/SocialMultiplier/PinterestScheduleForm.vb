''' <summary>
''' Edits one PinterestSchedule (follow schedule). LoadSchedule copies an existing schedule into the
''' controls; OK checks the inputs, writes them into Schedule and closes with DialogResult.OK. The
''' interval fields mean what timSchedules_Tick reads: intervaltype 0 = hours, 1 = days, and
''' intervalhour is the hour of day (0-23) a daily run starts, or -1 when none was picked.
''' </summary>
Public Class PinterestScheduleForm
    Friend Schedule As PinterestSchedule

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strError As String = ""
        ' Each failed check adds its own line, so every problem is reported in one ShowError call.
        If Me.cboAccount.SelectedIndex = -1 Then strError += "[*] You need to select which account to use." & vbCrLf
        If Me.txtKeywords.Text.Trim.Length = 0 Then strError += "[*] You need to enter the keywords to search boards for." & vbCrLf
        If Me.cboInterval.SelectedIndex = -1 Then strError += "[*] You need to select the time interval." & vbCrLf

        If strError.Length > 0 Then
            ShowError(strError, Nothing)
            Return
        End If
        ' Written into the loaded schedule, so lastrunat and enabled of an edited schedule are kept.
        Schedule.account = Me.cboAccount.Text
        Schedule.keywords = Me.txtKeywords.Text.Trim
        Schedule.follows = Me.numFollows.Value
        Schedule.intervaltype = Me.cboInterval.SelectedIndex
        Schedule.intervalvalue = Me.numInterval.Value
        Schedule.intervalhour = Me.cboHour.SelectedIndex
        Schedule.unfollow = Me.chkUnfollow.Checked
        Schedule.unfollows = Me.numUnfollows.Value

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub cboInterval_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInterval.SelectedIndexChanged
        ' Index 1 is "Days"; only daily runs use a start hour.
        Me.lblStartingAt.Enabled = (Me.cboInterval.SelectedIndex = 1)
        Me.cboHour.Enabled = (Me.cboInterval.SelectedIndex = 1)
    End Sub

    Private Sub chkUnfollow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUnfollow.CheckedChanged
        Me.numUnfollows.Enabled = Me.chkUnfollow.Checked
    End Sub

    Friend Sub LoadSchedule(ByVal schedule As PinterestSchedule)
        'Load Accounts
        Me.cboAccount.Items.Clear()
        For Each account As String In g_pinterest_profiles.Keys
            Me.cboAccount.Items.Add(account)
        Next
        Me.Schedule = schedule
        Me.txtKeywords.Text = schedule.keywords
        SetNumber(Me.numFollows, schedule.follows)
        SetNumber(Me.numInterval, schedule.intervalvalue)
        ' This raises SelectedIndexChanged, which enables or disables the hour picker to match.
        If schedule.intervaltype >= 0 AndAlso schedule.intervaltype < Me.cboInterval.Items.Count Then Me.cboInterval.SelectedIndex = schedule.intervaltype
        If schedule.intervalhour >= -1 AndAlso schedule.intervalhour < Me.cboHour.Items.Count Then Me.cboHour.SelectedIndex = schedule.intervalhour
        Me.chkUnfollow.Checked = schedule.unfollow
        SetNumber(Me.numUnfollows, schedule.unfollows)

        ' If the account no longer exists nothing is selected, and OK will ask for one.
        For i As Integer = 0 To Me.cboAccount.Items.Count - 1
            If Me.cboAccount.Items(i) = schedule.account Then
                Me.cboAccount.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    ' Keeps a stored value inside the control's range instead of throwing.
    Private Sub SetNumber(ByVal num As NumericUpDown, ByVal value As Decimal)
        num.Value = Math.Min(Math.Max(value, num.Minimum), num.Maximum)
    End Sub

    Private Sub PinterestScheduleForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The list is filled only when LoadSchedule has not already done it, so the loaded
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
