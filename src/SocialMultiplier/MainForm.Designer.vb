Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboPinterestProfile As System.Windows.Forms.ComboBox
    Friend WithEvents tabs As System.Windows.Forms.TabControl
    Friend WithEvents tabPinterest As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPinterestKeywords As System.Windows.Forms.TextBox
    Friend WithEvents btnPinterestFind As System.Windows.Forms.Button
    Friend WithEvents lvwPinterestBoards As System.Windows.Forms.ListView
    Friend WithEvents colBoardName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBoardOwner As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBoardPins As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBoardFollowers As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBoardDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnPinterestFollow As System.Windows.Forms.Button
    Friend WithEvents btnPinterestNewProfile As System.Windows.Forms.Button
    Friend WithEvents tabWeb As System.Windows.Forms.TabPage
    Friend WithEvents VisualStyler1 As SkinSoft.VisualStyler.VisualStyler
    Friend WithEvents tabSchedules As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnPinterestEditProfile As System.Windows.Forms.Button
    Friend WithEvents txtUrl As System.Windows.Forms.TextBox
    Friend WithEvents btnUrlGo As System.Windows.Forms.Button
    Friend WithEvents lvwPinterestSchedule As System.Windows.Forms.ListView
    Friend WithEvents colPinterestAccount As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPinterestFollows As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPinterestInterval As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnPinterestScheduleNew As System.Windows.Forms.Button
    Friend WithEvents btnPinterestScheduleDelete As System.Windows.Forms.Button
    Friend WithEvents colKeywords As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnPinterestScheduleEdit As System.Windows.Forms.Button
    Friend WithEvents btnPinterestSchedulePause As System.Windows.Forms.Button
    Friend WithEvents timSchedules As System.Windows.Forms.Timer
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents colPinterestLastRun As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnPinterestScheduleRun As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents speedbar As System.Windows.Forms.TrackBar
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnPinterestUnfollow As System.Windows.Forms.Button
    Friend WithEvents btnProfileDelete As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPinterestAutoRun As System.Windows.Forms.Button
    Friend WithEvents btnPinterestAutoPause As System.Windows.Forms.Button
    Friend WithEvents btnPinterestAutoEdit As System.Windows.Forms.Button
    Friend WithEvents btnPinterestAutoDelete As System.Windows.Forms.Button
    Friend WithEvents btnPinterestAutoNew As System.Windows.Forms.Button
    Friend WithEvents lvwPinterestAutoPins As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents timPinSchedule As System.Windows.Forms.Timer
    Friend WithEvents wbWeb As System.Windows.Forms.WebBrowser
    Friend WithEvents wbWeb2 As System.Windows.Forms.WebBrowser
    Friend WithEvents btnPinterestClearBoards As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lvwPinterestInvites As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnPinterestInvitesRun As System.Windows.Forms.Button
    Friend WithEvents btnPinterestInvitesPause As System.Windows.Forms.Button
    Friend WithEvents btnPinterestInvitesEdit As System.Windows.Forms.Button
    Friend WithEvents btnPinterestInvitesDelete As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tabs = New System.Windows.Forms.TabControl()
        Me.tabPinterest = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboPinterestProfile = New System.Windows.Forms.ComboBox()
        Me.btnPinterestNewProfile = New System.Windows.Forms.Button()
        Me.btnPinterestEditProfile = New System.Windows.Forms.Button()
        Me.btnProfileDelete = New System.Windows.Forms.Button()
        Me.btnPinterestLogin = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPinterestKeywords = New System.Windows.Forms.TextBox()
        Me.btnPinterestFind = New System.Windows.Forms.Button()
        Me.colBoardName = New System.Windows.Forms.ColumnHeader()
        Me.colBoardDescription = New System.Windows.Forms.ColumnHeader()
        Me.colBoardOwner = New System.Windows.Forms.ColumnHeader()
        Me.colBoardPins = New System.Windows.Forms.ColumnHeader()
        Me.colBoardFollowers = New System.Windows.Forms.ColumnHeader()
        Me.lvwPinterestBoards = New System.Windows.Forms.ListView()
        Me.btnPinterestClearBoards = New System.Windows.Forms.Button()
        Me.btnPinterestFollow = New System.Windows.Forms.Button()
        Me.btnPinterestUnfollow = New System.Windows.Forms.Button()
        Me.btnPinterestBulkModifyPins = New System.Windows.Forms.Button()
        Me.btnBulkBoardPin = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.speedbar = New System.Windows.Forms.TrackBar()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.numPinterestMaxFollows = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.numCPUMax = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.numMemMax = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkPinterestRandomize = New System.Windows.Forms.CheckBox()
        Me.chkAutoUpdate = New System.Windows.Forms.CheckBox()
        Me.chkAutoRun = New System.Windows.Forms.CheckBox()
        Me.chkDebug = New System.Windows.Forms.CheckBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnAffiliates = New System.Windows.Forms.Button()
        Me.tabSchedules = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.colPinterestAccount = New System.Windows.Forms.ColumnHeader()
        Me.colKeywords = New System.Windows.Forms.ColumnHeader()
        Me.colPinterestFollows = New System.Windows.Forms.ColumnHeader()
        Me.colPinterestInterval = New System.Windows.Forms.ColumnHeader()
        Me.colPinterestLastRun = New System.Windows.Forms.ColumnHeader()
        Me.lvwPinterestSchedule = New System.Windows.Forms.ListView()
        Me.btnPinterestScheduleNew = New System.Windows.Forms.Button()
        Me.btnPinterestScheduleEdit = New System.Windows.Forms.Button()
        Me.btnPinterestScheduleDelete = New System.Windows.Forms.Button()
        Me.btnPinterestSchedulePause = New System.Windows.Forms.Button()
        Me.btnPinterestScheduleRun = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.lvwPinterestAutoPins = New System.Windows.Forms.ListView()
        Me.btnPinterestAutoNew = New System.Windows.Forms.Button()
        Me.btnPinterestAutoEdit = New System.Windows.Forms.Button()
        Me.btnPinterestAutoDelete = New System.Windows.Forms.Button()
        Me.btnPinterestAutoPause = New System.Windows.Forms.Button()
        Me.btnPinterestAutoRun = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader()
        Me.lvwPinterestInvites = New System.Windows.Forms.ListView()
        Me.btnPinterestInvitesNew = New System.Windows.Forms.Button()
        Me.btnPinterestInvitesEdit = New System.Windows.Forms.Button()
        Me.btnPinterestInvitesDelete = New System.Windows.Forms.Button()
        Me.btnPinterestInvitesPause = New System.Windows.Forms.Button()
        Me.btnPinterestInvitesRun = New System.Windows.Forms.Button()
        Me.tabWeb = New System.Windows.Forms.TabPage()
        Me.txtUrl = New System.Windows.Forms.TextBox()
        Me.btnUrlGo = New System.Windows.Forms.Button()
        Me.wbWeb = New System.Windows.Forms.WebBrowser()
        Me.wbWeb2 = New WebBrowserEx()
        Me.tabFollow = New System.Windows.Forms.TabPage()
        Me.wbFollow = New WebBrowserEx()
        Me.tabPinning = New System.Windows.Forms.TabPage()
        Me.wbPinning = New WebBrowserEx()
        Me.tabGroup = New System.Windows.Forms.TabPage()
        Me.wbGroup = New WebBrowserEx()
        Me.tabHelp = New System.Windows.Forms.TabPage()
        Me.webHelp = New System.Windows.Forms.WebBrowser()
        Me.tabVersions = New System.Windows.Forms.TabPage()
        Me.webVersions = New System.Windows.Forms.WebBrowser()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusCPU = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusMem = New System.Windows.Forms.ToolStripStatusLabel()
        Me.timSchedules = New System.Windows.Forms.Timer(Me.components)
        Me.timPinSchedule = New System.Windows.Forms.Timer(Me.components)
        Me.timInvites = New System.Windows.Forms.Timer(Me.components)
        Me.timResourceCheck = New System.Windows.Forms.Timer(Me.components)
        Me.timAutoRun = New System.Windows.Forms.Timer(Me.components)
        Me.VisualStyler1 = New SkinSoft.VisualStyler.VisualStyler(Me.components)
        CType(Me.speedbar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPinterestMaxFollows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCPUMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMemMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabs.SuspendLayout()
        Me.tabPinterest.SuspendLayout()
        Me.tabSchedules.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tabWeb.SuspendLayout()
        Me.tabFollow.SuspendLayout()
        Me.tabPinning.SuspendLayout()
        Me.tabGroup.SuspendLayout()
        Me.tabHelp.SuspendLayout()
        Me.tabVersions.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabs
        '
        Me.tabs.Controls.Add(Me.tabPinterest)
        Me.tabs.Controls.Add(Me.tabSchedules)
        Me.tabs.Controls.Add(Me.tabWeb)
        Me.tabs.Controls.Add(Me.tabFollow)
        Me.tabs.Controls.Add(Me.tabPinning)
        Me.tabs.Controls.Add(Me.tabGroup)
        Me.tabs.Controls.Add(Me.tabHelp)
        Me.tabs.Controls.Add(Me.tabVersions)
        Me.tabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabs.Location = New System.Drawing.Point(0, 0)
        Me.tabs.Name = "tabs"
        Me.tabs.SelectedIndex = 0
        Me.tabs.Size = New System.Drawing.Size(1000, 678)
        Me.tabs.TabIndex = 0
        '
        'tabPinterest
        '
        Me.tabPinterest.Controls.Add(Me.Label2)
        Me.tabPinterest.Controls.Add(Me.cboPinterestProfile)
        Me.tabPinterest.Controls.Add(Me.btnPinterestNewProfile)
        Me.tabPinterest.Controls.Add(Me.btnPinterestEditProfile)
        Me.tabPinterest.Controls.Add(Me.btnProfileDelete)
        Me.tabPinterest.Controls.Add(Me.btnPinterestLogin)
        Me.tabPinterest.Controls.Add(Me.Label1)
        Me.tabPinterest.Controls.Add(Me.txtPinterestKeywords)
        Me.tabPinterest.Controls.Add(Me.btnPinterestFind)
        Me.tabPinterest.Controls.Add(Me.lvwPinterestBoards)
        Me.tabPinterest.Controls.Add(Me.btnPinterestClearBoards)
        Me.tabPinterest.Controls.Add(Me.btnPinterestFollow)
        Me.tabPinterest.Controls.Add(Me.btnPinterestUnfollow)
        Me.tabPinterest.Controls.Add(Me.btnPinterestBulkModifyPins)
        Me.tabPinterest.Controls.Add(Me.btnBulkBoardPin)
        Me.tabPinterest.Controls.Add(Me.Label3)
        Me.tabPinterest.Controls.Add(Me.speedbar)
        Me.tabPinterest.Controls.Add(Me.Label6)
        Me.tabPinterest.Controls.Add(Me.Label7)
        Me.tabPinterest.Controls.Add(Me.Label4)
        Me.tabPinterest.Controls.Add(Me.numPinterestMaxFollows)
        Me.tabPinterest.Controls.Add(Me.Label5)
        Me.tabPinterest.Controls.Add(Me.numCPUMax)
        Me.tabPinterest.Controls.Add(Me.Label9)
        Me.tabPinterest.Controls.Add(Me.Label8)
        Me.tabPinterest.Controls.Add(Me.numMemMax)
        Me.tabPinterest.Controls.Add(Me.Label10)
        Me.tabPinterest.Controls.Add(Me.chkPinterestRandomize)
        Me.tabPinterest.Controls.Add(Me.chkAutoUpdate)
        Me.tabPinterest.Controls.Add(Me.chkAutoRun)
        Me.tabPinterest.Controls.Add(Me.chkDebug)
        Me.tabPinterest.Controls.Add(Me.btnHelp)
        Me.tabPinterest.Controls.Add(Me.btnAffiliates)
        Me.tabPinterest.Location = New System.Drawing.Point(4, 22)
        Me.tabPinterest.Name = "tabPinterest"
        Me.tabPinterest.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPinterest.Size = New System.Drawing.Size(992, 652)
        Me.tabPinterest.TabIndex = 0
        Me.tabPinterest.Text = "Pinterest"
        Me.tabPinterest.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(125, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Pinterest Account"
        '
        'cboPinterestProfile
        '
        Me.cboPinterestProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPinterestProfile.FormattingEnabled = True
        Me.cboPinterestProfile.Location = New System.Drawing.Point(120, 9)
        Me.cboPinterestProfile.Name = "cboPinterestProfile"
        Me.cboPinterestProfile.Size = New System.Drawing.Size(260, 21)
        Me.cboPinterestProfile.TabIndex = 0
        '
        'btnPinterestNewProfile
        '
        Me.btnPinterestNewProfile.Location = New System.Drawing.Point(390, 8)
        Me.btnPinterestNewProfile.Name = "btnPinterestNewProfile"
        Me.btnPinterestNewProfile.Size = New System.Drawing.Size(60, 23)
        Me.btnPinterestNewProfile.TabIndex = 1
        Me.btnPinterestNewProfile.Text = "New"
        Me.btnPinterestNewProfile.UseVisualStyleBackColor = True
        '
        'btnPinterestEditProfile
        '
        Me.btnPinterestEditProfile.Location = New System.Drawing.Point(455, 8)
        Me.btnPinterestEditProfile.Name = "btnPinterestEditProfile"
        Me.btnPinterestEditProfile.Size = New System.Drawing.Size(60, 23)
        Me.btnPinterestEditProfile.TabIndex = 2
        Me.btnPinterestEditProfile.Text = "Edit"
        Me.btnPinterestEditProfile.UseVisualStyleBackColor = True
        '
        'btnProfileDelete
        '
        Me.btnProfileDelete.Location = New System.Drawing.Point(520, 8)
        Me.btnProfileDelete.Name = "btnProfileDelete"
        Me.btnProfileDelete.Size = New System.Drawing.Size(60, 23)
        Me.btnProfileDelete.TabIndex = 3
        Me.btnProfileDelete.Text = "Delete"
        Me.btnProfileDelete.UseVisualStyleBackColor = True
        '
        'btnPinterestLogin
        '
        Me.btnPinterestLogin.Location = New System.Drawing.Point(585, 8)
        Me.btnPinterestLogin.Name = "btnPinterestLogin"
        Me.btnPinterestLogin.Size = New System.Drawing.Size(75, 23)
        Me.btnPinterestLogin.TabIndex = 4
        Me.btnPinterestLogin.Text = "Login"
        Me.btnPinterestLogin.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Keywords"
        '
        'txtPinterestKeywords
        '
        Me.txtPinterestKeywords.Location = New System.Drawing.Point(120, 41)
        Me.txtPinterestKeywords.Name = "txtPinterestKeywords"
        Me.txtPinterestKeywords.Size = New System.Drawing.Size(420, 20)
        Me.txtPinterestKeywords.TabIndex = 5
        '
        'btnPinterestFind
        '
        Me.btnPinterestFind.Location = New System.Drawing.Point(550, 39)
        Me.btnPinterestFind.Name = "btnPinterestFind"
        Me.btnPinterestFind.Size = New System.Drawing.Size(110, 23)
        Me.btnPinterestFind.TabIndex = 6
        Me.btnPinterestFind.Text = "Find Boards"
        Me.btnPinterestFind.UseVisualStyleBackColor = True
        '
        'colBoardName
        '
        Me.colBoardName.Text = "Board"
        Me.colBoardName.Width = 200
        '
        'colBoardDescription
        '
        Me.colBoardDescription.Text = "Description"
        Me.colBoardDescription.Width = 230
        '
        'colBoardOwner
        '
        Me.colBoardOwner.Text = "Owner"
        Me.colBoardOwner.Width = 120
        '
        'colBoardPins
        '
        Me.colBoardPins.Text = "Pins"
        Me.colBoardPins.Width = 70
        '
        'colBoardFollowers
        '
        Me.colBoardFollowers.Text = "Followers"
        Me.colBoardFollowers.Width = 70
        '
        'lvwPinterestBoards
        '
        Me.lvwPinterestBoards.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwPinterestBoards.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colBoardName, Me.colBoardDescription, Me.colBoardOwner, Me.colBoardPins, Me.colBoardFollowers})
        Me.lvwPinterestBoards.FullRowSelect = True
        Me.lvwPinterestBoards.HideSelection = False
        Me.lvwPinterestBoards.Location = New System.Drawing.Point(8, 72)
        Me.lvwPinterestBoards.Name = "lvwPinterestBoards"
        Me.lvwPinterestBoards.Size = New System.Drawing.Size(710, 535)
        Me.lvwPinterestBoards.TabIndex = 7
        Me.lvwPinterestBoards.UseCompatibleStateImageBehavior = False
        Me.lvwPinterestBoards.View = System.Windows.Forms.View.Details
        '
        'btnPinterestClearBoards
        '
        Me.btnPinterestClearBoards.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPinterestClearBoards.Location = New System.Drawing.Point(8, 617)
        Me.btnPinterestClearBoards.Name = "btnPinterestClearBoards"
        Me.btnPinterestClearBoards.Size = New System.Drawing.Size(100, 25)
        Me.btnPinterestClearBoards.TabIndex = 8
        Me.btnPinterestClearBoards.Text = "Clear Boards"
        Me.btnPinterestClearBoards.UseVisualStyleBackColor = True
        '
        'btnPinterestFollow
        '
        Me.btnPinterestFollow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPinterestFollow.Location = New System.Drawing.Point(114, 617)
        Me.btnPinterestFollow.Name = "btnPinterestFollow"
        Me.btnPinterestFollow.Size = New System.Drawing.Size(150, 25)
        Me.btnPinterestFollow.TabIndex = 9
        Me.btnPinterestFollow.Text = "Follow Board Followers"
        Me.btnPinterestFollow.UseVisualStyleBackColor = True
        '
        'btnPinterestUnfollow
        '
        Me.btnPinterestUnfollow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPinterestUnfollow.Location = New System.Drawing.Point(270, 617)
        Me.btnPinterestUnfollow.Name = "btnPinterestUnfollow"
        Me.btnPinterestUnfollow.Size = New System.Drawing.Size(90, 25)
        Me.btnPinterestUnfollow.TabIndex = 10
        Me.btnPinterestUnfollow.Text = "Unfollow"
        Me.btnPinterestUnfollow.UseVisualStyleBackColor = True
        '
        'btnPinterestBulkModifyPins
        '
        Me.btnPinterestBulkModifyPins.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPinterestBulkModifyPins.Location = New System.Drawing.Point(366, 617)
        Me.btnPinterestBulkModifyPins.Name = "btnPinterestBulkModifyPins"
        Me.btnPinterestBulkModifyPins.Size = New System.Drawing.Size(120, 25)
        Me.btnPinterestBulkModifyPins.TabIndex = 11
        Me.btnPinterestBulkModifyPins.Text = "Bulk Modify Pins"
        Me.btnPinterestBulkModifyPins.UseVisualStyleBackColor = True
        '
        'btnBulkBoardPin
        '
        Me.btnBulkBoardPin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBulkBoardPin.Location = New System.Drawing.Point(492, 617)
        Me.btnBulkBoardPin.Name = "btnBulkBoardPin"
        Me.btnBulkBoardPin.Size = New System.Drawing.Size(120, 25)
        Me.btnBulkBoardPin.TabIndex = 12
        Me.btnBulkBoardPin.Text = "Bulk Board Pin"
        Me.btnBulkBoardPin.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(730, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(250, 15)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Application Speed"
        '
        'speedbar
        '
        Me.speedbar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.speedbar.Location = New System.Drawing.Point(730, 93)
        Me.speedbar.Name = "speedbar"
        Me.speedbar.Size = New System.Drawing.Size(250, 45)
        Me.speedbar.TabIndex = 13
        Me.speedbar.Value = 10
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.Location = New System.Drawing.Point(730, 138)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 15)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Slower"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Location = New System.Drawing.Point(920, 138)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 15)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Faster"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(730, 172)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(145, 15)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Max Follows per Hour"
        '
        'numPinterestMaxFollows
        '
        Me.numPinterestMaxFollows.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.numPinterestMaxFollows.Location = New System.Drawing.Point(880, 170)
        Me.numPinterestMaxFollows.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numPinterestMaxFollows.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numPinterestMaxFollows.Name = "numPinterestMaxFollows"
        Me.numPinterestMaxFollows.Size = New System.Drawing.Size(80, 20)
        Me.numPinterestMaxFollows.TabIndex = 14
        Me.numPinterestMaxFollows.Value = New Decimal(New Integer() {300, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Location = New System.Drawing.Point(730, 202)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(145, 15)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Max CPU Usage"
        '
        'numCPUMax
        '
        Me.numCPUMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.numCPUMax.Location = New System.Drawing.Point(880, 200)
        Me.numCPUMax.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.numCPUMax.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numCPUMax.Name = "numCPUMax"
        Me.numCPUMax.Size = New System.Drawing.Size(60, 20)
        Me.numCPUMax.TabIndex = 15
        Me.numCPUMax.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.Location = New System.Drawing.Point(943, 202)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(20, 15)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "%"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.Location = New System.Drawing.Point(730, 232)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(145, 15)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "Max Memory Usage"
        '
        'numMemMax
        '
        Me.numMemMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.numMemMax.Location = New System.Drawing.Point(880, 230)
        Me.numMemMax.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.numMemMax.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numMemMax.Name = "numMemMax"
        Me.numMemMax.Size = New System.Drawing.Size(60, 20)
        Me.numMemMax.TabIndex = 16
        Me.numMemMax.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.Location = New System.Drawing.Point(943, 232)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 15)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "%"
        '
        'chkPinterestRandomize
        '
        Me.chkPinterestRandomize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPinterestRandomize.Location = New System.Drawing.Point(730, 268)
        Me.chkPinterestRandomize.Name = "chkPinterestRandomize"
        Me.chkPinterestRandomize.Size = New System.Drawing.Size(250, 20)
        Me.chkPinterestRandomize.TabIndex = 17
        Me.chkPinterestRandomize.Text = "Randomize schedule order"
        Me.chkPinterestRandomize.UseVisualStyleBackColor = True
        '
        'chkAutoUpdate
        '
        Me.chkAutoUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAutoUpdate.Location = New System.Drawing.Point(730, 293)
        Me.chkAutoUpdate.Name = "chkAutoUpdate"
        Me.chkAutoUpdate.Size = New System.Drawing.Size(250, 20)
        Me.chkAutoUpdate.TabIndex = 18
        Me.chkAutoUpdate.Text = "Automatically install updates"
        Me.chkAutoUpdate.UseVisualStyleBackColor = True
        '
        'chkAutoRun
        '
        Me.chkAutoRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAutoRun.Location = New System.Drawing.Point(730, 318)
        Me.chkAutoRun.Name = "chkAutoRun"
        Me.chkAutoRun.Size = New System.Drawing.Size(250, 20)
        Me.chkAutoRun.TabIndex = 19
        Me.chkAutoRun.Text = "Auto-run schedules"
        Me.chkAutoRun.UseVisualStyleBackColor = True
        '
        'chkDebug
        '
        Me.chkDebug.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDebug.Location = New System.Drawing.Point(730, 343)
        Me.chkDebug.Name = "chkDebug"
        Me.chkDebug.Size = New System.Drawing.Size(250, 20)
        Me.chkDebug.TabIndex = 30
        Me.chkDebug.Text = "Debug mode (show all work on the Web tab)"
        Me.chkDebug.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.Location = New System.Drawing.Point(730, 380)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(100, 25)
        Me.btnHelp.TabIndex = 31
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnAffiliates
        '
        Me.btnAffiliates.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAffiliates.Location = New System.Drawing.Point(840, 380)
        Me.btnAffiliates.Name = "btnAffiliates"
        Me.btnAffiliates.Size = New System.Drawing.Size(100, 25)
        Me.btnAffiliates.TabIndex = 32
        Me.btnAffiliates.Text = "Affiliates"
        Me.btnAffiliates.UseVisualStyleBackColor = True
        '
        'tabSchedules
        '
        Me.tabSchedules.Controls.Add(Me.GroupBox1)
        Me.tabSchedules.Controls.Add(Me.GroupBox2)
        Me.tabSchedules.Controls.Add(Me.GroupBox3)
        Me.tabSchedules.Location = New System.Drawing.Point(4, 22)
        Me.tabSchedules.Name = "tabSchedules"
        Me.tabSchedules.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSchedules.Size = New System.Drawing.Size(992, 652)
        Me.tabSchedules.TabIndex = 1
        Me.tabSchedules.Text = "Schedules"
        Me.tabSchedules.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lvwPinterestSchedule)
        Me.GroupBox1.Controls.Add(Me.btnPinterestScheduleNew)
        Me.GroupBox1.Controls.Add(Me.btnPinterestScheduleEdit)
        Me.GroupBox1.Controls.Add(Me.btnPinterestScheduleDelete)
        Me.GroupBox1.Controls.Add(Me.btnPinterestSchedulePause)
        Me.GroupBox1.Controls.Add(Me.btnPinterestScheduleRun)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(978, 205)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Follow Schedules"
        '
        'colPinterestAccount
        '
        Me.colPinterestAccount.Text = "Account"
        Me.colPinterestAccount.Width = 180
        '
        'colKeywords
        '
        Me.colKeywords.Text = "Keywords"
        Me.colKeywords.Width = 260
        '
        'colPinterestFollows
        '
        Me.colPinterestFollows.Text = "Follows"
        Me.colPinterestFollows.Width = 70
        '
        'colPinterestInterval
        '
        Me.colPinterestInterval.Text = "Interval"
        Me.colPinterestInterval.Width = 170
        '
        'colPinterestLastRun
        '
        Me.colPinterestLastRun.Text = "Last Run"
        Me.colPinterestLastRun.Width = 140
        '
        'lvwPinterestSchedule
        '
        Me.lvwPinterestSchedule.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwPinterestSchedule.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colPinterestAccount, Me.colKeywords, Me.colPinterestFollows, Me.colPinterestInterval, Me.colPinterestLastRun})
        Me.lvwPinterestSchedule.FullRowSelect = True
        Me.lvwPinterestSchedule.HideSelection = False
        Me.lvwPinterestSchedule.Location = New System.Drawing.Point(8, 19)
        Me.lvwPinterestSchedule.MultiSelect = False
        Me.lvwPinterestSchedule.Name = "lvwPinterestSchedule"
        Me.lvwPinterestSchedule.Size = New System.Drawing.Size(845, 178)
        Me.lvwPinterestSchedule.TabIndex = 0
        Me.lvwPinterestSchedule.UseCompatibleStateImageBehavior = False
        Me.lvwPinterestSchedule.View = System.Windows.Forms.View.Details
        '
        'btnPinterestScheduleNew
        '
        Me.btnPinterestScheduleNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPinterestScheduleNew.Location = New System.Drawing.Point(862, 19)
        Me.btnPinterestScheduleNew.Name = "btnPinterestScheduleNew"
        Me.btnPinterestScheduleNew.Size = New System.Drawing.Size(108, 25)
        Me.btnPinterestScheduleNew.TabIndex = 1
        Me.btnPinterestScheduleNew.Text = "New"
        Me.btnPinterestScheduleNew.UseVisualStyleBackColor = True
        '
        'btnPinterestScheduleEdit
        '
        Me.btnPinterestScheduleEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPinterestScheduleEdit.Location = New System.Drawing.Point(862, 50)
        Me.btnPinterestScheduleEdit.Name = "btnPinterestScheduleEdit"
        Me.btnPinterestScheduleEdit.Size = New System.Drawing.Size(108, 25)
        Me.btnPinterestScheduleEdit.TabIndex = 2
        Me.btnPinterestScheduleEdit.Text = "Edit"
        Me.btnPinterestScheduleEdit.UseVisualStyleBackColor = True
        '
        'btnPinterestScheduleDelete
        '
        Me.btnPinterestScheduleDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPinterestScheduleDelete.Location = New System.Drawing.Point(862, 81)
        Me.btnPinterestScheduleDelete.Name = "btnPinterestScheduleDelete"
        Me.btnPinterestScheduleDelete.Size = New System.Drawing.Size(108, 25)
        Me.btnPinterestScheduleDelete.TabIndex = 3
        Me.btnPinterestScheduleDelete.Text = "Delete"
        Me.btnPinterestScheduleDelete.UseVisualStyleBackColor = True
        '
        'btnPinterestSchedulePause
        '
        Me.btnPinterestSchedulePause.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPinterestSchedulePause.Location = New System.Drawing.Point(862, 112)
        Me.btnPinterestSchedulePause.Name = "btnPinterestSchedulePause"
        Me.btnPinterestSchedulePause.Size = New System.Drawing.Size(108, 25)
        Me.btnPinterestSchedulePause.TabIndex = 4
        Me.btnPinterestSchedulePause.Text = "Pause Schedule"
        Me.btnPinterestSchedulePause.UseVisualStyleBackColor = True
        '
        'btnPinterestScheduleRun
        '
        Me.btnPinterestScheduleRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPinterestScheduleRun.Location = New System.Drawing.Point(862, 143)
        Me.btnPinterestScheduleRun.Name = "btnPinterestScheduleRun"
        Me.btnPinterestScheduleRun.Size = New System.Drawing.Size(108, 25)
        Me.btnPinterestScheduleRun.TabIndex = 5
        Me.btnPinterestScheduleRun.Text = "Run Now"
        Me.btnPinterestScheduleRun.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.lvwPinterestAutoPins)
        Me.GroupBox2.Controls.Add(Me.btnPinterestAutoNew)
        Me.GroupBox2.Controls.Add(Me.btnPinterestAutoEdit)
        Me.GroupBox2.Controls.Add(Me.btnPinterestAutoDelete)
        Me.GroupBox2.Controls.Add(Me.btnPinterestAutoPause)
        Me.GroupBox2.Controls.Add(Me.btnPinterestAutoRun)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 217)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(978, 205)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Auto-Pin Schedules"
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Account"
        Me.ColumnHeader1.Width = 180
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Board"
        Me.ColumnHeader2.Width = 220
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Pins"
        Me.ColumnHeader3.Width = 70
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Remaining"
        Me.ColumnHeader4.Width = 80
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Frequency"
        Me.ColumnHeader5.Width = 130
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Last Pin"
        Me.ColumnHeader6.Width = 140
        '
        'lvwPinterestAutoPins
        '
        Me.lvwPinterestAutoPins.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwPinterestAutoPins.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lvwPinterestAutoPins.FullRowSelect = True
        Me.lvwPinterestAutoPins.HideSelection = False
        Me.lvwPinterestAutoPins.Location = New System.Drawing.Point(8, 19)
        Me.lvwPinterestAutoPins.MultiSelect = False
        Me.lvwPinterestAutoPins.Name = "lvwPinterestAutoPins"
        Me.lvwPinterestAutoPins.Size = New System.Drawing.Size(845, 178)
        Me.lvwPinterestAutoPins.TabIndex = 0
        Me.lvwPinterestAutoPins.UseCompatibleStateImageBehavior = False
        Me.lvwPinterestAutoPins.View = System.Windows.Forms.View.Details
        '
        'btnPinterestAutoNew
        '
        Me.btnPinterestAutoNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPinterestAutoNew.Location = New System.Drawing.Point(862, 19)
        Me.btnPinterestAutoNew.Name = "btnPinterestAutoNew"
        Me.btnPinterestAutoNew.Size = New System.Drawing.Size(108, 25)
        Me.btnPinterestAutoNew.TabIndex = 1
        Me.btnPinterestAutoNew.Text = "New"
        Me.btnPinterestAutoNew.UseVisualStyleBackColor = True
        '
        'btnPinterestAutoEdit
        '
        Me.btnPinterestAutoEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPinterestAutoEdit.Location = New System.Drawing.Point(862, 50)
        Me.btnPinterestAutoEdit.Name = "btnPinterestAutoEdit"
        Me.btnPinterestAutoEdit.Size = New System.Drawing.Size(108, 25)
        Me.btnPinterestAutoEdit.TabIndex = 2
        Me.btnPinterestAutoEdit.Text = "Edit"
        Me.btnPinterestAutoEdit.UseVisualStyleBackColor = True
        '
        'btnPinterestAutoDelete
        '
        Me.btnPinterestAutoDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPinterestAutoDelete.Location = New System.Drawing.Point(862, 81)
        Me.btnPinterestAutoDelete.Name = "btnPinterestAutoDelete"
        Me.btnPinterestAutoDelete.Size = New System.Drawing.Size(108, 25)
        Me.btnPinterestAutoDelete.TabIndex = 3
        Me.btnPinterestAutoDelete.Text = "Delete"
        Me.btnPinterestAutoDelete.UseVisualStyleBackColor = True
        '
        'btnPinterestAutoPause
        '
        Me.btnPinterestAutoPause.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPinterestAutoPause.Location = New System.Drawing.Point(862, 112)
        Me.btnPinterestAutoPause.Name = "btnPinterestAutoPause"
        Me.btnPinterestAutoPause.Size = New System.Drawing.Size(108, 25)
        Me.btnPinterestAutoPause.TabIndex = 4
        Me.btnPinterestAutoPause.Text = "Pause Schedule"
        Me.btnPinterestAutoPause.UseVisualStyleBackColor = True
        '
        'btnPinterestAutoRun
        '
        Me.btnPinterestAutoRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPinterestAutoRun.Location = New System.Drawing.Point(862, 143)
        Me.btnPinterestAutoRun.Name = "btnPinterestAutoRun"
        Me.btnPinterestAutoRun.Size = New System.Drawing.Size(108, 25)
        Me.btnPinterestAutoRun.TabIndex = 5
        Me.btnPinterestAutoRun.Text = "Run Now"
        Me.btnPinterestAutoRun.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.lvwPinterestInvites)
        Me.GroupBox3.Controls.Add(Me.btnPinterestInvitesNew)
        Me.GroupBox3.Controls.Add(Me.btnPinterestInvitesEdit)
        Me.GroupBox3.Controls.Add(Me.btnPinterestInvitesDelete)
        Me.GroupBox3.Controls.Add(Me.btnPinterestInvitesPause)
        Me.GroupBox3.Controls.Add(Me.btnPinterestInvitesRun)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 428)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(978, 205)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Group Invites"
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Account"
        Me.ColumnHeader7.Width = 180
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Board"
        Me.ColumnHeader8.Width = 260
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Max Invites"
        Me.ColumnHeader9.Width = 80
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Interval"
        Me.ColumnHeader11.Width = 170
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Last Run"
        Me.ColumnHeader12.Width = 140
        '
        'lvwPinterestInvites
        '
        Me.lvwPinterestInvites.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwPinterestInvites.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader11, Me.ColumnHeader12})
        Me.lvwPinterestInvites.FullRowSelect = True
        Me.lvwPinterestInvites.HideSelection = False
        Me.lvwPinterestInvites.Location = New System.Drawing.Point(8, 19)
        Me.lvwPinterestInvites.MultiSelect = False
        Me.lvwPinterestInvites.Name = "lvwPinterestInvites"
        Me.lvwPinterestInvites.Size = New System.Drawing.Size(845, 178)
        Me.lvwPinterestInvites.TabIndex = 0
        Me.lvwPinterestInvites.UseCompatibleStateImageBehavior = False
        Me.lvwPinterestInvites.View = System.Windows.Forms.View.Details
        '
        'btnPinterestInvitesNew
        '
        Me.btnPinterestInvitesNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPinterestInvitesNew.Location = New System.Drawing.Point(862, 19)
        Me.btnPinterestInvitesNew.Name = "btnPinterestInvitesNew"
        Me.btnPinterestInvitesNew.Size = New System.Drawing.Size(108, 25)
        Me.btnPinterestInvitesNew.TabIndex = 1
        Me.btnPinterestInvitesNew.Text = "New"
        Me.btnPinterestInvitesNew.UseVisualStyleBackColor = True
        '
        'btnPinterestInvitesEdit
        '
        Me.btnPinterestInvitesEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPinterestInvitesEdit.Location = New System.Drawing.Point(862, 50)
        Me.btnPinterestInvitesEdit.Name = "btnPinterestInvitesEdit"
        Me.btnPinterestInvitesEdit.Size = New System.Drawing.Size(108, 25)
        Me.btnPinterestInvitesEdit.TabIndex = 2
        Me.btnPinterestInvitesEdit.Text = "Edit"
        Me.btnPinterestInvitesEdit.UseVisualStyleBackColor = True
        '
        'btnPinterestInvitesDelete
        '
        Me.btnPinterestInvitesDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPinterestInvitesDelete.Location = New System.Drawing.Point(862, 81)
        Me.btnPinterestInvitesDelete.Name = "btnPinterestInvitesDelete"
        Me.btnPinterestInvitesDelete.Size = New System.Drawing.Size(108, 25)
        Me.btnPinterestInvitesDelete.TabIndex = 3
        Me.btnPinterestInvitesDelete.Text = "Delete"
        Me.btnPinterestInvitesDelete.UseVisualStyleBackColor = True
        '
        'btnPinterestInvitesPause
        '
        Me.btnPinterestInvitesPause.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPinterestInvitesPause.Location = New System.Drawing.Point(862, 112)
        Me.btnPinterestInvitesPause.Name = "btnPinterestInvitesPause"
        Me.btnPinterestInvitesPause.Size = New System.Drawing.Size(108, 25)
        Me.btnPinterestInvitesPause.TabIndex = 4
        Me.btnPinterestInvitesPause.Text = "Pause Schedule"
        Me.btnPinterestInvitesPause.UseVisualStyleBackColor = True
        '
        'btnPinterestInvitesRun
        '
        Me.btnPinterestInvitesRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPinterestInvitesRun.Location = New System.Drawing.Point(862, 143)
        Me.btnPinterestInvitesRun.Name = "btnPinterestInvitesRun"
        Me.btnPinterestInvitesRun.Size = New System.Drawing.Size(108, 25)
        Me.btnPinterestInvitesRun.TabIndex = 5
        Me.btnPinterestInvitesRun.Text = "Run Now"
        Me.btnPinterestInvitesRun.UseVisualStyleBackColor = True
        '
        'tabWeb
        '
        Me.tabWeb.Controls.Add(Me.wbWeb2)
        Me.tabWeb.Controls.Add(Me.wbWeb)
        Me.tabWeb.Controls.Add(Me.btnUrlGo)
        Me.tabWeb.Controls.Add(Me.txtUrl)
        Me.tabWeb.Location = New System.Drawing.Point(4, 22)
        Me.tabWeb.Name = "tabWeb"
        Me.tabWeb.Padding = New System.Windows.Forms.Padding(3)
        Me.tabWeb.Size = New System.Drawing.Size(992, 652)
        Me.tabWeb.TabIndex = 2
        Me.tabWeb.Text = "Web"
        Me.tabWeb.UseVisualStyleBackColor = True
        '
        'txtUrl
        '
        Me.txtUrl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUrl.Location = New System.Drawing.Point(6, 8)
        Me.txtUrl.Name = "txtUrl"
        Me.txtUrl.Size = New System.Drawing.Size(880, 20)
        Me.txtUrl.TabIndex = 0
        '
        'btnUrlGo
        '
        Me.btnUrlGo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUrlGo.Location = New System.Drawing.Point(892, 6)
        Me.btnUrlGo.Name = "btnUrlGo"
        Me.btnUrlGo.Size = New System.Drawing.Size(92, 23)
        Me.btnUrlGo.TabIndex = 1
        Me.btnUrlGo.Text = "Go"
        Me.btnUrlGo.UseVisualStyleBackColor = True
        '
        'wbWeb
        '
        Me.wbWeb.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wbWeb.Location = New System.Drawing.Point(6, 35)
        Me.wbWeb.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbWeb.Name = "wbWeb"
        Me.wbWeb.ScriptErrorsSuppressed = True
        Me.wbWeb.Size = New System.Drawing.Size(978, 611)
        Me.wbWeb.TabIndex = 2
        '
        'wbWeb2
        '
        Me.wbWeb2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wbWeb2.Location = New System.Drawing.Point(6, 35)
        Me.wbWeb2.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbWeb2.Name = "wbWeb2"
        Me.wbWeb2.ScriptErrorsSuppressed = True
        Me.wbWeb2.Size = New System.Drawing.Size(978, 611)
        Me.wbWeb2.TabIndex = 3
        '
        'tabFollow
        '
        Me.tabFollow.Controls.Add(Me.wbFollow)
        Me.tabFollow.Location = New System.Drawing.Point(4, 22)
        Me.tabFollow.Name = "tabFollow"
        Me.tabFollow.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFollow.Size = New System.Drawing.Size(992, 652)
        Me.tabFollow.TabIndex = 3
        Me.tabFollow.Text = "Follow"
        Me.tabFollow.UseVisualStyleBackColor = True
        '
        'wbFollow
        '
        Me.wbFollow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbFollow.Location = New System.Drawing.Point(3, 3)
        Me.wbFollow.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbFollow.Name = "wbFollow"
        Me.wbFollow.ScriptErrorsSuppressed = True
        Me.wbFollow.Size = New System.Drawing.Size(986, 646)
        Me.wbFollow.TabIndex = 0
        '
        'tabPinning
        '
        Me.tabPinning.Controls.Add(Me.wbPinning)
        Me.tabPinning.Location = New System.Drawing.Point(4, 22)
        Me.tabPinning.Name = "tabPinning"
        Me.tabPinning.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPinning.Size = New System.Drawing.Size(992, 652)
        Me.tabPinning.TabIndex = 4
        Me.tabPinning.Text = "Pinning"
        Me.tabPinning.UseVisualStyleBackColor = True
        '
        'wbPinning
        '
        Me.wbPinning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbPinning.Location = New System.Drawing.Point(3, 3)
        Me.wbPinning.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbPinning.Name = "wbPinning"
        Me.wbPinning.ScriptErrorsSuppressed = True
        Me.wbPinning.Size = New System.Drawing.Size(986, 646)
        Me.wbPinning.TabIndex = 0
        '
        'tabGroup
        '
        Me.tabGroup.Controls.Add(Me.wbGroup)
        Me.tabGroup.Location = New System.Drawing.Point(4, 22)
        Me.tabGroup.Name = "tabGroup"
        Me.tabGroup.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGroup.Size = New System.Drawing.Size(992, 652)
        Me.tabGroup.TabIndex = 5
        Me.tabGroup.Text = "Group Invites"
        Me.tabGroup.UseVisualStyleBackColor = True
        '
        'wbGroup
        '
        Me.wbGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbGroup.Location = New System.Drawing.Point(3, 3)
        Me.wbGroup.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbGroup.Name = "wbGroup"
        Me.wbGroup.ScriptErrorsSuppressed = True
        Me.wbGroup.Size = New System.Drawing.Size(986, 646)
        Me.wbGroup.TabIndex = 0
        '
        'tabHelp
        '
        Me.tabHelp.Controls.Add(Me.webHelp)
        Me.tabHelp.Location = New System.Drawing.Point(4, 22)
        Me.tabHelp.Name = "tabHelp"
        Me.tabHelp.Padding = New System.Windows.Forms.Padding(3)
        Me.tabHelp.Size = New System.Drawing.Size(992, 652)
        Me.tabHelp.TabIndex = 6
        Me.tabHelp.Text = "Help"
        Me.tabHelp.UseVisualStyleBackColor = True
        '
        'webHelp
        '
        Me.webHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webHelp.Location = New System.Drawing.Point(3, 3)
        Me.webHelp.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webHelp.Name = "webHelp"
        Me.webHelp.ScriptErrorsSuppressed = True
        Me.webHelp.Size = New System.Drawing.Size(986, 646)
        Me.webHelp.TabIndex = 0
        '
        'tabVersions
        '
        Me.tabVersions.Controls.Add(Me.webVersions)
        Me.tabVersions.Location = New System.Drawing.Point(4, 22)
        Me.tabVersions.Name = "tabVersions"
        Me.tabVersions.Padding = New System.Windows.Forms.Padding(3)
        Me.tabVersions.Size = New System.Drawing.Size(992, 652)
        Me.tabVersions.TabIndex = 7
        Me.tabVersions.Text = "Versions"
        Me.tabVersions.UseVisualStyleBackColor = True
        '
        'webVersions
        '
        Me.webVersions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webVersions.Location = New System.Drawing.Point(3, 3)
        Me.webVersions.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webVersions.Name = "webVersions"
        Me.webVersions.ScriptErrorsSuppressed = True
        Me.webVersions.Size = New System.Drawing.Size(986, 646)
        Me.webVersions.TabIndex = 0
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.status, Me.statusCPU, Me.statusMem})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 678)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1000, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'status
        '
        Me.status.Name = "status"
        Me.status.Size = New System.Drawing.Size(875, 17)
        Me.status.Spring = True
        Me.status.Text = "Ready"
        Me.status.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'statusCPU
        '
        Me.statusCPU.Name = "statusCPU"
        Me.statusCPU.Size = New System.Drawing.Size(50, 17)
        Me.statusCPU.Text = "CPU 0%"
        '
        'statusMem
        '
        Me.statusMem.Name = "statusMem"
        Me.statusMem.Size = New System.Drawing.Size(75, 17)
        Me.statusMem.Text = "Memory 0%"
        '
        'timSchedules
        '
        Me.timSchedules.Interval = 60000
        '
        'timPinSchedule
        '
        Me.timPinSchedule.Interval = 60000
        '
        'timInvites
        '
        Me.timInvites.Interval = 60000
        '
        'timResourceCheck
        '
        Me.timResourceCheck.Interval = 5000
        '
        'timAutoRun
        '
        Me.timAutoRun.Interval = 60000
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.tabs)
        Me.Controls.Add(Me.StatusStrip1)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Social Multiplier"
        CType(Me.speedbar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPinterestMaxFollows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCPUMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMemMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabs.ResumeLayout(False)
        Me.tabPinterest.ResumeLayout(False)
        Me.tabPinterest.PerformLayout()
        Me.tabSchedules.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.tabWeb.ResumeLayout(False)
        Me.tabWeb.PerformLayout()
        Me.tabFollow.ResumeLayout(False)
        Me.tabPinning.ResumeLayout(False)
        Me.tabGroup.ResumeLayout(False)
        Me.tabHelp.ResumeLayout(False)
        Me.tabVersions.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
