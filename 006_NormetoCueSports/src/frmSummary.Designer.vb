<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSummary
    Inherits Normeto.Inherits.Forms.FormBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSummary))
        Me.imgPlayer = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.pnlAwards8Ball = New Normeto.Controls.Panel()
        Me.lnkDetails = New System.Windows.Forms.LinkLabel()
        Me.img9Ball = New System.Windows.Forms.PictureBox()
        Me.img8Ball = New System.Windows.Forms.PictureBox()
        Me.imgOneShot = New System.Windows.Forms.PictureBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.imgGBE = New System.Windows.Forms.PictureBox()
        Me.imgShutOut = New System.Windows.Forms.PictureBox()
        Me.imgBnR = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.imgGBoB = New System.Windows.Forms.PictureBox()
        Me.imgSoGB = New System.Windows.Forms.PictureBox()
        Me.lblOneShot = New System.Windows.Forms.Label()
        Me.lblGBE = New System.Windows.Forms.Label()
        Me.lblSoGB = New System.Windows.Forms.Label()
        Me.lblShutOut = New System.Windows.Forms.Label()
        Me.lblBnR = New System.Windows.Forms.Label()
        Me.lblGBoB = New System.Windows.Forms.Label()
        Me.pnlHeader = New Normeto.Controls.Panel()
        Me.lvDetails = New Normeto.Controls.ListView()
        Me.pnlVS = New Normeto.Controls.Panel()
        Me.lblRank = New System.Windows.Forms.Label()
        Me.imgRank = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lvTotals = New Normeto.Controls.ListView()
        Me.Label14 = New System.Windows.Forms.Label()
        CType(Me.imgPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAwards8Ball.SuspendLayout()
        CType(Me.img9Ball, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img8Ball, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgOneShot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgGBE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgShutOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgBnR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgGBoB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSoGB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHeader.SuspendLayout()
        CType(Me.imgRank, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imgPlayer
        '
        Me.imgPlayer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgPlayer.Image = My.Resources.Resources.PlayerUnknown_76x100
        Me.imgPlayer.Location = New System.Drawing.Point(12, 58)
        Me.imgPlayer.Name = "imgPlayer"
        Me.imgPlayer.Size = New System.Drawing.Size(154, 205)
        Me.imgPlayer.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgPlayer.TabIndex = 13
        Me.imgPlayer.TabStop = False
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(4, 8)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(236, 35)
        Me.lblHeader.TabIndex = 14
        Me.lblHeader.Text = "Player Unkown"
        '
        'pnlAwards8Ball
        '
        Me.pnlAwards8Ball.BackColor = System.Drawing.Color.Transparent
        Me.pnlAwards8Ball.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAwards8Ball.Controls.Add(Me.lnkDetails)
        Me.pnlAwards8Ball.Controls.Add(Me.img9Ball)
        Me.pnlAwards8Ball.Controls.Add(Me.img8Ball)
        Me.pnlAwards8Ball.Controls.Add(Me.imgOneShot)
        Me.pnlAwards8Ball.Controls.Add(Me.Label13)
        Me.pnlAwards8Ball.Controls.Add(Me.imgGBE)
        Me.pnlAwards8Ball.Controls.Add(Me.imgShutOut)
        Me.pnlAwards8Ball.Controls.Add(Me.imgBnR)
        Me.pnlAwards8Ball.Controls.Add(Me.Label8)
        Me.pnlAwards8Ball.Controls.Add(Me.Label5)
        Me.pnlAwards8Ball.Controls.Add(Me.Label3)
        Me.pnlAwards8Ball.Controls.Add(Me.Label1)
        Me.pnlAwards8Ball.Controls.Add(Me.Label4)
        Me.pnlAwards8Ball.Controls.Add(Me.imgGBoB)
        Me.pnlAwards8Ball.Controls.Add(Me.imgSoGB)
        Me.pnlAwards8Ball.Controls.Add(Me.lblOneShot)
        Me.pnlAwards8Ball.Controls.Add(Me.lblGBE)
        Me.pnlAwards8Ball.Controls.Add(Me.lblSoGB)
        Me.pnlAwards8Ball.Controls.Add(Me.lblShutOut)
        Me.pnlAwards8Ball.Controls.Add(Me.lblBnR)
        Me.pnlAwards8Ball.Controls.Add(Me.lblGBoB)
        Me.pnlAwards8Ball.Location = New System.Drawing.Point(172, 58)
        Me.pnlAwards8Ball.Name = "pnlAwards8Ball"
        Me.pnlAwards8Ball.Size = New System.Drawing.Size(306, 205)
        Me.pnlAwards8Ball.TabIndex = 15
        '
        'lnkDetails
        '
        Me.lnkDetails.ActiveLinkColor = System.Drawing.Color.Gold
        Me.lnkDetails.AutoSize = True
        Me.lnkDetails.LinkColor = System.Drawing.Color.Gold
        Me.lnkDetails.Location = New System.Drawing.Point(246, 182)
        Me.lnkDetails.Name = "lnkDetails"
        Me.lnkDetails.Size = New System.Drawing.Size(50, 16)
        Me.lnkDetails.TabIndex = 30
        Me.lnkDetails.TabStop = True
        Me.lnkDetails.Text = "Details"
        Me.lnkDetails.VisitedLinkColor = System.Drawing.Color.Gold
        '
        'img9Ball
        '
        Me.img9Ball.BackColor = System.Drawing.Color.Transparent
        Me.img9Ball.Image = My.Resources.Resources.Ball_9_24x24
        Me.img9Ball.Location = New System.Drawing.Point(171, 105)
        Me.img9Ball.Name = "img9Ball"
        Me.img9Ball.Size = New System.Drawing.Size(24, 24)
        Me.img9Ball.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.img9Ball.TabIndex = 29
        Me.img9Ball.TabStop = False
        '
        'img8Ball
        '
        Me.img8Ball.BackColor = System.Drawing.Color.Transparent
        Me.img8Ball.Image = My.Resources.Resources.Ball_8_24x24
        Me.img8Ball.Location = New System.Drawing.Point(170, 71)
        Me.img8Ball.Name = "img8Ball"
        Me.img8Ball.Size = New System.Drawing.Size(26, 26)
        Me.img8Ball.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.img8Ball.TabIndex = 28
        Me.img8Ball.TabStop = False
        '
        'imgOneShot
        '
        Me.imgOneShot.BackColor = System.Drawing.Color.Transparent
        Me.imgOneShot.Image = My.Resources.Resources.certificate_gold_32x32
        Me.imgOneShot.Location = New System.Drawing.Point(8, 100)
        Me.imgOneShot.Name = "imgOneShot"
        Me.imgOneShot.Size = New System.Drawing.Size(32, 32)
        Me.imgOneShot.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgOneShot.TabIndex = 27
        Me.imgOneShot.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(81, 104)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(90, 24)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "One Shot"
        '
        'imgGBE
        '
        Me.imgGBE.BackColor = System.Drawing.Color.Transparent
        Me.imgGBE.Image = My.Resources.Resources.certificate_red_32x32
        Me.imgGBE.Location = New System.Drawing.Point(8, 166)
        Me.imgGBE.Name = "imgGBE"
        Me.imgGBE.Size = New System.Drawing.Size(32, 32)
        Me.imgGBE.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgGBE.TabIndex = 24
        Me.imgGBE.TabStop = False
        '
        'imgShutOut
        '
        Me.imgShutOut.BackColor = System.Drawing.Color.Transparent
        Me.imgShutOut.Image = My.Resources.Resources.certificate_gold_32x32
        Me.imgShutOut.Location = New System.Drawing.Point(8, 67)
        Me.imgShutOut.Name = "imgShutOut"
        Me.imgShutOut.Size = New System.Drawing.Size(32, 32)
        Me.imgShutOut.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgShutOut.TabIndex = 23
        Me.imgShutOut.TabStop = False
        '
        'imgBnR
        '
        Me.imgBnR.BackColor = System.Drawing.Color.Transparent
        Me.imgBnR.Image = My.Resources.Resources.certificate_gold_32x32
        Me.imgBnR.Location = New System.Drawing.Point(8, 34)
        Me.imgBnR.Name = "imgBnR"
        Me.imgBnR.Size = New System.Drawing.Size(32, 32)
        Me.imgBnR.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgBnR.TabIndex = 22
        Me.imgBnR.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(81, 168)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(143, 24)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Game Ball Early"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(81, 135)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(222, 24)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Scratch on the Game Ball"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(81, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 24)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Shut Out"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(81, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(135, 24)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Break and Run"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(81, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(207, 24)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Game Ball on the Break"
        '
        'imgGBoB
        '
        Me.imgGBoB.BackColor = System.Drawing.Color.Transparent
        Me.imgGBoB.Image = My.Resources.Resources.certificate_gold_32x32
        Me.imgGBoB.Location = New System.Drawing.Point(8, 1)
        Me.imgGBoB.Name = "imgGBoB"
        Me.imgGBoB.Size = New System.Drawing.Size(32, 32)
        Me.imgGBoB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgGBoB.TabIndex = 7
        Me.imgGBoB.TabStop = False
        '
        'imgSoGB
        '
        Me.imgSoGB.BackColor = System.Drawing.Color.Transparent
        Me.imgSoGB.Image = My.Resources.Resources.certificate_red_32x32
        Me.imgSoGB.Location = New System.Drawing.Point(8, 133)
        Me.imgSoGB.Name = "imgSoGB"
        Me.imgSoGB.Size = New System.Drawing.Size(32, 32)
        Me.imgSoGB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgSoGB.TabIndex = 11
        Me.imgSoGB.TabStop = False
        '
        'lblOneShot
        '
        Me.lblOneShot.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOneShot.Location = New System.Drawing.Point(33, 103)
        Me.lblOneShot.Name = "lblOneShot"
        Me.lblOneShot.Size = New System.Drawing.Size(51, 25)
        Me.lblOneShot.TabIndex = 26
        Me.lblOneShot.Text = "0"
        Me.lblOneShot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGBE
        '
        Me.lblGBE.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGBE.Location = New System.Drawing.Point(33, 168)
        Me.lblGBE.Name = "lblGBE"
        Me.lblGBE.Size = New System.Drawing.Size(51, 25)
        Me.lblGBE.TabIndex = 20
        Me.lblGBE.Text = "0"
        Me.lblGBE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSoGB
        '
        Me.lblSoGB.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoGB.Location = New System.Drawing.Point(33, 134)
        Me.lblSoGB.Name = "lblSoGB"
        Me.lblSoGB.Size = New System.Drawing.Size(51, 25)
        Me.lblSoGB.TabIndex = 19
        Me.lblSoGB.Text = "0"
        Me.lblSoGB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblShutOut
        '
        Me.lblShutOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShutOut.Location = New System.Drawing.Point(33, 69)
        Me.lblShutOut.Name = "lblShutOut"
        Me.lblShutOut.Size = New System.Drawing.Size(51, 25)
        Me.lblShutOut.TabIndex = 17
        Me.lblShutOut.Text = "0"
        Me.lblShutOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBnR
        '
        Me.lblBnR.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBnR.Location = New System.Drawing.Point(33, 36)
        Me.lblBnR.Name = "lblBnR"
        Me.lblBnR.Size = New System.Drawing.Size(51, 25)
        Me.lblBnR.TabIndex = 15
        Me.lblBnR.Text = "0"
        Me.lblBnR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGBoB
        '
        Me.lblGBoB.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGBoB.Location = New System.Drawing.Point(33, 3)
        Me.lblGBoB.Name = "lblGBoB"
        Me.lblGBoB.Size = New System.Drawing.Size(51, 25)
        Me.lblGBoB.TabIndex = 13
        Me.lblGBoB.Text = "0"
        Me.lblGBoB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlHeader
        '
        Me.pnlHeader.BackgroundImage = My.Resources.Resources.Tile_Green_8x8A
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.lblHeader)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(884, 52)
        Me.pnlHeader.TabIndex = 16
        '
        'lvDetails
        '
        Me.lvDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvDetails.BackColor = System.Drawing.Color.DimGray
        Me.lvDetails.BackgroundImage = CType(resources.GetObject("lvDetails.BackgroundImage"), System.Drawing.Image)
        Me.lvDetails.BackgroundImageTiled = True
        Me.lvDetails.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvDetails.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvDetails.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvDetails.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvDetails.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvDetails.FullRowSelect = True
        Me.lvDetails.HideSelection = False
        Me.lvDetails.Location = New System.Drawing.Point(11, 419)
        Me.lvDetails.Name = "lvDetails"
        Me.lvDetails.OwnerDraw = True
        Me.lvDetails.SetItemFocusOnly = False
        Me.lvDetails.ShowColumnWidths = False
        Me.lvDetails.ShowGroups = False
        Me.lvDetails.ShowItemToolTips = True
        Me.lvDetails.Size = New System.Drawing.Size(861, 330)
        Me.lvDetails.TabIndex = 17
        Me.lvDetails.UseCompatibleStateImageBehavior = False
        Me.lvDetails.View = System.Windows.Forms.View.Details
        '
        'pnlVS
        '
        Me.pnlVS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlVS.AutoScroll = True
        Me.pnlVS.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlVS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlVS.Location = New System.Drawing.Point(12, 269)
        Me.pnlVS.Name = "pnlVS"
        Me.pnlVS.Size = New System.Drawing.Size(860, 144)
        Me.pnlVS.TabIndex = 18
        '
        'lblRank
        '
        Me.lblRank.BackColor = System.Drawing.Color.Transparent
        Me.lblRank.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRank.Location = New System.Drawing.Point(450, 221)
        Me.lblRank.Name = "lblRank"
        Me.lblRank.Size = New System.Drawing.Size(110, 22)
        Me.lblRank.TabIndex = 19
        Me.lblRank.Text = "Rank:"
        Me.lblRank.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'imgRank
        '
        Me.imgRank.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgRank.Location = New System.Drawing.Point(563, 226)
        Me.imgRank.Name = "imgRank"
        Me.imgRank.Size = New System.Drawing.Size(309, 16)
        Me.imgRank.TabIndex = 20
        Me.imgRank.TabStop = False
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.DimGray
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(484, 58)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(79, 54)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Games:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.DimGray
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(484, 112)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(79, 28)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "Wins:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.DimGray
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(484, 139)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(79, 32)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Losses:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lvTotals
        '
        Me.lvTotals.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvTotals.BackColor = System.Drawing.Color.DimGray
        Me.lvTotals.BackgroundImage = CType(resources.GetObject("lvTotals.BackgroundImage"), System.Drawing.Image)
        Me.lvTotals.BackgroundImageTiled = True
        Me.lvTotals.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvTotals.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvTotals.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvTotals.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvTotals.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvTotals.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvTotals.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvTotals.FullRowSelect = True
        Me.lvTotals.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvTotals.HideSelection = False
        Me.lvTotals.Location = New System.Drawing.Point(562, 58)
        Me.lvTotals.MultiSelect = False
        Me.lvTotals.Name = "lvTotals"
        Me.lvTotals.OwnerDraw = True
        Me.lvTotals.SetItemFocusOnly = False
        Me.lvTotals.ShowColumnWidths = False
        Me.lvTotals.ShowGroups = False
        Me.lvTotals.ShowItemToolTips = True
        Me.lvTotals.Size = New System.Drawing.Size(310, 141)
        Me.lvTotals.TabIndex = 27
        Me.lvTotals.UseCompatibleStateImageBehavior = False
        Me.lvTotals.View = System.Windows.Forms.View.Details
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.DimGray
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(484, 167)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(79, 32)
        Me.Label14.TabIndex = 28
        Me.Label14.Text = "Score:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmSummary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackgroundImage = My.Resources.Resources.TileBlue_8x8
        Me.ClientSize = New System.Drawing.Size(884, 761)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.imgRank)
        Me.Controls.Add(Me.pnlVS)
        Me.Controls.Add(Me.lvDetails)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlAwards8Ball)
        Me.Controls.Add(Me.imgPlayer)
        Me.Controls.Add(Me.lvTotals)
        Me.Controls.Add(Me.lblRank)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(900, 800)
        Me.MinimumSize = New System.Drawing.Size(900, 800)
        Me.Name = "frmSummary"
        Me.Opacity = 0.999R
        Me.Text = "frmSummary"
        CType(Me.imgPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAwards8Ball.ResumeLayout(False)
        Me.pnlAwards8Ball.PerformLayout()
        CType(Me.img9Ball, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img8Ball, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgOneShot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgGBE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgShutOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgBnR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgGBoB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSoGB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        CType(Me.imgRank, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents imgPlayer As System.Windows.Forms.PictureBox
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents pnlAwards8Ball As Normeto.Controls.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblGBE As System.Windows.Forms.Label
    Friend WithEvents lblSoGB As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblShutOut As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblBnR As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblGBoB As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents imgGBoB As System.Windows.Forms.PictureBox
    Friend WithEvents imgSoGB As System.Windows.Forms.PictureBox
    Friend WithEvents imgGBE As System.Windows.Forms.PictureBox
    Friend WithEvents imgShutOut As System.Windows.Forms.PictureBox
    Friend WithEvents imgBnR As System.Windows.Forms.PictureBox
    Friend WithEvents pnlHeader As Normeto.Controls.Panel
    Friend WithEvents lvDetails As Normeto.Controls.ListView
    Friend WithEvents pnlVS As Normeto.Controls.Panel
    Friend WithEvents lblRank As System.Windows.Forms.Label
    Friend WithEvents imgRank As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lvTotals As Normeto.Controls.ListView
    Friend WithEvents lblOneShot As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents imgOneShot As System.Windows.Forms.PictureBox
    Friend WithEvents img9Ball As System.Windows.Forms.PictureBox
    Friend WithEvents img8Ball As System.Windows.Forms.PictureBox
    Friend WithEvents lnkDetails As System.Windows.Forms.LinkLabel
End Class
