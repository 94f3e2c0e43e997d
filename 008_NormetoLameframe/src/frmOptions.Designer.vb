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
        Me.components = New System.ComponentModel.Container()
        Me.pnlProfiles = New Normeto.Controls.Panel()
        Me.lvProfiles = New Normeto.Controls.ListView()
        Me.ilProfiles = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdNewProfile = New System.Windows.Forms.Button()
        Me.cmdEditProfile = New System.Windows.Forms.Button()
        Me.cmdCopyProfile = New System.Windows.Forms.Button()
        Me.cmdDeleteProfile = New System.Windows.Forms.Button()
        Me.cmdImportProfiles = New System.Windows.Forms.Button()
        Me.cmdExportProfiles = New System.Windows.Forms.Button()
        Me.lblFFMpegCmd = New System.Windows.Forms.Label()
        Me.txtFFMpegCmd = New System.Windows.Forms.TextBox()
        Me.pnlGeneral.SuspendLayout()
        Me.pnlProfiles.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlGeneral
        '
        Me.pnlGeneral.BackColor = System.Drawing.Color.Transparent
        Me.pnlGeneral.Controls.Add(Me.lblFFMpegCmd)
        Me.pnlGeneral.Controls.Add(Me.txtFFMpegCmd)
        '
        'lblFFMpegCmd
        '
        Me.lblFFMpegCmd.BackColor = System.Drawing.Color.Transparent
        Me.lblFFMpegCmd.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblFFMpegCmd.Location = New System.Drawing.Point(16, 15)
        Me.lblFFMpegCmd.Name = "lblFFMpegCmd"
        Me.lblFFMpegCmd.Size = New System.Drawing.Size(150, 20)
        Me.lblFFMpegCmd.TabIndex = 1
        Me.lblFFMpegCmd.Text = "FFMpeg Command"
        '
        'txtFFMpegCmd
        '
        Me.txtFFMpegCmd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtFFMpegCmd.BackColor = System.Drawing.Color.DimGray
        Me.txtFFMpegCmd.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtFFMpegCmd.Location = New System.Drawing.Point(170, 12)
        Me.txtFFMpegCmd.Name = "txtFFMpegCmd"
        Me.txtFFMpegCmd.Size = New System.Drawing.Size(576, 22)
        Me.txtFFMpegCmd.TabIndex = 2
        '
        'pnlProfiles
        '
        Me.pnlProfiles.BackColor = System.Drawing.Color.Transparent
        Me.pnlProfiles.Controls.Add(Me.cmdNewProfile)
        Me.pnlProfiles.Controls.Add(Me.cmdEditProfile)
        Me.pnlProfiles.Controls.Add(Me.cmdCopyProfile)
        Me.pnlProfiles.Controls.Add(Me.cmdDeleteProfile)
        Me.pnlProfiles.Controls.Add(Me.cmdImportProfiles)
        Me.pnlProfiles.Controls.Add(Me.cmdExportProfiles)
        Me.pnlProfiles.Controls.Add(Me.lvProfiles)
        Me.pnlProfiles.Location = New System.Drawing.Point(8, 88)
        Me.pnlProfiles.Name = "pnlProfiles"
        Me.pnlProfiles.Padding = New System.Windows.Forms.Padding(8)
        Me.pnlProfiles.Size = New System.Drawing.Size(762, 409)
        Me.pnlProfiles.TabIndex = 100
        '
        'cmdNewProfile
        '
        Me.cmdNewProfile.BackColor = System.Drawing.Color.Transparent
        Me.cmdNewProfile.FlatAppearance.BorderSize = 0
        Me.cmdNewProfile.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmdNewProfile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNewProfile.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdNewProfile.Image = My.Resources.Resources.add2_24x24
        Me.cmdNewProfile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNewProfile.Location = New System.Drawing.Point(11, 11)
        Me.cmdNewProfile.Name = "cmdNewProfile"
        Me.cmdNewProfile.Size = New System.Drawing.Size(90, 30)
        Me.cmdNewProfile.TabIndex = 1
        Me.cmdNewProfile.Text = "New"
        Me.cmdNewProfile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNewProfile.UseVisualStyleBackColor = False
        '
        'cmdEditProfile
        '
        Me.cmdEditProfile.BackColor = System.Drawing.Color.Transparent
        Me.cmdEditProfile.FlatAppearance.BorderSize = 0
        Me.cmdEditProfile.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmdEditProfile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEditProfile.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdEditProfile.Image = My.Resources.Resources.form_blue_24x24
        Me.cmdEditProfile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEditProfile.Location = New System.Drawing.Point(107, 11)
        Me.cmdEditProfile.Name = "cmdEditProfile"
        Me.cmdEditProfile.Size = New System.Drawing.Size(90, 30)
        Me.cmdEditProfile.TabIndex = 2
        Me.cmdEditProfile.Text = "Edit"
        Me.cmdEditProfile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEditProfile.UseVisualStyleBackColor = False
        '
        'cmdCopyProfile
        '
        Me.cmdCopyProfile.BackColor = System.Drawing.Color.Transparent
        Me.cmdCopyProfile.FlatAppearance.BorderSize = 0
        Me.cmdCopyProfile.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmdCopyProfile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCopyProfile.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdCopyProfile.Image = My.Resources.Resources.copy_24x24
        Me.cmdCopyProfile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCopyProfile.Location = New System.Drawing.Point(203, 11)
        Me.cmdCopyProfile.Name = "cmdCopyProfile"
        Me.cmdCopyProfile.Size = New System.Drawing.Size(90, 30)
        Me.cmdCopyProfile.TabIndex = 3
        Me.cmdCopyProfile.Text = "Copy"
        Me.cmdCopyProfile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCopyProfile.UseVisualStyleBackColor = False
        '
        'cmdDeleteProfile
        '
        Me.cmdDeleteProfile.BackColor = System.Drawing.Color.Transparent
        Me.cmdDeleteProfile.FlatAppearance.BorderSize = 0
        Me.cmdDeleteProfile.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmdDeleteProfile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDeleteProfile.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdDeleteProfile.Image = My.Resources.Resources.delete2_24x24
        Me.cmdDeleteProfile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDeleteProfile.Location = New System.Drawing.Point(299, 11)
        Me.cmdDeleteProfile.Name = "cmdDeleteProfile"
        Me.cmdDeleteProfile.Size = New System.Drawing.Size(90, 30)
        Me.cmdDeleteProfile.TabIndex = 4
        Me.cmdDeleteProfile.Text = "Delete"
        Me.cmdDeleteProfile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDeleteProfile.UseVisualStyleBackColor = False
        '
        'cmdImportProfiles
        '
        Me.cmdImportProfiles.BackColor = System.Drawing.Color.Transparent
        Me.cmdImportProfiles.FlatAppearance.BorderSize = 0
        Me.cmdImportProfiles.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmdImportProfiles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdImportProfiles.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdImportProfiles.Image = My.Resources.Resources.import2_24x24
        Me.cmdImportProfiles.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdImportProfiles.Location = New System.Drawing.Point(395, 11)
        Me.cmdImportProfiles.Name = "cmdImportProfiles"
        Me.cmdImportProfiles.Size = New System.Drawing.Size(90, 30)
        Me.cmdImportProfiles.TabIndex = 5
        Me.cmdImportProfiles.Text = "Import"
        Me.cmdImportProfiles.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdImportProfiles.UseVisualStyleBackColor = False
        '
        'cmdExportProfiles
        '
        Me.cmdExportProfiles.BackColor = System.Drawing.Color.Transparent
        Me.cmdExportProfiles.FlatAppearance.BorderSize = 0
        Me.cmdExportProfiles.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.cmdExportProfiles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdExportProfiles.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdExportProfiles.Image = My.Resources.Resources.export2_24x24
        Me.cmdExportProfiles.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdExportProfiles.Location = New System.Drawing.Point(491, 11)
        Me.cmdExportProfiles.Name = "cmdExportProfiles"
        Me.cmdExportProfiles.Size = New System.Drawing.Size(90, 30)
        Me.cmdExportProfiles.TabIndex = 6
        Me.cmdExportProfiles.Text = "Export"
        Me.cmdExportProfiles.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdExportProfiles.UseVisualStyleBackColor = False
        '
        'lvProfiles
        '
        Me.lvProfiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvProfiles.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lvProfiles.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvProfiles.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvProfiles.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvProfiles.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvProfiles.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvProfiles.FullRowSelect = True
        Me.lvProfiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvProfiles.HideSelection = False
        Me.lvProfiles.Location = New System.Drawing.Point(11, 47)
        Me.lvProfiles.MultiSelect = True
        Me.lvProfiles.Name = "lvProfiles"
        Me.lvProfiles.OwnerDraw = True
        Me.lvProfiles.SetItemFocusOnly = False
        Me.lvProfiles.ShowColumnWidths = False
        Me.lvProfiles.ShowGroups = False
        Me.lvProfiles.Size = New System.Drawing.Size(740, 351)
        Me.lvProfiles.SmallImageList = Me.ilProfiles
        Me.lvProfiles.TabIndex = 7
        Me.lvProfiles.UseCompatibleStateImageBehavior = False
        Me.lvProfiles.View = System.Windows.Forms.View.Details
        '
        'ilProfiles
        '
        Me.ilProfiles.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilProfiles.ImageSize = New System.Drawing.Size(24, 24)
        Me.ilProfiles.TransparentColor = System.Drawing.Color.Transparent
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.Controls.Add(Me.pnlProfiles)
        Me.Name = "frmOptions"
        Me.Text = "frmOptions - Normeto"
        Me.Controls.SetChildIndex(Me.pnlProfiles, 0)
        Me.pnlGeneral.ResumeLayout(False)
        Me.pnlGeneral.PerformLayout()
        Me.pnlProfiles.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlProfiles As Normeto.Controls.Panel
    Friend WithEvents lvProfiles As Normeto.Controls.ListView
    Friend WithEvents ilProfiles As System.Windows.Forms.ImageList
    Friend WithEvents cmdNewProfile As System.Windows.Forms.Button
    Friend WithEvents cmdEditProfile As System.Windows.Forms.Button
    Friend WithEvents cmdCopyProfile As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteProfile As System.Windows.Forms.Button
    Friend WithEvents cmdImportProfiles As System.Windows.Forms.Button
    Friend WithEvents cmdExportProfiles As System.Windows.Forms.Button
    Friend WithEvents lblFFMpegCmd As System.Windows.Forms.Label
    Friend WithEvents txtFFMpegCmd As System.Windows.Forms.TextBox
End Class
