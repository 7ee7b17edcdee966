''' <summary>
''' Lists the saved auto-pin schedules (account, board, image count) so another schedule's images
''' can be copied into the one being edited. OK puts the chosen schedule in AutoPin and closes with
''' DialogResult.OK.
''' </summary>
Public Class PinterestAutoPinLoadSchedule
    Friend AutoPin As PinterestAutoPinData

    Private Sub PinterestAutoPinLoadSchedule_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.lvwSchedules.Items.Clear()
        For Each autopin As PinterestAutoPinData In g_pinterest_autopins
            Dim lvi As ListViewItem = Me.lvwSchedules.Items.Add(autopin.account)
            lvi.SubItems.Add(autopin.board)
            If autopin.lvis Is Nothing Then lvi.SubItems.Add(0) Else lvi.SubItems.Add(autopin.lvis.Count)
            lvi.Tag = autopin
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Me.lvwSchedules.SelectedItems.Count = 0 Then
            ShowError("[*] You need to select the schedule to load the images from.", Nothing)
            Return
        End If
        AutoPin = Me.lvwSchedules.SelectedItems(0).Tag
        ' The caller adds these rows to its own list view; a row can belong to only one list view,
        ' so it gets copies and the stored schedule keeps its own rows.
        Dim lvis As New ArrayList
        If AutoPin.lvis IsNot Nothing Then
            For Each lvi As ListViewItem In AutoPin.lvis
                lvis.Add(lvi.Clone())
            Next
        End If
        AutoPin.lvis = lvis
        If AutoPin.images Is Nothing Then AutoPin.images = New Hashtable
        If AutoPin.imageData Is Nothing Then AutoPin.imageData = New ArrayList

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub lvwSchedules_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSchedules.DoubleClick
        btnOK_Click(sender, e)
    End Sub
End Class
