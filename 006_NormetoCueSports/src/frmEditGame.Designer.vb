<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditGame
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditGame))
        Me.chkP1Win = New System.Windows.Forms.CheckBox()
        Me.chkP2Win = New System.Windows.Forms.CheckBox()
        Me.pnlA1 = New System.Windows.Forms.GroupBox()
        Me.rdoA1GBE = New System.Windows.Forms.RadioButton()
        Me.rdoA1SoGB = New System.Windows.Forms.RadioButton()
        Me.rdoA1ShutOutOneShot = New System.Windows.Forms.RadioButton()
        Me.rdoA1BnR = New System.Windows.Forms.RadioButton()
        Me.rdoA1GBoB = New System.Windows.Forms.RadioButton()
        Me.rdoA1None = New System.Windows.Forms.RadioButton()
        Me.pnlA2 = New System.Windows.Forms.GroupBox()
        Me.rdoA2GBE = New System.Windows.Forms.RadioButton()
        Me.rdoA2SoGB = New System.Windows.Forms.RadioButton()
        Me.rdoA2ShutOutOneShot = New System.Windows.Forms.RadioButton()
        Me.rdoA2BnR = New System.Windows.Forms.RadioButton()
        Me.rdoA2GBoB = New System.Windows.Forms.RadioButton()
        Me.rdoA2None = New System.Windows.Forms.RadioButton()
        Me.lblP1Score = New System.Windows.Forms.Label()
        Me.txtP1Score = New System.Windows.Forms.TextBox()
        Me.txtP2Score = New System.Windows.Forms.TextBox()
        Me.lblP2Score = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.pnlP2 = New Normeto.Controls.Panel()
        Me.pnlP1 = New Normeto.Controls.Panel()
        Me.pnlA1.SuspendLayout()
        Me.pnlA2.SuspendLayout()
        Me.pnlP2.SuspendLayout()
        Me.pnlP1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkP1Win
        '
        Me.chkP1Win.AutoSize = True
        Me.chkP1Win.BackColor = System.Drawing.Color.Transparent
        Me.chkP1Win.Location = New System.Drawing.Point(7, 32)
        Me.chkP1Win.Name = "chkP1Win"
        Me.chkP1Win.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkP1Win.Size = New System.Drawing.Size(69, 20)
        Me.chkP1Win.TabIndex = 0
        Me.chkP1Win.Text = "Winner"
        Me.chkP1Win.UseVisualStyleBackColor = False
        '
        'chkP2Win
        '
        Me.chkP2Win.AutoSize = True
        Me.chkP2Win.BackColor = System.Drawing.Color.Transparent
        Me.chkP2Win.Location = New System.Drawing.Point(7, 32)
        Me.chkP2Win.Name = "chkP2Win"
        Me.chkP2Win.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkP2Win.Size = New System.Drawing.Size(69, 20)
        Me.chkP2Win.TabIndex = 1
        Me.chkP2Win.Text = "Winner"
        Me.chkP2Win.UseVisualStyleBackColor = False
        '
        'pnlA1
        '
        Me.pnlA1.BackColor = System.Drawing.Color.Transparent
        Me.pnlA1.Controls.Add(Me.rdoA1GBE)
        Me.pnlA1.Controls.Add(Me.rdoA1SoGB)
        Me.pnlA1.Controls.Add(Me.rdoA1ShutOutOneShot)
        Me.pnlA1.Controls.Add(Me.rdoA1BnR)
        Me.pnlA1.Controls.Add(Me.rdoA1GBoB)
        Me.pnlA1.Controls.Add(Me.rdoA1None)
        Me.pnlA1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.pnlA1.Location = New System.Drawing.Point(7, 84)
        Me.pnlA1.Name = "pnlA1"
        Me.pnlA1.Size = New System.Drawing.Size(178, 180)
        Me.pnlA1.TabIndex = 2
        Me.pnlA1.TabStop = False
        Me.pnlA1.Text = "Award"
        '
        'rdoA1GBE
        '
        Me.rdoA1GBE.AutoSize = True
        Me.rdoA1GBE.Location = New System.Drawing.Point(14, 151)
        Me.rdoA1GBE.Name = "rdoA1GBE"
        Me.rdoA1GBE.Size = New System.Drawing.Size(123, 20)
        Me.rdoA1GBE.TabIndex = 5
        Me.rdoA1GBE.TabStop = True
        Me.rdoA1GBE.Text = "Game Ball Early"
        Me.rdoA1GBE.UseVisualStyleBackColor = True
        '
        'rdoA1SoGB
        '
        Me.rdoA1SoGB.AutoSize = True
        Me.rdoA1SoGB.Location = New System.Drawing.Point(14, 125)
        Me.rdoA1SoGB.Name = "rdoA1SoGB"
        Me.rdoA1SoGB.Size = New System.Drawing.Size(157, 20)
        Me.rdoA1SoGB.TabIndex = 4
        Me.rdoA1SoGB.TabStop = True
        Me.rdoA1SoGB.Text = "Scratch On Game Ball"
        Me.rdoA1SoGB.UseVisualStyleBackColor = True
        '
        'rdoA1ShutOutOneShot
        '
        Me.rdoA1ShutOutOneShot.AutoSize = True
        Me.rdoA1ShutOutOneShot.Location = New System.Drawing.Point(14, 99)
        Me.rdoA1ShutOutOneShot.Name = "rdoA1ShutOutOneShot"
        Me.rdoA1ShutOutOneShot.Size = New System.Drawing.Size(75, 20)
        Me.rdoA1ShutOutOneShot.TabIndex = 3
        Me.rdoA1ShutOutOneShot.TabStop = True
        Me.rdoA1ShutOutOneShot.Text = "Shut Out"
        Me.rdoA1ShutOutOneShot.UseVisualStyleBackColor = True
        '
        'rdoA1BnR
        '
        Me.rdoA1BnR.AutoSize = True
        Me.rdoA1BnR.Location = New System.Drawing.Point(14, 73)
        Me.rdoA1BnR.Name = "rdoA1BnR"
        Me.rdoA1BnR.Size = New System.Drawing.Size(116, 20)
        Me.rdoA1BnR.TabIndex = 2
        Me.rdoA1BnR.TabStop = True
        Me.rdoA1BnR.Text = "Break And Run"
        Me.rdoA1BnR.UseVisualStyleBackColor = True
        '
        'rdoA1GBoB
        '
        Me.rdoA1GBoB.AutoSize = True
        Me.rdoA1GBoB.Location = New System.Drawing.Point(14, 47)
        Me.rdoA1GBoB.Name = "rdoA1GBoB"
        Me.rdoA1GBoB.Size = New System.Drawing.Size(148, 20)
        Me.rdoA1GBoB.TabIndex = 1
        Me.rdoA1GBoB.TabStop = True
        Me.rdoA1GBoB.Text = "Game Ball On Break"
        Me.rdoA1GBoB.UseVisualStyleBackColor = True
        '
        'rdoA1None
        '
        Me.rdoA1None.AutoSize = True
        Me.rdoA1None.Location = New System.Drawing.Point(14, 21)
        Me.rdoA1None.Name = "rdoA1None"
        Me.rdoA1None.Size = New System.Drawing.Size(59, 20)
        Me.rdoA1None.TabIndex = 0
        Me.rdoA1None.TabStop = True
        Me.rdoA1None.Text = "None"
        Me.rdoA1None.UseVisualStyleBackColor = True
        '
        'pnlA2
        '
        Me.pnlA2.BackColor = System.Drawing.Color.Transparent
        Me.pnlA2.Controls.Add(Me.rdoA2GBE)
        Me.pnlA2.Controls.Add(Me.rdoA2SoGB)
        Me.pnlA2.Controls.Add(Me.rdoA2ShutOutOneShot)
        Me.pnlA2.Controls.Add(Me.rdoA2BnR)
        Me.pnlA2.Controls.Add(Me.rdoA2GBoB)
        Me.pnlA2.Controls.Add(Me.rdoA2None)
        Me.pnlA2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.pnlA2.Location = New System.Drawing.Point(7, 84)
        Me.pnlA2.Name = "pnlA2"
        Me.pnlA2.Size = New System.Drawing.Size(178, 180)
        Me.pnlA2.TabIndex = 6
        Me.pnlA2.TabStop = False
        Me.pnlA2.Text = "Award"
        '
        'rdoA2GBE
        '
        Me.rdoA2GBE.AutoSize = True
        Me.rdoA2GBE.Location = New System.Drawing.Point(14, 151)
        Me.rdoA2GBE.Name = "rdoA2GBE"
        Me.rdoA2GBE.Size = New System.Drawing.Size(123, 20)
        Me.rdoA2GBE.TabIndex = 5
        Me.rdoA2GBE.TabStop = True
        Me.rdoA2GBE.Text = "Game Ball Early"
        Me.rdoA2GBE.UseVisualStyleBackColor = True
        '
        'rdoA2SoGB
        '
        Me.rdoA2SoGB.AutoSize = True
        Me.rdoA2SoGB.Location = New System.Drawing.Point(14, 125)
        Me.rdoA2SoGB.Name = "rdoA2SoGB"
        Me.rdoA2SoGB.Size = New System.Drawing.Size(157, 20)
        Me.rdoA2SoGB.TabIndex = 4
        Me.rdoA2SoGB.TabStop = True
        Me.rdoA2SoGB.Text = "Scratch On Game Ball"
        Me.rdoA2SoGB.UseVisualStyleBackColor = True
        '
        'rdoA2ShutOutOneShot
        '
        Me.rdoA2ShutOutOneShot.AutoSize = True
        Me.rdoA2ShutOutOneShot.Location = New System.Drawing.Point(14, 99)
        Me.rdoA2ShutOutOneShot.Name = "rdoA2ShutOutOneShot"
        Me.rdoA2ShutOutOneShot.Size = New System.Drawing.Size(75, 20)
        Me.rdoA2ShutOutOneShot.TabIndex = 3
        Me.rdoA2ShutOutOneShot.TabStop = True
        Me.rdoA2ShutOutOneShot.Text = "Shut Out"
        Me.rdoA2ShutOutOneShot.UseVisualStyleBackColor = True
        '
        'rdoA2BnR
        '
        Me.rdoA2BnR.AutoSize = True
        Me.rdoA2BnR.Location = New System.Drawing.Point(14, 73)
        Me.rdoA2BnR.Name = "rdoA2BnR"
        Me.rdoA2BnR.Size = New System.Drawing.Size(116, 20)
        Me.rdoA2BnR.TabIndex = 2
        Me.rdoA2BnR.TabStop = True
        Me.rdoA2BnR.Text = "Break And Run"
        Me.rdoA2BnR.UseVisualStyleBackColor = True
        '
        'rdoA2GBoB
        '
        Me.rdoA2GBoB.AutoSize = True
        Me.rdoA2GBoB.Location = New System.Drawing.Point(14, 47)
        Me.rdoA2GBoB.Name = "rdoA2GBoB"
        Me.rdoA2GBoB.Size = New System.Drawing.Size(148, 20)
        Me.rdoA2GBoB.TabIndex = 1
        Me.rdoA2GBoB.TabStop = True
        Me.rdoA2GBoB.Text = "Game Ball On Break"
        Me.rdoA2GBoB.UseVisualStyleBackColor = True
        '
        'rdoA2None
        '
        Me.rdoA2None.AutoSize = True
        Me.rdoA2None.Location = New System.Drawing.Point(14, 21)
        Me.rdoA2None.Name = "rdoA2None"
        Me.rdoA2None.Size = New System.Drawing.Size(59, 20)
        Me.rdoA2None.TabIndex = 0
        Me.rdoA2None.TabStop = True
        Me.rdoA2None.Text = "None"
        Me.rdoA2None.UseVisualStyleBackColor = True
        '
        'lblP1Score
        '
        Me.lblP1Score.AutoSize = True
        Me.lblP1Score.BackColor = System.Drawing.Color.Transparent
        Me.lblP1Score.Location = New System.Drawing.Point(8, 59)
        Me.lblP1Score.Name = "lblP1Score"
        Me.lblP1Score.Size = New System.Drawing.Size(47, 16)
        Me.lblP1Score.TabIndex = 7
        Me.lblP1Score.Text = "Score:"
        '
        'txtP1Score
        '
        Me.txtP1Score.Location = New System.Drawing.Point(62, 55)
        Me.txtP1Score.Name = "txtP1Score"
        Me.txtP1Score.Size = New System.Drawing.Size(37, 22)
        Me.txtP1Score.TabIndex = 8
        Me.txtP1Score.Text = "10"
        Me.txtP1Score.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtP2Score
        '
        Me.txtP2Score.Location = New System.Drawing.Point(62, 55)
        Me.txtP2Score.Name = "txtP2Score"
        Me.txtP2Score.Size = New System.Drawing.Size(37, 22)
        Me.txtP2Score.TabIndex = 10
        Me.txtP2Score.Text = "10"
        Me.txtP2Score.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblP2Score
        '
        Me.lblP2Score.AutoSize = True
        Me.lblP2Score.BackColor = System.Drawing.Color.Transparent
        Me.lblP2Score.Location = New System.Drawing.Point(8, 58)
        Me.lblP2Score.Name = "lblP2Score"
        Me.lblP2Score.Size = New System.Drawing.Size(47, 16)
        Me.lblP2Score.TabIndex = 9
        Me.lblP2Score.Text = "Score:"
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(192, 27)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Player Unknown"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(192, 27)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Player Unknown"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = My.Resources.Resources.Tile_Green_8x8A
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(424, 55)
        Me.Panel1.TabIndex = 13
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.BackColor = System.Drawing.Color.DimGray
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Location = New System.Drawing.Point(218, 355)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(94, 34)
        Me.cmdSave.TabIndex = 16
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.Color.DimGray
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Location = New System.Drawing.Point(318, 355)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(94, 34)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'pnlP2
        '
        Me.pnlP2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlP2.Controls.Add(Me.Label2)
        Me.pnlP2.Controls.Add(Me.chkP2Win)
        Me.pnlP2.Controls.Add(Me.pnlA2)
        Me.pnlP2.Controls.Add(Me.lblP2Score)
        Me.pnlP2.Controls.Add(Me.txtP2Score)
        Me.pnlP2.Location = New System.Drawing.Point(218, 71)
        Me.pnlP2.Name = "pnlP2"
        Me.pnlP2.Size = New System.Drawing.Size(194, 272)
        Me.pnlP2.TabIndex = 17
        '
        'pnlP1
        '
        Me.pnlP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlP1.Controls.Add(Me.Label1)
        Me.pnlP1.Controls.Add(Me.chkP1Win)
        Me.pnlP1.Controls.Add(Me.pnlA1)
        Me.pnlP1.Controls.Add(Me.lblP1Score)
        Me.pnlP1.Controls.Add(Me.txtP1Score)
        Me.pnlP1.Location = New System.Drawing.Point(12, 70)
        Me.pnlP1.Name = "pnlP1"
        Me.pnlP1.Size = New System.Drawing.Size(194, 272)
        Me.pnlP1.TabIndex = 13
        '
        'frmEditGame
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.TileBlue_8x8
        Me.ClientSize = New System.Drawing.Size(424, 401)
        Me.Controls.Add(Me.pnlP1)
        Me.Controls.Add(Me.pnlP2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(440, 440)
        Me.Name = "frmEditGame"
        Me.Opacity = 0.9990000128746033R
        Me.Text = "frmEditGame"
        Me.pnlA1.ResumeLayout(False)
        Me.pnlA1.PerformLayout()
        Me.pnlA2.ResumeLayout(False)
        Me.pnlA2.PerformLayout()
        Me.pnlP2.ResumeLayout(False)
        Me.pnlP2.PerformLayout()
        Me.pnlP1.ResumeLayout(False)
        Me.pnlP1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkP1Win As System.Windows.Forms.CheckBox
    Friend WithEvents chkP2Win As System.Windows.Forms.CheckBox
    Friend WithEvents pnlA1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoA1GBE As System.Windows.Forms.RadioButton
    Friend WithEvents rdoA1SoGB As System.Windows.Forms.RadioButton
    Friend WithEvents rdoA1ShutOutOneShot As System.Windows.Forms.RadioButton
    Friend WithEvents rdoA1BnR As System.Windows.Forms.RadioButton
    Friend WithEvents rdoA1GBoB As System.Windows.Forms.RadioButton
    Friend WithEvents rdoA1None As System.Windows.Forms.RadioButton
    Friend WithEvents pnlA2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoA2GBE As System.Windows.Forms.RadioButton
    Friend WithEvents rdoA2SoGB As System.Windows.Forms.RadioButton
    Friend WithEvents rdoA2ShutOutOneShot As System.Windows.Forms.RadioButton
    Friend WithEvents rdoA2BnR As System.Windows.Forms.RadioButton
    Friend WithEvents rdoA2GBoB As System.Windows.Forms.RadioButton
    Friend WithEvents rdoA2None As System.Windows.Forms.RadioButton
    Friend WithEvents lblP1Score As System.Windows.Forms.Label
    Friend WithEvents txtP1Score As System.Windows.Forms.TextBox
    Friend WithEvents txtP2Score As System.Windows.Forms.TextBox
    Friend WithEvents lblP2Score As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents cmdSave As Button
    Friend WithEvents cmdCancel As Button
    Friend WithEvents pnlP2 As Controls.Panel
    Friend WithEvents pnlP1 As Controls.Panel
End Class
