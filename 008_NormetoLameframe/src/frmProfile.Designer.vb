<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProfile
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProfile))
        Me.txtTargetExtension = New System.Windows.Forms.TextBox()
        Me.lblTargetExtension = New System.Windows.Forms.Label()
        Me.chkShowEncoderWindow = New System.Windows.Forms.CheckBox()
        Me.txtSourceExtension = New System.Windows.Forms.TextBox()
        Me.lblExtension = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.chkOutputToSourcePath = New System.Windows.Forms.CheckBox()
        Me.cmdOutputPath = New System.Windows.Forms.Button()
        Me.lblOutputPath = New System.Windows.Forms.Label()
        Me.lblCommandLineHelp = New System.Windows.Forms.Label()
        Me.txtOutputPath = New System.Windows.Forms.TextBox()
        Me.txtCommandLine = New System.Windows.Forms.TextBox()
        Me.lblEncoderPath = New System.Windows.Forms.Label()
        Me.lblCommandLine = New System.Windows.Forms.Label()
        Me.txtEncoderPath = New System.Windows.Forms.TextBox()
        Me.cmdEncoderPath = New System.Windows.Forms.Button()
        Me.lblProfileName = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.imgBlue = New System.Windows.Forms.PictureBox()
        Me.imgGreen = New System.Windows.Forms.PictureBox()
        Me.imgRed = New System.Windows.Forms.PictureBox()
        Me.imgYellow = New System.Windows.Forms.PictureBox()
        Me.lblFFMPegCmd = New System.Windows.Forms.Label()
        CType(Me.imgBlue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgGreen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgRed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgYellow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtTargetExtension
        '
        Me.txtTargetExtension.BackColor = System.Drawing.Color.DimGray
        Me.txtTargetExtension.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTargetExtension.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtTargetExtension.Location = New System.Drawing.Point(124, 71)
        Me.txtTargetExtension.Name = "txtTargetExtension"
        Me.txtTargetExtension.Size = New System.Drawing.Size(59, 22)
        Me.txtTargetExtension.TabIndex = 6
        '
        'lblTargetExtension
        '
        Me.lblTargetExtension.AutoSize = True
        Me.lblTargetExtension.BackColor = System.Drawing.Color.Transparent
        Me.lblTargetExtension.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTargetExtension.Location = New System.Drawing.Point(13, 75)
        Me.lblTargetExtension.Name = "lblTargetExtension"
        Me.lblTargetExtension.Size = New System.Drawing.Size(105, 14)
        Me.lblTargetExtension.TabIndex = 5
        Me.lblTargetExtension.Text = "Target Extension:"
        '
        'chkShowEncoderWindow
        '
        Me.chkShowEncoderWindow.AutoSize = True
        Me.chkShowEncoderWindow.BackColor = System.Drawing.Color.Transparent
        Me.chkShowEncoderWindow.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowEncoderWindow.Location = New System.Drawing.Point(12, 300)
        Me.chkShowEncoderWindow.Name = "chkShowEncoderWindow"
        Me.chkShowEncoderWindow.Size = New System.Drawing.Size(157, 18)
        Me.chkShowEncoderWindow.TabIndex = 2
        Me.chkShowEncoderWindow.Text = "Show encoder window."
        Me.chkShowEncoderWindow.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkShowEncoderWindow.UseVisualStyleBackColor = False
        Me.chkShowEncoderWindow.Visible = False
        '
        'txtSourceExtension
        '
        Me.txtSourceExtension.BackColor = System.Drawing.Color.DimGray
        Me.txtSourceExtension.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSourceExtension.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtSourceExtension.Location = New System.Drawing.Point(124, 43)
        Me.txtSourceExtension.Name = "txtSourceExtension"
        Me.txtSourceExtension.Size = New System.Drawing.Size(59, 22)
        Me.txtSourceExtension.TabIndex = 4
        '
        'lblExtension
        '
        Me.lblExtension.AutoSize = True
        Me.lblExtension.BackColor = System.Drawing.Color.Transparent
        Me.lblExtension.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExtension.Location = New System.Drawing.Point(12, 46)
        Me.lblExtension.Name = "lblExtension"
        Me.lblExtension.Size = New System.Drawing.Size(106, 14)
        Me.lblExtension.TabIndex = 3
        Me.lblExtension.Text = "Source Extension:"
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.DimGray
        Me.txtName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtName.Location = New System.Drawing.Point(124, 12)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(200, 22)
        Me.txtName.TabIndex = 1
        '
        'chkOutputToSourcePath
        '
        Me.chkOutputToSourcePath.AutoSize = True
        Me.chkOutputToSourcePath.BackColor = System.Drawing.Color.Transparent
        Me.chkOutputToSourcePath.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutputToSourcePath.Location = New System.Drawing.Point(124, 220)
        Me.chkOutputToSourcePath.Name = "chkOutputToSourcePath"
        Me.chkOutputToSourcePath.Size = New System.Drawing.Size(140, 18)
        Me.chkOutputToSourcePath.TabIndex = 16
        Me.chkOutputToSourcePath.Text = "Use the Item's path."
        Me.chkOutputToSourcePath.UseVisualStyleBackColor = False
        '
        'cmdOutputPath
        '
        Me.cmdOutputPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOutputPath.BackColor = System.Drawing.Color.DimGray
        Me.cmdOutputPath.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOutputPath.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOutputPath.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdOutputPath.Image = My.Resources.Resources.folder_24x24
        Me.cmdOutputPath.Location = New System.Drawing.Point(609, 190)
        Me.cmdOutputPath.Name = "cmdOutputPath"
        Me.cmdOutputPath.Size = New System.Drawing.Size(33, 26)
        Me.cmdOutputPath.TabIndex = 15
        Me.cmdOutputPath.UseVisualStyleBackColor = False
        '
        'lblOutputPath
        '
        Me.lblOutputPath.AutoSize = True
        Me.lblOutputPath.BackColor = System.Drawing.Color.Transparent
        Me.lblOutputPath.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutputPath.Location = New System.Drawing.Point(38, 197)
        Me.lblOutputPath.Name = "lblOutputPath"
        Me.lblOutputPath.Size = New System.Drawing.Size(80, 14)
        Me.lblOutputPath.TabIndex = 13
        Me.lblOutputPath.Text = "Output Path:"
        '
        'lblCommandLineHelp
        '
        Me.lblCommandLineHelp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCommandLineHelp.BackColor = System.Drawing.Color.Transparent
        Me.lblCommandLineHelp.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommandLineHelp.Location = New System.Drawing.Point(123, 156)
        Me.lblCommandLineHelp.Name = "lblCommandLineHelp"
        Me.lblCommandLineHelp.Size = New System.Drawing.Size(519, 33)
        Me.lblCommandLineHelp.TabIndex = 12
        Me.lblCommandLineHelp.Text = "Use %SOURCE% and %TARGET% to insert the derived paths into the command line." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(L/R Cli" & _
    "ck to insert)"
        '
        'txtOutputPath
        '
        Me.txtOutputPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOutputPath.BackColor = System.Drawing.Color.DimGray
        Me.txtOutputPath.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutputPath.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtOutputPath.Location = New System.Drawing.Point(124, 192)
        Me.txtOutputPath.Name = "txtOutputPath"
        Me.txtOutputPath.Size = New System.Drawing.Size(479, 22)
        Me.txtOutputPath.TabIndex = 14
        '
        'txtCommandLine
        '
        Me.txtCommandLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCommandLine.BackColor = System.Drawing.Color.DimGray
        Me.txtCommandLine.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCommandLine.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtCommandLine.Location = New System.Drawing.Point(124, 131)
        Me.txtCommandLine.Name = "txtCommandLine"
        Me.txtCommandLine.Size = New System.Drawing.Size(479, 22)
        Me.txtCommandLine.TabIndex = 11
        '
        'lblEncoderPath
        '
        Me.lblEncoderPath.AutoSize = True
        Me.lblEncoderPath.BackColor = System.Drawing.Color.Transparent
        Me.lblEncoderPath.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEncoderPath.Location = New System.Drawing.Point(33, 106)
        Me.lblEncoderPath.Name = "lblEncoderPath"
        Me.lblEncoderPath.Size = New System.Drawing.Size(85, 14)
        Me.lblEncoderPath.TabIndex = 7
        Me.lblEncoderPath.Text = "Encoder Path:"
        '
        'lblCommandLine
        '
        Me.lblCommandLine.AutoSize = True
        Me.lblCommandLine.BackColor = System.Drawing.Color.Transparent
        Me.lblCommandLine.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommandLine.Location = New System.Drawing.Point(27, 134)
        Me.lblCommandLine.Name = "lblCommandLine"
        Me.lblCommandLine.Size = New System.Drawing.Size(91, 14)
        Me.lblCommandLine.TabIndex = 10
        Me.lblCommandLine.Text = "Command Line:"
        '
        'txtEncoderPath
        '
        Me.txtEncoderPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEncoderPath.BackColor = System.Drawing.Color.DimGray
        Me.txtEncoderPath.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEncoderPath.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtEncoderPath.Location = New System.Drawing.Point(124, 103)
        Me.txtEncoderPath.Name = "txtEncoderPath"
        Me.txtEncoderPath.Size = New System.Drawing.Size(479, 22)
        Me.txtEncoderPath.TabIndex = 8
        '
        'cmdEncoderPath
        '
        Me.cmdEncoderPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEncoderPath.BackColor = System.Drawing.Color.DimGray
        Me.cmdEncoderPath.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEncoderPath.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEncoderPath.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdEncoderPath.Image = My.Resources.Resources.folder_24x24
        Me.cmdEncoderPath.Location = New System.Drawing.Point(609, 101)
        Me.cmdEncoderPath.Name = "cmdEncoderPath"
        Me.cmdEncoderPath.Size = New System.Drawing.Size(33, 26)
        Me.cmdEncoderPath.TabIndex = 9
        Me.cmdEncoderPath.UseVisualStyleBackColor = False
        '
        'lblProfileName
        '
        Me.lblProfileName.AutoSize = True
        Me.lblProfileName.BackColor = System.Drawing.Color.Transparent
        Me.lblProfileName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProfileName.Location = New System.Drawing.Point(39, 15)
        Me.lblProfileName.Name = "lblProfileName"
        Me.lblProfileName.Size = New System.Drawing.Size(79, 14)
        Me.lblProfileName.TabIndex = 0
        Me.lblProfileName.Text = "Profile Name:"
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.AutoSize = True
        Me.cmdSave.BackColor = System.Drawing.Color.DimGray
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Location = New System.Drawing.Point(456, 249)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 30)
        Me.cmdSave.TabIndex = 17
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.AutoSize = True
        Me.cmdCancel.BackColor = System.Drawing.Color.DimGray
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(552, 249)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 30)
        Me.cmdCancel.TabIndex = 18
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'imgBlue
        '
        Me.imgBlue.BackColor = System.Drawing.Color.Transparent
        Me.imgBlue.Image = My.Resources.Resources.form_blue_24x24
        Me.imgBlue.Location = New System.Drawing.Point(330, 9)
        Me.imgBlue.Name = "imgBlue"
        Me.imgBlue.Padding = New System.Windows.Forms.Padding(3, 4, 2, 2)
        Me.imgBlue.Size = New System.Drawing.Size(29, 30)
        Me.imgBlue.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgBlue.TabIndex = 19
        Me.imgBlue.TabStop = False
        '
        'imgGreen
        '
        Me.imgGreen.BackColor = System.Drawing.Color.Transparent
        Me.imgGreen.Image = My.Resources.Resources.form_green_24x24
        Me.imgGreen.Location = New System.Drawing.Point(365, 9)
        Me.imgGreen.Name = "imgGreen"
        Me.imgGreen.Padding = New System.Windows.Forms.Padding(3, 4, 2, 2)
        Me.imgGreen.Size = New System.Drawing.Size(29, 30)
        Me.imgGreen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgGreen.TabIndex = 20
        Me.imgGreen.TabStop = False
        '
        'imgRed
        '
        Me.imgRed.BackColor = System.Drawing.Color.Transparent
        Me.imgRed.Image = My.Resources.Resources.form_red_24x24
        Me.imgRed.Location = New System.Drawing.Point(435, 9)
        Me.imgRed.Name = "imgRed"
        Me.imgRed.Padding = New System.Windows.Forms.Padding(3, 4, 2, 2)
        Me.imgRed.Size = New System.Drawing.Size(29, 30)
        Me.imgRed.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgRed.TabIndex = 21
        Me.imgRed.TabStop = False
        '
        'imgYellow
        '
        Me.imgYellow.BackColor = System.Drawing.Color.Transparent
        Me.imgYellow.Image = My.Resources.Resources.form_yellow_24x24
        Me.imgYellow.Location = New System.Drawing.Point(400, 9)
        Me.imgYellow.Name = "imgYellow"
        Me.imgYellow.Padding = New System.Windows.Forms.Padding(3, 4, 2, 2)
        Me.imgYellow.Size = New System.Drawing.Size(29, 30)
        Me.imgYellow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgYellow.TabIndex = 22
        Me.imgYellow.TabStop = False
        '
        'lblFFMPegCmd
        '
        Me.lblFFMPegCmd.AutoSize = True
        Me.lblFFMPegCmd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFFMPegCmd.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFFMPegCmd.Location = New System.Drawing.Point(6, 132)
        Me.lblFFMPegCmd.Name = "lblFFMPegCmd"
        Me.lblFFMPegCmd.Size = New System.Drawing.Size(18, 20)
        Me.lblFFMPegCmd.TabIndex = 23
        Me.lblFFMPegCmd.Text = "#"
        Me.lblFFMPegCmd.Visible = False
        '
        'frmProfile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.TileBlue_8x8
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(654, 291)
        Me.Controls.Add(Me.lblFFMPegCmd)
        Me.Controls.Add(Me.imgYellow)
        Me.Controls.Add(Me.imgRed)
        Me.Controls.Add(Me.imgGreen)
        Me.Controls.Add(Me.imgBlue)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtTargetExtension)
        Me.Controls.Add(Me.lblTargetExtension)
        Me.Controls.Add(Me.chkShowEncoderWindow)
        Me.Controls.Add(Me.txtSourceExtension)
        Me.Controls.Add(Me.lblExtension)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.chkOutputToSourcePath)
        Me.Controls.Add(Me.cmdOutputPath)
        Me.Controls.Add(Me.lblOutputPath)
        Me.Controls.Add(Me.lblCommandLineHelp)
        Me.Controls.Add(Me.txtOutputPath)
        Me.Controls.Add(Me.txtCommandLine)
        Me.Controls.Add(Me.lblEncoderPath)
        Me.Controls.Add(Me.lblCommandLine)
        Me.Controls.Add(Me.txtEncoderPath)
        Me.Controls.Add(Me.cmdEncoderPath)
        Me.Controls.Add(Me.lblProfileName)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(670, 330)
        Me.Name = "frmProfile"
        Me.Opacity = 0.999000012874603R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New Profile"
        CType(Me.imgBlue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgGreen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgRed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgYellow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtTargetExtension As System.Windows.Forms.TextBox
    Friend WithEvents lblTargetExtension As System.Windows.Forms.Label
    Friend WithEvents chkShowEncoderWindow As System.Windows.Forms.CheckBox
    Friend WithEvents txtSourceExtension As System.Windows.Forms.TextBox
    Friend WithEvents lblExtension As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents chkOutputToSourcePath As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOutputPath As System.Windows.Forms.Button
    Friend WithEvents lblOutputPath As System.Windows.Forms.Label
    Friend WithEvents lblCommandLineHelp As System.Windows.Forms.Label
    Friend WithEvents txtOutputPath As System.Windows.Forms.TextBox
    Friend WithEvents txtCommandLine As System.Windows.Forms.TextBox
    Friend WithEvents lblEncoderPath As System.Windows.Forms.Label
    Friend WithEvents lblCommandLine As System.Windows.Forms.Label
    Friend WithEvents txtEncoderPath As System.Windows.Forms.TextBox
    Friend WithEvents cmdEncoderPath As System.Windows.Forms.Button
    Friend WithEvents lblProfileName As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents imgBlue As System.Windows.Forms.PictureBox
    Friend WithEvents imgGreen As System.Windows.Forms.PictureBox
    Friend WithEvents imgRed As System.Windows.Forms.PictureBox
    Friend WithEvents imgYellow As System.Windows.Forms.PictureBox
    Friend WithEvents lblFFMPegCmd As System.Windows.Forms.Label

End Class
