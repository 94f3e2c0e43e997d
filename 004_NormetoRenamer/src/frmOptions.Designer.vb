Imports Normeto.Inherits.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOptions
    Inherits frmOptionsBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.grpExclusions = New System.Windows.Forms.GroupBox()
        Me.txtExcluded = New System.Windows.Forms.TextBox()
        Me.lvExcluded = New Normeto.Controls.ListView()
        Me.cmdAddExcluded = New System.Windows.Forms.Button()
        Me.lvSplitList = New Normeto.Controls.ListView()
        Me.chkNotepad = New System.Windows.Forms.CheckBox()
        Me.txtNotepad = New System.Windows.Forms.TextBox()
        Me.cmdNotepad = New System.Windows.Forms.Button()
        Me.lblNotepad = New System.Windows.Forms.Label()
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
        Me.grpExclusions.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlGeneral
        '
        Me.pnlGeneral.BackColor = System.Drawing.Color.Transparent
        Me.pnlGeneral.Controls.Add(Me.lblNotepad)
        Me.pnlGeneral.Controls.Add(Me.txtNotepad)
        Me.pnlGeneral.Controls.Add(Me.cmdNotepad)
        Me.pnlGeneral.Controls.Add(Me.chkNotepad)
        Me.pnlGeneral.Controls.Add(Me.grpExclusions)
        Me.pnlGeneral.Location = New System.Drawing.Point(4, 88)
        Me.pnlGeneral.Size = New System.Drawing.Size(518, 437)
        '
        'pnlApplication
        '
        Me.pnlApplication.Size = New System.Drawing.Size(450, 258)
        '
        'pnlDebug
        '
        Me.pnlDebug.Controls.Add(Me.lvSplitList)
        Me.pnlDebug.Location = New System.Drawing.Point(1231, 478)
        Me.pnlDebug.Size = New System.Drawing.Size(320, 162)
        Me.pnlDebug.Controls.SetChildIndex(Me.chkShowObjectIDs, 0)
        Me.pnlDebug.Controls.SetChildIndex(Me.chkShowLVColumnWidths, 0)
        Me.pnlDebug.Controls.SetChildIndex(Me.lvSplitList, 0)
        '
        'pnlBottomBar
        '
        Me.pnlBottomBar.Location = New System.Drawing.Point(0, 531)
        Me.pnlBottomBar.Size = New System.Drawing.Size(534, 52)
        '
        'pnlHeader
        '
        Me.pnlHeader.Size = New System.Drawing.Size(534, 81)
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
        Me.cmdApply.Location = New System.Drawing.Point(-4105, 10)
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
        Me.cmdSave.Location = New System.Drawing.Point(-3995, 10)
        '
        'cmdCancel
        '
        Me.cmdCancel.FlatAppearance.BorderSize = 2
        Me.cmdCancel.Location = New System.Drawing.Point(-3886, 10)
        '
        'lstApplicationLogStyle
        '
        Me.lstApplicationLogStyle.Size = New System.Drawing.Size(189, 24)
        '
        'chkShowLVColumnWidths
        '
        Me.chkShowLVColumnWidths.Location = New System.Drawing.Point(11, 119)
        '
        'chkShowObjectIDs
        '
        Me.chkShowObjectIDs.Location = New System.Drawing.Point(11, 139)
        '
        'grpExclusions
        '
        Me.grpExclusions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpExclusions.BackColor = System.Drawing.Color.Transparent
        Me.grpExclusions.Controls.Add(Me.txtExcluded)
        Me.grpExclusions.Controls.Add(Me.lvExcluded)
        Me.grpExclusions.Controls.Add(Me.cmdAddExcluded)
        Me.grpExclusions.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.grpExclusions.Location = New System.Drawing.Point(9, 118)
        Me.grpExclusions.Margin = New System.Windows.Forms.Padding(4)
        Me.grpExclusions.Name = "grpExclusions"
        Me.grpExclusions.Padding = New System.Windows.Forms.Padding(2, 12, 4, 4)
        Me.grpExclusions.Size = New System.Drawing.Size(497, 307)
        Me.grpExclusions.TabIndex = 12
        Me.grpExclusions.TabStop = False
        Me.grpExclusions.Text = "Exclude these Extensions"
        '
        'txtExcluded
        '
        Me.txtExcluded.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtExcluded.BackColor = System.Drawing.Color.DimGray
        Me.txtExcluded.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtExcluded.Location = New System.Drawing.Point(8, 21)
        Me.txtExcluded.Name = "txtExcluded"
        Me.txtExcluded.Size = New System.Drawing.Size(450, 22)
        Me.txtExcluded.TabIndex = 0
        '
        'lvExcluded
        '
        Me.lvExcluded.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvExcluded.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lvExcluded.BackgroundImage = CType(resources.GetObject("lvExcluded.BackgroundImage"), System.Drawing.Image)
        Me.lvExcluded.BackgroundImageTiled = True
        Me.lvExcluded.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvExcluded.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvExcluded.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvExcluded.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvExcluded.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvExcluded.FullRowSelect = True
        Me.lvExcluded.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvExcluded.HideSelection = False
        Me.lvExcluded.Location = New System.Drawing.Point(8, 47)
        Me.lvExcluded.Name = "lvExcluded"
        Me.lvExcluded.OwnerDraw = True
        Me.lvExcluded.SetItemFocusOnly = False
        Me.lvExcluded.ShowColumnWidths = False
        Me.lvExcluded.ShowGroups = False
        Me.lvExcluded.ShowItemToolTips = True
        Me.lvExcluded.Size = New System.Drawing.Size(481, 251)
        Me.lvExcluded.TabIndex = 2
        Me.lvExcluded.UseCompatibleStateImageBehavior = False
        Me.lvExcluded.View = System.Windows.Forms.View.Details
        '
        'cmdAddExcluded
        '
        Me.cmdAddExcluded.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddExcluded.BackColor = System.Drawing.Color.Transparent
        Me.cmdAddExcluded.FlatAppearance.BorderSize = 0
        Me.cmdAddExcluded.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmdAddExcluded.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAddExcluded.Image = Global.Normeto.Renamer.My.Resources.Resources.add2_24x24
        Me.cmdAddExcluded.Location = New System.Drawing.Point(464, 20)
        Me.cmdAddExcluded.Name = "cmdAddExcluded"
        Me.cmdAddExcluded.Size = New System.Drawing.Size(25, 25)
        Me.cmdAddExcluded.TabIndex = 1
        Me.cmdAddExcluded.UseVisualStyleBackColor = False
        '
        'lvSplitList
        '
        Me.lvSplitList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvSplitList.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lvSplitList.BackgroundImage = CType(resources.GetObject("lvSplitList.BackgroundImage"), System.Drawing.Image)
        Me.lvSplitList.BackgroundImageTiled = True
        Me.lvSplitList.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvSplitList.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvSplitList.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvSplitList.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvSplitList.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvSplitList.FullRowSelect = True
        Me.lvSplitList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvSplitList.HideSelection = False
        Me.lvSplitList.Location = New System.Drawing.Point(11, 12)
        Me.lvSplitList.Name = "lvSplitList"
        Me.lvSplitList.OwnerDraw = True
        Me.lvSplitList.SetItemFocusOnly = False
        Me.lvSplitList.ShowColumnWidths = False
        Me.lvSplitList.ShowGroups = False
        Me.lvSplitList.ShowItemToolTips = True
        Me.lvSplitList.Size = New System.Drawing.Size(298, 101)
        Me.lvSplitList.TabIndex = 16
        Me.lvSplitList.UseCompatibleStateImageBehavior = False
        Me.lvSplitList.View = System.Windows.Forms.View.Details
        '
        'chkNotepad
        '
        Me.chkNotepad.AutoSize = True
        Me.chkNotepad.Location = New System.Drawing.Point(11, 11)
        Me.chkNotepad.Name = "chkNotepad"
        Me.chkNotepad.Size = New System.Drawing.Size(231, 20)
        Me.chkNotepad.TabIndex = 13
        Me.chkNotepad.Text = "Open the file list with this text editor:"
        Me.chkNotepad.UseVisualStyleBackColor = True
        '
        'txtNotepad
        '
        Me.txtNotepad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtNotepad.BackColor = System.Drawing.Color.DimGray
        Me.txtNotepad.ForeColor = System.Drawing.Color.White
        Me.txtNotepad.Location = New System.Drawing.Point(31, 33)
        Me.txtNotepad.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtNotepad.Name = "txtNotepad"
        Me.txtNotepad.Size = New System.Drawing.Size(437, 22)
        Me.txtNotepad.TabIndex = 102
        '
        'cmdNotepad
        '
        Me.cmdNotepad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNotepad.BackColor = System.Drawing.Color.DarkGray
        Me.cmdNotepad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNotepad.ForeColor = System.Drawing.Color.White
        Me.cmdNotepad.Image = Global.Normeto.Renamer.My.Resources.Resources.folder_24x24
        Me.cmdNotepad.Location = New System.Drawing.Point(478, 32)
        Me.cmdNotepad.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.cmdNotepad.Name = "cmdNotepad"
        Me.cmdNotepad.Size = New System.Drawing.Size(28, 24)
        Me.cmdNotepad.TabIndex = 101
        Me.cmdNotepad.UseVisualStyleBackColor = False
        '
        'lblNotepad
        '
        Me.lblNotepad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblNotepad.BackColor = System.Drawing.Color.Transparent
        Me.lblNotepad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotepad.Location = New System.Drawing.Point(28, 59)
        Me.lblNotepad.Name = "lblNotepad"
        Me.lblNotepad.Size = New System.Drawing.Size(470, 55)
        Me.lblNotepad.TabIndex = 103
        Me.lblNotepad.Text = resources.GetString("lblNotepad.Text")
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.ClientSize = New System.Drawing.Size(534, 583)
        Me.MinimumSize = New System.Drawing.Size(550, 400)
        Me.Name = "frmOptions"
        Me.Opacity = 0.9990000128746033R
        Me.Text = "frmOptions - Normeto"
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
        Me.grpExclusions.ResumeLayout(False)
        Me.grpExclusions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents grpExclusions As System.Windows.Forms.GroupBox
    Friend WithEvents txtExcluded As System.Windows.Forms.TextBox
    Friend WithEvents lvExcluded As Controls.ListView
    Friend WithEvents cmdAddExcluded As System.Windows.Forms.Button
    Friend WithEvents lvSplitList As Controls.ListView
    Private WithEvents lblNotepad As System.Windows.Forms.Label
    Private WithEvents txtNotepad As System.Windows.Forms.TextBox
    Private WithEvents cmdNotepad As System.Windows.Forms.Button
    Friend WithEvents chkNotepad As System.Windows.Forms.CheckBox
End Class
