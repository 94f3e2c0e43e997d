<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPlayers
    Inherits Normeto.Inherits.Forms.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlayers))
        Me.tsToolstrip = New Normeto.Controls.ToolStrip()
        Me.cmdAdd = New System.Windows.Forms.ToolStripButton()
        Me.cmdDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.lstTournament = New System.Windows.Forms.ToolStripComboBox()
        Me.lstLeague = New System.Windows.Forms.ToolStripComboBox()
        Me.lvPlayers = New Normeto.Controls.PKListView()
        Me.pnlHeader = New Normeto.Controls.Panel()
        Me.imgHeader = New System.Windows.Forms.PictureBox()
        Me.lblPlayer = New System.Windows.Forms.Label()
        Me.tsToolstrip.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        CType(Me.imgHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tsToolstrip
        '
        Me.tsToolstrip.BackColor = System.Drawing.Color.Transparent
        Me.tsToolstrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsToolstrip.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsToolstrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdAdd, Me.cmdDelete, Me.ToolStripLabel2, Me.txtSearch, Me.ToolStripLabel1, Me.lstTournament, Me.lstLeague})
        Me.tsToolstrip.Location = New System.Drawing.Point(0, 52)
        Me.tsToolstrip.Name = "tsToolstrip"
        Me.tsToolstrip.Padding = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tsToolstrip.Size = New System.Drawing.Size(584, 39)
        Me.tsToolstrip.TabIndex = 16
        '
        'cmdAdd
        '
        Me.cmdAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdAdd.Image = Global.Normeto.CueSports.My.Resources.Resources.add2_32x32
        Me.cmdAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(36, 36)
        Me.cmdAdd.Text = "ToolStripButton1"
        '
        'cmdDelete
        '
        Me.cmdDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdDelete.Image = Global.Normeto.CueSports.My.Resources.Resources.delete2_32x32
        Me.cmdDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(36, 36)
        Me.cmdDelete.Text = "ToolStripButton2"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(45, 36)
        Me.ToolStripLabel2.Text = "Search:"
        Me.ToolStripLabel2.Visible = False
        '
        'txtSearch
        '
        Me.txtSearch.AutoSize = False
        Me.txtSearch.BackColor = System.Drawing.Color.DimGray
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(148, 23)
        Me.txtSearch.Text = "PlayerName"
        Me.txtSearch.Visible = False
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(52, 36)
        Me.ToolStripLabel1.Text = "Filter By:"
        Me.ToolStripLabel1.Visible = False
        '
        'lstTournament
        '
        Me.lstTournament.BackColor = System.Drawing.Color.DimGray
        Me.lstTournament.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lstTournament.Name = "lstTournament"
        Me.lstTournament.Size = New System.Drawing.Size(121, 39)
        Me.lstTournament.Text = "Tournament"
        Me.lstTournament.Visible = False
        '
        'lstLeague
        '
        Me.lstLeague.BackColor = System.Drawing.Color.DimGray
        Me.lstLeague.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lstLeague.Name = "lstLeague"
        Me.lstLeague.Size = New System.Drawing.Size(121, 39)
        Me.lstLeague.Text = "League"
        Me.lstLeague.Visible = False
        '
        'lvPlayers
        '
        Me.lvPlayers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvPlayers.BackColor = System.Drawing.Color.DimGray
        Me.lvPlayers.BackgroundImage = CType(resources.GetObject("lvPlayers.BackgroundImage"), System.Drawing.Image)
        Me.lvPlayers.BackgroundImageTiled = True
        Me.lvPlayers.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvPlayers.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvPlayers.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvPlayers.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvPlayers.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvPlayers.FullRowSelect = True
        Me.lvPlayers.HideSelection = False
        Me.lvPlayers.Location = New System.Drawing.Point(12, 103)
        Me.lvPlayers.Name = "lvPlayers"
        Me.lvPlayers.OwnerDraw = True
        Me.lvPlayers.SetItemFocusOnly = False
        Me.lvPlayers.ShowColumnWidths = False
        Me.lvPlayers.ShowGroups = False
        Me.lvPlayers.ShowID = False
        Me.lvPlayers.ShowItemToolTips = True
        Me.lvPlayers.Size = New System.Drawing.Size(560, 352)
        Me.lvPlayers.TabIndex = 17
        Me.lvPlayers.UseCompatibleStateImageBehavior = False
        Me.lvPlayers.View = System.Windows.Forms.View.Details
        '
        'pnlHeader
        '
        Me.pnlHeader.BackgroundImage = Global.Normeto.CueSports.My.Resources.Resources.Tile_Green_8x8A
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.imgHeader)
        Me.pnlHeader.Controls.Add(Me.lblPlayer)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(584, 52)
        Me.pnlHeader.TabIndex = 21
        '
        'imgHeader
        '
        Me.imgHeader.BackColor = System.Drawing.Color.Transparent
        Me.imgHeader.Image = Global.Normeto.CueSports.My.Resources.Resources.pawns_48x48
        Me.imgHeader.Location = New System.Drawing.Point(11, 1)
        Me.imgHeader.Name = "imgHeader"
        Me.imgHeader.Size = New System.Drawing.Size(48, 48)
        Me.imgHeader.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgHeader.TabIndex = 15
        Me.imgHeader.TabStop = False
        '
        'lblPlayer
        '
        Me.lblPlayer.AutoSize = True
        Me.lblPlayer.BackColor = System.Drawing.Color.Transparent
        Me.lblPlayer.Font = New System.Drawing.Font("Calibri", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlayer.Location = New System.Drawing.Point(61, 3)
        Me.lblPlayer.Name = "lblPlayer"
        Me.lblPlayer.Size = New System.Drawing.Size(313, 42)
        Me.lblPlayer.TabIndex = 14
        Me.lblPlayer.Text = "Player Management"
        '
        'frmPlayers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.Normeto.CueSports.My.Resources.Resources.TileBlue_8x8
        Me.ClientSize = New System.Drawing.Size(584, 467)
        Me.Controls.Add(Me.lvPlayers)
        Me.Controls.Add(Me.tsToolstrip)
        Me.Controls.Add(Me.pnlHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPlayers"
        Me.Opacity = 0.999!
        Me.Text = "frmPlayers"
        Me.tsToolstrip.ResumeLayout(False)
        Me.tsToolstrip.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        CType(Me.imgHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsToolstrip As Normeto.Controls.ToolStrip
    Friend WithEvents cmdAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents lvPlayers As Normeto.Controls.PKListView
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lstTournament As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents lstLeague As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents pnlHeader As Normeto.Controls.Panel
    Friend WithEvents imgHeader As System.Windows.Forms.PictureBox
    Friend WithEvents lblPlayer As System.Windows.Forms.Label
End Class
