<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits Normeto.[Inherits].Forms.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.lvHistory = New Normeto.Controls.ListView()
        Me.tsToolStrip = New System.Windows.Forms.ToolStrip()
        Me.cmdAdd = New System.Windows.Forms.ToolStripButton()
        Me.cmdClearDownloads = New System.Windows.Forms.ToolStripButton()
        Me.cmdFilterMissing = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdOpenFolder = New System.Windows.Forms.ToolStripButton()
        Me.cmdYouTube = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdWatch = New System.Windows.Forms.ToolStripButton()
        Me.cmdOptions = New System.Windows.Forms.ToolStripButton()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.lblSearch = New System.Windows.Forms.ToolStripLabel()
        Me.lstView = New System.Windows.Forms.ToolStripComboBox()
        Me.lblView = New System.Windows.Forms.ToolStripLabel()
        Me.pnlSplit = New System.Windows.Forms.SplitContainer()
        Me.pnlDownloads = New System.Windows.Forms.FlowLayoutPanel()
        Me.StatusBar = New System.Windows.Forms.StatusStrip()
        Me.lblCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsToolStrip.SuspendLayout()
        CType(Me.pnlSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSplit.Panel1.SuspendLayout()
        Me.pnlSplit.Panel2.SuspendLayout()
        Me.pnlSplit.SuspendLayout()
        Me.StatusBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvHistory
        '
        Me.lvHistory.AllowDrop = True
        Me.lvHistory.BackColor = System.Drawing.Color.DimGray
        Me.lvHistory.BackgroundImage = My.Resources.Resources.TileGray_7x7
        Me.lvHistory.BackgroundImageTiled = True
        Me.lvHistory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvHistory.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvHistory.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvHistory.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvHistory.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvHistory.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvHistory.FullRowSelect = True
        Me.lvHistory.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvHistory.HideSelection = False
        Me.lvHistory.Location = New System.Drawing.Point(0, 0)
        Me.lvHistory.Margin = New System.Windows.Forms.Padding(4)
        Me.lvHistory.Name = "lvHistory"
        Me.lvHistory.OwnerDraw = True
        Me.lvHistory.SetItemFocusOnly = False
        Me.lvHistory.ShowColumnWidths = False
        Me.lvHistory.ShowGroups = False
        Me.lvHistory.ShowItemToolTips = True
        Me.lvHistory.Size = New System.Drawing.Size(628, 132)
        Me.lvHistory.TabIndex = 2
        Me.lvHistory.UseCompatibleStateImageBehavior = False
        Me.lvHistory.View = System.Windows.Forms.View.Details
        '
        'tsToolStrip
        '
        Me.tsToolStrip.AutoSize = False
        Me.tsToolStrip.BackColor = System.Drawing.Color.Transparent
        Me.tsToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsToolStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdAdd, Me.cmdClearDownloads, Me.cmdFilterMissing, Me.ToolStripSeparator1, Me.cmdOpenFolder, Me.cmdYouTube, Me.ToolStripSeparator2, Me.cmdWatch, Me.cmdOptions, Me.txtSearch, Me.lblSearch, Me.lstView, Me.lblView})
        Me.tsToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.tsToolStrip.Name = "tsToolStrip"
        Me.tsToolStrip.Padding = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tsToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tsToolStrip.Size = New System.Drawing.Size(644, 32)
        Me.tsToolStrip.TabIndex = 0
        '
        'cmdAdd
        '
        Me.cmdAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdAdd.Image = My.Resources.Resources.Add_24x24
        Me.cmdAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(28, 29)
        Me.cmdAdd.ToolTipText = "Add URL. Shift-click to Create URL"
        '
        'cmdClearDownloads
        '
        Me.cmdClearDownloads.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdClearDownloads.Image = My.Resources.Resources.document_plain_new_24x24
        Me.cmdClearDownloads.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdClearDownloads.Name = "cmdClearDownloads"
        Me.cmdClearDownloads.Size = New System.Drawing.Size(28, 29)
        Me.cmdClearDownloads.Text = "ToolStripButton1"
        Me.cmdClearDownloads.ToolTipText = "Clear Downloads"
        '
        'cmdFilterMissing
        '
        Me.cmdFilterMissing.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdFilterMissing.Image = My.Resources.Resources.funnel_24x24
        Me.cmdFilterMissing.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdFilterMissing.Name = "cmdFilterMissing"
        Me.cmdFilterMissing.Size = New System.Drawing.Size(28, 29)
        Me.cmdFilterMissing.Text = "ToolStripButton1"
        Me.cmdFilterMissing.ToolTipText = "Filter missing videos"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Margin = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 32)
        '
        'cmdOpenFolder
        '
        Me.cmdOpenFolder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdOpenFolder.Image = My.Resources.Resources.YouTube_Folder_24x24
        Me.cmdOpenFolder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdOpenFolder.Name = "cmdOpenFolder"
        Me.cmdOpenFolder.Size = New System.Drawing.Size(28, 29)
        Me.cmdOpenFolder.ToolTipText = "Open Download Folder"
        '
        'cmdYouTube
        '
        Me.cmdYouTube.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdYouTube.Image = My.Resources.Resources.environment_24x24
        Me.cmdYouTube.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdYouTube.Name = "cmdYouTube"
        Me.cmdYouTube.Size = New System.Drawing.Size(28, 29)
        Me.cmdYouTube.ToolTipText = "YouTube Website"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 32)
        '
        'cmdWatch
        '
        Me.cmdWatch.AutoSize = False
        Me.cmdWatch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdWatch.Image = My.Resources.Resources.StartWatch_24x24
        Me.cmdWatch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdWatch.Name = "cmdWatch"
        Me.cmdWatch.Size = New System.Drawing.Size(30, 30)
        Me.cmdWatch.ToolTipText = "Start Folder Watch"
        '
        'cmdOptions
        '
        Me.cmdOptions.AutoSize = False
        Me.cmdOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdOptions.Image = My.Resources.Resources.gear_24x24
        Me.cmdOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdOptions.Name = "cmdOptions"
        Me.cmdOptions.Size = New System.Drawing.Size(30, 30)
        Me.cmdOptions.ToolTipText = "Options"
        '
        'txtSearch
        '
        Me.txtSearch.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.txtSearch.BackColor = System.Drawing.Color.Gainsboro
        Me.txtSearch.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(200, 32)
        '
        'lblSearch
        '
        Me.lblSearch.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lblSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.lblSearch.Image = My.Resources.Resources.find_24x24
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(24, 29)
        '
        'lstView
        '
        Me.lstView.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lstView.BackColor = System.Drawing.Color.DimGray
        Me.lstView.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstView.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lstView.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lstView.Margin = New System.Windows.Forms.Padding(1, 0, 12, 0)
        Me.lstView.Name = "lstView"
        Me.lstView.Size = New System.Drawing.Size(121, 32)
        '
        'lblView
        '
        Me.lblView.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lblView.Image = My.Resources.Resources.view_24x24
        Me.lblView.Name = "lblView"
        Me.lblView.Size = New System.Drawing.Size(24, 29)
        '
        'pnlSplit
        '
        Me.pnlSplit.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSplit.BackColor = System.Drawing.Color.Transparent
        Me.pnlSplit.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.pnlSplit.Location = New System.Drawing.Point(8, 40)
        Me.pnlSplit.Name = "pnlSplit"
        Me.pnlSplit.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.pnlSplit.Panel1.Controls.Add(Me.lvHistory)
        Me.pnlSplit.Panel2.Controls.Add(Me.pnlDownloads)
        Me.pnlSplit.Size = New System.Drawing.Size(628, 298)
        Me.pnlSplit.SplitterDistance = 132
        Me.pnlSplit.SplitterWidth = 6
        Me.pnlSplit.TabIndex = 5
        '
        'pnlDownloads
        '
        Me.pnlDownloads.AllowDrop = True
        Me.pnlDownloads.AutoScroll = True
        Me.pnlDownloads.BackgroundImage = My.Resources.Resources.TileGray_7x7
        Me.pnlDownloads.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDownloads.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDownloads.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.pnlDownloads.Location = New System.Drawing.Point(0, 0)
        Me.pnlDownloads.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlDownloads.Name = "pnlDownloads"
        Me.pnlDownloads.Size = New System.Drawing.Size(628, 160)
        Me.pnlDownloads.TabIndex = 5
        Me.pnlDownloads.WrapContents = False
        '
        'StatusBar
        '
        Me.StatusBar.BackColor = System.Drawing.Color.Transparent
        Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblCount})
        Me.StatusBar.Location = New System.Drawing.Point(0, 339)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Size = New System.Drawing.Size(644, 22)
        Me.StatusBar.SizingGrip = False
        Me.StatusBar.TabIndex = 6
        '
        'lblCount
        '
        Me.lblCount.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.Margin = New System.Windows.Forms.Padding(4, 3, 0, 2)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(71, 17)
        Me.lblCount.Text = "Status: Idle"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImage = My.Resources.Resources.TileBlue_8x8
        Me.ClientSize = New System.Drawing.Size(644, 361)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.pnlSplit)
        Me.Controls.Add(Me.tsToolStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(660, 400)
        Me.Name = "frmMain"
        Me.Opacity = 0.999!
        Me.Text = "frmMain"
        Me.tsToolStrip.ResumeLayout(False)
        Me.tsToolStrip.PerformLayout()
        Me.pnlSplit.Panel1.ResumeLayout(False)
        Me.pnlSplit.Panel2.ResumeLayout(False)
        CType(Me.pnlSplit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSplit.ResumeLayout(False)
        Me.StatusBar.ResumeLayout(False)
        Me.StatusBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lvHistory As Normeto.Controls.ListView
    Private WithEvents tsToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdWatch As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdOptions As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlSplit As System.Windows.Forms.SplitContainer
    Friend WithEvents cmdOpenFolder As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblSearch As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents lstView As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents lblView As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cmdYouTube As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdClearDownloads As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdFilterMissing As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents lblCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pnlDownloads As System.Windows.Forms.FlowLayoutPanel

End Class
