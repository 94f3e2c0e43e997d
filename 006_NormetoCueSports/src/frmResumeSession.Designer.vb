<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResumeSession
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmResumeSession))
        Me.Panel1 = New Normeto.Controls.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlSplitter = New System.Windows.Forms.SplitContainer()
        Me.lvSessions = New Normeto.Controls.PKListView()
        Me.lvDetails = New Normeto.Controls.ListView()
        Me.cmdResume = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSplitter.Panel1.SuspendLayout()
        Me.pnlSplitter.Panel2.SuspendLayout()
        Me.pnlSplitter.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = My.Resources.Resources.Tile_Green_8x8A
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(739, 43)
        Me.Panel1.TabIndex = 9
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.pawn_32x32
        Me.PictureBox2.Location = New System.Drawing.Point(11, 4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 7
        Me.PictureBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(49, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(206, 18)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Select the Session to resume:"
        '
        'pnlSplitter
        '
        Me.pnlSplitter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSplitter.Location = New System.Drawing.Point(12, 49)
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
        Me.pnlSplitter.Size = New System.Drawing.Size(715, 301)
        Me.pnlSplitter.SplitterDistance = 250
        Me.pnlSplitter.SplitterWidth = 8
        Me.pnlSplitter.TabIndex = 20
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
        Me.lvSessions.Size = New System.Drawing.Size(250, 301)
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
        Me.lvDetails.Size = New System.Drawing.Size(457, 301)
        Me.lvDetails.TabIndex = 18
        Me.lvDetails.UseCompatibleStateImageBehavior = False
        Me.lvDetails.View = System.Windows.Forms.View.Details
        '
        'cmdResume
        '
        Me.cmdResume.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdResume.AutoSize = True
        Me.cmdResume.BackColor = System.Drawing.Color.DimGray
        Me.cmdResume.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdResume.Image = My.Resources.Resources.play_32x32
        Me.cmdResume.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdResume.Location = New System.Drawing.Point(621, 356)
        Me.cmdResume.Name = "cmdResume"
        Me.cmdResume.Size = New System.Drawing.Size(106, 40)
        Me.cmdResume.TabIndex = 21
        Me.cmdResume.Text = "Resume"
        Me.cmdResume.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdResume.UseVisualStyleBackColor = False
        '
        'frmResumeSession
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.TileBlue_8x8
        Me.ClientSize = New System.Drawing.Size(739, 408)
        Me.Controls.Add(Me.cmdResume)
        Me.Controls.Add(Me.pnlSplitter)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmResumeSession"
        Me.Opacity = 0.9990000128746033R
        Me.Text = "frmResumeSession"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSplitter.Panel1.ResumeLayout(False)
        Me.pnlSplitter.Panel2.ResumeLayout(False)
        CType(Me.pnlSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSplitter.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As Normeto.Controls.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents lvSessions As Normeto.Controls.PKListView
    Friend WithEvents lvDetails As Normeto.Controls.ListView
    Friend WithEvents cmdResume As System.Windows.Forms.Button
End Class
