<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdd2Playlist
    Inherits Normeto.Inherits.Forms.FormBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdd2Playlist))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.lvPlaylists = New Normeto.Controls.PKListView()
        Me.txtPlaylist = New System.Windows.Forms.TextBox()
        Me.chkNavigate = New System.Windows.Forms.CheckBox()
        Me.optPlaylist = New System.Windows.Forms.RadioButton()
        Me.optPlaylistNew = New System.Windows.Forms.RadioButton()
        Me.pnlPanel = New System.Windows.Forms.Panel()
        Me.imgIcon = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.pnlPanel.SuspendLayout()
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.Color.DimGray
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdCancel.Location = New System.Drawing.Point(329, 247)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(92, 31)
        Me.cmdCancel.TabIndex = 17
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.Color.DimGray
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdOK.Location = New System.Drawing.Point(226, 247)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(92, 31)
        Me.cmdOK.TabIndex = 16
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'lvPlaylists
        '
        Me.lvPlaylists.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvPlaylists.BackColor = System.Drawing.Color.DimGray
        Me.lvPlaylists.Enabled = False
        Me.lvPlaylists.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvPlaylists.FullRowSelect = True
        Me.lvPlaylists.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvPlaylists.HideSelection = False
        Me.lvPlaylists.Location = New System.Drawing.Point(226, 96)
        Me.lvPlaylists.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lvPlaylists.MultiSelect = False
        Me.lvPlaylists.Name = "lvPlaylists"
        Me.lvPlaylists.Size = New System.Drawing.Size(195, 140)
        Me.lvPlaylists.TabIndex = 15
        Me.lvPlaylists.UseCompatibleStateImageBehavior = False
        Me.lvPlaylists.View = System.Windows.Forms.View.Details
        '
        'txtPlaylist
        '
        Me.txtPlaylist.BackColor = System.Drawing.Color.DimGray
        Me.txtPlaylist.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtPlaylist.Location = New System.Drawing.Point(13, 96)
        Me.txtPlaylist.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtPlaylist.Name = "txtPlaylist"
        Me.txtPlaylist.Size = New System.Drawing.Size(196, 22)
        Me.txtPlaylist.TabIndex = 13
        '
        'chkNavigate
        '
        Me.chkNavigate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkNavigate.AutoSize = True
        Me.chkNavigate.BackColor = System.Drawing.Color.Transparent
        Me.chkNavigate.Location = New System.Drawing.Point(13, 253)
        Me.chkNavigate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkNavigate.Name = "chkNavigate"
        Me.chkNavigate.Size = New System.Drawing.Size(142, 20)
        Me.chkNavigate.TabIndex = 11
        Me.chkNavigate.Text = "&Navigate to Playlist"
        Me.chkNavigate.UseVisualStyleBackColor = False
        '
        'optPlaylist
        '
        Me.optPlaylist.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optPlaylist.AutoSize = True
        Me.optPlaylist.BackColor = System.Drawing.Color.Transparent
        Me.optPlaylist.Location = New System.Drawing.Point(226, 68)
        Me.optPlaylist.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.optPlaylist.Name = "optPlaylist"
        Me.optPlaylist.Size = New System.Drawing.Size(176, 20)
        Me.optPlaylist.TabIndex = 14
        Me.optPlaylist.TabStop = True
        Me.optPlaylist.Text = "&Select an existing Playlist"
        Me.optPlaylist.UseVisualStyleBackColor = False
        '
        'optPlaylistNew
        '
        Me.optPlaylistNew.AutoSize = True
        Me.optPlaylistNew.BackColor = System.Drawing.Color.Transparent
        Me.optPlaylistNew.Location = New System.Drawing.Point(13, 68)
        Me.optPlaylistNew.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.optPlaylistNew.Name = "optPlaylistNew"
        Me.optPlaylistNew.Size = New System.Drawing.Size(150, 20)
        Me.optPlaylistNew.TabIndex = 10
        Me.optPlaylistNew.TabStop = True
        Me.optPlaylistNew.Text = "&Create a new Playlist"
        Me.optPlaylistNew.UseVisualStyleBackColor = False
        '
        'pnlPanel
        '
        Me.pnlPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPanel.BackColor = System.Drawing.Color.DimGray
        Me.pnlPanel.BackgroundImage = My.Resources.Resources.TileGray_7x7
        Me.pnlPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPanel.Controls.Add(Me.imgIcon)
        Me.pnlPanel.Controls.Add(Me.lblHeader)
        Me.pnlPanel.Location = New System.Drawing.Point(-1, -1)
        Me.pnlPanel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 15)
        Me.pnlPanel.Name = "pnlPanel"
        Me.pnlPanel.Size = New System.Drawing.Size(443, 50)
        Me.pnlPanel.TabIndex = 9
        '
        'imgIcon
        '
        Me.imgIcon.BackColor = System.Drawing.Color.Transparent
        Me.imgIcon.Image = CType(resources.GetObject("imgIcon.Image"), System.Drawing.Image)
        Me.imgIcon.Location = New System.Drawing.Point(4, 4)
        Me.imgIcon.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.imgIcon.Name = "imgIcon"
        Me.imgIcon.Size = New System.Drawing.Size(44, 41)
        Me.imgIcon.TabIndex = 4
        Me.imgIcon.TabStop = False
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(56, 15)
        Me.lblHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(257, 16)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Adding the selected items to a Playlist"
        '
        'frmAdd2Playlist
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImage = My.Resources.Resources.TileBlue_8x8
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(434, 291)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lvPlaylists)
        Me.Controls.Add(Me.txtPlaylist)
        Me.Controls.Add(Me.chkNavigate)
        Me.Controls.Add(Me.optPlaylist)
        Me.Controls.Add(Me.optPlaylistNew)
        Me.Controls.Add(Me.pnlPanel)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(450, 330)
        Me.Name = "frmAdd2Playlist"
        Me.Opacity = 0.999!
        Me.Text = "Add to Playlist"
        Me.pnlPanel.ResumeLayout(False)
        Me.pnlPanel.PerformLayout()
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lvPlaylists As Normeto.Controls.PKListView
    Friend WithEvents txtPlaylist As System.Windows.Forms.TextBox
    Friend WithEvents chkNavigate As System.Windows.Forms.CheckBox
    Friend WithEvents optPlaylist As System.Windows.Forms.RadioButton
    Friend WithEvents optPlaylistNew As System.Windows.Forms.RadioButton
    Friend WithEvents pnlPanel As System.Windows.Forms.Panel
    Friend WithEvents imgIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblHeader As System.Windows.Forms.Label
End Class
