Partial Class frmOptions
    Inherits Normeto.Inherits.Forms.frmOptionsBase


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.chkAlwaysChooseCatalog = New System.Windows.Forms.CheckBox()
        Me.chkAutoSkipMissingTrack = New System.Windows.Forms.CheckBox()
        Me.lblBookmark = New System.Windows.Forms.Label()
        Me.lblQuickQueue = New System.Windows.Forms.Label()
        Me.lblPlayed = New System.Windows.Forms.Label()
        Me.lblNext = New System.Windows.Forms.Label()
        Me.lblLoop = New System.Windows.Forms.Label()
        Me.lblError = New System.Windows.Forms.Label()
        Me.txtExtensions = New System.Windows.Forms.TextBox()
        Me.lblSearchLyricsURL = New System.Windows.Forms.Label()
        Me.txtSearchLyricsURL = New System.Windows.Forms.TextBox()
        Me.chkPlayedFlagOnPlaylistLoad = New System.Windows.Forms.CheckBox()
        Me.chkPlayedFlagOnPlaylistComplete = New System.Windows.Forms.CheckBox()
        Me.chkShowDeleteConfirmationDialog = New System.Windows.Forms.CheckBox()
        Me.txtSearchTabURL = New System.Windows.Forms.TextBox()
        Me.lblSearchTabURL = New System.Windows.Forms.Label()
        Me.chkTrackFocus = New System.Windows.Forms.CheckBox()
        Me.grpExtensions = New System.Windows.Forms.GroupBox()
        Me.lblExtensions = New System.Windows.Forms.Label()
        Me.cmdResetPlaylistWidths = New System.Windows.Forms.Button()
        Me.cmdCopySystemVolume = New System.Windows.Forms.Button()
        Me.chkSystemVolume = New System.Windows.Forms.CheckBox()
        Me.lvExcludedFolders = New Normeto.Controls.ListView()
        Me.cmdAddExcludedFolder = New System.Windows.Forms.Button()
        Me.txtExcludedFolder = New System.Windows.Forms.TextBox()
        Me.pnlSearch = New Normeto.Controls.Panel()
        Me.chkShowLyricSearch = New System.Windows.Forms.CheckBox()
        Me.chkShowTabSearch = New System.Windows.Forms.CheckBox()
        Me.cmdCopyVolume = New System.Windows.Forms.Button()
        Me.pnlRefreshTags = New System.Windows.Forms.GroupBox()
        Me.lblRefreshTags = New System.Windows.Forms.Label()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.chkSkipTrackOnDelete = New System.Windows.Forms.CheckBox()
        Me.chkAutoSkipRemoveTrack = New System.Windows.Forms.CheckBox()
        Me.chkStartupVolume = New System.Windows.Forms.CheckBox()
        Me.pnlColors = New System.Windows.Forms.Panel()
        Me.imgPlaying = New System.Windows.Forms.PictureBox()
        Me.lblPlaying = New System.Windows.Forms.Label()
        Me.imgDefaults = New System.Windows.Forms.PictureBox()
        Me.lblDefault = New System.Windows.Forms.Label()
        Me.imgDefault = New System.Windows.Forms.PictureBox()
        Me.lvColorSample = New Normeto.Controls.ListView()
        Me.imgBookmark = New System.Windows.Forms.PictureBox()
        Me.imgError = New System.Windows.Forms.PictureBox()
        Me.imgLoop = New System.Windows.Forms.PictureBox()
        Me.imgQuickQueue = New System.Windows.Forms.PictureBox()
        Me.imgNext = New System.Windows.Forms.PictureBox()
        Me.imgPlayed = New System.Windows.Forms.PictureBox()
        Me.pnlCatalog = New Normeto.Controls.Panel()
        Me.lblCatalogName = New System.Windows.Forms.Label()
        Me.chkMarkPlayed = New System.Windows.Forms.CheckBox()
        Me.grpVolumes = New System.Windows.Forms.GroupBox()
        Me.lblVolumes = New System.Windows.Forms.Label()
        Me.slStartupVolume = New Normeto.Slider.Bar()
        Me.slSystemVolume = New Normeto.Slider.Bar()
        Me.grpExclusions = New System.Windows.Forms.GroupBox()
        Me.chkSPACER = New System.Windows.Forms.CheckBox()
        Me.lblCatalogOrder = New System.Windows.Forms.Label()
        Me.lstCatalogOrder = New System.Windows.Forms.ComboBox()
        Me.cmdPurgeDB = New System.Windows.Forms.Button()
        Me.lvpoHistory = New Normeto.Controls.ListView()
        Me.chkShowNotification = New System.Windows.Forms.CheckBox()
        Me.pnlTrayIcon = New Normeto.Controls.Panel()
        Me.imgTrayOpenFolder = New System.Windows.Forms.PictureBox()
        Me.imgTraySep1 = New System.Windows.Forms.PictureBox()
        Me.imgTrayBottom = New System.Windows.Forms.PictureBox()
        Me.imgTrayDelete = New System.Windows.Forms.PictureBox()
        Me.imgTrayExclude = New System.Windows.Forms.PictureBox()
        Me.imgTraySep3 = New System.Windows.Forms.PictureBox()
        Me.imgTrayExcludeAlbum = New System.Windows.Forms.PictureBox()
        Me.imgTrayExcludeArtist = New System.Windows.Forms.PictureBox()
        Me.imgTraySkipAlbum = New System.Windows.Forms.PictureBox()
        Me.imgTraySkipArtist = New System.Windows.Forms.PictureBox()
        Me.imgTrayBookmark = New System.Windows.Forms.PictureBox()
        Me.imgTraySep2 = New System.Windows.Forms.PictureBox()
        Me.imgTrayTop = New System.Windows.Forms.PictureBox()
        Me.lblTrayIconCatalogName = New System.Windows.Forms.Label()
        Me.lblTrayIcon = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlMetadataSync = New System.Windows.Forms.GroupBox()
        Me.cmdMetadataSyncExport = New System.Windows.Forms.Button()
        Me.lblMetadataSync = New System.Windows.Forms.Label()
        Me.cmdMetadataSyncImport = New System.Windows.Forms.Button()
        Me.lvTracksObject = New Normeto.Controls.ListView()
        Me.lvOptionsObject = New Normeto.Controls.ListView()
        Me.txtShufflePlusCount = New System.Windows.Forms.TextBox()
        Me.chkShufflePlus = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlDatabase.SuspendLayout
        Me.pnlGeneral.SuspendLayout
        Me.pnlApplication.SuspendLayout
        Me.pnlDebug.SuspendLayout
        Me.pnlBottomBar.SuspendLayout
        Me.pnlHeader.SuspendLayout
        CType(Me.imgToolbar0,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgToolbar1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgToolbar2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgToolbar3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgToolbar4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgToolbar5,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgToolbar6,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgToolbar7,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgToolbar8,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgToolbar9,System.ComponentModel.ISupportInitialize).BeginInit
        Me.grpExtensions.SuspendLayout
        Me.pnlSearch.SuspendLayout
        Me.pnlRefreshTags.SuspendLayout
        Me.pnlColors.SuspendLayout
        CType(Me.imgPlaying,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgDefaults,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgDefault,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgBookmark,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgError,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgLoop,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgQuickQueue,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgNext,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgPlayed,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnlCatalog.SuspendLayout
        Me.grpVolumes.SuspendLayout
        Me.grpExclusions.SuspendLayout
        Me.pnlTrayIcon.SuspendLayout
        CType(Me.imgTrayOpenFolder,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgTraySep1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgTrayBottom,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgTrayDelete,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgTrayExclude,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgTraySep3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgTrayExcludeAlbum,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgTrayExcludeArtist,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgTraySkipAlbum,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgTraySkipArtist,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgTrayBookmark,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgTraySep2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgTrayTop,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnlMetadataSync.SuspendLayout
        Me.SuspendLayout
        '
        'pnlDatabase
        '
        Me.pnlDatabase.Location = New System.Drawing.Point(1200, 88)
        '
        'pnlGeneral
        '
        Me.pnlGeneral.Controls.Add(Me.txtShufflePlusCount)
        Me.pnlGeneral.Controls.Add(Me.Label2)
        Me.pnlGeneral.Controls.Add(Me.pnlMetadataSync)
        Me.pnlGeneral.Controls.Add(Me.chkShowNotification)
        Me.pnlGeneral.Controls.Add(Me.lblCatalogOrder)
        Me.pnlGeneral.Controls.Add(Me.chkShufflePlus)
        Me.pnlGeneral.Controls.Add(Me.lstCatalogOrder)
        Me.pnlGeneral.Controls.Add(Me.pnlSearch)
        Me.pnlGeneral.Controls.Add(Me.chkSPACER)
        Me.pnlGeneral.Controls.Add(Me.chkAlwaysChooseCatalog)
        Me.pnlGeneral.Controls.Add(Me.chkShowDeleteConfirmationDialog)
        Me.pnlGeneral.Size = New System.Drawing.Size(640, 391)
        Me.pnlGeneral.TabIndex = 2
        '
        'pnlApplication
        '
        Me.pnlApplication.Location = New System.Drawing.Point(1200, 295)
        '
        'pnlDebug
        '
        Me.pnlDebug.Controls.Add(Me.lvOptionsObject)
        Me.pnlDebug.Controls.Add(Me.lvTracksObject)
        Me.pnlDebug.Controls.Add(Me.Label1)
        Me.pnlDebug.Controls.Add(Me.lvpoHistory)
        Me.pnlDebug.Controls.Add(Me.cmdPurgeDB)
        Me.pnlDebug.Location = New System.Drawing.Point(1198, 503)
        Me.pnlDebug.Size = New System.Drawing.Size(444, 357)
        Me.pnlDebug.Controls.SetChildIndex(Me.cmdPurgeDB, 0)
        Me.pnlDebug.Controls.SetChildIndex(Me.lvpoHistory, 0)
        Me.pnlDebug.Controls.SetChildIndex(Me.chkShowObjectIDs, 0)
        Me.pnlDebug.Controls.SetChildIndex(Me.chkShowLVColumnWidths, 0)
        Me.pnlDebug.Controls.SetChildIndex(Me.Label1, 0)
        Me.pnlDebug.Controls.SetChildIndex(Me.lvTracksObject, 0)
        Me.pnlDebug.Controls.SetChildIndex(Me.lvOptionsObject, 0)
        '
        'pnlBottomBar
        '
        Me.pnlBottomBar.Location = New System.Drawing.Point(0, 899)
        Me.pnlBottomBar.Size = New System.Drawing.Size(780, 52)
        '
        'pnlHeader
        '
        Me.pnlHeader.Size = New System.Drawing.Size(780, 81)
        Me.pnlHeader.TabIndex = 2
        '
        'imgToolbar0
        '
        Me.imgToolbar0.BackColor = System.Drawing.Color.LightSteelBlue
        '
        'imgToolbar1
        '
        Me.imgToolbar1.BackColor = System.Drawing.Color.Transparent
        '
        'imgToolbar2
        '
        Me.imgToolbar2.BackColor = System.Drawing.Color.Transparent
        '
        'imgToolbar3
        '
        Me.imgToolbar3.BackColor = System.Drawing.Color.Transparent
        '
        'lblToolbar0
        '
        Me.lblToolbar0.BackColor = System.Drawing.Color.LightSteelBlue
        '
        'lblToolbar1
        '
        Me.lblToolbar1.BackColor = System.Drawing.Color.Transparent
        '
        'lblToolbar2
        '
        Me.lblToolbar2.BackColor = System.Drawing.Color.Transparent
        '
        'lblToolbar3
        '
        Me.lblToolbar3.BackColor = System.Drawing.Color.Transparent
        '
        'imgToolbar4
        '
        Me.imgToolbar4.BackColor = System.Drawing.Color.Transparent
        '
        'imgToolbar5
        '
        Me.imgToolbar5.BackColor = System.Drawing.Color.Transparent
        '
        'imgToolbar6
        '
        Me.imgToolbar6.BackColor = System.Drawing.Color.Transparent
        '
        'imgToolbar7
        '
        Me.imgToolbar7.BackColor = System.Drawing.Color.Transparent
        '
        'imgToolbar8
        '
        Me.imgToolbar8.BackColor = System.Drawing.Color.Transparent
        '
        'imgToolbar9
        '
        Me.imgToolbar9.BackColor = System.Drawing.Color.Transparent
        '
        'cmdApply
        '
        Me.cmdApply.FlatAppearance.BorderSize = 2
        Me.cmdApply.Location = New System.Drawing.Point(23321, 10)
        '
        'lblToolbar4
        '
        Me.lblToolbar4.BackColor = System.Drawing.Color.Transparent
        '
        'lblToolbar5
        '
        Me.lblToolbar5.BackColor = System.Drawing.Color.Transparent
        '
        'lblToolbar6
        '
        Me.lblToolbar6.BackColor = System.Drawing.Color.Transparent
        '
        'lblToolbar7
        '
        Me.lblToolbar7.BackColor = System.Drawing.Color.Transparent
        '
        'lblToolbar8
        '
        Me.lblToolbar8.BackColor = System.Drawing.Color.Transparent
        '
        'lblToolbar9
        '
        Me.lblToolbar9.BackColor = System.Drawing.Color.Transparent
        '
        'lnkViewSettings
        '
        Me.lnkViewSettings.Size = New System.Drawing.Size(92, 17)
        '
        'cmdSave
        '
        Me.cmdSave.FlatAppearance.BorderSize = 2
        Me.cmdSave.Location = New System.Drawing.Point(23427, 10)
        '
        'lnkViewLog
        '
        Me.lnkViewLog.Size = New System.Drawing.Size(65, 17)
        '
        'cmdCancel
        '
        Me.cmdCancel.FlatAppearance.BorderSize = 2
        Me.cmdCancel.Location = New System.Drawing.Point(23533, 10)
        '
        'lnkAbout
        '
        Me.lnkAbout.Size = New System.Drawing.Size(45, 17)
        '
        'chkMinimizeToTray
        '
        Me.chkMinimizeToTray.Size = New System.Drawing.Size(130, 21)
        '
        'chkMinimizeOnClose
        '
        Me.chkMinimizeOnClose.Size = New System.Drawing.Size(140, 21)
        '
        'txtPinToLocation
        '
        Me.txtPinToLocation.Size = New System.Drawing.Size(154, 23)
        '
        'chkPinToLocation
        '
        Me.chkPinToLocation.Size = New System.Drawing.Size(147, 21)
        '
        'chkLockWindowOpen
        '
        Me.chkLockWindowOpen.Size = New System.Drawing.Size(149, 21)
        '
        'lstApplicationLogStyle
        '
        Me.lstApplicationLogStyle.Size = New System.Drawing.Size(189, 24)
        '
        'chkApplicationLog
        '
        Me.chkApplicationLog.Size = New System.Drawing.Size(151, 21)
        '
        'chkApplicationLogMerge
        '
        Me.chkApplicationLogMerge.Size = New System.Drawing.Size(236, 21)
        '
        'chkShowLVColumnWidths
        '
        Me.chkShowLVColumnWidths.Location = New System.Drawing.Point(3, 303)
        Me.chkShowLVColumnWidths.Size = New System.Drawing.Size(212, 21)
        '
        'chkShowObjectIDs
        '
        Me.chkShowObjectIDs.Location = New System.Drawing.Point(3, 329)
        Me.chkShowObjectIDs.Size = New System.Drawing.Size(185, 21)
        '
        'txtSQLPassword
        '
        Me.txtSQLPassword.Size = New System.Drawing.Size(343, 23)
        '
        'txtSQLUser
        '
        Me.txtSQLUser.Size = New System.Drawing.Size(343, 23)
        '
        'txtSQLDatabase
        '
        Me.txtSQLDatabase.Size = New System.Drawing.Size(343, 23)
        '
        'txtSQLServer
        '
        Me.txtSQLServer.Size = New System.Drawing.Size(343, 23)
        '
        'lnkBackupSettings
        '
        Me.lnkBackupSettings.Size = New System.Drawing.Size(110, 17)
        '
        'txtIdleTime
        '
        Me.txtIdleTime.Size = New System.Drawing.Size(33, 23)
        '
        'chkIdleShutdown
        '
        Me.chkIdleShutdown.Size = New System.Drawing.Size(347, 21)
        '
        'chkAlwaysChooseCatalog
        '
        Me.chkAlwaysChooseCatalog.AutoSize = true
        Me.chkAlwaysChooseCatalog.BackColor = System.Drawing.Color.Transparent
        Me.chkAlwaysChooseCatalog.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkAlwaysChooseCatalog.Location = New System.Drawing.Point(12, 74)
        Me.chkAlwaysChooseCatalog.Margin = New System.Windows.Forms.Padding(4)
        Me.chkAlwaysChooseCatalog.Name = "chkAlwaysChooseCatalog"
        Me.chkAlwaysChooseCatalog.Size = New System.Drawing.Size(184, 21)
        Me.chkAlwaysChooseCatalog.TabIndex = 0
        Me.chkAlwaysChooseCatalog.Text = "Always choose a Catalog"
        Me.chkAlwaysChooseCatalog.UseVisualStyleBackColor = false
        '
        'chkAutoSkipMissingTrack
        '
        Me.chkAutoSkipMissingTrack.AutoSize = true
        Me.chkAutoSkipMissingTrack.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoSkipMissingTrack.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkAutoSkipMissingTrack.Location = New System.Drawing.Point(9, 78)
        Me.chkAutoSkipMissingTrack.Margin = New System.Windows.Forms.Padding(4)
        Me.chkAutoSkipMissingTrack.Name = "chkAutoSkipMissingTrack"
        Me.chkAutoSkipMissingTrack.Size = New System.Drawing.Size(256, 21)
        Me.chkAutoSkipMissingTrack.TabIndex = 4
        Me.chkAutoSkipMissingTrack.Text = "Skip missing Tracks during playback"
        Me.chkAutoSkipMissingTrack.UseVisualStyleBackColor = false
        '
        'lblBookmark
        '
        Me.lblBookmark.BackColor = System.Drawing.Color.Transparent
        Me.lblBookmark.Location = New System.Drawing.Point(71, 351)
        Me.lblBookmark.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBookmark.Name = "lblBookmark"
        Me.lblBookmark.Size = New System.Drawing.Size(102, 48)
        Me.lblBookmark.TabIndex = 6
        Me.lblBookmark.Text = "Bookmarked"
        Me.lblBookmark.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblQuickQueue
        '
        Me.lblQuickQueue.BackColor = System.Drawing.Color.Transparent
        Me.lblQuickQueue.Location = New System.Drawing.Point(71, 295)
        Me.lblQuickQueue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblQuickQueue.Name = "lblQuickQueue"
        Me.lblQuickQueue.Size = New System.Drawing.Size(102, 48)
        Me.lblQuickQueue.TabIndex = 5
        Me.lblQuickQueue.Text = "Queued"
        Me.lblQuickQueue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPlayed
        '
        Me.lblPlayed.BackColor = System.Drawing.Color.Transparent
        Me.lblPlayed.Location = New System.Drawing.Point(71, 127)
        Me.lblPlayed.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPlayed.Name = "lblPlayed"
        Me.lblPlayed.Size = New System.Drawing.Size(102, 48)
        Me.lblPlayed.TabIndex = 2
        Me.lblPlayed.Text = "Played"
        Me.lblPlayed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNext
        '
        Me.lblNext.BackColor = System.Drawing.Color.Transparent
        Me.lblNext.Location = New System.Drawing.Point(71, 183)
        Me.lblNext.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNext.Name = "lblNext"
        Me.lblNext.Size = New System.Drawing.Size(102, 48)
        Me.lblNext.TabIndex = 3
        Me.lblNext.Text = "Next"
        Me.lblNext.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLoop
        '
        Me.lblLoop.BackColor = System.Drawing.Color.Transparent
        Me.lblLoop.Location = New System.Drawing.Point(71, 239)
        Me.lblLoop.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLoop.Name = "lblLoop"
        Me.lblLoop.Size = New System.Drawing.Size(102, 48)
        Me.lblLoop.TabIndex = 4
        Me.lblLoop.Text = "Looping"
        Me.lblLoop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblError
        '
        Me.lblError.BackColor = System.Drawing.Color.Transparent
        Me.lblError.Location = New System.Drawing.Point(71, 407)
        Me.lblError.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(102, 48)
        Me.lblError.TabIndex = 7
        Me.lblError.Text = "Missing"
        Me.lblError.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtExtensions
        '
        Me.txtExtensions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExtensions.BackColor = System.Drawing.Color.DimGray
        Me.txtExtensions.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtExtensions.Location = New System.Drawing.Point(8, 41)
        Me.txtExtensions.Margin = New System.Windows.Forms.Padding(4)
        Me.txtExtensions.Name = "txtExtensions"
        Me.txtExtensions.Size = New System.Drawing.Size(267, 23)
        Me.txtExtensions.TabIndex = 1
        '
        'lblSearchLyricsURL
        '
        Me.lblSearchLyricsURL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSearchLyricsURL.AutoSize = true
        Me.lblSearchLyricsURL.Location = New System.Drawing.Point(1, 7)
        Me.lblSearchLyricsURL.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSearchLyricsURL.Name = "lblSearchLyricsURL"
        Me.lblSearchLyricsURL.Size = New System.Drawing.Size(130, 17)
        Me.lblSearchLyricsURL.TabIndex = 0
        Me.lblSearchLyricsURL.Text = "Lyrics Search URL:"
        '
        'txtSearchLyricsURL
        '
        Me.txtSearchLyricsURL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearchLyricsURL.BackColor = System.Drawing.Color.DimGray
        Me.txtSearchLyricsURL.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtSearchLyricsURL.Location = New System.Drawing.Point(144, 3)
        Me.txtSearchLyricsURL.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSearchLyricsURL.Name = "txtSearchLyricsURL"
        Me.txtSearchLyricsURL.Size = New System.Drawing.Size(408, 23)
        Me.txtSearchLyricsURL.TabIndex = 1
        '
        'chkPlayedFlagOnPlaylistLoad
        '
        Me.chkPlayedFlagOnPlaylistLoad.AutoSize = true
        Me.chkPlayedFlagOnPlaylistLoad.BackColor = System.Drawing.Color.Transparent
        Me.chkPlayedFlagOnPlaylistLoad.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkPlayedFlagOnPlaylistLoad.Location = New System.Drawing.Point(9, 146)
        Me.chkPlayedFlagOnPlaylistLoad.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPlayedFlagOnPlaylistLoad.Name = "chkPlayedFlagOnPlaylistLoad"
        Me.chkPlayedFlagOnPlaylistLoad.Size = New System.Drawing.Size(292, 21)
        Me.chkPlayedFlagOnPlaylistLoad.TabIndex = 7
        Me.chkPlayedFlagOnPlaylistLoad.Text = "Clear Played Flags when loading a Playlist"
        Me.chkPlayedFlagOnPlaylistLoad.UseVisualStyleBackColor = false
        '
        'chkPlayedFlagOnPlaylistComplete
        '
        Me.chkPlayedFlagOnPlaylistComplete.AutoSize = true
        Me.chkPlayedFlagOnPlaylistComplete.BackColor = System.Drawing.Color.Transparent
        Me.chkPlayedFlagOnPlaylistComplete.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkPlayedFlagOnPlaylistComplete.Location = New System.Drawing.Point(9, 170)
        Me.chkPlayedFlagOnPlaylistComplete.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPlayedFlagOnPlaylistComplete.Name = "chkPlayedFlagOnPlaylistComplete"
        Me.chkPlayedFlagOnPlaylistComplete.Size = New System.Drawing.Size(298, 21)
        Me.chkPlayedFlagOnPlaylistComplete.TabIndex = 8
        Me.chkPlayedFlagOnPlaylistComplete.Text = "Clear Played Flags when Playlist completes"
        Me.chkPlayedFlagOnPlaylistComplete.UseVisualStyleBackColor = false
        '
        'chkShowDeleteConfirmationDialog
        '
        Me.chkShowDeleteConfirmationDialog.AutoSize = true
        Me.chkShowDeleteConfirmationDialog.BackColor = System.Drawing.Color.Transparent
        Me.chkShowDeleteConfirmationDialog.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkShowDeleteConfirmationDialog.Location = New System.Drawing.Point(12, 100)
        Me.chkShowDeleteConfirmationDialog.Margin = New System.Windows.Forms.Padding(4)
        Me.chkShowDeleteConfirmationDialog.Name = "chkShowDeleteConfirmationDialog"
        Me.chkShowDeleteConfirmationDialog.Size = New System.Drawing.Size(233, 21)
        Me.chkShowDeleteConfirmationDialog.TabIndex = 1
        Me.chkShowDeleteConfirmationDialog.Text = "Show Delete Confirmation Dialog"
        Me.chkShowDeleteConfirmationDialog.UseVisualStyleBackColor = false
        '
        'txtSearchTabURL
        '
        Me.txtSearchTabURL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearchTabURL.BackColor = System.Drawing.Color.DimGray
        Me.txtSearchTabURL.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtSearchTabURL.Location = New System.Drawing.Point(144, 31)
        Me.txtSearchTabURL.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSearchTabURL.Name = "txtSearchTabURL"
        Me.txtSearchTabURL.Size = New System.Drawing.Size(408, 23)
        Me.txtSearchTabURL.TabIndex = 4
        '
        'lblSearchTabURL
        '
        Me.lblSearchTabURL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSearchTabURL.AutoSize = true
        Me.lblSearchTabURL.Location = New System.Drawing.Point(1, 35)
        Me.lblSearchTabURL.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSearchTabURL.Name = "lblSearchTabURL"
        Me.lblSearchTabURL.Size = New System.Drawing.Size(118, 17)
        Me.lblSearchTabURL.TabIndex = 3
        Me.lblSearchTabURL.Text = "Tab Search URL:"
        '
        'chkTrackFocus
        '
        Me.chkTrackFocus.AutoSize = true
        Me.chkTrackFocus.BackColor = System.Drawing.Color.Transparent
        Me.chkTrackFocus.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkTrackFocus.Location = New System.Drawing.Point(9, 30)
        Me.chkTrackFocus.Margin = New System.Windows.Forms.Padding(4)
        Me.chkTrackFocus.Name = "chkTrackFocus"
        Me.chkTrackFocus.Size = New System.Drawing.Size(237, 21)
        Me.chkTrackFocus.TabIndex = 1
        Me.chkTrackFocus.Text = "Playlist view follows playing Track"
        Me.chkTrackFocus.UseVisualStyleBackColor = false
        '
        'grpExtensions
        '
        Me.grpExtensions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpExtensions.BackColor = System.Drawing.Color.Transparent
        Me.grpExtensions.Controls.Add(Me.lblExtensions)
        Me.grpExtensions.Controls.Add(Me.txtExtensions)
        Me.grpExtensions.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.grpExtensions.Location = New System.Drawing.Point(348, 30)
        Me.grpExtensions.Margin = New System.Windows.Forms.Padding(4)
        Me.grpExtensions.Name = "grpExtensions"
        Me.grpExtensions.Padding = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.grpExtensions.Size = New System.Drawing.Size(283, 74)
        Me.grpExtensions.TabIndex = 10
        Me.grpExtensions.TabStop = false
        Me.grpExtensions.Text = "Search Extensions"
        '
        'lblExtensions
        '
        Me.lblExtensions.AutoSize = true
        Me.lblExtensions.BackColor = System.Drawing.Color.Transparent
        Me.lblExtensions.Location = New System.Drawing.Point(8, 19)
        Me.lblExtensions.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblExtensions.Name = "lblExtensions"
        Me.lblExtensions.Size = New System.Drawing.Size(268, 17)
        Me.lblExtensions.TabIndex = 0
        Me.lblExtensions.Text = "Comma-separated extensions: (mp3,wav)"
        '
        'cmdResetPlaylistWidths
        '
        Me.cmdResetPlaylistWidths.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdResetPlaylistWidths.AutoSize = true
        Me.cmdResetPlaylistWidths.BackColor = System.Drawing.Color.DimGray
        Me.cmdResetPlaylistWidths.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdResetPlaylistWidths.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdResetPlaylistWidths.Location = New System.Drawing.Point(479, 455)
        Me.cmdResetPlaylistWidths.Name = "cmdResetPlaylistWidths"
        Me.cmdResetPlaylistWidths.Size = New System.Drawing.Size(152, 38)
        Me.cmdResetPlaylistWidths.TabIndex = 12
        Me.cmdResetPlaylistWidths.Text = "Reset Playlist Widths"
        Me.cmdResetPlaylistWidths.UseVisualStyleBackColor = false
        '
        'cmdCopySystemVolume
        '
        Me.cmdCopySystemVolume.BackColor = System.Drawing.Color.Transparent
        Me.cmdCopySystemVolume.Enabled = false
        Me.cmdCopySystemVolume.FlatAppearance.BorderSize = 0
        Me.cmdCopySystemVolume.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCopySystemVolume.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdCopySystemVolume.Image = My.Resources.Resources.Volume_24x24
        Me.cmdCopySystemVolume.Location = New System.Drawing.Point(298, 71)
        Me.cmdCopySystemVolume.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCopySystemVolume.Name = "cmdCopySystemVolume"
        Me.cmdCopySystemVolume.Size = New System.Drawing.Size(25, 25)
        Me.cmdCopySystemVolume.TabIndex = 6
        Me.cmdCopySystemVolume.UseVisualStyleBackColor = false
        '
        'chkSystemVolume
        '
        Me.chkSystemVolume.AutoSize = true
        Me.chkSystemVolume.BackColor = System.Drawing.Color.Transparent
        Me.chkSystemVolume.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkSystemVolume.Location = New System.Drawing.Point(8, 72)
        Me.chkSystemVolume.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSystemVolume.Name = "chkSystemVolume"
        Me.chkSystemVolume.Size = New System.Drawing.Size(77, 21)
        Me.chkSystemVolume.TabIndex = 4
        Me.chkSystemVolume.Text = "System:"
        Me.chkSystemVolume.UseVisualStyleBackColor = false
        '
        'lvExcludedFolders
        '
        Me.lvExcludedFolders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvExcludedFolders.BackColor = System.Drawing.Color.DimGray
        Me.lvExcludedFolders.BackgroundImage = CType(resources.GetObject("lvExcludedFolders.BackgroundImage"),System.Drawing.Image)
        Me.lvExcludedFolders.BackgroundImageTiled = true
        Me.lvExcludedFolders.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvExcludedFolders.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvExcludedFolders.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvExcludedFolders.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvExcludedFolders.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvExcludedFolders.FullRowSelect = true
        Me.lvExcludedFolders.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvExcludedFolders.HideSelection = false
        Me.lvExcludedFolders.Location = New System.Drawing.Point(8, 47)
        Me.lvExcludedFolders.Name = "lvExcludedFolders"
        Me.lvExcludedFolders.OwnerDraw = true
        Me.lvExcludedFolders.SetItemFocusOnly = false
        Me.lvExcludedFolders.ShowColumnWidths = false
        Me.lvExcludedFolders.ShowGroups = false
        Me.lvExcludedFolders.ShowItemToolTips = true
        Me.lvExcludedFolders.Size = New System.Drawing.Size(267, 154)
        Me.lvExcludedFolders.TabIndex = 2
        Me.lvExcludedFolders.UseCompatibleStateImageBehavior = false
        Me.lvExcludedFolders.View = System.Windows.Forms.View.Details
        '
        'cmdAddExcludedFolder
        '
        Me.cmdAddExcludedFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddExcludedFolder.BackColor = System.Drawing.Color.Transparent
        Me.cmdAddExcludedFolder.FlatAppearance.BorderSize = 0
        Me.cmdAddExcludedFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAddExcludedFolder.Image = My.Resources.Resources.add2_24x24
        Me.cmdAddExcludedFolder.Location = New System.Drawing.Point(250, 20)
        Me.cmdAddExcludedFolder.Name = "cmdAddExcludedFolder"
        Me.cmdAddExcludedFolder.Size = New System.Drawing.Size(25, 25)
        Me.cmdAddExcludedFolder.TabIndex = 1
        Me.cmdAddExcludedFolder.UseVisualStyleBackColor = false
        '
        'txtExcludedFolder
        '
        Me.txtExcludedFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExcludedFolder.BackColor = System.Drawing.Color.DimGray
        Me.txtExcludedFolder.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtExcludedFolder.Location = New System.Drawing.Point(8, 21)
        Me.txtExcludedFolder.Name = "txtExcludedFolder"
        Me.txtExcludedFolder.Size = New System.Drawing.Size(236, 23)
        Me.txtExcludedFolder.TabIndex = 0
        '
        'pnlSearch
        '
        Me.pnlSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSearch.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearch.Controls.Add(Me.chkShowLyricSearch)
        Me.pnlSearch.Controls.Add(Me.lblSearchLyricsURL)
        Me.pnlSearch.Controls.Add(Me.chkShowTabSearch)
        Me.pnlSearch.Controls.Add(Me.lblSearchTabURL)
        Me.pnlSearch.Controls.Add(Me.txtSearchTabURL)
        Me.pnlSearch.Controls.Add(Me.txtSearchLyricsURL)
        Me.pnlSearch.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.pnlSearch.Location = New System.Drawing.Point(8, 325)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(624, 58)
        Me.pnlSearch.TabIndex = 5
        '
        'chkShowLyricSearch
        '
        Me.chkShowLyricSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShowLyricSearch.AutoSize = true
        Me.chkShowLyricSearch.BackColor = System.Drawing.Color.Transparent
        Me.chkShowLyricSearch.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkShowLyricSearch.Location = New System.Drawing.Point(559, 35)
        Me.chkShowLyricSearch.Name = "chkShowLyricSearch"
        Me.chkShowLyricSearch.Size = New System.Drawing.Size(61, 21)
        Me.chkShowLyricSearch.TabIndex = 5
        Me.chkShowLyricSearch.Text = "Show"
        Me.chkShowLyricSearch.UseVisualStyleBackColor = false
        '
        'chkShowTabSearch
        '
        Me.chkShowTabSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShowTabSearch.AutoSize = true
        Me.chkShowTabSearch.BackColor = System.Drawing.Color.Transparent
        Me.chkShowTabSearch.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkShowTabSearch.Location = New System.Drawing.Point(559, 6)
        Me.chkShowTabSearch.Name = "chkShowTabSearch"
        Me.chkShowTabSearch.Size = New System.Drawing.Size(61, 21)
        Me.chkShowTabSearch.TabIndex = 2
        Me.chkShowTabSearch.Text = "Show"
        Me.chkShowTabSearch.UseVisualStyleBackColor = false
        '
        'cmdCopyVolume
        '
        Me.cmdCopyVolume.BackColor = System.Drawing.Color.Transparent
        Me.cmdCopyVolume.Enabled = false
        Me.cmdCopyVolume.FlatAppearance.BorderSize = 0
        Me.cmdCopyVolume.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCopyVolume.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdCopyVolume.Image = My.Resources.Resources.Volume_24x24
        Me.cmdCopyVolume.Location = New System.Drawing.Point(298, 43)
        Me.cmdCopyVolume.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCopyVolume.Name = "cmdCopyVolume"
        Me.cmdCopyVolume.Size = New System.Drawing.Size(25, 25)
        Me.cmdCopyVolume.TabIndex = 3
        Me.cmdCopyVolume.UseVisualStyleBackColor = false
        '
        'pnlRefreshTags
        '
        Me.pnlRefreshTags.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlRefreshTags.BackColor = System.Drawing.Color.Transparent
        Me.pnlRefreshTags.Controls.Add(Me.lblRefreshTags)
        Me.pnlRefreshTags.Controls.Add(Me.cmdRefresh)
        Me.pnlRefreshTags.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.pnlRefreshTags.Location = New System.Drawing.Point(345, 328)
        Me.pnlRefreshTags.Name = "pnlRefreshTags"
        Me.pnlRefreshTags.Padding = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.pnlRefreshTags.Size = New System.Drawing.Size(286, 119)
        Me.pnlRefreshTags.TabIndex = 4
        Me.pnlRefreshTags.TabStop = false
        Me.pnlRefreshTags.Text = "Refresh Tags"
        '
        'lblRefreshTags
        '
        Me.lblRefreshTags.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRefreshTags.BackColor = System.Drawing.Color.Transparent
        Me.lblRefreshTags.Location = New System.Drawing.Point(6, 19)
        Me.lblRefreshTags.Name = "lblRefreshTags"
        Me.lblRefreshTags.Size = New System.Drawing.Size(272, 46)
        Me.lblRefreshTags.TabIndex = 0
        Me.lblRefreshTags.Text = "This will import all ID3v2 tags from the files on disk."
        '
        'cmdRefresh
        '
        Me.cmdRefresh.BackColor = System.Drawing.Color.DimGray
        Me.cmdRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRefresh.Location = New System.Drawing.Point(94, 77)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(99, 29)
        Me.cmdRefresh.TabIndex = 1
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.UseVisualStyleBackColor = false
        '
        'chkSkipTrackOnDelete
        '
        Me.chkSkipTrackOnDelete.AutoSize = true
        Me.chkSkipTrackOnDelete.BackColor = System.Drawing.Color.Transparent
        Me.chkSkipTrackOnDelete.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkSkipTrackOnDelete.Location = New System.Drawing.Point(9, 54)
        Me.chkSkipTrackOnDelete.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSkipTrackOnDelete.Name = "chkSkipTrackOnDelete"
        Me.chkSkipTrackOnDelete.Size = New System.Drawing.Size(331, 21)
        Me.chkSkipTrackOnDelete.TabIndex = 3
        Me.chkSkipTrackOnDelete.Text = "Skip to next Track when playing Track is deleted"
        Me.chkSkipTrackOnDelete.UseVisualStyleBackColor = false
        '
        'chkAutoSkipRemoveTrack
        '
        Me.chkAutoSkipRemoveTrack.AutoSize = true
        Me.chkAutoSkipRemoveTrack.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoSkipRemoveTrack.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkAutoSkipRemoveTrack.Location = New System.Drawing.Point(28, 99)
        Me.chkAutoSkipRemoveTrack.Margin = New System.Windows.Forms.Padding(4)
        Me.chkAutoSkipRemoveTrack.Name = "chkAutoSkipRemoveTrack"
        Me.chkAutoSkipRemoveTrack.Size = New System.Drawing.Size(225, 21)
        Me.chkAutoSkipRemoveTrack.TabIndex = 5
        Me.chkAutoSkipRemoveTrack.Text = "Also remove Track from Playlist"
        Me.chkAutoSkipRemoveTrack.UseVisualStyleBackColor = false
        '
        'chkStartupVolume
        '
        Me.chkStartupVolume.AutoSize = true
        Me.chkStartupVolume.BackColor = System.Drawing.Color.Transparent
        Me.chkStartupVolume.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkStartupVolume.Location = New System.Drawing.Point(8, 46)
        Me.chkStartupVolume.Margin = New System.Windows.Forms.Padding(4)
        Me.chkStartupVolume.Name = "chkStartupVolume"
        Me.chkStartupVolume.Size = New System.Drawing.Size(79, 21)
        Me.chkStartupVolume.TabIndex = 1
        Me.chkStartupVolume.Text = "Catalog:"
        Me.chkStartupVolume.UseVisualStyleBackColor = false
        '
        'pnlColors
        '
        Me.pnlColors.Controls.Add(Me.imgPlaying)
        Me.pnlColors.Controls.Add(Me.lblPlaying)
        Me.pnlColors.Controls.Add(Me.imgDefaults)
        Me.pnlColors.Controls.Add(Me.lblDefault)
        Me.pnlColors.Controls.Add(Me.imgDefault)
        Me.pnlColors.Controls.Add(Me.lvColorSample)
        Me.pnlColors.Controls.Add(Me.imgBookmark)
        Me.pnlColors.Controls.Add(Me.lblBookmark)
        Me.pnlColors.Controls.Add(Me.imgError)
        Me.pnlColors.Controls.Add(Me.lblError)
        Me.pnlColors.Controls.Add(Me.lblQuickQueue)
        Me.pnlColors.Controls.Add(Me.imgLoop)
        Me.pnlColors.Controls.Add(Me.imgQuickQueue)
        Me.pnlColors.Controls.Add(Me.lblLoop)
        Me.pnlColors.Controls.Add(Me.lblPlayed)
        Me.pnlColors.Controls.Add(Me.imgNext)
        Me.pnlColors.Controls.Add(Me.imgPlayed)
        Me.pnlColors.Controls.Add(Me.lblNext)
        Me.pnlColors.Location = New System.Drawing.Point(1900, 407)
        Me.pnlColors.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlColors.Name = "pnlColors"
        Me.pnlColors.Size = New System.Drawing.Size(696, 463)
        Me.pnlColors.TabIndex = 3
        Me.pnlColors.Visible = false
        '
        'imgPlaying
        '
        Me.imgPlaying.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.imgPlaying.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgPlaying.Location = New System.Drawing.Point(15, 71)
        Me.imgPlaying.Margin = New System.Windows.Forms.Padding(4)
        Me.imgPlaying.Name = "imgPlaying"
        Me.imgPlaying.Size = New System.Drawing.Size(48, 48)
        Me.imgPlaying.TabIndex = 19
        Me.imgPlaying.TabStop = false
        '
        'lblPlaying
        '
        Me.lblPlaying.BackColor = System.Drawing.Color.Transparent
        Me.lblPlaying.Location = New System.Drawing.Point(71, 71)
        Me.lblPlaying.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPlaying.Name = "lblPlaying"
        Me.lblPlaying.Size = New System.Drawing.Size(102, 48)
        Me.lblPlaying.TabIndex = 1
        Me.lblPlaying.Text = "Playing"
        Me.lblPlaying.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'imgDefaults
        '
        Me.imgDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgDefaults.BackColor = System.Drawing.Color.Transparent
        Me.imgDefaults.Image = My.Resources.Resources.undo_24x24
        Me.imgDefaults.Location = New System.Drawing.Point(661, 429)
        Me.imgDefaults.Name = "imgDefaults"
        Me.imgDefaults.Size = New System.Drawing.Size(24, 24)
        Me.imgDefaults.TabIndex = 18
        Me.imgDefaults.TabStop = false
        '
        'lblDefault
        '
        Me.lblDefault.BackColor = System.Drawing.Color.Transparent
        Me.lblDefault.Location = New System.Drawing.Point(71, 15)
        Me.lblDefault.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDefault.Name = "lblDefault"
        Me.lblDefault.Size = New System.Drawing.Size(102, 48)
        Me.lblDefault.TabIndex = 0
        Me.lblDefault.Text = "Default"
        Me.lblDefault.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'imgDefault
        '
        Me.imgDefault.BackColor = System.Drawing.Color.Transparent
        Me.imgDefault.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgDefault.Location = New System.Drawing.Point(15, 15)
        Me.imgDefault.Margin = New System.Windows.Forms.Padding(4)
        Me.imgDefault.Name = "imgDefault"
        Me.imgDefault.Size = New System.Drawing.Size(48, 48)
        Me.imgDefault.TabIndex = 16
        Me.imgDefault.TabStop = false
        '
        'lvColorSample
        '
        Me.lvColorSample.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvColorSample.BackColor = System.Drawing.Color.DimGray
        Me.lvColorSample.BackgroundImage = My.Resources.Resources.TileGray_7x7
        Me.lvColorSample.BackgroundImageTiled = true
        Me.lvColorSample.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvColorSample.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvColorSample.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvColorSample.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvColorSample.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvColorSample.FullRowSelect = true
        Me.lvColorSample.HideSelection = false
        Me.lvColorSample.Location = New System.Drawing.Point(181, 15)
        Me.lvColorSample.Margin = New System.Windows.Forms.Padding(4)
        Me.lvColorSample.Name = "lvColorSample"
        Me.lvColorSample.OwnerDraw = true
        Me.lvColorSample.Scrollable = false
        Me.lvColorSample.SetItemFocusOnly = false
        Me.lvColorSample.ShowColumnWidths = false
        Me.lvColorSample.ShowGroups = false
        Me.lvColorSample.ShowItemToolTips = true
        Me.lvColorSample.Size = New System.Drawing.Size(506, 440)
        Me.lvColorSample.TabIndex = 8
        Me.lvColorSample.UseCompatibleStateImageBehavior = false
        Me.lvColorSample.View = System.Windows.Forms.View.Details
        '
        'imgBookmark
        '
        Me.imgBookmark.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.imgBookmark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgBookmark.Location = New System.Drawing.Point(15, 351)
        Me.imgBookmark.Margin = New System.Windows.Forms.Padding(4)
        Me.imgBookmark.Name = "imgBookmark"
        Me.imgBookmark.Size = New System.Drawing.Size(48, 48)
        Me.imgBookmark.TabIndex = 3
        Me.imgBookmark.TabStop = false
        '
        'imgError
        '
        Me.imgError.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.imgError.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgError.Location = New System.Drawing.Point(15, 407)
        Me.imgError.Margin = New System.Windows.Forms.Padding(4)
        Me.imgError.Name = "imgError"
        Me.imgError.Size = New System.Drawing.Size(48, 48)
        Me.imgError.TabIndex = 5
        Me.imgError.TabStop = false
        '
        'imgLoop
        '
        Me.imgLoop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.imgLoop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgLoop.Location = New System.Drawing.Point(15, 239)
        Me.imgLoop.Margin = New System.Windows.Forms.Padding(4)
        Me.imgLoop.Name = "imgLoop"
        Me.imgLoop.Size = New System.Drawing.Size(48, 48)
        Me.imgLoop.TabIndex = 7
        Me.imgLoop.TabStop = false
        '
        'imgQuickQueue
        '
        Me.imgQuickQueue.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.imgQuickQueue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgQuickQueue.Location = New System.Drawing.Point(15, 295)
        Me.imgQuickQueue.Margin = New System.Windows.Forms.Padding(4)
        Me.imgQuickQueue.Name = "imgQuickQueue"
        Me.imgQuickQueue.Size = New System.Drawing.Size(48, 48)
        Me.imgQuickQueue.TabIndex = 15
        Me.imgQuickQueue.TabStop = false
        '
        'imgNext
        '
        Me.imgNext.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.imgNext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgNext.Location = New System.Drawing.Point(15, 183)
        Me.imgNext.Margin = New System.Windows.Forms.Padding(4)
        Me.imgNext.Name = "imgNext"
        Me.imgNext.Size = New System.Drawing.Size(48, 48)
        Me.imgNext.TabIndex = 9
        Me.imgNext.TabStop = false
        '
        'imgPlayed
        '
        Me.imgPlayed.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.imgPlayed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgPlayed.Location = New System.Drawing.Point(15, 127)
        Me.imgPlayed.Margin = New System.Windows.Forms.Padding(4)
        Me.imgPlayed.Name = "imgPlayed"
        Me.imgPlayed.Size = New System.Drawing.Size(48, 48)
        Me.imgPlayed.TabIndex = 13
        Me.imgPlayed.TabStop = false
        '
        'pnlCatalog
        '
        Me.pnlCatalog.AutoScroll = true
        Me.pnlCatalog.BackColor = System.Drawing.Color.Green
        Me.pnlCatalog.Controls.Add(Me.pnlRefreshTags)
        Me.pnlCatalog.Controls.Add(Me.lblCatalogName)
        Me.pnlCatalog.Controls.Add(Me.chkMarkPlayed)
        Me.pnlCatalog.Controls.Add(Me.cmdResetPlaylistWidths)
        Me.pnlCatalog.Controls.Add(Me.grpVolumes)
        Me.pnlCatalog.Controls.Add(Me.grpExclusions)
        Me.pnlCatalog.Controls.Add(Me.grpExtensions)
        Me.pnlCatalog.Controls.Add(Me.chkSkipTrackOnDelete)
        Me.pnlCatalog.Controls.Add(Me.chkAutoSkipRemoveTrack)
        Me.pnlCatalog.Controls.Add(Me.chkAutoSkipMissingTrack)
        Me.pnlCatalog.Controls.Add(Me.chkTrackFocus)
        Me.pnlCatalog.Controls.Add(Me.chkPlayedFlagOnPlaylistLoad)
        Me.pnlCatalog.Controls.Add(Me.chkPlayedFlagOnPlaylistComplete)
        Me.pnlCatalog.Location = New System.Drawing.Point(8, 485)
        Me.pnlCatalog.Name = "pnlCatalog"
        Me.pnlCatalog.Size = New System.Drawing.Size(657, 331)
        Me.pnlCatalog.TabIndex = 101
        '
        'lblCatalogName
        '
        Me.lblCatalogName.BackColor = System.Drawing.Color.Peru
        Me.lblCatalogName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCatalogName.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCatalogName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblCatalogName.Location = New System.Drawing.Point(0, 0)
        Me.lblCatalogName.Name = "lblCatalogName"
        Me.lblCatalogName.Size = New System.Drawing.Size(640, 26)
        Me.lblCatalogName.TabIndex = 0
        Me.lblCatalogName.Text = "#"
        Me.lblCatalogName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkMarkPlayed
        '
        Me.chkMarkPlayed.AutoSize = true
        Me.chkMarkPlayed.BackColor = System.Drawing.Color.Transparent
        Me.chkMarkPlayed.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkMarkPlayed.Location = New System.Drawing.Point(9, 122)
        Me.chkMarkPlayed.Margin = New System.Windows.Forms.Padding(4)
        Me.chkMarkPlayed.Name = "chkMarkPlayed"
        Me.chkMarkPlayed.Size = New System.Drawing.Size(171, 21)
        Me.chkMarkPlayed.TabIndex = 6
        Me.chkMarkPlayed.Text = "Mark Tracks as Played"
        Me.chkMarkPlayed.UseVisualStyleBackColor = false
        '
        'grpVolumes
        '
        Me.grpVolumes.BackColor = System.Drawing.Color.Transparent
        Me.grpVolumes.Controls.Add(Me.lblVolumes)
        Me.grpVolumes.Controls.Add(Me.chkStartupVolume)
        Me.grpVolumes.Controls.Add(Me.slStartupVolume)
        Me.grpVolumes.Controls.Add(Me.slSystemVolume)
        Me.grpVolumes.Controls.Add(Me.cmdCopySystemVolume)
        Me.grpVolumes.Controls.Add(Me.chkSystemVolume)
        Me.grpVolumes.Controls.Add(Me.cmdCopyVolume)
        Me.grpVolumes.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.grpVolumes.Location = New System.Drawing.Point(9, 194)
        Me.grpVolumes.Margin = New System.Windows.Forms.Padding(4)
        Me.grpVolumes.Name = "grpVolumes"
        Me.grpVolumes.Padding = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.grpVolumes.Size = New System.Drawing.Size(331, 101)
        Me.grpVolumes.TabIndex = 9
        Me.grpVolumes.TabStop = false
        Me.grpVolumes.Text = "Custom Volumes"
        '
        'lblVolumes
        '
        Me.lblVolumes.AutoSize = true
        Me.lblVolumes.Location = New System.Drawing.Point(5, 21)
        Me.lblVolumes.Name = "lblVolumes"
        Me.lblVolumes.Size = New System.Drawing.Size(271, 17)
        Me.lblVolumes.TabIndex = 0
        Me.lblVolumes.Text = "Values will be set when the Catalog loads."
        '
        'slStartupVolume
        '
        Me.slStartupVolume.BackColor = System.Drawing.Color.Transparent
        Me.slStartupVolume.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.slStartupVolume.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.slStartupVolume.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123,Byte),Integer), CType(CType(125,Byte),Integer), CType(CType(123,Byte),Integer))
        Me.slStartupVolume.IndentHeight = 6
        Me.slStartupVolume.LargeChange = 100
        Me.slStartupVolume.Location = New System.Drawing.Point(84, 44)
        Me.slStartupVolume.Margin = New System.Windows.Forms.Padding(4)
        Me.slStartupVolume.Maximum = 1000
        Me.slStartupVolume.Minimum = 0
        Me.slStartupVolume.Name = "slStartupVolume"
        Me.slStartupVolume.Size = New System.Drawing.Size(206, 26)
        Me.slStartupVolume.TabIndex = 2
        Me.slStartupVolume.TextTickStyle = System.Windows.Forms.TickStyle.None
        Me.slStartupVolume.TickColor = System.Drawing.Color.FromArgb(CType(CType(148,Byte),Integer), CType(CType(146,Byte),Integer), CType(CType(148,Byte),Integer))
        Me.slStartupVolume.TickHeight = 4
        Me.slStartupVolume.TickStyle = System.Windows.Forms.TickStyle.None
        Me.slStartupVolume.TrackerColor = System.Drawing.Color.Gray
        Me.slStartupVolume.TrackerSize = New System.Drawing.Size(14, 14)
        Me.slStartupVolume.TrackLineColor = System.Drawing.Color.FromArgb(CType(CType(90,Byte),Integer), CType(CType(93,Byte),Integer), CType(CType(90,Byte),Integer))
        Me.slStartupVolume.TrackLineHeight = 2
        Me.slStartupVolume.Value = 0
        '
        'slSystemVolume
        '
        Me.slSystemVolume.BackColor = System.Drawing.Color.Transparent
        Me.slSystemVolume.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.slSystemVolume.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.slSystemVolume.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123,Byte),Integer), CType(CType(125,Byte),Integer), CType(CType(123,Byte),Integer))
        Me.slSystemVolume.IndentHeight = 6
        Me.slSystemVolume.LargeChange = 10
        Me.slSystemVolume.Location = New System.Drawing.Point(84, 70)
        Me.slSystemVolume.Margin = New System.Windows.Forms.Padding(4)
        Me.slSystemVolume.Maximum = 100
        Me.slSystemVolume.Minimum = 0
        Me.slSystemVolume.Name = "slSystemVolume"
        Me.slSystemVolume.Size = New System.Drawing.Size(206, 26)
        Me.slSystemVolume.TabIndex = 5
        Me.slSystemVolume.TextTickStyle = System.Windows.Forms.TickStyle.None
        Me.slSystemVolume.TickColor = System.Drawing.Color.FromArgb(CType(CType(148,Byte),Integer), CType(CType(146,Byte),Integer), CType(CType(148,Byte),Integer))
        Me.slSystemVolume.TickHeight = 4
        Me.slSystemVolume.TickStyle = System.Windows.Forms.TickStyle.None
        Me.slSystemVolume.TrackerColor = System.Drawing.Color.Gray
        Me.slSystemVolume.TrackerSize = New System.Drawing.Size(14, 14)
        Me.slSystemVolume.TrackLineColor = System.Drawing.Color.FromArgb(CType(CType(90,Byte),Integer), CType(CType(93,Byte),Integer), CType(CType(90,Byte),Integer))
        Me.slSystemVolume.TrackLineHeight = 2
        Me.slSystemVolume.Value = 0
        '
        'grpExclusions
        '
        Me.grpExclusions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpExclusions.BackColor = System.Drawing.Color.Transparent
        Me.grpExclusions.Controls.Add(Me.txtExcludedFolder)
        Me.grpExclusions.Controls.Add(Me.lvExcludedFolders)
        Me.grpExclusions.Controls.Add(Me.cmdAddExcludedFolder)
        Me.grpExclusions.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.grpExclusions.Location = New System.Drawing.Point(348, 111)
        Me.grpExclusions.Margin = New System.Windows.Forms.Padding(4)
        Me.grpExclusions.Name = "grpExclusions"
        Me.grpExclusions.Padding = New System.Windows.Forms.Padding(2, 12, 4, 4)
        Me.grpExclusions.Size = New System.Drawing.Size(283, 210)
        Me.grpExclusions.TabIndex = 11
        Me.grpExclusions.TabStop = false
        Me.grpExclusions.Text = "Excluded Folders for Search"
        '
        'chkSPACER
        '
        Me.chkSPACER.AutoSize = true
        Me.chkSPACER.BackColor = System.Drawing.Color.Transparent
        Me.chkSPACER.Location = New System.Drawing.Point(481, 7)
        Me.chkSPACER.Name = "chkSPACER"
        Me.chkSPACER.Size = New System.Drawing.Size(15, 14)
        Me.chkSPACER.TabIndex = 8
        Me.chkSPACER.UseVisualStyleBackColor = false
        Me.chkSPACER.Visible = false
        '
        'lblCatalogOrder
        '
        Me.lblCatalogOrder.AutoSize = true
        Me.lblCatalogOrder.BackColor = System.Drawing.Color.Transparent
        Me.lblCatalogOrder.Location = New System.Drawing.Point(9, 12)
        Me.lblCatalogOrder.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCatalogOrder.Name = "lblCatalogOrder"
        Me.lblCatalogOrder.Size = New System.Drawing.Size(101, 17)
        Me.lblCatalogOrder.TabIndex = 2
        Me.lblCatalogOrder.Text = "Catalog Order:"
        '
        'lstCatalogOrder
        '
        Me.lstCatalogOrder.BackColor = System.Drawing.Color.DimGray
        Me.lstCatalogOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstCatalogOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lstCatalogOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lstCatalogOrder.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lstCatalogOrder.Location = New System.Drawing.Point(12, 33)
        Me.lstCatalogOrder.Margin = New System.Windows.Forms.Padding(4)
        Me.lstCatalogOrder.Name = "lstCatalogOrder"
        Me.lstCatalogOrder.Size = New System.Drawing.Size(233, 26)
        Me.lstCatalogOrder.TabIndex = 3
        '
        'cmdPurgeDB
        '
        Me.cmdPurgeDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPurgeDB.AutoSize = true
        Me.cmdPurgeDB.BackColor = System.Drawing.Color.DimGray
        Me.cmdPurgeDB.Location = New System.Drawing.Point(308, 310)
        Me.cmdPurgeDB.Name = "cmdPurgeDB"
        Me.cmdPurgeDB.Size = New System.Drawing.Size(125, 40)
        Me.cmdPurgeDB.TabIndex = 4
        Me.cmdPurgeDB.Text = "Purge Database"
        Me.cmdPurgeDB.UseVisualStyleBackColor = false
        '
        'lvpoHistory
        '
        Me.lvpoHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvpoHistory.BackColor = System.Drawing.Color.DimGray
        Me.lvpoHistory.BackgroundImage = CType(resources.GetObject("lvpoHistory.BackgroundImage"),System.Drawing.Image)
        Me.lvpoHistory.BackgroundImageTiled = true
        Me.lvpoHistory.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvpoHistory.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvpoHistory.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvpoHistory.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvpoHistory.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvpoHistory.FullRowSelect = true
        Me.lvpoHistory.HideSelection = false
        Me.lvpoHistory.Location = New System.Drawing.Point(11, 35)
        Me.lvpoHistory.Name = "lvpoHistory"
        Me.lvpoHistory.OwnerDraw = true
        Me.lvpoHistory.SetItemFocusOnly = false
        Me.lvpoHistory.ShowColumnWidths = false
        Me.lvpoHistory.ShowGroups = false
        Me.lvpoHistory.ShowItemToolTips = true
        Me.lvpoHistory.Size = New System.Drawing.Size(422, 119)
        Me.lvpoHistory.TabIndex = 6
        Me.lvpoHistory.UseCompatibleStateImageBehavior = false
        Me.lvpoHistory.View = System.Windows.Forms.View.Details
        '
        'chkShowNotification
        '
        Me.chkShowNotification.AutoSize = true
        Me.chkShowNotification.BackColor = System.Drawing.Color.Transparent
        Me.chkShowNotification.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkShowNotification.Location = New System.Drawing.Point(12, 126)
        Me.chkShowNotification.Margin = New System.Windows.Forms.Padding(4)
        Me.chkShowNotification.Name = "chkShowNotification"
        Me.chkShowNotification.Size = New System.Drawing.Size(283, 21)
        Me.chkShowNotification.TabIndex = 9
        Me.chkShowNotification.Text = "Show Track Notifcations during playback"
        Me.chkShowNotification.UseVisualStyleBackColor = false
        '
        'pnlTrayIcon
        '
        Me.pnlTrayIcon.AutoScroll = true
        Me.pnlTrayIcon.Controls.Add(Me.imgTrayOpenFolder)
        Me.pnlTrayIcon.Controls.Add(Me.imgTraySep1)
        Me.pnlTrayIcon.Controls.Add(Me.imgTrayBottom)
        Me.pnlTrayIcon.Controls.Add(Me.imgTrayDelete)
        Me.pnlTrayIcon.Controls.Add(Me.imgTrayExclude)
        Me.pnlTrayIcon.Controls.Add(Me.imgTraySep3)
        Me.pnlTrayIcon.Controls.Add(Me.imgTrayExcludeAlbum)
        Me.pnlTrayIcon.Controls.Add(Me.imgTrayExcludeArtist)
        Me.pnlTrayIcon.Controls.Add(Me.imgTraySkipAlbum)
        Me.pnlTrayIcon.Controls.Add(Me.imgTraySkipArtist)
        Me.pnlTrayIcon.Controls.Add(Me.imgTrayBookmark)
        Me.pnlTrayIcon.Controls.Add(Me.imgTraySep2)
        Me.pnlTrayIcon.Controls.Add(Me.imgTrayTop)
        Me.pnlTrayIcon.Controls.Add(Me.lblTrayIconCatalogName)
        Me.pnlTrayIcon.Controls.Add(Me.lblTrayIcon)
        Me.pnlTrayIcon.Location = New System.Drawing.Point(654, 88)
        Me.pnlTrayIcon.Name = "pnlTrayIcon"
        Me.pnlTrayIcon.Size = New System.Drawing.Size(330, 474)
        Me.pnlTrayIcon.TabIndex = 102
        '
        'imgTrayOpenFolder
        '
        Me.imgTrayOpenFolder.Image = My.Resources.Resources.frmOptions_TrayIconMenu_Unselected_OpenFolder
        Me.imgTrayOpenFolder.Location = New System.Drawing.Point(17, 102)
        Me.imgTrayOpenFolder.Name = "imgTrayOpenFolder"
        Me.imgTrayOpenFolder.Size = New System.Drawing.Size(288, 30)
        Me.imgTrayOpenFolder.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgTrayOpenFolder.TabIndex = 28
        Me.imgTrayOpenFolder.TabStop = false
        '
        'imgTraySep1
        '
        Me.imgTraySep1.Image = My.Resources.Resources.frmOptions_TrayIconMenu_Base_Separator
        Me.imgTraySep1.Location = New System.Drawing.Point(17, 132)
        Me.imgTraySep1.Name = "imgTraySep1"
        Me.imgTraySep1.Size = New System.Drawing.Size(288, 6)
        Me.imgTraySep1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgTraySep1.TabIndex = 27
        Me.imgTraySep1.TabStop = false
        '
        'imgTrayBottom
        '
        Me.imgTrayBottom.Image = My.Resources.Resources.frmOptions_TrayIconMenu_Base_Bottom
        Me.imgTrayBottom.Location = New System.Drawing.Point(17, 360)
        Me.imgTrayBottom.Name = "imgTrayBottom"
        Me.imgTrayBottom.Size = New System.Drawing.Size(288, 98)
        Me.imgTrayBottom.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgTrayBottom.TabIndex = 26
        Me.imgTrayBottom.TabStop = false
        '
        'imgTrayDelete
        '
        Me.imgTrayDelete.Image = My.Resources.Resources.frmOptions_TrayIconMenu_Unselected_Delete
        Me.imgTrayDelete.Location = New System.Drawing.Point(17, 330)
        Me.imgTrayDelete.Name = "imgTrayDelete"
        Me.imgTrayDelete.Size = New System.Drawing.Size(288, 30)
        Me.imgTrayDelete.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgTrayDelete.TabIndex = 25
        Me.imgTrayDelete.TabStop = false
        '
        'imgTrayExclude
        '
        Me.imgTrayExclude.Image = My.Resources.Resources.frmOptions_TrayIconMenu_Unselected_Exclude
        Me.imgTrayExclude.Location = New System.Drawing.Point(17, 300)
        Me.imgTrayExclude.Name = "imgTrayExclude"
        Me.imgTrayExclude.Size = New System.Drawing.Size(288, 30)
        Me.imgTrayExclude.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgTrayExclude.TabIndex = 24
        Me.imgTrayExclude.TabStop = false
        '
        'imgTraySep3
        '
        Me.imgTraySep3.Image = My.Resources.Resources.frmOptions_TrayIconMenu_Base_Separator
        Me.imgTraySep3.Location = New System.Drawing.Point(17, 234)
        Me.imgTraySep3.Name = "imgTraySep3"
        Me.imgTraySep3.Size = New System.Drawing.Size(288, 6)
        Me.imgTraySep3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgTraySep3.TabIndex = 23
        Me.imgTraySep3.TabStop = false
        '
        'imgTrayExcludeAlbum
        '
        Me.imgTrayExcludeAlbum.Image = My.Resources.Resources.frmOptions_TrayIconMenu_Unselected_ExcludeAlbum
        Me.imgTrayExcludeAlbum.Location = New System.Drawing.Point(17, 270)
        Me.imgTrayExcludeAlbum.Name = "imgTrayExcludeAlbum"
        Me.imgTrayExcludeAlbum.Size = New System.Drawing.Size(288, 30)
        Me.imgTrayExcludeAlbum.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgTrayExcludeAlbum.TabIndex = 22
        Me.imgTrayExcludeAlbum.TabStop = false
        '
        'imgTrayExcludeArtist
        '
        Me.imgTrayExcludeArtist.Image = My.Resources.Resources.frmOptions_TrayIconMenu_Unselected_ExcludeArtist
        Me.imgTrayExcludeArtist.Location = New System.Drawing.Point(17, 240)
        Me.imgTrayExcludeArtist.Name = "imgTrayExcludeArtist"
        Me.imgTrayExcludeArtist.Size = New System.Drawing.Size(288, 30)
        Me.imgTrayExcludeArtist.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgTrayExcludeArtist.TabIndex = 21
        Me.imgTrayExcludeArtist.TabStop = false
        '
        'imgTraySkipAlbum
        '
        Me.imgTraySkipAlbum.Image = My.Resources.Resources.frmOptions_TrayIconMenu_Unselected_SkipAlbum
        Me.imgTraySkipAlbum.Location = New System.Drawing.Point(17, 204)
        Me.imgTraySkipAlbum.Name = "imgTraySkipAlbum"
        Me.imgTraySkipAlbum.Size = New System.Drawing.Size(288, 30)
        Me.imgTraySkipAlbum.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgTraySkipAlbum.TabIndex = 20
        Me.imgTraySkipAlbum.TabStop = false
        '
        'imgTraySkipArtist
        '
        Me.imgTraySkipArtist.Image = My.Resources.Resources.frmOptions_TrayIconMenu_Unselected_SkipArtist
        Me.imgTraySkipArtist.Location = New System.Drawing.Point(17, 174)
        Me.imgTraySkipArtist.Name = "imgTraySkipArtist"
        Me.imgTraySkipArtist.Size = New System.Drawing.Size(288, 30)
        Me.imgTraySkipArtist.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgTraySkipArtist.TabIndex = 19
        Me.imgTraySkipArtist.TabStop = false
        '
        'imgTrayBookmark
        '
        Me.imgTrayBookmark.Image = My.Resources.Resources.frmOptions_TrayIconMenu_Unselected_Bookmark
        Me.imgTrayBookmark.Location = New System.Drawing.Point(17, 138)
        Me.imgTrayBookmark.Name = "imgTrayBookmark"
        Me.imgTrayBookmark.Size = New System.Drawing.Size(288, 30)
        Me.imgTrayBookmark.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgTrayBookmark.TabIndex = 18
        Me.imgTrayBookmark.TabStop = false
        '
        'imgTraySep2
        '
        Me.imgTraySep2.Image = My.Resources.Resources.frmOptions_TrayIconMenu_Base_Separator
        Me.imgTraySep2.Location = New System.Drawing.Point(17, 168)
        Me.imgTraySep2.Name = "imgTraySep2"
        Me.imgTraySep2.Size = New System.Drawing.Size(288, 6)
        Me.imgTraySep2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgTraySep2.TabIndex = 17
        Me.imgTraySep2.TabStop = false
        '
        'imgTrayTop
        '
        Me.imgTrayTop.Image = My.Resources.Resources.frmOptions_TrayIconMenu_Base_Top
        Me.imgTrayTop.Location = New System.Drawing.Point(17, 64)
        Me.imgTrayTop.Name = "imgTrayTop"
        Me.imgTrayTop.Size = New System.Drawing.Size(288, 38)
        Me.imgTrayTop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgTrayTop.TabIndex = 16
        Me.imgTrayTop.TabStop = false
        '
        'lblTrayIconCatalogName
        '
        Me.lblTrayIconCatalogName.BackColor = System.Drawing.Color.Peru
        Me.lblTrayIconCatalogName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTrayIconCatalogName.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTrayIconCatalogName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblTrayIconCatalogName.Location = New System.Drawing.Point(0, 0)
        Me.lblTrayIconCatalogName.Name = "lblTrayIconCatalogName"
        Me.lblTrayIconCatalogName.Size = New System.Drawing.Size(330, 26)
        Me.lblTrayIconCatalogName.TabIndex = 15
        Me.lblTrayIconCatalogName.Text = "#"
        Me.lblTrayIconCatalogName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTrayIcon
        '
        Me.lblTrayIcon.AutoSize = true
        Me.lblTrayIcon.BackColor = System.Drawing.Color.Transparent
        Me.lblTrayIcon.Location = New System.Drawing.Point(14, 37)
        Me.lblTrayIcon.Name = "lblTrayIcon"
        Me.lblTrayIcon.Size = New System.Drawing.Size(312, 17)
        Me.lblTrayIcon.TabIndex = 14
        Me.lblTrayIcon.Text = "Select the icons visible in the System Tray Menu"
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(265, 17)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "List of Tracks played during this session:"
        '
        'pnlMetadataSync
        '
        Me.pnlMetadataSync.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMetadataSync.BackColor = System.Drawing.Color.Transparent
        Me.pnlMetadataSync.Controls.Add(Me.cmdMetadataSyncExport)
        Me.pnlMetadataSync.Controls.Add(Me.lblMetadataSync)
        Me.pnlMetadataSync.Controls.Add(Me.cmdMetadataSyncImport)
        Me.pnlMetadataSync.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.pnlMetadataSync.Location = New System.Drawing.Point(417, 14)
        Me.pnlMetadataSync.Name = "pnlMetadataSync"
        Me.pnlMetadataSync.Padding = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.pnlMetadataSync.Size = New System.Drawing.Size(215, 139)
        Me.pnlMetadataSync.TabIndex = 5
        Me.pnlMetadataSync.TabStop = false
        Me.pnlMetadataSync.Text = "Metadata Sync"
        '
        'cmdMetadataSyncExport
        '
        Me.cmdMetadataSyncExport.BackColor = System.Drawing.Color.DimGray
        Me.cmdMetadataSyncExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMetadataSyncExport.Location = New System.Drawing.Point(117, 101)
        Me.cmdMetadataSyncExport.Name = "cmdMetadataSyncExport"
        Me.cmdMetadataSyncExport.Size = New System.Drawing.Size(88, 29)
        Me.cmdMetadataSyncExport.TabIndex = 2
        Me.cmdMetadataSyncExport.Text = "Export"
        Me.cmdMetadataSyncExport.UseVisualStyleBackColor = false
        '
        'lblMetadataSync
        '
        Me.lblMetadataSync.BackColor = System.Drawing.Color.Transparent
        Me.lblMetadataSync.Location = New System.Drawing.Point(6, 21)
        Me.lblMetadataSync.Name = "lblMetadataSync"
        Me.lblMetadataSync.Size = New System.Drawing.Size(203, 77)
        Me.lblMetadataSync.TabIndex = 0
        Me.lblMetadataSync.Text = "Import or Export Track data, such as Artist/Album/Track Names, Times Played, and T"& _ 
    "rack Exclusions."
        '
        'cmdMetadataSyncImport
        '
        Me.cmdMetadataSyncImport.BackColor = System.Drawing.Color.DimGray
        Me.cmdMetadataSyncImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMetadataSyncImport.Location = New System.Drawing.Point(9, 101)
        Me.cmdMetadataSyncImport.Name = "cmdMetadataSyncImport"
        Me.cmdMetadataSyncImport.Size = New System.Drawing.Size(88, 29)
        Me.cmdMetadataSyncImport.TabIndex = 1
        Me.cmdMetadataSyncImport.Text = "Import"
        Me.cmdMetadataSyncImport.UseVisualStyleBackColor = false
        '
        'lvTracksObject
        '
        Me.lvTracksObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lvTracksObject.BackColor = System.Drawing.Color.DimGray
        Me.lvTracksObject.BackgroundImage = CType(resources.GetObject("lvTracksObject.BackgroundImage"),System.Drawing.Image)
        Me.lvTracksObject.BackgroundImageTiled = true
        Me.lvTracksObject.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvTracksObject.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvTracksObject.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvTracksObject.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvTracksObject.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvTracksObject.FullRowSelect = true
        Me.lvTracksObject.HideSelection = false
        Me.lvTracksObject.Location = New System.Drawing.Point(226, 160)
        Me.lvTracksObject.Name = "lvTracksObject"
        Me.lvTracksObject.OwnerDraw = true
        Me.lvTracksObject.SetItemFocusOnly = false
        Me.lvTracksObject.ShowColumnWidths = false
        Me.lvTracksObject.ShowGroups = false
        Me.lvTracksObject.ShowItemToolTips = true
        Me.lvTracksObject.Size = New System.Drawing.Size(207, 119)
        Me.lvTracksObject.TabIndex = 17
        Me.lvTracksObject.UseCompatibleStateImageBehavior = false
        Me.lvTracksObject.View = System.Windows.Forms.View.Details
        '
        'lvOptionsObject
        '
        Me.lvOptionsObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lvOptionsObject.BackColor = System.Drawing.Color.DimGray
        Me.lvOptionsObject.BackgroundImage = CType(resources.GetObject("lvOptionsObject.BackgroundImage"),System.Drawing.Image)
        Me.lvOptionsObject.BackgroundImageTiled = true
        Me.lvOptionsObject.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvOptionsObject.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvOptionsObject.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvOptionsObject.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvOptionsObject.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvOptionsObject.FullRowSelect = true
        Me.lvOptionsObject.HideSelection = false
        Me.lvOptionsObject.Location = New System.Drawing.Point(11, 160)
        Me.lvOptionsObject.Name = "lvOptionsObject"
        Me.lvOptionsObject.OwnerDraw = true
        Me.lvOptionsObject.SetItemFocusOnly = false
        Me.lvOptionsObject.ShowColumnWidths = false
        Me.lvOptionsObject.ShowGroups = false
        Me.lvOptionsObject.ShowItemToolTips = true
        Me.lvOptionsObject.Size = New System.Drawing.Size(207, 119)
        Me.lvOptionsObject.TabIndex = 18
        Me.lvOptionsObject.UseCompatibleStateImageBehavior = false
        Me.lvOptionsObject.View = System.Windows.Forms.View.Details
        '
        'txtShufflePlusCount
        '
        Me.txtShufflePlusCount.BackColor = System.Drawing.Color.DimGray
        Me.txtShufflePlusCount.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtShufflePlusCount.Location = New System.Drawing.Point(93, 152)
        Me.txtShufflePlusCount.Margin = New System.Windows.Forms.Padding(4)
        Me.txtShufflePlusCount.Name = "txtShufflePlusCount"
        Me.txtShufflePlusCount.Size = New System.Drawing.Size(36, 23)
        Me.txtShufflePlusCount.TabIndex = 4
        Me.txtShufflePlusCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkShufflePlus
        '
        Me.chkShufflePlus.AutoSize = true
        Me.chkShufflePlus.BackColor = System.Drawing.Color.Transparent
        Me.chkShufflePlus.Location = New System.Drawing.Point(12, 154)
        Me.chkShufflePlus.Name = "chkShufflePlus"
        Me.chkShufflePlus.Size = New System.Drawing.Size(79, 21)
        Me.chkShufflePlus.TabIndex = 1
        Me.chkShufflePlus.Text = "Shuffle+"
        Me.chkShufflePlus.UseVisualStyleBackColor = false
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.Location = New System.Drawing.Point(136, 155)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(496, 39)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Shuffle+ will avoid repetition by not playing a Track from the same Artist until "& _ 
    "a specified number of Tracks have played."
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8!, 16!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImage = My.Resources.Resources.TileBlue_8x8
        Me.ClientSize = New System.Drawing.Size(780, 951)
        Me.Controls.Add(Me.pnlTrayIcon)
        Me.Controls.Add(Me.pnlCatalog)
        Me.Controls.Add(Me.pnlColors)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(730, 600)
        Me.Name = "frmOptions"
        Me.Opacity = 0.999!
        Me.Text = "Options"
        Me.Controls.SetChildIndex(Me.pnlBottomBar, 0)
        Me.Controls.SetChildIndex(Me.pnlHeader, 0)
        Me.Controls.SetChildIndex(Me.pnlDatabase, 0)
        Me.Controls.SetChildIndex(Me.pnlApplication, 0)
        Me.Controls.SetChildIndex(Me.pnlDebug, 0)
        Me.Controls.SetChildIndex(Me.pnlColors, 0)
        Me.Controls.SetChildIndex(Me.pnlGeneral, 0)
        Me.Controls.SetChildIndex(Me.pnlCatalog, 0)
        Me.Controls.SetChildIndex(Me.pnlTrayIcon, 0)
        Me.pnlDatabase.ResumeLayout(false)
        Me.pnlDatabase.PerformLayout
        Me.pnlGeneral.ResumeLayout(false)
        Me.pnlGeneral.PerformLayout
        Me.pnlApplication.ResumeLayout(false)
        Me.pnlApplication.PerformLayout
        Me.pnlDebug.ResumeLayout(false)
        Me.pnlDebug.PerformLayout
        Me.pnlBottomBar.ResumeLayout(false)
        Me.pnlBottomBar.PerformLayout
        Me.pnlHeader.ResumeLayout(false)
        CType(Me.imgToolbar0,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgToolbar1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgToolbar2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgToolbar3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgToolbar4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgToolbar5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgToolbar6,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgToolbar7,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgToolbar8,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgToolbar9,System.ComponentModel.ISupportInitialize).EndInit
        Me.grpExtensions.ResumeLayout(false)
        Me.grpExtensions.PerformLayout
        Me.pnlSearch.ResumeLayout(false)
        Me.pnlSearch.PerformLayout
        Me.pnlRefreshTags.ResumeLayout(false)
        Me.pnlColors.ResumeLayout(false)
        CType(Me.imgPlaying,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgDefaults,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgDefault,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgBookmark,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgError,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgLoop,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgQuickQueue,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgNext,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgPlayed,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnlCatalog.ResumeLayout(false)
        Me.pnlCatalog.PerformLayout
        Me.grpVolumes.ResumeLayout(false)
        Me.grpVolumes.PerformLayout
        Me.grpExclusions.ResumeLayout(false)
        Me.grpExclusions.PerformLayout
        Me.pnlTrayIcon.ResumeLayout(false)
        Me.pnlTrayIcon.PerformLayout
        CType(Me.imgTrayOpenFolder,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgTraySep1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgTrayBottom,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgTrayDelete,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgTrayExclude,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgTraySep3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgTrayExcludeAlbum,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgTrayExcludeArtist,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgTraySkipAlbum,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgTraySkipArtist,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgTrayBookmark,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgTraySep2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgTrayTop,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnlMetadataSync.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub

End Class
