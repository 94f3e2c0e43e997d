<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmErrorDialog
    Inherits [Inherits].Forms.FormBase

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmErrorDialog))
        Me.imgIcon = New System.Windows.Forms.PictureBox()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.txtMessage = New System.Windows.Forms.TextBox()
        Me.btnSendBugReport = New System.Windows.Forms.Button()
        Me.cmdDetails = New System.Windows.Forms.Button()
        Me.cmdViewLog = New System.Windows.Forms.Button()
        Me.txtStackTrace = New System.Windows.Forms.TextBox()
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgIcon
        '
        Me.imgIcon.BackColor = System.Drawing.Color.Transparent
        Me.imgIcon.Image = Global.Normeto.My.Resources.Resources.frmError_48x48
        Me.imgIcon.Location = New System.Drawing.Point(9, 9)
        Me.imgIcon.Margin = New System.Windows.Forms.Padding(4)
        Me.imgIcon.Name = "imgIcon"
        Me.imgIcon.Size = New System.Drawing.Size(48, 48)
        Me.imgIcon.TabIndex = 0
        Me.imgIcon.TabStop = False
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.DimGray
        Me.pnlHeader.BackgroundImage = Global.Normeto.My.Resources.Resources.TileGray_7x7
        Me.pnlHeader.Controls.Add(Me.lblHeader)
        Me.pnlHeader.Controls.Add(Me.imgIcon)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(580, 60)
        Me.pnlHeader.TabIndex = 1
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(64, 0)
        Me.lblHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(512, 59)
        Me.lblHeader.TabIndex = 1
        Me.lblHeader.Text = "#"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMessage
        '
        Me.txtMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMessage.BackColor = System.Drawing.Color.DimGray
        Me.txtMessage.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtMessage.Location = New System.Drawing.Point(9, 66)
        Me.txtMessage.Margin = New System.Windows.Forms.Padding(0)
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ReadOnly = True
        Me.txtMessage.Size = New System.Drawing.Size(562, 99)
        Me.txtMessage.TabIndex = 3
        '
        'btnSendBugReport
        '
        Me.btnSendBugReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSendBugReport.BackColor = System.Drawing.Color.DimGray
        Me.btnSendBugReport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSendBugReport.Enabled = False
        Me.btnSendBugReport.Image = CType(resources.GetObject("btnSendBugReport.Image"), System.Drawing.Image)
        Me.btnSendBugReport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSendBugReport.Location = New System.Drawing.Point(418, 170)
        Me.btnSendBugReport.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSendBugReport.Name = "btnSendBugReport"
        Me.btnSendBugReport.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.btnSendBugReport.Size = New System.Drawing.Size(153, 33)
        Me.btnSendBugReport.TabIndex = 4
        Me.btnSendBugReport.Text = "Send Bug Report"
        Me.btnSendBugReport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSendBugReport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSendBugReport.UseVisualStyleBackColor = False
        '
        'cmdDetails
        '
        Me.cmdDetails.BackColor = System.Drawing.Color.DimGray
        Me.cmdDetails.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdDetails.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdDetails.Image = CType(resources.GetObject("cmdDetails.Image"), System.Drawing.Image)
        Me.cmdDetails.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDetails.Location = New System.Drawing.Point(9, 170)
        Me.cmdDetails.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdDetails.Name = "cmdDetails"
        Me.cmdDetails.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.cmdDetails.Size = New System.Drawing.Size(133, 33)
        Me.cmdDetails.TabIndex = 5
        Me.cmdDetails.Text = "View Details >"
        Me.cmdDetails.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDetails.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDetails.UseVisualStyleBackColor = False
        '
        'cmdViewLog
        '
        Me.cmdViewLog.BackColor = System.Drawing.Color.DimGray
        Me.cmdViewLog.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdViewLog.Image = CType(resources.GetObject("cmdViewLog.Image"), System.Drawing.Image)
        Me.cmdViewLog.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdViewLog.Location = New System.Drawing.Point(150, 170)
        Me.cmdViewLog.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdViewLog.Name = "cmdViewLog"
        Me.cmdViewLog.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.cmdViewLog.Size = New System.Drawing.Size(103, 33)
        Me.cmdViewLog.TabIndex = 6
        Me.cmdViewLog.Text = "View Log"
        Me.cmdViewLog.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdViewLog.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdViewLog.UseVisualStyleBackColor = False
        '
        'txtStackTrace
        '
        Me.txtStackTrace.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStackTrace.BackColor = System.Drawing.Color.DimGray
        Me.txtStackTrace.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtStackTrace.Location = New System.Drawing.Point(9, 211)
        Me.txtStackTrace.Margin = New System.Windows.Forms.Padding(4)
        Me.txtStackTrace.Multiline = True
        Me.txtStackTrace.Name = "txtStackTrace"
        Me.txtStackTrace.ReadOnly = True
        Me.txtStackTrace.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStackTrace.Size = New System.Drawing.Size(562, 434)
        Me.txtStackTrace.TabIndex = 7
        Me.txtStackTrace.Visible = False
        '
        'frmErrorDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.Normeto.My.Resources.Resources.TileGray_7x7
        Me.ClientSize = New System.Drawing.Size(580, 657)
        Me.Controls.Add(Me.txtStackTrace)
        Me.Controls.Add(Me.cmdViewLog)
        Me.Controls.Add(Me.cmdDetails)
        Me.Controls.Add(Me.btnSendBugReport)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(Me.pnlHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(600, 700)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 260)
        Me.Name = "frmErrorDialog"
        Me.Opacity = 0.999!
        Me.Text = "$AppName"
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHeader.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents imgIcon As System.Windows.Forms.PictureBox
    Private WithEvents pnlHeader As System.Windows.Forms.Panel
    Private WithEvents lblHeader As System.Windows.Forms.Label
    Private WithEvents txtMessage As System.Windows.Forms.TextBox
    Private WithEvents btnSendBugReport As System.Windows.Forms.Button
    Private WithEvents cmdDetails As System.Windows.Forms.Button
    Private WithEvents cmdViewLog As System.Windows.Forms.Button
    Private WithEvents txtStackTrace As System.Windows.Forms.TextBox
End Class
