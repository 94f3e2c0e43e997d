Namespace [Inherits].Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmOptionsBase
	Inherits FormBase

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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptionsBase))
		Me.pnlHeader = New Normeto.Controls.Panel()
		Me.lblToolbar9 = New System.Windows.Forms.Label()
		Me.lblToolbar8 = New System.Windows.Forms.Label()
		Me.lblToolbar7 = New System.Windows.Forms.Label()
		Me.lblToolbar6 = New System.Windows.Forms.Label()
		Me.lblToolbar5 = New System.Windows.Forms.Label()
		Me.lblToolbar4 = New System.Windows.Forms.Label()
		Me.lblToolbar3 = New System.Windows.Forms.Label()
		Me.lblToolbar2 = New System.Windows.Forms.Label()
		Me.lblToolbar1 = New System.Windows.Forms.Label()
		Me.lblToolbar0 = New System.Windows.Forms.Label()
		Me.imgToolbar9 = New System.Windows.Forms.PictureBox()
		Me.imgToolbar8 = New System.Windows.Forms.PictureBox()
		Me.imgToolbar7 = New System.Windows.Forms.PictureBox()
		Me.imgToolbar6 = New System.Windows.Forms.PictureBox()
		Me.imgToolbar5 = New System.Windows.Forms.PictureBox()
		Me.imgToolbar4 = New System.Windows.Forms.PictureBox()
		Me.imgToolbar3 = New System.Windows.Forms.PictureBox()
		Me.imgToolbar2 = New System.Windows.Forms.PictureBox()
		Me.imgToolbar1 = New System.Windows.Forms.PictureBox()
		Me.imgToolbar0 = New System.Windows.Forms.PictureBox()
		Me.lnkViewSettings = New System.Windows.Forms.LinkLabel()
		Me.pnlBottomBar = New Normeto.Controls.Panel()
		Me.lnkViewLog = New System.Windows.Forms.LinkLabel()
		Me.lnkBackupSettings = New System.Windows.Forms.LinkLabel()
		Me.lnkAbout = New System.Windows.Forms.LinkLabel()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.cmdSave = New System.Windows.Forms.Button()
		Me.cmdApply = New System.Windows.Forms.Button()
		Me.pnlDatabase = New Normeto.Controls.Panel()
		Me.cmdSQLTest = New System.Windows.Forms.Button()
		Me.lblSQLResult = New System.Windows.Forms.Label()
		Me.txtSQLPassword = New System.Windows.Forms.TextBox()
		Me.txtSQLUser = New System.Windows.Forms.TextBox()
		Me.txtSQLDatabase = New System.Windows.Forms.TextBox()
		Me.txtSQLServer = New System.Windows.Forms.TextBox()
		Me.chkWinAuth = New System.Windows.Forms.CheckBox()
		Me.lblSQLPassword = New System.Windows.Forms.Label()
		Me.lblSQLUser = New System.Windows.Forms.Label()
		Me.lblSQLDatabase = New System.Windows.Forms.Label()
		Me.lblSQLServer = New System.Windows.Forms.Label()
		Me.pnlGeneral = New Normeto.Controls.Panel()
		Me.chkMinimizeToTray = New System.Windows.Forms.CheckBox()
		Me.chkMinimizeOnClose = New System.Windows.Forms.CheckBox()
		Me.txtPinToLocation = New System.Windows.Forms.TextBox()
		Me.cmdPinToLocation = New System.Windows.Forms.Button()
		Me.chkPinToLocation = New System.Windows.Forms.CheckBox()
		Me.pnlApplication = New Normeto.Controls.Panel()
		Me.chkApplicationLogArchiveOnVersionChange = New System.Windows.Forms.CheckBox()
		Me.txtIdleTime = New System.Windows.Forms.TextBox()
		Me.chkIdleShutdown = New System.Windows.Forms.CheckBox()
		Me.chkApplicationLogMerge = New System.Windows.Forms.CheckBox()
		Me.lstApplicationLogStyle = New System.Windows.Forms.ComboBox()
		Me.chkApplicationLog = New System.Windows.Forms.CheckBox()
		Me.pnlMainForm = New System.Windows.Forms.GroupBox()
		Me.chkLockWindowOpen = New System.Windows.Forms.CheckBox()
		Me.pnlDebug = New Normeto.Controls.Panel()
		Me.chkShowLVColumnWidths = New System.Windows.Forms.CheckBox()
		Me.chkShowObjectIDs = New System.Windows.Forms.CheckBox()
		Me.pnlHeader.SuspendLayout()
		CType(Me.imgToolbar9, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgToolbar8, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgToolbar7, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgToolbar6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgToolbar5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgToolbar4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgToolbar3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgToolbar2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgToolbar1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgToolbar0, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlBottomBar.SuspendLayout()
		Me.pnlDatabase.SuspendLayout()
		Me.pnlApplication.SuspendLayout()
		Me.pnlMainForm.SuspendLayout()
		Me.pnlDebug.SuspendLayout()
		Me.SuspendLayout()
		'
		'pnlHeader
		'
		Me.pnlHeader.BackColor = System.Drawing.Color.WhiteSmoke
		Me.pnlHeader.BackgroundImage = My.Resources.Resources.TileBlue_8x8
		Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlHeader.Controls.Add(Me.lblToolbar9)
		Me.pnlHeader.Controls.Add(Me.lblToolbar8)
		Me.pnlHeader.Controls.Add(Me.lblToolbar7)
		Me.pnlHeader.Controls.Add(Me.lblToolbar6)
		Me.pnlHeader.Controls.Add(Me.lblToolbar5)
		Me.pnlHeader.Controls.Add(Me.lblToolbar4)
		Me.pnlHeader.Controls.Add(Me.lblToolbar3)
		Me.pnlHeader.Controls.Add(Me.lblToolbar2)
		Me.pnlHeader.Controls.Add(Me.lblToolbar1)
		Me.pnlHeader.Controls.Add(Me.lblToolbar0)
		Me.pnlHeader.Controls.Add(Me.imgToolbar9)
		Me.pnlHeader.Controls.Add(Me.imgToolbar8)
		Me.pnlHeader.Controls.Add(Me.imgToolbar7)
		Me.pnlHeader.Controls.Add(Me.imgToolbar6)
		Me.pnlHeader.Controls.Add(Me.imgToolbar5)
		Me.pnlHeader.Controls.Add(Me.imgToolbar4)
		Me.pnlHeader.Controls.Add(Me.imgToolbar3)
		Me.pnlHeader.Controls.Add(Me.imgToolbar2)
		Me.pnlHeader.Controls.Add(Me.imgToolbar1)
		Me.pnlHeader.Controls.Add(Me.imgToolbar0)
		Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
		Me.pnlHeader.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
		Me.pnlHeader.Name = "pnlHeader"
		Me.pnlHeader.Size = New System.Drawing.Size(778, 81)
		Me.pnlHeader.TabIndex = 98
		'
		'lblToolbar9
		'
		Me.lblToolbar9.BackColor = System.Drawing.Color.Black
		Me.lblToolbar9.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.lblToolbar9.Location = New System.Drawing.Point(696, 59)
		Me.lblToolbar9.Name = "lblToolbar9"
		Me.lblToolbar9.Size = New System.Drawing.Size(78, 20)
		Me.lblToolbar9.TabIndex = 9
		Me.lblToolbar9.Text = "----------"
		Me.lblToolbar9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblToolbar9.Visible = False
		'
		'lblToolbar8
		'
		Me.lblToolbar8.BackColor = System.Drawing.Color.Black
		Me.lblToolbar8.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.lblToolbar8.Location = New System.Drawing.Point(618, 59)
		Me.lblToolbar8.Name = "lblToolbar8"
		Me.lblToolbar8.Size = New System.Drawing.Size(78, 20)
		Me.lblToolbar8.TabIndex = 8
		Me.lblToolbar8.Text = "----------"
		Me.lblToolbar8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblToolbar8.Visible = False
		'
		'lblToolbar7
		'
		Me.lblToolbar7.BackColor = System.Drawing.Color.Black
		Me.lblToolbar7.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.lblToolbar7.Location = New System.Drawing.Point(541, 59)
		Me.lblToolbar7.Name = "lblToolbar7"
		Me.lblToolbar7.Size = New System.Drawing.Size(78, 20)
		Me.lblToolbar7.TabIndex = 7
		Me.lblToolbar7.Text = "----------"
		Me.lblToolbar7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblToolbar7.Visible = False
		'
		'lblToolbar6
		'
		Me.lblToolbar6.BackColor = System.Drawing.Color.Black
		Me.lblToolbar6.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.lblToolbar6.Location = New System.Drawing.Point(463, 59)
		Me.lblToolbar6.Name = "lblToolbar6"
		Me.lblToolbar6.Size = New System.Drawing.Size(78, 20)
		Me.lblToolbar6.TabIndex = 6
		Me.lblToolbar6.Text = "----------"
		Me.lblToolbar6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblToolbar6.Visible = False
		'
		'lblToolbar5
		'
		Me.lblToolbar5.BackColor = System.Drawing.Color.Black
		Me.lblToolbar5.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.lblToolbar5.Location = New System.Drawing.Point(385, 59)
		Me.lblToolbar5.Name = "lblToolbar5"
		Me.lblToolbar5.Size = New System.Drawing.Size(78, 20)
		Me.lblToolbar5.TabIndex = 5
		Me.lblToolbar5.Text = "----------"
		Me.lblToolbar5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblToolbar5.Visible = False
		'
		'lblToolbar4
		'
		Me.lblToolbar4.BackColor = System.Drawing.Color.Black
		Me.lblToolbar4.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.lblToolbar4.Location = New System.Drawing.Point(307, 59)
		Me.lblToolbar4.Name = "lblToolbar4"
		Me.lblToolbar4.Size = New System.Drawing.Size(78, 20)
		Me.lblToolbar4.TabIndex = 4
		Me.lblToolbar4.Text = "----------"
		Me.lblToolbar4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblToolbar4.Visible = False
		'
		'lblToolbar3
		'
		Me.lblToolbar3.BackColor = System.Drawing.Color.Black
		Me.lblToolbar3.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.lblToolbar3.Location = New System.Drawing.Point(230, 59)
		Me.lblToolbar3.Name = "lblToolbar3"
		Me.lblToolbar3.Size = New System.Drawing.Size(78, 20)
		Me.lblToolbar3.TabIndex = 3
		Me.lblToolbar3.Text = "----------"
		Me.lblToolbar3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblToolbar3.Visible = False
		'
		'lblToolbar2
		'
		Me.lblToolbar2.BackColor = System.Drawing.Color.Black
		Me.lblToolbar2.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.lblToolbar2.Location = New System.Drawing.Point(152, 59)
		Me.lblToolbar2.Name = "lblToolbar2"
		Me.lblToolbar2.Size = New System.Drawing.Size(78, 20)
		Me.lblToolbar2.TabIndex = 2
		Me.lblToolbar2.Text = "----------"
		Me.lblToolbar2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblToolbar2.Visible = False
		'
		'lblToolbar1
		'
		Me.lblToolbar1.BackColor = System.Drawing.Color.Black
		Me.lblToolbar1.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.lblToolbar1.Location = New System.Drawing.Point(74, 59)
		Me.lblToolbar1.Name = "lblToolbar1"
		Me.lblToolbar1.Size = New System.Drawing.Size(78, 20)
		Me.lblToolbar1.TabIndex = 1
		Me.lblToolbar1.Text = "----------"
		Me.lblToolbar1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblToolbar1.Visible = False
		'
		'lblToolbar0
		'
		Me.lblToolbar0.BackColor = System.Drawing.Color.Black
		Me.lblToolbar0.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.lblToolbar0.Location = New System.Drawing.Point(0, 59)
		Me.lblToolbar0.Name = "lblToolbar0"
		Me.lblToolbar0.Size = New System.Drawing.Size(78, 20)
		Me.lblToolbar0.TabIndex = 0
		Me.lblToolbar0.Text = "General"
		Me.lblToolbar0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'imgToolbar9
		'
		Me.imgToolbar9.BackColor = System.Drawing.Color.Black
		Me.imgToolbar9.Location = New System.Drawing.Point(696, 0)
		Me.imgToolbar9.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
		Me.imgToolbar9.Name = "imgToolbar9"
		Me.imgToolbar9.Size = New System.Drawing.Size(78, 59)
		Me.imgToolbar9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.imgToolbar9.TabIndex = 35
		Me.imgToolbar9.TabStop = False
		Me.imgToolbar9.Visible = False
		'
		'imgToolbar8
		'
		Me.imgToolbar8.BackColor = System.Drawing.Color.Black
		Me.imgToolbar8.Location = New System.Drawing.Point(618, 0)
		Me.imgToolbar8.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
		Me.imgToolbar8.Name = "imgToolbar8"
		Me.imgToolbar8.Size = New System.Drawing.Size(78, 59)
		Me.imgToolbar8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.imgToolbar8.TabIndex = 34
		Me.imgToolbar8.TabStop = False
		Me.imgToolbar8.Visible = False
		'
		'imgToolbar7
		'
		Me.imgToolbar7.BackColor = System.Drawing.Color.Black
		Me.imgToolbar7.Location = New System.Drawing.Point(541, 0)
		Me.imgToolbar7.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
		Me.imgToolbar7.Name = "imgToolbar7"
		Me.imgToolbar7.Size = New System.Drawing.Size(78, 59)
		Me.imgToolbar7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.imgToolbar7.TabIndex = 33
		Me.imgToolbar7.TabStop = False
		Me.imgToolbar7.Visible = False
		'
		'imgToolbar6
		'
		Me.imgToolbar6.BackColor = System.Drawing.Color.Black
		Me.imgToolbar6.Location = New System.Drawing.Point(463, 0)
		Me.imgToolbar6.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
		Me.imgToolbar6.Name = "imgToolbar6"
		Me.imgToolbar6.Size = New System.Drawing.Size(78, 59)
		Me.imgToolbar6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.imgToolbar6.TabIndex = 32
		Me.imgToolbar6.TabStop = False
		Me.imgToolbar6.Visible = False
		'
		'imgToolbar5
		'
		Me.imgToolbar5.BackColor = System.Drawing.Color.Black
		Me.imgToolbar5.Location = New System.Drawing.Point(385, 0)
		Me.imgToolbar5.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
		Me.imgToolbar5.Name = "imgToolbar5"
		Me.imgToolbar5.Size = New System.Drawing.Size(78, 59)
		Me.imgToolbar5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.imgToolbar5.TabIndex = 31
		Me.imgToolbar5.TabStop = False
		Me.imgToolbar5.Visible = False
		'
		'imgToolbar4
		'
		Me.imgToolbar4.BackColor = System.Drawing.Color.Black
		Me.imgToolbar4.Location = New System.Drawing.Point(307, 0)
		Me.imgToolbar4.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
		Me.imgToolbar4.Name = "imgToolbar4"
		Me.imgToolbar4.Size = New System.Drawing.Size(78, 59)
		Me.imgToolbar4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.imgToolbar4.TabIndex = 30
		Me.imgToolbar4.TabStop = False
		Me.imgToolbar4.Visible = False
		'
		'imgToolbar3
		'
		Me.imgToolbar3.BackColor = System.Drawing.Color.Black
		Me.imgToolbar3.Location = New System.Drawing.Point(230, 0)
		Me.imgToolbar3.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
		Me.imgToolbar3.Name = "imgToolbar3"
		Me.imgToolbar3.Size = New System.Drawing.Size(78, 59)
		Me.imgToolbar3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.imgToolbar3.TabIndex = 29
		Me.imgToolbar3.TabStop = False
		Me.imgToolbar3.Visible = False
		'
		'imgToolbar2
		'
		Me.imgToolbar2.BackColor = System.Drawing.Color.Black
		Me.imgToolbar2.Location = New System.Drawing.Point(152, 0)
		Me.imgToolbar2.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
		Me.imgToolbar2.Name = "imgToolbar2"
		Me.imgToolbar2.Size = New System.Drawing.Size(78, 59)
		Me.imgToolbar2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.imgToolbar2.TabIndex = 28
		Me.imgToolbar2.TabStop = False
		Me.imgToolbar2.Visible = False
		'
		'imgToolbar1
		'
		Me.imgToolbar1.BackColor = System.Drawing.Color.Black
		Me.imgToolbar1.Location = New System.Drawing.Point(74, 0)
		Me.imgToolbar1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
		Me.imgToolbar1.Name = "imgToolbar1"
		Me.imgToolbar1.Size = New System.Drawing.Size(78, 59)
		Me.imgToolbar1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.imgToolbar1.TabIndex = 1
		Me.imgToolbar1.TabStop = False
		Me.imgToolbar1.Visible = False
		'
		'imgToolbar0
		'
		Me.imgToolbar0.BackColor = System.Drawing.Color.Black
		Me.imgToolbar0.Image = My.Resources.Resources.frmOptions_General_48x48
		Me.imgToolbar0.Location = New System.Drawing.Point(0, 0)
		Me.imgToolbar0.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
		Me.imgToolbar0.Name = "imgToolbar0"
		Me.imgToolbar0.Size = New System.Drawing.Size(78, 59)
		Me.imgToolbar0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.imgToolbar0.TabIndex = 0
		Me.imgToolbar0.TabStop = False
		'
		'lnkViewSettings
		'
		Me.lnkViewSettings.ActiveLinkColor = System.Drawing.Color.Gold
		Me.lnkViewSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lnkViewSettings.AutoSize = True
		Me.lnkViewSettings.BackColor = System.Drawing.Color.Transparent
		Me.lnkViewSettings.LinkColor = System.Drawing.Color.Gold
		Me.lnkViewSettings.Location = New System.Drawing.Point(5, 26)
		Me.lnkViewSettings.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
		Me.lnkViewSettings.Name = "lnkViewSettings"
		Me.lnkViewSettings.Size = New System.Drawing.Size(88, 16)
		Me.lnkViewSettings.TabIndex = 0
		Me.lnkViewSettings.TabStop = True
		Me.lnkViewSettings.Text = "View Settings"
		'
		'pnlBottomBar
		'
		Me.pnlBottomBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
		Me.pnlBottomBar.BackgroundImage = My.Resources.Resources.TileBlue_8x8
		Me.pnlBottomBar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlBottomBar.Controls.Add(Me.lnkViewLog)
		Me.pnlBottomBar.Controls.Add(Me.lnkViewSettings)
		Me.pnlBottomBar.Controls.Add(Me.lnkBackupSettings)
		Me.pnlBottomBar.Controls.Add(Me.lnkAbout)
		Me.pnlBottomBar.Controls.Add(Me.cmdCancel)
		Me.pnlBottomBar.Controls.Add(Me.cmdSave)
		Me.pnlBottomBar.Controls.Add(Me.cmdApply)
		Me.pnlBottomBar.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.pnlBottomBar.Location = New System.Drawing.Point(0, 483)
		Me.pnlBottomBar.Name = "pnlBottomBar"
		Me.pnlBottomBar.Size = New System.Drawing.Size(778, 52)
		Me.pnlBottomBar.TabIndex = 99
		'
		'lnkViewLog
		'
		Me.lnkViewLog.ActiveLinkColor = System.Drawing.Color.Gold
		Me.lnkViewLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lnkViewLog.AutoSize = True
		Me.lnkViewLog.BackColor = System.Drawing.Color.Transparent
		Me.lnkViewLog.LinkColor = System.Drawing.Color.Gold
		Me.lnkViewLog.Location = New System.Drawing.Point(5, 3)
		Me.lnkViewLog.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
		Me.lnkViewLog.Name = "lnkViewLog"
		Me.lnkViewLog.Size = New System.Drawing.Size(63, 16)
		Me.lnkViewLog.TabIndex = 1
		Me.lnkViewLog.TabStop = True
		Me.lnkViewLog.Text = "View Log"
		'
		'lnkBackupSettings
		'
		Me.lnkBackupSettings.ActiveLinkColor = System.Drawing.Color.Gold
		Me.lnkBackupSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lnkBackupSettings.AutoSize = True
		Me.lnkBackupSettings.BackColor = System.Drawing.Color.Transparent
		Me.lnkBackupSettings.LinkColor = System.Drawing.Color.Gold
		Me.lnkBackupSettings.Location = New System.Drawing.Point(103, 26)
		Me.lnkBackupSettings.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
		Me.lnkBackupSettings.Name = "lnkBackupSettings"
		Me.lnkBackupSettings.Size = New System.Drawing.Size(105, 16)
		Me.lnkBackupSettings.TabIndex = 37
		Me.lnkBackupSettings.TabStop = True
		Me.lnkBackupSettings.Text = "Backup Settings"
		Me.lnkBackupSettings.Visible = False
		'
		'lnkAbout
		'
		Me.lnkAbout.ActiveLinkColor = System.Drawing.Color.Gold
		Me.lnkAbout.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lnkAbout.AutoSize = True
		Me.lnkAbout.BackColor = System.Drawing.Color.Transparent
		Me.lnkAbout.LinkColor = System.Drawing.Color.Gold
		Me.lnkAbout.Location = New System.Drawing.Point(103, 3)
		Me.lnkAbout.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
		Me.lnkAbout.Name = "lnkAbout"
		Me.lnkAbout.Size = New System.Drawing.Size(43, 16)
		Me.lnkAbout.TabIndex = 5
		Me.lnkAbout.TabStop = True
		Me.lnkAbout.Text = "About"
		Me.lnkAbout.Visible = False
		'
		'cmdCancel
		'
		Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdCancel.BackColor = System.Drawing.Color.DimGray
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.FlatAppearance.BorderSize = 2
		Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.cmdCancel.Location = New System.Drawing.Point(659, 10)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(103, 32)
		Me.cmdCancel.TabIndex = 4
		Me.cmdCancel.Text = "Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdSave
		'
		Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdSave.BackColor = System.Drawing.Color.DimGray
		Me.cmdSave.FlatAppearance.BorderSize = 2
		Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSave.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.cmdSave.Location = New System.Drawing.Point(550, 10)
		Me.cmdSave.Name = "cmdSave"
		Me.cmdSave.Size = New System.Drawing.Size(103, 32)
		Me.cmdSave.TabIndex = 3
		Me.cmdSave.Text = "Save"
		Me.cmdSave.UseVisualStyleBackColor = False
		'
		'cmdApply
		'
		Me.cmdApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdApply.BackColor = System.Drawing.Color.DimGray
		Me.cmdApply.FlatAppearance.BorderSize = 2
		Me.cmdApply.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdApply.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdApply.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.cmdApply.Location = New System.Drawing.Point(440, 10)
		Me.cmdApply.Name = "cmdApply"
		Me.cmdApply.Size = New System.Drawing.Size(103, 32)
		Me.cmdApply.TabIndex = 2
		Me.cmdApply.Text = "&Apply"
		Me.cmdApply.UseVisualStyleBackColor = False
		Me.cmdApply.Visible = False
		'
		'pnlDatabase
		'
		Me.pnlDatabase.AutoScroll = True
		Me.pnlDatabase.BackColor = System.Drawing.Color.Goldenrod
		Me.pnlDatabase.Controls.Add(Me.cmdSQLTest)
		Me.pnlDatabase.Controls.Add(Me.lblSQLResult)
		Me.pnlDatabase.Controls.Add(Me.txtSQLPassword)
		Me.pnlDatabase.Controls.Add(Me.txtSQLUser)
		Me.pnlDatabase.Controls.Add(Me.txtSQLDatabase)
		Me.pnlDatabase.Controls.Add(Me.txtSQLServer)
		Me.pnlDatabase.Controls.Add(Me.chkWinAuth)
		Me.pnlDatabase.Controls.Add(Me.lblSQLPassword)
		Me.pnlDatabase.Controls.Add(Me.lblSQLUser)
		Me.pnlDatabase.Controls.Add(Me.lblSQLDatabase)
		Me.pnlDatabase.Controls.Add(Me.lblSQLServer)
		Me.pnlDatabase.Location = New System.Drawing.Point(1500, 750)
		Me.pnlDatabase.Name = "pnlDatabase"
		Me.pnlDatabase.Padding = New System.Windows.Forms.Padding(8)
		Me.pnlDatabase.Size = New System.Drawing.Size(450, 200)
		Me.pnlDatabase.TabIndex = 3
		Me.pnlDatabase.Visible = False
		'
		'cmdSQLTest
		'
		Me.cmdSQLTest.BackColor = System.Drawing.Color.Gray
		Me.cmdSQLTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSQLTest.ForeColor = System.Drawing.Color.White
		Me.cmdSQLTest.Location = New System.Drawing.Point(88, 157)
		Me.cmdSQLTest.Name = "cmdSQLTest"
		Me.cmdSQLTest.Size = New System.Drawing.Size(143, 32)
		Me.cmdSQLTest.TabIndex = 9
		Me.cmdSQLTest.Text = "Test Connection"
		Me.cmdSQLTest.UseVisualStyleBackColor = False
		'
		'lblSQLResult
		'
		Me.lblSQLResult.AutoSize = True
		Me.lblSQLResult.BackColor = System.Drawing.Color.Transparent
		Me.lblSQLResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSQLResult.Location = New System.Drawing.Point(256, 163)
		Me.lblSQLResult.Name = "lblSQLResult"
		Me.lblSQLResult.Size = New System.Drawing.Size(0, 18)
		Me.lblSQLResult.TabIndex = 10
		'
		'txtSQLPassword
		'
		Me.txtSQLPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSQLPassword.BackColor = System.Drawing.Color.DimGray
		Me.txtSQLPassword.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.txtSQLPassword.Location = New System.Drawing.Point(88, 128)
		Me.txtSQLPassword.Name = "txtSQLPassword"
		Me.txtSQLPassword.Size = New System.Drawing.Size(351, 22)
		Me.txtSQLPassword.TabIndex = 8
		Me.txtSQLPassword.UseSystemPasswordChar = True
		'
		'txtSQLUser
		'
		Me.txtSQLUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSQLUser.BackColor = System.Drawing.Color.DimGray
		Me.txtSQLUser.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.txtSQLUser.Location = New System.Drawing.Point(88, 99)
		Me.txtSQLUser.Name = "txtSQLUser"
		Me.txtSQLUser.Size = New System.Drawing.Size(351, 22)
		Me.txtSQLUser.TabIndex = 6
		'
		'txtSQLDatabase
		'
		Me.txtSQLDatabase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSQLDatabase.BackColor = System.Drawing.Color.DimGray
		Me.txtSQLDatabase.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.txtSQLDatabase.Location = New System.Drawing.Point(88, 39)
		Me.txtSQLDatabase.Name = "txtSQLDatabase"
		Me.txtSQLDatabase.Size = New System.Drawing.Size(351, 22)
		Me.txtSQLDatabase.TabIndex = 3
		'
		'txtSQLServer
		'
		Me.txtSQLServer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSQLServer.BackColor = System.Drawing.Color.DimGray
		Me.txtSQLServer.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.txtSQLServer.Location = New System.Drawing.Point(88, 11)
		Me.txtSQLServer.Name = "txtSQLServer"
		Me.txtSQLServer.Size = New System.Drawing.Size(351, 22)
		Me.txtSQLServer.TabIndex = 1
		'
		'chkWinAuth
		'
		Me.chkWinAuth.AutoSize = True
		Me.chkWinAuth.BackColor = System.Drawing.Color.Transparent
		Me.chkWinAuth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkWinAuth.Location = New System.Drawing.Point(88, 70)
		Me.chkWinAuth.Name = "chkWinAuth"
		Me.chkWinAuth.Size = New System.Drawing.Size(168, 20)
		Me.chkWinAuth.TabIndex = 4
		Me.chkWinAuth.Text = "Windows Authentication"
		Me.chkWinAuth.UseVisualStyleBackColor = False
		'
		'lblSQLPassword
		'
		Me.lblSQLPassword.AutoSize = True
		Me.lblSQLPassword.BackColor = System.Drawing.Color.Transparent
		Me.lblSQLPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSQLPassword.Location = New System.Drawing.Point(11, 131)
		Me.lblSQLPassword.Name = "lblSQLPassword"
		Me.lblSQLPassword.Size = New System.Drawing.Size(71, 16)
		Me.lblSQLPassword.TabIndex = 7
		Me.lblSQLPassword.Text = "Password:"
		'
		'lblSQLUser
		'
		Me.lblSQLUser.AutoSize = True
		Me.lblSQLUser.BackColor = System.Drawing.Color.Transparent
		Me.lblSQLUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSQLUser.Location = New System.Drawing.Point(11, 102)
		Me.lblSQLUser.Name = "lblSQLUser"
		Me.lblSQLUser.Size = New System.Drawing.Size(40, 16)
		Me.lblSQLUser.TabIndex = 5
		Me.lblSQLUser.Text = "User:"
		'
		'lblSQLDatabase
		'
		Me.lblSQLDatabase.AutoSize = True
		Me.lblSQLDatabase.BackColor = System.Drawing.Color.Transparent
		Me.lblSQLDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSQLDatabase.Location = New System.Drawing.Point(11, 42)
		Me.lblSQLDatabase.Name = "lblSQLDatabase"
		Me.lblSQLDatabase.Size = New System.Drawing.Size(71, 16)
		Me.lblSQLDatabase.TabIndex = 2
		Me.lblSQLDatabase.Text = "Database:"
		'
		'lblSQLServer
		'
		Me.lblSQLServer.AutoSize = True
		Me.lblSQLServer.BackColor = System.Drawing.Color.Transparent
		Me.lblSQLServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSQLServer.Location = New System.Drawing.Point(11, 14)
		Me.lblSQLServer.Name = "lblSQLServer"
		Me.lblSQLServer.Size = New System.Drawing.Size(51, 16)
		Me.lblSQLServer.TabIndex = 0
		Me.lblSQLServer.Text = "Server:"
		'
		'pnlGeneral
		'
		Me.pnlGeneral.AutoScroll = True
		Me.pnlGeneral.BackColor = System.Drawing.Color.SaddleBrown
		Me.pnlGeneral.Location = New System.Drawing.Point(8, 88)
		Me.pnlGeneral.Name = "pnlGeneral"
		Me.pnlGeneral.Padding = New System.Windows.Forms.Padding(8)
		Me.pnlGeneral.Size = New System.Drawing.Size(762, 409)
		Me.pnlGeneral.TabIndex = 1
		'
		'chkMinimizeToTray
		'
		Me.chkMinimizeToTray.AutoSize = True
		Me.chkMinimizeToTray.BackColor = System.Drawing.Color.Transparent
		Me.chkMinimizeToTray.ForeColor = System.Drawing.Color.White
		Me.chkMinimizeToTray.Location = New System.Drawing.Point(8, 97)
		Me.chkMinimizeToTray.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
		Me.chkMinimizeToTray.Name = "chkMinimizeToTray"
		Me.chkMinimizeToTray.Size = New System.Drawing.Size(124, 20)
		Me.chkMinimizeToTray.TabIndex = 31
		Me.chkMinimizeToTray.Text = "Minimize to Tray"
		Me.chkMinimizeToTray.UseVisualStyleBackColor = False
		'
		'chkMinimizeOnClose
		'
		Me.chkMinimizeOnClose.AutoSize = True
		Me.chkMinimizeOnClose.BackColor = System.Drawing.Color.Transparent
		Me.chkMinimizeOnClose.ForeColor = System.Drawing.Color.White
		Me.chkMinimizeOnClose.Location = New System.Drawing.Point(8, 73)
		Me.chkMinimizeOnClose.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
		Me.chkMinimizeOnClose.Name = "chkMinimizeOnClose"
		Me.chkMinimizeOnClose.Size = New System.Drawing.Size(135, 20)
		Me.chkMinimizeOnClose.TabIndex = 30
		Me.chkMinimizeOnClose.Text = "Minimize on Close"
		Me.chkMinimizeOnClose.UseVisualStyleBackColor = False
		'
		'txtPinToLocation
		'
		Me.txtPinToLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtPinToLocation.BackColor = System.Drawing.Color.DimGray
		Me.txtPinToLocation.Enabled = False
		Me.txtPinToLocation.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.txtPinToLocation.Location = New System.Drawing.Point(155, 22)
		Me.txtPinToLocation.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
		Me.txtPinToLocation.Name = "txtPinToLocation"
		Me.txtPinToLocation.Size = New System.Drawing.Size(150, 22)
		Me.txtPinToLocation.TabIndex = 28
		Me.txtPinToLocation.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'cmdPinToLocation
		'
		Me.cmdPinToLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdPinToLocation.BackColor = System.Drawing.Color.DarkGray
		Me.cmdPinToLocation.Enabled = False
		Me.cmdPinToLocation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdPinToLocation.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.cmdPinToLocation.Image = My.Resources.Resources.frmOptions_cmdPinLocation_24x24
		Me.cmdPinToLocation.Location = New System.Drawing.Point(313, 20)
		Me.cmdPinToLocation.Name = "cmdPinToLocation"
		Me.cmdPinToLocation.Size = New System.Drawing.Size(28, 26)
		Me.cmdPinToLocation.TabIndex = 29
		Me.cmdPinToLocation.UseVisualStyleBackColor = False
		'
		'chkPinToLocation
		'
		Me.chkPinToLocation.AutoSize = True
		Me.chkPinToLocation.BackColor = System.Drawing.Color.Transparent
		Me.chkPinToLocation.ForeColor = System.Drawing.Color.White
		Me.chkPinToLocation.Location = New System.Drawing.Point(8, 24)
		Me.chkPinToLocation.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
		Me.chkPinToLocation.Name = "chkPinToLocation"
		Me.chkPinToLocation.Size = New System.Drawing.Size(137, 20)
		Me.chkPinToLocation.TabIndex = 27
		Me.chkPinToLocation.Text = "Pin to location (x,y)"
		Me.chkPinToLocation.UseVisualStyleBackColor = True
		'
		'pnlApplication
		'
		Me.pnlApplication.AutoScroll = True
		Me.pnlApplication.BackColor = System.Drawing.Color.DarkGoldenrod
		Me.pnlApplication.Controls.Add(Me.chkApplicationLogArchiveOnVersionChange)
		Me.pnlApplication.Controls.Add(Me.txtIdleTime)
		Me.pnlApplication.Controls.Add(Me.chkIdleShutdown)
		Me.pnlApplication.Controls.Add(Me.chkApplicationLogMerge)
		Me.pnlApplication.Controls.Add(Me.lstApplicationLogStyle)
		Me.pnlApplication.Controls.Add(Me.chkApplicationLog)
		Me.pnlApplication.Controls.Add(Me.pnlMainForm)
		Me.pnlApplication.Location = New System.Drawing.Point(1500, 950)
		Me.pnlApplication.Name = "pnlApplication"
		Me.pnlApplication.Padding = New System.Windows.Forms.Padding(8)
		Me.pnlApplication.Size = New System.Drawing.Size(367, 241)
		Me.pnlApplication.TabIndex = 2
		Me.pnlApplication.Visible = False
		'
		'chkApplicationLogArchiveOnVersionChange
		'
		Me.chkApplicationLogArchiveOnVersionChange.AutoSize = True
		Me.chkApplicationLogArchiveOnVersionChange.BackColor = System.Drawing.Color.Transparent
		Me.chkApplicationLogArchiveOnVersionChange.Location = New System.Drawing.Point(37, 215)
		Me.chkApplicationLogArchiveOnVersionChange.Name = "chkApplicationLogArchiveOnVersionChange"
		Me.chkApplicationLogArchiveOnVersionChange.Size = New System.Drawing.Size(196, 20)
		Me.chkApplicationLogArchiveOnVersionChange.TabIndex = 40
		Me.chkApplicationLogArchiveOnVersionChange.Text = "Archive Log when upgrading"
		Me.chkApplicationLogArchiveOnVersionChange.UseVisualStyleBackColor = False
		'
		'txtIdleTime
		'
		Me.txtIdleTime.BackColor = System.Drawing.Color.DimGray
		Me.txtIdleTime.Enabled = False
		Me.txtIdleTime.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.txtIdleTime.Location = New System.Drawing.Point(176, 9)
		Me.txtIdleTime.Name = "txtIdleTime"
		Me.txtIdleTime.Size = New System.Drawing.Size(33, 22)
		Me.txtIdleTime.TabIndex = 38
		Me.txtIdleTime.Text = "10"
		Me.txtIdleTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'chkIdleShutdown
		'
		Me.chkIdleShutdown.AutoSize = True
		Me.chkIdleShutdown.BackColor = System.Drawing.Color.Transparent
		Me.chkIdleShutdown.Enabled = False
		Me.chkIdleShutdown.Location = New System.Drawing.Point(19, 11)
		Me.chkIdleShutdown.Name = "chkIdleShutdown"
		Me.chkIdleShutdown.Size = New System.Drawing.Size(317, 20)
		Me.chkIdleShutdown.TabIndex = 39
		Me.chkIdleShutdown.Text = "Close Application after              minutes of inactivity"
		Me.chkIdleShutdown.UseVisualStyleBackColor = False
		'
		'chkApplicationLogMerge
		'
		Me.chkApplicationLogMerge.AutoSize = True
		Me.chkApplicationLogMerge.BackColor = System.Drawing.Color.Transparent
		Me.chkApplicationLogMerge.Location = New System.Drawing.Point(37, 194)
		Me.chkApplicationLogMerge.Name = "chkApplicationLogMerge"
		Me.chkApplicationLogMerge.Size = New System.Drawing.Size(227, 20)
		Me.chkApplicationLogMerge.TabIndex = 36
		Me.chkApplicationLogMerge.Text = "Merge Logging for all Assemblies"
		Me.chkApplicationLogMerge.UseVisualStyleBackColor = False
		'
		'lstApplicationLogStyle
		'
		Me.lstApplicationLogStyle.BackColor = System.Drawing.Color.DimGray
		Me.lstApplicationLogStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.lstApplicationLogStyle.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lstApplicationLogStyle.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.lstApplicationLogStyle.FormattingEnabled = True
		Me.lstApplicationLogStyle.Items.AddRange(New Object() {"HTML", "Compact", "Flat"})
		Me.lstApplicationLogStyle.Location = New System.Drawing.Point(171, 168)
		Me.lstApplicationLogStyle.Name = "lstApplicationLogStyle"
		Me.lstApplicationLogStyle.Size = New System.Drawing.Size(189, 24)
		Me.lstApplicationLogStyle.TabIndex = 35
		'
		'chkApplicationLog
		'
		Me.chkApplicationLog.AutoSize = True
		Me.chkApplicationLog.BackColor = System.Drawing.Color.Transparent
		Me.chkApplicationLog.Location = New System.Drawing.Point(19, 170)
		Me.chkApplicationLog.Name = "chkApplicationLog"
		Me.chkApplicationLog.Size = New System.Drawing.Size(146, 20)
		Me.chkApplicationLog.TabIndex = 34
		Me.chkApplicationLog.Text = "Application Logging"
		Me.chkApplicationLog.UseVisualStyleBackColor = False
		'
		'pnlMainForm
		'
		Me.pnlMainForm.BackColor = System.Drawing.Color.Transparent
		Me.pnlMainForm.Controls.Add(Me.chkPinToLocation)
		Me.pnlMainForm.Controls.Add(Me.chkLockWindowOpen)
		Me.pnlMainForm.Controls.Add(Me.txtPinToLocation)
		Me.pnlMainForm.Controls.Add(Me.chkMinimizeToTray)
		Me.pnlMainForm.Controls.Add(Me.cmdPinToLocation)
		Me.pnlMainForm.Controls.Add(Me.chkMinimizeOnClose)
		Me.pnlMainForm.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.pnlMainForm.Location = New System.Drawing.Point(11, 37)
		Me.pnlMainForm.Name = "pnlMainForm"
		Me.pnlMainForm.Size = New System.Drawing.Size(349, 127)
		Me.pnlMainForm.TabIndex = 33
		Me.pnlMainForm.TabStop = False
		Me.pnlMainForm.Text = "Main Window Properties"
		'
		'chkLockWindowOpen
		'
		Me.chkLockWindowOpen.AutoSize = True
		Me.chkLockWindowOpen.BackColor = System.Drawing.Color.Transparent
		Me.chkLockWindowOpen.ForeColor = System.Drawing.Color.White
		Me.chkLockWindowOpen.Location = New System.Drawing.Point(8, 48)
		Me.chkLockWindowOpen.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
		Me.chkLockWindowOpen.Name = "chkLockWindowOpen"
		Me.chkLockWindowOpen.Size = New System.Drawing.Size(143, 20)
		Me.chkLockWindowOpen.TabIndex = 32
		Me.chkLockWindowOpen.Text = "Lock Window Open"
		Me.chkLockWindowOpen.UseVisualStyleBackColor = False
		'
		'pnlDebug
		'
		Me.pnlDebug.AutoScroll = True
		Me.pnlDebug.BackColor = System.Drawing.Color.SteelBlue
		Me.pnlDebug.Controls.Add(Me.chkShowLVColumnWidths)
		Me.pnlDebug.Controls.Add(Me.chkShowObjectIDs)
		Me.pnlDebug.Location = New System.Drawing.Point(8, 503)
		Me.pnlDebug.Name = "pnlDebug"
		Me.pnlDebug.Size = New System.Drawing.Size(762, 171)
		Me.pnlDebug.TabIndex = 100
		Me.pnlDebug.Visible = False
		'
		'chkShowLVColumnWidths
		'
		Me.chkShowLVColumnWidths.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.chkShowLVColumnWidths.AutoSize = True
		Me.chkShowLVColumnWidths.BackColor = System.Drawing.Color.Transparent
		Me.chkShowLVColumnWidths.Location = New System.Drawing.Point(11, 128)
		Me.chkShowLVColumnWidths.Name = "chkShowLVColumnWidths"
		Me.chkShowLVColumnWidths.Size = New System.Drawing.Size(202, 20)
		Me.chkShowLVColumnWidths.TabIndex = 15
		Me.chkShowLVColumnWidths.Text = "Show Listview Column Widths"
		Me.chkShowLVColumnWidths.UseVisualStyleBackColor = False
		'
		'chkShowObjectIDs
		'
		Me.chkShowObjectIDs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.chkShowObjectIDs.AutoSize = True
		Me.chkShowObjectIDs.BackColor = System.Drawing.Color.Transparent
		Me.chkShowObjectIDs.Location = New System.Drawing.Point(11, 148)
		Me.chkShowObjectIDs.Name = "chkShowObjectIDs"
		Me.chkShowObjectIDs.Size = New System.Drawing.Size(177, 20)
		Me.chkShowObjectIDs.TabIndex = 14
		Me.chkShowObjectIDs.Text = "Show ListView Object IDs"
		Me.chkShowObjectIDs.UseVisualStyleBackColor = False
		'
		'frmOptionsBase
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.Black
		Me.BackgroundImage = My.Resources.Resources.TileGray_7x7
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(778, 535)
		Me.Controls.Add(Me.pnlGeneral)
		Me.Controls.Add(Me.pnlDebug)
		Me.Controls.Add(Me.pnlApplication)
		Me.Controls.Add(Me.pnlDatabase)
		Me.Controls.Add(Me.pnlHeader)
		Me.Controls.Add(Me.pnlBottomBar)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
		Me.MaximumSize = New System.Drawing.Size(1973, 2000)
		Me.MinimumSize = New System.Drawing.Size(794, 574)
		Me.Name = "frmOptionsBase"
		Me.Opacity = 0.999R
		Me.Text = "frmOptions"
		Me.pnlHeader.ResumeLayout(False)
		CType(Me.imgToolbar9, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgToolbar8, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgToolbar7, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgToolbar6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgToolbar5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgToolbar4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgToolbar3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgToolbar2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgToolbar1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgToolbar0, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlBottomBar.ResumeLayout(False)
		Me.pnlBottomBar.PerformLayout()
		Me.pnlDatabase.ResumeLayout(False)
		Me.pnlDatabase.PerformLayout()
		Me.pnlApplication.ResumeLayout(False)
		Me.pnlApplication.PerformLayout()
		Me.pnlMainForm.ResumeLayout(False)
		Me.pnlMainForm.PerformLayout()
		Me.pnlDebug.ResumeLayout(False)
		Me.pnlDebug.PerformLayout()
		Me.ResumeLayout(False)

	End Sub

	Public WithEvents pnlDatabase As Normeto.Controls.Panel
	Private WithEvents lblSQLPassword As System.Windows.Forms.Label
	Private WithEvents lblSQLUser As System.Windows.Forms.Label
	Private WithEvents lblSQLDatabase As System.Windows.Forms.Label
	Private WithEvents lblSQLServer As System.Windows.Forms.Label
	Public WithEvents pnlGeneral As Normeto.Controls.Panel
	Public WithEvents pnlApplication As Normeto.Controls.Panel
	Public WithEvents pnlDebug As Normeto.Controls.Panel
	Protected WithEvents pnlBottomBar As Normeto.Controls.Panel
	Protected WithEvents pnlHeader As Normeto.Controls.Panel
	Protected WithEvents imgToolbar0 As System.Windows.Forms.PictureBox
	Protected WithEvents imgToolbar1 As System.Windows.Forms.PictureBox
	Protected WithEvents imgToolbar2 As System.Windows.Forms.PictureBox
	Protected WithEvents imgToolbar3 As System.Windows.Forms.PictureBox
	Protected WithEvents lblToolbar0 As System.Windows.Forms.Label
	Protected WithEvents lblToolbar1 As System.Windows.Forms.Label
	Protected WithEvents lblToolbar2 As System.Windows.Forms.Label
	Protected WithEvents lblToolbar3 As System.Windows.Forms.Label
	Protected WithEvents imgToolbar4 As System.Windows.Forms.PictureBox
	Protected WithEvents imgToolbar5 As System.Windows.Forms.PictureBox
	Protected WithEvents imgToolbar6 As System.Windows.Forms.PictureBox
	Protected WithEvents imgToolbar7 As System.Windows.Forms.PictureBox
	Protected WithEvents imgToolbar8 As System.Windows.Forms.PictureBox
	Protected WithEvents imgToolbar9 As System.Windows.Forms.PictureBox
	Protected WithEvents cmdApply As System.Windows.Forms.Button
	Protected WithEvents lblToolbar4 As System.Windows.Forms.Label
	Protected WithEvents lblToolbar5 As System.Windows.Forms.Label
	Protected WithEvents lblToolbar6 As System.Windows.Forms.Label
	Protected WithEvents lblToolbar7 As System.Windows.Forms.Label
	Protected WithEvents lblToolbar8 As System.Windows.Forms.Label
	Protected WithEvents lblToolbar9 As System.Windows.Forms.Label
	Protected WithEvents lnkViewSettings As System.Windows.Forms.LinkLabel
	Protected WithEvents cmdSave As System.Windows.Forms.Button
	Protected WithEvents lnkViewLog As System.Windows.Forms.LinkLabel
	Protected WithEvents cmdCancel As System.Windows.Forms.Button
	Protected WithEvents lnkAbout As System.Windows.Forms.LinkLabel
	Public WithEvents chkMinimizeToTray As System.Windows.Forms.CheckBox
	Public WithEvents chkMinimizeOnClose As System.Windows.Forms.CheckBox
	Public WithEvents txtPinToLocation As System.Windows.Forms.TextBox
	Public WithEvents cmdPinToLocation As System.Windows.Forms.Button
	Public WithEvents chkPinToLocation As System.Windows.Forms.CheckBox
	Public WithEvents chkLockWindowOpen As System.Windows.Forms.CheckBox
	Public WithEvents lstApplicationLogStyle As System.Windows.Forms.ComboBox
	Public WithEvents chkApplicationLog As System.Windows.Forms.CheckBox
	Private WithEvents cmdSQLTest As System.Windows.Forms.Button
	Private WithEvents pnlMainForm As System.Windows.Forms.GroupBox
	Private WithEvents lblSQLResult As System.Windows.Forms.Label
	Public WithEvents chkApplicationLogMerge As System.Windows.Forms.CheckBox
	Public WithEvents chkShowLVColumnWidths As System.Windows.Forms.CheckBox
	Public WithEvents chkShowObjectIDs As System.Windows.Forms.CheckBox
	Public WithEvents txtSQLPassword As System.Windows.Forms.TextBox
	Public WithEvents txtSQLUser As System.Windows.Forms.TextBox
	Public WithEvents txtSQLDatabase As System.Windows.Forms.TextBox
	Public WithEvents txtSQLServer As System.Windows.Forms.TextBox
	Public WithEvents chkWinAuth As System.Windows.Forms.CheckBox
	Protected WithEvents lnkBackupSettings As System.Windows.Forms.LinkLabel
	Public WithEvents txtIdleTime As System.Windows.Forms.TextBox
	Public WithEvents chkIdleShutdown As System.Windows.Forms.CheckBox
	Public WithEvents chkApplicationLogArchiveOnVersionChange As System.Windows.Forms.CheckBox
End Class
End Namespace
