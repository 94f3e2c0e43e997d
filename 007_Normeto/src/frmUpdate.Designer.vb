<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpdate))
        Me.imgHeader = New System.Windows.Forms.PictureBox()
        Me.lblCV = New System.Windows.Forms.Label()
        Me.lblCR = New System.Windows.Forms.Label()
        Me.lblCurrent = New System.Windows.Forms.Label()
        Me.lblRelease = New System.Windows.Forms.Label()
        Me.lblStatusNew = New System.Windows.Forms.Label()
        Me.pnlHeader = New Normeto.Controls.Panel()
        Me.lblName = New System.Windows.Forms.Label()
        Me.cmdDLInstall = New System.Windows.Forms.Button()
        Me.cmdDownload = New System.Windows.Forms.Button()
        Me.cmdSkip = New System.Windows.Forms.Button()
        Me.lstSchedule = New System.Windows.Forms.ComboBox()
        Me.lblSchedule = New System.Windows.Forms.Label()
        Me.pnlVersion = New Normeto.Controls.Panel()
        Me.pnlStatusNew = New Normeto.Controls.Panel()
        Me.imgStatusNew = New System.Windows.Forms.PictureBox()
        Me.pnlStatusLatest = New Normeto.Controls.Panel()
        Me.imgStatusLatest = New System.Windows.Forms.PictureBox()
        Me.lblStatusLatest = New System.Windows.Forms.Label()
        Me.chkAutoUpdate = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New Normeto.Controls.Panel()
        CType(Me.imgHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHeader.SuspendLayout()
        Me.pnlVersion.SuspendLayout()
        Me.pnlStatusNew.SuspendLayout()
        CType(Me.imgStatusNew, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlStatusLatest.SuspendLayout()
        CType(Me.imgStatusLatest, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgHeader
        '
        Me.imgHeader.Image = My.Resources.Resources.frmUpdate_HeaderIcon_48x48
        Me.imgHeader.Location = New System.Drawing.Point(3, 6)
        Me.imgHeader.Name = "imgHeader"
        Me.imgHeader.Size = New System.Drawing.Size(48, 48)
        Me.imgHeader.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgHeader.TabIndex = 0
        Me.imgHeader.TabStop = False
        '
        'lblCV
        '
        Me.lblCV.AutoSize = True
        Me.lblCV.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCV.Location = New System.Drawing.Point(12, 14)
        Me.lblCV.Name = "lblCV"
        Me.lblCV.Size = New System.Drawing.Size(124, 20)
        Me.lblCV.TabIndex = 1
        Me.lblCV.Text = "Current Version:"
        '
        'lblCR
        '
        Me.lblCR.AutoSize = True
        Me.lblCR.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCR.Location = New System.Drawing.Point(12, 39)
        Me.lblCR.Name = "lblCR"
        Me.lblCR.Size = New System.Drawing.Size(129, 20)
        Me.lblCR.TabIndex = 2
        Me.lblCR.Text = "Current Release:"
        '
        'lblCurrent
        '
        Me.lblCurrent.BackColor = System.Drawing.Color.DimGray
        Me.lblCurrent.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrent.Location = New System.Drawing.Point(167, 14)
        Me.lblCurrent.Name = "lblCurrent"
        Me.lblCurrent.Padding = New System.Windows.Forms.Padding(1)
        Me.lblCurrent.Size = New System.Drawing.Size(144, 22)
        Me.lblCurrent.TabIndex = 3
        Me.lblCurrent.Text = "ww.xx.yy.zzzz"
        Me.lblCurrent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRelease
        '
        Me.lblRelease.BackColor = System.Drawing.Color.DimGray
        Me.lblRelease.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRelease.Location = New System.Drawing.Point(167, 39)
        Me.lblRelease.Name = "lblRelease"
        Me.lblRelease.Padding = New System.Windows.Forms.Padding(1)
        Me.lblRelease.Size = New System.Drawing.Size(144, 22)
        Me.lblRelease.TabIndex = 4
        Me.lblRelease.Text = "ww.xx.yy.zzzz"
        Me.lblRelease.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatusNew
        '
        Me.lblStatusNew.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatusNew.BackColor = System.Drawing.Color.Transparent
        Me.lblStatusNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusNew.Location = New System.Drawing.Point(38, 5)
        Me.lblStatusNew.Name = "lblStatusNew"
        Me.lblStatusNew.Size = New System.Drawing.Size(426, 66)
        Me.lblStatusNew.TabIndex = 5
        Me.lblStatusNew.Text = "A new version is available. You can update this application now, download the inst" & _
    "aller for later, or skip this version."
        '
        'pnlHeader
        '
        Me.pnlHeader.BackgroundImage = My.Resources.Resources.TileGray_7x7
        Me.pnlHeader.Controls.Add(Me.lblName)
        Me.pnlHeader.Controls.Add(Me.imgHeader)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(484, 60)
        Me.pnlHeader.TabIndex = 6
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(63, 18)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(142, 25)
        Me.lblName.TabIndex = 2
        Me.lblName.Text = "ProductName"
        '
        'cmdDLInstall
        '
        Me.cmdDLInstall.AutoSize = True
        Me.cmdDLInstall.BackColor = System.Drawing.Color.DarkGreen
        Me.cmdDLInstall.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDLInstall.Location = New System.Drawing.Point(12, 220)
        Me.cmdDLInstall.Name = "cmdDLInstall"
        Me.cmdDLInstall.Size = New System.Drawing.Size(144, 28)
        Me.cmdDLInstall.TabIndex = 7
        Me.cmdDLInstall.Text = "Download and Install"
        Me.cmdDLInstall.UseVisualStyleBackColor = False
        '
        'cmdDownload
        '
        Me.cmdDownload.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cmdDownload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDownload.Location = New System.Drawing.Point(168, 220)
        Me.cmdDownload.Name = "cmdDownload"
        Me.cmdDownload.Size = New System.Drawing.Size(144, 28)
        Me.cmdDownload.TabIndex = 8
        Me.cmdDownload.Text = "Download"
        Me.cmdDownload.UseVisualStyleBackColor = False
        '
        'cmdSkip
        '
        Me.cmdSkip.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cmdSkip.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSkip.Location = New System.Drawing.Point(324, 220)
        Me.cmdSkip.Name = "cmdSkip"
        Me.cmdSkip.Size = New System.Drawing.Size(144, 28)
        Me.cmdSkip.TabIndex = 9
        Me.cmdSkip.Text = "Skip"
        Me.cmdSkip.UseVisualStyleBackColor = False
        '
        'lstSchedule
        '
        Me.lstSchedule.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstSchedule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstSchedule.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lstSchedule.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSchedule.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lstSchedule.FormattingEnabled = True
        Me.lstSchedule.Location = New System.Drawing.Point(167, 11)
        Me.lstSchedule.Name = "lstSchedule"
        Me.lstSchedule.Size = New System.Drawing.Size(144, 28)
        Me.lstSchedule.TabIndex = 10
        '
        'lblSchedule
        '
        Me.lblSchedule.AutoSize = True
        Me.lblSchedule.BackColor = System.Drawing.Color.Transparent
        Me.lblSchedule.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSchedule.Location = New System.Drawing.Point(12, 14)
        Me.lblSchedule.Name = "lblSchedule"
        Me.lblSchedule.Size = New System.Drawing.Size(137, 20)
        Me.lblSchedule.TabIndex = 11
        Me.lblSchedule.Text = "Update Schedule:"
        '
        'pnlVersion
        '
        Me.pnlVersion.BackColor = System.Drawing.Color.Transparent
        Me.pnlVersion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlVersion.Controls.Add(Me.lblCV)
        Me.pnlVersion.Controls.Add(Me.lblCR)
        Me.pnlVersion.Controls.Add(Me.lblCurrent)
        Me.pnlVersion.Controls.Add(Me.lblRelease)
        Me.pnlVersion.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlVersion.Location = New System.Drawing.Point(0, 60)
        Me.pnlVersion.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.pnlVersion.Name = "pnlVersion"
        Me.pnlVersion.Size = New System.Drawing.Size(484, 73)
        Me.pnlVersion.TabIndex = 12
        '
        'pnlStatusNew
        '
        Me.pnlStatusNew.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStatusNew.BackColor = System.Drawing.Color.Transparent
        Me.pnlStatusNew.Controls.Add(Me.imgStatusNew)
        Me.pnlStatusNew.Controls.Add(Me.lblStatusNew)
        Me.pnlStatusNew.Location = New System.Drawing.Point(12, 142)
        Me.pnlStatusNew.Name = "pnlStatusNew"
        Me.pnlStatusNew.Size = New System.Drawing.Size(467, 72)
        Me.pnlStatusNew.TabIndex = 13
        '
        'imgStatusNew
        '
        Me.imgStatusNew.Image = My.Resources.Resources.Information_32
        Me.imgStatusNew.Location = New System.Drawing.Point(0, 3)
        Me.imgStatusNew.Name = "imgStatusNew"
        Me.imgStatusNew.Size = New System.Drawing.Size(32, 32)
        Me.imgStatusNew.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgStatusNew.TabIndex = 6
        Me.imgStatusNew.TabStop = False
        '
        'pnlStatusLatest
        '
        Me.pnlStatusLatest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStatusLatest.BackColor = System.Drawing.Color.Transparent
        Me.pnlStatusLatest.Controls.Add(Me.imgStatusLatest)
        Me.pnlStatusLatest.Controls.Add(Me.lblStatusLatest)
        Me.pnlStatusLatest.Location = New System.Drawing.Point(12, 142)
        Me.pnlStatusLatest.Name = "pnlStatusLatest"
        Me.pnlStatusLatest.Size = New System.Drawing.Size(456, 72)
        Me.pnlStatusLatest.TabIndex = 14
        '
        'imgStatusLatest
        '
        Me.imgStatusLatest.Image = My.Resources.Resources.Check_32
        Me.imgStatusLatest.Location = New System.Drawing.Point(87, 20)
        Me.imgStatusLatest.Name = "imgStatusLatest"
        Me.imgStatusLatest.Size = New System.Drawing.Size(32, 32)
        Me.imgStatusLatest.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgStatusLatest.TabIndex = 6
        Me.imgStatusLatest.TabStop = False
        '
        'lblStatusLatest
        '
        Me.lblStatusLatest.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatusLatest.AutoSize = True
        Me.lblStatusLatest.BackColor = System.Drawing.Color.Transparent
        Me.lblStatusLatest.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusLatest.Location = New System.Drawing.Point(124, 26)
        Me.lblStatusLatest.Name = "lblStatusLatest"
        Me.lblStatusLatest.Size = New System.Drawing.Size(217, 20)
        Me.lblStatusLatest.TabIndex = 5
        Me.lblStatusLatest.Text = "You are on the latest release."
        '
        'chkAutoUpdate
        '
        Me.chkAutoUpdate.AutoSize = True
        Me.chkAutoUpdate.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoUpdate.Location = New System.Drawing.Point(318, 14)
        Me.chkAutoUpdate.Name = "chkAutoUpdate"
        Me.chkAutoUpdate.Size = New System.Drawing.Size(165, 22)
        Me.chkAutoUpdate.TabIndex = 15
        Me.chkAutoUpdate.Text = "Automatically Update"
        Me.chkAutoUpdate.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblSchedule)
        Me.Panel1.Controls.Add(Me.chkAutoUpdate)
        Me.Panel1.Controls.Add(Me.lstSchedule)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 268)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(484, 53)
        Me.Panel1.TabIndex = 16
        '
        'frmUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.TileBlue_8x8
        Me.ClientSize = New System.Drawing.Size(484, 321)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlVersion)
        Me.Controls.Add(Me.cmdSkip)
        Me.Controls.Add(Me.cmdDownload)
        Me.Controls.Add(Me.cmdDLInstall)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlStatusNew)
        Me.Controls.Add(Me.pnlStatusLatest)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 360)
        Me.Name = "frmUpdate"
        Me.Opacity = 0.999!
        Me.Text = "frmUpdate"
        CType(Me.imgHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlVersion.ResumeLayout(False)
        Me.pnlVersion.PerformLayout()
        Me.pnlStatusNew.ResumeLayout(False)
        CType(Me.imgStatusNew, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlStatusLatest.ResumeLayout(False)
        Me.pnlStatusLatest.PerformLayout()
        CType(Me.imgStatusLatest, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

	Friend WithEvents imgHeader As System.Windows.Forms.PictureBox
    Friend WithEvents lblCV As System.Windows.Forms.Label
    Friend WithEvents lblCR As System.Windows.Forms.Label
    Friend WithEvents lblCurrent As System.Windows.Forms.Label
    Friend WithEvents lblRelease As System.Windows.Forms.Label
    Friend WithEvents lblStatusNew As System.Windows.Forms.Label
    Friend WithEvents pnlHeader As Normeto.Controls.Panel
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents cmdDLInstall As System.Windows.Forms.Button
    Friend WithEvents cmdDownload As System.Windows.Forms.Button
    Friend WithEvents cmdSkip As System.Windows.Forms.Button
    Friend WithEvents lstSchedule As System.Windows.Forms.ComboBox
    Friend WithEvents lblSchedule As System.Windows.Forms.Label
    Friend WithEvents pnlVersion As Normeto.Controls.Panel
    Friend WithEvents pnlStatusNew As Normeto.Controls.Panel
    Friend WithEvents imgStatusNew As System.Windows.Forms.PictureBox
    Friend WithEvents pnlStatusLatest As Normeto.Controls.Panel
    Friend WithEvents imgStatusLatest As System.Windows.Forms.PictureBox
    Friend WithEvents lblStatusLatest As System.Windows.Forms.Label
    Friend WithEvents chkAutoUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As Normeto.Controls.Panel
End Class
