<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmProgress
    Inherits [Inherits].Forms.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProgress))
        Me.chkKeepOpen = New System.Windows.Forms.CheckBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.pnlPanel = New System.Windows.Forms.Panel()
        Me.imgIcon = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblSkippedTracks = New System.Windows.Forms.Label()
        Me.lvItems = New Normeto.Controls.ListView()
        Me.btnExpand = New System.Windows.Forms.Button()
        Me.ProgressBar = New Normeto.Controls.ProgressBar()
        Me.pnlPanel.SuspendLayout()
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkKeepOpen
        '
        resources.ApplyResources(Me.chkKeepOpen, "chkKeepOpen")
        Me.chkKeepOpen.BackColor = System.Drawing.Color.Transparent
        Me.chkKeepOpen.Name = "chkKeepOpen"
        Me.chkKeepOpen.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.DimGray
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.cmdCancel, "cmdCancel")
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.Name = "lblStatus"
        '
        'pnlPanel
        '
        resources.ApplyResources(Me.pnlPanel, "pnlPanel")
        Me.pnlPanel.BackColor = System.Drawing.Color.Transparent
        Me.pnlPanel.BackgroundImage = My.Resources.Resources.TileGray_7x7
        Me.pnlPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPanel.Controls.Add(Me.imgIcon)
        Me.pnlPanel.Controls.Add(Me.lblTitle)
        Me.pnlPanel.Name = "pnlPanel"
        '
        'imgIcon
        '
        Me.imgIcon.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.imgIcon, "imgIcon")
        Me.imgIcon.Name = "imgIcon"
        Me.imgIcon.TabStop = False
        '
        'lblTitle
        '
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitle.Name = "lblTitle"
        '
        'lblSkippedTracks
        '
        resources.ApplyResources(Me.lblSkippedTracks, "lblSkippedTracks")
        Me.lblSkippedTracks.BackColor = System.Drawing.Color.Transparent
        Me.lblSkippedTracks.Name = "lblSkippedTracks"
        '
        'lvItems
        '
        Me.lvItems.BackColor = System.Drawing.Color.DimGray
        Me.lvItems.BackgroundImage = My.Resources.Resources.TileGray_7x7
        Me.lvItems.BackgroundImageTiled = True
        resources.ApplyResources(Me.lvItems, "lvItems")
        Me.lvItems.FullRowSelect = True
        Me.lvItems.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvItems.HideSelection = False
        Me.lvItems.Name = "lvItems"
        Me.lvItems.UseCompatibleStateImageBehavior = False
        Me.lvItems.View = System.Windows.Forms.View.Details
        '
        'btnExpand
        '
        resources.ApplyResources(Me.btnExpand, "btnExpand")
        Me.btnExpand.BackColor = System.Drawing.Color.Transparent
        Me.btnExpand.FlatAppearance.BorderSize = 0
        Me.btnExpand.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SteelBlue
        Me.btnExpand.Image = My.Resources.Resources.Extras_24x24
        Me.btnExpand.Name = "btnExpand"
        Me.btnExpand.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ProgressBar.DrawGradient = True
        Me.ProgressBar.DrawHatch = False
        Me.ProgressBar.DrawLabel = False
        Me.ProgressBar.GradientBottom = System.Drawing.Color.ForestGreen
        Me.ProgressBar.GradientTop = System.Drawing.Color.LimeGreen
        Me.ProgressBar.HatchColor = System.Drawing.Color.WhiteSmoke
        Me.ProgressBar.HatchStyle = System.Drawing.Drawing2D.HatchStyle.Horizontal
        resources.ApplyResources(Me.ProgressBar, "ProgressBar")
        Me.ProgressBar.Maximum = 100
        Me.ProgressBar.Minimum = 0
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.ProgressBarColor = System.Drawing.Color.Blue
        Me.ProgressBar.Value = 0
        '
        'frmProgress
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImage = My.Resources.Resources.TileBlue_8x8
        Me.CancelButton = Me.cmdCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.btnExpand)
        Me.Controls.Add(Me.chkKeepOpen)
        Me.Controls.Add(Me.lvItems)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.pnlPanel)
        Me.Controls.Add(Me.lblSkippedTracks)
        Me.DoubleBuffered = True
        Me.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProgress"
        Me.Opacity = 0.99R
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.pnlPanel.ResumeLayout(False)
        Me.pnlPanel.PerformLayout()
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkKeepOpen As CheckBox
    Friend WithEvents lvItems As Controls.ListView
    Friend WithEvents cmdCancel As Button
    Friend WithEvents imgIcon As PictureBox
    Friend WithEvents lblStatus As Label
    Friend WithEvents pnlPanel As Panel
    Friend WithEvents lblTitle As Label
    Private WithEvents lblSkippedTracks As Label
    Friend WithEvents btnExpand As Button
    Friend WithEvents ProgressBar As Controls.ProgressBar
End Class
