<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAbout
  Inherits [Inherits].Forms.FormBase

	'Form reemplaza a Dispose para limpiar la lista de componentes.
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

	'Requerido por el Diseñador de Windows Forms
  Private components As System.ComponentModel.IContainer

	'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
	'Se puede modificar usando el Diseñador de Windows Forms.  
	'No lo modifique con el editor de código.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
    Me.pnlHeader = New System.Windows.Forms.Panel()
    Me.lblCopyright = New System.Windows.Forms.Label()
    Me.lblDescription = New System.Windows.Forms.Label()
    Me.lblProductName = New System.Windows.Forms.Label()
    Me.lblVersion = New System.Windows.Forms.Label()
    Me.imgIcon = New System.Windows.Forms.PictureBox()
    Me.lnkUpdates = New System.Windows.Forms.LinkLabel()
    Me.lblLicense = New System.Windows.Forms.Label()
    Me.lblUser = New System.Windows.Forms.Label()
    Me.lblLicensedTo = New System.Windows.Forms.Label()
    Me.lvAssemblies = New System.Windows.Forms.ListView()
    Me.lblAssemblies = New System.Windows.Forms.Label()
    Me.lnkPrivacy = New System.Windows.Forms.LinkLabel()
    Me.pnlHeader.SuspendLayout()
    CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'pnlHeader
    '
    Me.pnlHeader.BackColor = System.Drawing.Color.Transparent
    Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.pnlHeader.Controls.Add(Me.lblCopyright)
    Me.pnlHeader.Controls.Add(Me.lblDescription)
    Me.pnlHeader.Controls.Add(Me.lblProductName)
    Me.pnlHeader.Controls.Add(Me.lblVersion)
    Me.pnlHeader.Controls.Add(Me.imgIcon)
    Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
    Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
    Me.pnlHeader.Name = "pnlHeader"
    Me.pnlHeader.Size = New System.Drawing.Size(584, 80)
    Me.pnlHeader.TabIndex = 0
    '
    'lblCopyright
    '
    Me.lblCopyright.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblCopyright.AutoSize = True
    Me.lblCopyright.BackColor = System.Drawing.Color.Transparent
    Me.lblCopyright.Location = New System.Drawing.Point(401, 57)
    Me.lblCopyright.Name = "lblCopyright"
    Me.lblCopyright.Size = New System.Drawing.Size(170, 16)
    Me.lblCopyright.TabIndex = 6
    Me.lblCopyright.Text = "Copyright © 1973 Normeto"
    Me.lblCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblDescription
    '
    Me.lblDescription.AutoSize = True
    Me.lblDescription.BackColor = System.Drawing.Color.Transparent
    Me.lblDescription.Location = New System.Drawing.Point(74, 57)
    Me.lblDescription.Name = "lblDescription"
    Me.lblDescription.Size = New System.Drawing.Size(129, 16)
    Me.lblDescription.TabIndex = 5
    Me.lblDescription.Text = "#ProductDescription"
    '
    'lblProductName
    '
    Me.lblProductName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblProductName.AutoSize = True
    Me.lblProductName.BackColor = System.Drawing.Color.Transparent
    Me.lblProductName.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblProductName.Location = New System.Drawing.Point(71, 5)
    Me.lblProductName.Name = "lblProductName"
    Me.lblProductName.Size = New System.Drawing.Size(195, 31)
    Me.lblProductName.TabIndex = 0
    Me.lblProductName.Text = "#ProductName"
    '
    'lblVersion
    '
    Me.lblVersion.AutoSize = True
    Me.lblVersion.BackColor = System.Drawing.Color.Transparent
    Me.lblVersion.Location = New System.Drawing.Point(74, 37)
    Me.lblVersion.Name = "lblVersion"
    Me.lblVersion.Size = New System.Drawing.Size(61, 16)
    Me.lblVersion.TabIndex = 3
    Me.lblVersion.Text = "#Version"
    '
    'imgIcon
    '
    Me.imgIcon.BackColor = System.Drawing.Color.Transparent
    Me.imgIcon.Image = CType(resources.GetObject("imgIcon.Image"), System.Drawing.Image)
    Me.imgIcon.Location = New System.Drawing.Point(11, 8)
    Me.imgIcon.Name = "imgIcon"
    Me.imgIcon.Size = New System.Drawing.Size(60, 60)
    Me.imgIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
    Me.imgIcon.TabIndex = 0
    Me.imgIcon.TabStop = False
    '
    'lnkUpdates
    '
    Me.lnkUpdates.ActiveLinkColor = System.Drawing.Color.Gold
    Me.lnkUpdates.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.lnkUpdates.AutoSize = True
    Me.lnkUpdates.BackColor = System.Drawing.Color.Transparent
    Me.lnkUpdates.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.lnkUpdates.LinkColor = System.Drawing.Color.Gold
    Me.lnkUpdates.Location = New System.Drawing.Point(9, 289)
    Me.lnkUpdates.Name = "lnkUpdates"
    Me.lnkUpdates.Size = New System.Drawing.Size(60, 16)
    Me.lnkUpdates.TabIndex = 5
    Me.lnkUpdates.TabStop = True
    Me.lnkUpdates.Text = "Updates"
    Me.lnkUpdates.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.lnkUpdates.VisitedLinkColor = System.Drawing.Color.Gold
    '
    'lblLicense
    '
    Me.lblLicense.AutoSize = True
    Me.lblLicense.BackColor = System.Drawing.Color.Transparent
    Me.lblLicense.Location = New System.Drawing.Point(80, 102)
    Me.lblLicense.Name = "lblLicense"
    Me.lblLicense.Size = New System.Drawing.Size(62, 16)
    Me.lblLicense.TabIndex = 6
    Me.lblLicense.Text = "#License"
    '
    'lblUser
    '
    Me.lblUser.AutoSize = True
    Me.lblUser.BackColor = System.Drawing.Color.Transparent
    Me.lblUser.Location = New System.Drawing.Point(80, 86)
    Me.lblUser.Name = "lblUser"
    Me.lblUser.Size = New System.Drawing.Size(44, 16)
    Me.lblUser.TabIndex = 2
    Me.lblUser.Text = "#User"
    '
    'lblLicensedTo
    '
    Me.lblLicensedTo.AutoSize = True
    Me.lblLicensedTo.BackColor = System.Drawing.Color.Transparent
    Me.lblLicensedTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblLicensedTo.ForeColor = System.Drawing.Color.WhiteSmoke
    Me.lblLicensedTo.Location = New System.Drawing.Point(9, 86)
    Me.lblLicensedTo.Name = "lblLicensedTo"
    Me.lblLicensedTo.Size = New System.Drawing.Size(73, 30)
    Me.lblLicensedTo.TabIndex = 1
    Me.lblLicensedTo.Text = "Licensed to:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Key:"
    Me.lblLicensedTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lvAssemblies
    '
    Me.lvAssemblies.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lvAssemblies.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.lvAssemblies.BackgroundImageTiled = True
    Me.lvAssemblies.ForeColor = System.Drawing.Color.WhiteSmoke
    Me.lvAssemblies.FullRowSelect = True
    Me.lvAssemblies.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
    Me.lvAssemblies.Location = New System.Drawing.Point(12, 145)
    Me.lvAssemblies.MultiSelect = False
    Me.lvAssemblies.Name = "lvAssemblies"
    Me.lvAssemblies.ShowItemToolTips = True
    Me.lvAssemblies.Size = New System.Drawing.Size(560, 141)
    Me.lvAssemblies.Sorting = System.Windows.Forms.SortOrder.Ascending
    Me.lvAssemblies.TabIndex = 1
    Me.lvAssemblies.UseCompatibleStateImageBehavior = False
    Me.lvAssemblies.View = System.Windows.Forms.View.Details
    '
    'lblAssemblies
    '
    Me.lblAssemblies.AutoSize = True
    Me.lblAssemblies.BackColor = System.Drawing.Color.Transparent
    Me.lblAssemblies.Location = New System.Drawing.Point(9, 126)
    Me.lblAssemblies.Name = "lblAssemblies"
    Me.lblAssemblies.Size = New System.Drawing.Size(131, 16)
    Me.lblAssemblies.TabIndex = 2
    Me.lblAssemblies.Text = "Loaded assemblies:"
    '
    'lnkPrivacy
    '
    Me.lnkPrivacy.ActiveLinkColor = System.Drawing.Color.Gold
    Me.lnkPrivacy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lnkPrivacy.AutoSize = True
    Me.lnkPrivacy.BackColor = System.Drawing.Color.Transparent
    Me.lnkPrivacy.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.lnkPrivacy.LinkColor = System.Drawing.Color.Gold
    Me.lnkPrivacy.Location = New System.Drawing.Point(519, 289)
    Me.lnkPrivacy.Name = "lnkPrivacy"
    Me.lnkPrivacy.Size = New System.Drawing.Size(53, 16)
    Me.lnkPrivacy.TabIndex = 7
    Me.lnkPrivacy.TabStop = True
    Me.lnkPrivacy.Text = "Privacy"
    Me.lnkPrivacy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.lnkPrivacy.VisitedLinkColor = System.Drawing.Color.Gold
    '
    'frmAbout
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.Black
    Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
    Me.ClientSize = New System.Drawing.Size(584, 311)
    Me.Controls.Add(Me.lnkPrivacy)
    Me.Controls.Add(Me.lnkUpdates)
    Me.Controls.Add(Me.lblLicense)
    Me.Controls.Add(Me.lblUser)
    Me.Controls.Add(Me.lblAssemblies)
    Me.Controls.Add(Me.lblLicensedTo)
    Me.Controls.Add(Me.lvAssemblies)
    Me.Controls.Add(Me.pnlHeader)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.MinimumSize = New System.Drawing.Size(600, 350)
    Me.Name = "frmAbout"
    Me.Opacity = 0.999!
    Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
    Me.Text = "frmAbout"
    Me.pnlHeader.ResumeLayout(False)
    Me.pnlHeader.PerformLayout()
    CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Private WithEvents pnlHeader As System.Windows.Forms.Panel
  Private WithEvents imgIcon As System.Windows.Forms.PictureBox
  Private WithEvents lblUser As System.Windows.Forms.Label
  Private WithEvents lblLicensedTo As System.Windows.Forms.Label
  Private WithEvents lblProductName As System.Windows.Forms.Label
  Private WithEvents lvAssemblies As System.Windows.Forms.ListView
  Private WithEvents lblAssemblies As System.Windows.Forms.Label
  Private WithEvents lblVersion As System.Windows.Forms.Label
  Private WithEvents lblDescription As System.Windows.Forms.Label
  Private WithEvents lblLicense As System.Windows.Forms.Label
  Friend WithEvents lnkUpdates As System.Windows.Forms.LinkLabel
  Private WithEvents lblCopyright As System.Windows.Forms.Label
  Friend WithEvents lnkPrivacy As System.Windows.Forms.LinkLabel
End Class
