<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.lblMinutes = New System.Windows.Forms.Label()
        Me.txtMinutes = New System.Windows.Forms.TextBox()
        Me.cmdTimer = New System.Windows.Forms.Button()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.pnlTop = New Normeto.Controls.Panel()
        Me.cmdOptions = New System.Windows.Forms.Button()
        Me.cmdNote = New System.Windows.Forms.Button()
        Me.imgLight = New System.Windows.Forms.PictureBox()
        Me.pnlTop.SuspendLayout()
        CType(Me.imgLight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMinutes
        '
        Me.lblMinutes.AutoSize = True
        Me.lblMinutes.BackColor = System.Drawing.Color.Transparent
        Me.lblMinutes.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinutes.ForeColor = System.Drawing.Color.White
        Me.lblMinutes.Location = New System.Drawing.Point(4, 4)
        Me.lblMinutes.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblMinutes.Name = "lblMinutes"
        Me.lblMinutes.Size = New System.Drawing.Size(76, 24)
        Me.lblMinutes.TabIndex = 98
        Me.lblMinutes.Text = "Minutes"
        Me.lblMinutes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMinutes
        '
        Me.txtMinutes.BackColor = System.Drawing.Color.DimGray
        Me.txtMinutes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMinutes.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinutes.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtMinutes.Location = New System.Drawing.Point(8, 26)
        Me.txtMinutes.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.txtMinutes.Name = "txtMinutes"
        Me.txtMinutes.Size = New System.Drawing.Size(66, 31)
        Me.txtMinutes.TabIndex = 0
        Me.txtMinutes.Text = "10"
        Me.txtMinutes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdTimer
        '
        Me.cmdTimer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTimer.BackgroundImage = My.Resources.Resources.Alarm_Play_32x32
        Me.cmdTimer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdTimer.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.cmdTimer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTimer.Location = New System.Drawing.Point(84, 9)
        Me.cmdTimer.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.cmdTimer.Name = "cmdTimer"
        Me.cmdTimer.Size = New System.Drawing.Size(48, 48)
        Me.cmdTimer.TabIndex = 1
        Me.cmdTimer.TabStop = False
        Me.cmdTimer.UseVisualStyleBackColor = True
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.Color.Transparent
        Me.lblTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.ForeColor = System.Drawing.Color.White
        Me.lblTime.Location = New System.Drawing.Point(0, 69)
        Me.lblTime.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(290, 68)
        Me.lblTime.TabIndex = 99
        Me.lblTime.Text = "0:00:00"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlTop
        '
        Me.pnlTop.BackgroundImage = CType(resources.GetObject("pnlTop.BackgroundImage"), System.Drawing.Image)
        Me.pnlTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTop.Controls.Add(Me.cmdOptions)
        Me.pnlTop.Controls.Add(Me.cmdNote)
        Me.pnlTop.Controls.Add(Me.cmdTimer)
        Me.pnlTop.Controls.Add(Me.lblMinutes)
        Me.pnlTop.Controls.Add(Me.txtMinutes)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(290, 69)
        Me.pnlTop.TabIndex = 0
        '
        'cmdOptions
        '
        Me.cmdOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOptions.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdOptions.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdOptions.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.cmdOptions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOptions.Image = CType(resources.GetObject("cmdOptions.Image"), System.Drawing.Image)
        Me.cmdOptions.Location = New System.Drawing.Point(232, 9)
        Me.cmdOptions.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.cmdOptions.Name = "cmdOptions"
        Me.cmdOptions.Size = New System.Drawing.Size(48, 48)
        Me.cmdOptions.TabIndex = 99
        Me.cmdOptions.TabStop = False
        Me.cmdOptions.UseVisualStyleBackColor = True
        '
        'cmdNote
        '
        Me.cmdNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNote.BackgroundImage = My.Resources.Resources.Note_32x32
        Me.cmdNote.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdNote.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdNote.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.cmdNote.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNote.Location = New System.Drawing.Point(142, 9)
        Me.cmdNote.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.cmdNote.Name = "cmdNote"
        Me.cmdNote.Size = New System.Drawing.Size(48, 48)
        Me.cmdNote.TabIndex = 3
        Me.cmdNote.TabStop = False
        Me.cmdNote.UseVisualStyleBackColor = True
        '
        'imgLight
        '
        Me.imgLight.BackColor = System.Drawing.Color.Transparent
        Me.imgLight.Image = My.Resources.Resources.Traffic_Off_48x48
        Me.imgLight.Location = New System.Drawing.Point(257, 84)
        Me.imgLight.Name = "imgLight"
        Me.imgLight.Size = New System.Drawing.Size(28, 48)
        Me.imgLight.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgLight.TabIndex = 4
        Me.imgLight.TabStop = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(290, 137)
        Me.Controls.Add(Me.imgLight)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.pnlTop)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(310, 180)
        Me.Name = "frmMain"
        Me.Opacity = 0.999R
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "frmMain"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        CType(Me.imgLight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents lblMinutes As System.Windows.Forms.Label
    Private WithEvents txtMinutes As System.Windows.Forms.TextBox
    Private WithEvents cmdTimer As System.Windows.Forms.Button
    Private WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents pnlTop As Normeto.Controls.Panel
    Private WithEvents imgLight As System.Windows.Forms.PictureBox
    Private WithEvents cmdNote As System.Windows.Forms.Button
    Private WithEvents cmdOptions As System.Windows.Forms.Button
End Class
