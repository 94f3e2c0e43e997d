<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProfilePort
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
    Me.txtData = New Normeto.Controls.Textbox()
    Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
    Me.cmdExportSaveToDesktop = New System.Windows.Forms.ToolStripSplitButton()
    Me.cmdExportSaveTo = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmdImportSave = New System.Windows.Forms.ToolStripButton()
    Me.cmdSwitch = New System.Windows.Forms.ToolStripButton()
    Me.lblDragDrop = New System.Windows.Forms.ToolStripLabel()
    Me.ToolStrip1.SuspendLayout()
    Me.SuspendLayout()
    '
    'txtData
    '
    Me.txtData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtData.BackColor = System.Drawing.Color.DimGray
    Me.txtData.ForeColor = System.Drawing.Color.WhiteSmoke
    Me.txtData.Location = New System.Drawing.Point(8, 40)
    Me.txtData.Multiline = True
    Me.txtData.Name = "txtData"
    Me.txtData.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtData.Size = New System.Drawing.Size(568, 333)
    Me.txtData.TabIndex = 0
    '
    'ToolStrip1
    '
    Me.ToolStrip1.BackColor = System.Drawing.Color.Transparent
    Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
    Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdExportSaveToDesktop, Me.cmdImportSave, Me.cmdSwitch, Me.lblDragDrop})
    Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
    Me.ToolStrip1.Name = "ToolStrip1"
    Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
    Me.ToolStrip1.Size = New System.Drawing.Size(584, 31)
    Me.ToolStrip1.TabIndex = 15
    Me.ToolStrip1.Text = "ToolStrip1"
    '
    'cmdExportSaveToDesktop
    '
    Me.cmdExportSaveToDesktop.AutoToolTip = False
    Me.cmdExportSaveToDesktop.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdExportSaveTo})
    Me.cmdExportSaveToDesktop.Image = My.Resources.Resources.disk_blue_24x24
    Me.cmdExportSaveToDesktop.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.cmdExportSaveToDesktop.Name = "cmdExportSaveToDesktop"
    Me.cmdExportSaveToDesktop.Size = New System.Drawing.Size(131, 28)
    Me.cmdExportSaveToDesktop.Text = "Save to Desktop"
    '
    'cmdExportSaveTo
    '
    Me.cmdExportSaveTo.BackColor = System.Drawing.Color.Transparent
    Me.cmdExportSaveTo.Name = "cmdExportSaveTo"
    Me.cmdExportSaveTo.Size = New System.Drawing.Size(152, 22)
    Me.cmdExportSaveTo.Text = "Save To..."
    '
    'cmdImportSave
    '
    Me.cmdImportSave.AutoToolTip = False
    Me.cmdImportSave.Image = My.Resources.Resources.disk_blue_24x24
    Me.cmdImportSave.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.cmdImportSave.Name = "cmdImportSave"
    Me.cmdImportSave.Size = New System.Drawing.Size(109, 28)
    Me.cmdImportSave.Text = "Save Profile(s)"
    '
    'cmdSwitch
    '
    Me.cmdSwitch.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.cmdSwitch.Image = My.Resources.Resources.document_exchange_24x24
    Me.cmdSwitch.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.cmdSwitch.Margin = New System.Windows.Forms.Padding(0, 1, 4, 2)
    Me.cmdSwitch.Name = "cmdSwitch"
    Me.cmdSwitch.Size = New System.Drawing.Size(63, 28)
    Me.cmdSwitch.Text = "JSON"
    Me.cmdSwitch.ToolTipText = "JSON/XML"
    '
    'lblDragDrop
    '
    Me.lblDragDrop.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.lblDragDrop.Name = "lblDragDrop"
    Me.lblDragDrop.Size = New System.Drawing.Size(261, 28)
    Me.lblDragDrop.Text = "Paste Profile XML or JSON, or drag-n-drop a file."
    '
    'frmProfilePort
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(584, 381)
    Me.Controls.Add(Me.ToolStrip1)
    Me.Controls.Add(Me.txtData)
    Me.MinimumSize = New System.Drawing.Size(600, 420)
    Me.Name = "frmProfilePort"
    Me.Opacity = 0.999000012874603R
    Me.Text = "frmProfilePort"
    Me.ToolStrip1.ResumeLayout(False)
    Me.ToolStrip1.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

  Friend WithEvents txtData As Normeto.Controls.Textbox
  Friend WithEvents ToolStrip1 As ToolStrip
  Friend WithEvents cmdExportSaveToDesktop As ToolStripSplitButton
  Friend WithEvents cmdExportSaveTo As ToolStripMenuItem
  Friend WithEvents cmdImportSave As ToolStripButton
  Friend WithEvents cmdSwitch As ToolStripButton
  Friend WithEvents lblDragDrop As ToolStripLabel
End Class
