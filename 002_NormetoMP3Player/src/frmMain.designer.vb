Partial Class frmMain
    Inherits Normeto.Inherits.Forms.FormBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.tmrPosition = New System.Windows.Forms.Timer(Me.components)
        Me.imglstPlaylists = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrPauseIcon = New System.Windows.Forms.Timer(Me.components)
        Me.TrayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.mnuTrayIcon = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTrack = New System.Windows.Forms.Label()
        Me.tmrSleep = New System.Windows.Forms.Timer(Me.components)
        Me.pnlSplit = New System.Windows.Forms.SplitContainer()
        Me.lvPlaylists = New Normeto.Controls.PKListView()
        Me.lstPlaygroups = New System.Windows.Forms.ComboBox()
        Me.lvTracks = New Normeto.Controls.PKListView()
        Me.cmdGotoTrack = New System.Windows.Forms.Button()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.StatusBar = New System.Windows.Forms.StatusStrip()
        Me.LeftBorder = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.SelectedTracks = New System.Windows.Forms.ToolStripStatusLabel()
        Me.RemainingTracks = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TotalTracks = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.imgSpeaker = New System.Windows.Forms.PictureBox()
        Me.Splitter = New System.Windows.Forms.Panel()
        Me.tsToolstrip = New Normeto.Controls.ToolStrip()
        Me.btnPlay = New System.Windows.Forms.ToolStripButton()
        Me.btnPause = New System.Windows.Forms.ToolStripButton()
        Me.btnStop = New System.Windows.Forms.ToolStripButton()
        Me.btnPrevious = New System.Windows.Forms.ToolStripButton()
        Me.btnNext = New System.Windows.Forms.ToolStripButton()
        Me.tsSpacerA = New System.Windows.Forms.ToolStripSeparator()
        Me.btnShuffle = New System.Windows.Forms.ToolStripButton()
        Me.btnRepeat = New System.Windows.Forms.ToolStripButton()
        Me.btnResetFlag = New System.Windows.Forms.ToolStripButton()
        Me.tsSpacerB = New System.Windows.Forms.ToolStripSeparator()
        Me.btnNewPlaylist = New System.Windows.Forms.ToolStripButton()
        Me.btnAddToPlaylist = New System.Windows.Forms.ToolStripButton()
        Me.btnSearchForFiles = New System.Windows.Forms.ToolStripButton()
        Me.tsSpacerC = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCatalogs = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsSpacerE = New System.Windows.Forms.ToolStripSeparator()
        Me.btnExtras = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btnOptions = New System.Windows.Forms.ToolStripButton()
        Me.slPosition = New Normeto.Slider.Bar()
        Me.slVolume = New Normeto.Slider.Bar()
        Me.mnuTrayIcon.SuspendLayout()
        CType(Me.pnlSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSplit.Panel1.SuspendLayout()
        Me.pnlSplit.Panel2.SuspendLayout()
        Me.pnlSplit.SuspendLayout()
        Me.StatusBar.SuspendLayout()
        CType(Me.imgSpeaker, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsToolstrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrPosition
        '
        Me.tmrPosition.Interval = 1000
        '
        'imglstPlaylists
        '
        Me.imglstPlaylists.ImageStream = CType(resources.GetObject("imglstPlaylists.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstPlaylists.TransparentColor = System.Drawing.Color.Transparent
        Me.imglstPlaylists.Images.SetKeyName(0, "Folder_16x16.png")
        Me.imglstPlaylists.Images.SetKeyName(1, "Artists_16x16.png")
        Me.imglstPlaylists.Images.SetKeyName(2, "Album_16x16.png")
        Me.imglstPlaylists.Images.SetKeyName(3, "book_blue_16x16.png")
        Me.imglstPlaylists.Images.SetKeyName(4, "book_green_16x16.png")
        Me.imglstPlaylists.Images.SetKeyName(5, "book_yellow_16x16.png")
        Me.imglstPlaylists.Images.SetKeyName(6, "book_red_16x16.png")
        '
        'tmrPauseIcon
        '
        Me.tmrPauseIcon.Interval = 1000
        '
        'TrayIcon
        '
        Me.TrayIcon.BalloonTipText = "Balloon Text"
        Me.TrayIcon.ContextMenuStrip = Me.mnuTrayIcon
        Me.TrayIcon.Icon = CType(resources.GetObject("TrayIcon.Icon"), System.Drawing.Icon)
        Me.TrayIcon.Visible = True
        '
        'mnuTrayIcon
        '
        Me.mnuTrayIcon.BackColor = System.Drawing.Color.DimGray
        Me.mnuTrayIcon.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.mnuTrayIcon.Name = "mnuTrayIcon"
        Me.mnuTrayIcon.Size = New System.Drawing.Size(182, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(181, 22)
        Me.ToolStripMenuItem1.Text = "ToolStripMenuItem1"
        '
        'lblTrack
        '
        Me.lblTrack.AutoSize = True
        Me.lblTrack.BackColor = System.Drawing.Color.Transparent
        Me.lblTrack.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTrack.Location = New System.Drawing.Point(75, 60)
        Me.lblTrack.Name = "lblTrack"
        Me.lblTrack.Size = New System.Drawing.Size(82, 16)
        Me.lblTrack.TabIndex = 4
        Me.lblTrack.Text = "Artist - Track"
        Me.ToolTip.SetToolTip(Me.lblTrack, "Dbl-Click to copy text")
        '
        'tmrSleep
        '
        Me.tmrSleep.Interval = 60000
        '
        'pnlSplit
        '
        Me.pnlSplit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlSplit.BackColor = System.Drawing.Color.Transparent
        Me.pnlSplit.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.pnlSplit.Location = New System.Drawing.Point(5, 85)
        Me.pnlSplit.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlSplit.Name = "pnlSplit"
        '
        'pnlSplit.Panel1
        '
        Me.pnlSplit.Panel1.Controls.Add(Me.lvPlaylists)
        Me.pnlSplit.Panel1.Controls.Add(Me.lstPlaygroups)
        Me.pnlSplit.Panel1MinSize = 100
        '
        'pnlSplit.Panel2
        '
        Me.pnlSplit.Panel2.Controls.Add(Me.lvTracks)
        Me.pnlSplit.Panel2MinSize = 200
        Me.pnlSplit.Size = New System.Drawing.Size(638, 216)
        Me.pnlSplit.SplitterDistance = 120
        Me.pnlSplit.SplitterWidth = 8
        Me.pnlSplit.TabIndex = 0
        '
        'lvPlaylists
        '
        Me.lvPlaylists.BackColor = System.Drawing.Color.DimGray
        Me.lvPlaylists.BackgroundImage = My.Resources.Resources.TileGray_7x7
        Me.lvPlaylists.BackgroundImageTiled = True
        Me.lvPlaylists.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvPlaylists.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvPlaylists.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvPlaylists.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvPlaylists.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvPlaylists.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvPlaylists.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvPlaylists.FullRowSelect = True
        Me.lvPlaylists.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvPlaylists.HideSelection = False
        Me.lvPlaylists.Location = New System.Drawing.Point(0, 24)
        Me.lvPlaylists.Margin = New System.Windows.Forms.Padding(4, 4, 4, 1)
        Me.lvPlaylists.MultiSelect = False
        Me.lvPlaylists.Name = "lvPlaylists"
        Me.lvPlaylists.OwnerDraw = True
        Me.lvPlaylists.SetItemFocusOnly = False
        Me.lvPlaylists.ShowColumnWidths = False
        Me.lvPlaylists.ShowGroups = False
        Me.lvPlaylists.ShowID = False
        Me.lvPlaylists.ShowItemToolTips = True
        Me.lvPlaylists.Size = New System.Drawing.Size(120, 192)
        Me.lvPlaylists.SmallImageList = Me.imglstPlaylists
        Me.lvPlaylists.TabIndex = 0
        Me.lvPlaylists.UseCompatibleStateImageBehavior = False
        Me.lvPlaylists.View = System.Windows.Forms.View.Details
        '
        'lstPlaygroups
        '
        Me.lstPlaygroups.BackColor = System.Drawing.Color.DimGray
        Me.lstPlaygroups.Dock = System.Windows.Forms.DockStyle.Top
        Me.lstPlaygroups.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstPlaygroups.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPlaygroups.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lstPlaygroups.FormattingEnabled = True
        Me.lstPlaygroups.Location = New System.Drawing.Point(0, 0)
        Me.lstPlaygroups.Margin = New System.Windows.Forms.Padding(4)
        Me.lstPlaygroups.Name = "lstPlaygroups"
        Me.lstPlaygroups.Size = New System.Drawing.Size(120, 24)
        Me.lstPlaygroups.TabIndex = 1
        '
        'lvTracks
        '
        Me.lvTracks.Alignment = System.Windows.Forms.ListViewAlignment.SnapToGrid
        Me.lvTracks.AllowDrop = True
        Me.lvTracks.BackColor = System.Drawing.Color.DimGray
        Me.lvTracks.BackgroundImage = My.Resources.Resources.TileGray_7x7
        Me.lvTracks.BackgroundImageTiled = True
        Me.lvTracks.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvTracks.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvTracks.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvTracks.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvTracks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvTracks.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvTracks.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvTracks.FullRowSelect = True
        Me.lvTracks.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvTracks.HideSelection = False
        Me.lvTracks.Location = New System.Drawing.Point(0, 0)
        Me.lvTracks.Margin = New System.Windows.Forms.Padding(1, 4, 4, 4)
        Me.lvTracks.Name = "lvTracks"
        Me.lvTracks.OwnerDraw = True
        Me.lvTracks.SetItemFocusOnly = False
        Me.lvTracks.ShowColumnWidths = False
        Me.lvTracks.ShowGroups = False
        Me.lvTracks.ShowID = False
        Me.lvTracks.ShowItemToolTips = True
        Me.lvTracks.Size = New System.Drawing.Size(510, 216)
        Me.lvTracks.TabIndex = 0
        Me.lvTracks.UseCompatibleStateImageBehavior = False
        Me.lvTracks.View = System.Windows.Forms.View.Details
        '
        'cmdGotoTrack
        '
        Me.cmdGotoTrack.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGotoTrack.BackColor = System.Drawing.Color.Transparent
        Me.cmdGotoTrack.FlatAppearance.BorderSize = 0
        Me.cmdGotoTrack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGotoTrack.Image = CType(resources.GetObject("cmdGotoTrack.Image"), System.Drawing.Image)
        Me.cmdGotoTrack.Location = New System.Drawing.Point(617, 55)
        Me.cmdGotoTrack.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdGotoTrack.Name = "cmdGotoTrack"
        Me.cmdGotoTrack.Size = New System.Drawing.Size(26, 26)
        Me.cmdGotoTrack.TabIndex = 8
        Me.cmdGotoTrack.TabStop = False
        Me.cmdGotoTrack.UseVisualStyleBackColor = False
        '
        'lblTime
        '
        Me.lblTime.AutoSize = True
        Me.lblTime.BackColor = System.Drawing.Color.Transparent
        Me.lblTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTime.Location = New System.Drawing.Point(379, 39)
        Me.lblTime.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(27, 16)
        Me.lblTime.TabIndex = 5
        Me.lblTime.Text = "--:--"
        '
        'StatusBar
        '
        Me.StatusBar.BackColor = System.Drawing.Color.Transparent
        Me.StatusBar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LeftBorder, Me.ProgressBar, Me.SelectedTracks, Me.RemainingTracks, Me.TotalTracks})
        Me.StatusBar.Location = New System.Drawing.Point(0, 301)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusBar.Size = New System.Drawing.Size(648, 23)
        Me.StatusBar.SizingGrip = False
        Me.StatusBar.TabIndex = 11
        Me.StatusBar.Text = "StatusStrip1"
        '
        'LeftBorder
        '
        Me.LeftBorder.Name = "LeftBorder"
        Me.LeftBorder.Size = New System.Drawing.Size(0, 18)
        '
        'ProgressBar
        '
        Me.ProgressBar.BackColor = System.Drawing.Color.SteelBlue
        Me.ProgressBar.Margin = New System.Windows.Forms.Padding(0)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(100, 23)
        Me.ProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar.Visible = False
        '
        'SelectedTracks
        '
        Me.SelectedTracks.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectedTracks.ForeColor = System.Drawing.Color.DarkGray
        Me.SelectedTracks.Name = "SelectedTracks"
        Me.SelectedTracks.Size = New System.Drawing.Size(432, 18)
        Me.SelectedTracks.Spring = True
        Me.SelectedTracks.Text = "1 track selected"
        Me.SelectedTracks.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RemainingTracks
        '
        Me.RemainingTracks.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.RemainingTracks.BorderStyle = System.Windows.Forms.Border3DStyle.Bump
        Me.RemainingTracks.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RemainingTracks.ForeColor = System.Drawing.Color.DarkGray
        Me.RemainingTracks.Name = "RemainingTracks"
        Me.RemainingTracks.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.RemainingTracks.Size = New System.Drawing.Size(128, 18)
        Me.RemainingTracks.Text = "401 tracks remaining"
        '
        'TotalTracks
        '
        Me.TotalTracks.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.TotalTracks.BorderStyle = System.Windows.Forms.Border3DStyle.Bump
        Me.TotalTracks.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalTracks.ForeColor = System.Drawing.Color.DarkGray
        Me.TotalTracks.Name = "TotalTracks"
        Me.TotalTracks.Size = New System.Drawing.Size(68, 18)
        Me.TotalTracks.Text = "420 tracks"
        Me.TotalTracks.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblStatus.Location = New System.Drawing.Point(5, 60)
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(67, 16)
        Me.lblStatus.TabIndex = 3
        Me.lblStatus.Text = "Stopped:"
        '
        'imgSpeaker
        '
        Me.imgSpeaker.BackColor = System.Drawing.Color.Transparent
        Me.imgSpeaker.Image = My.Resources.Resources.Volume_24x24
        Me.imgSpeaker.Location = New System.Drawing.Point(411, 35)
        Me.imgSpeaker.Margin = New System.Windows.Forms.Padding(4)
        Me.imgSpeaker.Name = "imgSpeaker"
        Me.imgSpeaker.Size = New System.Drawing.Size(26, 25)
        Me.imgSpeaker.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgSpeaker.TabIndex = 98
        Me.imgSpeaker.TabStop = False
        '
        'Splitter
        '
        Me.Splitter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Splitter.BackColor = System.Drawing.SystemColors.Control
        Me.Splitter.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.Splitter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Splitter.Location = New System.Drawing.Point(700, 150)
        Me.Splitter.Margin = New System.Windows.Forms.Padding(1)
        Me.Splitter.Name = "Splitter"
        Me.Splitter.Size = New System.Drawing.Size(13, 154)
        Me.Splitter.TabIndex = 99
        '
        'tsToolstrip
        '
        Me.tsToolstrip.AutoSize = False
        Me.tsToolstrip.BackColor = System.Drawing.Color.Transparent
        Me.tsToolstrip.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsToolstrip.GripMargin = New System.Windows.Forms.Padding(0)
        Me.tsToolstrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsToolstrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsToolstrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPlay, Me.btnPause, Me.btnStop, Me.btnPrevious, Me.btnNext, Me.tsSpacerA, Me.btnShuffle, Me.btnRepeat, Me.btnResetFlag, Me.tsSpacerB, Me.btnNewPlaylist, Me.btnAddToPlaylist, Me.btnSearchForFiles, Me.tsSpacerC, Me.btnCatalogs, Me.tsSpacerE, Me.btnExtras, Me.btnOptions})
        Me.tsToolstrip.Location = New System.Drawing.Point(0, 0)
        Me.tsToolstrip.Name = "tsToolstrip"
        Me.tsToolstrip.Size = New System.Drawing.Size(648, 33)
        Me.tsToolstrip.TabIndex = 9
        Me.tsToolstrip.Text = "ToolStrip1"
        '
        'btnPlay
        '
        Me.btnPlay.AutoToolTip = False
        Me.btnPlay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPlay.Enabled = False
        Me.btnPlay.Image = My.Resources.Resources.Control_Play_Off_24x24
        Me.btnPlay.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPlay.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPlay.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.btnPlay.Name = "btnPlay"
        Me.btnPlay.Size = New System.Drawing.Size(28, 30)
        Me.btnPlay.Text = "ToolStripButton1"
        '
        'btnPause
        '
        Me.btnPause.AutoToolTip = False
        Me.btnPause.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPause.Enabled = False
        Me.btnPause.Image = My.Resources.Resources.Control_Pause_24x24
        Me.btnPause.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPause.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPause.Name = "btnPause"
        Me.btnPause.Size = New System.Drawing.Size(28, 30)
        Me.btnPause.Text = "ToolStripButton2"
        '
        'btnStop
        '
        Me.btnStop.AutoToolTip = False
        Me.btnStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnStop.Enabled = False
        Me.btnStop.Image = My.Resources.Resources.Control_Stop_24x24
        Me.btnStop.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStop.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(28, 30)
        Me.btnStop.Text = "ToolStripButton3"
        '
        'btnPrevious
        '
        Me.btnPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrevious.Enabled = False
        Me.btnPrevious.Image = My.Resources.Resources.Control_Previous_Off_24x24
        Me.btnPrevious.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPrevious.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(28, 30)
        '
        'btnNext
        '
        Me.btnNext.AutoToolTip = False
        Me.btnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNext.Enabled = False
        Me.btnNext.Image = My.Resources.Resources.Control_Next_24x24
        Me.btnNext.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNext.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(28, 30)
        '
        'tsSpacerA
        '
        Me.tsSpacerA.AutoSize = False
        Me.tsSpacerA.Name = "tsSpacerA"
        Me.tsSpacerA.Size = New System.Drawing.Size(2, 32)
        '
        'btnShuffle
        '
        Me.btnShuffle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShuffle.Image = My.Resources.Resources.Shuffle_Off_24x24
        Me.btnShuffle.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnShuffle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnShuffle.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.btnShuffle.Name = "btnShuffle"
        Me.btnShuffle.Size = New System.Drawing.Size(28, 30)
        Me.btnShuffle.Text = "ToolStripButton7"
        Me.btnShuffle.ToolTipText = "Shuffle Mode [Off]"
        '
        'btnRepeat
        '
        Me.btnRepeat.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRepeat.Image = My.Resources.Resources.Repeat_Off_24x24
        Me.btnRepeat.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnRepeat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRepeat.Name = "btnRepeat"
        Me.btnRepeat.Size = New System.Drawing.Size(28, 30)
        Me.btnRepeat.Text = "ToolStripButton6"
        Me.btnRepeat.ToolTipText = "Repeat Mode [Off]"
        '
        'btnResetFlag
        '
        Me.btnResetFlag.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnResetFlag.Image = My.Resources.Resources.flag_green_24x24
        Me.btnResetFlag.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnResetFlag.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnResetFlag.Name = "btnResetFlag"
        Me.btnResetFlag.Size = New System.Drawing.Size(28, 30)
        Me.btnResetFlag.Text = "ToolStripButton11"
        Me.btnResetFlag.ToolTipText = "Reset Played Flag"
        '
        'tsSpacerB
        '
        Me.tsSpacerB.AutoSize = False
        Me.tsSpacerB.Name = "tsSpacerB"
        Me.tsSpacerB.Size = New System.Drawing.Size(2, 32)
        '
        'btnNewPlaylist
        '
        Me.btnNewPlaylist.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNewPlaylist.Image = My.Resources.Resources.Playlist_Add_24x24
        Me.btnNewPlaylist.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnNewPlaylist.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNewPlaylist.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.btnNewPlaylist.Name = "btnNewPlaylist"
        Me.btnNewPlaylist.Size = New System.Drawing.Size(28, 30)
        Me.btnNewPlaylist.Text = "ToolStripButton5"
        Me.btnNewPlaylist.ToolTipText = "Create Playlist"
        '
        'btnAddToPlaylist
        '
        Me.btnAddToPlaylist.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAddToPlaylist.Image = My.Resources.Resources.Add_to_Playlist_24x24
        Me.btnAddToPlaylist.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnAddToPlaylist.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAddToPlaylist.Name = "btnAddToPlaylist"
        Me.btnAddToPlaylist.Size = New System.Drawing.Size(28, 30)
        Me.btnAddToPlaylist.Text = "ToolStripButton4"
        Me.btnAddToPlaylist.ToolTipText = "Add selected Tracks to Playlist"
        '
        'btnSearchForFiles
        '
        Me.btnSearchForFiles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearchForFiles.Image = My.Resources.Resources.Search_24x24
        Me.btnSearchForFiles.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSearchForFiles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSearchForFiles.Name = "btnSearchForFiles"
        Me.btnSearchForFiles.Size = New System.Drawing.Size(28, 30)
        Me.btnSearchForFiles.Text = "ToolStripButton3"
        Me.btnSearchForFiles.ToolTipText = "Search for Tracks"
        '
        'tsSpacerC
        '
        Me.tsSpacerC.AutoSize = False
        Me.tsSpacerC.Name = "tsSpacerC"
        Me.tsSpacerC.Size = New System.Drawing.Size(2, 32)
        '
        'btnCatalogs
        '
        Me.btnCatalogs.BackColor = System.Drawing.Color.Transparent
        Me.btnCatalogs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCatalogs.Image = My.Resources.Resources.books_blue_green_24x24
        Me.btnCatalogs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnCatalogs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCatalogs.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.btnCatalogs.Name = "btnCatalogs"
        Me.btnCatalogs.Size = New System.Drawing.Size(37, 30)
        '
        'tsSpacerE
        '
        Me.tsSpacerE.AutoSize = False
        Me.tsSpacerE.Name = "tsSpacerE"
        Me.tsSpacerE.Size = New System.Drawing.Size(2, 32)
        '
        'btnExtras
        '
        Me.btnExtras.AutoToolTip = False
        Me.btnExtras.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnExtras.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExtras.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.btnExtras.Image = CType(resources.GetObject("btnExtras.Image"), System.Drawing.Image)
        Me.btnExtras.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnExtras.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExtras.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.btnExtras.Name = "btnExtras"
        Me.btnExtras.ShowDropDownArrow = False
        Me.btnExtras.Size = New System.Drawing.Size(28, 30)
        Me.btnExtras.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'btnOptions
        '
        Me.btnOptions.AutoSize = False
        Me.btnOptions.BackColor = System.Drawing.Color.Transparent
        Me.btnOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOptions.Image = My.Resources.Resources.Options_24x24
        Me.btnOptions.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOptions.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(28, 30)
        Me.btnOptions.Text = "ToolStripButton16"
        Me.btnOptions.ToolTipText = "Options"
        '
        'slPosition
        '
        Me.slPosition.BackColor = System.Drawing.Color.Transparent
        Me.slPosition.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.slPosition.Enabled = False
        Me.slPosition.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.slPosition.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.slPosition.IndentHeight = 6
        Me.slPosition.LargeChange = CType(100, Long)
        Me.slPosition.Location = New System.Drawing.Point(5, 34)
        Me.slPosition.Margin = New System.Windows.Forms.Padding(4)
        Me.slPosition.Maximum = CType(100, Long)
        Me.slPosition.Minimum = CType(0, Long)
        Me.slPosition.Name = "slPosition"
        Me.slPosition.Size = New System.Drawing.Size(373, 26)
        Me.slPosition.TabIndex = 6
        Me.slPosition.TabStop = False
        Me.slPosition.TextTickStyle = System.Windows.Forms.TickStyle.None
        Me.slPosition.TickColor = System.Drawing.Color.Black
        Me.slPosition.TickHeight = 4
        Me.slPosition.TickStyle = System.Windows.Forms.TickStyle.None
        Me.slPosition.TrackerColor = System.Drawing.Color.Gray
        Me.slPosition.TrackerSize = New System.Drawing.Size(14, 14)
        Me.slPosition.TrackLineColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.slPosition.TrackLineHeight = 2
        Me.slPosition.Value = CType(0, Long)
        '
        'slVolume
        '
        Me.slVolume.BackColor = System.Drawing.Color.Transparent
        Me.slVolume.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.slVolume.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.slVolume.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.slVolume.IndentHeight = 6
        Me.slVolume.LargeChange = CType(100, Long)
        Me.slVolume.Location = New System.Drawing.Point(437, 34)
        Me.slVolume.Margin = New System.Windows.Forms.Padding(4)
        Me.slVolume.Maximum = CType(1000, Long)
        Me.slVolume.Minimum = CType(0, Long)
        Me.slVolume.Name = "slVolume"
        Me.slVolume.Size = New System.Drawing.Size(209, 26)
        Me.slVolume.TabIndex = 7
        Me.slVolume.TabStop = False
        Me.slVolume.TextTickStyle = System.Windows.Forms.TickStyle.None
        Me.slVolume.TickColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.slVolume.TickHeight = 4
        Me.slVolume.TickStyle = System.Windows.Forms.TickStyle.None
        Me.slVolume.TrackerColor = System.Drawing.Color.Gray
        Me.slVolume.TrackerSize = New System.Drawing.Size(14, 14)
        Me.slVolume.TrackLineColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.slVolume.TrackLineHeight = 2
        Me.slVolume.Value = CType(0, Long)
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.TileBlue_8x8
        Me.ClientSize = New System.Drawing.Size(648, 324)
        Me.Controls.Add(Me.lblTrack)
        Me.Controls.Add(Me.pnlSplit)
        Me.Controls.Add(Me.cmdGotoTrack)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.imgSpeaker)
        Me.Controls.Add(Me.Splitter)
        Me.Controls.Add(Me.tsToolstrip)
        Me.Controls.Add(Me.slPosition)
        Me.Controls.Add(Me.slVolume)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(664, 363)
        Me.Name = "frmMain"
        Me.Opacity = 0.99R
        Me.Text = "frmMain"
        Me.mnuTrayIcon.ResumeLayout(False)
        Me.pnlSplit.Panel1.ResumeLayout(False)
        Me.pnlSplit.Panel2.ResumeLayout(False)
        CType(Me.pnlSplit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSplit.ResumeLayout(False)
        Me.StatusBar.ResumeLayout(False)
        Me.StatusBar.PerformLayout()
        CType(Me.imgSpeaker, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsToolstrip.ResumeLayout(False)
        Me.tsToolstrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
