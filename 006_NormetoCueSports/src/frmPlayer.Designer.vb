<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlayer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlayer))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtName = New Normeto.Controls.Textbox()
        Me.txtEMail = New Normeto.Controls.Textbox()
        Me.txtPhone = New Normeto.Controls.Textbox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdAddLeague = New System.Windows.Forms.Button()
        Me.imgPlayer = New System.Windows.Forms.PictureBox()
        Me.lvTournaments = New Normeto.Controls.PKListView()
        Me.lvLeages = New Normeto.Controls.PKListView()
        Me.cmdAddTournament = New System.Windows.Forms.Button()
        Me.pnlHeader = New Normeto.Controls.Panel()
        Me.imgHeader = New System.Windows.Forms.PictureBox()
        Me.lblPlayer = New System.Windows.Forms.Label()
        Me.Panel1 = New Normeto.Controls.Panel()
        CType(Me.imgPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHeader.SuspendLayout()
        CType(Me.imgHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(159, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(159, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Phone:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(159, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "EMail:"
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.BackColor = System.Drawing.Color.Gray
        Me.txtName.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtName.Location = New System.Drawing.Point(213, 3)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(344, 22)
        Me.txtName.TabIndex = 6
        '
        'txtEMail
        '
        Me.txtEMail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEMail.BackColor = System.Drawing.Color.Gray
        Me.txtEMail.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtEMail.Location = New System.Drawing.Point(213, 59)
        Me.txtEMail.Name = "txtEMail"
        Me.txtEMail.Size = New System.Drawing.Size(344, 22)
        Me.txtEMail.TabIndex = 8
        '
        'txtPhone
        '
        Me.txtPhone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPhone.BackColor = System.Drawing.Color.Gray
        Me.txtPhone.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtPhone.Location = New System.Drawing.Point(213, 31)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(344, 22)
        Me.txtPhone.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.Location = New System.Drawing.Point(3, 206)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(150, 59)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Optimal size is a ratio of 150x200px. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click to change."
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.Color.DimGray
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Location = New System.Drawing.Point(497, 335)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 34)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.BackColor = System.Drawing.Color.DimGray
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Location = New System.Drawing.Point(411, 335)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 34)
        Me.cmdSave.TabIndex = 14
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdAddLeague
        '
        Me.cmdAddLeague.AutoSize = True
        Me.cmdAddLeague.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdAddLeague.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.cmdAddLeague.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAddLeague.Image = My.Resources.Resources.add_24x24
        Me.cmdAddLeague.Location = New System.Drawing.Point(348, 87)
        Me.cmdAddLeague.Name = "cmdAddLeague"
        Me.cmdAddLeague.Size = New System.Drawing.Size(32, 32)
        Me.cmdAddLeague.TabIndex = 15
        Me.cmdAddLeague.UseVisualStyleBackColor = True
        '
        'imgPlayer
        '
        Me.imgPlayer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgPlayer.Image = My.Resources.Resources.PlayerUnknown_76x100
        Me.imgPlayer.Location = New System.Drawing.Point(3, 3)
        Me.imgPlayer.Name = "imgPlayer"
        Me.imgPlayer.Size = New System.Drawing.Size(150, 200)
        Me.imgPlayer.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgPlayer.TabIndex = 12
        Me.imgPlayer.TabStop = False
        '
        'lvTournaments
        '
        Me.lvTournaments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lvTournaments.BackColor = System.Drawing.Color.DimGray
        Me.lvTournaments.BackgroundImage = CType(resources.GetObject("lvTournaments.BackgroundImage"), System.Drawing.Image)
        Me.lvTournaments.BackgroundImageTiled = True
        Me.lvTournaments.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvTournaments.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvTournaments.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvTournaments.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvTournaments.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvTournaments.FullRowSelect = True
        Me.lvTournaments.HideSelection = False
        Me.lvTournaments.Location = New System.Drawing.Point(388, 87)
        Me.lvTournaments.Name = "lvTournaments"
        Me.lvTournaments.OwnerDraw = True
        Me.lvTournaments.SetItemFocusOnly = False
        Me.lvTournaments.ShowColumnWidths = False
        Me.lvTournaments.ShowGroups = False
        Me.lvTournaments.ShowID = False
        Me.lvTournaments.ShowItemToolTips = True
        Me.lvTournaments.Size = New System.Drawing.Size(169, 178)
        Me.lvTournaments.TabIndex = 4
        Me.lvTournaments.UseCompatibleStateImageBehavior = False
        Me.lvTournaments.View = System.Windows.Forms.View.Details
        '
        'lvLeages
        '
        Me.lvLeages.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lvLeages.BackColor = System.Drawing.Color.DimGray
        Me.lvLeages.BackgroundImage = CType(resources.GetObject("lvLeages.BackgroundImage"), System.Drawing.Image)
        Me.lvLeages.BackgroundImageTiled = True
        Me.lvLeages.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvLeages.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvLeages.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvLeages.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvLeages.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvLeages.FullRowSelect = True
        Me.lvLeages.HideSelection = False
        Me.lvLeages.Location = New System.Drawing.Point(213, 87)
        Me.lvLeages.Name = "lvLeages"
        Me.lvLeages.OwnerDraw = True
        Me.lvLeages.SetItemFocusOnly = False
        Me.lvLeages.ShowColumnWidths = False
        Me.lvLeages.ShowGroups = False
        Me.lvLeages.ShowID = False
        Me.lvLeages.ShowItemToolTips = True
        Me.lvLeages.Size = New System.Drawing.Size(168, 178)
        Me.lvLeages.TabIndex = 3
        Me.lvLeages.UseCompatibleStateImageBehavior = False
        Me.lvLeages.View = System.Windows.Forms.View.Details
        '
        'cmdAddTournament
        '
        Me.cmdAddTournament.AutoSize = True
        Me.cmdAddTournament.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdAddTournament.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.cmdAddTournament.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAddTournament.Image = My.Resources.Resources.add_24x24
        Me.cmdAddTournament.Location = New System.Drawing.Point(524, 87)
        Me.cmdAddTournament.Name = "cmdAddTournament"
        Me.cmdAddTournament.Size = New System.Drawing.Size(32, 32)
        Me.cmdAddTournament.TabIndex = 17
        Me.cmdAddTournament.UseVisualStyleBackColor = True
        '
        'pnlHeader
        '
        Me.pnlHeader.BackgroundImage = My.Resources.Resources.Tile_Green_8x8A
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.imgHeader)
        Me.pnlHeader.Controls.Add(Me.lblPlayer)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(584, 52)
        Me.pnlHeader.TabIndex = 22
        '
        'imgHeader
        '
        Me.imgHeader.BackColor = System.Drawing.Color.Transparent
        Me.imgHeader.Image = My.Resources.Resources.pawn_48x48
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
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.imgPlayer)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.cmdAddTournament)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cmdAddLeague)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.lvTournaments)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtName)
        Me.Panel1.Controls.Add(Me.txtPhone)
        Me.Panel1.Controls.Add(Me.lvLeages)
        Me.Panel1.Controls.Add(Me.txtEMail)
        Me.Panel1.Location = New System.Drawing.Point(12, 61)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(560, 268)
        Me.Panel1.TabIndex = 23
        '
        'frmPlayer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.TileBlue_8x8
        Me.ClientSize = New System.Drawing.Size(584, 381)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdCancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(600, 900)
        Me.MinimumSize = New System.Drawing.Size(600, 420)
        Me.Name = "frmPlayer"
        Me.Opacity = 0.9990000128746033R
        Me.Text = "frmPlayer"
        CType(Me.imgPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        CType(Me.imgHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lvLeages As Normeto.Controls.PKListView
    Friend WithEvents lvTournaments As Normeto.Controls.PKListView
    Friend WithEvents txtName As Normeto.Controls.Textbox
    Friend WithEvents txtEMail As Normeto.Controls.Textbox
    Friend WithEvents txtPhone As Normeto.Controls.Textbox
    Friend WithEvents Label5 As Label
    Friend WithEvents imgPlayer As PictureBox
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents cmdAddLeague As Button
    Friend WithEvents cmdAddTournament As Button
    Friend WithEvents pnlHeader As Normeto.Controls.Panel
    Friend WithEvents imgHeader As PictureBox
    Friend WithEvents lblPlayer As Label
    Friend WithEvents Panel1 As Normeto.Controls.Panel
End Class
