<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStartSession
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStartSession))
        Me.lvSelected = New Normeto.Controls.PKListView()
        Me.lvList = New Normeto.Controls.PKListView()
        Me.cmd9Ball = New System.Windows.Forms.Button()
        Me.cmdCribbage = New System.Windows.Forms.Button()
        Me.cmd8Ball = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New Normeto.Controls.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lvSelected
        '
        Me.lvSelected.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lvSelected.BackColor = System.Drawing.Color.DimGray
        Me.lvSelected.BackgroundImage = CType(resources.GetObject("lvSelected.BackgroundImage"), System.Drawing.Image)
        Me.lvSelected.BackgroundImageTiled = True
        Me.lvSelected.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvSelected.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvSelected.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvSelected.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvSelected.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvSelected.FullRowSelect = True
        Me.lvSelected.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvSelected.HideSelection = False
        Me.lvSelected.Location = New System.Drawing.Point(276, 51)
        Me.lvSelected.Name = "lvSelected"
        Me.lvSelected.OwnerDraw = True
        Me.lvSelected.SetItemFocusOnly = False
        Me.lvSelected.ShowColumnWidths = False
        Me.lvSelected.ShowGroups = False
        Me.lvSelected.ShowID = False
        Me.lvSelected.ShowItemToolTips = True
        Me.lvSelected.Size = New System.Drawing.Size(220, 181)
        Me.lvSelected.TabIndex = 4
        Me.lvSelected.UseCompatibleStateImageBehavior = False
        Me.lvSelected.View = System.Windows.Forms.View.Details
        '
        'lvList
        '
        Me.lvList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lvList.BackColor = System.Drawing.Color.DimGray
        Me.lvList.BackgroundImage = CType(resources.GetObject("lvList.BackgroundImage"), System.Drawing.Image)
        Me.lvList.BackgroundImageTiled = True
        Me.lvList.ColumnBackground = System.Drawing.Color.DimGray
        Me.lvList.ColumnForeground = System.Drawing.Color.WhiteSmoke
        Me.lvList.ColumnHeaderBackground = System.Drawing.Color.DimGray
        Me.lvList.ColumnSeparator = System.Drawing.Color.WhiteSmoke
        Me.lvList.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lvList.FullRowSelect = True
        Me.lvList.HideSelection = False
        Me.lvList.Location = New System.Drawing.Point(12, 51)
        Me.lvList.Name = "lvList"
        Me.lvList.OwnerDraw = True
        Me.lvList.SetItemFocusOnly = False
        Me.lvList.ShowColumnWidths = False
        Me.lvList.ShowGroups = False
        Me.lvList.ShowID = False
        Me.lvList.ShowItemToolTips = True
        Me.lvList.Size = New System.Drawing.Size(220, 181)
        Me.lvList.TabIndex = 3
        Me.lvList.UseCompatibleStateImageBehavior = False
        Me.lvList.View = System.Windows.Forms.View.Details
        '
        'cmd9Ball
        '
        Me.cmd9Ball.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd9Ball.AutoSize = True
        Me.cmd9Ball.BackColor = System.Drawing.Color.DimGray
        Me.cmd9Ball.BackgroundImage = Global.Normeto.CueSports.My.Resources.Resources.Ball_9_48x48
        Me.cmd9Ball.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd9Ball.Enabled = False
        Me.cmd9Ball.FlatAppearance.BorderSize = 2
        Me.cmd9Ball.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd9Ball.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd9Ball.Image = Global.Normeto.CueSports.My.Resources.Resources.play_start_24x24
        Me.cmd9Ball.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmd9Ball.Location = New System.Drawing.Point(183, 243)
        Me.cmd9Ball.Name = "cmd9Ball"
        Me.cmd9Ball.Size = New System.Drawing.Size(141, 56)
        Me.cmd9Ball.TabIndex = 2
        Me.cmd9Ball.Text = "Nine Ball"
        Me.cmd9Ball.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd9Ball.UseVisualStyleBackColor = False
        '
        'cmdCribbage
        '
        Me.cmdCribbage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCribbage.BackColor = System.Drawing.Color.DimGray
        Me.cmdCribbage.BackgroundImage = Global.Normeto.CueSports.My.Resources.Resources.Ball_15_48x48
        Me.cmdCribbage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdCribbage.Enabled = False
        Me.cmdCribbage.FlatAppearance.BorderSize = 2
        Me.cmdCribbage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCribbage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCribbage.Image = Global.Normeto.CueSports.My.Resources.Resources.play_start_24x24
        Me.cmdCribbage.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCribbage.Location = New System.Drawing.Point(355, 243)
        Me.cmdCribbage.Name = "cmdCribbage"
        Me.cmdCribbage.Size = New System.Drawing.Size(141, 56)
        Me.cmdCribbage.TabIndex = 1
        Me.cmdCribbage.Text = " Cribbage"
        Me.cmdCribbage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCribbage.UseVisualStyleBackColor = False
        '
        'cmd8Ball
        '
        Me.cmd8Ball.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd8Ball.AutoSize = True
        Me.cmd8Ball.BackColor = System.Drawing.Color.DimGray
        Me.cmd8Ball.BackgroundImage = Global.Normeto.CueSports.My.Resources.Resources.Ball_8_48x48
        Me.cmd8Ball.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd8Ball.Enabled = False
        Me.cmd8Ball.FlatAppearance.BorderSize = 2
        Me.cmd8Ball.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd8Ball.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd8Ball.Image = Global.Normeto.CueSports.My.Resources.Resources.play_start_24x24
        Me.cmd8Ball.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmd8Ball.Location = New System.Drawing.Point(12, 243)
        Me.cmd8Ball.Name = "cmd8Ball"
        Me.cmd8Ball.Size = New System.Drawing.Size(141, 56)
        Me.cmd8Ball.TabIndex = 0
        Me.cmd8Ball.Text = "Eight Ball"
        Me.cmd8Ball.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd8Ball.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = Global.Normeto.CueSports.My.Resources.Resources.navigate_right2_32x32
        Me.PictureBox1.Location = New System.Drawing.Point(238, 124)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(49, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(340, 25)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Select the Players for this Session"
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = Global.Normeto.CueSports.My.Resources.Resources.Tile_Green_8x8A
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(509, 45)
        Me.Panel1.TabIndex = 8
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = Global.Normeto.CueSports.My.Resources.Resources.pawns_32x32
        Me.PictureBox2.Location = New System.Drawing.Point(11, 6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 7
        Me.PictureBox2.TabStop = False
        '
        'frmStartSession
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.Normeto.CueSports.My.Resources.Resources.TileBlue_8x8
        Me.ClientSize = New System.Drawing.Size(509, 311)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lvSelected)
        Me.Controls.Add(Me.lvList)
        Me.Controls.Add(Me.cmd9Ball)
        Me.Controls.Add(Me.cmdCribbage)
        Me.Controls.Add(Me.cmd8Ball)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(525, 9999)
        Me.MinimumSize = New System.Drawing.Size(525, 350)
        Me.Name = "frmStartSession"
        Me.Opacity = 0.9990000128746033R
        Me.Text = "Would you like to play a game?"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmd8Ball As System.Windows.Forms.Button
    Friend WithEvents cmdCribbage As System.Windows.Forms.Button
    Friend WithEvents cmd9Ball As System.Windows.Forms.Button
    Friend WithEvents lvList As Normeto.Controls.PKListView
    Friend WithEvents lvSelected As Normeto.Controls.PKListView
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As Normeto.Controls.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
End Class
