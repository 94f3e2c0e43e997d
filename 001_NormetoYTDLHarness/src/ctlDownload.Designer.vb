<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlDownload
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            If disposing Then
                If poProcess IsNot Nothing Then
                    If Not poProcess.HasExited Then poProcess.Kill()
                    poProcess.Dispose()
                End If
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblStats = New System.Windows.Forms.Label()
        Me.cmdX = New System.Windows.Forms.Button()
        Me.oProgressBar = New Normeto.YTDLHarness.ctlColorBar()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitle.Location = New System.Drawing.Point(2, 0)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(418, 20)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Initializing..."
        '
        'lblStats
        '
        Me.lblStats.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStats.BackColor = System.Drawing.Color.Transparent
        Me.lblStats.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblStats.Location = New System.Drawing.Point(2, 22)
        Me.lblStats.Name = "lblStats"
        Me.lblStats.Size = New System.Drawing.Size(207, 16)
        Me.lblStats.TabIndex = 2
        '
        'cmdX
        '
        Me.cmdX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdX.BackColor = System.Drawing.Color.Transparent
        Me.cmdX.FlatAppearance.BorderSize = 0
        Me.cmdX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdX.Image = My.Resources.Resources.Delete_16x16
        Me.cmdX.Location = New System.Drawing.Point(423, -2)
        Me.cmdX.Name = "cmdX"
        Me.cmdX.Size = New System.Drawing.Size(23, 22)
        Me.cmdX.TabIndex = 1
        Me.cmdX.UseVisualStyleBackColor = False
        '
        'oProgressBar
        '
        Me.oProgressBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.oProgressBar.BackColor = System.Drawing.Color.DarkGray
        Me.oProgressBar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.oProgressBar.Colors = Nothing
        Me.oProgressBar.HeightThickness = 0.2!
        Me.oProgressBar.Location = New System.Drawing.Point(216, 21)
        Me.oProgressBar.Margin = New System.Windows.Forms.Padding(4)
        Me.oProgressBar.Maximum = 100
        Me.oProgressBar.Minimum = 0
        Me.oProgressBar.Name = "oProgressBar"
        Me.oProgressBar.Orientation = Normeto.YTDLHarness.ctlColorBar.enumOrientation.Horizontal
        Me.oProgressBar.Reversed = False
        Me.oProgressBar.Size = New System.Drawing.Size(225, 16)
        Me.oProgressBar.Smoothness = 7
        Me.oProgressBar.Style = Normeto.YTDLHarness.ctlColorBar.BarStyle.Expand
        Me.oProgressBar.TabIndex = 3
        Me.oProgressBar.Value = 0
        Me.oProgressBar.WidthThickness = 0.2!
        '
        'ctlDownload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Orange
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.cmdX)
        Me.Controls.Add(Me.lblStats)
        Me.Controls.Add(Me.oProgressBar)
        Me.Controls.Add(Me.lblTitle)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ctlDownload"
        Me.Size = New System.Drawing.Size(445, 40)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents lblTitle As Label
    Friend WithEvents oProgressBar As ctlColorBar
    Private WithEvents lblStats As Label
    Private WithEvents cmdX As Button

End Class
