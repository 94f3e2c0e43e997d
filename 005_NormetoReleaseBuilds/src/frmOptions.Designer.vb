Option Infer Off
Option Strict On
Option Explicit On
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmOptions
    Inherits Normeto.[Inherits].Forms.frmOptionsBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.lblIDEBlankDebugPanel = New System.Windows.Forms.Label()
        Me.lvExcluded = New Normeto.Controls.ListView()
        Me.chkArchiveCode = New System.Windows.Forms.CheckBox()
        Me.pnlExclusions = New Normeto.Controls.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblDevEnvExe = New System.Windows.Forms.Label()
        Me.txtDevEnvExe = New System.Windows.Forms.TextBox()
        Me.txtZipExe = New System.Windows.Forms.TextBox()
        Me.lblZipExe = New System.Windows.Forms.Label()
        Me.cmd7ZipBrowse = New System.Windows.Forms.Button()
        Me.cmdDevEnvBrowse = New System.Windows.Forms.Button()
        Me.chkArchiveCodeDep = New System.Windows.Forms.CheckBox()
        Me.chkDisableInstallers = New System.Windows.Forms.CheckBox()
        Me.cmdSolutionPathsBrowse = New System.Windows.Forms.Button()
        Me.txtSolutionPaths = New System.Windows.Forms.TextBox()
        Me.lblSolutionPaths = New System.Windows.Forms.Label()
        Me.pnlInstallers = New Normeto.Controls.Panel()
        Me.lblInstallers = New System.Windows.Forms.Label()
        Me.lvInstallers = New Normeto.Controls.ListView()
        Me.pnlToolbarButtons = New Normeto.Controls.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.imgToolbarRight = New System.Windows.Forms.PictureBox()
        Me.imgToolbarBuildSelectedInstaller = New System.Windows.Forms.PictureBox()
        Me.imgToolbarBuildSelected = New System.Windows.Forms.PictureBox()
        Me.imgToolbarSep2 = New System.Windows.Forms.PictureBox()
        Me.imgToolbarBuildOutOfDateInstaller = New System.Windows.Forms.PictureBox()
        Me.imgToolbarBuildOutOfDate = New System.Windows.Forms.PictureBox()
        Me.imgToolbarSep1 = New System.Windows.Forms.PictureBox()
        Me.imgToolbarBuildAllInstaller = New System.Windows.Forms.PictureBox()
        Me.imgToolbarBuildAll = New System.Windows.Forms.PictureBox()
        Me.imgToolbarLeft = New System.Windows.Forms.PictureBox()
        Me.pnlExcludedFolders = New Normeto.Controls.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lvExcludedFolders = New Normeto.Controls.ListView()
        Me.chkCenterVersion = New System.Windows.Forms.CheckBox()
        Me.pnlPortable = New Normeto.Controls.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lvPortables = New Normeto.Controls.ListView()
        Me.chkDisablePortables = New System.Windows.Forms.CheckBox()
        Me.pnlUploads = New Normeto.Controls.Panel()
        Me.chkUploadPortables = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lvUploads = New Normeto.Controls.ListView()
        Me.chkDisableUploads = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.pnlDatabase.SuspendLayout()
        Me.pnlGeneral.SuspendLayout()
        Me.pnlApplication.SuspendLayout()
        Me.pnlDebug.SuspendLayout()
        Me.pnlBottomBar.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        CType(Me.imgToolbar0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbar3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbar4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbar5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbar6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbar7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbar8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbar9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlExclusions.SuspendLayout()
        Me.pnlInstallers.SuspendLayout()
        Me.pnlToolbarButtons.SuspendLayout()
        CType(Me.imgToolbarRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbarBuildSelectedInstaller, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbarBuildSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbarSep2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbarBuildOutOfDateInstaller, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbarBuildOutOfDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbarSep1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbarBuildAllInstaller, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbarBuildAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgToolbarLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlExcludedFolders.SuspendLayout()
        Me.pnlPortable.SuspendLayout()
        Me.pnlUploads.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlGeneral
        '
        Me.pnlGeneral.BackColor = System.Drawing.Color.Black
        Me.pnlGeneral.Controls.Add(Me.Label6)
        Me.pnlGeneral.Controls.Add(Me.chkCenterVersion)
        Me.pnlGeneral.Controls.Add(Me.cmdSolutionPathsBrowse)
        Me.pnlGeneral.Controls.Add(Me.txtSolutionPaths)
        Me.pnlGeneral.Controls.Add(Me.lblSolutionPaths)
        Me.pnlGeneral.Controls.Add(Me.chkArchiveCodeDep)
        Me.pnlGeneral.Controls.Add(Me.cmdDevEnvBrowse)
        Me.pnlGeneral.Controls.Add(Me.cmd7ZipBrowse)
        Me.pnlGeneral.Controls.Add(Me.txtZipExe)
        Me.pnlGeneral.Controls.Add(Me.lblZipExe)
        Me.pnlGeneral.Controls.Add(Me.txtDevEnvExe)
        Me.pnlGeneral.Controls.Add(Me.lblDevEnvExe)
        Me.pnlGeneral.Controls.Add(Me.chkArchiveCode)
        Me.pnlGeneral.Size = New System.Drawing.Size(470, 317)
        '
        'pnlDebug
        '
        Me.pnlDebug.Controls.Add(Me.lblIDEBlankDebugPanel)
        Me.pnlDebug.Location = New System.Drawing.Point(8, 411)
        Me.pnlDebug.Size = New System.Drawing.Size(470, 124)
        Me.pnlDebug.Controls.SetChildIndex(Me.lblIDEBlankDebugPanel, 0)
        Me.pnlDebug.Controls.SetChildIndex(Me.chkShowObjectIDs, 0)
        Me.pnlDebug.Controls.SetChildIndex(Me.chkShowLVColumnWidths, 0)
        '
        'pnlBottomBar
        '
        Me.pnlBottomBar.Location = New System.Drawing.Point(0, 680)
        Me.pnlBottomBar.Size = New System.Drawing.Size(784, 52)
        '
        'pnlHeader
        '
        Me.pnlHeader.Size = New System.Drawing.Size(784, 81)
        '
        'imgToolbar0
        '
        Me.imgToolbar0.BackColor = System.Drawing.Color.LightSteelBlue
        '
        'imgToolbar1
        '
        Me.imgToolbar1.BackColor = System.Drawing.Color.Transparent
        '
        'imgToolbar2
        '
        Me.imgToolbar2.BackColor = System.Drawing.Color.Transparent
        '
        'imgToolbar3
        '
        Me.imgToolbar3.BackColor = System.Drawing.Color.Transparent
        '
        'lblToolbar0
        '
        Me.lblToolbar0.BackColor = System.Drawing.Color.LightSteelBlue
        '
        'lblToolbar1
        '
        Me.lblToolbar1.BackColor = System.Drawing.Color.Transparent
        '
        'lblToolbar2
        '
        Me.lblToolbar2.BackColor = System.Drawing.Color.Transparent
        '
        'lblToolbar3
        '
        Me.lblToolbar3.BackColor = System.Drawing.Color.Transparent
        '
        'imgToolbar4
        '
        Me.imgToolbar4.BackColor = System.Drawing.Color.Transparent
        '
        'imgToolbar5
        '
        Me.imgToolbar5.BackColor = System.Drawing.Color.Transparent
        '
        'imgToolbar6
        '
        Me.imgToolbar6.BackColor = System.Drawing.Color.Transparent
        '
        'imgToolbar7
        '
        Me.imgToolbar7.BackColor = System.Drawing.Color.Transparent
        '
        'imgToolbar8
        '
        Me.imgToolbar8.BackColor = System.Drawing.Color.Transparent
        '
        'imgToolbar9
        '
        Me.imgToolbar9.BackColor = System.Drawing.Color.Transparent
        '
        'cmdApply
        '
        Me.cmdApply.FlatAppearance.BorderSize = 2
        Me.cmdApply.Location = New System.Drawing.Point(17305, 9)
        '
        'lblToolbar4
        '
        Me.lblToolbar4.BackColor = System.Drawing.Color.Transparent
        '
        'lblToolbar5
        '
        Me.lblToolbar5.BackColor = System.Drawing.Color.Transparent
        '
        'lblToolbar6
        '
        Me.lblToolbar6.BackColor = System.Drawing.Color.Transparent
        '
        'lblToolbar7
        '
        Me.lblToolbar7.BackColor = System.Drawing.Color.Transparent
        '
        'lblToolbar8
        '
        Me.lblToolbar8.BackColor = System.Drawing.Color.Transparent
        '
        'lblToolbar9
        '
        Me.lblToolbar9.BackColor = System.Drawing.Color.Transparent
        '
        'cmdSave
        '
        Me.cmdSave.FlatAppearance.BorderSize = 2
        Me.cmdSave.Location = New System.Drawing.Point(17411, 9)
        '
        'cmdCancel
        '
        Me.cmdCancel.FlatAppearance.BorderSize = 2
        Me.cmdCancel.Location = New System.Drawing.Point(17517, 9)
        '
        'lstApplicationLogStyle
        '
        Me.lstApplicationLogStyle.Size = New System.Drawing.Size(189, 24)
        '
        'chkShowLVColumnWidths
        '
        Me.chkShowLVColumnWidths.Location = New System.Drawing.Point(11, 81)
        '
        'chkShowObjectIDs
        '
        Me.chkShowObjectIDs.Location = New System.Drawing.Point(11, 101)
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(52, 42)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(95, 20)
        Me.CheckBox2.TabIndex = 0
        Me.CheckBox2.Text = "CheckBox2"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'lblIDEBlankDebugPanel
        '
        Me.lblIDEBlankDebugPanel.AutoSize = True
        Me.lblIDEBlankDebugPanel.BackColor = System.Drawing.Color.Transparent
        Me.lblIDEBlankDebugPanel.Location = New System.Drawing.Point(50, 50)
        Me.lblIDEBlankDebugPanel.Name = "lblIDEBlankDebugPanel"
        Me.lblIDEBlankDebugPanel.Size = New System.Drawing.Size(203, 16)
        Me.lblIDEBlankDebugPanel.TabIndex = 3
        Me.lblIDEBlankDebugPanel.Text = "pnlDebug: No Controls Assigned"
        '
        'lvExcluded
        '
        Me.lvExcluded.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvExcluded.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lvExcluded.BackgroundImage = CType(resources.GetObject("lvExcluded.BackgroundImage"), System.Drawing.Image)
        Me.lvExcluded.BackgroundImageTiled = True
        Me.lvExcluded.CheckBoxes = True
        Me.lvExcluded.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvExcluded.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvExcluded.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvExcluded.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvExcluded.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvExcluded.FullRowSelect = True
        Me.lvExcluded.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvExcluded.HideSelection = False
        Me.lvExcluded.Location = New System.Drawing.Point(8, 27)
        Me.lvExcluded.Name = "lvExcluded"
        Me.lvExcluded.OwnerDraw = True
        Me.lvExcluded.SetItemFocusOnly = False
        Me.lvExcluded.ShowColumnWidths = False
        Me.lvExcluded.ShowGroups = False
        Me.lvExcluded.ShowItemToolTips = True
        Me.lvExcluded.Size = New System.Drawing.Size(275, 23)
        Me.lvExcluded.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvExcluded.TabIndex = 0
        Me.lvExcluded.UseCompatibleStateImageBehavior = False
        Me.lvExcluded.View = System.Windows.Forms.View.List
        '
        'chkArchiveCode
        '
        Me.chkArchiveCode.AutoSize = True
        Me.chkArchiveCode.BackColor = System.Drawing.Color.Transparent
        Me.chkArchiveCode.Location = New System.Drawing.Point(11, 40)
        Me.chkArchiveCode.Name = "chkArchiveCode"
        Me.chkArchiveCode.Size = New System.Drawing.Size(245, 20)
        Me.chkArchiveCode.TabIndex = 5
        Me.chkArchiveCode.Text = "Archive Solution source files on Build"
        Me.chkArchiveCode.UseVisualStyleBackColor = False
        '
        'pnlExclusions
        '
        Me.pnlExclusions.BackColor = System.Drawing.Color.Peru
        Me.pnlExclusions.Controls.Add(Me.Label2)
        Me.pnlExclusions.Controls.Add(Me.lvExcluded)
        Me.pnlExclusions.Location = New System.Drawing.Point(484, 88)
        Me.pnlExclusions.Name = "pnlExclusions"
        Me.pnlExclusions.Padding = New System.Windows.Forms.Padding(8)
        Me.pnlExclusions.Size = New System.Drawing.Size(291, 58)
        Me.pnlExclusions.TabIndex = 101
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(9, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(153, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Exclude these Solutions:"
        '
        'lblDevEnvExe
        '
        Me.lblDevEnvExe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDevEnvExe.AutoSize = True
        Me.lblDevEnvExe.BackColor = System.Drawing.Color.Transparent
        Me.lblDevEnvExe.Location = New System.Drawing.Point(8, 252)
        Me.lblDevEnvExe.Name = "lblDevEnvExe"
        Me.lblDevEnvExe.Size = New System.Drawing.Size(84, 16)
        Me.lblDevEnvExe.TabIndex = 6
        Me.lblDevEnvExe.Text = "DevEnv.exe:"
        '
        'txtDevEnvExe
        '
        Me.txtDevEnvExe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDevEnvExe.BackColor = System.Drawing.Color.DimGray
        Me.txtDevEnvExe.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtDevEnvExe.Location = New System.Drawing.Point(110, 249)
        Me.txtDevEnvExe.Name = "txtDevEnvExe"
        Me.txtDevEnvExe.Size = New System.Drawing.Size(311, 22)
        Me.txtDevEnvExe.TabIndex = 7
        '
        'txtZipExe
        '
        Me.txtZipExe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtZipExe.BackColor = System.Drawing.Color.DimGray
        Me.txtZipExe.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtZipExe.Location = New System.Drawing.Point(110, 284)
        Me.txtZipExe.Name = "txtZipExe"
        Me.txtZipExe.Size = New System.Drawing.Size(311, 22)
        Me.txtZipExe.TabIndex = 9
        '
        'lblZipExe
        '
        Me.lblZipExe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblZipExe.AutoSize = True
        Me.lblZipExe.BackColor = System.Drawing.Color.Transparent
        Me.lblZipExe.Location = New System.Drawing.Point(8, 287)
        Me.lblZipExe.Name = "lblZipExe"
        Me.lblZipExe.Size = New System.Drawing.Size(66, 16)
        Me.lblZipExe.TabIndex = 8
        Me.lblZipExe.Text = "7-Zip exe:"
        '
        'cmd7ZipBrowse
        '
        Me.cmd7ZipBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd7ZipBrowse.BackColor = System.Drawing.Color.DarkGray
        Me.cmd7ZipBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd7ZipBrowse.ForeColor = System.Drawing.Color.White
        Me.cmd7ZipBrowse.Image = CType(resources.GetObject("cmd7ZipBrowse.Image"), System.Drawing.Image)
        Me.cmd7ZipBrowse.Location = New System.Drawing.Point(429, 283)
        Me.cmd7ZipBrowse.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.cmd7ZipBrowse.Name = "cmd7ZipBrowse"
        Me.cmd7ZipBrowse.Size = New System.Drawing.Size(28, 24)
        Me.cmd7ZipBrowse.TabIndex = 10
        Me.cmd7ZipBrowse.Text = "..."
        Me.cmd7ZipBrowse.UseVisualStyleBackColor = False
        '
        'cmdDevEnvBrowse
        '
        Me.cmdDevEnvBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDevEnvBrowse.BackColor = System.Drawing.Color.DarkGray
        Me.cmdDevEnvBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDevEnvBrowse.ForeColor = System.Drawing.Color.White
        Me.cmdDevEnvBrowse.Image = CType(resources.GetObject("cmdDevEnvBrowse.Image"), System.Drawing.Image)
        Me.cmdDevEnvBrowse.Location = New System.Drawing.Point(429, 248)
        Me.cmdDevEnvBrowse.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.cmdDevEnvBrowse.Name = "cmdDevEnvBrowse"
        Me.cmdDevEnvBrowse.Size = New System.Drawing.Size(28, 24)
        Me.cmdDevEnvBrowse.TabIndex = 11
        Me.cmdDevEnvBrowse.Text = "..."
        Me.cmdDevEnvBrowse.UseVisualStyleBackColor = False
        '
        'chkArchiveCodeDep
        '
        Me.chkArchiveCodeDep.AutoSize = True
        Me.chkArchiveCodeDep.BackColor = System.Drawing.Color.Transparent
        Me.chkArchiveCodeDep.Location = New System.Drawing.Point(11, 66)
        Me.chkArchiveCodeDep.Name = "chkArchiveCodeDep"
        Me.chkArchiveCodeDep.Size = New System.Drawing.Size(307, 20)
        Me.chkArchiveCodeDep.TabIndex = 12
        Me.chkArchiveCodeDep.Text = "Archive dependent Project source files on Build"
        Me.chkArchiveCodeDep.UseVisualStyleBackColor = False
        '
        'chkDisableInstallers
        '
        Me.chkDisableInstallers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkDisableInstallers.AutoSize = True
        Me.chkDisableInstallers.BackColor = System.Drawing.Color.Transparent
        Me.chkDisableInstallers.Location = New System.Drawing.Point(11, 64)
        Me.chkDisableInstallers.Name = "chkDisableInstallers"
        Me.chkDisableInstallers.Size = New System.Drawing.Size(147, 20)
        Me.chkDisableInstallers.TabIndex = 14
        Me.chkDisableInstallers.Text = "Disable all Installers"
        Me.chkDisableInstallers.UseVisualStyleBackColor = False
        '
        'cmdSolutionPathsBrowse
        '
        Me.cmdSolutionPathsBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSolutionPathsBrowse.BackColor = System.Drawing.Color.DarkGray
        Me.cmdSolutionPathsBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSolutionPathsBrowse.ForeColor = System.Drawing.Color.White
        Me.cmdSolutionPathsBrowse.Image = CType(resources.GetObject("cmdSolutionPathsBrowse.Image"), System.Drawing.Image)
        Me.cmdSolutionPathsBrowse.Location = New System.Drawing.Point(429, 213)
        Me.cmdSolutionPathsBrowse.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.cmdSolutionPathsBrowse.Name = "cmdSolutionPathsBrowse"
        Me.cmdSolutionPathsBrowse.Size = New System.Drawing.Size(28, 24)
        Me.cmdSolutionPathsBrowse.TabIndex = 17
        Me.cmdSolutionPathsBrowse.Text = "..."
        Me.cmdSolutionPathsBrowse.UseVisualStyleBackColor = False
        '
        'txtSolutionPaths
        '
        Me.txtSolutionPaths.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSolutionPaths.BackColor = System.Drawing.Color.DimGray
        Me.txtSolutionPaths.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtSolutionPaths.Location = New System.Drawing.Point(110, 214)
        Me.txtSolutionPaths.Name = "txtSolutionPaths"
        Me.txtSolutionPaths.Size = New System.Drawing.Size(311, 22)
        Me.txtSolutionPaths.TabIndex = 16
        '
        'lblSolutionPaths
        '
        Me.lblSolutionPaths.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSolutionPaths.AutoSize = True
        Me.lblSolutionPaths.BackColor = System.Drawing.Color.Transparent
        Me.lblSolutionPaths.Location = New System.Drawing.Point(8, 217)
        Me.lblSolutionPaths.Name = "lblSolutionPaths"
        Me.lblSolutionPaths.Size = New System.Drawing.Size(96, 16)
        Me.lblSolutionPaths.TabIndex = 15
        Me.lblSolutionPaths.Text = "Solution Paths:"
        '
        'pnlInstallers
        '
        Me.pnlInstallers.BackColor = System.Drawing.Color.CornflowerBlue
        Me.pnlInstallers.Controls.Add(Me.lblInstallers)
        Me.pnlInstallers.Controls.Add(Me.lvInstallers)
        Me.pnlInstallers.Controls.Add(Me.chkDisableInstallers)
        Me.pnlInstallers.Location = New System.Drawing.Point(484, 249)
        Me.pnlInstallers.Name = "pnlInstallers"
        Me.pnlInstallers.Padding = New System.Windows.Forms.Padding(8)
        Me.pnlInstallers.Size = New System.Drawing.Size(291, 91)
        Me.pnlInstallers.TabIndex = 102
        '
        'lblInstallers
        '
        Me.lblInstallers.AutoSize = True
        Me.lblInstallers.BackColor = System.Drawing.Color.Transparent
        Me.lblInstallers.Location = New System.Drawing.Point(11, 8)
        Me.lblInstallers.Name = "lblInstallers"
        Me.lblInstallers.Size = New System.Drawing.Size(250, 16)
        Me.lblInstallers.TabIndex = 2
        Me.lblInstallers.Text = "Always run these Installers after the Build:"
        '
        'lvInstallers
        '
        Me.lvInstallers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvInstallers.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lvInstallers.BackgroundImage = CType(resources.GetObject("lvInstallers.BackgroundImage"), System.Drawing.Image)
        Me.lvInstallers.BackgroundImageTiled = True
        Me.lvInstallers.CheckBoxes = True
        Me.lvInstallers.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvInstallers.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvInstallers.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvInstallers.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvInstallers.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvInstallers.FullRowSelect = True
        Me.lvInstallers.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvInstallers.HideSelection = False
        Me.lvInstallers.Location = New System.Drawing.Point(8, 30)
        Me.lvInstallers.Name = "lvInstallers"
        Me.lvInstallers.OwnerDraw = True
        Me.lvInstallers.SetItemFocusOnly = False
        Me.lvInstallers.ShowColumnWidths = False
        Me.lvInstallers.ShowGroups = False
        Me.lvInstallers.ShowItemToolTips = True
        Me.lvInstallers.Size = New System.Drawing.Size(275, 30)
        Me.lvInstallers.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvInstallers.TabIndex = 0
        Me.lvInstallers.UseCompatibleStateImageBehavior = False
        Me.lvInstallers.View = System.Windows.Forms.View.Details
        '
        'pnlToolbarButtons
        '
        Me.pnlToolbarButtons.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlToolbarButtons.Controls.Add(Me.Label5)
        Me.pnlToolbarButtons.Controls.Add(Me.imgToolbarRight)
        Me.pnlToolbarButtons.Controls.Add(Me.imgToolbarBuildSelectedInstaller)
        Me.pnlToolbarButtons.Controls.Add(Me.imgToolbarBuildSelected)
        Me.pnlToolbarButtons.Controls.Add(Me.imgToolbarSep2)
        Me.pnlToolbarButtons.Controls.Add(Me.imgToolbarBuildOutOfDateInstaller)
        Me.pnlToolbarButtons.Controls.Add(Me.imgToolbarBuildOutOfDate)
        Me.pnlToolbarButtons.Controls.Add(Me.imgToolbarSep1)
        Me.pnlToolbarButtons.Controls.Add(Me.imgToolbarBuildAllInstaller)
        Me.pnlToolbarButtons.Controls.Add(Me.imgToolbarBuildAll)
        Me.pnlToolbarButtons.Controls.Add(Me.imgToolbarLeft)
        Me.pnlToolbarButtons.Location = New System.Drawing.Point(8, 549)
        Me.pnlToolbarButtons.Name = "pnlToolbarButtons"
        Me.pnlToolbarButtons.Size = New System.Drawing.Size(592, 122)
        Me.pnlToolbarButtons.TabIndex = 103
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(11, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(239, 16)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Select which Toolbar Icons will display."
        '
        'imgToolbarRight
        '
        Me.imgToolbarRight.BackColor = System.Drawing.Color.Transparent
        Me.imgToolbarRight.Image = My.Resources.Resources.Toolbar_Right_237x56
        Me.imgToolbarRight.Location = New System.Drawing.Point(340, 43)
        Me.imgToolbarRight.Name = "imgToolbarRight"
        Me.imgToolbarRight.Size = New System.Drawing.Size(237, 56)
        Me.imgToolbarRight.TabIndex = 9
        Me.imgToolbarRight.TabStop = False
        '
        'imgToolbarBuildSelectedInstaller
        '
        Me.imgToolbarBuildSelectedInstaller.BackColor = System.Drawing.Color.Transparent
        Me.imgToolbarBuildSelectedInstaller.Image = My.Resources.Resources.Toolbar_Icon_06_52x56
        Me.imgToolbarBuildSelectedInstaller.Location = New System.Drawing.Point(288, 43)
        Me.imgToolbarBuildSelectedInstaller.Name = "imgToolbarBuildSelectedInstaller"
        Me.imgToolbarBuildSelectedInstaller.Size = New System.Drawing.Size(52, 56)
        Me.imgToolbarBuildSelectedInstaller.TabIndex = 8
        Me.imgToolbarBuildSelectedInstaller.TabStop = False
        '
        'imgToolbarBuildSelected
        '
        Me.imgToolbarBuildSelected.BackColor = System.Drawing.Color.Transparent
        Me.imgToolbarBuildSelected.Image = My.Resources.Resources.Toolbar_Icon_05_52x56
        Me.imgToolbarBuildSelected.Location = New System.Drawing.Point(236, 43)
        Me.imgToolbarBuildSelected.Name = "imgToolbarBuildSelected"
        Me.imgToolbarBuildSelected.Size = New System.Drawing.Size(52, 56)
        Me.imgToolbarBuildSelected.TabIndex = 7
        Me.imgToolbarBuildSelected.TabStop = False
        '
        'imgToolbarSep2
        '
        Me.imgToolbarSep2.BackColor = System.Drawing.Color.Transparent
        Me.imgToolbarSep2.Image = My.Resources.Resources.Toolbar_Separator_6x56
        Me.imgToolbarSep2.Location = New System.Drawing.Point(230, 43)
        Me.imgToolbarSep2.Name = "imgToolbarSep2"
        Me.imgToolbarSep2.Size = New System.Drawing.Size(6, 56)
        Me.imgToolbarSep2.TabIndex = 6
        Me.imgToolbarSep2.TabStop = False
        '
        'imgToolbarBuildOutOfDateInstaller
        '
        Me.imgToolbarBuildOutOfDateInstaller.BackColor = System.Drawing.Color.Transparent
        Me.imgToolbarBuildOutOfDateInstaller.Image = My.Resources.Resources.Toolbar_Icon_04_52x56
        Me.imgToolbarBuildOutOfDateInstaller.Location = New System.Drawing.Point(178, 43)
        Me.imgToolbarBuildOutOfDateInstaller.Name = "imgToolbarBuildOutOfDateInstaller"
        Me.imgToolbarBuildOutOfDateInstaller.Size = New System.Drawing.Size(52, 56)
        Me.imgToolbarBuildOutOfDateInstaller.TabIndex = 5
        Me.imgToolbarBuildOutOfDateInstaller.TabStop = False
        '
        'imgToolbarBuildOutOfDate
        '
        Me.imgToolbarBuildOutOfDate.BackColor = System.Drawing.Color.Transparent
        Me.imgToolbarBuildOutOfDate.Image = My.Resources.Resources.Toolbar_Icon_03_52x56
        Me.imgToolbarBuildOutOfDate.Location = New System.Drawing.Point(126, 43)
        Me.imgToolbarBuildOutOfDate.Name = "imgToolbarBuildOutOfDate"
        Me.imgToolbarBuildOutOfDate.Size = New System.Drawing.Size(52, 56)
        Me.imgToolbarBuildOutOfDate.TabIndex = 4
        Me.imgToolbarBuildOutOfDate.TabStop = False
        '
        'imgToolbarSep1
        '
        Me.imgToolbarSep1.BackColor = System.Drawing.Color.Transparent
        Me.imgToolbarSep1.Image = My.Resources.Resources.Toolbar_Separator_6x56
        Me.imgToolbarSep1.Location = New System.Drawing.Point(120, 43)
        Me.imgToolbarSep1.Name = "imgToolbarSep1"
        Me.imgToolbarSep1.Size = New System.Drawing.Size(6, 56)
        Me.imgToolbarSep1.TabIndex = 3
        Me.imgToolbarSep1.TabStop = False
        '
        'imgToolbarBuildAllInstaller
        '
        Me.imgToolbarBuildAllInstaller.BackColor = System.Drawing.Color.Transparent
        Me.imgToolbarBuildAllInstaller.Image = My.Resources.Resources.Toolbar_Icon_02_52x56
        Me.imgToolbarBuildAllInstaller.Location = New System.Drawing.Point(69, 43)
        Me.imgToolbarBuildAllInstaller.Name = "imgToolbarBuildAllInstaller"
        Me.imgToolbarBuildAllInstaller.Size = New System.Drawing.Size(52, 56)
        Me.imgToolbarBuildAllInstaller.TabIndex = 2
        Me.imgToolbarBuildAllInstaller.TabStop = False
        '
        'imgToolbarBuildAll
        '
        Me.imgToolbarBuildAll.BackColor = System.Drawing.Color.Transparent
        Me.imgToolbarBuildAll.Image = My.Resources.Resources.Toolbar_Icon_01_52x56
        Me.imgToolbarBuildAll.Location = New System.Drawing.Point(18, 43)
        Me.imgToolbarBuildAll.Name = "imgToolbarBuildAll"
        Me.imgToolbarBuildAll.Size = New System.Drawing.Size(52, 56)
        Me.imgToolbarBuildAll.TabIndex = 1
        Me.imgToolbarBuildAll.TabStop = False
        '
        'imgToolbarLeft
        '
        Me.imgToolbarLeft.BackColor = System.Drawing.Color.Transparent
        Me.imgToolbarLeft.Image = My.Resources.Resources.Toolbar_Left_7x56
        Me.imgToolbarLeft.Location = New System.Drawing.Point(12, 43)
        Me.imgToolbarLeft.Name = "imgToolbarLeft"
        Me.imgToolbarLeft.Size = New System.Drawing.Size(7, 56)
        Me.imgToolbarLeft.TabIndex = 0
        Me.imgToolbarLeft.TabStop = False
        '
        'pnlExcludedFolders
        '
        Me.pnlExcludedFolders.BackColor = System.Drawing.Color.OliveDrab
        Me.pnlExcludedFolders.Controls.Add(Me.Button1)
        Me.pnlExcludedFolders.Controls.Add(Me.TextBox1)
        Me.pnlExcludedFolders.Controls.Add(Me.Label1)
        Me.pnlExcludedFolders.Controls.Add(Me.lvExcludedFolders)
        Me.pnlExcludedFolders.Location = New System.Drawing.Point(484, 152)
        Me.pnlExcludedFolders.Name = "pnlExcludedFolders"
        Me.pnlExcludedFolders.Padding = New System.Windows.Forms.Padding(8)
        Me.pnlExcludedFolders.Size = New System.Drawing.Size(291, 91)
        Me.pnlExcludedFolders.TabIndex = 104
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.DarkGray
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Image = My.Resources.Resources.folder_24x24
        Me.Button1.Location = New System.Drawing.Point(255, 26)
        Me.Button1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(28, 24)
        Me.Button1.TabIndex = 19
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = False
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.BackColor = System.Drawing.Color.DimGray
        Me.TextBox1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.TextBox1.Location = New System.Drawing.Point(8, 27)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(239, 22)
        Me.TextBox1.TabIndex = 18
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(9, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Exclude these Folders:"
        '
        'lvExcludedFolders
        '
        Me.lvExcludedFolders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvExcludedFolders.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lvExcludedFolders.BackgroundImage = CType(resources.GetObject("lvExcludedFolders.BackgroundImage"), System.Drawing.Image)
        Me.lvExcludedFolders.BackgroundImageTiled = True
        Me.lvExcludedFolders.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvExcludedFolders.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvExcludedFolders.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvExcludedFolders.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvExcludedFolders.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvExcludedFolders.FullRowSelect = True
        Me.lvExcludedFolders.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvExcludedFolders.HideSelection = False
        Me.lvExcludedFolders.Location = New System.Drawing.Point(8, 57)
        Me.lvExcludedFolders.Name = "lvExcludedFolders"
        Me.lvExcludedFolders.OwnerDraw = True
        Me.lvExcludedFolders.SetItemFocusOnly = False
        Me.lvExcludedFolders.ShowColumnWidths = False
        Me.lvExcludedFolders.ShowGroups = False
        Me.lvExcludedFolders.ShowItemToolTips = True
        Me.lvExcludedFolders.Size = New System.Drawing.Size(275, 26)
        Me.lvExcludedFolders.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvExcludedFolders.TabIndex = 0
        Me.lvExcludedFolders.UseCompatibleStateImageBehavior = False
        Me.lvExcludedFolders.View = System.Windows.Forms.View.Details
        '
        'chkCenterVersion
        '
        Me.chkCenterVersion.AutoSize = True
        Me.chkCenterVersion.BackColor = System.Drawing.Color.Transparent
        Me.chkCenterVersion.Location = New System.Drawing.Point(11, 14)
        Me.chkCenterVersion.Name = "chkCenterVersion"
        Me.chkCenterVersion.Size = New System.Drawing.Size(161, 20)
        Me.chkCenterVersion.TabIndex = 18
        Me.chkCenterVersion.Text = "Center Version column"
        Me.chkCenterVersion.UseVisualStyleBackColor = False
        '
        'pnlPortable
        '
        Me.pnlPortable.BackColor = System.Drawing.Color.Goldenrod
        Me.pnlPortable.Controls.Add(Me.Label3)
        Me.pnlPortable.Controls.Add(Me.lvPortables)
        Me.pnlPortable.Controls.Add(Me.chkDisablePortables)
        Me.pnlPortable.Location = New System.Drawing.Point(484, 443)
        Me.pnlPortable.Name = "pnlPortable"
        Me.pnlPortable.Padding = New System.Windows.Forms.Padding(8)
        Me.pnlPortable.Size = New System.Drawing.Size(291, 92)
        Me.pnlPortable.TabIndex = 103
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(11, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(275, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Always create these Portables after the Build:"
        '
        'lvPortables
        '
        Me.lvPortables.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvPortables.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lvPortables.BackgroundImage = CType(resources.GetObject("lvPortables.BackgroundImage"), System.Drawing.Image)
        Me.lvPortables.BackgroundImageTiled = True
        Me.lvPortables.CheckBoxes = True
        Me.lvPortables.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvPortables.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvPortables.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvPortables.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvPortables.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvPortables.FullRowSelect = True
        Me.lvPortables.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvPortables.HideSelection = False
        Me.lvPortables.Location = New System.Drawing.Point(8, 30)
        Me.lvPortables.Name = "lvPortables"
        Me.lvPortables.OwnerDraw = True
        Me.lvPortables.SetItemFocusOnly = False
        Me.lvPortables.ShowColumnWidths = False
        Me.lvPortables.ShowGroups = False
        Me.lvPortables.ShowItemToolTips = True
        Me.lvPortables.Size = New System.Drawing.Size(275, 31)
        Me.lvPortables.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvPortables.TabIndex = 0
        Me.lvPortables.UseCompatibleStateImageBehavior = False
        Me.lvPortables.View = System.Windows.Forms.View.Details
        '
        'chkDisablePortables
        '
        Me.chkDisablePortables.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkDisablePortables.AutoSize = True
        Me.chkDisablePortables.BackColor = System.Drawing.Color.Transparent
        Me.chkDisablePortables.Location = New System.Drawing.Point(11, 65)
        Me.chkDisablePortables.Name = "chkDisablePortables"
        Me.chkDisablePortables.Size = New System.Drawing.Size(152, 20)
        Me.chkDisablePortables.TabIndex = 14
        Me.chkDisablePortables.Text = "Disable all Portables"
        Me.chkDisablePortables.UseVisualStyleBackColor = False
        '
        'pnlUploads
        '
        Me.pnlUploads.BackColor = System.Drawing.Color.Sienna
        Me.pnlUploads.Controls.Add(Me.chkUploadPortables)
        Me.pnlUploads.Controls.Add(Me.Label4)
        Me.pnlUploads.Controls.Add(Me.lvUploads)
        Me.pnlUploads.Controls.Add(Me.chkDisableUploads)
        Me.pnlUploads.Location = New System.Drawing.Point(484, 346)
        Me.pnlUploads.Name = "pnlUploads"
        Me.pnlUploads.Padding = New System.Windows.Forms.Padding(8)
        Me.pnlUploads.Size = New System.Drawing.Size(291, 92)
        Me.pnlUploads.TabIndex = 104
        '
        'chkUploadPortables
        '
        Me.chkUploadPortables.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkUploadPortables.AutoSize = True
        Me.chkUploadPortables.BackColor = System.Drawing.Color.Transparent
        Me.chkUploadPortables.Location = New System.Drawing.Point(69, 65)
        Me.chkUploadPortables.Name = "chkUploadPortables"
        Me.chkUploadPortables.Size = New System.Drawing.Size(214, 20)
        Me.chkUploadPortables.TabIndex = 15
        Me.chkUploadPortables.Text = "Also Upload relevant Portables"
        Me.chkUploadPortables.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(11, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(276, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Always upload these Solutions after the Build:"
        '
        'lvUploads
        '
        Me.lvUploads.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvUploads.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lvUploads.BackgroundImage = CType(resources.GetObject("lvUploads.BackgroundImage"), System.Drawing.Image)
        Me.lvUploads.BackgroundImageTiled = True
        Me.lvUploads.CheckBoxes = True
        Me.lvUploads.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvUploads.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvUploads.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvUploads.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvUploads.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvUploads.FullRowSelect = True
        Me.lvUploads.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvUploads.HideSelection = False
        Me.lvUploads.Location = New System.Drawing.Point(8, 30)
        Me.lvUploads.Name = "lvUploads"
        Me.lvUploads.OwnerDraw = True
        Me.lvUploads.SetItemFocusOnly = False
        Me.lvUploads.ShowColumnWidths = False
        Me.lvUploads.ShowGroups = False
        Me.lvUploads.ShowItemToolTips = True
        Me.lvUploads.Size = New System.Drawing.Size(275, 31)
        Me.lvUploads.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvUploads.TabIndex = 0
        Me.lvUploads.UseCompatibleStateImageBehavior = False
        Me.lvUploads.View = System.Windows.Forms.View.Details
        '
        'chkDisableUploads
        '
        Me.chkDisableUploads.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkDisableUploads.AutoSize = True
        Me.chkDisableUploads.BackColor = System.Drawing.Color.Transparent
        Me.chkDisableUploads.Location = New System.Drawing.Point(11, 65)
        Me.chkDisableUploads.Name = "chkDisableUploads"
        Me.chkDisableUploads.Size = New System.Drawing.Size(146, 20)
        Me.chkDisableUploads.TabIndex = 14
        Me.chkDisableUploads.Text = "Disable all Uploads"
        Me.chkDisableUploads.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(107, 195)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(257, 16)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Separate paths with comma or semi-colon"
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 732)
        Me.Controls.Add(Me.pnlUploads)
        Me.Controls.Add(Me.pnlPortable)
        Me.Controls.Add(Me.pnlToolbarButtons)
        Me.Controls.Add(Me.pnlInstallers)
        Me.Controls.Add(Me.pnlExclusions)
        Me.Controls.Add(Me.pnlExcludedFolders)
        Me.MinimumSize = New System.Drawing.Size(604, 480)
        Me.Name = "frmOptions"
        Me.Opacity = 0.999!
        Me.Text = "frmOptions - Normeto"
        Me.Controls.SetChildIndex(Me.pnlHeader, 0)
        Me.Controls.SetChildIndex(Me.pnlBottomBar, 0)
        Me.Controls.SetChildIndex(Me.pnlExcludedFolders, 0)
        Me.Controls.SetChildIndex(Me.pnlDatabase, 0)
        Me.Controls.SetChildIndex(Me.pnlApplication, 0)
        Me.Controls.SetChildIndex(Me.pnlDebug, 0)
        Me.Controls.SetChildIndex(Me.pnlGeneral, 0)
        Me.Controls.SetChildIndex(Me.pnlExclusions, 0)
        Me.Controls.SetChildIndex(Me.pnlInstallers, 0)
        Me.Controls.SetChildIndex(Me.pnlToolbarButtons, 0)
        Me.Controls.SetChildIndex(Me.pnlPortable, 0)
        Me.Controls.SetChildIndex(Me.pnlUploads, 0)
        Me.pnlDatabase.ResumeLayout(False)
        Me.pnlDatabase.PerformLayout()
        Me.pnlGeneral.ResumeLayout(False)
        Me.pnlGeneral.PerformLayout()
        Me.pnlApplication.ResumeLayout(False)
        Me.pnlApplication.PerformLayout()
        Me.pnlDebug.ResumeLayout(False)
        Me.pnlDebug.PerformLayout()
        Me.pnlBottomBar.ResumeLayout(False)
        Me.pnlBottomBar.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        CType(Me.imgToolbar0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbar3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbar4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbar5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbar6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbar7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbar8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbar9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlExclusions.ResumeLayout(False)
        Me.pnlExclusions.PerformLayout()
        Me.pnlInstallers.ResumeLayout(False)
        Me.pnlInstallers.PerformLayout()
        Me.pnlToolbarButtons.ResumeLayout(False)
        Me.pnlToolbarButtons.PerformLayout()
        CType(Me.imgToolbarRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbarBuildSelectedInstaller, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbarBuildSelected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbarSep2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbarBuildOutOfDateInstaller, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbarBuildOutOfDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbarSep1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbarBuildAllInstaller, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbarBuildAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgToolbarLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlExcludedFolders.ResumeLayout(False)
        Me.pnlExcludedFolders.PerformLayout()
        Me.pnlPortable.ResumeLayout(False)
        Me.pnlPortable.PerformLayout()
        Me.pnlUploads.ResumeLayout(False)
        Me.pnlUploads.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents lblIDEBlankDebugPanel As Label
    Friend WithEvents lvExcluded As Normeto.Controls.ListView
    Friend WithEvents chkArchiveCode As CheckBox
    Friend WithEvents pnlExclusions As Normeto.Controls.Panel
    Friend WithEvents txtDevEnvExe As TextBox
    Friend WithEvents lblDevEnvExe As Label
    Friend WithEvents txtZipExe As TextBox
    Friend WithEvents lblZipExe As Label
    Private WithEvents cmd7ZipBrowse As Button
    Private WithEvents cmdDevEnvBrowse As Button
    Friend WithEvents chkArchiveCodeDep As CheckBox
    Friend WithEvents chkDisableInstallers As CheckBox
    Private WithEvents cmdSolutionPathsBrowse As Button
    Friend WithEvents txtSolutionPaths As TextBox
    Friend WithEvents lblSolutionPaths As Label
    Friend WithEvents pnlInstallers As Normeto.Controls.Panel
    Friend WithEvents lblInstallers As Label
    Friend WithEvents lvInstallers As Normeto.Controls.ListView
    Friend WithEvents Label2 As Label
    Friend WithEvents pnlToolbarButtons As Normeto.Controls.Panel
    Friend WithEvents imgToolbarRight As PictureBox
    Friend WithEvents imgToolbarBuildSelectedInstaller As PictureBox
    Friend WithEvents imgToolbarBuildSelected As PictureBox
    Friend WithEvents imgToolbarSep2 As PictureBox
    Friend WithEvents imgToolbarBuildOutOfDateInstaller As PictureBox
    Friend WithEvents imgToolbarBuildOutOfDate As PictureBox
    Friend WithEvents imgToolbarSep1 As PictureBox
    Friend WithEvents imgToolbarBuildAllInstaller As PictureBox
    Friend WithEvents imgToolbarBuildAll As PictureBox
    Friend WithEvents imgToolbarLeft As PictureBox
    Friend WithEvents pnlExcludedFolders As Normeto.Controls.Panel
    Private WithEvents Button1 As Button
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lvExcludedFolders As Normeto.Controls.ListView
    Friend WithEvents chkCenterVersion As CheckBox
    Friend WithEvents pnlPortable As Normeto.Controls.Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents lvPortables As Normeto.Controls.ListView
    Friend WithEvents chkDisablePortables As CheckBox
    Friend WithEvents pnlUploads As Normeto.Controls.Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents lvUploads As Normeto.Controls.ListView
    Friend WithEvents chkDisableUploads As CheckBox
    Friend WithEvents Label5 As Label
    Friend WithEvents chkUploadPortables As CheckBox
    Friend WithEvents Label6 As Label
End Class
