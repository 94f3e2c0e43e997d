<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHistory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHistory))
        Me.lvSessions = New Normeto.Controls.PKListView()
        Me.lvDetails = New Normeto.Controls.ListView()
        Me.pnlSplitter = New System.Windows.Forms.SplitContainer()
        Me.pnlHeader = New Normeto.Controls.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblPlayer = New System.Windows.Forms.Label()
        CType(Me.pnlSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSplitter.Panel1.SuspendLayout()
        Me.pnlSplitter.Panel2.SuspendLayout()
        Me.pnlSplitter.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lvSessions
        '
        Me.lvSessions.BackColor = System.Drawing.Color.DimGray
        Me.lvSessions.BackgroundImage = CType(resources.GetObject("lvSessions.BackgroundImage"), System.Drawing.Image)
        Me.lvSessions.BackgroundImageTiled = True
        Me.lvSessions.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvSessions.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvSessions.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvSessions.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvSessions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvSessions.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvSessions.FullRowSelect = True
        Me.lvSessions.HideSelection = False
        Me.lvSessions.Location = New System.Drawing.Point(0, 0)
        Me.lvSessions.Name = "lvSessions"
        Me.lvSessions.OwnerDraw = True
        Me.lvSessions.SetItemFocusOnly = False
        Me.lvSessions.ShowColumnWidths = False
        Me.lvSessions.ShowGroups = False
        Me.lvSessions.ShowID = False
        Me.lvSessions.ShowItemToolTips = True
        Me.lvSessions.Size = New System.Drawing.Size(250, 320)
        Me.lvSessions.TabIndex = 0
        Me.lvSessions.UseCompatibleStateImageBehavior = False
        Me.lvSessions.View = System.Windows.Forms.View.Details
        '
        'lvDetails
        '
        Me.lvDetails.BackColor = System.Drawing.Color.DimGray
        Me.lvDetails.BackgroundImage = CType(resources.GetObject("lvDetails.BackgroundImage"), System.Drawing.Image)
        Me.lvDetails.BackgroundImageTiled = True
        Me.lvDetails.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvDetails.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvDetails.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvDetails.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvDetails.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvDetails.FullRowSelect = True
        Me.lvDetails.HideSelection = False
        Me.lvDetails.Location = New System.Drawing.Point(0, 0)
        Me.lvDetails.Name = "lvDetails"
        Me.lvDetails.OwnerDraw = True
        Me.lvDetails.SetItemFocusOnly = False
        Me.lvDetails.ShowColumnWidths = False
        Me.lvDetails.ShowGroups = False
        Me.lvDetails.ShowItemToolTips = True
        Me.lvDetails.Size = New System.Drawing.Size(521, 320)
        Me.lvDetails.TabIndex = 18
        Me.lvDetails.UseCompatibleStateImageBehavior = False
        Me.lvDetails.View = System.Windows.Forms.View.Details
        '
        'pnlSplitter
        '
        Me.pnlSplitter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSplitter.Location = New System.Drawing.Point(11, 58)
        Me.pnlSplitter.Name = "pnlSplitter"
        '
        'pnlSplitter.Panel1
        '
        Me.pnlSplitter.Panel1.Controls.Add(Me.lvSessions)
        Me.pnlSplitter.Panel1MinSize = 250
        '
        'pnlSplitter.Panel2
        '
        Me.pnlSplitter.Panel2.Controls.Add(Me.lvDetails)
        Me.pnlSplitter.Size = New System.Drawing.Size(779, 320)
        Me.pnlSplitter.SplitterDistance = 250
        Me.pnlSplitter.SplitterWidth = 8
        Me.pnlSplitter.TabIndex = 19
        '
        'pnlHeader
        '
        Me.pnlHeader.BackgroundImage = My.Resources.Resources.Tile_Green_8x8A
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.PictureBox1)
        Me.pnlHeader.Controls.Add(Me.lblPlayer)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(802, 52)
        Me.pnlHeader.TabIndex = 20
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.history_48x48
        Me.PictureBox1.Location = New System.Drawing.Point(11, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 15
        Me.PictureBox1.TabStop = False
        '
        'lblPlayer
        '
        Me.lblPlayer.AutoSize = True
        Me.lblPlayer.BackColor = System.Drawing.Color.Transparent
        Me.lblPlayer.Font = New System.Drawing.Font("Calibri", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlayer.Location = New System.Drawing.Point(61, 3)
        Me.lblPlayer.Name = "lblPlayer"
        Me.lblPlayer.Size = New System.Drawing.Size(123, 42)
        Me.lblPlayer.TabIndex = 14
        Me.lblPlayer.Text = "History"
        '
        'frmHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(802, 390)
        Me.Controls.Add(Me.pnlSplitter)
        Me.Controls.Add(Me.pnlHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmHistory"
        Me.Opacity = 0.9990000128746033R
        Me.Text = "frmHistory"
        Me.pnlSplitter.Panel1.ResumeLayout(False)
        Me.pnlSplitter.Panel2.ResumeLayout(False)
        CType(Me.pnlSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSplitter.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lvSessions As Normeto.Controls.PKListView
    Friend WithEvents lvDetails As Normeto.Controls.ListView
    Friend WithEvents pnlSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlHeader As Normeto.Controls.Panel
    Friend WithEvents lblPlayer As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
