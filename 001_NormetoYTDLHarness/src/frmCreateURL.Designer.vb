<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCreateURL
    Inherits Normeto.Inherits.Forms.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCreateURL))
        Me.txtAddURL = New Normeto.Controls.Textbox()
        Me.txtOutput = New Normeto.Controls.Textbox()
        Me.pnlSplit = New System.Windows.Forms.SplitContainer()
        Me.pnlHeader = New Normeto.Controls.Panel()
        Me.imgHeader = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        CType(Me.pnlSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSplit.Panel1.SuspendLayout()
        Me.pnlSplit.Panel2.SuspendLayout()
        Me.pnlSplit.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        CType(Me.imgHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtAddURL
        '
        Me.txtAddURL.BackColor = System.Drawing.Color.DimGray
        Me.txtAddURL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAddURL.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtAddURL.HideSelection = False
        Me.txtAddURL.Location = New System.Drawing.Point(0, 0)
        Me.txtAddURL.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAddURL.Multiline = True
        Me.txtAddURL.Name = "txtAddURL"
        Me.txtAddURL.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtAddURL.Size = New System.Drawing.Size(440, 121)
        Me.txtAddURL.TabIndex = 4
        '
        'txtOutput
        '
        Me.txtOutput.BackColor = System.Drawing.Color.DimGray
        Me.txtOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOutput.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtOutput.HideSelection = False
        Me.txtOutput.Location = New System.Drawing.Point(0, 0)
        Me.txtOutput.Margin = New System.Windows.Forms.Padding(4)
        Me.txtOutput.Multiline = True
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.ReadOnly = True
        Me.txtOutput.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtOutput.Size = New System.Drawing.Size(440, 124)
        Me.txtOutput.TabIndex = 8
        '
        'pnlSplit
        '
        Me.pnlSplit.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSplit.BackColor = System.Drawing.Color.Transparent
        Me.pnlSplit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSplit.Location = New System.Drawing.Point(9, 77)
        Me.pnlSplit.Name = "pnlSplit"
        Me.pnlSplit.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'pnlSplit.Panel1
        '
        Me.pnlSplit.Panel1.Controls.Add(Me.txtAddURL)
        '
        'pnlSplit.Panel2
        '
        Me.pnlSplit.Panel2.Controls.Add(Me.txtOutput)
        Me.pnlSplit.Size = New System.Drawing.Size(442, 257)
        Me.pnlSplit.SplitterDistance = 123
        Me.pnlSplit.SplitterWidth = 8
        Me.pnlSplit.TabIndex = 9
        Me.pnlSplit.TabStop = False
        '
        'pnlHeader
        '
        Me.pnlHeader.BackgroundImage = My.Resources.Resources.TileGray_7x7
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.imgHeader)
        Me.pnlHeader.Controls.Add(Me.lblHeader)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(460, 65)
        Me.pnlHeader.TabIndex = 10
        '
        'imgHeader
        '
        Me.imgHeader.BackColor = System.Drawing.Color.Transparent
        Me.imgHeader.Image = CType(resources.GetObject("imgHeader.Image"), System.Drawing.Image)
        Me.imgHeader.Location = New System.Drawing.Point(8, 8)
        Me.imgHeader.Name = "imgHeader"
        Me.imgHeader.Size = New System.Drawing.Size(48, 48)
        Me.imgHeader.TabIndex = 8
        Me.imgHeader.TabStop = False
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblHeader.Location = New System.Drawing.Point(63, 23)
        Me.lblHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(311, 16)
        Me.lblHeader.TabIndex = 7
        Me.lblHeader.Text = "Paste VideoID or unparsed URL here. One per line."
        '
        'frmCreateURL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImage = My.Resources.Resources.TileBlue_8x8
        Me.ClientSize = New System.Drawing.Size(460, 343)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlSplit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCreateURL"
        Me.Opacity = 0.9990000128746033R
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Create URLs"
        Me.pnlSplit.Panel1.ResumeLayout(False)
        Me.pnlSplit.Panel1.PerformLayout()
        Me.pnlSplit.Panel2.ResumeLayout(False)
        Me.pnlSplit.Panel2.PerformLayout()
        CType(Me.pnlSplit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSplit.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        CType(Me.imgHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txtAddURL As Normeto.Controls.Textbox
    Friend WithEvents txtOutput As Normeto.Controls.Textbox
    Friend WithEvents pnlSplit As SplitContainer
    Friend WithEvents pnlHeader As Normeto.Controls.Panel
    Friend WithEvents imgHeader As PictureBox
    Friend WithEvents lblHeader As Label
End Class
