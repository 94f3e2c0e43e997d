<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCatalogs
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCatalogs))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.imglstCatalogs = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.pnlPanel = New System.Windows.Forms.Panel()
        Me.imgBanner = New System.Windows.Forms.PictureBox()
        Me.imgIcon = New System.Windows.Forms.PictureBox()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lnkCreateCatalog = New System.Windows.Forms.LinkLabel()
        Me.lvCatalogs = New Normeto.Controls.ListView()
        Me.pnlPanel.SuspendLayout()
        CType(Me.imgBanner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.Color.Gray
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(284, 220)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(91, 31)
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'imglstCatalogs
        '
        Me.imglstCatalogs.ImageStream = CType(resources.GetObject("imglstCatalogs.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstCatalogs.TransparentColor = System.Drawing.Color.Transparent
        Me.imglstCatalogs.Images.SetKeyName(0, "Folder 16x16.png")
        Me.imglstCatalogs.Images.SetKeyName(1, "Folder - Locked 16x16.png")
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.Color.Gray
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(185, 220)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(91, 31)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'pnlPanel
        '
        Me.pnlPanel.BackColor = System.Drawing.Color.White
        Me.pnlPanel.BackgroundImage = My.Resources.Resources.TileBlue_8x8
        Me.pnlPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPanel.Controls.Add(Me.imgBanner)
        Me.pnlPanel.Controls.Add(Me.imgIcon)
        Me.pnlPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPanel.Location = New System.Drawing.Point(0, 0)
        Me.pnlPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlPanel.Name = "pnlPanel"
        Me.pnlPanel.Size = New System.Drawing.Size(384, 60)
        Me.pnlPanel.TabIndex = 5
        '
        'imgBanner
        '
        Me.imgBanner.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgBanner.BackColor = System.Drawing.Color.Transparent
        Me.imgBanner.Image = CType(resources.GetObject("imgBanner.Image"), System.Drawing.Image)
        Me.imgBanner.Location = New System.Drawing.Point(242, 14)
        Me.imgBanner.Margin = New System.Windows.Forms.Padding(4)
        Me.imgBanner.Name = "imgBanner"
        Me.imgBanner.Size = New System.Drawing.Size(130, 40)
        Me.imgBanner.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgBanner.TabIndex = 6
        Me.imgBanner.TabStop = False
        '
        'imgIcon
        '
        Me.imgIcon.BackColor = System.Drawing.Color.Transparent
        Me.imgIcon.Image = My.Resources.Resources.Banner_Catalogs_Icon_48x48
        Me.imgIcon.Location = New System.Drawing.Point(8, 6)
        Me.imgIcon.Margin = New System.Windows.Forms.Padding(4)
        Me.imgIcon.Name = "imgIcon"
        Me.imgIcon.Size = New System.Drawing.Size(48, 48)
        Me.imgIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgIcon.TabIndex = 4
        Me.imgIcon.TabStop = False
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Playlist Count"
        Me.ColumnHeader2.Width = 80
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Catalog"
        Me.ColumnHeader1.Width = 180
        '
        'lnkCreateCatalog
        '
        Me.lnkCreateCatalog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkCreateCatalog.AutoSize = True
        Me.lnkCreateCatalog.BackColor = System.Drawing.Color.Transparent
        Me.lnkCreateCatalog.LinkColor = System.Drawing.Color.Yellow
        Me.lnkCreateCatalog.Location = New System.Drawing.Point(5, 227)
        Me.lnkCreateCatalog.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lnkCreateCatalog.Name = "lnkCreateCatalog"
        Me.lnkCreateCatalog.Size = New System.Drawing.Size(85, 16)
        Me.lnkCreateCatalog.TabIndex = 7
        Me.lnkCreateCatalog.TabStop = True
        Me.lnkCreateCatalog.Text = "New Catalog"
        '
        'lvCatalogs
        '
        Me.lvCatalogs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvCatalogs.BackColor = System.Drawing.Color.DimGray
        Me.lvCatalogs.BackgroundImage = CType(resources.GetObject("lvCatalogs.BackgroundImage"), System.Drawing.Image)
        Me.lvCatalogs.BackgroundImageTiled = True
        Me.lvCatalogs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvCatalogs.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvCatalogs.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvCatalogs.FullRowSelect = True
        Me.lvCatalogs.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvCatalogs.HideSelection = False
        Me.lvCatalogs.Location = New System.Drawing.Point(9, 68)
        Me.lvCatalogs.Margin = New System.Windows.Forms.Padding(4)
        Me.lvCatalogs.Name = "lvCatalogs"
        Me.lvCatalogs.OwnerDraw = True
        Me.lvCatalogs.SetItemFocusOnly = False
        Me.lvCatalogs.ShowColumnWidths = False
        Me.lvCatalogs.ShowGroups = False
        Me.lvCatalogs.ShowItemToolTips = True
        Me.lvCatalogs.Size = New System.Drawing.Size(364, 144)
        Me.lvCatalogs.SmallImageList = Me.imglstCatalogs
        Me.lvCatalogs.TabIndex = 6
        Me.lvCatalogs.UseCompatibleStateImageBehavior = False
        Me.lvCatalogs.View = System.Windows.Forms.View.Details
        '
        'frmCatalogs
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.TileBlue_8x8
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(384, 261)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.pnlPanel)
        Me.Controls.Add(Me.lnkCreateCatalog)
        Me.Controls.Add(Me.lvCatalogs)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(400, 300)
        Me.Name = "frmCatalogs"
        Me.Opacity = 0.999!
        Me.Text = "frmCatalogs"
        Me.pnlPanel.ResumeLayout(False)
        Me.pnlPanel.PerformLayout()
        CType(Me.imgBanner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cmdCancel As Button
    Friend WithEvents imglstCatalogs As ImageList
    Friend WithEvents cmdOK As Button
    Friend WithEvents pnlPanel As Panel
    Friend WithEvents imgBanner As PictureBox
    Friend WithEvents imgIcon As PictureBox
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents lnkCreateCatalog As LinkLabel
    Friend WithEvents lvCatalogs As Normeto.Controls.ListView
End Class
