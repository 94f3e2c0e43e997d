<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits Normeto.[Inherits].Forms.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposes only the components container. The image list is disposed in
        ' frmMain_FormClosing.
        Try
            ' disposing is False when called from a finalizer, so the container is only touched on
            ' an explicit Dispose; components stays Nothing if the designer added nothing that
            ' needs it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes the base Dispose run even if disposing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.lvSolutions = New Normeto.Controls.PKListView()
        Me.tsToolstrip = New System.Windows.Forms.ToolStrip()
        Me.cmdBuildAll = New System.Windows.Forms.ToolStripButton()
        Me.cmdBuildAllInstaller = New System.Windows.Forms.ToolStripButton()
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdBuildOutOfDate = New System.Windows.Forms.ToolStripButton()
        Me.cmdBuildOutOfDateInstaller = New System.Windows.Forms.ToolStripButton()
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdBuildSelected = New System.Windows.Forms.ToolStripButton()
        Me.cmdBuildSelectedInstaller = New System.Windows.Forms.ToolStripButton()
        Me.tsSep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdOpenSolutionFolder = New System.Windows.Forms.ToolStripButton()
        Me.cmdOpenSolution = New System.Windows.Forms.ToolStripButton()
        Me.tsSep4 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdBuildLogs = New System.Windows.Forms.ToolStripButton()
        Me.tsSep5 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdOptions = New System.Windows.Forms.ToolStripButton()
        Me.chkUpload = New System.Windows.Forms.CheckBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.tsToolstrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvSolutions
        '
        Me.lvSolutions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvSolutions.BackColor = System.Drawing.Color.DimGray
        Me.lvSolutions.BackgroundImage = CType(resources.GetObject("lvSolutions.BackgroundImage"), System.Drawing.Image)
        Me.lvSolutions.BackgroundImageTiled = True
        Me.lvSolutions.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvSolutions.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvSolutions.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvSolutions.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvSolutions.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvSolutions.FullRowSelect = True
        Me.lvSolutions.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvSolutions.HideSelection = False
        Me.lvSolutions.Location = New System.Drawing.Point(8, 65)
        Me.lvSolutions.Name = "lvSolutions"
        Me.lvSolutions.OwnerDraw = True
        Me.lvSolutions.SetItemFocusOnly = False
        Me.lvSolutions.ShowColumnWidths = False
        Me.lvSolutions.ShowGroups = False
        Me.lvSolutions.ShowID = False
        Me.lvSolutions.ShowItemToolTips = True
        Me.lvSolutions.Size = New System.Drawing.Size(717, 251)
        Me.lvSolutions.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvSolutions.TabIndex = 0
        Me.lvSolutions.UseCompatibleStateImageBehavior = False
        Me.lvSolutions.View = System.Windows.Forms.View.Details
        '
        'tsToolstrip
        '
        Me.tsToolstrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tsToolstrip.BackgroundImage = My.Resources.Resources.TileGray_7x7
        Me.tsToolstrip.CanOverflow = False
        Me.tsToolstrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsToolstrip.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tsToolstrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdBuildAll, Me.cmdBuildAllInstaller, Me.tsSep1, Me.cmdBuildOutOfDate, Me.cmdBuildOutOfDateInstaller, Me.tsSep2, Me.cmdBuildSelected, Me.cmdBuildSelectedInstaller, Me.tsSep3, Me.cmdOpenSolutionFolder, Me.cmdOpenSolution, Me.tsSep4, Me.cmdBuildLogs, Me.tsSep5, Me.cmdOptions})
        Me.tsToolstrip.Location = New System.Drawing.Point(0, 0)
        Me.tsToolstrip.Name = "tsToolstrip"
        Me.tsToolstrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.tsToolstrip.Size = New System.Drawing.Size(733, 55)
        Me.tsToolstrip.TabIndex = 5
        Me.tsToolstrip.Text = "ToolStrip1"
        '
        'cmdBuildAll
        '
        Me.cmdBuildAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdBuildAll.Image = My.Resources.Resources.navigate_down2_48
        Me.cmdBuildAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdBuildAll.Margin = New System.Windows.Forms.Padding(6, 1, 0, 2)
        Me.cmdBuildAll.Name = "cmdBuildAll"
        Me.cmdBuildAll.Size = New System.Drawing.Size(52, 52)
        Me.cmdBuildAll.Text = "ToolStripButton2"
        Me.cmdBuildAll.ToolTipText = "Build All"
        Me.cmdBuildAll.Visible = False
        '
        'cmdBuildAllInstaller
        '
        Me.cmdBuildAllInstaller.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdBuildAllInstaller.Image = My.Resources.Resources.build_all_with_installer_48
        Me.cmdBuildAllInstaller.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdBuildAllInstaller.Name = "cmdBuildAllInstaller"
        Me.cmdBuildAllInstaller.Size = New System.Drawing.Size(52, 52)
        Me.cmdBuildAllInstaller.Text = "ToolStripButton6"
        Me.cmdBuildAllInstaller.ToolTipText = "Build All + Installer"
        Me.cmdBuildAllInstaller.Visible = False
        '
        'tsSep1
        '
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 55)
        Me.tsSep1.Visible = False
        '
        'cmdBuildOutOfDate
        '
        Me.cmdBuildOutOfDate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdBuildOutOfDate.Image = My.Resources.Resources.build_out_of_date_48
        Me.cmdBuildOutOfDate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdBuildOutOfDate.Name = "cmdBuildOutOfDate"
        Me.cmdBuildOutOfDate.Size = New System.Drawing.Size(52, 52)
        Me.cmdBuildOutOfDate.ToolTipText = "Build Out of Date"
        Me.cmdBuildOutOfDate.Visible = False
        '
        'cmdBuildOutOfDateInstaller
        '
        Me.cmdBuildOutOfDateInstaller.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdBuildOutOfDateInstaller.Image = My.Resources.Resources.build_out_of_date_with_installer_48
        Me.cmdBuildOutOfDateInstaller.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdBuildOutOfDateInstaller.Name = "cmdBuildOutOfDateInstaller"
        Me.cmdBuildOutOfDateInstaller.Size = New System.Drawing.Size(52, 52)
        Me.cmdBuildOutOfDateInstaller.ToolTipText = "Build Out of Date + Installer"
        Me.cmdBuildOutOfDateInstaller.Visible = False
        '
        'tsSep2
        '
        Me.tsSep2.Name = "tsSep2"
        Me.tsSep2.Size = New System.Drawing.Size(6, 55)
        Me.tsSep2.Visible = False
        '
        'cmdBuildSelected
        '
        Me.cmdBuildSelected.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdBuildSelected.Enabled = False
        Me.cmdBuildSelected.Image = My.Resources.Resources.navigate_down_checked_48
        Me.cmdBuildSelected.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdBuildSelected.Name = "cmdBuildSelected"
        Me.cmdBuildSelected.Size = New System.Drawing.Size(52, 52)
        Me.cmdBuildSelected.Text = "ToolStripButton1"
        Me.cmdBuildSelected.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdBuildSelected.ToolTipText = "Build Selected"
        Me.cmdBuildSelected.Visible = False
        '
        'cmdBuildSelectedInstaller
        '
        Me.cmdBuildSelectedInstaller.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdBuildSelectedInstaller.Enabled = False
        Me.cmdBuildSelectedInstaller.Image = My.Resources.Resources.build_selected_withinstaller_48
        Me.cmdBuildSelectedInstaller.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdBuildSelectedInstaller.Name = "cmdBuildSelectedInstaller"
        Me.cmdBuildSelectedInstaller.Size = New System.Drawing.Size(52, 52)
        Me.cmdBuildSelectedInstaller.Text = "ToolStripButton7"
        Me.cmdBuildSelectedInstaller.ToolTipText = "Build Selected + Installer"
        Me.cmdBuildSelectedInstaller.Visible = False
        '
        'tsSep3
        '
        Me.tsSep3.Name = "tsSep3"
        Me.tsSep3.Size = New System.Drawing.Size(6, 55)
        Me.tsSep3.Visible = False
        '
        'cmdOpenSolutionFolder
        '
        Me.cmdOpenSolutionFolder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdOpenSolutionFolder.Enabled = False
        Me.cmdOpenSolutionFolder.Image = My.Resources.Resources.folder_vs_48
        Me.cmdOpenSolutionFolder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdOpenSolutionFolder.Name = "cmdOpenSolutionFolder"
        Me.cmdOpenSolutionFolder.Size = New System.Drawing.Size(52, 52)
        Me.cmdOpenSolutionFolder.Text = "ToolStripButton5"
        Me.cmdOpenSolutionFolder.ToolTipText = "Open Solution Folder"
        '
        'cmdOpenSolution
        '
        Me.cmdOpenSolution.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdOpenSolution.Enabled = False
        Me.cmdOpenSolution.Image = My.Resources.Resources.SolutionIcon_48
        Me.cmdOpenSolution.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdOpenSolution.Margin = New System.Windows.Forms.Padding(3, 1, 0, 2)
        Me.cmdOpenSolution.Name = "cmdOpenSolution"
        Me.cmdOpenSolution.Size = New System.Drawing.Size(52, 52)
        Me.cmdOpenSolution.Text = "ToolStripButton1"
        Me.cmdOpenSolution.ToolTipText = "Open Solution"
        '
        'tsSep4
        '
        Me.tsSep4.Margin = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.tsSep4.Name = "tsSep4"
        Me.tsSep4.Size = New System.Drawing.Size(6, 55)
        '
        'cmdBuildLogs
        '
        Me.cmdBuildLogs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdBuildLogs.Image = My.Resources.Resources.folder_scroll_48
        Me.cmdBuildLogs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdBuildLogs.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.cmdBuildLogs.Name = "cmdBuildLogs"
        Me.cmdBuildLogs.Size = New System.Drawing.Size(52, 52)
        Me.cmdBuildLogs.Text = "ToolStripButton3"
        Me.cmdBuildLogs.ToolTipText = "Open Build Logs"
        '
        'tsSep5
        '
        Me.tsSep5.Name = "tsSep5"
        Me.tsSep5.Size = New System.Drawing.Size(6, 55)
        '
        'cmdOptions
        '
        Me.cmdOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdOptions.Image = My.Resources.Resources.gear_48
        Me.cmdOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdOptions.Name = "cmdOptions"
        Me.cmdOptions.Size = New System.Drawing.Size(52, 52)
        Me.cmdOptions.ToolTipText = "Options"
        '
        'chkUpload
        '
        Me.chkUpload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkUpload.AutoSize = True
        Me.chkUpload.BackColor = System.Drawing.Color.Transparent
        Me.chkUpload.Checked = True
        Me.chkUpload.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUpload.Location = New System.Drawing.Point(12, 322)
        Me.chkUpload.Name = "chkUpload"
        Me.chkUpload.Size = New System.Drawing.Size(136, 20)
        Me.chkUpload.TabIndex = 6
        Me.chkUpload.Text = "Upload Installer(s)"
        Me.chkUpload.UseVisualStyleBackColor = False
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Location = New System.Drawing.Point(457, 320)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(268, 23)
        Me.lblStatus.TabIndex = 7
        Me.lblStatus.Text = "Idle"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.TileBlue_8x8
        Me.ClientSize = New System.Drawing.Size(733, 347)
        Me.Controls.Add(Me.chkUpload)
        Me.Controls.Add(Me.tsToolstrip)
        Me.Controls.Add(Me.lvSolutions)
        Me.Controls.Add(Me.lblStatus)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "frmMain"
        Me.Opacity = 0.999000012874603R
        Me.Text = "ReleaseBuilds"
        Me.tsToolstrip.ResumeLayout(False)
        Me.tsToolstrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' Sorting is Ascending, so rows appear by name whatever order the search returns. Its two
    ''' columns are added in Form_Load.
    ''' </summary>
    Friend WithEvents lvSolutions As Normeto.Controls.PKListView
    ''' <summary>
    ''' CanOverflow is False, so buttons that do not fit the 733-pixel strip are not moved to an
    ''' overflow menu.
    ''' </summary>
    Friend WithEvents tsToolstrip As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' Starts both hidden and disabled, as does cmdBuildSelectedInstaller, so showing it still
    ''' leaves it greyed until it is enabled elsewhere.
    ''' </summary>
    Friend WithEvents cmdBuildSelected As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' The build buttons start hidden. LoadToolbar shows them from the toolbar options.
    ''' </summary>
    Friend WithEvents cmdBuildAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdBuildLogs As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdOptions As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Unlike the build buttons, this and cmdOpenSolution are visible from the start but disabled.
    ''' </summary>
    Friend WithEvents cmdOpenSolutionFolder As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' tsSep4 and tsSep5 are always visible; tsSep1 to tsSep3 start hidden along with the build
    ''' buttons they separate.
    ''' </summary>
    Friend WithEvents tsSep4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdBuildSelectedInstaller As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdBuildAllInstaller As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdOpenSolution As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdBuildOutOfDate As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdBuildOutOfDateInstaller As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The designer's Checked value is overwritten in Form_Load from DisableUploads.
    ''' </summary>
    Friend WithEvents chkUpload As CheckBox
    ''' <summary>
    ''' Anchored bottom-right with right-aligned text, so the status keeps to the right edge as the
    ''' form resizes.
    ''' </summary>
    Friend WithEvents lblStatus As Label
End Class
