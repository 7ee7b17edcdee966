<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PinterestAutoPinSchedule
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PinterestAutoPinSchedule))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtKeywords = New System.Windows.Forms.TextBox()
        Me.chkCreativeCommons = New System.Windows.Forms.CheckBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.lvwImages = New System.Windows.Forms.ListView()
        Me.imgList = New System.Windows.Forms.ImageList(Me.components)
        Me.lblImageCount = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboAccount = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtBoard = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtURLs = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDescriptions = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.numFrequency = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.chkRemove = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.numDescFrequency = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.chkNoPreview = New System.Windows.Forms.CheckBox()
        Me.imgList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btnLoadFromSchedule = New System.Windows.Forms.Button()
        Me.btnImportImages = New System.Windows.Forms.Button()
        Me.openfile = New System.Windows.Forms.OpenFileDialog()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chkPageSnippet = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtReadMore = New System.Windows.Forms.TextBox()
        Me.btnCrawlSite = New System.Windows.Forms.Button()
        Me.chkTallImages = New System.Windows.Forms.CheckBox()
        Me.chkSkipFirst = New System.Windows.Forms.CheckBox()
        Me.chkOriginalURL = New System.Windows.Forms.CheckBox()
        Me.btnFindPop = New System.Windows.Forms.Button()
        Me.chkNoTitles = New System.Windows.Forms.CheckBox()
        CType(Me.numFrequency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDescFrequency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(122, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Image Keywords"
        '
        'txtKeywords
        '
        Me.txtKeywords.AcceptsReturn = True
        Me.txtKeywords.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKeywords.Location = New System.Drawing.Point(140, 36)
        Me.txtKeywords.Multiline = True
        Me.txtKeywords.Name = "txtKeywords"
        Me.txtKeywords.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtKeywords.Size = New System.Drawing.Size(196, 85)
        Me.txtKeywords.TabIndex = 0
        '
        'chkCreativeCommons
        '
        Me.chkCreativeCommons.AutoSize = True
        Me.chkCreativeCommons.Location = New System.Drawing.Point(17, 133)
        Me.chkCreativeCommons.Name = "chkCreativeCommons"
        Me.chkCreativeCommons.Size = New System.Drawing.Size(175, 17)
        Me.chkCreativeCommons.TabIndex = 2
        Me.chkCreativeCommons.Text = "Creative Commons images only."
        Me.chkCreativeCommons.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(343, 34)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(75, 23)
        Me.btnSearch.TabIndex = 3
        Me.btnSearch.Text = "Find Images"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'lvwImages
        '
        Me.lvwImages.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwImages.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lvwImages.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lvwImages.LabelEdit = True
        Me.lvwImages.LargeImageList = Me.imgList
        Me.lvwImages.Location = New System.Drawing.Point(15, 177)
        Me.lvwImages.Name = "lvwImages"
        Me.lvwImages.Size = New System.Drawing.Size(748, 178)
        Me.lvwImages.TabIndex = 4
        Me.lvwImages.UseCompatibleStateImageBehavior = False
        '
        'imgList
        '
        Me.imgList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imgList.ImageSize = New System.Drawing.Size(128, 128)
        Me.imgList.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblImageCount
        '
        Me.lblImageCount.AutoSize = True
        Me.lblImageCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImageCount.ForeColor = System.Drawing.Color.Blue
        Me.lblImageCount.Location = New System.Drawing.Point(14, 159)
        Me.lblImageCount.Name = "lblImageCount"
        Me.lblImageCount.Size = New System.Drawing.Size(110, 15)
        Me.lblImageCount.TabIndex = 5
        Me.lblImageCount.Text = "0 Images Found"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 369)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 32)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Pin To Boards" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(one per line)"
        '
        'cboAccount
        '
        Me.cboAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAccount.FormattingEnabled = True
        Me.cboAccount.Location = New System.Drawing.Point(140, 4)
        Me.cboAccount.Name = "cboAccount"
        Me.cboAccount.Size = New System.Drawing.Size(255, 24)
        Me.cboAccount.TabIndex = 15
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 16)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Account"
        '
        'txtBoard
        '
        Me.txtBoard.AcceptsReturn = True
        Me.txtBoard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtBoard.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBoard.Location = New System.Drawing.Point(140, 369)
        Me.txtBoard.Multiline = True
        Me.txtBoard.Name = "txtBoard"
        Me.txtBoard.Size = New System.Drawing.Size(196, 44)
        Me.txtBoard.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(14, 448)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Target URLs"
        '
        'txtURLs
        '
        Me.txtURLs.AcceptsReturn = True
        Me.txtURLs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtURLs.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtURLs.Location = New System.Drawing.Point(139, 443)
        Me.txtURLs.Multiline = True
        Me.txtURLs.Name = "txtURLs"
        Me.txtURLs.Size = New System.Drawing.Size(624, 65)
        Me.txtURLs.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(17, 464)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 16)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "(one per line)"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(17, 608)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 16)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "(one per line)"
        '
        'txtDescriptions
        '
        Me.txtDescriptions.AcceptsReturn = True
        Me.txtDescriptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDescriptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescriptions.Location = New System.Drawing.Point(139, 577)
        Me.txtDescriptions.Multiline = True
        Me.txtDescriptions.Name = "txtDescriptions"
        Me.txtDescriptions.Size = New System.Drawing.Size(624, 65)
        Me.txtDescriptions.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(14, 582)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(121, 16)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Pin Descriptions"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(15, 713)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(121, 16)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Pin Image Every"
        '
        'numFrequency
        '
        Me.numFrequency.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.numFrequency.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numFrequency.Location = New System.Drawing.Point(139, 713)
        Me.numFrequency.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.numFrequency.Value = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numFrequency.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numFrequency.Name = "numFrequency"
        Me.numFrequency.Size = New System.Drawing.Size(120, 22)
        Me.numFrequency.TabIndex = 9
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(265, 715)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(61, 16)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "Minutes"
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(508, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(255, 121)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = resources.GetString("Label10.Text")
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(688, 750)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 12
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(607, 750)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'chkRemove
        '
        Me.chkRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkRemove.AutoSize = True
        Me.chkRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRemove.Location = New System.Drawing.Point(18, 750)
        Me.chkRemove.Name = "chkRemove"
        Me.chkRemove.Size = New System.Drawing.Size(349, 20)
        Me.chkRemove.TabIndex = 10
        Me.chkRemove.Text = "Remove pinned images (avoid duplicate pins)."
        Me.chkRemove.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(14, 685)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(163, 16)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "Add Description Every"
        '
        'numDescFrequency
        '
        Me.numDescFrequency.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.numDescFrequency.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numDescFrequency.Location = New System.Drawing.Point(183, 683)
        Me.numDescFrequency.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numDescFrequency.Name = "numDescFrequency"
        Me.numDescFrequency.Size = New System.Drawing.Size(76, 22)
        Me.numDescFrequency.TabIndex = 9
        Me.numDescFrequency.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(265, 685)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(38, 16)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "Pins"
        '
        'chkNoPreview
        '
        Me.chkNoPreview.AutoSize = True
        Me.chkNoPreview.Location = New System.Drawing.Point(372, 133)
        Me.chkNoPreview.Name = "chkNoPreview"
        Me.chkNoPreview.Size = New System.Drawing.Size(276, 17)
        Me.chkNoPreview.TabIndex = 4
        Me.chkNoPreview.Text = "Don't load image previews (faster/less memory used)."
        Me.chkNoPreview.UseVisualStyleBackColor = True
        '
        'imgList2
        '
        Me.imgList2.ImageStream = CType(resources.GetObject("imgList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.status})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 781)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(776, 22)
        Me.StatusStrip1.TabIndex = 35
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'status
        '
        Me.status.Name = "status"
        Me.status.Size = New System.Drawing.Size(0, 17)
        '
        'btnLoadFromSchedule
        '
        Me.btnLoadFromSchedule.Location = New System.Drawing.Point(343, 63)
        Me.btnLoadFromSchedule.Name = "btnLoadFromSchedule"
        Me.btnLoadFromSchedule.Size = New System.Drawing.Size(159, 26)
        Me.btnLoadFromSchedule.TabIndex = 36
        Me.btnLoadFromSchedule.Text = "Load Images From Schedule"
        Me.btnLoadFromSchedule.UseVisualStyleBackColor = True
        '
        'btnImportImages
        '
        Me.btnImportImages.Location = New System.Drawing.Point(424, 34)
        Me.btnImportImages.Name = "btnImportImages"
        Me.btnImportImages.Size = New System.Drawing.Size(78, 23)
        Me.btnImportImages.TabIndex = 37
        Me.btnImportImages.Text = "Import Images"
        Me.btnImportImages.UseVisualStyleBackColor = True
        '
        'openfile
        '
        Me.openfile.Filter = "Comma Separated Value File (*.csv)|*.csv"
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(356, 364)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(408, 49)
        Me.Label13.TabIndex = 38
        Me.Label13.Text = "[IMAGE_TITLE] in the Target URL or Pin Description will be replaced with the text" & _
            " shown below the images above. [EIMAGE_TITLE] will be replaced with a URL-encoded" & _
            " version."
        '
        'chkPageSnippet
        '
        Me.chkPageSnippet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkPageSnippet.AutoSize = True
        Me.chkPageSnippet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPageSnippet.Location = New System.Drawing.Point(20, 514)
        Me.chkPageSnippet.Name = "chkPageSnippet"
        Me.chkPageSnippet.Size = New System.Drawing.Size(683, 20)
        Me.chkPageSnippet.TabIndex = 4
        Me.chkPageSnippet.Text = "Use a page snippet from the target URL as the description (snippet is generated a" & _
            "utomatically)."
        Me.chkPageSnippet.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(74, 540)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(119, 16)
        Me.Label14.TabIndex = 39
        Me.Label14.Text = "Read More Text"
        '
        'txtReadMore
        '
        Me.txtReadMore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtReadMore.Enabled = False
        Me.txtReadMore.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReadMore.Location = New System.Drawing.Point(207, 540)
        Me.txtReadMore.Name = "txtReadMore"
        Me.txtReadMore.Size = New System.Drawing.Size(373, 22)
        Me.txtReadMore.TabIndex = 5
        Me.txtReadMore.Text = "FULL ARTICLE @ [TARGET_URL]"
        '
        'btnCrawlSite
        '
        Me.btnCrawlSite.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCrawlSite.Location = New System.Drawing.Point(12, 484)
        Me.btnCrawlSite.Name = "btnCrawlSite"
        Me.btnCrawlSite.Size = New System.Drawing.Size(112, 23)
        Me.btnCrawlSite.TabIndex = 41
        Me.btnCrawlSite.Text = "Crawl Site For URLs"
        Me.btnCrawlSite.UseVisualStyleBackColor = True
        '
        'chkTallImages
        '
        Me.chkTallImages.AutoSize = True
        Me.chkTallImages.Location = New System.Drawing.Point(198, 133)
        Me.chkTallImages.Name = "chkTallImages"
        Me.chkTallImages.Size = New System.Drawing.Size(168, 17)
        Me.chkTallImages.TabIndex = 3
        Me.chkTallImages.Text = "Tall images only (more visible)."
        Me.chkTallImages.UseVisualStyleBackColor = True
        '
        'chkSkipFirst
        '
        Me.chkSkipFirst.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSkipFirst.AutoSize = True
        Me.chkSkipFirst.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSkipFirst.Location = New System.Drawing.Point(586, 542)
        Me.chkSkipFirst.Name = "chkSkipFirst"
        Me.chkSkipFirst.Size = New System.Drawing.Size(163, 20)
        Me.chkSkipFirst.TabIndex = 6
        Me.chkSkipFirst.Text = "Skip first paragraph"
        Me.chkSkipFirst.UseVisualStyleBackColor = True
        '
        'chkOriginalURL
        '
        Me.chkOriginalURL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkOriginalURL.AutoSize = True
        Me.chkOriginalURL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOriginalURL.Location = New System.Drawing.Point(20, 419)
        Me.chkOriginalURL.Name = "chkOriginalURL"
        Me.chkOriginalURL.Size = New System.Drawing.Size(680, 20)
        Me.chkOriginalURL.TabIndex = 2
        Me.chkOriginalURL.Text = "Use page image was found as image target URL (you can add your URL to the pin des" & _
            "cription)."
        Me.chkOriginalURL.UseVisualStyleBackColor = True
        '
        'btnFindPop
        '
        Me.btnFindPop.Location = New System.Drawing.Point(342, 95)
        Me.btnFindPop.Name = "btnFindPop"
        Me.btnFindPop.Size = New System.Drawing.Size(159, 26)
        Me.btnFindPop.TabIndex = 42
        Me.btnFindPop.Text = "Find Popular Pinterest Images"
        Me.btnFindPop.UseVisualStyleBackColor = True
        '
        'chkNoTitles
        '
        Me.chkNoTitles.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkNoTitles.AutoSize = True
        Me.chkNoTitles.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNoTitles.Location = New System.Drawing.Point(20, 648)
        Me.chkNoTitles.Name = "chkNoTitles"
        Me.chkNoTitles.Size = New System.Drawing.Size(331, 20)
        Me.chkNoTitles.TabIndex = 8
        Me.chkNoTitles.Text = "Do not pin image titles, just the descriptions."
        Me.chkNoTitles.UseVisualStyleBackColor = True
        '
        'PinterestAutoPinSchedule
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(776, 803)
        Me.Controls.Add(Me.chkNoTitles)
        Me.Controls.Add(Me.btnFindPop)
        Me.Controls.Add(Me.chkOriginalURL)
        Me.Controls.Add(Me.chkSkipFirst)
        Me.Controls.Add(Me.chkTallImages)
        Me.Controls.Add(Me.btnCrawlSite)
        Me.Controls.Add(Me.txtReadMore)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.chkPageSnippet)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.btnImportImages)
        Me.Controls.Add(Me.btnLoadFromSchedule)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.chkNoPreview)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.numDescFrequency)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.chkRemove)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.numFrequency)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtDescriptions)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtURLs)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtBoard)
        Me.Controls.Add(Me.cboAccount)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblImageCount)
        Me.Controls.Add(Me.lvwImages)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.chkCreativeCommons)
        Me.Controls.Add(Me.txtKeywords)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PinterestAutoPinSchedule"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pinterest Auto Pin Schedule"
        CType(Me.numFrequency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDescFrequency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtKeywords As System.Windows.Forms.TextBox
    Friend WithEvents chkCreativeCommons As System.Windows.Forms.CheckBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents lvwImages As System.Windows.Forms.ListView
    Friend WithEvents imgList As System.Windows.Forms.ImageList
    Friend WithEvents lblImageCount As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboAccount As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtBoard As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtURLs As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDescriptions As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents numFrequency As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkRemove As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents numDescFrequency As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkNoPreview As System.Windows.Forms.CheckBox
    Friend WithEvents imgList2 As System.Windows.Forms.ImageList
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnLoadFromSchedule As System.Windows.Forms.Button
    Friend WithEvents btnImportImages As System.Windows.Forms.Button
    Friend WithEvents openfile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkPageSnippet As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtReadMore As System.Windows.Forms.TextBox
    Friend WithEvents btnCrawlSite As System.Windows.Forms.Button
    Friend WithEvents chkTallImages As System.Windows.Forms.CheckBox
    Friend WithEvents chkSkipFirst As System.Windows.Forms.CheckBox
    Friend WithEvents chkOriginalURL As System.Windows.Forms.CheckBox
    Friend WithEvents btnFindPop As System.Windows.Forms.Button
    Friend WithEvents chkNoTitles As System.Windows.Forms.CheckBox
End Class
