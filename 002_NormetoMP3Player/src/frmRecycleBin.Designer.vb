<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecycleBin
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlHeader = New Normeto.Controls.Panel()
        Me.imgIcon = New System.Windows.Forms.PictureBox()
        Me.lvTracks = New Normeto.Controls.PKListView()
        Me.lblItems = New System.Windows.Forms.Label()
        Me.btnRestore = New System.Windows.Forms.Button()
        Me.pnlHeader.SuspendLayout()
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.Black
        Me.pnlHeader.BackgroundImage = My.Resources.Resources.TileGray_7x7
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.imgIcon)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(584, 55)
        Me.pnlHeader.TabIndex = 2
        '
        'imgIcon
        '
        Me.imgIcon.BackColor = System.Drawing.Color.Transparent
        Me.imgIcon.Image = My.Resources.Resources.Banner_Recycle_Bin_Icon_48x48
        Me.imgIcon.Location = New System.Drawing.Point(8, 4)
        Me.imgIcon.Name = "imgIcon"
        Me.imgIcon.Size = New System.Drawing.Size(48, 48)
        Me.imgIcon.TabIndex = 4
        Me.imgIcon.TabStop = False
        '
        'lvTracks
        '
        Me.lvTracks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvTracks.BackColor = System.Drawing.Color.DimGray
        Me.lvTracks.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvTracks.FullRowSelect = True
        Me.lvTracks.HideSelection = False
        Me.lvTracks.Location = New System.Drawing.Point(12, 64)
        Me.lvTracks.Name = "lvTracks"
        Me.lvTracks.Size = New System.Drawing.Size(560, 300)
        Me.lvTracks.TabIndex = 0
        Me.lvTracks.UseCompatibleStateImageBehavior = False
        Me.lvTracks.View = System.Windows.Forms.View.Details
        '
        'lblItems
        '
        Me.lblItems.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblItems.BackColor = System.Drawing.Color.Transparent
        Me.lblItems.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblItems.Location = New System.Drawing.Point(12, 374)
        Me.lblItems.Name = "lblItems"
        Me.lblItems.Size = New System.Drawing.Size(200, 20)
        Me.lblItems.TabIndex = 3
        Me.lblItems.Text = "0 Tracks"
        '
        'btnRestore
        '
        Me.btnRestore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRestore.Enabled = False
        Me.btnRestore.Location = New System.Drawing.Point(472, 370)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(100, 28)
        Me.btnRestore.TabIndex = 1
        Me.btnRestore.Text = "&Restore"
        '
        'frmRecycleBin
        '
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(584, 406)
        Me.Controls.Add(Me.btnRestore)
        Me.Controls.Add(Me.lblItems)
        Me.Controls.Add(Me.lvTracks)
        Me.Controls.Add(Me.pnlHeader)
        Me.Name = "frmRecycleBin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Recycle Bin"
        Me.pnlHeader.ResumeLayout(False)
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlHeader As Normeto.Controls.Panel
    Friend WithEvents imgIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lvTracks As Normeto.Controls.PKListView
    Friend WithEvents lblItems As System.Windows.Forms.Label
    Friend WithEvents btnRestore As System.Windows.Forms.Button
End Class
