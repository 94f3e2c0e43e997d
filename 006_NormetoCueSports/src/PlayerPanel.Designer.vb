<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PlayerPanel
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.pnlPlayer = New Normeto.Controls.Panel()
        Me.pnlPlayerSub = New Normeto.Controls.Panel()
        Me.imgPlayer = New System.Windows.Forms.PictureBox()
        Me.lblPlayerWL = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.imgPlayerRank = New System.Windows.Forms.PictureBox()
        Me.lblPlayer = New System.Windows.Forms.Label()
        Me.pnlPlayer.SuspendLayout()
        Me.pnlPlayerSub.SuspendLayout()
        CType(Me.imgPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPlayerRank, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlPlayer
        '
        Me.pnlPlayer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPlayer.Controls.Add(Me.pnlPlayerSub)
        Me.pnlPlayer.Controls.Add(Me.lblPlayerWL)
        Me.pnlPlayer.Controls.Add(Me.Label1)
        Me.pnlPlayer.Controls.Add(Me.Label6)
        Me.pnlPlayer.Controls.Add(Me.imgPlayerRank)
        Me.pnlPlayer.Controls.Add(Me.lblPlayer)
        Me.pnlPlayer.Location = New System.Drawing.Point(0, 0)
        Me.pnlPlayer.Name = "pnlPlayer"
        Me.pnlPlayer.Size = New System.Drawing.Size(165, 305)
        Me.pnlPlayer.TabIndex = 1
        '
        'pnlPlayerSub
        '
        Me.pnlPlayerSub.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPlayerSub.Controls.Add(Me.imgPlayer)
        Me.pnlPlayerSub.Location = New System.Drawing.Point(-1, 34)
        Me.pnlPlayerSub.Name = "pnlPlayerSub"
        Me.pnlPlayerSub.Padding = New System.Windows.Forms.Padding(6)
        Me.pnlPlayerSub.Size = New System.Drawing.Size(164, 212)
        Me.pnlPlayerSub.TabIndex = 13
        '
        'imgPlayer
        '
        Me.imgPlayer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgPlayer.Image = My.Resources.Resources.PlayerUnknown_76x100
        Me.imgPlayer.Location = New System.Drawing.Point(7, 6)
        Me.imgPlayer.Name = "imgPlayer"
        Me.imgPlayer.Size = New System.Drawing.Size(150, 200)
        Me.imgPlayer.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgPlayer.TabIndex = 0
        Me.imgPlayer.TabStop = False
        '
        'lblPlayerWL
        '
        Me.lblPlayerWL.AutoSize = True
        Me.lblPlayerWL.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlayerWL.Location = New System.Drawing.Point(52, 273)
        Me.lblPlayerWL.Name = "lblPlayerWL"
        Me.lblPlayerWL.Size = New System.Drawing.Size(29, 18)
        Me.lblPlayerWL.TabIndex = 12
        Me.lblPlayerWL.Text = "0-0"
        Me.lblPlayerWL.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 273)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 18)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "W/L:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 249)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 18)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Rank:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'imgPlayerRank
        '
        Me.imgPlayerRank.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgPlayerRank.Location = New System.Drawing.Point(54, 253)
        Me.imgPlayerRank.Name = "imgPlayerRank"
        Me.imgPlayerRank.Size = New System.Drawing.Size(104, 13)
        Me.imgPlayerRank.TabIndex = 9
        Me.imgPlayerRank.TabStop = False
        '
        'lblPlayer
        '
        Me.lblPlayer.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblPlayer.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlayer.Location = New System.Drawing.Point(0, 0)
        Me.lblPlayer.Name = "lblPlayer"
        Me.lblPlayer.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.lblPlayer.Size = New System.Drawing.Size(163, 31)
        Me.lblPlayer.TabIndex = 1
        Me.lblPlayer.Text = "Player Unknown"
        Me.lblPlayer.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PlayerPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Controls.Add(Me.pnlPlayer)
        Me.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Name = "PlayerPanel"
        Me.Size = New System.Drawing.Size(171, 311)
        Me.pnlPlayer.ResumeLayout(False)
        Me.pnlPlayer.PerformLayout()
        Me.pnlPlayerSub.ResumeLayout(False)
        CType(Me.imgPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPlayerRank, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlPlayer As Normeto.Controls.Panel
    Friend WithEvents pnlPlayerSub As Normeto.Controls.Panel
    Friend WithEvents imgPlayer As System.Windows.Forms.PictureBox
    Friend WithEvents lblPlayerWL As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents imgPlayerRank As System.Windows.Forms.PictureBox
    Friend WithEvents lblPlayer As System.Windows.Forms.Label

End Class
