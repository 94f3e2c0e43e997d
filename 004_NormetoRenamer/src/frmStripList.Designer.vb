<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStripList
    Inherits Global.Normeto.[Inherits].Forms.FormBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStripList))
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdReorder = New System.Windows.Forms.Button()
        Me.txtStripList = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.Location = New System.Drawing.Point(70, 13)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(49, 46)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdReorder
        '
        Me.cmdReorder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReorder.Image = CType(resources.GetObject("cmdReorder.Image"), System.Drawing.Image)
        Me.cmdReorder.Location = New System.Drawing.Point(13, 13)
        Me.cmdReorder.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdReorder.Name = "cmdReorder"
        Me.cmdReorder.Size = New System.Drawing.Size(49, 46)
        Me.cmdReorder.TabIndex = 3
        Me.cmdReorder.UseVisualStyleBackColor = True
        '
        'txtStripList
        '
        Me.txtStripList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStripList.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtStripList.ForeColor = System.Drawing.Color.White
        Me.txtStripList.Location = New System.Drawing.Point(13, 67)
        Me.txtStripList.Margin = New System.Windows.Forms.Padding(4)
        Me.txtStripList.Multiline = True
        Me.txtStripList.Name = "txtStripList"
        Me.txtStripList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStripList.Size = New System.Drawing.Size(258, 381)
        Me.txtStripList.TabIndex = 5
        '
        'frmStripList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.Normeto.Renamer.My.Resources.Resources.TileBlue_8x8
        Me.ClientSize = New System.Drawing.Size(284, 461)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdReorder)
        Me.Controls.Add(Me.txtStripList)
        Me.MinimumSize = New System.Drawing.Size(200, 300)
        Me.Name = "frmStripList"
        Me.Opacity = 0.999!
        Me.Text = "frmList"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents cmdSave As Windows.Forms.Button
    Private WithEvents cmdReorder As Windows.Forms.Button
    Private WithEvents txtStripList As Windows.Forms.TextBox
End Class
