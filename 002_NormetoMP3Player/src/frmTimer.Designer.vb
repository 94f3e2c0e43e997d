<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimer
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
        Me.imgIcon = New System.Windows.Forms.PictureBox()
        Me.optHours = New System.Windows.Forms.RadioButton()
        Me.nudHours = New System.Windows.Forms.NumericUpDown()
        Me.optMinutes = New System.Windows.Forms.RadioButton()
        Me.nudMinutes = New System.Windows.Forms.NumericUpDown()
        Me.lblAction = New System.Windows.Forms.Label()
        Me.lstAction = New System.Windows.Forms.ComboBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imgIcon
        '
        Me.imgIcon.Image = My.Resources.Resources.Alarm_32x32
        Me.imgIcon.Location = New System.Drawing.Point(12, 12)
        Me.imgIcon.Name = "imgIcon"
        Me.imgIcon.Size = New System.Drawing.Size(32, 32)
        Me.imgIcon.TabStop = False
        '
        'optHours
        '
        Me.optHours.Location = New System.Drawing.Point(56, 12)
        Me.optHours.Name = "optHours"
        Me.optHours.Size = New System.Drawing.Size(90, 24)
        Me.optHours.TabIndex = 0
        Me.optHours.Text = "Hours:"
        '
        'nudHours
        '
        Me.nudHours.Location = New System.Drawing.Point(150, 12)
        Me.nudHours.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.nudHours.Name = "nudHours"
        Me.nudHours.Size = New System.Drawing.Size(70, 22)
        Me.nudHours.TabIndex = 1
        '
        'optMinutes
        '
        Me.optMinutes.Location = New System.Drawing.Point(56, 42)
        Me.optMinutes.Name = "optMinutes"
        Me.optMinutes.Size = New System.Drawing.Size(90, 24)
        Me.optMinutes.TabIndex = 2
        Me.optMinutes.Text = "Minutes:"
        '
        'nudMinutes
        '
        Me.nudMinutes.Location = New System.Drawing.Point(150, 42)
        Me.nudMinutes.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.nudMinutes.Name = "nudMinutes"
        Me.nudMinutes.Size = New System.Drawing.Size(70, 22)
        Me.nudMinutes.TabIndex = 3
        '
        'lblAction
        '
        Me.lblAction.Location = New System.Drawing.Point(56, 76)
        Me.lblAction.Name = "lblAction"
        Me.lblAction.Size = New System.Drawing.Size(90, 22)
        Me.lblAction.Text = "Then:"
        '
        'lstAction
        '
        Me.lstAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstAction.Location = New System.Drawing.Point(150, 72)
        Me.lstAction.Name = "lstAction"
        Me.lstAction.Size = New System.Drawing.Size(120, 24)
        Me.lstAction.TabIndex = 4
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(114, 112)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 28)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "&Start"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(195, 112)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 28)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "Cancel"
        '
        'frmTimer
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(284, 152)
        Me.Controls.Add(Me.imgIcon)
        Me.Controls.Add(Me.optHours)
        Me.Controls.Add(Me.nudHours)
        Me.Controls.Add(Me.optMinutes)
        Me.Controls.Add(Me.nudMinutes)
        Me.Controls.Add(Me.lblAction)
        Me.Controls.Add(Me.lstAction)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTimer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sleep Timer"
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents imgIcon As System.Windows.Forms.PictureBox
    Friend WithEvents optHours As System.Windows.Forms.RadioButton
    Friend WithEvents nudHours As System.Windows.Forms.NumericUpDown
    Friend WithEvents optMinutes As System.Windows.Forms.RadioButton
    Friend WithEvents nudMinutes As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAction As System.Windows.Forms.Label
    Friend WithEvents lstAction As System.Windows.Forms.ComboBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
