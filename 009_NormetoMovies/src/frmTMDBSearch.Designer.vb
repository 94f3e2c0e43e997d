<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTMDBSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTMDBSearch))
        Me.txtSearch = New Normeto.Controls.Textbox()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.lvResults = New Normeto.Controls.PKListView()
        Me.lblYear = New System.Windows.Forms.Label()
        Me.txtOverview = New Normeto.Controls.Textbox()
        Me.imgPoster = New System.Windows.Forms.PictureBox()
        Me.lvCast = New Normeto.Controls.PKListView()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtYear = New Normeto.Controls.Textbox()
        CType(Me.imgPoster, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtSearch
        '
        Me.txtSearch.BackColor = System.Drawing.Color.DimGray
        Me.txtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtSearch.Location = New System.Drawing.Point(12, 11)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(465, 26)
        Me.txtSearch.TabIndex = 0
        '
        'cmdSearch
        '
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Image = My.Resources.Resources.Search_24x24
        Me.cmdSearch.Location = New System.Drawing.Point(546, 11)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(28, 26)
        Me.cmdSearch.TabIndex = 1
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'lvResults
        '
        Me.lvResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvResults.BackColor = System.Drawing.Color.DimGray
        Me.lvResults.BackgroundImage = CType(resources.GetObject("lvResults.BackgroundImage"), System.Drawing.Image)
        Me.lvResults.BackgroundImageTiled = True
        Me.lvResults.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvResults.FullRowSelect = True
        Me.lvResults.HideSelection = False
        Me.lvResults.Location = New System.Drawing.Point(12, 48)
        Me.lvResults.Name = "lvResults"
        Me.lvResults.OwnerDraw = True
        Me.lvResults.SetItemFocusOnly = False
        Me.lvResults.ShowColumnWidths = False
        Me.lvResults.ShowGroups = False
        Me.lvResults.ShowID = False
        Me.lvResults.ShowItemToolTips = True
        Me.lvResults.Size = New System.Drawing.Size(768, 221)
        Me.lvResults.TabIndex = 2
        Me.lvResults.UseCompatibleStateImageBehavior = False
        Me.lvResults.View = System.Windows.Forms.View.Details
        '
        'lblYear
        '
        Me.lblYear.AutoSize = True
        Me.lblYear.BackColor = System.Drawing.Color.Transparent
        Me.lblYear.Location = New System.Drawing.Point(9, 301)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(16, 18)
        Me.lblYear.TabIndex = 4
        Me.lblYear.Text = "#"
        '
        'txtOverview
        '
        Me.txtOverview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOverview.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtOverview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOverview.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtOverview.Location = New System.Drawing.Point(12, 327)
        Me.txtOverview.Multiline = True
        Me.txtOverview.Name = "txtOverview"
        Me.txtOverview.ReadOnly = True
        Me.txtOverview.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOverview.Size = New System.Drawing.Size(562, 91)
        Me.txtOverview.TabIndex = 5
        '
        'imgPoster
        '
        Me.imgPoster.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgPoster.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.imgPoster.Location = New System.Drawing.Point(580, 276)
        Me.imgPoster.Name = "imgPoster"
        Me.imgPoster.Size = New System.Drawing.Size(200, 300)
        Me.imgPoster.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgPoster.TabIndex = 6
        Me.imgPoster.TabStop = False
        '
        'lvCast
        '
        Me.lvCast.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvCast.BackColor = System.Drawing.Color.DimGray
        Me.lvCast.BackgroundImage = CType(resources.GetObject("lvCast.BackgroundImage"), System.Drawing.Image)
        Me.lvCast.BackgroundImageTiled = True
        Me.lvCast.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvCast.FullRowSelect = True
        Me.lvCast.HideSelection = False
        Me.lvCast.Location = New System.Drawing.Point(12, 424)
        Me.lvCast.Name = "lvCast"
        Me.lvCast.OwnerDraw = True
        Me.lvCast.SetItemFocusOnly = False
        Me.lvCast.ShowColumnWidths = False
        Me.lvCast.ShowGroups = False
        Me.lvCast.ShowID = False
        Me.lvCast.ShowItemToolTips = True
        Me.lvCast.Size = New System.Drawing.Size(562, 152)
        Me.lvCast.TabIndex = 7
        Me.lvCast.UseCompatibleStateImageBehavior = False
        Me.lvCast.View = System.Windows.Forms.View.Details
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(7, 276)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(24, 25)
        Me.lblTitle.TabIndex = 8
        Me.lblTitle.Text = "#"
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.FlatAppearance.BorderColor = System.Drawing.Color.WhiteSmoke
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Location = New System.Drawing.Point(655, 3)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(125, 42)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtYear
        '
        Me.txtYear.BackColor = System.Drawing.Color.DimGray
        Me.txtYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYear.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtYear.Location = New System.Drawing.Point(483, 11)
        Me.txtYear.Name = "txtYear"
        Me.txtYear.Size = New System.Drawing.Size(57, 26)
        Me.txtYear.TabIndex = 10
        '
        'frmTMDBSearch
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = My.Resources.Resources.TileBlue_8x8
        Me.ClientSize = New System.Drawing.Size(792, 587)
        Me.Controls.Add(Me.txtYear)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lvCast)
        Me.Controls.Add(Me.imgPoster)
        Me.Controls.Add(Me.txtOverview)
        Me.Controls.Add(Me.lblYear)
        Me.Controls.Add(Me.lvResults)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.txtSearch)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximumSize = New System.Drawing.Size(950, 660)
        Me.MinimumSize = New System.Drawing.Size(670, 320)
        Me.Name = "frmTMDBSearch"
        Me.Opacity = 0.999!
        Me.Text = "frmTMDBSearch"
        CType(Me.imgPoster, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtSearch As Normeto.Controls.Textbox
    Friend WithEvents cmdSearch As Button
    Friend WithEvents lvResults As Normeto.Controls.PKListView
    Friend WithEvents lblYear As Label
    Friend WithEvents txtOverview As Normeto.Controls.Textbox
    Friend WithEvents imgPoster As PictureBox
    Friend WithEvents lvCast As Normeto.Controls.PKListView
    Friend WithEvents lblTitle As Label
    Friend WithEvents cmdSave As Button
    Friend WithEvents txtYear As Normeto.Controls.Textbox
End Class
