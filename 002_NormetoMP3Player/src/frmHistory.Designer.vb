<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHistory
    Inherits Normeto.Inherits.Forms.FormBase

    'Normeto.Inherits.Forms.FormBase overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHistory))
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.lblDates = New System.Windows.Forms.Label()
        Me.lstDates = New System.Windows.Forms.ComboBox()
        Me.btnAdd2Playlist = New System.Windows.Forms.ToolStripButton()
        Me.pnlPanel = New System.Windows.Forms.Panel()
        Me.imgBanner = New System.Windows.Forms.PictureBox()
        Me.imgIcon = New System.Windows.Forms.PictureBox()
        Me.lvTracks = New Normeto.Controls.PKListView()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnExclude = New System.Windows.Forms.ToolStripButton()
        Me.lblItems = New System.Windows.Forms.Label()
        Me.pnlPanel.SuspendLayout()
        CType(Me.imgBanner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnDelete
        '
        Me.btnDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDelete.Image = My.Resources.Resources.Delete_24x24
        Me.btnDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(28, 28)
        Me.btnDelete.Text = "ToolStripButton1"
        Me.btnDelete.ToolTipText = "Delete item(s)"
        '
        'lblDates
        '
        Me.lblDates.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDates.AutoSize = True
        Me.lblDates.BackColor = System.Drawing.Color.Transparent
        Me.lblDates.Location = New System.Drawing.Point(389, 62)
        Me.lblDates.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDates.Name = "lblDates"
        Me.lblDates.Size = New System.Drawing.Size(44, 16)
        Me.lblDates.TabIndex = 2
        Me.lblDates.Text = "Show:"
        '
        'lstDates
        '
        Me.lstDates.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstDates.BackColor = System.Drawing.Color.DimGray
        Me.lstDates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstDates.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lstDates.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lstDates.FormattingEnabled = True
        Me.lstDates.Location = New System.Drawing.Point(437, 59)
        Me.lstDates.Margin = New System.Windows.Forms.Padding(4)
        Me.lstDates.Name = "lstDates"
        Me.lstDates.Size = New System.Drawing.Size(139, 24)
        Me.lstDates.TabIndex = 3
        '
        'btnAdd2Playlist
        '
        Me.btnAdd2Playlist.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAdd2Playlist.Image = My.Resources.Resources.Add_to_Playlist_24x24
        Me.btnAdd2Playlist.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnAdd2Playlist.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdd2Playlist.Name = "btnAdd2Playlist"
        Me.btnAdd2Playlist.Size = New System.Drawing.Size(28, 28)
        Me.btnAdd2Playlist.Text = "ToolStripButton2"
        Me.btnAdd2Playlist.ToolTipText = "Add item(s) to a Playlist"
        '
        'pnlPanel
        '
        Me.pnlPanel.BackColor = System.Drawing.Color.White
        Me.pnlPanel.BackgroundImage = CType(resources.GetObject("pnlPanel.BackgroundImage"), System.Drawing.Image)
        Me.pnlPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPanel.Controls.Add(Me.imgBanner)
        Me.pnlPanel.Controls.Add(Me.imgIcon)
        Me.pnlPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPanel.Location = New System.Drawing.Point(0, 0)
        Me.pnlPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlPanel.Name = "pnlPanel"
        Me.pnlPanel.Size = New System.Drawing.Size(584, 50)
        Me.pnlPanel.TabIndex = 0
        '
        'imgBanner
        '
        Me.imgBanner.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgBanner.BackColor = System.Drawing.Color.Transparent
        Me.imgBanner.Image = CType(resources.GetObject("imgBanner.Image"), System.Drawing.Image)
        Me.imgBanner.Location = New System.Drawing.Point(468, 10)
        Me.imgBanner.Margin = New System.Windows.Forms.Padding(4)
        Me.imgBanner.Name = "imgBanner"
        Me.imgBanner.Size = New System.Drawing.Size(110, 40)
        Me.imgBanner.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgBanner.TabIndex = 5
        Me.imgBanner.TabStop = False
        '
        'imgIcon
        '
        Me.imgIcon.BackColor = System.Drawing.Color.Transparent
        Me.imgIcon.Image = CType(resources.GetObject("imgIcon.Image"), System.Drawing.Image)
        Me.imgIcon.Location = New System.Drawing.Point(9, 0)
        Me.imgIcon.Margin = New System.Windows.Forms.Padding(4)
        Me.imgIcon.Name = "imgIcon"
        Me.imgIcon.Size = New System.Drawing.Size(48, 48)
        Me.imgIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgIcon.TabIndex = 4
        Me.imgIcon.TabStop = False
        '
        'lvTracks
        '
        Me.lvTracks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvTracks.BackColor = System.Drawing.Color.DimGray
        Me.lvTracks.BackgroundImage = My.Resources.Resources.TileGray_7x7
        Me.lvTracks.BackgroundImageTiled = True
        Me.lvTracks.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvTracks.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvTracks.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvTracks.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvTracks.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvTracks.FullRowSelect = True
        Me.lvTracks.HideSelection = False
        Me.lvTracks.Location = New System.Drawing.Point(8, 87)
        Me.lvTracks.Margin = New System.Windows.Forms.Padding(4)
        Me.lvTracks.Name = "lvTracks"
        Me.lvTracks.OwnerDraw = True
        Me.lvTracks.SetItemFocusOnly = False
        Me.lvTracks.ShowColumnWidths = False
        Me.lvTracks.ShowGroups = False
        Me.lvTracks.ShowID = False
        Me.lvTracks.ShowItemToolTips = True
        Me.lvTracks.Size = New System.Drawing.Size(568, 245)
        Me.lvTracks.TabIndex = 6
        Me.lvTracks.UseCompatibleStateImageBehavior = False
        Me.lvTracks.View = System.Windows.Forms.View.Details
        '
        'ToolStrip
        '
        Me.ToolStrip.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDelete, Me.btnExclude, Me.btnAdd2Playlist})
        Me.ToolStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip.Location = New System.Drawing.Point(8, 58)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip.Size = New System.Drawing.Size(85, 31)
        Me.ToolStrip.TabIndex = 1
        '
        'btnExclude
        '
        Me.btnExclude.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnExclude.Image = My.Resources.Resources.flag_red_24x24
        Me.btnExclude.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnExclude.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExclude.Name = "btnExclude"
        Me.btnExclude.Size = New System.Drawing.Size(28, 28)
        Me.btnExclude.Text = "ToolStripButton1"
        Me.btnExclude.ToolTipText = "Exclude track(s) from being added by a future searches"
        '
        'lblItems
        '
        Me.lblItems.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblItems.AutoSize = True
        Me.lblItems.BackColor = System.Drawing.Color.Transparent
        Me.lblItems.Location = New System.Drawing.Point(5, 336)
        Me.lblItems.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblItems.Name = "lblItems"
        Me.lblItems.Size = New System.Drawing.Size(47, 16)
        Me.lblItems.TabIndex = 7
        Me.lblItems.Text = "#Items"
        '
        'frmHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImage = My.Resources.Resources.TileBlue_8x8
        Me.ClientSize = New System.Drawing.Size(584, 361)
        Me.Controls.Add(Me.lblItems)
        Me.Controls.Add(Me.lblDates)
        Me.Controls.Add(Me.lstDates)
        Me.Controls.Add(Me.pnlPanel)
        Me.Controls.Add(Me.lvTracks)
        Me.Controls.Add(Me.ToolStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(600, 400)
        Me.Name = "frmHistory"
        Me.Opacity = 0.9990000128746033R
        Me.Text = "frmHistory"
        Me.pnlPanel.ResumeLayout(False)
        Me.pnlPanel.PerformLayout()
        CType(Me.imgBanner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblDates As System.Windows.Forms.Label
    Friend WithEvents lstDates As System.Windows.Forms.ComboBox
    Friend WithEvents btnAdd2Playlist As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlPanel As System.Windows.Forms.Panel
    Friend WithEvents imgBanner As System.Windows.Forms.PictureBox
    Friend WithEvents imgIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lvTracks As Normeto.Controls.PKListView
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnExclude As System.Windows.Forms.ToolStripButton
    Private WithEvents lblItems As System.Windows.Forms.Label
End Class
