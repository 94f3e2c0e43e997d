' Shows a small popup that lists up to ten file names from a MetaData object, each with the text
' of its second column right-aligned beside it. Setting Metadata and the form's Load event both
' call LoadData. LoadData rebuilds the panel's labels, sizes the panel and form to fit them and
' moves the form to the mouse cursor. Clicking the form, the panel or any label closes it, as does
' the form losing focus.
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing

Public Class frmMetadata
	Inherits Normeto.Inherits.Forms.FormBase

	Private poMetaData As MetaData = Nothing

	#Region " Object Visibility"

	Public WriteOnly Property Metadata() As MetaData
		Set
			poMetaData = Value
			LoadData()
		End Set
	End Property

	#End Region

	#Region "Constructor(s)"

	Public Sub New()
		' This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		LoadData()
	End Sub

	#End Region

	#Region "Public Shared"

	Public Sub LoadData()
		Me.pbFadeMode = False
		' Counts down from 10 to cap the list at ten rows and also gives each label pair a
		' distinct name suffix.
		Dim lnPromptListViewItemTop As Integer = 10
		Dim lnPromptTop As Integer = 2
		Dim lnLabelLeft As Integer = 0
		Dim lnTextBoxWidth As Integer = 0
		pnlMain.Controls.Clear()
		If poMetaData IsNot Nothing Then
			For Each loItem As ListViewItem In poMetaData.Files
				' Changes the Text of the item in the Files collection itself, not a copy, leaving
				' only the file name.
				loItem.Text = IO.Path.GetFileName(loItem.Text)
				Dim lblFile As New Label With {.Name = "lblFile" & lnPromptListViewItemTop.ToString(), .Text = loItem.Text, .Left = 2, .Top = lnPromptTop, .AutoSize = True}
				AddHandler lblFile.Click, New EventHandler(AddressOf Me.Clicked)
				pnlMain.Controls.Add(lblFile)
				If lblFile.Width > lnLabelLeft Then lnLabelLeft = lblFile.Width

				' Each item needs at least two subitems. The label's left edge is set later, once
				' the panel width is final.
				Dim lblDate As New Label With {.Name = "lblDate" & lnPromptListViewItemTop.ToString(), .Text = loItem.SubItems(1).Text, .Top = lnPromptTop, .AutoSize = True, .TextAlign = ContentAlignment.MiddleRight}
				AddHandler lblDate.Click, New EventHandler(AddressOf Me.Clicked)
				pnlMain.Controls.Add(lblDate)
				If lblDate.Width > lnTextBoxWidth Then lnTextBoxWidth = lblDate.Width

				lnPromptListViewItemTop -= 1
				lnPromptTop += lblFile.Height + 2
				If lnPromptListViewItemTop = 0 Then Exit For
			Next
		End If

		' Width fits the widest file label plus the widest date label, and height is the last
		' row's bottom plus a margin. Both are then raised to at least the form's minimum size.
		pnlMain.Width = lnLabelLeft + lnTextBoxWidth + pnlMain.Padding.Right + 4
		pnlMain.Height = lnPromptTop + 2
		If pnlMain.Width < Me.MinimumSize.Width Then pnlMain.Width = Me.MinimumSize.Width - 4
		If pnlMain.Height < Me.MinimumSize.Height Then pnlMain.Height = Me.MinimumSize.Height - 4
		Me.Width = pnlMain.Width + 4
		Me.Height = pnlMain.Height + 4

		For Each loControl As Control In pnlMain.Controls
			' Date labels are found by their name prefix and right-aligned against the panel's
			' final client width.
			If loControl.Name.StartsWith("lblDate") Then loControl.Left = pnlMain.ClientSize.Width - loControl.Width
		Next
		' The form's top-left corner is placed at the mouse position.
		Me.Location = Cursor.Position
	End Sub

	#End Region


#Region " Events"

	Private Sub Clicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMain.Click, MyBase.Click
		Me.Close()
	End Sub
	Private Sub pnlMain_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
		' Closing disposes the form, which raises LostFocus again under Mono: that one is skipped.
		If Not Me.Disposing Then Me.Close()
	End Sub

#End Region
End Class
