<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.lvMovies = New Normeto.Controls.PKListView()
        Me.lblMovieSeriesCount = New System.Windows.Forms.Label()
        Me.lvEpisodes = New Normeto.Controls.PKListView()
        Me.tmrMPC = New System.Windows.Forms.Timer(Me.components)
        Me.lvOther = New Normeto.Controls.ListView()
        Me.chkSeriesAutoPlay = New System.Windows.Forms.CheckBox()
        Me.chkShowWatched = New System.Windows.Forms.CheckBox()
        Me.lvSeries = New Normeto.Controls.PKListView()
        Me.tsToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnCatalogs = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btnRescan = New System.Windows.Forms.ToolStripButton()
        Me.tsSepActions = New System.Windows.Forms.ToolStripSeparator()
        Me.btnMarkWatched = New System.Windows.Forms.ToolStripButton()
        Me.btnOpenFolder = New System.Windows.Forms.ToolStripButton()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.tsSepExtras = New System.Windows.Forms.ToolStripSeparator()
        Me.btnExtras = New System.Windows.Forms.ToolStripButton()
        Me.tsSepOptions = New System.Windows.Forms.ToolStripSeparator()
        Me.btnOptions = New System.Windows.Forms.ToolStripButton()
        Me.lblEpisodesCount = New System.Windows.Forms.Label()
        Me.pnlSeries = New System.Windows.Forms.SplitContainer()
        Me.lvExtras = New Normeto.Controls.PKListView()
        Me.chkShowWatchedSeries = New System.Windows.Forms.CheckBox()
        Me.chkOtherOrderByDate = New System.Windows.Forms.CheckBox()
        Me.tsToolStrip.SuspendLayout()
        CType(Me.pnlSeries, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSeries.Panel1.SuspendLayout()
        Me.pnlSeries.Panel2.SuspendLayout()
        Me.pnlSeries.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvMovies
        '
        Me.lvMovies.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvMovies.BackColor = System.Drawing.Color.DimGray
        Me.lvMovies.BackgroundImage = CType(resources.GetObject("lvMovies.BackgroundImage"), System.Drawing.Image)
        Me.lvMovies.BackgroundImageTiled = True
        Me.lvMovies.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvMovies.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvMovies.FullRowSelect = True
        Me.lvMovies.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvMovies.HideSelection = False
        Me.lvMovies.Location = New System.Drawing.Point(12, 44)
        Me.lvMovies.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lvMovies.Name = "lvMovies"
        Me.lvMovies.OwnerDraw = True
        Me.lvMovies.SetItemFocusOnly = False
        Me.lvMovies.ShowColumnWidths = False
        Me.lvMovies.ShowGroups = False
        Me.lvMovies.ShowID = False
        Me.lvMovies.ShowItemToolTips = True
        Me.lvMovies.Size = New System.Drawing.Size(611, 473)
        Me.lvMovies.TabIndex = 0
        Me.lvMovies.UseCompatibleStateImageBehavior = False
        Me.lvMovies.View = System.Windows.Forms.View.Details
        Me.lvMovies.Visible = False
        '
        'lblMovieSeriesCount
        '
        Me.lblMovieSeriesCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMovieSeriesCount.AutoSize = True
        Me.lblMovieSeriesCount.BackColor = System.Drawing.Color.Transparent
        Me.lblMovieSeriesCount.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblMovieSeriesCount.Location = New System.Drawing.Point(11, 522)
        Me.lblMovieSeriesCount.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.lblMovieSeriesCount.Name = "lblMovieSeriesCount"
        Me.lblMovieSeriesCount.Size = New System.Drawing.Size(93, 20)
        Me.lblMovieSeriesCount.TabIndex = 6
        Me.lblMovieSeriesCount.Text = "#,### Items"
        '
        'lvEpisodes
        '
        Me.lvEpisodes.BackColor = System.Drawing.Color.DimGray
        Me.lvEpisodes.BackgroundImage = CType(resources.GetObject("lvEpisodes.BackgroundImage"), System.Drawing.Image)
        Me.lvEpisodes.BackgroundImageTiled = True
        Me.lvEpisodes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvEpisodes.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvEpisodes.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvEpisodes.FullRowSelect = True
        Me.lvEpisodes.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvEpisodes.HideSelection = False
        Me.lvEpisodes.Location = New System.Drawing.Point(0, 0)
        Me.lvEpisodes.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.lvEpisodes.Name = "lvEpisodes"
        Me.lvEpisodes.OwnerDraw = True
        Me.lvEpisodes.SetItemFocusOnly = False
        Me.lvEpisodes.ShowColumnWidths = False
        Me.lvEpisodes.ShowGroups = False
        Me.lvEpisodes.ShowID = False
        Me.lvEpisodes.ShowItemToolTips = True
        Me.lvEpisodes.Size = New System.Drawing.Size(315, 471)
        Me.lvEpisodes.TabIndex = 2
        Me.lvEpisodes.UseCompatibleStateImageBehavior = False
        Me.lvEpisodes.View = System.Windows.Forms.View.Details
        '
        'tmrMPC
        '
        Me.tmrMPC.Interval = 2000
        '
        'lvOther
        '
        Me.lvOther.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvOther.BackColor = System.Drawing.Color.DimGray
        Me.lvOther.BackgroundImage = CType(resources.GetObject("lvOther.BackgroundImage"), System.Drawing.Image)
        Me.lvOther.BackgroundImageTiled = True
        Me.lvOther.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvOther.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvOther.FullRowSelect = True
        Me.lvOther.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvOther.HideSelection = False
        Me.lvOther.Location = New System.Drawing.Point(12, 44)
        Me.lvOther.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lvOther.Name = "lvOther"
        Me.lvOther.OwnerDraw = True
        Me.lvOther.SetItemFocusOnly = False
        Me.lvOther.ShowColumnWidths = False
        Me.lvOther.ShowGroups = False
        Me.lvOther.ShowItemToolTips = True
        Me.lvOther.Size = New System.Drawing.Size(611, 473)
        Me.lvOther.TabIndex = 3
        Me.lvOther.UseCompatibleStateImageBehavior = False
        Me.lvOther.View = System.Windows.Forms.View.Details
        Me.lvOther.Visible = False
        '
        'chkSeriesAutoPlay
        '
        Me.chkSeriesAutoPlay.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSeriesAutoPlay.AutoSize = True
        Me.chkSeriesAutoPlay.BackColor = System.Drawing.Color.Transparent
        Me.chkSeriesAutoPlay.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkSeriesAutoPlay.Image = CType(resources.GetObject("chkSeriesAutoPlay.Image"), System.Drawing.Image)
        Me.chkSeriesAutoPlay.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSeriesAutoPlay.Location = New System.Drawing.Point(520, 4)
        Me.chkSeriesAutoPlay.Name = "chkSeriesAutoPlay"
        Me.chkSeriesAutoPlay.Size = New System.Drawing.Size(107, 24)
        Me.chkSeriesAutoPlay.TabIndex = 5
        Me.chkSeriesAutoPlay.Text = "AutoPlay"
        Me.chkSeriesAutoPlay.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.chkSeriesAutoPlay.UseVisualStyleBackColor = False
        Me.chkSeriesAutoPlay.Visible = False
        '
        'chkShowWatched
        '
        Me.chkShowWatched.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShowWatched.AutoSize = True
        Me.chkShowWatched.BackColor = System.Drawing.Color.Transparent
        Me.chkShowWatched.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkShowWatched.Location = New System.Drawing.Point(491, 520)
        Me.chkShowWatched.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.chkShowWatched.Name = "chkShowWatched"
        Me.chkShowWatched.Size = New System.Drawing.Size(136, 24)
        Me.chkShowWatched.TabIndex = 6
        Me.chkShowWatched.Text = "Show Watched"
        Me.chkShowWatched.UseVisualStyleBackColor = False
        Me.chkShowWatched.Visible = False
        '
        'lvSeries
        '
        Me.lvSeries.BackColor = System.Drawing.Color.DimGray
        Me.lvSeries.BackgroundImage = CType(resources.GetObject("lvSeries.BackgroundImage"), System.Drawing.Image)
        Me.lvSeries.BackgroundImageTiled = True
        Me.lvSeries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvSeries.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvSeries.FullRowSelect = True
        Me.lvSeries.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvSeries.HideSelection = False
        Me.lvSeries.Location = New System.Drawing.Point(0, 0)
        Me.lvSeries.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.lvSeries.Name = "lvSeries"
        Me.lvSeries.OwnerDraw = True
        Me.lvSeries.SetItemFocusOnly = False
        Me.lvSeries.ShowColumnWidths = False
        Me.lvSeries.ShowGroups = False
        Me.lvSeries.ShowID = False
        Me.lvSeries.ShowItemToolTips = True
        Me.lvSeries.Size = New System.Drawing.Size(288, 471)
        Me.lvSeries.TabIndex = 1
        Me.lvSeries.UseCompatibleStateImageBehavior = False
        Me.lvSeries.View = System.Windows.Forms.View.Details
        '
        'tsToolStrip
        '
        Me.tsToolStrip.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsToolStrip.AutoSize = False
        Me.tsToolStrip.BackColor = System.Drawing.Color.Transparent
        Me.tsToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.tsToolStrip.GripMargin = New System.Windows.Forms.Padding(0)
        Me.tsToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsToolStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCatalogs, Me.btnRescan, Me.tsSepActions, Me.btnMarkWatched, Me.btnOpenFolder, Me.btnSearch, Me.tsSepExtras, Me.btnExtras, Me.tsSepOptions, Me.btnOptions})
        Me.tsToolStrip.Location = New System.Drawing.Point(-5, 0)
        Me.tsToolStrip.Name = "tsToolStrip"
        Me.tsToolStrip.Padding = New System.Windows.Forms.Padding(19, 0, 1, 0)
        Me.tsToolStrip.Size = New System.Drawing.Size(644, 32)
        Me.tsToolStrip.TabIndex = 4
        '
        'btnCatalogs
        '
        Me.btnCatalogs.AutoSize = False
        Me.btnCatalogs.BackColor = System.Drawing.Color.DimGray
        Me.btnCatalogs.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCatalogs.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.btnCatalogs.Image = My.Resources.Catalog_Blue_24x24
        Me.btnCatalogs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCatalogs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCatalogs.Name = "btnCatalogs"
        Me.btnCatalogs.Size = New System.Drawing.Size(288, 29)
        Me.btnCatalogs.Text = "Select a Catalog"
        Me.btnCatalogs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRescan
        '
        Me.btnRescan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRescan.Image = My.Resources.Refresh_2_24x24
        Me.btnRescan.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnRescan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRescan.Name = "btnRescan"
        Me.btnRescan.Padding = New System.Windows.Forms.Padding(12, 0, 0, 0)
        Me.btnRescan.Size = New System.Drawing.Size(40, 29)
        Me.btnRescan.ToolTipText = "Right-click to rescan Catalog source"
        '
        'tsSepActions
        '
        Me.tsSepActions.AutoSize = False
        Me.tsSepActions.Name = "tsSepActions"
        Me.tsSepActions.Size = New System.Drawing.Size(2, 32)
        '
        'btnMarkWatched
        '
        Me.btnMarkWatched.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnMarkWatched.Image = My.Resources.btnMarkWatched_24x24
        Me.btnMarkWatched.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnMarkWatched.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMarkWatched.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.btnMarkWatched.Name = "btnMarkWatched"
        Me.btnMarkWatched.Size = New System.Drawing.Size(28, 29)
        Me.btnMarkWatched.ToolTipText = "Toggle Selected Titles Watched Flag (r-click for all)"
        '
        'btnOpenFolder
        '
        Me.btnOpenFolder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOpenFolder.Image = My.Resources.Folder_Movie_24x24
        Me.btnOpenFolder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpenFolder.Name = "btnOpenFolder"
        Me.btnOpenFolder.Size = New System.Drawing.Size(28, 29)
        Me.btnOpenFolder.ToolTipText = "Open Containing Folder"
        '
        'btnSearch
        '
        Me.btnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearch.Image = My.Resources.Search_24x24
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(28, 29)
        Me.btnSearch.ToolTipText = "Search Title on Web"
        '
        'tsSepExtras
        '
        Me.tsSepExtras.AutoSize = False
        Me.tsSepExtras.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.tsSepExtras.Name = "tsSepExtras"
        Me.tsSepExtras.Size = New System.Drawing.Size(2, 32)
        '
        'btnExtras
        '
        Me.btnExtras.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnExtras.Enabled = False
        Me.btnExtras.Image = My.Resources.Extras_24x24
        Me.btnExtras.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExtras.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.btnExtras.Name = "btnExtras"
        Me.btnExtras.Size = New System.Drawing.Size(28, 29)
        Me.btnExtras.ToolTipText = "Show Series Extras"
        '
        'tsSepOptions
        '
        Me.tsSepOptions.AutoSize = False
        Me.tsSepOptions.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.tsSepOptions.Name = "tsSepOptions"
        Me.tsSepOptions.Size = New System.Drawing.Size(2, 32)
        '
        'btnOptions
        '
        Me.btnOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOptions.Image = My.Resources.gear_24x24
        Me.btnOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOptions.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(28, 29)
        Me.btnOptions.Text = "ToolStripButton1"
        Me.btnOptions.ToolTipText = "Options"
        '
        'lblEpisodesCount
        '
        Me.lblEpisodesCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblEpisodesCount.AutoSize = True
        Me.lblEpisodesCount.BackColor = System.Drawing.Color.Transparent
        Me.lblEpisodesCount.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblEpisodesCount.Location = New System.Drawing.Point(305, 522)
        Me.lblEpisodesCount.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.lblEpisodesCount.Name = "lblEpisodesCount"
        Me.lblEpisodesCount.Size = New System.Drawing.Size(93, 20)
        Me.lblEpisodesCount.TabIndex = 7
        Me.lblEpisodesCount.Text = "#,### Items"
        '
        'pnlSeries
        '
        Me.pnlSeries.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSeries.BackColor = System.Drawing.Color.Transparent
        Me.pnlSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSeries.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.pnlSeries.Location = New System.Drawing.Point(12, 44)
        Me.pnlSeries.Name = "pnlSeries"
        '
        'pnlSeries.Panel1
        '
        Me.pnlSeries.Panel1.Controls.Add(Me.lvSeries)
        '
        'pnlSeries.Panel2
        '
        Me.pnlSeries.Panel2.Controls.Add(Me.lvEpisodes)
        Me.pnlSeries.Panel2.Controls.Add(Me.lvExtras)
        Me.pnlSeries.Size = New System.Drawing.Size(611, 473)
        Me.pnlSeries.SplitterDistance = 290
        Me.pnlSeries.TabIndex = 8
        Me.pnlSeries.TabStop = False
        '
        'lvExtras
        '
        Me.lvExtras.BackColor = System.Drawing.Color.DimGray
        Me.lvExtras.BackgroundImage = CType(resources.GetObject("lvExtras.BackgroundImage"), System.Drawing.Image)
        Me.lvExtras.BackgroundImageTiled = True
        Me.lvExtras.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvExtras.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvExtras.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvExtras.FullRowSelect = True
        Me.lvExtras.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvExtras.HideSelection = False
        Me.lvExtras.Location = New System.Drawing.Point(0, 0)
        Me.lvExtras.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.lvExtras.Name = "lvExtras"
        Me.lvExtras.OwnerDraw = True
        Me.lvExtras.SetItemFocusOnly = False
        Me.lvExtras.ShowColumnWidths = False
        Me.lvExtras.ShowGroups = False
        Me.lvExtras.ShowID = False
        Me.lvExtras.ShowItemToolTips = True
        Me.lvExtras.Size = New System.Drawing.Size(315, 471)
        Me.lvExtras.TabIndex = 3
        Me.lvExtras.UseCompatibleStateImageBehavior = False
        Me.lvExtras.View = System.Windows.Forms.View.Details
        Me.lvExtras.Visible = False
        '
        'chkShowWatchedSeries
        '
        Me.chkShowWatchedSeries.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShowWatchedSeries.AutoSize = True
        Me.chkShowWatchedSeries.BackColor = System.Drawing.Color.Transparent
        Me.chkShowWatchedSeries.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkShowWatchedSeries.Location = New System.Drawing.Point(165, 520)
        Me.chkShowWatchedSeries.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.chkShowWatchedSeries.Name = "chkShowWatchedSeries"
        Me.chkShowWatchedSeries.Size = New System.Drawing.Size(136, 24)
        Me.chkShowWatchedSeries.TabIndex = 9
        Me.chkShowWatchedSeries.Text = "Show Watched"
        Me.chkShowWatchedSeries.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowWatchedSeries.UseVisualStyleBackColor = False
        Me.chkShowWatchedSeries.Visible = False
        '
        'chkOtherOrderByDate
        '
        Me.chkOtherOrderByDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkOtherOrderByDate.AutoSize = True
        Me.chkOtherOrderByDate.BackColor = System.Drawing.Color.Transparent
        Me.chkOtherOrderByDate.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkOtherOrderByDate.Location = New System.Drawing.Point(495, 520)
        Me.chkOtherOrderByDate.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.chkOtherOrderByDate.Name = "chkOtherOrderByDate"
        Me.chkOtherOrderByDate.Size = New System.Drawing.Size(127, 24)
        Me.chkOtherOrderByDate.TabIndex = 10
        Me.chkOtherOrderByDate.Text = "Order by Date"
        Me.chkOtherOrderByDate.UseVisualStyleBackColor = False
        Me.chkOtherOrderByDate.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(634, 547)
        Me.Controls.Add(Me.chkShowWatchedSeries)
        Me.Controls.Add(Me.lblEpisodesCount)
        Me.Controls.Add(Me.lblMovieSeriesCount)
        Me.Controls.Add(Me.pnlSeries)
        Me.Controls.Add(Me.chkSeriesAutoPlay)
        Me.Controls.Add(Me.tsToolStrip)
        Me.Controls.Add(Me.lvMovies)
        Me.Controls.Add(Me.lvOther)
        Me.Controls.Add(Me.chkShowWatched)
        Me.Controls.Add(Me.chkOtherOrderByDate)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MinimumSize = New System.Drawing.Size(650, 360)
        Me.Name = "frmMain"
        Me.Opacity = 0.99R
        Me.Text = "frmMain"
        Me.tsToolStrip.ResumeLayout(False)
        Me.tsToolStrip.PerformLayout()
        Me.pnlSeries.Panel1.ResumeLayout(False)
        Me.pnlSeries.Panel2.ResumeLayout(False)
        CType(Me.pnlSeries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSeries.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents lblMovieSeriesCount As System.Windows.Forms.Label
    Private WithEvents tmrMPC As System.Windows.Forms.Timer
    Private WithEvents lvMovies As Normeto.Controls.PKListView
    Private WithEvents lvEpisodes As Normeto.Controls.PKListView
    Private WithEvents lvOther As Normeto.Controls.ListView
    Private WithEvents chkSeriesAutoPlay As System.Windows.Forms.CheckBox
    Private WithEvents chkShowWatched As System.Windows.Forms.CheckBox
    Private WithEvents lvSeries As Normeto.Controls.PKListView
    Private WithEvents tsToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnCatalogs As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents btnRescan As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSepActions As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnMarkWatched As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOpenFolder As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSepOptions As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnOptions As System.Windows.Forms.ToolStripButton
    Private WithEvents lblEpisodesCount As System.Windows.Forms.Label
    Friend WithEvents pnlSeries As System.Windows.Forms.SplitContainer
    Private WithEvents lvExtras As Normeto.Controls.PKListView
    Friend WithEvents btnExtras As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSepExtras As System.Windows.Forms.ToolStripSeparator
    Private WithEvents chkShowWatchedSeries As System.Windows.Forms.CheckBox
    Private WithEvents chkOtherOrderByDate As System.Windows.Forms.CheckBox
End Class
