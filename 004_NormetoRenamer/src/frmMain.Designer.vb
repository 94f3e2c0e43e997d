<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.cmdConvert = New System.Windows.Forms.Button()
        Me.txtPaths = New System.Windows.Forms.TextBox()
        Me.chkStripPeriods = New System.Windows.Forms.CheckBox()
        Me.txtOriginal = New Normeto.Controls.SyncTextBox()
        Me.txtNew = New Normeto.Controls.SyncTextBox()
        Me.chkTitleCase = New System.Windows.Forms.CheckBox()
        Me.pnlSplitter = New System.Windows.Forms.SplitContainer()
        Me.tsToolstrip = New Normeto.Controls.ToolStrip()
        Me.cmdAddFiles = New System.Windows.Forms.ToolStripButton()
        Me.cmdAddFolder = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdClearAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdAddToStripList = New System.Windows.Forms.ToolStripButton()
        Me.cmdEditStripList = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdOptions = New System.Windows.Forms.ToolStripButton()
        Me.chkFixYear = New System.Windows.Forms.CheckBox()
        CType(Me.pnlSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSplitter.Panel1.SuspendLayout()
        Me.pnlSplitter.Panel2.SuspendLayout()
        Me.pnlSplitter.SuspendLayout()
        Me.tsToolstrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdConvert
        '
        Me.cmdConvert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdConvert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdConvert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConvert.Image = My.Resources.Resources.replace2
        Me.cmdConvert.Location = New System.Drawing.Point(646, 404)
        Me.cmdConvert.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdConvert.Name = "cmdConvert"
        Me.cmdConvert.Size = New System.Drawing.Size(200, 46)
        Me.cmdConvert.TabIndex = 5
        Me.cmdConvert.UseVisualStyleBackColor = True
        '
        'txtPaths
        '
        Me.txtPaths.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPaths.BackColor = System.Drawing.Color.DimGray
        Me.txtPaths.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaths.Location = New System.Drawing.Point(925, 14)
        Me.txtPaths.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaths.Multiline = True
        Me.txtPaths.Name = "txtPaths"
        Me.txtPaths.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPaths.Size = New System.Drawing.Size(129, 46)
        Me.txtPaths.TabIndex = 8
        Me.txtPaths.Visible = False
        '
        'chkStripPeriods
        '
        Me.chkStripPeriods.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkStripPeriods.AutoSize = True
        Me.chkStripPeriods.BackColor = System.Drawing.Color.Transparent
        Me.chkStripPeriods.Checked = True
        Me.chkStripPeriods.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStripPeriods.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStripPeriods.ForeColor = System.Drawing.Color.White
        Me.chkStripPeriods.Location = New System.Drawing.Point(13, 401)
        Me.chkStripPeriods.Margin = New System.Windows.Forms.Padding(4)
        Me.chkStripPeriods.Name = "chkStripPeriods"
        Me.chkStripPeriods.Size = New System.Drawing.Size(107, 21)
        Me.chkStripPeriods.TabIndex = 6
        Me.chkStripPeriods.Text = "Strip periods"
        Me.chkStripPeriods.UseVisualStyleBackColor = False
        '
        'txtOriginal
        '
        Me.txtOriginal.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtOriginal.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtOriginal.Buddy = Nothing
        Me.txtOriginal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOriginal.Enabled = False
        Me.txtOriginal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOriginal.ForeColor = System.Drawing.Color.White
        Me.txtOriginal.ForeColorDisabled = System.Drawing.Color.White
        Me.txtOriginal.Location = New System.Drawing.Point(0, 0)
        Me.txtOriginal.Margin = New System.Windows.Forms.Padding(4)
        Me.txtOriginal.Multiline = True
        Me.txtOriginal.Name = "txtOriginal"
        Me.txtOriginal.ReadOnly = True
        Me.txtOriginal.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOriginal.Size = New System.Drawing.Size(411, 342)
        Me.txtOriginal.TabIndex = 0
        '
        'txtNew
        '
        Me.txtNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtNew.BackColorDisabled = System.Drawing.Color.DimGray
        Me.txtNew.Buddy = Me.txtOriginal
        Me.txtNew.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNew.ForeColor = System.Drawing.Color.White
        Me.txtNew.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.txtNew.Location = New System.Drawing.Point(0, 0)
        Me.txtNew.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNew.Multiline = True
        Me.txtNew.Name = "txtNew"
        Me.txtNew.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNew.Size = New System.Drawing.Size(414, 342)
        Me.txtNew.TabIndex = 0
        '
        'chkTitleCase
        '
        Me.chkTitleCase.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkTitleCase.AutoSize = True
        Me.chkTitleCase.BackColor = System.Drawing.Color.Transparent
        Me.chkTitleCase.Checked = True
        Me.chkTitleCase.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTitleCase.Location = New System.Drawing.Point(13, 418)
        Me.chkTitleCase.Margin = New System.Windows.Forms.Padding(4)
        Me.chkTitleCase.Name = "chkTitleCase"
        Me.chkTitleCase.Size = New System.Drawing.Size(88, 20)
        Me.chkTitleCase.TabIndex = 7
        Me.chkTitleCase.Text = "Title Case"
        Me.chkTitleCase.UseVisualStyleBackColor = False
        '
        'pnlSplitter
        '
        Me.pnlSplitter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSplitter.BackColor = System.Drawing.Color.Transparent
        Me.pnlSplitter.IsSplitterFixed = True
        Me.pnlSplitter.Location = New System.Drawing.Point(12, 52)
        Me.pnlSplitter.Name = "pnlSplitter"
        '
        'pnlSplitter.Panel1
        '
        Me.pnlSplitter.Panel1.Controls.Add(Me.txtOriginal)
        '
        'pnlSplitter.Panel2
        '
        Me.pnlSplitter.Panel2.Controls.Add(Me.txtNew)
        Me.pnlSplitter.Size = New System.Drawing.Size(835, 342)
        Me.pnlSplitter.SplitterDistance = 411
        Me.pnlSplitter.SplitterWidth = 10
        Me.pnlSplitter.TabIndex = 12
        '
        'tsToolstrip
        '
        Me.tsToolstrip.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsToolstrip.AutoSize = False
        Me.tsToolstrip.BackColor = System.Drawing.Color.Transparent
        Me.tsToolstrip.Dock = System.Windows.Forms.DockStyle.None
        Me.tsToolstrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsToolstrip.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsToolstrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdAddFiles, Me.cmdAddFolder, Me.ToolStripSeparator1, Me.cmdClearAll, Me.ToolStripSeparator3, Me.cmdAddToStripList, Me.cmdEditStripList, Me.ToolStripSeparator2, Me.cmdOptions})
        Me.tsToolstrip.Location = New System.Drawing.Point(0, 0)
        Me.tsToolstrip.Name = "tsToolstrip"
        Me.tsToolstrip.Size = New System.Drawing.Size(860, 39)
        Me.tsToolstrip.TabIndex = 13
        '
        'cmdAddFiles
        '
        Me.cmdAddFiles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdAddFiles.Image = My.Resources.Resources.add2
        Me.cmdAddFiles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAddFiles.Name = "cmdAddFiles"
        Me.cmdAddFiles.Size = New System.Drawing.Size(36, 36)
        Me.cmdAddFiles.Text = "Add files"
        '
        'cmdAddFolder
        '
        Me.cmdAddFolder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdAddFolder.Image = My.Resources.Resources.folder_add
        Me.cmdAddFolder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAddFolder.Name = "cmdAddFolder"
        Me.cmdAddFolder.Size = New System.Drawing.Size(36, 36)
        Me.cmdAddFolder.Text = "Add all files from a folder"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'cmdClearAll
        '
        Me.cmdClearAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdClearAll.Image = My.Resources.Resources.window_new
        Me.cmdClearAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdClearAll.Name = "cmdClearAll"
        Me.cmdClearAll.Size = New System.Drawing.Size(36, 36)
        Me.cmdClearAll.Text = "Clear All"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'cmdAddToStripList
        '
        Me.cmdAddToStripList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdAddToStripList.Image = My.Resources.Resources.note_add
        Me.cmdAddToStripList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAddToStripList.Name = "cmdAddToStripList"
        Me.cmdAddToStripList.Size = New System.Drawing.Size(36, 36)
        Me.cmdAddToStripList.Text = "Add selected to Strip List"
        '
        'cmdEditStripList
        '
        Me.cmdEditStripList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdEditStripList.Image = My.Resources.Resources.note_edit
        Me.cmdEditStripList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdEditStripList.Name = "cmdEditStripList"
        Me.cmdEditStripList.Size = New System.Drawing.Size(36, 36)
        Me.cmdEditStripList.Text = "Edit Strip List"
        Me.cmdEditStripList.ToolTipText = "Edit Strip List"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'cmdOptions
        '
        Me.cmdOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdOptions.Image = My.Resources.Resources.gear_32x32
        Me.cmdOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdOptions.Name = "cmdOptions"
        Me.cmdOptions.Size = New System.Drawing.Size(36, 36)
        Me.cmdOptions.Text = "Options"
        Me.cmdOptions.ToolTipText = "Options"
        '
        'chkFixYear
        '
        Me.chkFixYear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkFixYear.AutoSize = True
        Me.chkFixYear.BackColor = System.Drawing.Color.Transparent
        Me.chkFixYear.Checked = True
        Me.chkFixYear.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFixYear.Location = New System.Drawing.Point(13, 435)
        Me.chkFixYear.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFixYear.Name = "chkFixYear"
        Me.chkFixYear.Size = New System.Drawing.Size(76, 20)
        Me.chkFixYear.TabIndex = 14
        Me.chkFixYear.Text = "Fix Year"
        Me.chkFixYear.UseVisualStyleBackColor = False
        '
        'frmMain
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(859, 461)
        Me.Controls.Add(Me.chkFixYear)
        Me.Controls.Add(Me.tsToolstrip)
        Me.Controls.Add(Me.pnlSplitter)
        Me.Controls.Add(Me.chkTitleCase)
        Me.Controls.Add(Me.chkStripPeriods)
        Me.Controls.Add(Me.txtPaths)
        Me.Controls.Add(Me.cmdConvert)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(850, 400)
        Me.Name = "frmMain"
        Me.Opacity = 0.9990000128746033R
        Me.Text = "frmMain"
        Me.pnlSplitter.Panel1.ResumeLayout(False)
        Me.pnlSplitter.Panel1.PerformLayout()
        Me.pnlSplitter.Panel2.ResumeLayout(False)
        Me.pnlSplitter.Panel2.PerformLayout()
        CType(Me.pnlSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSplitter.ResumeLayout(False)
        Me.tsToolstrip.ResumeLayout(False)
        Me.tsToolstrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents cmdConvert As System.Windows.Forms.Button
    Private WithEvents txtPaths As System.Windows.Forms.TextBox
    Private WithEvents chkStripPeriods As System.Windows.Forms.CheckBox
    Friend WithEvents txtOriginal As Normeto.Controls.SyncTextBox
    Friend WithEvents txtNew As Normeto.Controls.SyncTextBox
    Friend WithEvents chkTitleCase As System.Windows.Forms.CheckBox
    Friend WithEvents pnlSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents tsToolstrip As Normeto.Controls.ToolStrip
    Friend WithEvents cmdAddFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdAddFolder As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdClearAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdAddToStripList As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdEditStripList As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdOptions As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkFixYear As System.Windows.Forms.CheckBox

End Class
