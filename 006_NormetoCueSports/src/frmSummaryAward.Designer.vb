<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSummaryAward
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSummaryAward))
        Me.lvDetails = New Normeto.Controls.ListView()
        Me.pnlHeader = New Normeto.Controls.Panel()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.pnlAwards8Ball = New Normeto.Controls.Panel()
        Me.imgAllAwards = New System.Windows.Forms.PictureBox()
        Me.lblAllAwards = New System.Windows.Forms.Label()
        Me.img9Ball = New System.Windows.Forms.PictureBox()
        Me.img8Ball = New System.Windows.Forms.PictureBox()
        Me.imgOneShot = New System.Windows.Forms.PictureBox()
        Me.lblOS = New System.Windows.Forms.Label()
        Me.imgGBE = New System.Windows.Forms.PictureBox()
        Me.imgShutOut = New System.Windows.Forms.PictureBox()
        Me.imgBnR = New System.Windows.Forms.PictureBox()
        Me.lblGBE = New System.Windows.Forms.Label()
        Me.lblSoGB = New System.Windows.Forms.Label()
        Me.lblSO = New System.Windows.Forms.Label()
        Me.lblBnR = New System.Windows.Forms.Label()
        Me.lblGBoB = New System.Windows.Forms.Label()
        Me.imgGBoB = New System.Windows.Forms.PictureBox()
        Me.imgSoGB = New System.Windows.Forms.PictureBox()
        Me.pnlHeader.SuspendLayout()
        Me.pnlAwards8Ball.SuspendLayout()
        CType(Me.imgAllAwards, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img9Ball, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img8Ball, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgOneShot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgGBE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgShutOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgBnR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgGBoB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSoGB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.lvDetails.Location = New System.Drawing.Point(288, 58)
        Me.lvDetails.Name = "lvDetails"
        Me.lvDetails.OwnerDraw = True
        Me.lvDetails.SetItemFocusOnly = False
        Me.lvDetails.ShowColumnWidths = False
        Me.lvDetails.ShowGroups = False
        Me.lvDetails.ShowItemToolTips = True
        Me.lvDetails.Size = New System.Drawing.Size(654, 241)
        Me.lvDetails.TabIndex = 18
        Me.lvDetails.UseCompatibleStateImageBehavior = False
        Me.lvDetails.View = System.Windows.Forms.View.Details
        '
        'pnlHeader
        '
        Me.pnlHeader.BackgroundImage = My.Resources.Resources.Tile_Green_8x8A
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.lblHeader)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(954, 52)
        Me.pnlHeader.TabIndex = 17
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(4, 8)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(258, 35)
        Me.lblHeader.TabIndex = 14
        Me.lblHeader.Text = "Award Summary"
        '
        'pnlAwards8Ball
        '
        Me.pnlAwards8Ball.BackColor = System.Drawing.Color.Transparent
        Me.pnlAwards8Ball.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAwards8Ball.Controls.Add(Me.imgAllAwards)
        Me.pnlAwards8Ball.Controls.Add(Me.lblAllAwards)
        Me.pnlAwards8Ball.Controls.Add(Me.img9Ball)
        Me.pnlAwards8Ball.Controls.Add(Me.img8Ball)
        Me.pnlAwards8Ball.Controls.Add(Me.imgOneShot)
        Me.pnlAwards8Ball.Controls.Add(Me.lblOS)
        Me.pnlAwards8Ball.Controls.Add(Me.imgGBE)
        Me.pnlAwards8Ball.Controls.Add(Me.imgShutOut)
        Me.pnlAwards8Ball.Controls.Add(Me.imgBnR)
        Me.pnlAwards8Ball.Controls.Add(Me.lblGBE)
        Me.pnlAwards8Ball.Controls.Add(Me.lblSoGB)
        Me.pnlAwards8Ball.Controls.Add(Me.lblSO)
        Me.pnlAwards8Ball.Controls.Add(Me.lblBnR)
        Me.pnlAwards8Ball.Controls.Add(Me.lblGBoB)
        Me.pnlAwards8Ball.Controls.Add(Me.imgGBoB)
        Me.pnlAwards8Ball.Controls.Add(Me.imgSoGB)
        Me.pnlAwards8Ball.Location = New System.Drawing.Point(12, 58)
        Me.pnlAwards8Ball.Name = "pnlAwards8Ball"
        Me.pnlAwards8Ball.Size = New System.Drawing.Size(270, 241)
        Me.pnlAwards8Ball.TabIndex = 19
        '
        'imgAllAwards
        '
        Me.imgAllAwards.BackColor = System.Drawing.Color.Transparent
        Me.imgAllAwards.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgAllAwards.Image = My.Resources.Resources.certificates_32x32
        Me.imgAllAwards.Location = New System.Drawing.Point(8, 1)
        Me.imgAllAwards.Name = "imgAllAwards"
        Me.imgAllAwards.Size = New System.Drawing.Size(32, 32)
        Me.imgAllAwards.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgAllAwards.TabIndex = 31
        Me.imgAllAwards.TabStop = False
        '
        'lblAllAwards
        '
        Me.lblAllAwards.AutoSize = True
        Me.lblAllAwards.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblAllAwards.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAllAwards.Location = New System.Drawing.Point(41, 3)
        Me.lblAllAwards.Name = "lblAllAwards"
        Me.lblAllAwards.Size = New System.Drawing.Size(99, 24)
        Me.lblAllAwards.TabIndex = 30
        Me.lblAllAwards.Text = "All Awards"
        '
        'img9Ball
        '
        Me.img9Ball.BackColor = System.Drawing.Color.Transparent
        Me.img9Ball.Image = My.Resources.Resources.Ball_9_24x24
        Me.img9Ball.Location = New System.Drawing.Point(134, 138)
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
        Me.img8Ball.Location = New System.Drawing.Point(133, 103)
        Me.img8Ball.Name = "img8Ball"
        Me.img8Ball.Size = New System.Drawing.Size(26, 26)
        Me.img8Ball.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.img8Ball.TabIndex = 28
        Me.img8Ball.TabStop = False
        '
        'imgOneShot
        '
        Me.imgOneShot.BackColor = System.Drawing.Color.Transparent
        Me.imgOneShot.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgOneShot.Image = My.Resources.Resources.certificate_gold_32x32
        Me.imgOneShot.Location = New System.Drawing.Point(8, 133)
        Me.imgOneShot.Name = "imgOneShot"
        Me.imgOneShot.Size = New System.Drawing.Size(32, 32)
        Me.imgOneShot.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgOneShot.TabIndex = 27
        Me.imgOneShot.TabStop = False
        '
        'lblOS
        '
        Me.lblOS.AutoSize = True
        Me.lblOS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblOS.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOS.Location = New System.Drawing.Point(41, 137)
        Me.lblOS.Name = "lblOS"
        Me.lblOS.Size = New System.Drawing.Size(90, 24)
        Me.lblOS.TabIndex = 25
        Me.lblOS.Text = "One Shot"
        '
        'imgGBE
        '
        Me.imgGBE.BackColor = System.Drawing.Color.Transparent
        Me.imgGBE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgGBE.Image = My.Resources.Resources.certificate_red_32x32
        Me.imgGBE.Location = New System.Drawing.Point(8, 199)
        Me.imgGBE.Name = "imgGBE"
        Me.imgGBE.Size = New System.Drawing.Size(32, 32)
        Me.imgGBE.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgGBE.TabIndex = 24
        Me.imgGBE.TabStop = False
        '
        'imgShutOut
        '
        Me.imgShutOut.BackColor = System.Drawing.Color.Transparent
        Me.imgShutOut.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgShutOut.Image = My.Resources.Resources.certificate_gold_32x32
        Me.imgShutOut.Location = New System.Drawing.Point(8, 100)
        Me.imgShutOut.Name = "imgShutOut"
        Me.imgShutOut.Size = New System.Drawing.Size(32, 32)
        Me.imgShutOut.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgShutOut.TabIndex = 23
        Me.imgShutOut.TabStop = False
        '
        'imgBnR
        '
        Me.imgBnR.BackColor = System.Drawing.Color.Transparent
        Me.imgBnR.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgBnR.Image = My.Resources.Resources.certificate_gold_32x32
        Me.imgBnR.Location = New System.Drawing.Point(8, 67)
        Me.imgBnR.Name = "imgBnR"
        Me.imgBnR.Size = New System.Drawing.Size(32, 32)
        Me.imgBnR.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgBnR.TabIndex = 22
        Me.imgBnR.TabStop = False
        '
        'lblGBE
        '
        Me.lblGBE.AutoSize = True
        Me.lblGBE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblGBE.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGBE.Location = New System.Drawing.Point(41, 201)
        Me.lblGBE.Name = "lblGBE"
        Me.lblGBE.Size = New System.Drawing.Size(143, 24)
        Me.lblGBE.TabIndex = 21
        Me.lblGBE.Text = "Game Ball Early"
        '
        'lblSoGB
        '
        Me.lblSoGB.AutoSize = True
        Me.lblSoGB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSoGB.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoGB.Location = New System.Drawing.Point(41, 168)
        Me.lblSoGB.Name = "lblSoGB"
        Me.lblSoGB.Size = New System.Drawing.Size(222, 24)
        Me.lblSoGB.TabIndex = 18
        Me.lblSoGB.Text = "Scratch on the Game Ball"
        '
        'lblSO
        '
        Me.lblSO.AutoSize = True
        Me.lblSO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSO.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSO.Location = New System.Drawing.Point(41, 103)
        Me.lblSO.Name = "lblSO"
        Me.lblSO.Size = New System.Drawing.Size(83, 24)
        Me.lblSO.TabIndex = 16
        Me.lblSO.Text = "Shut Out"
        '
        'lblBnR
        '
        Me.lblBnR.AutoSize = True
        Me.lblBnR.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBnR.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBnR.Location = New System.Drawing.Point(41, 70)
        Me.lblBnR.Name = "lblBnR"
        Me.lblBnR.Size = New System.Drawing.Size(135, 24)
        Me.lblBnR.TabIndex = 14
        Me.lblBnR.Text = "Break and Run"
        '
        'lblGBoB
        '
        Me.lblGBoB.AutoSize = True
        Me.lblGBoB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblGBoB.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGBoB.Location = New System.Drawing.Point(41, 37)
        Me.lblGBoB.Name = "lblGBoB"
        Me.lblGBoB.Size = New System.Drawing.Size(207, 24)
        Me.lblGBoB.TabIndex = 12
        Me.lblGBoB.Text = "Game Ball on the Break"
        '
        'imgGBoB
        '
        Me.imgGBoB.BackColor = System.Drawing.Color.Transparent
        Me.imgGBoB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgGBoB.Image = My.Resources.Resources.certificate_gold_32x32
        Me.imgGBoB.Location = New System.Drawing.Point(8, 34)
        Me.imgGBoB.Name = "imgGBoB"
        Me.imgGBoB.Size = New System.Drawing.Size(32, 32)
        Me.imgGBoB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgGBoB.TabIndex = 7
        Me.imgGBoB.TabStop = False
        '
        'imgSoGB
        '
        Me.imgSoGB.BackColor = System.Drawing.Color.Transparent
        Me.imgSoGB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgSoGB.Image = My.Resources.Resources.certificate_red_32x32
        Me.imgSoGB.Location = New System.Drawing.Point(8, 166)
        Me.imgSoGB.Name = "imgSoGB"
        Me.imgSoGB.Size = New System.Drawing.Size(32, 32)
        Me.imgSoGB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgSoGB.TabIndex = 11
        Me.imgSoGB.TabStop = False
        '
        'frmSummaryAward
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(954, 311)
        Me.Controls.Add(Me.pnlAwards8Ball)
        Me.Controls.Add(Me.lvDetails)
        Me.Controls.Add(Me.pnlHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(970, 350)
        Me.Name = "frmSummaryAward"
        Me.Opacity = 0.999000012874603R
        Me.Text = "frmSummaryAward"
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlAwards8Ball.ResumeLayout(False)
        Me.pnlAwards8Ball.PerformLayout()
        CType(Me.imgAllAwards, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img9Ball, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img8Ball, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgOneShot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgGBE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgShutOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgBnR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgGBoB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSoGB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlHeader As Normeto.Controls.Panel
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lvDetails As Normeto.Controls.ListView
    Friend WithEvents pnlAwards8Ball As Normeto.Controls.Panel
    Friend WithEvents img9Ball As System.Windows.Forms.PictureBox
    Friend WithEvents img8Ball As System.Windows.Forms.PictureBox
    Friend WithEvents imgOneShot As System.Windows.Forms.PictureBox
    Friend WithEvents lblOS As System.Windows.Forms.Label
    Friend WithEvents imgGBE As System.Windows.Forms.PictureBox
    Friend WithEvents imgShutOut As System.Windows.Forms.PictureBox
    Friend WithEvents imgBnR As System.Windows.Forms.PictureBox
    Friend WithEvents lblGBE As System.Windows.Forms.Label
    Friend WithEvents lblSoGB As System.Windows.Forms.Label
    Friend WithEvents lblSO As System.Windows.Forms.Label
    Friend WithEvents lblBnR As System.Windows.Forms.Label
    Friend WithEvents lblGBoB As System.Windows.Forms.Label
    Friend WithEvents imgGBoB As System.Windows.Forms.PictureBox
    Friend WithEvents imgSoGB As System.Windows.Forms.PictureBox
    Friend WithEvents imgAllAwards As System.Windows.Forms.PictureBox
    Friend WithEvents lblAllAwards As System.Windows.Forms.Label
End Class
