<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDialog
    Inherits [Inherits].Forms.FormBase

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
        Me.imgIcon = New System.Windows.Forms.PictureBox()
        Me.lblText = New System.Windows.Forms.Label()
        Me.lblQuestion = New System.Windows.Forms.Label()
        Me.cmdButton1 = New System.Windows.Forms.Button()
        Me.cmdButton2 = New System.Windows.Forms.Button()
        Me.cmdButton3 = New System.Windows.Forms.Button()
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imgIcon
        '
        Me.imgIcon.BackColor = System.Drawing.Color.Transparent
        Me.imgIcon.Location = New System.Drawing.Point(12, 12)
        Me.imgIcon.Name = "imgIcon"
        Me.imgIcon.Size = New System.Drawing.Size(64, 64)
        Me.imgIcon.TabIndex = 0
        Me.imgIcon.TabStop = False
        '
        'lblText
        '
        Me.lblText.AutoSize = True
        Me.lblText.BackColor = System.Drawing.Color.Transparent
        Me.lblText.Location = New System.Drawing.Point(82, 12)
        Me.lblText.MaximumSize = New System.Drawing.Size(450, 0)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(35, 13)
        Me.lblText.TabIndex = 1
        Me.lblText.Text = "#Text"
        '
        'lblQuestion
        '
        Me.lblQuestion.AutoSize = True
        Me.lblQuestion.BackColor = System.Drawing.Color.Transparent
        Me.lblQuestion.Location = New System.Drawing.Point(82, 53)
        Me.lblQuestion.MaximumSize = New System.Drawing.Size(450, 0)
        Me.lblQuestion.Name = "lblQuestion"
        Me.lblQuestion.Size = New System.Drawing.Size(56, 13)
        Me.lblQuestion.TabIndex = 2
        Me.lblQuestion.Text = "#Question"
        '
        'cmdButton1
        '
        Me.cmdButton1.Location = New System.Drawing.Point(223, 153)
        Me.cmdButton1.Name = "cmdButton1"
        Me.cmdButton1.Size = New System.Drawing.Size(75, 23)
        Me.cmdButton1.TabIndex = 3
        Me.cmdButton1.Text = "#Button1"
        Me.cmdButton1.UseVisualStyleBackColor = True
        '
        'cmdButton2
        '
        Me.cmdButton2.Location = New System.Drawing.Point(304, 153)
        Me.cmdButton2.Name = "cmdButton2"
        Me.cmdButton2.Size = New System.Drawing.Size(75, 23)
        Me.cmdButton2.TabIndex = 4
        Me.cmdButton2.Text = "#Button2"
        Me.cmdButton2.UseVisualStyleBackColor = True
        '
        'cmdButton3
        '
        Me.cmdButton3.Location = New System.Drawing.Point(385, 153)
        Me.cmdButton3.Name = "cmdButton3"
        Me.cmdButton3.Size = New System.Drawing.Size(75, 23)
        Me.cmdButton3.TabIndex = 5
        Me.cmdButton3.Text = "#Button3"
        Me.cmdButton3.UseVisualStyleBackColor = True
        '
        'frmDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(472, 188)
        Me.Controls.Add(Me.cmdButton3)
        Me.Controls.Add(Me.cmdButton2)
        Me.Controls.Add(Me.cmdButton1)
        Me.Controls.Add(Me.lblQuestion)
        Me.Controls.Add(Me.lblText)
        Me.Controls.Add(Me.imgIcon)
        Me.Name = "frmDialog"
        Me.Opacity = 0.999!
        Me.Text = "frmDialog"
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents imgIcon As System.Windows.Forms.PictureBox
    Private WithEvents lblText As System.Windows.Forms.Label
    Private WithEvents lblQuestion As System.Windows.Forms.Label
    Private WithEvents cmdButton1 As System.Windows.Forms.Button
    Private WithEvents cmdButton2 As System.Windows.Forms.Button
    Private WithEvents cmdButton3 As System.Windows.Forms.Button
End Class
