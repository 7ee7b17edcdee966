<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PinterestAutoPinLoadSchedule
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lvwSchedules = New System.Windows.Forms.ListView()
        Me.colAccount = New System.Windows.Forms.ColumnHeader()
        Me.colBoard = New System.Windows.Forms.ColumnHeader()
        Me.colImages = New System.Windows.Forms.ColumnHeader()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lvwSchedules
        '
        Me.lvwSchedules.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colAccount, Me.colBoard, Me.colImages})
        Me.lvwSchedules.FullRowSelect = True
        Me.lvwSchedules.HideSelection = False
        Me.lvwSchedules.Location = New System.Drawing.Point(12, 12)
        Me.lvwSchedules.MultiSelect = False
        Me.lvwSchedules.Name = "lvwSchedules"
        Me.lvwSchedules.Size = New System.Drawing.Size(480, 240)
        Me.lvwSchedules.TabIndex = 0
        Me.lvwSchedules.UseCompatibleStateImageBehavior = False
        Me.lvwSchedules.View = System.Windows.Forms.View.Details
        '
        'colAccount
        '
        Me.colAccount.Text = "Account"
        Me.colAccount.Width = 180
        '
        'colBoard
        '
        Me.colBoard.Text = "Board"
        Me.colBoard.Width = 200
        '
        'colImages
        '
        Me.colImages.Text = "Images"
        Me.colImages.Width = 70
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(336, 262)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(417, 262)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'PinterestAutoPinLoadSchedule
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(504, 297)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lvwSchedules)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "PinterestAutoPinLoadSchedule"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Load Images From Schedule"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwSchedules As System.Windows.Forms.ListView
    Friend WithEvents colAccount As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBoard As System.Windows.Forms.ColumnHeader
    Friend WithEvents colImages As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
