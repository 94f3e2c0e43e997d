<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmTMDBDetails
    Inherits Normeto.Inherits.Forms.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTMDBDetails))
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lvCast = New Normeto.Controls.PKListView()
        Me.imgPoster = New System.Windows.Forms.PictureBox()
        Me.txtOverview = New Normeto.Controls.Textbox()
        Me.lblYear = New System.Windows.Forms.Label()
        CType(Me.imgPoster, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(5, 7)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(43, 39)
        Me.lblTitle.TabIndex = 13
        Me.lblTitle.Text = "#"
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
        Me.lvCast.Location = New System.Drawing.Point(12, 226)
        Me.lvCast.MultiSelect = False
        Me.lvCast.Name = "lvCast"
        Me.lvCast.OwnerDraw = True
        Me.lvCast.SetItemFocusOnly = False
        Me.lvCast.ShowColumnWidths = False
        Me.lvCast.ShowGroups = False
        Me.lvCast.ShowID = False
        Me.lvCast.ShowItemToolTips = True
        Me.lvCast.Size = New System.Drawing.Size(474, 236)
        Me.lvCast.TabIndex = 12
        Me.lvCast.UseCompatibleStateImageBehavior = False
        Me.lvCast.View = System.Windows.Forms.View.Tile
        '
        'imgPoster
        '
        Me.imgPoster.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgPoster.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.imgPoster.Location = New System.Drawing.Point(492, 12)
        Me.imgPoster.Name = "imgPoster"
        Me.imgPoster.Size = New System.Drawing.Size(300, 450)
        Me.imgPoster.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgPoster.TabIndex = 11
        Me.imgPoster.TabStop = False
        '
        'txtOverview
        '
        Me.txtOverview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOverview.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtOverview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOverview.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverview.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtOverview.Location = New System.Drawing.Point(12, 78)
        Me.txtOverview.Multiline = True
        Me.txtOverview.Name = "txtOverview"
        Me.txtOverview.ReadOnly = True
        Me.txtOverview.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOverview.Size = New System.Drawing.Size(474, 142)
        Me.txtOverview.TabIndex = 10
        Me.txtOverview.TabStop = False
        '
        'lblYear
        '
        Me.lblYear.AutoSize = True
        Me.lblYear.BackColor = System.Drawing.Color.Transparent
        Me.lblYear.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYear.Location = New System.Drawing.Point(7, 50)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(27, 25)
        Me.lblYear.TabIndex = 9
        Me.lblYear.Text = "#"
        '
        'frmTMDBDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(804, 475)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lvCast)
        Me.Controls.Add(Me.imgPoster)
        Me.Controls.Add(Me.txtOverview)
        Me.Controls.Add(Me.lblYear)
        Me.MinimumSize = New System.Drawing.Size(820, 514)
        Me.Name = "frmTMDBDetails"
        Me.Opacity = 0.99900001287460327R
        Me.Text = "frmTMDBDetails"
        CType(Me.imgPoster, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As Label
    Friend WithEvents lvCast As Normeto.Controls.PKListView
    Friend WithEvents imgPoster As PictureBox
    Friend WithEvents txtOverview As Normeto.Controls.Textbox
    Friend WithEvents lblYear As Label
End Class
