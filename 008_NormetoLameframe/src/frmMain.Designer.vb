Option Explicit On
Option Infer Off
Option Strict On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
		Me.lvItems = New Normeto.Controls.PKListView()
		Me.tsToolStrip = New Normeto.Controls.ToolStrip()
		Me.lblProfile = New System.Windows.Forms.ToolStripLabel()
		Me.lstProfiles = New System.Windows.Forms.ToolStripDropDownButton()
		Me.cmdEncode = New System.Windows.Forms.ToolStripButton()
		Me.tsSeparator3 = New System.Windows.Forms.ToolStripSeparator()
		Me.cmdAddFiles = New System.Windows.Forms.ToolStripButton()
		Me.cmdAddFolder = New System.Windows.Forms.ToolStripButton()
		Me.tsSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.cmdRemove = New System.Windows.Forms.ToolStripButton()
		Me.cmdClear = New System.Windows.Forms.ToolStripButton()
		Me.tsSeparator2 = New System.Windows.Forms.ToolStripSeparator()
		Me.cmdOptions = New System.Windows.Forms.ToolStripButton()
		Me.cmdCancel = New System.Windows.Forms.ToolStripButton()
		Me.lblElapsedTime = New System.Windows.Forms.ToolStripLabel()
		Me.cmdAutoScroll = New System.Windows.Forms.ToolStripButton()
		Me.chkRemove = New System.Windows.Forms.CheckBox()
		Me.lblCount = New System.Windows.Forms.Label()
		Me.tsToolStrip.SuspendLayout()
		Me.SuspendLayout()
		'
		'lvItems
		'
		Me.lvItems.AllowDrop = True
		Me.lvItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
           Or System.Windows.Forms.AnchorStyles.Left) _
           Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lvItems.BackColor = System.Drawing.Color.DimGray
		Me.lvItems.BackgroundImage = CType(resources.GetObject("lvItems.BackgroundImage"), System.Drawing.Image)
		Me.lvItems.BackgroundImageTiled = True
		Me.lvItems.ColumnBackground = System.Drawing.Color.DimGray
		Me.lvItems.ColumnForeground = System.Drawing.Color.WhiteSmoke
		Me.lvItems.ColumnHeaderBackground = System.Drawing.Color.DimGray
		Me.lvItems.ColumnSeparator = System.Drawing.Color.WhiteSmoke
		Me.lvItems.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvItems.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.lvItems.FullRowSelect = True
		Me.lvItems.HideSelection = False
		Me.lvItems.Location = New System.Drawing.Point(7, 40)
		Me.lvItems.Name = "lvItems"
		Me.lvItems.OwnerDraw = True
		Me.lvItems.SetItemFocusOnly = False
		Me.lvItems.ShowColumnWidths = False
		Me.lvItems.ShowGroups = False
		Me.lvItems.ShowID = False
		Me.lvItems.ShowItemToolTips = True
		Me.lvItems.Size = New System.Drawing.Size(570, 189)
		Me.lvItems.TabIndex = 1
		Me.lvItems.UseCompatibleStateImageBehavior = False
		Me.lvItems.View = System.Windows.Forms.View.Details
		'
		'tsToolStrip
		'
		Me.tsToolStrip.AutoSize = False
		Me.tsToolStrip.BackColor = System.Drawing.Color.Transparent
		Me.tsToolStrip.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tsToolStrip.GripMargin = New System.Windows.Forms.Padding(0)
		Me.tsToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.tsToolStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
		Me.tsToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblProfile, Me.lstProfiles, Me.cmdEncode, Me.tsSeparator3, Me.cmdAddFiles, Me.cmdAddFolder, Me.tsSeparator1, Me.cmdRemove, Me.cmdClear, Me.tsSeparator2, Me.cmdOptions, Me.cmdCancel, Me.lblElapsedTime, Me.cmdAutoScroll})
		Me.tsToolStrip.Location = New System.Drawing.Point(0, 0)
		Me.tsToolStrip.Name = "tsToolStrip"
		Me.tsToolStrip.Size = New System.Drawing.Size(584, 33)
		Me.tsToolStrip.TabIndex = 0
		'
		'lblProfile
		'
		Me.lblProfile.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblProfile.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.lblProfile.Name = "lblProfile"
		Me.lblProfile.Size = New System.Drawing.Size(58, 30)
		Me.lblProfile.Text = " Profile:"
		'
		'lstProfiles
		'
		Me.lstProfiles.AutoToolTip = False
		Me.lstProfiles.BackColor = System.Drawing.Color.Transparent
		Me.lstProfiles.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstProfiles.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lstProfiles.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.lstProfiles.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.lstProfiles.Name = "lstProfiles"
		Me.lstProfiles.Size = New System.Drawing.Size(68, 30)
		Me.lstProfiles.Text = "- None -"
		Me.lstProfiles.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cmdEncode
		'
		Me.cmdEncode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdEncode.Image = My.Resources.Resources.transform_24x24
		Me.cmdEncode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmdEncode.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdEncode.Name = "cmdEncode"
		Me.cmdEncode.Size = New System.Drawing.Size(28, 30)
		Me.cmdEncode.Text = "Encode Files"
		'
		'tsSeparator3
		'
		Me.tsSeparator3.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.tsSeparator3.Name = "tsSeparator3"
		Me.tsSeparator3.Size = New System.Drawing.Size(6, 33)
		'
		'cmdAddFiles
		'
		Me.cmdAddFiles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdAddFiles.Image = My.Resources.Resources.add2_24x24
		Me.cmdAddFiles.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmdAddFiles.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdAddFiles.Name = "cmdAddFiles"
		Me.cmdAddFiles.Size = New System.Drawing.Size(28, 30)
		Me.cmdAddFiles.Text = "Add Files"
		'
		'cmdAddFolder
		'
		Me.cmdAddFolder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdAddFolder.Image = My.Resources.Resources.folder_add_24x24
		Me.cmdAddFolder.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmdAddFolder.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdAddFolder.Name = "cmdAddFolder"
		Me.cmdAddFolder.Size = New System.Drawing.Size(28, 30)
		Me.cmdAddFolder.Text = "Add Folder of Files"
		'
		'tsSeparator1
		'
		Me.tsSeparator1.Name = "tsSeparator1"
		Me.tsSeparator1.Size = New System.Drawing.Size(6, 33)
		'
		'cmdRemove
		'
		Me.cmdRemove.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdRemove.Image = My.Resources.Resources.delete2_24x24
		Me.cmdRemove.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmdRemove.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdRemove.Name = "cmdRemove"
		Me.cmdRemove.Size = New System.Drawing.Size(28, 30)
		Me.cmdRemove.Text = "Remove selected Files"
		'
		'cmdClear
		'
		Me.cmdClear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdClear.Image = My.Resources.Resources.window_new_24x24
		Me.cmdClear.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmdClear.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdClear.Name = "cmdClear"
		Me.cmdClear.Size = New System.Drawing.Size(28, 30)
		Me.cmdClear.Text = "Clear List"
		'
		'tsSeparator2
		'
		Me.tsSeparator2.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.tsSeparator2.Margin = New System.Windows.Forms.Padding(0, 0, 2, 0)
		Me.tsSeparator2.Name = "tsSeparator2"
		Me.tsSeparator2.Size = New System.Drawing.Size(6, 33)
		'
		'cmdOptions
		'
		Me.cmdOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdOptions.Image = My.Resources.Resources.gear_24x24
		Me.cmdOptions.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmdOptions.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdOptions.Name = "cmdOptions"
		Me.cmdOptions.Size = New System.Drawing.Size(28, 30)
		Me.cmdOptions.Text = "Settings"
		'
		'cmdCancel
		'
		Me.cmdCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
		Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.Image = My.Resources.Resources.media_stop_red_24x24
		Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.cmdCancel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmdCancel.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdCancel.Margin = New System.Windows.Forms.Padding(0, 1, 6, 2)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
		Me.cmdCancel.Size = New System.Drawing.Size(88, 30)
		Me.cmdCancel.Text = "Cancel"
		Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.cmdCancel.ToolTipText = "Cancel after current Item completes"
		Me.cmdCancel.Visible = False
		'
		'lblElapsedTime
		'
		Me.lblElapsedTime.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.lblElapsedTime.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblElapsedTime.Margin = New System.Windows.Forms.Padding(0, 1, 4, 2)
		Me.lblElapsedTime.Name = "lblElapsedTime"
		Me.lblElapsedTime.Size = New System.Drawing.Size(45, 30)
		Me.lblElapsedTime.Text = "00:00"
		Me.lblElapsedTime.Visible = False
		'
		'cmdAutoScroll
		'
		Me.cmdAutoScroll.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.cmdAutoScroll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdAutoScroll.Image = My.Resources.Resources.scroll_stop_24x24
		Me.cmdAutoScroll.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdAutoScroll.Margin = New System.Windows.Forms.Padding(0, 1, 10, 2)
		Me.cmdAutoScroll.Name = "cmdAutoScroll"
		Me.cmdAutoScroll.Size = New System.Drawing.Size(28, 30)
		Me.cmdAutoScroll.Text = "AutoScroll On|Off"
		Me.cmdAutoScroll.Visible = False
		'
		'chkRemove
		'
		Me.chkRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.chkRemove.AutoSize = True
		Me.chkRemove.BackColor = System.Drawing.Color.Transparent
		Me.chkRemove.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkRemove.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.chkRemove.Location = New System.Drawing.Point(368, 235)
		Me.chkRemove.Name = "chkRemove"
		Me.chkRemove.Size = New System.Drawing.Size(209, 20)
		Me.chkRemove.TabIndex = 2
		Me.chkRemove.Text = "Remove items when processed."
		Me.chkRemove.UseVisualStyleBackColor = False
		'
		'lblCount
		'
		Me.lblCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblCount.AutoSize = True
		Me.lblCount.BackColor = System.Drawing.Color.Transparent
		Me.lblCount.Location = New System.Drawing.Point(4, 236)
		Me.lblCount.Name = "lblCount"
		Me.lblCount.Size = New System.Drawing.Size(50, 16)
		Me.lblCount.TabIndex = 3
		Me.lblCount.Text = "0 Items"
		'
		'frmMain
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.Black
		Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
		Me.ClientSize = New System.Drawing.Size(584, 261)
		Me.Controls.Add(Me.lblCount)
		Me.Controls.Add(Me.tsToolStrip)
		Me.Controls.Add(Me.chkRemove)
		Me.Controls.Add(Me.lvItems)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmMain"
		Me.Opacity = 0.9990000128746033R
		Me.Text = "frmMain"
		Me.tsToolStrip.ResumeLayout(False)
		Me.tsToolStrip.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

	Friend WithEvents cmdAddFiles As System.Windows.Forms.ToolStripButton
	Friend WithEvents cmdAddFolder As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents cmdRemove As System.Windows.Forms.ToolStripButton
	Friend WithEvents cmdClear As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsSeparator2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents lblProfile As System.Windows.Forms.ToolStripLabel
	Friend WithEvents cmdOptions As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsSeparator3 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents cmdEncode As System.Windows.Forms.ToolStripButton
	Friend WithEvents chkRemove As System.Windows.Forms.CheckBox
	Friend WithEvents tsToolStrip As Normeto.Controls.ToolStrip
	Friend WithEvents lvItems As Normeto.Controls.PKListView
	Friend WithEvents lstProfiles As System.Windows.Forms.ToolStripDropDownButton
	Friend WithEvents cmdCancel As System.Windows.Forms.ToolStripButton
	Friend WithEvents lblElapsedTime As System.Windows.Forms.ToolStripLabel
	Friend WithEvents lblCount As System.Windows.Forms.Label
	Friend WithEvents cmdAutoScroll As System.Windows.Forms.ToolStripButton

End Class
