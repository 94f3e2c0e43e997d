<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits Global.Normeto.[Inherits].Forms.FormBase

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
        Me.pnlPlayers = New Global.Normeto.Controls.Panel()
        Me.tsToolstrip = New Global.Normeto.Controls.ToolStrip()
        Me.cmdStartSession = New System.Windows.Forms.ToolStripSplitButton()
        Me.ResumeSessionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdOptions = New System.Windows.Forms.ToolStripButton()
        Me.cmdPlayers = New System.Windows.Forms.ToolStripButton()
        Me.cmdHistory = New System.Windows.Forms.ToolStripButton()
        Me.tsToolstrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlPlayers
        '
        Me.pnlPlayers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPlayers.AutoScroll = True
        Me.pnlPlayers.Location = New System.Drawing.Point(12, 52)
        Me.pnlPlayers.Name = "pnlPlayers"
        Me.pnlPlayers.Size = New System.Drawing.Size(660, 297)
        Me.pnlPlayers.TabIndex = 1
        '
        'tsToolstrip
        '
        Me.tsToolstrip.BackColor = System.Drawing.Color.Transparent
        Me.tsToolstrip.BackgroundImage = My.Resources.Resources.Tile_Green_8x8A
        Me.tsToolstrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsToolstrip.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsToolstrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdStartSession, Me.cmdOptions, Me.cmdPlayers, Me.cmdHistory})
        Me.tsToolstrip.Location = New System.Drawing.Point(0, 0)
        Me.tsToolstrip.Name = "tsToolstrip"
        Me.tsToolstrip.Padding = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tsToolstrip.Size = New System.Drawing.Size(684, 39)
        Me.tsToolstrip.TabIndex = 2
        Me.tsToolstrip.Text = "ToolStrip1"
        '
        'cmdStartSession
        '
        Me.cmdStartSession.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResumeSessionToolStripMenuItem})
        Me.cmdStartSession.Image = My.Resources.Resources.play_32x32
        Me.cmdStartSession.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdStartSession.Name = "cmdStartSession"
        Me.cmdStartSession.Size = New System.Drawing.Size(48, 36)
        Me.cmdStartSession.ToolTipText = "Start a Session"
        '
        'ResumeSessionToolStripMenuItem
        '
        Me.ResumeSessionToolStripMenuItem.Image = My.Resources.Resources.ResumeSession_32x32
        Me.ResumeSessionToolStripMenuItem.Name = "ResumeSessionToolStripMenuItem"
        Me.ResumeSessionToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.ResumeSessionToolStripMenuItem.Text = "Resume Session"
        '
        'cmdOptions
        '
        Me.cmdOptions.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdOptions.Image = My.Resources.Resources.Options_32x32
        Me.cmdOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdOptions.Name = "cmdOptions"
        Me.cmdOptions.Size = New System.Drawing.Size(36, 36)
        Me.cmdOptions.Text = "Options"
        Me.cmdOptions.ToolTipText = "Options"
        '
        'cmdPlayers
        '
        Me.cmdPlayers.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdPlayers.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdPlayers.Image = My.Resources.Resources.pawns_32x32
        Me.cmdPlayers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPlayers.Name = "cmdPlayers"
        Me.cmdPlayers.Size = New System.Drawing.Size(36, 36)
        Me.cmdPlayers.Text = "Players"
        Me.cmdPlayers.ToolTipText = "Player Management"
        '
        'cmdHistory
        '
        Me.cmdHistory.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdHistory.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdHistory.Image = My.Resources.Resources.history_32x32
        Me.cmdHistory.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdHistory.Name = "cmdHistory"
        Me.cmdHistory.Size = New System.Drawing.Size(36, 36)
        Me.cmdHistory.Text = "ToolStripButton1"
        '
        'frmMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = My.Resources.Resources.TileBlue_8x8
        Me.ClientSize = New System.Drawing.Size(684, 361)
        Me.Controls.Add(Me.tsToolstrip)
        Me.Controls.Add(Me.pnlPlayers)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(700, 400)
        Me.Name = "frmMain"
        Me.Opacity = 0.999!
        Me.Text = "frmMain"
        Me.tsToolstrip.ResumeLayout(False)
        Me.tsToolstrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pnlPlayers As Global.Normeto.Controls.Panel
    Friend WithEvents tsToolstrip As Global.Normeto.Controls.ToolStrip
    Friend WithEvents cmdOptions As ToolStripButton
    Friend WithEvents cmdPlayers As ToolStripButton
    Friend WithEvents cmdStartSession As ToolStripSplitButton
    Friend WithEvents ResumeSessionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents cmdHistory As ToolStripButton
End Class
