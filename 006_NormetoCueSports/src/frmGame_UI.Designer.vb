<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGame
    Inherits Normeto.[Inherits].Forms.FormBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGame))
        Me.tsToolstrip = New Normeto.Controls.ToolStrip()
        Me.cmdGameType = New System.Windows.Forms.ToolStripDropDownButton()
        Me.cmdAddPlayers = New System.Windows.Forms.ToolStripButton()
        Me.pnlPlayer2 = New Normeto.Controls.Panel()
        Me.pnlPlayer2Sub = New Normeto.Controls.Panel()
        Me.imgPlayer2 = New System.Windows.Forms.PictureBox()
        Me.lblPlayer2WL = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.imgPlayer2Rank = New System.Windows.Forms.PictureBox()
        Me.lblPlayer2 = New System.Windows.Forms.Label()
        Me.lblGameTime = New System.Windows.Forms.Label()
        Me.lblSessionTime = New System.Windows.Forms.Label()
        Me.lvGames = New Normeto.Controls.PKListView()
        Me.pnlPlayer1 = New Normeto.Controls.Panel()
        Me.pnlPlayer1Sub = New Normeto.Controls.Panel()
        Me.imgPlayer1 = New System.Windows.Forms.PictureBox()
        Me.lblPlayer1WL = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.imgPlayer1Rank = New System.Windows.Forms.PictureBox()
        Me.lblPlayer1 = New System.Windows.Forms.Label()
        Me.pnlResults = New System.Windows.Forms.Panel()
        Me.imgHelp = New System.Windows.Forms.PictureBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblAward = New System.Windows.Forms.Label()
        Me.cmdSaveScoredGame = New System.Windows.Forms.Button()
        Me.txtTeam2Score = New System.Windows.Forms.TextBox()
        Me.txtTeam1Score = New System.Windows.Forms.TextBox()
        Me.lblTeam2Names = New System.Windows.Forms.Label()
        Me.lblDefeated = New System.Windows.Forms.Label()
        Me.lblTeam1Names = New System.Windows.Forms.Label()
        Me.imgTable = New System.Windows.Forms.PictureBox()
        Me.tsToolstrip.SuspendLayout()
        Me.pnlPlayer2.SuspendLayout()
        Me.pnlPlayer2Sub.SuspendLayout()
        CType(Me.imgPlayer2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPlayer2Rank, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPlayer1.SuspendLayout()
        Me.pnlPlayer1Sub.SuspendLayout()
        CType(Me.imgPlayer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPlayer1Rank, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlResults.SuspendLayout()
        CType(Me.imgHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tsToolstrip
        '
        Me.tsToolstrip.BackColor = System.Drawing.Color.Transparent
        Me.tsToolstrip.BackgroundImage = Global.Normeto.CueSports.My.Resources.Resources.Tile_Green_8x8A
        Me.tsToolstrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsToolstrip.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsToolstrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdGameType, Me.cmdAddPlayers})
        Me.tsToolstrip.Location = New System.Drawing.Point(0, 0)
        Me.tsToolstrip.Name = "tsToolstrip"
        Me.tsToolstrip.Padding = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tsToolstrip.Size = New System.Drawing.Size(754, 39)
        Me.tsToolstrip.TabIndex = 15
        '
        'cmdGameType
        '
        Me.cmdGameType.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdGameType.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGameType.Image = CType(resources.GetObject("cmdGameType.Image"), System.Drawing.Image)
        Me.cmdGameType.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdGameType.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdGameType.Name = "cmdGameType"
        Me.cmdGameType.Size = New System.Drawing.Size(111, 36)
        Me.cmdGameType.Text = "Undefined"
        '
        'cmdAddPlayers
        '
        Me.cmdAddPlayers.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdAddPlayers.Image = Global.Normeto.CueSports.My.Resources.Resources.pawn_add_32x32
        Me.cmdAddPlayers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAddPlayers.Name = "cmdAddPlayers"
        Me.cmdAddPlayers.Size = New System.Drawing.Size(36, 36)
        Me.cmdAddPlayers.ToolTipText = "Add Player"
        '
        'pnlPlayer2
        '
        Me.pnlPlayer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPlayer2.Controls.Add(Me.pnlPlayer2Sub)
        Me.pnlPlayer2.Controls.Add(Me.lblPlayer2WL)
        Me.pnlPlayer2.Controls.Add(Me.Label3)
        Me.pnlPlayer2.Controls.Add(Me.Label4)
        Me.pnlPlayer2.Controls.Add(Me.imgPlayer2Rank)
        Me.pnlPlayer2.Controls.Add(Me.lblPlayer2)
        Me.pnlPlayer2.Location = New System.Drawing.Point(12, 370)
        Me.pnlPlayer2.Name = "pnlPlayer2"
        Me.pnlPlayer2.Size = New System.Drawing.Size(165, 305)
        Me.pnlPlayer2.TabIndex = 14
        '
        'pnlPlayer2Sub
        '
        Me.pnlPlayer2Sub.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPlayer2Sub.Controls.Add(Me.imgPlayer2)
        Me.pnlPlayer2Sub.Location = New System.Drawing.Point(-1, 34)
        Me.pnlPlayer2Sub.Name = "pnlPlayer2Sub"
        Me.pnlPlayer2Sub.Padding = New System.Windows.Forms.Padding(6)
        Me.pnlPlayer2Sub.Size = New System.Drawing.Size(164, 212)
        Me.pnlPlayer2Sub.TabIndex = 13
        '
        'imgPlayer2
        '
        Me.imgPlayer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgPlayer2.Image = Global.Normeto.CueSports.My.Resources.Resources.PlayerUnknown_76x100
        Me.imgPlayer2.Location = New System.Drawing.Point(7, 6)
        Me.imgPlayer2.Name = "imgPlayer2"
        Me.imgPlayer2.Size = New System.Drawing.Size(150, 200)
        Me.imgPlayer2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgPlayer2.TabIndex = 0
        Me.imgPlayer2.TabStop = False
        '
        'lblPlayer2WL
        '
        Me.lblPlayer2WL.AutoSize = True
        Me.lblPlayer2WL.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlayer2WL.Location = New System.Drawing.Point(52, 273)
        Me.lblPlayer2WL.Name = "lblPlayer2WL"
        Me.lblPlayer2WL.Size = New System.Drawing.Size(29, 18)
        Me.lblPlayer2WL.TabIndex = 12
        Me.lblPlayer2WL.Text = "0-0"
        Me.lblPlayer2WL.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 273)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 18)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "W/L:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 249)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 18)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Rank:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'imgPlayer2Rank
        '
        Me.imgPlayer2Rank.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgPlayer2Rank.Location = New System.Drawing.Point(54, 253)
        Me.imgPlayer2Rank.Name = "imgPlayer2Rank"
        Me.imgPlayer2Rank.Size = New System.Drawing.Size(104, 13)
        Me.imgPlayer2Rank.TabIndex = 9
        Me.imgPlayer2Rank.TabStop = False
        '
        'lblPlayer2
        '
        Me.lblPlayer2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblPlayer2.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlayer2.Location = New System.Drawing.Point(0, 0)
        Me.lblPlayer2.Name = "lblPlayer2"
        Me.lblPlayer2.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.lblPlayer2.Size = New System.Drawing.Size(163, 31)
        Me.lblPlayer2.TabIndex = 1
        Me.lblPlayer2.Text = "Player Unknown"
        Me.lblPlayer2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblGameTime
        '
        Me.lblGameTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGameTime.BackColor = System.Drawing.Color.Transparent
        Me.lblGameTime.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGameTime.Image = Global.Normeto.CueSports.My.Resources.Resources.undo_24x24
        Me.lblGameTime.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblGameTime.Location = New System.Drawing.Point(574, 657)
        Me.lblGameTime.Name = "lblGameTime"
        Me.lblGameTime.Size = New System.Drawing.Size(168, 28)
        Me.lblGameTime.TabIndex = 7
        Me.lblGameTime.Text = "Game Time: 00:00"
        Me.lblGameTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSessionTime
        '
        Me.lblSessionTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSessionTime.AutoSize = True
        Me.lblSessionTime.BackColor = System.Drawing.Color.Transparent
        Me.lblSessionTime.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSessionTime.Location = New System.Drawing.Point(196, 659)
        Me.lblSessionTime.Name = "lblSessionTime"
        Me.lblSessionTime.Size = New System.Drawing.Size(156, 19)
        Me.lblSessionTime.TabIndex = 6
        Me.lblSessionTime.Text = "Session Time: 00:00"
        Me.lblSessionTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lvGames
        '
        Me.lvGames.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lvGames.BackColor = System.Drawing.Color.DimGray
        Me.lvGames.BackgroundImage = Global.Normeto.CueSports.My.Resources.Resources.TileGray_7x7
        Me.lvGames.BackgroundImageTiled = True
        Me.lvGames.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvGames.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvGames.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvGames.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvGames.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvGames.FullRowSelect = True
        Me.lvGames.HideSelection = False
        Me.lvGames.Location = New System.Drawing.Point(200, 370)
        Me.lvGames.Name = "lvGames"
        Me.lvGames.OwnerDraw = True
        Me.lvGames.SetItemFocusOnly = False
        Me.lvGames.ShowColumnWidths = False
        Me.lvGames.ShowGroups = False
        Me.lvGames.ShowID = False
        Me.lvGames.ShowItemToolTips = True
        Me.lvGames.Size = New System.Drawing.Size(542, 286)
        Me.lvGames.TabIndex = 5
        Me.lvGames.UseCompatibleStateImageBehavior = False
        Me.lvGames.View = System.Windows.Forms.View.Details
        '
        'pnlPlayer1
        '
        Me.pnlPlayer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPlayer1.Controls.Add(Me.pnlPlayer1Sub)
        Me.pnlPlayer1.Controls.Add(Me.lblPlayer1WL)
        Me.pnlPlayer1.Controls.Add(Me.Label1)
        Me.pnlPlayer1.Controls.Add(Me.Label6)
        Me.pnlPlayer1.Controls.Add(Me.imgPlayer1Rank)
        Me.pnlPlayer1.Controls.Add(Me.lblPlayer1)
        Me.pnlPlayer1.Location = New System.Drawing.Point(12, 52)
        Me.pnlPlayer1.Name = "pnlPlayer1"
        Me.pnlPlayer1.Size = New System.Drawing.Size(165, 305)
        Me.pnlPlayer1.TabIndex = 0
        '
        'pnlPlayer1Sub
        '
        Me.pnlPlayer1Sub.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPlayer1Sub.Controls.Add(Me.imgPlayer1)
        Me.pnlPlayer1Sub.Location = New System.Drawing.Point(-1, 34)
        Me.pnlPlayer1Sub.Name = "pnlPlayer1Sub"
        Me.pnlPlayer1Sub.Padding = New System.Windows.Forms.Padding(6)
        Me.pnlPlayer1Sub.Size = New System.Drawing.Size(164, 212)
        Me.pnlPlayer1Sub.TabIndex = 13
        '
        'imgPlayer1
        '
        Me.imgPlayer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgPlayer1.Image = Global.Normeto.CueSports.My.Resources.Resources.PlayerUnknown_76x100
        Me.imgPlayer1.Location = New System.Drawing.Point(7, 6)
        Me.imgPlayer1.Name = "imgPlayer1"
        Me.imgPlayer1.Size = New System.Drawing.Size(150, 200)
        Me.imgPlayer1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgPlayer1.TabIndex = 0
        Me.imgPlayer1.TabStop = False
        '
        'lblPlayer1WL
        '
        Me.lblPlayer1WL.AutoSize = True
        Me.lblPlayer1WL.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlayer1WL.Location = New System.Drawing.Point(52, 273)
        Me.lblPlayer1WL.Name = "lblPlayer1WL"
        Me.lblPlayer1WL.Size = New System.Drawing.Size(29, 18)
        Me.lblPlayer1WL.TabIndex = 12
        Me.lblPlayer1WL.Text = "0-0"
        Me.lblPlayer1WL.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 273)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 18)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "W/L:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 249)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 18)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Rank:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'imgPlayer1Rank
        '
        Me.imgPlayer1Rank.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgPlayer1Rank.Location = New System.Drawing.Point(54, 253)
        Me.imgPlayer1Rank.Name = "imgPlayer1Rank"
        Me.imgPlayer1Rank.Size = New System.Drawing.Size(104, 13)
        Me.imgPlayer1Rank.TabIndex = 9
        Me.imgPlayer1Rank.TabStop = False
        '
        'lblPlayer1
        '
        Me.lblPlayer1.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblPlayer1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlayer1.Location = New System.Drawing.Point(0, 0)
        Me.lblPlayer1.Name = "lblPlayer1"
        Me.lblPlayer1.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.lblPlayer1.Size = New System.Drawing.Size(163, 31)
        Me.lblPlayer1.TabIndex = 1
        Me.lblPlayer1.Text = "Player Unknown"
        Me.lblPlayer1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlResults
        '
        Me.pnlResults.BackColor = System.Drawing.Color.FromArgb(CType(CType(8, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.pnlResults.Controls.Add(Me.imgHelp)
        Me.pnlResults.Controls.Add(Me.cmdCancel)
        Me.pnlResults.Controls.Add(Me.lblAward)
        Me.pnlResults.Controls.Add(Me.cmdSaveScoredGame)
        Me.pnlResults.Controls.Add(Me.txtTeam2Score)
        Me.pnlResults.Controls.Add(Me.txtTeam1Score)
        Me.pnlResults.Controls.Add(Me.lblTeam2Names)
        Me.pnlResults.Controls.Add(Me.lblDefeated)
        Me.pnlResults.Controls.Add(Me.lblTeam1Names)
        Me.pnlResults.Location = New System.Drawing.Point(242, 95)
        Me.pnlResults.Name = "pnlResults"
        Me.pnlResults.Size = New System.Drawing.Size(458, 219)
        Me.pnlResults.TabIndex = 4
        Me.pnlResults.Visible = False
        '
        'imgHelp
        '
        Me.imgHelp.BackColor = System.Drawing.Color.Transparent
        Me.imgHelp.Image = CType(resources.GetObject("imgHelp.Image"), System.Drawing.Image)
        Me.imgHelp.Location = New System.Drawing.Point(433, 194)
        Me.imgHelp.Name = "imgHelp"
        Me.imgHelp.Size = New System.Drawing.Size(24, 24)
        Me.imgHelp.TabIndex = 8
        Me.imgHelp.TabStop = False
        Me.imgHelp.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdCancel.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.Color.Black
        Me.cmdCancel.Image = Global.Normeto.CueSports.My.Resources.Resources.delete2_32x32
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.Location = New System.Drawing.Point(327, 171)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(100, 42)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'lblAward
        '
        Me.lblAward.BackColor = System.Drawing.Color.Transparent
        Me.lblAward.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblAward.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAward.ForeColor = System.Drawing.Color.Gold
        Me.lblAward.Location = New System.Drawing.Point(0, 0)
        Me.lblAward.Name = "lblAward"
        Me.lblAward.Size = New System.Drawing.Size(458, 23)
        Me.lblAward.TabIndex = 0
        Me.lblAward.Text = "#"
        Me.lblAward.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSaveScoredGame
        '
        Me.cmdSaveScoredGame.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdSaveScoredGame.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdSaveScoredGame.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveScoredGame.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveScoredGame.ForeColor = System.Drawing.Color.Black
        Me.cmdSaveScoredGame.Image = CType(resources.GetObject("cmdSaveScoredGame.Image"), System.Drawing.Image)
        Me.cmdSaveScoredGame.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveScoredGame.Location = New System.Drawing.Point(57, 171)
        Me.cmdSaveScoredGame.Name = "cmdSaveScoredGame"
        Me.cmdSaveScoredGame.Size = New System.Drawing.Size(264, 42)
        Me.cmdSaveScoredGame.TabIndex = 6
        Me.cmdSaveScoredGame.Text = "&Save Game"
        Me.cmdSaveScoredGame.UseVisualStyleBackColor = False
        '
        'txtTeam2Score
        '
        Me.txtTeam2Score.BackColor = System.Drawing.Color.White
        Me.txtTeam2Score.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTeam2Score.ForeColor = System.Drawing.Color.Black
        Me.txtTeam2Score.Location = New System.Drawing.Point(57, 109)
        Me.txtTeam2Score.Name = "txtTeam2Score"
        Me.txtTeam2Score.Size = New System.Drawing.Size(35, 30)
        Me.txtTeam2Score.TabIndex = 4
        Me.txtTeam2Score.Text = "10"
        Me.txtTeam2Score.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTeam1Score
        '
        Me.txtTeam1Score.BackColor = System.Drawing.Color.White
        Me.txtTeam1Score.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTeam1Score.ForeColor = System.Drawing.Color.Black
        Me.txtTeam1Score.Location = New System.Drawing.Point(57, 46)
        Me.txtTeam1Score.Name = "txtTeam1Score"
        Me.txtTeam1Score.Size = New System.Drawing.Size(35, 30)
        Me.txtTeam1Score.TabIndex = 1
        Me.txtTeam1Score.Text = "10"
        Me.txtTeam1Score.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblTeam2Names
        '
        Me.lblTeam2Names.AutoSize = True
        Me.lblTeam2Names.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeam2Names.ForeColor = System.Drawing.Color.White
        Me.lblTeam2Names.Location = New System.Drawing.Point(105, 113)
        Me.lblTeam2Names.Name = "lblTeam2Names"
        Me.lblTeam2Names.Size = New System.Drawing.Size(26, 23)
        Me.lblTeam2Names.TabIndex = 5
        Me.lblTeam2Names.Text = "#"
        '
        'lblDefeated
        '
        Me.lblDefeated.AutoSize = True
        Me.lblDefeated.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefeated.ForeColor = System.Drawing.Color.White
        Me.lblDefeated.Location = New System.Drawing.Point(105, 81)
        Me.lblDefeated.Name = "lblDefeated"
        Me.lblDefeated.Size = New System.Drawing.Size(248, 23)
        Me.lblDefeated.TabIndex = 3
        Me.lblDefeated.Text = "Defeated / Was Defeated By"
        Me.lblDefeated.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTeam1Names
        '
        Me.lblTeam1Names.AutoSize = True
        Me.lblTeam1Names.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeam1Names.ForeColor = System.Drawing.Color.White
        Me.lblTeam1Names.Location = New System.Drawing.Point(105, 50)
        Me.lblTeam1Names.Name = "lblTeam1Names"
        Me.lblTeam1Names.Size = New System.Drawing.Size(26, 23)
        Me.lblTeam1Names.TabIndex = 2
        Me.lblTeam1Names.Text = "#"
        '
        'imgTable
        '
        Me.imgTable.BackColor = System.Drawing.Color.Transparent
        Me.imgTable.Image = Global.Normeto.CueSports.My.Resources.Resources.Pool_Table_542x305
        Me.imgTable.Location = New System.Drawing.Point(200, 52)
        Me.imgTable.Name = "imgTable"
        Me.imgTable.Size = New System.Drawing.Size(542, 305)
        Me.imgTable.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgTable.TabIndex = 3
        Me.imgTable.TabStop = False
        '
        'frmGame
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BackgroundImage = Global.Normeto.CueSports.My.Resources.Resources.TileBlue_8x8
        Me.ClientSize = New System.Drawing.Size(754, 687)
        Me.Controls.Add(Me.tsToolstrip)
        Me.Controls.Add(Me.pnlPlayer2)
        Me.Controls.Add(Me.lblGameTime)
        Me.Controls.Add(Me.lblSessionTime)
        Me.Controls.Add(Me.lvGames)
        Me.Controls.Add(Me.pnlPlayer1)
        Me.Controls.Add(Me.pnlResults)
        Me.Controls.Add(Me.imgTable)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(774, 730)
        Me.Name = "frmGame"
        Me.Opacity = 0.9990000128746033R
        Me.Text = "frmGame"
        Me.tsToolstrip.ResumeLayout(False)
        Me.tsToolstrip.PerformLayout()
        Me.pnlPlayer2.ResumeLayout(False)
        Me.pnlPlayer2.PerformLayout()
        Me.pnlPlayer2Sub.ResumeLayout(False)
        CType(Me.imgPlayer2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPlayer2Rank, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPlayer1.ResumeLayout(False)
        Me.pnlPlayer1.PerformLayout()
        Me.pnlPlayer1Sub.ResumeLayout(False)
        CType(Me.imgPlayer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPlayer1Rank, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlResults.ResumeLayout(False)
        Me.pnlResults.PerformLayout()
        CType(Me.imgHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlPlayer1 As Normeto.Controls.Panel
    Friend WithEvents imgPlayer1 As PictureBox
    Friend WithEvents lblPlayer1 As Label
    Friend WithEvents imgTable As PictureBox
    Friend WithEvents pnlResults As Panel
    Private WithEvents imgHelp As PictureBox
    Friend WithEvents cmdCancel As Button
    Friend WithEvents lblAward As Label
    Friend WithEvents cmdSaveScoredGame As Button
    Friend WithEvents txtTeam2Score As TextBox
    Friend WithEvents txtTeam1Score As TextBox
    Friend WithEvents lblTeam2Names As Label
    Friend WithEvents lblDefeated As Label
    Friend WithEvents lblTeam1Names As Label
    Friend WithEvents lvGames As Normeto.Controls.PKListView
    Friend WithEvents lblSessionTime As Label
    Friend WithEvents lblGameTime As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents imgPlayer1Rank As PictureBox
    Friend WithEvents lblPlayer1WL As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents pnlPlayer1Sub As Normeto.Controls.Panel
    Friend WithEvents pnlPlayer2 As Normeto.Controls.Panel
    Friend WithEvents pnlPlayer2Sub As Normeto.Controls.Panel
    Friend WithEvents imgPlayer2 As PictureBox
    Friend WithEvents lblPlayer2WL As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents imgPlayer2Rank As PictureBox
    Friend WithEvents lblPlayer2 As Label
    Friend WithEvents tsToolstrip As Normeto.Controls.ToolStrip
    Friend WithEvents cmdGameType As ToolStripDropDownButton
    Friend WithEvents cmdAddPlayers As ToolStripButton
End Class
