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
        Me.imglstCatalogs = New System.Windows.Forms.ImageList(Me.components)
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.lnkCreateCatalog = New System.Windows.Forms.LinkLabel()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.pnlPanel = New System.Windows.Forms.Panel()
        Me.imgIcon = New System.Windows.Forms.PictureBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lvCatalogs = New Normeto.Controls.ListView()
        Me.pnlPanel.SuspendLayout()
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imglstCatalogs
        '
        Me.imglstCatalogs.ImageStream = CType(resources.GetObject("imglstCatalogs.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstCatalogs.TransparentColor = System.Drawing.Color.Transparent
        Me.imglstCatalogs.Images.SetKeyName(0, "Folder 16x16.png")
        Me.imglstCatalogs.Images.SetKeyName(1, "Folder - Locked 16x16.png")
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Catalog"
        Me.ColumnHeader1.Width = 180
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.Color.DimGray
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(272, 283)
        Me.cmdClose.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(91, 31)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'lnkCreateCatalog
        '
        Me.lnkCreateCatalog.ActiveLinkColor = System.Drawing.Color.Gold
        Me.lnkCreateCatalog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkCreateCatalog.AutoSize = True
        Me.lnkCreateCatalog.BackColor = System.Drawing.Color.Transparent
        Me.lnkCreateCatalog.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkCreateCatalog.ForeColor = System.Drawing.Color.Gold
        Me.lnkCreateCatalog.LinkColor = System.Drawing.Color.Gold
        Me.lnkCreateCatalog.Location = New System.Drawing.Point(13, 290)
        Me.lnkCreateCatalog.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lnkCreateCatalog.Name = "lnkCreateCatalog"
        Me.lnkCreateCatalog.Size = New System.Drawing.Size(132, 16)
        Me.lnkCreateCatalog.TabIndex = 2
        Me.lnkCreateCatalog.TabStop = True
        Me.lnkCreateCatalog.Text = "Create a new Catalog"
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Playlist Count"
        Me.ColumnHeader2.Width = 80
        '
        'pnlPanel
        '
        Me.pnlPanel.BackColor = System.Drawing.Color.White
        Me.pnlPanel.BackgroundImage = CType(resources.GetObject("pnlPanel.BackgroundImage"), System.Drawing.Image)
        Me.pnlPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPanel.Controls.Add(Me.imgIcon)
        Me.pnlPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPanel.Location = New System.Drawing.Point(0, 0)
        Me.pnlPanel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlPanel.Name = "pnlPanel"
        Me.pnlPanel.Size = New System.Drawing.Size(376, 60)
        Me.pnlPanel.TabIndex = 0
        '
        'imgIcon
        '
        Me.imgIcon.BackColor = System.Drawing.Color.Transparent
        Me.imgIcon.Image = My.Resources.Resources.frmOptions_Catalogs_48x48
        Me.imgIcon.Location = New System.Drawing.Point(7, 4)
        Me.imgIcon.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.imgIcon.Name = "imgIcon"
        Me.imgIcon.Size = New System.Drawing.Size(48, 48)
        Me.imgIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgIcon.TabIndex = 4
        Me.imgIcon.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Folder 16x16.png")
        Me.ImageList1.Images.SetKeyName(1, "Folder - Locked 16x16.png")
        '
        'lvCatalogs
        '
        Me.lvCatalogs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvCatalogs.BackColor = System.Drawing.Color.DimGray
        Me.lvCatalogs.BackgroundImage = CType(resources.GetObject("lvCatalogs.BackgroundImage"), System.Drawing.Image)
        Me.lvCatalogs.BackgroundImageTiled = True
        Me.lvCatalogs.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvCatalogs.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvCatalogs.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvCatalogs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvCatalogs.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvCatalogs.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvCatalogs.ForeColor = System.Drawing.Color.White
        Me.lvCatalogs.FullRowSelect = True
        Me.lvCatalogs.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvCatalogs.HideSelection = False
        Me.lvCatalogs.Location = New System.Drawing.Point(8, 68)
        Me.lvCatalogs.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lvCatalogs.Name = "lvCatalogs"
        Me.lvCatalogs.OwnerDraw = True
        Me.lvCatalogs.SetItemFocusOnly = False
        Me.lvCatalogs.ShowColumnWidths = False
        Me.lvCatalogs.ShowGroups = False
        Me.lvCatalogs.ShowItemToolTips = True
        Me.lvCatalogs.Size = New System.Drawing.Size(360, 203)
        Me.lvCatalogs.SmallImageList = Me.ImageList1
        Me.lvCatalogs.TabIndex = 1
        Me.lvCatalogs.UseCompatibleStateImageBehavior = False
        Me.lvCatalogs.View = System.Windows.Forms.View.Details
        '
        'frmCatalogs
        '
        Me.AcceptButton = Me.cmdClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(376, 327)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lnkCreateCatalog)
        Me.Controls.Add(Me.pnlPanel)
        Me.Controls.Add(Me.lvCatalogs)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MinimumSize = New System.Drawing.Size(392, 366)
        Me.Name = "frmCatalogs"
        Me.Opacity = 0.999!
        Me.Text = "Catalogs"
        Me.pnlPanel.ResumeLayout(False)
        Me.pnlPanel.PerformLayout()
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents imglstCatalogs As System.Windows.Forms.ImageList
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lnkCreateCatalog As System.Windows.Forms.LinkLabel
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlPanel As System.Windows.Forms.Panel
    Friend WithEvents imgIcon As System.Windows.Forms.PictureBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lvCatalogs As Normeto.Controls.ListView
End Class
