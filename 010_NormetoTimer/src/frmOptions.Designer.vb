Imports Normeto.Inherits.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOptions
    Inherits frmOptionsBase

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
        Me.grpNotifications = New System.Windows.Forms.GroupBox()
        Me.chkNotifications = New System.Windows.Forms.CheckBox()
        Me.txtNotificationURI = New System.Windows.Forms.TextBox()
        Me.cmdNotificationURI = New System.Windows.Forms.Button()
        Me.lblNotificationVolume = New System.Windows.Forms.Label()
        Me.trkNotificationVolume = New System.Windows.Forms.TrackBar()
        Me.chkNotificationTimeout = New System.Windows.Forms.CheckBox()
        Me.numNotificationTimeoutTime = New System.Windows.Forms.NumericUpDown()
        Me.chkSlickRick = New System.Windows.Forms.CheckBox()
        Me.numSlickRickTime = New System.Windows.Forms.NumericUpDown()
        Me.txtSlickRickURI = New System.Windows.Forms.TextBox()
        Me.cmdSlickRickURI = New System.Windows.Forms.Button()
        Me.grpCountdown = New System.Windows.Forms.GroupBox()
        Me.chkOverlay = New System.Windows.Forms.CheckBox()
        Me.chkShowTime = New System.Windows.Forms.CheckBox()
        Me.chkShowTimeMin = New System.Windows.Forms.CheckBox()
        CType(Me.trkNotificationVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numNotificationTimeoutTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numSlickRickTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGeneral.SuspendLayout()
        Me.grpNotifications.SuspendLayout()
        Me.grpCountdown.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlGeneral
        '
        Me.pnlGeneral.Controls.Add(Me.grpNotifications)
        Me.pnlGeneral.Controls.Add(Me.grpCountdown)
        '
        'grpNotifications
        '
        Me.grpNotifications.Controls.Add(Me.chkNotifications)
        Me.grpNotifications.Controls.Add(Me.txtNotificationURI)
        Me.grpNotifications.Controls.Add(Me.cmdNotificationURI)
        Me.grpNotifications.Controls.Add(Me.lblNotificationVolume)
        Me.grpNotifications.Controls.Add(Me.trkNotificationVolume)
        Me.grpNotifications.Controls.Add(Me.chkNotificationTimeout)
        Me.grpNotifications.Controls.Add(Me.numNotificationTimeoutTime)
        Me.grpNotifications.Controls.Add(Me.chkSlickRick)
        Me.grpNotifications.Controls.Add(Me.numSlickRickTime)
        Me.grpNotifications.Controls.Add(Me.txtSlickRickURI)
        Me.grpNotifications.Controls.Add(Me.cmdSlickRickURI)
        Me.grpNotifications.BackColor = System.Drawing.Color.Transparent
        Me.grpNotifications.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.grpNotifications.Location = New System.Drawing.Point(12, 12)
        Me.grpNotifications.Name = "grpNotifications"
        Me.grpNotifications.Size = New System.Drawing.Size(520, 228)
        Me.grpNotifications.TabIndex = 0
        Me.grpNotifications.Text = "Time's up"
        '
        'chkNotifications
        '
        Me.chkNotifications.AutoSize = True
        Me.chkNotifications.BackColor = System.Drawing.Color.Transparent
        Me.chkNotifications.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkNotifications.Location = New System.Drawing.Point(12, 24)
        Me.chkNotifications.Name = "chkNotifications"
        Me.chkNotifications.TabIndex = 0
        Me.chkNotifications.Text = "Play a sound"
        '
        'txtNotificationURI
        '
        Me.txtNotificationURI.BackColor = System.Drawing.Color.DimGray
        Me.txtNotificationURI.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtNotificationURI.Location = New System.Drawing.Point(12, 50)
        Me.txtNotificationURI.Name = "txtNotificationURI"
        Me.txtNotificationURI.Size = New System.Drawing.Size(456, 22)
        Me.txtNotificationURI.TabIndex = 1
        '
        'cmdNotificationURI
        '
        Me.cmdNotificationURI.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdNotificationURI.Location = New System.Drawing.Point(474, 49)
        Me.cmdNotificationURI.Name = "cmdNotificationURI"
        Me.cmdNotificationURI.Size = New System.Drawing.Size(32, 24)
        Me.cmdNotificationURI.TabIndex = 2
        Me.cmdNotificationURI.Text = "..."
        '
        'lblNotificationVolume
        '
        Me.lblNotificationVolume.AutoSize = True
        Me.lblNotificationVolume.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNotificationVolume.Location = New System.Drawing.Point(12, 88)
        Me.lblNotificationVolume.Name = "lblNotificationVolume"
        Me.lblNotificationVolume.TabIndex = 3
        Me.lblNotificationVolume.Text = "Volume"
        '
        'trkNotificationVolume
        '
        Me.trkNotificationVolume.LargeChange = 100
        Me.trkNotificationVolume.Location = New System.Drawing.Point(80, 80)
        Me.trkNotificationVolume.Maximum = 1000
        Me.trkNotificationVolume.Name = "trkNotificationVolume"
        Me.trkNotificationVolume.Size = New System.Drawing.Size(420, 45)
        Me.trkNotificationVolume.SmallChange = 10
        Me.trkNotificationVolume.TabIndex = 4
        Me.trkNotificationVolume.TickFrequency = 100
        '
        'chkNotificationTimeout
        '
        Me.chkNotificationTimeout.AutoSize = True
        Me.chkNotificationTimeout.BackColor = System.Drawing.Color.Transparent
        Me.chkNotificationTimeout.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkNotificationTimeout.Location = New System.Drawing.Point(12, 130)
        Me.chkNotificationTimeout.Name = "chkNotificationTimeout"
        Me.chkNotificationTimeout.TabIndex = 5
        Me.chkNotificationTimeout.Text = "Close the dialog after (seconds)"
        '
        'numNotificationTimeoutTime
        '
        Me.numNotificationTimeoutTime.BackColor = System.Drawing.Color.DimGray
        Me.numNotificationTimeoutTime.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.numNotificationTimeoutTime.Location = New System.Drawing.Point(300, 128)
        Me.numNotificationTimeoutTime.Maximum = New Decimal(New Integer() {86400, 0, 0, 0})
        Me.numNotificationTimeoutTime.Name = "numNotificationTimeoutTime"
        Me.numNotificationTimeoutTime.Size = New System.Drawing.Size(80, 22)
        Me.numNotificationTimeoutTime.TabIndex = 6
        '
        'chkSlickRick
        '
        Me.chkSlickRick.AutoSize = True
        Me.chkSlickRick.BackColor = System.Drawing.Color.Transparent
        Me.chkSlickRick.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkSlickRick.Location = New System.Drawing.Point(12, 162)
        Me.chkSlickRick.Name = "chkSlickRick"
        Me.chkSlickRick.TabIndex = 7
        Me.chkSlickRick.Text = "Another sound for a countdown of (minutes)"
        '
        'numSlickRickTime
        '
        Me.numSlickRickTime.BackColor = System.Drawing.Color.DimGray
        Me.numSlickRickTime.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.numSlickRickTime.Location = New System.Drawing.Point(340, 160)
        Me.numSlickRickTime.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.numSlickRickTime.Name = "numSlickRickTime"
        Me.numSlickRickTime.Size = New System.Drawing.Size(80, 22)
        Me.numSlickRickTime.TabIndex = 8
        '
        'txtSlickRickURI
        '
        Me.txtSlickRickURI.BackColor = System.Drawing.Color.DimGray
        Me.txtSlickRickURI.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtSlickRickURI.Location = New System.Drawing.Point(12, 190)
        Me.txtSlickRickURI.Name = "txtSlickRickURI"
        Me.txtSlickRickURI.Size = New System.Drawing.Size(456, 22)
        Me.txtSlickRickURI.TabIndex = 9
        '
        'cmdSlickRickURI
        '
        Me.cmdSlickRickURI.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdSlickRickURI.Location = New System.Drawing.Point(474, 189)
        Me.cmdSlickRickURI.Name = "cmdSlickRickURI"
        Me.cmdSlickRickURI.Size = New System.Drawing.Size(32, 24)
        Me.cmdSlickRickURI.TabIndex = 10
        Me.cmdSlickRickURI.Text = "..."
        '
        'grpCountdown
        '
        Me.grpCountdown.Controls.Add(Me.chkOverlay)
        Me.grpCountdown.Controls.Add(Me.chkShowTime)
        Me.grpCountdown.Controls.Add(Me.chkShowTimeMin)
        Me.grpCountdown.BackColor = System.Drawing.Color.Transparent
        Me.grpCountdown.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.grpCountdown.Location = New System.Drawing.Point(12, 250)
        Me.grpCountdown.Name = "grpCountdown"
        Me.grpCountdown.Size = New System.Drawing.Size(520, 104)
        Me.grpCountdown.TabIndex = 1
        Me.grpCountdown.Text = "Countdown"
        '
        'chkOverlay
        '
        Me.chkOverlay.AutoSize = True
        Me.chkOverlay.BackColor = System.Drawing.Color.Transparent
        Me.chkOverlay.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkOverlay.Location = New System.Drawing.Point(12, 24)
        Me.chkOverlay.Name = "chkOverlay"
        Me.chkOverlay.TabIndex = 0
        Me.chkOverlay.Text = "Stay on top while counting down"
        '
        'chkShowTime
        '
        Me.chkShowTime.AutoSize = True
        Me.chkShowTime.BackColor = System.Drawing.Color.Transparent
        Me.chkShowTime.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkShowTime.Location = New System.Drawing.Point(12, 48)
        Me.chkShowTime.Name = "chkShowTime"
        Me.chkShowTime.TabIndex = 1
        Me.chkShowTime.Text = "Show the time left in the title"
        '
        'chkShowTimeMin
        '
        Me.chkShowTimeMin.AutoSize = True
        Me.chkShowTimeMin.BackColor = System.Drawing.Color.Transparent
        Me.chkShowTimeMin.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkShowTimeMin.Location = New System.Drawing.Point(32, 72)
        Me.chkShowTimeMin.Name = "chkShowTimeMin"
        Me.chkShowTimeMin.TabIndex = 2
        Me.chkShowTimeMin.Text = "Only while minimised"
        '
        'frmOptions
        '
        Me.Name = "frmOptions"
        Me.Text = "Options"
        CType(Me.trkNotificationVolume, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numNotificationTimeoutTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numSlickRickTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCountdown.ResumeLayout(False)
        Me.grpCountdown.PerformLayout()
        Me.grpNotifications.ResumeLayout(False)
        Me.grpNotifications.PerformLayout()
        Me.pnlGeneral.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpNotifications As System.Windows.Forms.GroupBox
    Friend WithEvents chkNotifications As System.Windows.Forms.CheckBox
    Friend WithEvents txtNotificationURI As System.Windows.Forms.TextBox
    Friend WithEvents cmdNotificationURI As System.Windows.Forms.Button
    Friend WithEvents lblNotificationVolume As System.Windows.Forms.Label
    Friend WithEvents trkNotificationVolume As System.Windows.Forms.TrackBar
    Friend WithEvents chkNotificationTimeout As System.Windows.Forms.CheckBox
    Friend WithEvents numNotificationTimeoutTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkSlickRick As System.Windows.Forms.CheckBox
    Friend WithEvents numSlickRickTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtSlickRickURI As System.Windows.Forms.TextBox
    Friend WithEvents cmdSlickRickURI As System.Windows.Forms.Button
    Friend WithEvents grpCountdown As System.Windows.Forms.GroupBox
    Friend WithEvents chkOverlay As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowTime As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowTimeMin As System.Windows.Forms.CheckBox
End Class
