<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBookmarks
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBookmarks))
        Me.pnlHeader = New Normeto.Controls.Panel()
        Me.imgBanner = New System.Windows.Forms.PictureBox()
        Me.imgIcon = New System.Windows.Forms.PictureBox()
        Me.lvTracks = New Normeto.Controls.PKListView()
        Me.lblItems = New System.Windows.Forms.Label()
        Me.pnlHeader.SuspendLayout()
        CType(Me.imgBanner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.Black
        Me.pnlHeader.BackgroundImage = CType(resources.GetObject("pnlHeader.BackgroundImage"), System.Drawing.Image)
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.imgBanner)
        Me.pnlHeader.Controls.Add(Me.imgIcon)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Margin = New System.Windows.Forms.Padding(4, 4, 4, 15)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(584, 55)
        Me.pnlHeader.TabIndex = 2
        '
        'imgBanner
        '
        Me.imgBanner.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgBanner.BackColor = System.Drawing.Color.Transparent
        Me.imgBanner.Image = CType(resources.GetObject("imgBanner.Image"), System.Drawing.Image)
        Me.imgBanner.Location = New System.Drawing.Point(411, 12)
        Me.imgBanner.Margin = New System.Windows.Forms.Padding(4)
        Me.imgBanner.Name = "imgBanner"
        Me.imgBanner.Size = New System.Drawing.Size(170, 35)
        Me.imgBanner.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgBanner.TabIndex = 5
        Me.imgBanner.TabStop = False
        '
        'imgIcon
        '
        Me.imgIcon.BackColor = System.Drawing.Color.Transparent
        Me.imgIcon.Image = CType(resources.GetObject("imgIcon.Image"), System.Drawing.Image)
        Me.imgIcon.Location = New System.Drawing.Point(8, 4)
        Me.imgIcon.Margin = New System.Windows.Forms.Padding(5)
        Me.imgIcon.Name = "imgIcon"
        Me.imgIcon.Size = New System.Drawing.Size(48, 48)
        Me.imgIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgIcon.TabIndex = 4
        Me.imgIcon.TabStop = False
        '
        'lvTracks
        '
        Me.lvTracks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvTracks.BackColor = System.Drawing.Color.DimGray
        Me.lvTracks.BackgroundImage = My.Resources.Resources.TileGray_7x7
        Me.lvTracks.BackgroundImageTiled = True
        Me.lvTracks.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvTracks.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvTracks.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvTracks.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvTracks.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvTracks.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvTracks.FullRowSelect = True
        Me.lvTracks.HideSelection = False
        Me.lvTracks.Location = New System.Drawing.Point(9, 65)
        Me.lvTracks.Margin = New System.Windows.Forms.Padding(4)
        Me.lvTracks.Name = "lvTracks"
        Me.lvTracks.OwnerDraw = True
        Me.lvTracks.SetItemFocusOnly = False
        Me.lvTracks.ShowColumnWidths = False
        Me.lvTracks.ShowGroups = False
        Me.lvTracks.ShowID = False
        Me.lvTracks.ShowItemToolTips = True
        Me.lvTracks.Size = New System.Drawing.Size(566, 267)
        Me.lvTracks.TabIndex = 3
        Me.lvTracks.UseCompatibleStateImageBehavior = False
        Me.lvTracks.View = System.Windows.Forms.View.Details
        '
        'lblItems
        '
        Me.lblItems.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblItems.AutoSize = True
        Me.lblItems.BackColor = System.Drawing.Color.Transparent
        Me.lblItems.Location = New System.Drawing.Point(6, 336)
        Me.lblItems.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblItems.Name = "lblItems"
        Me.lblItems.Size = New System.Drawing.Size(47, 16)
        Me.lblItems.TabIndex = 8
        Me.lblItems.Text = "#Items"
        '
        'frmBookmarks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImage = My.Resources.Resources.TileBlue_8x8
        Me.ClientSize = New System.Drawing.Size(584, 361)
        Me.Controls.Add(Me.lblItems)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.lvTracks)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(600, 400)
        Me.Name = "frmBookmarks"
        Me.Opacity = 0.999!
        Me.Text = "frmBookmarks"
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        CType(Me.imgBanner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pnlHeader As Normeto.Controls.Panel
    Friend WithEvents imgBanner As System.Windows.Forms.PictureBox
    Friend WithEvents imgIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lvTracks As Normeto.Controls.PKListView
    Private WithEvents lblItems As System.Windows.Forms.Label
End Class
