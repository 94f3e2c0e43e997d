<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DashboardPanel
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.lblPlayerName = New System.Windows.Forms.Label()
        Me.Panel1 = New Normeto.Controls.Panel()
        Me.lblCribbage = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.pnl9Ball = New Normeto.Controls.Panel()
        Me.lbl9Ball = New System.Windows.Forms.Label()
        Me.lbl9BallPct = New System.Windows.Forms.Label()
        Me.img9BallGBoB = New System.Windows.Forms.PictureBox()
        Me.img9BallBnR = New System.Windows.Forms.PictureBox()
        Me.lbl9BallGames = New System.Windows.Forms.Label()
        Me.img9BallOneShot = New System.Windows.Forms.PictureBox()
        Me.img9BallEarly = New System.Windows.Forms.PictureBox()
        Me.img9BallScratch = New System.Windows.Forms.PictureBox()
        Me.pnl8Ball = New Normeto.Controls.Panel()
        Me.lbl8BallHeader = New System.Windows.Forms.Label()
        Me.lbl8BallPct = New System.Windows.Forms.Label()
        Me.img8BallGBoB = New System.Windows.Forms.PictureBox()
        Me.img8BallBnR = New System.Windows.Forms.PictureBox()
        Me.lbl8BallGames = New System.Windows.Forms.Label()
        Me.img8BallShutOut = New System.Windows.Forms.PictureBox()
        Me.img8BallEarly = New System.Windows.Forms.PictureBox()
        Me.img8BallScratch = New System.Windows.Forms.PictureBox()
        Me.pnlUnderlay = New Normeto.Controls.Panel()
        Me.imgPlayer = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl9Ball.SuspendLayout()
        CType(Me.img9BallGBoB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img9BallBnR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img9BallOneShot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img9BallEarly, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img9BallScratch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl8Ball.SuspendLayout()
        CType(Me.img8BallGBoB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img8BallBnR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img8BallShutOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img8BallEarly, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img8BallScratch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlUnderlay.SuspendLayout()
        CType(Me.imgPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblPlayerName
        '
        Me.lblPlayerName.BackColor = System.Drawing.Color.DimGray
        Me.lblPlayerName.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblPlayerName.Font = New System.Drawing.Font("Trebuchet MS", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlayerName.ForeColor = System.Drawing.Color.White
        Me.lblPlayerName.Location = New System.Drawing.Point(100, 0)
        Me.lblPlayerName.Name = "lblPlayerName"
        Me.lblPlayerName.Size = New System.Drawing.Size(525, 29)
        Me.lblPlayerName.TabIndex = 7
        Me.lblPlayerName.Text = "Player Name"
        Me.lblPlayerName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblCribbage)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.PictureBox3)
        Me.Panel1.Controls.Add(Me.PictureBox4)
        Me.Panel1.Controls.Add(Me.PictureBox5)
        Me.Panel1.Location = New System.Drawing.Point(452, 34)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(168, 82)
        Me.Panel1.TabIndex = 13
        Me.Panel1.Visible = False
        '
        'lblCribbage
        '
        Me.lblCribbage.BackColor = System.Drawing.Color.Transparent
        Me.lblCribbage.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCribbage.ForeColor = System.Drawing.Color.White
        Me.lblCribbage.Location = New System.Drawing.Point(3, 0)
        Me.lblCribbage.Name = "lblCribbage"
        Me.lblCribbage.Size = New System.Drawing.Size(103, 22)
        Me.lblCribbage.TabIndex = 8
        Me.lblCribbage.Text = "Cribbage"
        Me.lblCribbage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(108, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 22)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "(00%)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.certificate_gold_32x32
        Me.PictureBox1.Location = New System.Drawing.Point(3, 48)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = My.Resources.Resources.certificate_gold_32x32
        Me.PictureBox2.Location = New System.Drawing.Point(35, 48)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 2
        Me.PictureBox2.TabStop = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(3, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(161, 22)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "0000-0000 (00000)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.Image = My.Resources.Resources.certificate_gold_32x32
        Me.PictureBox3.Location = New System.Drawing.Point(67, 48)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 3
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox4.Image = My.Resources.Resources.certificate_red_32x32
        Me.PictureBox4.Location = New System.Drawing.Point(100, 48)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 5
        Me.PictureBox4.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox5.Image = My.Resources.Resources.certificate_red_32x32
        Me.PictureBox5.Location = New System.Drawing.Point(132, 48)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 6
        Me.PictureBox5.TabStop = False
        '
        'pnl9Ball
        '
        Me.pnl9Ball.BackColor = System.Drawing.Color.Transparent
        Me.pnl9Ball.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl9Ball.Controls.Add(Me.lbl9Ball)
        Me.pnl9Ball.Controls.Add(Me.lbl9BallPct)
        Me.pnl9Ball.Controls.Add(Me.img9BallGBoB)
        Me.pnl9Ball.Controls.Add(Me.img9BallBnR)
        Me.pnl9Ball.Controls.Add(Me.lbl9BallGames)
        Me.pnl9Ball.Controls.Add(Me.img9BallOneShot)
        Me.pnl9Ball.Controls.Add(Me.img9BallEarly)
        Me.pnl9Ball.Controls.Add(Me.img9BallScratch)
        Me.pnl9Ball.Location = New System.Drawing.Point(278, 34)
        Me.pnl9Ball.Name = "pnl9Ball"
        Me.pnl9Ball.Size = New System.Drawing.Size(168, 82)
        Me.pnl9Ball.TabIndex = 12
        Me.pnl9Ball.Visible = False
        '
        'lbl9Ball
        '
        Me.lbl9Ball.BackColor = System.Drawing.Color.Transparent
        Me.lbl9Ball.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl9Ball.ForeColor = System.Drawing.Color.White
        Me.lbl9Ball.Location = New System.Drawing.Point(3, 0)
        Me.lbl9Ball.Name = "lbl9Ball"
        Me.lbl9Ball.Size = New System.Drawing.Size(103, 22)
        Me.lbl9Ball.TabIndex = 8
        Me.lbl9Ball.Text = " 9-Ball"
        Me.lbl9Ball.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl9BallPct
        '
        Me.lbl9BallPct.BackColor = System.Drawing.Color.Transparent
        Me.lbl9BallPct.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl9BallPct.ForeColor = System.Drawing.Color.White
        Me.lbl9BallPct.Location = New System.Drawing.Point(108, 0)
        Me.lbl9BallPct.Name = "lbl9BallPct"
        Me.lbl9BallPct.Size = New System.Drawing.Size(56, 22)
        Me.lbl9BallPct.TabIndex = 10
        Me.lbl9BallPct.Text = "(00%)"
        Me.lbl9BallPct.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'img9BallGBoB
        '
        Me.img9BallGBoB.BackColor = System.Drawing.Color.Transparent
        Me.img9BallGBoB.Image = My.Resources.Resources.certificate_gold_32x32
        Me.img9BallGBoB.Location = New System.Drawing.Point(3, 48)
        Me.img9BallGBoB.Name = "img9BallGBoB"
        Me.img9BallGBoB.Size = New System.Drawing.Size(32, 32)
        Me.img9BallGBoB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.img9BallGBoB.TabIndex = 1
        Me.img9BallGBoB.TabStop = False
        '
        'img9BallBnR
        '
        Me.img9BallBnR.BackColor = System.Drawing.Color.Transparent
        Me.img9BallBnR.Image = My.Resources.Resources.certificate_gold_32x32
        Me.img9BallBnR.Location = New System.Drawing.Point(35, 48)
        Me.img9BallBnR.Name = "img9BallBnR"
        Me.img9BallBnR.Size = New System.Drawing.Size(32, 32)
        Me.img9BallBnR.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.img9BallBnR.TabIndex = 2
        Me.img9BallBnR.TabStop = False
        '
        'lbl9BallGames
        '
        Me.lbl9BallGames.BackColor = System.Drawing.Color.Transparent
        Me.lbl9BallGames.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl9BallGames.ForeColor = System.Drawing.Color.White
        Me.lbl9BallGames.Location = New System.Drawing.Point(3, 23)
        Me.lbl9BallGames.Name = "lbl9BallGames"
        Me.lbl9BallGames.Size = New System.Drawing.Size(161, 22)
        Me.lbl9BallGames.TabIndex = 9
        Me.lbl9BallGames.Text = "0000-0000 (00000)"
        Me.lbl9BallGames.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'img9BallOneShot
        '
        Me.img9BallOneShot.BackColor = System.Drawing.Color.Transparent
        Me.img9BallOneShot.Image = My.Resources.Resources.certificate_gold_32x32
        Me.img9BallOneShot.Location = New System.Drawing.Point(67, 48)
        Me.img9BallOneShot.Name = "img9BallOneShot"
        Me.img9BallOneShot.Size = New System.Drawing.Size(32, 32)
        Me.img9BallOneShot.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.img9BallOneShot.TabIndex = 3
        Me.img9BallOneShot.TabStop = False
        '
        'img9BallEarly
        '
        Me.img9BallEarly.BackColor = System.Drawing.Color.Transparent
        Me.img9BallEarly.Image = My.Resources.Resources.certificate_red_32x32
        Me.img9BallEarly.Location = New System.Drawing.Point(100, 48)
        Me.img9BallEarly.Name = "img9BallEarly"
        Me.img9BallEarly.Size = New System.Drawing.Size(32, 32)
        Me.img9BallEarly.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.img9BallEarly.TabIndex = 5
        Me.img9BallEarly.TabStop = False
        '
        'img9BallScratch
        '
        Me.img9BallScratch.BackColor = System.Drawing.Color.Transparent
        Me.img9BallScratch.Image = My.Resources.Resources.certificate_red_32x32
        Me.img9BallScratch.Location = New System.Drawing.Point(132, 48)
        Me.img9BallScratch.Name = "img9BallScratch"
        Me.img9BallScratch.Size = New System.Drawing.Size(32, 32)
        Me.img9BallScratch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.img9BallScratch.TabIndex = 6
        Me.img9BallScratch.TabStop = False
        '
        'pnl8Ball
        '
        Me.pnl8Ball.BackColor = System.Drawing.Color.Transparent
        Me.pnl8Ball.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl8Ball.Controls.Add(Me.lbl8BallHeader)
        Me.pnl8Ball.Controls.Add(Me.lbl8BallPct)
        Me.pnl8Ball.Controls.Add(Me.img8BallGBoB)
        Me.pnl8Ball.Controls.Add(Me.img8BallBnR)
        Me.pnl8Ball.Controls.Add(Me.lbl8BallGames)
        Me.pnl8Ball.Controls.Add(Me.img8BallShutOut)
        Me.pnl8Ball.Controls.Add(Me.img8BallEarly)
        Me.pnl8Ball.Controls.Add(Me.img8BallScratch)
        Me.pnl8Ball.Location = New System.Drawing.Point(104, 34)
        Me.pnl8Ball.Name = "pnl8Ball"
        Me.pnl8Ball.Size = New System.Drawing.Size(168, 82)
        Me.pnl8Ball.TabIndex = 11
        Me.pnl8Ball.Visible = False
        '
        'lbl8BallHeader
        '
        Me.lbl8BallHeader.BackColor = System.Drawing.Color.Transparent
        Me.lbl8BallHeader.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl8BallHeader.ForeColor = System.Drawing.Color.White
        Me.lbl8BallHeader.Location = New System.Drawing.Point(3, 0)
        Me.lbl8BallHeader.Name = "lbl8BallHeader"
        Me.lbl8BallHeader.Size = New System.Drawing.Size(103, 22)
        Me.lbl8BallHeader.TabIndex = 8
        Me.lbl8BallHeader.Text = " 8-Ball"
        Me.lbl8BallHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl8BallPct
        '
        Me.lbl8BallPct.BackColor = System.Drawing.Color.Transparent
        Me.lbl8BallPct.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl8BallPct.ForeColor = System.Drawing.Color.White
        Me.lbl8BallPct.Location = New System.Drawing.Point(108, 0)
        Me.lbl8BallPct.Name = "lbl8BallPct"
        Me.lbl8BallPct.Size = New System.Drawing.Size(56, 22)
        Me.lbl8BallPct.TabIndex = 10
        Me.lbl8BallPct.Text = "(00%)"
        Me.lbl8BallPct.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'img8BallGBoB
        '
        Me.img8BallGBoB.BackColor = System.Drawing.Color.Transparent
        Me.img8BallGBoB.Image = My.Resources.Resources.certificate_gold_32x32
        Me.img8BallGBoB.Location = New System.Drawing.Point(3, 48)
        Me.img8BallGBoB.Name = "img8BallGBoB"
        Me.img8BallGBoB.Size = New System.Drawing.Size(32, 32)
        Me.img8BallGBoB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.img8BallGBoB.TabIndex = 1
        Me.img8BallGBoB.TabStop = False
        '
        'img8BallBnR
        '
        Me.img8BallBnR.BackColor = System.Drawing.Color.Transparent
        Me.img8BallBnR.Image = My.Resources.Resources.certificate_gold_32x32
        Me.img8BallBnR.Location = New System.Drawing.Point(35, 48)
        Me.img8BallBnR.Name = "img8BallBnR"
        Me.img8BallBnR.Size = New System.Drawing.Size(32, 32)
        Me.img8BallBnR.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.img8BallBnR.TabIndex = 2
        Me.img8BallBnR.TabStop = False
        '
        'lbl8BallGames
        '
        Me.lbl8BallGames.BackColor = System.Drawing.Color.Transparent
        Me.lbl8BallGames.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl8BallGames.ForeColor = System.Drawing.Color.White
        Me.lbl8BallGames.Location = New System.Drawing.Point(3, 23)
        Me.lbl8BallGames.Name = "lbl8BallGames"
        Me.lbl8BallGames.Size = New System.Drawing.Size(161, 22)
        Me.lbl8BallGames.TabIndex = 9
        Me.lbl8BallGames.Text = "0000-0000 (00000)"
        Me.lbl8BallGames.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'img8BallShutOut
        '
        Me.img8BallShutOut.BackColor = System.Drawing.Color.Transparent
        Me.img8BallShutOut.Image = My.Resources.Resources.certificate_gold_32x32
        Me.img8BallShutOut.Location = New System.Drawing.Point(67, 48)
        Me.img8BallShutOut.Name = "img8BallShutOut"
        Me.img8BallShutOut.Size = New System.Drawing.Size(32, 32)
        Me.img8BallShutOut.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.img8BallShutOut.TabIndex = 3
        Me.img8BallShutOut.TabStop = False
        '
        'img8BallEarly
        '
        Me.img8BallEarly.BackColor = System.Drawing.Color.Transparent
        Me.img8BallEarly.Image = My.Resources.Resources.certificate_red_32x32
        Me.img8BallEarly.Location = New System.Drawing.Point(100, 48)
        Me.img8BallEarly.Name = "img8BallEarly"
        Me.img8BallEarly.Size = New System.Drawing.Size(32, 32)
        Me.img8BallEarly.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.img8BallEarly.TabIndex = 5
        Me.img8BallEarly.TabStop = False
        '
        'img8BallScratch
        '
        Me.img8BallScratch.BackColor = System.Drawing.Color.Transparent
        Me.img8BallScratch.Image = My.Resources.Resources.certificate_red_32x32
        Me.img8BallScratch.Location = New System.Drawing.Point(132, 48)
        Me.img8BallScratch.Name = "img8BallScratch"
        Me.img8BallScratch.Size = New System.Drawing.Size(32, 32)
        Me.img8BallScratch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.img8BallScratch.TabIndex = 6
        Me.img8BallScratch.TabStop = False
        '
        'pnlUnderlay
        '
        Me.pnlUnderlay.BackColor = System.Drawing.Color.Gray
        Me.pnlUnderlay.Controls.Add(Me.imgPlayer)
        Me.pnlUnderlay.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlUnderlay.Location = New System.Drawing.Point(0, 0)
        Me.pnlUnderlay.Name = "pnlUnderlay"
        Me.pnlUnderlay.Padding = New System.Windows.Forms.Padding(3)
        Me.pnlUnderlay.Size = New System.Drawing.Size(100, 120)
        Me.pnlUnderlay.TabIndex = 14
        '
        'imgPlayer
        '
        Me.imgPlayer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgPlayer.Image = My.Resources.Resources.PlayerUnknown_76x100
        Me.imgPlayer.Location = New System.Drawing.Point(6, 6)
        Me.imgPlayer.Name = "imgPlayer"
        Me.imgPlayer.Size = New System.Drawing.Size(88, 108)
        Me.imgPlayer.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgPlayer.TabIndex = 0
        Me.imgPlayer.TabStop = False
        '
        'DashboardPanel
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnl9Ball)
        Me.Controls.Add(Me.pnl8Ball)
        Me.Controls.Add(Me.lblPlayerName)
        Me.Controls.Add(Me.pnlUnderlay)
        Me.Name = "DashboardPanel"
        Me.Size = New System.Drawing.Size(625, 120)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl9Ball.ResumeLayout(False)
        Me.pnl9Ball.PerformLayout()
        CType(Me.img9BallGBoB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img9BallBnR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img9BallOneShot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img9BallEarly, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img9BallScratch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl8Ball.ResumeLayout(False)
        Me.pnl8Ball.PerformLayout()
        CType(Me.img8BallGBoB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img8BallBnR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img8BallShutOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img8BallEarly, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img8BallScratch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlUnderlay.ResumeLayout(False)
        CType(Me.imgPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents imgPlayer As System.Windows.Forms.PictureBox
    Friend WithEvents img8BallGBoB As System.Windows.Forms.PictureBox
    Friend WithEvents img8BallBnR As System.Windows.Forms.PictureBox
    Friend WithEvents img8BallShutOut As System.Windows.Forms.PictureBox
    Friend WithEvents img8BallEarly As System.Windows.Forms.PictureBox
    Friend WithEvents img8BallScratch As System.Windows.Forms.PictureBox
    Friend WithEvents lblPlayerName As System.Windows.Forms.Label
    Friend WithEvents lbl8BallHeader As System.Windows.Forms.Label
    Friend WithEvents lbl8BallGames As System.Windows.Forms.Label
    Friend WithEvents lbl8BallPct As System.Windows.Forms.Label
    Friend WithEvents pnl8Ball As Normeto.Controls.Panel
    Friend WithEvents pnl9Ball As Normeto.Controls.Panel
    Friend WithEvents lbl9Ball As System.Windows.Forms.Label
    Friend WithEvents lbl9BallPct As System.Windows.Forms.Label
    Friend WithEvents img9BallGBoB As System.Windows.Forms.PictureBox
    Friend WithEvents img9BallBnR As System.Windows.Forms.PictureBox
    Friend WithEvents lbl9BallGames As System.Windows.Forms.Label
    Friend WithEvents img9BallOneShot As System.Windows.Forms.PictureBox
    Friend WithEvents img9BallEarly As System.Windows.Forms.PictureBox
    Friend WithEvents img9BallScratch As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As Normeto.Controls.Panel
    Friend WithEvents lblCribbage As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlUnderlay As Normeto.Controls.Panel

End Class
