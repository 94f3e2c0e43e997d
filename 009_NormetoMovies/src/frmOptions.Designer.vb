Partial Class frmOptions
    Inherits Normeto.Inherits.Forms.frmOptionsBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.cmdCatalogs = New System.Windows.Forms.Button()
        Me.chkAlwaysChooseCatalog = New System.Windows.Forms.CheckBox()
        Me.lblMediaPlayer = New System.Windows.Forms.Label()
        Me.txtMediaPlayer = New System.Windows.Forms.TextBox()
        Me.txtWatchedSyncFile = New System.Windows.Forms.TextBox()
        Me.lblWatchedSyncFile = New System.Windows.Forms.Label()
        Me.chkMarkAsWatched = New System.Windows.Forms.CheckBox()
        Me.txtMarkAsWatchedDuration = New System.Windows.Forms.TextBox()
        Me.lstCatalogSortType = New System.Windows.Forms.ComboBox()
        Me.lblCatalogSort = New System.Windows.Forms.Label()
        Me.cmdTMDBImport = New System.Windows.Forms.Button()
        Me.cmdWatchedListExport = New System.Windows.Forms.Button()
        Me.lvgoWatched = New Normeto.Controls.ListView()
        Me.pnlBackupRestore = New Normeto.Controls.Panel()
        Me.tsMetadata = New Normeto.Controls.ToolStrip()
        Me.cmdMetadataBackup = New System.Windows.Forms.ToolStripButton()
        Me.cmdMetadataRestore = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdMetadataExport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdMetadataDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblMetadataRetention = New System.Windows.Forms.ToolStripLabel()
        Me.lstMetadataRetention = New System.Windows.Forms.ToolStripComboBox()
        Me.lvBackups = New Normeto.Controls.ListView()
        Me.lblMetadataInfo = New System.Windows.Forms.Label()
        Me.lblSearchURL = New System.Windows.Forms.Label()
        Me.txtSearchURL = New System.Windows.Forms.TextBox()
        Me.lblSearchURLTip = New System.Windows.Forms.Label()
        Me.rdoSeriesQueueAll = New System.Windows.Forms.RadioButton()
        Me.rdoSeriesQueue = New System.Windows.Forms.RadioButton()
        Me.txtQueueMax = New Normeto.Controls.Textbox()
        Me.grpSeriesQueue = New System.Windows.Forms.GroupBox()
        Me.pnlCatalogs = New Normeto.Controls.Panel()
        Me.lvCatalogs = New Normeto.Controls.PKListViewDnD()
        Me.imgDefaults = New System.Windows.Forms.PictureBox()
        Me.lvColorSample = New Normeto.Controls.ListView()
        Me.lblPlaying = New System.Windows.Forms.Label()
        Me.lblPlayed = New System.Windows.Forms.Label()
        Me.lblDefaultColor = New System.Windows.Forms.Label()
        Me.imgPlaying = New System.Windows.Forms.PictureBox()
        Me.imgPlayed = New System.Windows.Forms.PictureBox()
        Me.imgDefault = New System.Windows.Forms.PictureBox()
        Me.chkShowRestricted = New System.Windows.Forms.CheckBox()
        Me.pnlMovies = New Normeto.Controls.Panel()
        Me.imgNew = New System.Windows.Forms.PictureBox()
        Me.rdoHighlightNew3 = New System.Windows.Forms.RadioButton()
        Me.rdoHighlightNew2 = New System.Windows.Forms.RadioButton()
        Me.rdoHighlightNew1 = New System.Windows.Forms.RadioButton()
        Me.chkHighlightNew = New System.Windows.Forms.CheckBox()
        Me.pnlSeries = New Normeto.Controls.Panel()
        Me.cmdMediaPlayerBrowse = New System.Windows.Forms.Button()
        Me.cmdWatchedSyncFileBrowse = New System.Windows.Forms.Button()
        Me.pnlTMDB = New Normeto.Controls.Panel()
        Me.chkTMDBCacheOnly = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTMDBImageRoot = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTMDBMovieRoot = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTMDBSearchRoot = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmdTMDBClearCache = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkClearJsonCache = New System.Windows.Forms.CheckBox()
        Me.chkClearImageCache = New System.Windows.Forms.CheckBox()
        Me.chkClearActorImageCache = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdTMDBExportTable = New System.Windows.Forms.Button()
        Me.cmdTMDBImportTable = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblTMDBImportLimit = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdTMDBMissing = New System.Windows.Forms.Button()
        Me.lblTMDBMissing = New System.Windows.Forms.Label()
        Me.lvTMDBMissing = New Normeto.Controls.PKListView()
        Me.lblTMDBAPIKey = New System.Windows.Forms.Label()
        Me.txtTMDBAPIKey = New System.Windows.Forms.TextBox()
        Me.cmdTMDBCache = New System.Windows.Forms.Button()
        Me.chkEnableTMDB = New System.Windows.Forms.CheckBox()
        Me.lblTMDBCache = New System.Windows.Forms.Label()
        Me.txtTMDBCache = New System.Windows.Forms.TextBox()
        Me.cmdTMDBOpenCache = New System.Windows.Forms.Button()
        Me.cmdTMDBSearch = New System.Windows.Forms.Button()
        Me.chkWatchedSync = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlDatabase.SuspendLayout()
        Me.pnlGeneral.SuspendLayout()
        Me.pnlApplication.SuspendLayout()
        Me.pnlDebug.SuspendLayout()
        Me.pnlBottomBar.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        CType(Me.imgToolbar0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbar3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbar4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbar5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbar6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbar7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbar8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbar9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBackupRestore.SuspendLayout()
        Me.tsMetadata.SuspendLayout()
        Me.grpSeriesQueue.SuspendLayout()
        Me.pnlCatalogs.SuspendLayout()
        CType(Me.imgDefaults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPlaying, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPlayed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDefault, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMovies.SuspendLayout()
        CType(Me.imgNew, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSeries.SuspendLayout()
        Me.pnlTMDB.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlGeneral
        '
        Me.pnlGeneral.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlGeneral.Controls.Add(Me.Panel1)
        Me.pnlGeneral.Controls.Add(Me.cmdMediaPlayerBrowse)
        Me.pnlGeneral.Controls.Add(Me.lblSearchURLTip)
        Me.pnlGeneral.Controls.Add(Me.lblSearchURL)
        Me.pnlGeneral.Controls.Add(Me.txtSearchURL)
        Me.pnlGeneral.Controls.Add(Me.lblMediaPlayer)
        Me.pnlGeneral.Controls.Add(Me.txtMediaPlayer)
        Me.pnlGeneral.Location = New System.Drawing.Point(4, 88)
        Me.pnlGeneral.Size = New System.Drawing.Size(693, 382)
        '
        'pnlDebug
        '
        Me.pnlDebug.Controls.Add(Me.lvgoWatched)
        Me.pnlDebug.Controls.Add(Me.cmdWatchedListExport)
        Me.pnlDebug.Controls.Add(Me.cmdCatalogs)
        Me.pnlDebug.Location = New System.Drawing.Point(9, 535)
        Me.pnlDebug.Size = New System.Drawing.Size(287, 230)
        Me.pnlDebug.TabIndex = 5
        Me.pnlDebug.Controls.SetChildIndex(Me.chkShowObjectIDs, 0)
        Me.pnlDebug.Controls.SetChildIndex(Me.chkShowLVColumnWidths, 0)
        Me.pnlDebug.Controls.SetChildIndex(Me.cmdCatalogs, 0)
        Me.pnlDebug.Controls.SetChildIndex(Me.cmdWatchedListExport, 0)
        Me.pnlDebug.Controls.SetChildIndex(Me.lvgoWatched, 0)
        '
        'pnlBottomBar
        '
        Me.pnlBottomBar.Location = New System.Drawing.Point(0, 772)
        Me.pnlBottomBar.Size = New System.Drawing.Size(780, 52)
        '
        'pnlHeader
        '
        Me.pnlHeader.Size = New System.Drawing.Size(780, 81)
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
        Me.cmdApply.Location = New System.Drawing.Point(13165, 10)
        Me.cmdApply.TabIndex = 3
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
        'cmdSave
        '
        Me.cmdSave.FlatAppearance.BorderSize = 2
        Me.cmdSave.Location = New System.Drawing.Point(13271, 10)
        '
        'cmdCancel
        '
        Me.cmdCancel.FlatAppearance.BorderSize = 2
        Me.cmdCancel.Location = New System.Drawing.Point(13377, 10)
        '
        'lstApplicationLogStyle
        '
        Me.lstApplicationLogStyle.Size = New System.Drawing.Size(189, 24)
        '
        'chkShowLVColumnWidths
        '
        Me.chkShowLVColumnWidths.Location = New System.Drawing.Point(11, 181)
        '
        'chkShowObjectIDs
        '
        Me.chkShowObjectIDs.Location = New System.Drawing.Point(11, 201)
        '
        'cmdCatalogs
        '
        Me.cmdCatalogs.BackColor = System.Drawing.Color.DimGray
        Me.cmdCatalogs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCatalogs.ForeColor = System.Drawing.Color.White
        Me.cmdCatalogs.Location = New System.Drawing.Point(178, 6)
        Me.cmdCatalogs.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCatalogs.Name = "cmdCatalogs"
        Me.cmdCatalogs.Size = New System.Drawing.Size(99, 27)
        Me.cmdCatalogs.TabIndex = 2
        Me.cmdCatalogs.Text = "Catalogs"
        Me.cmdCatalogs.UseVisualStyleBackColor = False
        '
        'chkAlwaysChooseCatalog
        '
        Me.chkAlwaysChooseCatalog.AutoSize = True
        Me.chkAlwaysChooseCatalog.BackColor = System.Drawing.Color.Transparent
        Me.chkAlwaysChooseCatalog.Location = New System.Drawing.Point(343, 10)
        Me.chkAlwaysChooseCatalog.Margin = New System.Windows.Forms.Padding(5)
        Me.chkAlwaysChooseCatalog.Name = "chkAlwaysChooseCatalog"
        Me.chkAlwaysChooseCatalog.Size = New System.Drawing.Size(179, 20)
        Me.chkAlwaysChooseCatalog.TabIndex = 9
        Me.chkAlwaysChooseCatalog.Text = "Always choose a Catalog"
        Me.chkAlwaysChooseCatalog.UseVisualStyleBackColor = False
        '
        'lblMediaPlayer
        '
        Me.lblMediaPlayer.AutoSize = True
        Me.lblMediaPlayer.BackColor = System.Drawing.Color.Transparent
        Me.lblMediaPlayer.Location = New System.Drawing.Point(8, 14)
        Me.lblMediaPlayer.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMediaPlayer.Name = "lblMediaPlayer"
        Me.lblMediaPlayer.Size = New System.Drawing.Size(117, 16)
        Me.lblMediaPlayer.TabIndex = 11
        Me.lblMediaPlayer.Text = "Media Player URI:"
        '
        'txtMediaPlayer
        '
        Me.txtMediaPlayer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMediaPlayer.BackColor = System.Drawing.Color.DimGray
        Me.txtMediaPlayer.ForeColor = System.Drawing.Color.White
        Me.txtMediaPlayer.Location = New System.Drawing.Point(139, 11)
        Me.txtMediaPlayer.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMediaPlayer.Name = "txtMediaPlayer"
        Me.txtMediaPlayer.Size = New System.Drawing.Size(487, 22)
        Me.txtMediaPlayer.TabIndex = 12
        '
        'txtWatchedSyncFile
        '
        Me.txtWatchedSyncFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWatchedSyncFile.BackColor = System.Drawing.Color.DimGray
        Me.txtWatchedSyncFile.ForeColor = System.Drawing.Color.White
        Me.txtWatchedSyncFile.Location = New System.Drawing.Point(138, 80)
        Me.txtWatchedSyncFile.Margin = New System.Windows.Forms.Padding(4)
        Me.txtWatchedSyncFile.Name = "txtWatchedSyncFile"
        Me.txtWatchedSyncFile.Size = New System.Drawing.Size(460, 22)
        Me.txtWatchedSyncFile.TabIndex = 15
        '
        'lblWatchedSyncFile
        '
        Me.lblWatchedSyncFile.AutoSize = True
        Me.lblWatchedSyncFile.BackColor = System.Drawing.Color.Transparent
        Me.lblWatchedSyncFile.Location = New System.Drawing.Point(7, 82)
        Me.lblWatchedSyncFile.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWatchedSyncFile.Name = "lblWatchedSyncFile"
        Me.lblWatchedSyncFile.Size = New System.Drawing.Size(123, 16)
        Me.lblWatchedSyncFile.TabIndex = 14
        Me.lblWatchedSyncFile.Text = "Watched Sync File:"
        '
        'chkMarkAsWatched
        '
        Me.chkMarkAsWatched.AutoSize = True
        Me.chkMarkAsWatched.BackColor = System.Drawing.Color.Transparent
        Me.chkMarkAsWatched.Location = New System.Drawing.Point(12, 98)
        Me.chkMarkAsWatched.Margin = New System.Windows.Forms.Padding(4)
        Me.chkMarkAsWatched.Name = "chkMarkAsWatched"
        Me.chkMarkAsWatched.Size = New System.Drawing.Size(302, 20)
        Me.chkMarkAsWatched.TabIndex = 8
        Me.chkMarkAsWatched.Text = "Mark Episode as watched after               minutes"
        Me.chkMarkAsWatched.UseVisualStyleBackColor = False
        '
        'txtMarkAsWatchedDuration
        '
        Me.txtMarkAsWatchedDuration.BackColor = System.Drawing.Color.DimGray
        Me.txtMarkAsWatchedDuration.Enabled = False
        Me.txtMarkAsWatchedDuration.ForeColor = System.Drawing.Color.White
        Me.txtMarkAsWatchedDuration.Location = New System.Drawing.Point(220, 95)
        Me.txtMarkAsWatchedDuration.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMarkAsWatchedDuration.Name = "txtMarkAsWatchedDuration"
        Me.txtMarkAsWatchedDuration.Size = New System.Drawing.Size(35, 22)
        Me.txtMarkAsWatchedDuration.TabIndex = 7
        Me.txtMarkAsWatchedDuration.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lstCatalogSortType
        '
        Me.lstCatalogSortType.BackColor = System.Drawing.Color.DimGray
        Me.lstCatalogSortType.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lstCatalogSortType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstCatalogSortType.ForeColor = System.Drawing.Color.White
        Me.lstCatalogSortType.FormattingEnabled = True
        Me.lstCatalogSortType.Location = New System.Drawing.Point(126, 185)
        Me.lstCatalogSortType.Name = "lstCatalogSortType"
        Me.lstCatalogSortType.Size = New System.Drawing.Size(208, 23)
        Me.lstCatalogSortType.TabIndex = 1
        '
        'lblCatalogSort
        '
        Me.lblCatalogSort.AutoSize = True
        Me.lblCatalogSort.BackColor = System.Drawing.Color.Transparent
        Me.lblCatalogSort.Location = New System.Drawing.Point(8, 188)
        Me.lblCatalogSort.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCatalogSort.Name = "lblCatalogSort"
        Me.lblCatalogSort.Size = New System.Drawing.Size(103, 16)
        Me.lblCatalogSort.TabIndex = 0
        Me.lblCatalogSort.Text = "Catalog Sorting:"
        '
        'cmdTMDBImport
        '
        Me.cmdTMDBImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTMDBImport.BackColor = System.Drawing.Color.DimGray
        Me.cmdTMDBImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTMDBImport.ForeColor = System.Drawing.Color.White
        Me.cmdTMDBImport.Location = New System.Drawing.Point(244, 83)
        Me.cmdTMDBImport.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTMDBImport.Name = "cmdTMDBImport"
        Me.cmdTMDBImport.Size = New System.Drawing.Size(62, 26)
        Me.cmdTMDBImport.TabIndex = 10
        Me.cmdTMDBImport.Text = "Go"
        Me.cmdTMDBImport.UseVisualStyleBackColor = False
        '
        'cmdWatchedListExport
        '
        Me.cmdWatchedListExport.BackColor = System.Drawing.Color.DimGray
        Me.cmdWatchedListExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdWatchedListExport.ForeColor = System.Drawing.Color.White
        Me.cmdWatchedListExport.Location = New System.Drawing.Point(5, 6)
        Me.cmdWatchedListExport.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdWatchedListExport.Name = "cmdWatchedListExport"
        Me.cmdWatchedListExport.Size = New System.Drawing.Size(170, 27)
        Me.cmdWatchedListExport.TabIndex = 6
        Me.cmdWatchedListExport.Text = "WatchedList Export"
        Me.cmdWatchedListExport.UseVisualStyleBackColor = False
        '
        'lvgoWatched
        '
        Me.lvgoWatched.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvgoWatched.BackColor = System.Drawing.Color.DimGray
        Me.lvgoWatched.BackgroundImage = CType(resources.GetObject("lvgoWatched.BackgroundImage"), System.Drawing.Image)
        Me.lvgoWatched.BackgroundImageTiled = True
        Me.lvgoWatched.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvgoWatched.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvgoWatched.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvgoWatched.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvgoWatched.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvgoWatched.FullRowSelect = True
        Me.lvgoWatched.HideSelection = False
        Me.lvgoWatched.Location = New System.Drawing.Point(5, 40)
        Me.lvgoWatched.Name = "lvgoWatched"
        Me.lvgoWatched.OwnerDraw = True
        Me.lvgoWatched.SetItemFocusOnly = False
        Me.lvgoWatched.ShowColumnWidths = False
        Me.lvgoWatched.ShowGroups = False
        Me.lvgoWatched.ShowItemToolTips = True
        Me.lvgoWatched.Size = New System.Drawing.Size(278, 129)
        Me.lvgoWatched.TabIndex = 11
        Me.lvgoWatched.UseCompatibleStateImageBehavior = False
        Me.lvgoWatched.View = System.Windows.Forms.View.Details
        '
        'pnlBackupRestore
        '
        Me.pnlBackupRestore.BackColor = System.Drawing.Color.LightSlateGray
        Me.pnlBackupRestore.Controls.Add(Me.tsMetadata)
        Me.pnlBackupRestore.Controls.Add(Me.lvBackups)
        Me.pnlBackupRestore.Controls.Add(Me.lblMetadataInfo)
        Me.pnlBackupRestore.Location = New System.Drawing.Point(302, 535)
        Me.pnlBackupRestore.Name = "pnlBackupRestore"
        Me.pnlBackupRestore.Size = New System.Drawing.Size(334, 231)
        Me.pnlBackupRestore.TabIndex = 6
        Me.pnlBackupRestore.Visible = False
        '
        'tsMetadata
        '
        Me.tsMetadata.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsMetadata.AutoSize = False
        Me.tsMetadata.BackColor = System.Drawing.Color.Transparent
        Me.tsMetadata.Dock = System.Windows.Forms.DockStyle.None
        Me.tsMetadata.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMetadata.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMetadata.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdMetadataBackup, Me.cmdMetadataRestore, Me.ToolStripSeparator1, Me.cmdMetadataExport, Me.ToolStripSeparator2, Me.cmdMetadataDelete, Me.ToolStripSeparator3, Me.lblMetadataRetention, Me.lstMetadataRetention})
        Me.tsMetadata.Location = New System.Drawing.Point(8, 60)
        Me.tsMetadata.Name = "tsMetadata"
        Me.tsMetadata.Size = New System.Drawing.Size(319, 31)
        Me.tsMetadata.TabIndex = 14
        Me.tsMetadata.Text = "tsMetadata"
        '
        'cmdMetadataBackup
        '
        Me.cmdMetadataBackup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMetadataBackup.Image = My.Resources.Resources.server_from_client_24
        Me.cmdMetadataBackup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMetadataBackup.Name = "cmdMetadataBackup"
        Me.cmdMetadataBackup.Size = New System.Drawing.Size(28, 28)
        Me.cmdMetadataBackup.Text = "ToolStripButton2"
        '
        'cmdMetadataRestore
        '
        Me.cmdMetadataRestore.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMetadataRestore.Image = My.Resources.Resources.server_to_client_24
        Me.cmdMetadataRestore.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMetadataRestore.Name = "cmdMetadataRestore"
        Me.cmdMetadataRestore.Size = New System.Drawing.Size(28, 28)
        Me.cmdMetadataRestore.Text = "ToolStripButton1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'cmdMetadataExport
        '
        Me.cmdMetadataExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMetadataExport.Image = My.Resources.Resources.export_24x24
        Me.cmdMetadataExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMetadataExport.Name = "cmdMetadataExport"
        Me.cmdMetadataExport.Size = New System.Drawing.Size(28, 28)
        Me.cmdMetadataExport.Text = "ToolStripButton3"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
        '
        'cmdMetadataDelete
        '
        Me.cmdMetadataDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMetadataDelete.Image = My.Resources.Resources.delete_24x24
        Me.cmdMetadataDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMetadataDelete.Name = "cmdMetadataDelete"
        Me.cmdMetadataDelete.Size = New System.Drawing.Size(28, 28)
        Me.cmdMetadataDelete.Text = "ToolStripButton1"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        '
        'lblMetadataRetention
        '
        Me.lblMetadataRetention.Name = "lblMetadataRetention"
        Me.lblMetadataRetention.Size = New System.Drawing.Size(61, 28)
        Me.lblMetadataRetention.Text = "Retention:"
        '
        'lstMetadataRetention
        '
        Me.lstMetadataRetention.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstMetadataRetention.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstMetadataRetention.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lstMetadataRetention.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lstMetadataRetention.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lstMetadataRetention.Name = "lstMetadataRetention"
        Me.lstMetadataRetention.Size = New System.Drawing.Size(121, 31)
        '
        'lvBackups
        '
        Me.lvBackups.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvBackups.BackColor = System.Drawing.Color.DimGray
        Me.lvBackups.BackgroundImage = CType(resources.GetObject("lvBackups.BackgroundImage"), System.Drawing.Image)
        Me.lvBackups.BackgroundImageTiled = True
        Me.lvBackups.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvBackups.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvBackups.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvBackups.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvBackups.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvBackups.FullRowSelect = True
        Me.lvBackups.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvBackups.HideSelection = False
        Me.lvBackups.Location = New System.Drawing.Point(8, 95)
        Me.lvBackups.MultiSelect = False
        Me.lvBackups.Name = "lvBackups"
        Me.lvBackups.OwnerDraw = True
        Me.lvBackups.SetItemFocusOnly = False
        Me.lvBackups.ShowColumnWidths = False
        Me.lvBackups.ShowGroups = False
        Me.lvBackups.ShowItemToolTips = True
        Me.lvBackups.Size = New System.Drawing.Size(319, 129)
        Me.lvBackups.TabIndex = 11
        Me.lvBackups.UseCompatibleStateImageBehavior = False
        Me.lvBackups.View = System.Windows.Forms.View.List
        '
        'lblMetadataInfo
        '
        Me.lblMetadataInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblMetadataInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblMetadataInfo.Location = New System.Drawing.Point(0, 0)
        Me.lblMetadataInfo.Name = "lblMetadataInfo"
        Me.lblMetadataInfo.Size = New System.Drawing.Size(334, 60)
        Me.lblMetadataInfo.TabIndex = 13
        Me.lblMetadataInfo.Text = "Metadata for each video is stored. (Played, Last Played, etc.). You can back up th" &
    "e current data set, restore from a previous save, or export the data as a file t" &
    "o import on another machine."
        '
        'lblSearchURL
        '
        Me.lblSearchURL.AutoSize = True
        Me.lblSearchURL.BackColor = System.Drawing.Color.Transparent
        Me.lblSearchURL.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblSearchURL.Location = New System.Drawing.Point(8, 48)
        Me.lblSearchURL.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSearchURL.Name = "lblSearchURL"
        Me.lblSearchURL.Size = New System.Drawing.Size(84, 16)
        Me.lblSearchURL.TabIndex = 17
        Me.lblSearchURL.Text = "Search URL:"
        '
        'txtSearchURL
        '
        Me.txtSearchURL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearchURL.BackColor = System.Drawing.Color.DimGray
        Me.txtSearchURL.ForeColor = System.Drawing.Color.White
        Me.txtSearchURL.Location = New System.Drawing.Point(139, 45)
        Me.txtSearchURL.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSearchURL.Name = "txtSearchURL"
        Me.txtSearchURL.Size = New System.Drawing.Size(524, 22)
        Me.txtSearchURL.TabIndex = 18
        '
        'lblSearchURLTip
        '
        Me.lblSearchURLTip.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSearchURLTip.BackColor = System.Drawing.Color.Transparent
        Me.lblSearchURLTip.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblSearchURLTip.Location = New System.Drawing.Point(136, 73)
        Me.lblSearchURLTip.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSearchURLTip.Name = "lblSearchURLTip"
        Me.lblSearchURLTip.Size = New System.Drawing.Size(525, 41)
        Me.lblSearchURLTip.TabIndex = 19
        Me.lblSearchURLTip.Text = "Text must include [MOVIE] and [YEAR]. A search for a Series title will ignore [YE" &
    "AR]. Dbl-Click here to insert."
        '
        'rdoSeriesQueueAll
        '
        Me.rdoSeriesQueueAll.AutoSize = True
        Me.rdoSeriesQueueAll.Checked = True
        Me.rdoSeriesQueueAll.Location = New System.Drawing.Point(8, 22)
        Me.rdoSeriesQueueAll.Name = "rdoSeriesQueueAll"
        Me.rdoSeriesQueueAll.Size = New System.Drawing.Size(206, 20)
        Me.rdoSeriesQueueAll.TabIndex = 0
        Me.rdoSeriesQueueAll.TabStop = True
        Me.rdoSeriesQueueAll.Text = "Queue all remaining Episodes"
        Me.rdoSeriesQueueAll.UseVisualStyleBackColor = True
        '
        'rdoSeriesQueue
        '
        Me.rdoSeriesQueue.AutoSize = True
        Me.rdoSeriesQueue.Location = New System.Drawing.Point(8, 48)
        Me.rdoSeriesQueue.Name = "rdoSeriesQueue"
        Me.rdoSeriesQueue.Size = New System.Drawing.Size(196, 20)
        Me.rdoSeriesQueue.TabIndex = 1
        Me.rdoSeriesQueue.Text = "Queue next               Episodes"
        Me.rdoSeriesQueue.UseVisualStyleBackColor = True
        '
        'txtQueueMax
        '
        Me.txtQueueMax.BackColor = System.Drawing.Color.DimGray
        Me.txtQueueMax.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtQueueMax.Location = New System.Drawing.Point(99, 47)
        Me.txtQueueMax.Name = "txtQueueMax"
        Me.txtQueueMax.Size = New System.Drawing.Size(34, 22)
        Me.txtQueueMax.TabIndex = 2
        Me.txtQueueMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'grpSeriesQueue
        '
        Me.grpSeriesQueue.BackColor = System.Drawing.Color.Transparent
        Me.grpSeriesQueue.Controls.Add(Me.txtQueueMax)
        Me.grpSeriesQueue.Controls.Add(Me.rdoSeriesQueueAll)
        Me.grpSeriesQueue.Controls.Add(Me.rdoSeriesQueue)
        Me.grpSeriesQueue.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.grpSeriesQueue.Location = New System.Drawing.Point(10, 6)
        Me.grpSeriesQueue.Name = "grpSeriesQueue"
        Me.grpSeriesQueue.Size = New System.Drawing.Size(302, 82)
        Me.grpSeriesQueue.TabIndex = 100
        Me.grpSeriesQueue.TabStop = False
        Me.grpSeriesQueue.Text = "Series Playback Queue"
        '
        'pnlCatalogs
        '
        Me.pnlCatalogs.BackColor = System.Drawing.Color.Olive
        Me.pnlCatalogs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCatalogs.Controls.Add(Me.lvCatalogs)
        Me.pnlCatalogs.Controls.Add(Me.imgDefaults)
        Me.pnlCatalogs.Controls.Add(Me.lvColorSample)
        Me.pnlCatalogs.Controls.Add(Me.lblPlaying)
        Me.pnlCatalogs.Controls.Add(Me.lblPlayed)
        Me.pnlCatalogs.Controls.Add(Me.lblDefaultColor)
        Me.pnlCatalogs.Controls.Add(Me.imgPlaying)
        Me.pnlCatalogs.Controls.Add(Me.imgPlayed)
        Me.pnlCatalogs.Controls.Add(Me.imgDefault)
        Me.pnlCatalogs.Controls.Add(Me.chkShowRestricted)
        Me.pnlCatalogs.Controls.Add(Me.lblCatalogSort)
        Me.pnlCatalogs.Controls.Add(Me.chkAlwaysChooseCatalog)
        Me.pnlCatalogs.Controls.Add(Me.lstCatalogSortType)
        Me.pnlCatalogs.Location = New System.Drawing.Point(4, 258)
        Me.pnlCatalogs.Name = "pnlCatalogs"
        Me.pnlCatalogs.Size = New System.Drawing.Size(632, 271)
        Me.pnlCatalogs.TabIndex = 100
        '
        'lvCatalogs
        '
        Me.lvCatalogs.AllowDrop = True
        Me.lvCatalogs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lvCatalogs.BackColor = System.Drawing.Color.DimGray
        Me.lvCatalogs.BackgroundImage = CType(resources.GetObject("lvCatalogs.BackgroundImage"), System.Drawing.Image)
        Me.lvCatalogs.BackgroundImageTiled = True
        Me.lvCatalogs.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvCatalogs.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvCatalogs.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvCatalogs.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvCatalogs.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvCatalogs.FullRowSelect = True
        Me.lvCatalogs.HideSelection = False
        Me.lvCatalogs.Location = New System.Drawing.Point(11, 217)
        Me.lvCatalogs.Name = "lvCatalogs"
        Me.lvCatalogs.OwnerDraw = True
        Me.lvCatalogs.SetItemFocusOnly = False
        Me.lvCatalogs.ShowColumnWidths = False
        Me.lvCatalogs.ShowGroups = False
        Me.lvCatalogs.ShowID = False
        Me.lvCatalogs.ShowItemToolTips = True
        Me.lvCatalogs.Size = New System.Drawing.Size(323, 48)
        Me.lvCatalogs.TabIndex = 19
        Me.lvCatalogs.UseCompatibleStateImageBehavior = False
        Me.lvCatalogs.View = System.Windows.Forms.View.Details
        '
        'imgDefaults
        '
        Me.imgDefaults.BackColor = System.Drawing.Color.Transparent
        Me.imgDefaults.Image = My.Resources.Resources.undo_24x24
        Me.imgDefaults.Location = New System.Drawing.Point(310, 142)
        Me.imgDefaults.Name = "imgDefaults"
        Me.imgDefaults.Size = New System.Drawing.Size(24, 24)
        Me.imgDefaults.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgDefaults.TabIndex = 18
        Me.imgDefaults.TabStop = False
        '
        'lvColorSample
        '
        Me.lvColorSample.BackColor = System.Drawing.Color.DimGray
        Me.lvColorSample.BackgroundImage = CType(resources.GetObject("lvColorSample.BackgroundImage"), System.Drawing.Image)
        Me.lvColorSample.BackgroundImageTiled = True
        Me.lvColorSample.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvColorSample.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvColorSample.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvColorSample.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvColorSample.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvColorSample.FullRowSelect = True
        Me.lvColorSample.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvColorSample.HideSelection = False
        Me.lvColorSample.Location = New System.Drawing.Point(126, 10)
        Me.lvColorSample.Name = "lvColorSample"
        Me.lvColorSample.OwnerDraw = True
        Me.lvColorSample.Scrollable = False
        Me.lvColorSample.SetItemFocusOnly = False
        Me.lvColorSample.ShowColumnWidths = False
        Me.lvColorSample.ShowGroups = False
        Me.lvColorSample.ShowItemToolTips = True
        Me.lvColorSample.Size = New System.Drawing.Size(209, 157)
        Me.lvColorSample.TabIndex = 17
        Me.lvColorSample.UseCompatibleStateImageBehavior = False
        Me.lvColorSample.View = System.Windows.Forms.View.Details
        '
        'lblPlaying
        '
        Me.lblPlaying.AutoSize = True
        Me.lblPlaying.BackColor = System.Drawing.Color.Transparent
        Me.lblPlaying.Location = New System.Drawing.Point(8, 133)
        Me.lblPlaying.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPlaying.Name = "lblPlaying"
        Me.lblPlaying.Size = New System.Drawing.Size(56, 16)
        Me.lblPlaying.TabIndex = 16
        Me.lblPlaying.Text = "Playing:"
        '
        'lblPlayed
        '
        Me.lblPlayed.AutoSize = True
        Me.lblPlayed.BackColor = System.Drawing.Color.Transparent
        Me.lblPlayed.Location = New System.Drawing.Point(8, 79)
        Me.lblPlayed.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPlayed.Name = "lblPlayed"
        Me.lblPlayed.Size = New System.Drawing.Size(54, 16)
        Me.lblPlayed.TabIndex = 15
        Me.lblPlayed.Text = "Played:"
        '
        'lblDefaultColor
        '
        Me.lblDefaultColor.AutoSize = True
        Me.lblDefaultColor.BackColor = System.Drawing.Color.Transparent
        Me.lblDefaultColor.Location = New System.Drawing.Point(8, 25)
        Me.lblDefaultColor.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDefaultColor.Name = "lblDefaultColor"
        Me.lblDefaultColor.Size = New System.Drawing.Size(53, 16)
        Me.lblDefaultColor.TabIndex = 14
        Me.lblDefaultColor.Text = "Default:"
        '
        'imgPlaying
        '
        Me.imgPlaying.BackColor = System.Drawing.Color.Transparent
        Me.imgPlaying.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgPlaying.Location = New System.Drawing.Point(69, 118)
        Me.imgPlaying.Name = "imgPlaying"
        Me.imgPlaying.Size = New System.Drawing.Size(48, 48)
        Me.imgPlaying.TabIndex = 13
        Me.imgPlaying.TabStop = False
        '
        'imgPlayed
        '
        Me.imgPlayed.BackColor = System.Drawing.Color.Transparent
        Me.imgPlayed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgPlayed.Location = New System.Drawing.Point(69, 64)
        Me.imgPlayed.Name = "imgPlayed"
        Me.imgPlayed.Size = New System.Drawing.Size(48, 48)
        Me.imgPlayed.TabIndex = 12
        Me.imgPlayed.TabStop = False
        '
        'imgDefault
        '
        Me.imgDefault.BackColor = System.Drawing.Color.Transparent
        Me.imgDefault.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgDefault.Location = New System.Drawing.Point(69, 10)
        Me.imgDefault.Name = "imgDefault"
        Me.imgDefault.Size = New System.Drawing.Size(48, 48)
        Me.imgDefault.TabIndex = 11
        Me.imgDefault.TabStop = False
        '
        'chkShowRestricted
        '
        Me.chkShowRestricted.AutoSize = True
        Me.chkShowRestricted.BackColor = System.Drawing.Color.Transparent
        Me.chkShowRestricted.Location = New System.Drawing.Point(343, 35)
        Me.chkShowRestricted.Margin = New System.Windows.Forms.Padding(5)
        Me.chkShowRestricted.Name = "chkShowRestricted"
        Me.chkShowRestricted.Size = New System.Drawing.Size(181, 20)
        Me.chkShowRestricted.TabIndex = 10
        Me.chkShowRestricted.Text = "Show Restricted Catalogs"
        Me.chkShowRestricted.UseVisualStyleBackColor = False
        '
        'pnlMovies
        '
        Me.pnlMovies.BackColor = System.Drawing.Color.LightSkyBlue
        Me.pnlMovies.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMovies.Controls.Add(Me.imgNew)
        Me.pnlMovies.Controls.Add(Me.rdoHighlightNew3)
        Me.pnlMovies.Controls.Add(Me.rdoHighlightNew2)
        Me.pnlMovies.Controls.Add(Me.rdoHighlightNew1)
        Me.pnlMovies.Controls.Add(Me.chkHighlightNew)
        Me.pnlMovies.Location = New System.Drawing.Point(445, 88)
        Me.pnlMovies.Name = "pnlMovies"
        Me.pnlMovies.Size = New System.Drawing.Size(191, 161)
        Me.pnlMovies.TabIndex = 101
        '
        'imgNew
        '
        Me.imgNew.BackColor = System.Drawing.Color.Transparent
        Me.imgNew.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgNew.Location = New System.Drawing.Point(31, 38)
        Me.imgNew.Name = "imgNew"
        Me.imgNew.Size = New System.Drawing.Size(48, 48)
        Me.imgNew.TabIndex = 12
        Me.imgNew.TabStop = False
        '
        'rdoHighlightNew3
        '
        Me.rdoHighlightNew3.AutoSize = True
        Me.rdoHighlightNew3.BackColor = System.Drawing.Color.Transparent
        Me.rdoHighlightNew3.Location = New System.Drawing.Point(92, 74)
        Me.rdoHighlightNew3.Name = "rdoHighlightNew3"
        Me.rdoHighlightNew3.Size = New System.Drawing.Size(90, 20)
        Me.rdoHighlightNew3.TabIndex = 3
        Me.rdoHighlightNew3.TabStop = True
        Me.rdoHighlightNew3.Text = "One Month"
        Me.rdoHighlightNew3.UseVisualStyleBackColor = False
        '
        'rdoHighlightNew2
        '
        Me.rdoHighlightNew2.AutoSize = True
        Me.rdoHighlightNew2.BackColor = System.Drawing.Color.Transparent
        Me.rdoHighlightNew2.Location = New System.Drawing.Point(92, 53)
        Me.rdoHighlightNew2.Name = "rdoHighlightNew2"
        Me.rdoHighlightNew2.Size = New System.Drawing.Size(98, 20)
        Me.rdoHighlightNew2.TabIndex = 2
        Me.rdoHighlightNew2.TabStop = True
        Me.rdoHighlightNew2.Text = "Two Weeks"
        Me.rdoHighlightNew2.UseVisualStyleBackColor = False
        '
        'rdoHighlightNew1
        '
        Me.rdoHighlightNew1.AutoSize = True
        Me.rdoHighlightNew1.BackColor = System.Drawing.Color.Transparent
        Me.rdoHighlightNew1.Location = New System.Drawing.Point(92, 32)
        Me.rdoHighlightNew1.Name = "rdoHighlightNew1"
        Me.rdoHighlightNew1.Size = New System.Drawing.Size(90, 20)
        Me.rdoHighlightNew1.TabIndex = 1
        Me.rdoHighlightNew1.TabStop = True
        Me.rdoHighlightNew1.Text = "One Week"
        Me.rdoHighlightNew1.UseVisualStyleBackColor = False
        '
        'chkHighlightNew
        '
        Me.chkHighlightNew.AutoSize = True
        Me.chkHighlightNew.BackColor = System.Drawing.Color.Transparent
        Me.chkHighlightNew.Location = New System.Drawing.Point(10, 9)
        Me.chkHighlightNew.Name = "chkHighlightNew"
        Me.chkHighlightNew.Size = New System.Drawing.Size(162, 20)
        Me.chkHighlightNew.TabIndex = 0
        Me.chkHighlightNew.Text = "Highlight new Items for:"
        Me.chkHighlightNew.UseVisualStyleBackColor = False
        '
        'pnlSeries
        '
        Me.pnlSeries.BackColor = System.Drawing.Color.ForestGreen
        Me.pnlSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSeries.Controls.Add(Me.grpSeriesQueue)
        Me.pnlSeries.Controls.Add(Me.txtMarkAsWatchedDuration)
        Me.pnlSeries.Controls.Add(Me.chkMarkAsWatched)
        Me.pnlSeries.Location = New System.Drawing.Point(642, 643)
        Me.pnlSeries.Name = "pnlSeries"
        Me.pnlSeries.Size = New System.Drawing.Size(330, 127)
        Me.pnlSeries.TabIndex = 101
        '
        'cmdMediaPlayerBrowse
        '
        Me.cmdMediaPlayerBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMediaPlayerBrowse.BackColor = System.Drawing.Color.DarkGray
        Me.cmdMediaPlayerBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMediaPlayerBrowse.ForeColor = System.Drawing.Color.White
        Me.cmdMediaPlayerBrowse.Image = CType(resources.GetObject("cmdMediaPlayerBrowse.Image"), System.Drawing.Image)
        Me.cmdMediaPlayerBrowse.Location = New System.Drawing.Point(635, 10)
        Me.cmdMediaPlayerBrowse.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.cmdMediaPlayerBrowse.Name = "cmdMediaPlayerBrowse"
        Me.cmdMediaPlayerBrowse.Size = New System.Drawing.Size(28, 24)
        Me.cmdMediaPlayerBrowse.TabIndex = 20
        Me.cmdMediaPlayerBrowse.Text = "..."
        Me.cmdMediaPlayerBrowse.UseVisualStyleBackColor = False
        '
        'cmdWatchedSyncFileBrowse
        '
        Me.cmdWatchedSyncFileBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdWatchedSyncFileBrowse.BackColor = System.Drawing.Color.DarkGray
        Me.cmdWatchedSyncFileBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdWatchedSyncFileBrowse.ForeColor = System.Drawing.Color.White
        Me.cmdWatchedSyncFileBrowse.Image = CType(resources.GetObject("cmdWatchedSyncFileBrowse.Image"), System.Drawing.Image)
        Me.cmdWatchedSyncFileBrowse.Location = New System.Drawing.Point(610, 78)
        Me.cmdWatchedSyncFileBrowse.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.cmdWatchedSyncFileBrowse.Name = "cmdWatchedSyncFileBrowse"
        Me.cmdWatchedSyncFileBrowse.Size = New System.Drawing.Size(28, 24)
        Me.cmdWatchedSyncFileBrowse.TabIndex = 21
        Me.cmdWatchedSyncFileBrowse.Text = "..."
        Me.cmdWatchedSyncFileBrowse.UseVisualStyleBackColor = False
        '
        'pnlTMDB
        '
        Me.pnlTMDB.AutoScroll = True
        Me.pnlTMDB.BackColor = System.Drawing.Color.Chocolate
        Me.pnlTMDB.Controls.Add(Me.chkTMDBCacheOnly)
        Me.pnlTMDB.Controls.Add(Me.Label6)
        Me.pnlTMDB.Controls.Add(Me.txtTMDBImageRoot)
        Me.pnlTMDB.Controls.Add(Me.Label5)
        Me.pnlTMDB.Controls.Add(Me.txtTMDBMovieRoot)
        Me.pnlTMDB.Controls.Add(Me.Label4)
        Me.pnlTMDB.Controls.Add(Me.txtTMDBSearchRoot)
        Me.pnlTMDB.Controls.Add(Me.GroupBox3)
        Me.pnlTMDB.Controls.Add(Me.GroupBox2)
        Me.pnlTMDB.Controls.Add(Me.GroupBox1)
        Me.pnlTMDB.Controls.Add(Me.cmdTMDBMissing)
        Me.pnlTMDB.Controls.Add(Me.lblTMDBMissing)
        Me.pnlTMDB.Controls.Add(Me.lvTMDBMissing)
        Me.pnlTMDB.Controls.Add(Me.lblTMDBAPIKey)
        Me.pnlTMDB.Controls.Add(Me.txtTMDBAPIKey)
        Me.pnlTMDB.Controls.Add(Me.cmdTMDBCache)
        Me.pnlTMDB.Controls.Add(Me.chkEnableTMDB)
        Me.pnlTMDB.Controls.Add(Me.lblTMDBCache)
        Me.pnlTMDB.Controls.Add(Me.txtTMDBCache)
        Me.pnlTMDB.Controls.Add(Me.cmdTMDBOpenCache)
        Me.pnlTMDB.Controls.Add(Me.cmdTMDBSearch)
        Me.pnlTMDB.Location = New System.Drawing.Point(642, 88)
        Me.pnlTMDB.Name = "pnlTMDB"
        Me.pnlTMDB.Size = New System.Drawing.Size(683, 586)
        Me.pnlTMDB.TabIndex = 102
        '
        'chkTMDBCacheOnly
        '
        Me.chkTMDBCacheOnly.AutoSize = True
        Me.chkTMDBCacheOnly.BackColor = System.Drawing.Color.Transparent
        Me.chkTMDBCacheOnly.Location = New System.Drawing.Point(126, 10)
        Me.chkTMDBCacheOnly.Name = "chkTMDBCacheOnly"
        Me.chkTMDBCacheOnly.Size = New System.Drawing.Size(170, 20)
        Me.chkTMDBCacheOnly.TabIndex = 37
        Me.chkTMDBCacheOnly.Text = "Restrict TMDB to Cache"
        Me.chkTMDBCacheOnly.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(5, 164)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 16)
        Me.Label6.TabIndex = 35
        Me.Label6.Text = "Image Root:"
        '
        'txtTMDBImageRoot
        '
        Me.txtTMDBImageRoot.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTMDBImageRoot.BackColor = System.Drawing.Color.DimGray
        Me.txtTMDBImageRoot.ForeColor = System.Drawing.Color.White
        Me.txtTMDBImageRoot.Location = New System.Drawing.Point(93, 161)
        Me.txtTMDBImageRoot.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTMDBImageRoot.Name = "txtTMDBImageRoot"
        Me.txtTMDBImageRoot.Size = New System.Drawing.Size(585, 22)
        Me.txtTMDBImageRoot.TabIndex = 36
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(5, 134)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "Movie Root:"
        '
        'txtTMDBMovieRoot
        '
        Me.txtTMDBMovieRoot.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTMDBMovieRoot.BackColor = System.Drawing.Color.DimGray
        Me.txtTMDBMovieRoot.ForeColor = System.Drawing.Color.White
        Me.txtTMDBMovieRoot.Location = New System.Drawing.Point(93, 131)
        Me.txtTMDBMovieRoot.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTMDBMovieRoot.Name = "txtTMDBMovieRoot"
        Me.txtTMDBMovieRoot.Size = New System.Drawing.Size(585, 22)
        Me.txtTMDBMovieRoot.TabIndex = 34
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(5, 104)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 16)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Search Root:"
        '
        'txtTMDBSearchRoot
        '
        Me.txtTMDBSearchRoot.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTMDBSearchRoot.BackColor = System.Drawing.Color.DimGray
        Me.txtTMDBSearchRoot.ForeColor = System.Drawing.Color.White
        Me.txtTMDBSearchRoot.Location = New System.Drawing.Point(93, 101)
        Me.txtTMDBSearchRoot.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTMDBSearchRoot.Name = "txtTMDBSearchRoot"
        Me.txtTMDBSearchRoot.Size = New System.Drawing.Size(585, 22)
        Me.txtTMDBSearchRoot.TabIndex = 32
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.cmdTMDBClearCache)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.chkClearJsonCache)
        Me.GroupBox3.Controls.Add(Me.chkClearImageCache)
        Me.GroupBox3.Controls.Add(Me.chkClearActorImageCache)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox3.Location = New System.Drawing.Point(335, 463)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(312, 118)
        Me.GroupBox3.TabIndex = 30
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Clear TMDB Cache"
        '
        'cmdTMDBClearCache
        '
        Me.cmdTMDBClearCache.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTMDBClearCache.BackColor = System.Drawing.Color.DimGray
        Me.cmdTMDBClearCache.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTMDBClearCache.ForeColor = System.Drawing.Color.White
        Me.cmdTMDBClearCache.Location = New System.Drawing.Point(241, 83)
        Me.cmdTMDBClearCache.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTMDBClearCache.Name = "cmdTMDBClearCache"
        Me.cmdTMDBClearCache.Size = New System.Drawing.Size(62, 26)
        Me.cmdTMDBClearCache.TabIndex = 12
        Me.cmdTMDBClearCache.Text = "Go"
        Me.cmdTMDBClearCache.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Location = New System.Drawing.Point(3, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(306, 25)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "These options will delete the files from the cache."
        '
        'chkClearJsonCache
        '
        Me.chkClearJsonCache.AutoSize = True
        Me.chkClearJsonCache.BackColor = System.Drawing.Color.Transparent
        Me.chkClearJsonCache.Location = New System.Drawing.Point(5, 46)
        Me.chkClearJsonCache.Name = "chkClearJsonCache"
        Me.chkClearJsonCache.Size = New System.Drawing.Size(169, 20)
        Me.chkClearJsonCache.TabIndex = 1
        Me.chkClearJsonCache.Text = "Clear Movie data cache"
        Me.chkClearJsonCache.UseVisualStyleBackColor = False
        '
        'chkClearImageCache
        '
        Me.chkClearImageCache.AutoSize = True
        Me.chkClearImageCache.BackColor = System.Drawing.Color.Transparent
        Me.chkClearImageCache.Location = New System.Drawing.Point(5, 68)
        Me.chkClearImageCache.Name = "chkClearImageCache"
        Me.chkClearImageCache.Size = New System.Drawing.Size(180, 20)
        Me.chkClearImageCache.TabIndex = 2
        Me.chkClearImageCache.Text = "Clear Movie image cache"
        Me.chkClearImageCache.UseVisualStyleBackColor = False
        '
        'chkClearActorImageCache
        '
        Me.chkClearActorImageCache.AutoSize = True
        Me.chkClearActorImageCache.BackColor = System.Drawing.Color.Transparent
        Me.chkClearActorImageCache.Location = New System.Drawing.Point(5, 92)
        Me.chkClearActorImageCache.Name = "chkClearActorImageCache"
        Me.chkClearActorImageCache.Size = New System.Drawing.Size(176, 20)
        Me.chkClearActorImageCache.TabIndex = 4
        Me.chkClearActorImageCache.Text = "Clear Actor Image Cache"
        Me.chkClearActorImageCache.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.cmdTMDBExportTable)
        Me.GroupBox2.Controls.Add(Me.cmdTMDBImportTable)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox2.Location = New System.Drawing.Point(335, 323)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(312, 134)
        Me.GroupBox2.TabIndex = 30
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Import/Export"
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(3, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(306, 60)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Use these options to sync another instance of Movies. Only the database info will" &
    " be copied. It is recommended to use a UNC path for the cache."
        '
        'cmdTMDBExportTable
        '
        Me.cmdTMDBExportTable.BackColor = System.Drawing.Color.DimGray
        Me.cmdTMDBExportTable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTMDBExportTable.ForeColor = System.Drawing.Color.White
        Me.cmdTMDBExportTable.Location = New System.Drawing.Point(7, 84)
        Me.cmdTMDBExportTable.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTMDBExportTable.Name = "cmdTMDBExportTable"
        Me.cmdTMDBExportTable.Size = New System.Drawing.Size(144, 40)
        Me.cmdTMDBExportTable.TabIndex = 28
        Me.cmdTMDBExportTable.Text = "Export dbo.TMDB"
        Me.cmdTMDBExportTable.UseVisualStyleBackColor = False
        '
        'cmdTMDBImportTable
        '
        Me.cmdTMDBImportTable.BackColor = System.Drawing.Color.DimGray
        Me.cmdTMDBImportTable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTMDBImportTable.ForeColor = System.Drawing.Color.White
        Me.cmdTMDBImportTable.Location = New System.Drawing.Point(159, 84)
        Me.cmdTMDBImportTable.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTMDBImportTable.Name = "cmdTMDBImportTable"
        Me.cmdTMDBImportTable.Size = New System.Drawing.Size(144, 40)
        Me.cmdTMDBImportTable.TabIndex = 27
        Me.cmdTMDBImportTable.Text = "Import dbo.TMDB"
        Me.cmdTMDBImportTable.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.lblTMDBImportLimit)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmdTMDBImport)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox1.Location = New System.Drawing.Point(11, 463)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(313, 118)
        Me.GroupBox1.TabIndex = 29
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Import from TMDB"
        '
        'lblTMDBImportLimit
        '
        Me.lblTMDBImportLimit.BackColor = System.Drawing.Color.Transparent
        Me.lblTMDBImportLimit.Location = New System.Drawing.Point(4, 74)
        Me.lblTMDBImportLimit.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTMDBImportLimit.Name = "lblTMDBImportLimit"
        Me.lblTMDBImportLimit.Size = New System.Drawing.Size(234, 35)
        Me.lblTMDBImportLimit.TabIndex = 36
        Me.lblTMDBImportLimit.Text = "Limiting to 20 search prompts per click."
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(3, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(307, 56)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Check each Title in the current Catalog for TMDB entries. Titles that are not mat" &
    "ched will open a search window."
        '
        'cmdTMDBMissing
        '
        Me.cmdTMDBMissing.AutoSize = True
        Me.cmdTMDBMissing.BackColor = System.Drawing.Color.DimGray
        Me.cmdTMDBMissing.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTMDBMissing.Location = New System.Drawing.Point(270, 228)
        Me.cmdTMDBMissing.Name = "cmdTMDBMissing"
        Me.cmdTMDBMissing.Size = New System.Drawing.Size(51, 28)
        Me.cmdTMDBMissing.TabIndex = 26
        Me.cmdTMDBMissing.Text = "Load"
        Me.cmdTMDBMissing.UseVisualStyleBackColor = False
        '
        'lblTMDBMissing
        '
        Me.lblTMDBMissing.AutoSize = True
        Me.lblTMDBMissing.BackColor = System.Drawing.Color.Transparent
        Me.lblTMDBMissing.Location = New System.Drawing.Point(5, 208)
        Me.lblTMDBMissing.Name = "lblTMDBMissing"
        Me.lblTMDBMissing.Size = New System.Drawing.Size(96, 16)
        Me.lblTMDBMissing.TabIndex = 25
        Me.lblTMDBMissing.Text = "Missing TMDB"
        '
        'lvTMDBMissing
        '
        Me.lvTMDBMissing.BackColor = System.Drawing.Color.DimGray
        Me.lvTMDBMissing.BackgroundImage = CType(resources.GetObject("lvTMDBMissing.BackgroundImage"), System.Drawing.Image)
        Me.lvTMDBMissing.BackgroundImageTiled = True
        Me.lvTMDBMissing.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvTMDBMissing.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvTMDBMissing.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvTMDBMissing.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvTMDBMissing.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvTMDBMissing.FullRowSelect = True
        Me.lvTMDBMissing.HideSelection = False
        Me.lvTMDBMissing.Location = New System.Drawing.Point(8, 228)
        Me.lvTMDBMissing.Name = "lvTMDBMissing"
        Me.lvTMDBMissing.OwnerDraw = True
        Me.lvTMDBMissing.SetItemFocusOnly = False
        Me.lvTMDBMissing.ShowColumnWidths = False
        Me.lvTMDBMissing.ShowGroups = False
        Me.lvTMDBMissing.ShowID = False
        Me.lvTMDBMissing.ShowItemToolTips = True
        Me.lvTMDBMissing.Size = New System.Drawing.Size(313, 229)
        Me.lvTMDBMissing.TabIndex = 24
        Me.lvTMDBMissing.UseCompatibleStateImageBehavior = False
        Me.lvTMDBMissing.View = System.Windows.Forms.View.Details
        '
        'lblTMDBAPIKey
        '
        Me.lblTMDBAPIKey.AutoSize = True
        Me.lblTMDBAPIKey.BackColor = System.Drawing.Color.Transparent
        Me.lblTMDBAPIKey.Location = New System.Drawing.Point(5, 74)
        Me.lblTMDBAPIKey.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTMDBAPIKey.Name = "lblTMDBAPIKey"
        Me.lblTMDBAPIKey.Size = New System.Drawing.Size(58, 16)
        Me.lblTMDBAPIKey.TabIndex = 22
        Me.lblTMDBAPIKey.Text = "API Key:"
        '
        'txtTMDBAPIKey
        '
        Me.txtTMDBAPIKey.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTMDBAPIKey.BackColor = System.Drawing.Color.DimGray
        Me.txtTMDBAPIKey.ForeColor = System.Drawing.Color.White
        Me.txtTMDBAPIKey.Location = New System.Drawing.Point(93, 71)
        Me.txtTMDBAPIKey.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTMDBAPIKey.Name = "txtTMDBAPIKey"
        Me.txtTMDBAPIKey.Size = New System.Drawing.Size(585, 22)
        Me.txtTMDBAPIKey.TabIndex = 23
        '
        'cmdTMDBCache
        '
        Me.cmdTMDBCache.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTMDBCache.BackColor = System.Drawing.Color.DarkGray
        Me.cmdTMDBCache.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTMDBCache.ForeColor = System.Drawing.Color.White
        Me.cmdTMDBCache.Image = CType(resources.GetObject("cmdTMDBCache.Image"), System.Drawing.Image)
        Me.cmdTMDBCache.Location = New System.Drawing.Point(650, 38)
        Me.cmdTMDBCache.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.cmdTMDBCache.Name = "cmdTMDBCache"
        Me.cmdTMDBCache.Size = New System.Drawing.Size(28, 24)
        Me.cmdTMDBCache.TabIndex = 21
        Me.cmdTMDBCache.Text = "..."
        Me.cmdTMDBCache.UseVisualStyleBackColor = False
        '
        'chkEnableTMDB
        '
        Me.chkEnableTMDB.AutoSize = True
        Me.chkEnableTMDB.BackColor = System.Drawing.Color.Transparent
        Me.chkEnableTMDB.Location = New System.Drawing.Point(8, 10)
        Me.chkEnableTMDB.Name = "chkEnableTMDB"
        Me.chkEnableTMDB.Size = New System.Drawing.Size(112, 20)
        Me.chkEnableTMDB.TabIndex = 15
        Me.chkEnableTMDB.Text = "Enable TMDB"
        Me.chkEnableTMDB.UseVisualStyleBackColor = False
        '
        'lblTMDBCache
        '
        Me.lblTMDBCache.AutoSize = True
        Me.lblTMDBCache.BackColor = System.Drawing.Color.Transparent
        Me.lblTMDBCache.Location = New System.Drawing.Point(5, 43)
        Me.lblTMDBCache.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTMDBCache.Name = "lblTMDBCache"
        Me.lblTMDBCache.Size = New System.Drawing.Size(80, 16)
        Me.lblTMDBCache.TabIndex = 13
        Me.lblTMDBCache.Text = "Cache Path:"
        '
        'txtTMDBCache
        '
        Me.txtTMDBCache.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTMDBCache.BackColor = System.Drawing.Color.DimGray
        Me.txtTMDBCache.ForeColor = System.Drawing.Color.White
        Me.txtTMDBCache.Location = New System.Drawing.Point(93, 40)
        Me.txtTMDBCache.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTMDBCache.Name = "txtTMDBCache"
        Me.txtTMDBCache.Size = New System.Drawing.Size(548, 22)
        Me.txtTMDBCache.TabIndex = 14
        '
        'cmdTMDBOpenCache
        '
        Me.cmdTMDBOpenCache.BackColor = System.Drawing.Color.DimGray
        Me.cmdTMDBOpenCache.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTMDBOpenCache.Location = New System.Drawing.Point(335, 270)
        Me.cmdTMDBOpenCache.Name = "cmdTMDBOpenCache"
        Me.cmdTMDBOpenCache.Size = New System.Drawing.Size(144, 40)
        Me.cmdTMDBOpenCache.TabIndex = 3
        Me.cmdTMDBOpenCache.Text = "Open TMDB Cache"
        Me.cmdTMDBOpenCache.UseVisualStyleBackColor = False
        '
        'cmdTMDBSearch
        '
        Me.cmdTMDBSearch.BackColor = System.Drawing.Color.DimGray
        Me.cmdTMDBSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTMDBSearch.Location = New System.Drawing.Point(335, 228)
        Me.cmdTMDBSearch.Name = "cmdTMDBSearch"
        Me.cmdTMDBSearch.Size = New System.Drawing.Size(144, 36)
        Me.cmdTMDBSearch.TabIndex = 0
        Me.cmdTMDBSearch.Text = "TMDB Search"
        Me.cmdTMDBSearch.UseVisualStyleBackColor = False
        '
        'chkWatchedSync
        '
        Me.chkWatchedSync.AutoSize = True
        Me.chkWatchedSync.Location = New System.Drawing.Point(10, 9)
        Me.chkWatchedSync.Name = "chkWatchedSync"
        Me.chkWatchedSync.Size = New System.Drawing.Size(271, 20)
        Me.chkWatchedSync.TabIndex = 22
        Me.chkWatchedSync.Text = "Sync Movie Metadata across the network"
        Me.chkWatchedSync.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label7.Location = New System.Drawing.Point(27, 32)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(615, 42)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "If selected, this copy of Movies will update a central Sync File with your watch " &
    "history. Enter the location of a shared location that has read/write permissions" &
    " for all relevant users."
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.chkWatchedSync)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtWatchedSyncFile)
        Me.Panel1.Controls.Add(Me.lblWatchedSyncFile)
        Me.Panel1.Controls.Add(Me.cmdWatchedSyncFileBrowse)
        Me.Panel1.Location = New System.Drawing.Point(11, 117)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(652, 115)
        Me.Panel1.TabIndex = 24
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(780, 824)
        Me.Controls.Add(Me.pnlTMDB)
        Me.Controls.Add(Me.pnlMovies)
        Me.Controls.Add(Me.pnlSeries)
        Me.Controls.Add(Me.pnlCatalogs)
        Me.Controls.Add(Me.pnlBackupRestore)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(640, 400)
        Me.Name = "frmOptions"
        Me.Opacity = 0.9990000128746033R
        Me.Text = "Options"
        Me.Controls.SetChildIndex(Me.pnlBottomBar, 0)
        Me.Controls.SetChildIndex(Me.pnlHeader, 0)
        Me.Controls.SetChildIndex(Me.pnlDatabase, 0)
        Me.Controls.SetChildIndex(Me.pnlApplication, 0)
        Me.Controls.SetChildIndex(Me.pnlDebug, 0)
        Me.Controls.SetChildIndex(Me.pnlBackupRestore, 0)
        Me.Controls.SetChildIndex(Me.pnlCatalogs, 0)
        Me.Controls.SetChildIndex(Me.pnlSeries, 0)
        Me.Controls.SetChildIndex(Me.pnlMovies, 0)
        Me.Controls.SetChildIndex(Me.pnlTMDB, 0)
        Me.Controls.SetChildIndex(Me.pnlGeneral, 0)
        Me.pnlDatabase.ResumeLayout(False)
        Me.pnlDatabase.PerformLayout()
        Me.pnlGeneral.ResumeLayout(False)
        Me.pnlGeneral.PerformLayout()
        Me.pnlApplication.ResumeLayout(False)
        Me.pnlApplication.PerformLayout()
        Me.pnlDebug.ResumeLayout(False)
        Me.pnlDebug.PerformLayout()
        Me.pnlBottomBar.ResumeLayout(False)
        Me.pnlBottomBar.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        CType(Me.imgToolbar0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbar3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbar4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbar5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbar6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbar7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbar8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbar9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBackupRestore.ResumeLayout(False)
        Me.tsMetadata.ResumeLayout(False)
        Me.tsMetadata.PerformLayout()
        Me.grpSeriesQueue.ResumeLayout(False)
        Me.grpSeriesQueue.PerformLayout()
        Me.pnlCatalogs.ResumeLayout(False)
        Me.pnlCatalogs.PerformLayout()
        CType(Me.imgDefaults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPlaying, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPlayed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDefault, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMovies.ResumeLayout(False)
        Me.pnlMovies.PerformLayout()
        CType(Me.imgNew, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSeries.ResumeLayout(False)
        Me.pnlSeries.PerformLayout()
        Me.pnlTMDB.ResumeLayout(False)
        Me.pnlTMDB.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
