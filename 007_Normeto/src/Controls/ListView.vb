' Provides a dark-themed, owner-drawn details list view together with a column comparer and two
' derived list views. The base control paints its own column headers and subclasses the native
' header window so the strip to the right of the last column gets the same colour, while items and
' sub-items keep default drawing. It can also keep a width label in each header caption, scroll a
' chosen item into view, share spare width across chosen columns by weight, and select all or
' invert with keyboard shortcuts. PKListView wraps Items and SelectedItems in its own collections,
' and PKListViewDnD on top of it reorders items by drag and drop.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Normeto.Debugging


Namespace Controls
Public Class ListView
	Inherits System.Windows.Forms.ListView
	''' <summary>
	''' When True, SetItemFocus only moves focus and leaves the item unselected, unless the caller
	''' passes bForceSelected.
	''' </summary>
	Private pbSetItemFocusOnly As Boolean = False
	Private pbShowColumnWidths As Boolean = False
	''' <summary>
	''' Re-entry guard for the width-label handler: it is cleared while captions are rewritten so
	''' that a ColumnWidthChanged raised during the rewrite does nothing.
	''' </summary>
	Private pbEnter As Boolean = True

#Region "Properties"
	Public Property SetItemFocusOnly As Boolean
		Get
			Return pbSetItemFocusOnly
		End Get
		Set(value As Boolean)
			pbSetItemFocusOnly = value
		End Set
	End Property

	Public Property ShowColumnWidths As Boolean
		Get
			Return pbShowColumnWidths
		End Get
		Set(value As Boolean)
			If pbShowColumnWidths <> value Then
				pbShowColumnWidths = value
				' Called with Nothing arguments, which the handler never reads, so captions gain
				' or lose their width label as soon as the setting changes.
				ListView_ColumnWidthChanged(Nothing, Nothing)
			End If
		End Set
	End Property
#End Region

#Region "Constructor"
	<DebuggerStepThrough()>
	Public Sub New()
		' Set owner draw column header and items.
		' Note that the class internally subscribes to events for column header, sub-items and items with
		' column header and item event subscribers being necessary for a ListView with
		' OwnerDraw set to True, sub-item event for ListView with View set to Details
		Me.OwnerDraw = True

		' Set control style
		Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
		Me.SetStyle(ControlStyles.ResizeRedraw, True)
		Me.SetStyle(ControlStyles.Opaque, True)
		Me.UpdateStyles()

		' Set default variables
		Me.View = Windows.Forms.View.Details
		Me.BackColor = Color.DimGray
		Me.ForeColor = Color.WhiteSmoke
		Me.BackgroundImage = My.Resources.TileGray_7x7
		Me.BackgroundImageTiled = True
		Me.HideSelection = False
		Me.ShowGroups = False
		Me.ShowItemToolTips = True
		Me.FullRowSelect = True

		' Written to the field rather than the property, so captions are not relabelled here;
		' labels first appear on the next column width change.
		pbShowColumnWidths = Registry.GetKeyB("LVShowColumnWidths", False, "", BaseKeys.Debug)
	End Sub

	<DebuggerStepThrough()>
	Private Sub ListView_ColumnWidthChanged(sender As Object,
											e As ColumnWidthChangedEventArgs) _
									Handles Me.ColumnWidthChanged
		Try
			If pbEnter Then
				pbEnter = False
				Dim col As ColumnHeader
				' Every caption is rebuilt from its text before the first "|". For "Name |(120)"
				' IndexOf gives 5, Substring(0, 4) gives "Name", and with the label on it becomes
				' "Name |(150)" at width 150. The Math.Max call keeps a caption that begins with
				' "|" from producing a negative length.
				For Each col In Me.Columns
					If pbShowColumnWidths Then
						If col.Text.Contains("|") Then
							col.Text = col.Text.Substring(0, Math.Max(0, col.Text.IndexOf("|") - 1)) & String.Format(" |({0})", col.Width)
						Else
							col.Text &= String.Format(" |({0})", col.Width)
						End If
					Else
						If col.Text.Contains("|") Then
							col.Text = col.Text.Substring(0, Math.Max(0, col.Text.IndexOf("|") - 1))
						End If
					End If
				Next
				pbEnter = True
			End If
		Catch ex As Exception
			' The guard is reset here as well, otherwise one failure would stop all later
			' relabelling.
			pbEnter = True
			goLog.StartStopProc("Normeto.Core.Controls.Listview.ListView_ColumnWidthChanged()", "", ex, ErrorState.Notification, False)
			If gbIsIDE Then
				Stop
			End If
		End Try
	End Sub
#End Region

#Region "SetItemFocus"
	<DebuggerStepThrough()>
	Public Function SetItemFocus(sID As String,
								 Optional iTopOffset As Integer = 3,
								 Optional bForceSelected As Boolean = False) As Boolean

		If Items.Count > 0 AndAlso sID.Length > 0 Then
			' Looks the item up by its key. A key that matches nothing ends in the catch of the
			' item overload, which returns False.
			SetItemFocus = SetItemFocus(Items(sID), iTopOffset, bForceSelected)
		Else
			SetItemFocus = False
		End If
	End Function

	<DebuggerStepThrough()>
	Public Function SetItemFocus(iLVItemIndex As Integer,
								 Optional iTopOffset As Integer = 3,
								 Optional bForceSelected As Boolean = False) As Boolean

		If Items.Count > 0 AndAlso iLVItemIndex > -1 Then
			SetItemFocus = SetItemFocus(Items(iLVItemIndex), iTopOffset, bForceSelected)
		Else
			SetItemFocus = False
		End If
	End Function

	<DebuggerStepThrough()>
	Public Function SetItemFocus(oLVItem As ListViewItem,
								 Optional iTopOffset As Integer = 3,
								 Optional bForceSelected As Boolean = False) As Boolean
		Dim iVisibileItems As Integer
		Dim iTopRowIndx As Integer
		Dim iIndex As Integer

		Try
			' Any exception, such as a null item or an empty list reaching GetItemRect(0), is
			' caught below and gives False.
			iIndex = oLVItem.Index
			SelectedItems.Clear()
			If Not pbSetItemFocusOnly OrElse bForceSelected Then
				Items(iIndex).Selected = True
			End If
			FocusedItem = oLVItem
			iTopRowIndx = TopItem.Index
			' Number of whole rows that fit, less one, based on the first row's height. A
			' 200-pixel client area with 20-pixel rows gives 10 - 1 = 9.
			iVisibileItems = Me.ClientSize.Height \ GetItemRect(0).Height - 1

			' If the iIndex item not visible on screen
			If iTopRowIndx >= iIndex Or
					   iIndex > (iTopRowIndx + iVisibileItems) Then
				' If the iIndex item below the top row displayed
				If iTopRowIndx >= iIndex Then
					' Scroll up so required iIndex item is shown at (iTopOffset) from the top of the list view
					If iIndex > 3 AndAlso iIndex >= iTopOffset Then
						' Scrolling up to the row iTopOffset above the target leaves the target
						' that many rows below it. Target 20 with offset 3 ensures row 17 is
						' visible.
						Items(iIndex - iTopOffset).EnsureVisible()
					Else
						oLVItem.EnsureVisible()
					End If
				Else
					' Scrolling down: with 9 visible rows and target 50, row 56 is ensured (50 + 9
					' - 3). If 59 would pass the last row, the last row is used instead.
					If iIndex + iVisibileItems > Items.Count - 1 Then
						Items(Items.Count - 1).EnsureVisible()
					ElseIf iIndex > 3 Then
						Items(iIndex + iVisibileItems - iTopOffset).EnsureVisible()
					Else
						Items(iIndex + iVisibileItems - 1).EnsureVisible()
					End If
				End If
			End If
			SetItemFocus = True

		Catch ex As Exception
			goLog.StartStopProc("Normeto.Core.Controls.Listview.SetItemFocus()", "", ex, ErrorState.Notification, False)
			If gbIsIDE Then
				Stop
			End If
			SetItemFocus = False
		End Try
	End Function
#End Region

#Region "ColumnHeader"
	Public Property ColumnHeaderBackground As Color = Color.DimGray
	Public Property ColumnBackground As Color = Color.DimGray
	Public Property ColumnForeground As Color = Color.WhiteSmoke
	Public Property ColumnSeparator As Color = Color.WhiteSmoke

	''' <summary>
	''' Win32 message that returns the handle of the list view's header control.
	''' </summary>
	Private Const LVM_GETHEADER As Int32 = &H101F
	Private Const WM_PAINT As Integer = 15
	<DllImport("user32.dll",
			   CharSet:=CharSet.Auto)>
	Private Shared Function SendMessage(hWnd As IntPtr,
										msg As Int32,
										wParam As IntPtr,
										lParam As IntPtr) As IntPtr
	End Function

	''' <summary>
	''' Subclass of the native header window. It lets default painting finish first and then fills
	''' the area that no column covers.
	''' </summary>
	Private Class NativeHeader
		Inherits NativeWindow

		Private poListview As ListView

		<DebuggerStepThrough()>
		Public Sub New(oOwner As ListView,
					   hWnd As IntPtr)
			poListview = oOwner
			AssignHandle(hWnd)
		End Sub

		<DebuggerStepThrough()>
		Protected Overrides Sub WndProc(ByRef m As Message)
			MyBase.WndProc(m)

			If m.Msg = WM_PAINT Then
				' Drawing happens after the base WndProc has painted, so the fill lies on top of
				' the header's own output.
				Using g = System.Drawing.Graphics.FromHwnd(Handle)
					DrawColumnHeaderBackground(g)
				End Using
			End If
		End Sub

		<DebuggerStepThrough()>
		Private Sub DrawColumnHeaderBackground(g As System.Drawing.Graphics)
			Dim iTotWidth As Integer
			Dim iViewWidth As Integer

			If poListview.Columns.Count = 0 Then
				Exit Sub
			End If
			Dim oColumn As ColumnHeader

			' Calculate the area covered by column header
			iTotWidth = 0
			For Each oColumn In poListview.Columns
				iTotWidth += oColumn.Width
			Next

			' Get visible width of ListView
			iViewWidth = poListview.Width

			' Exit sub if listview width <= Ttotal width of column header
			If iTotWidth >= iViewWidth Then
				Exit Sub
			End If

			' Calculate the bounds of the area to be coloured by column header backcolor
			Dim baseRect = New Rectangle(iTotWidth, 0, iViewWidth - iTotWidth, poListview.Font.Height + 8 + 2)

			' Fill the desired background
			Using b As New SolidBrush(poListview.ColumnHeaderBackground)
				g.FillRectangle(b, baseRect)
			End Using
		End Sub
	End Class

	''' <summary>
	''' Holds the header subclass, which is created again in OnHandleCreated each time the control
	''' gets a new handle.
	''' </summary>
	Private WithEvents ColumnHeader As NativeHeader = Nothing

	<DebuggerStepThrough()>
	Protected Overrides Sub OnHandleCreated(e As EventArgs)
		MyBase.OnHandleCreated(e)
		Dim hWnd As IntPtr

		' The handle must exist first, which is why this runs after the base OnHandleCreated.
		hWnd = SendMessage(Me.Handle, LVM_GETHEADER, IntPtr.Zero, IntPtr.Zero)
		ColumnHeader = New NativeHeader(Me, hWnd)
	End Sub

	<DebuggerStepThrough()>
	Private Sub ListView_DrawColumnHeader(sender As Object, e As DrawListViewColumnHeaderEventArgs) _
								Handles Me.DrawColumnHeader

		' Fill background using solid color
		Using br As New SolidBrush(ColumnBackground)
			e.Graphics.FillRectangle(br, e.Bounds)
		End Using

		' Draw text
		Using br As New SolidBrush(ColumnForeground)
			Dim r As Rectangle = e.Bounds
			' Indents the caption 4 pixels from the column's left edge.
			r.X += 4
			Using sf As StringFormat = GetStringFormat(e.Header.TextAlign)
				e.Graphics.DrawString(e.Header.Text, e.Font, br, r, sf)
			End Using
		End Using

		' Draw separator
		Using p As New Pen(ColumnSeparator)
			' A one-pixel-wide rectangle at the right edge of each column acts as the column
			' separator.
			Dim r As New Rectangle(e.Bounds.Right - 1, 0, 1, e.Bounds.Height)
			e.Graphics.DrawRectangle(p, r)
		End Using
	End Sub

	<DebuggerStepThrough()>
	Private Function GetStringFormat(oTextAlign As HorizontalAlignment) As StringFormat
		Dim fmt As StringFormat

		Dim eStringAlign As StringAlignment
		Select Case oTextAlign
			Case HorizontalAlignment.Right
				eStringAlign = StringAlignment.Far
			Case HorizontalAlignment.Center
				eStringAlign = StringAlignment.Center
			Case Else
				eStringAlign = StringAlignment.Near
		End Select
		fmt = New StringFormat() With {
			.Alignment = eStringAlign,
			.LineAlignment = StringAlignment.Center
		}
		Return fmt
	End Function

	<DebuggerStepThrough()>
	Private Sub ListView_DrawItem(sender As Object, e As DrawListViewItemEventArgs) _
								Handles Me.DrawItem
		' Only headers are custom painted, but with OwnerDraw on, items and sub-items still need
		' these handlers to request default drawing.
		e.DrawDefault = True
	End Sub

	<DebuggerStepThrough()>
	Private Sub ListView_DrawSubItem(sender As Object, e As DrawListViewSubItemEventArgs) _
								Handles Me.DrawSubItem
		' Needed for explorer style
		e.DrawDefault = True
	End Sub
#End Region

#Region "Smart resize"
	Private Class SmartColumnInfo
		Public Property Index As Integer
		Public Property Weight As Integer
		Public Property MinWidth As Integer
	End Class

	''' <summary>
	''' Ordered list of smart columns with their weights. poSmartLookup holds the same indexes for
	''' quick membership checks.
	''' </summary>
	Private ReadOnly poSmartColumns As New List(Of SmartColumnInfo)()
	Private ReadOnly poSmartLookup As New HashSet(Of Integer)()
	Private pbInResize As Boolean = False
	Private piLastClientWidth As Integer = -1

	Public Sub SmartSizeColumns(ParamArray ColumnIndexes As Integer())
		poSmartColumns.Clear()
		poSmartLookup.Clear()

		' Each listed column gets weight 1 and a minimum of 10 pixels. Calling this again replaces
		' the earlier set.
		For Each Idx In ColumnIndexes
			poSmartColumns.Add(New SmartColumnInfo With {
				.Index = Idx,
				.Weight = 1,
				.MinWidth = 10
			})
			poSmartLookup.Add(Idx)
		Next
	End Sub

	Public Sub SmartSizeColumnsAdvanced(Indexes As Integer(), Weights As Integer(), MinWidths As Integer())
		poSmartColumns.Clear()
		poSmartLookup.Clear()

		' The three arrays are parallel: Weights and MinWidths must be at least as long as
		' Indexes. Weights are raised to at least 1 and minimums to at least 0. A repeated index
		' adds its weight twice to the total, but the column gets only one width, from its last
		' entry.
		For I = 0 To Indexes.Length - 1
			poSmartColumns.Add(New SmartColumnInfo With {
				.Index = Indexes(I),
				.Weight = Math.Max(1, Weights(I)),
				.MinWidth = Math.Max(0, MinWidths(I))
			})
			poSmartLookup.Add(Indexes(I))
		Next
	End Sub

	Private Sub RecalcColumnWidths()
		' Spreads the client width left over after all other columns across the smart columns in
		' proportion to their weights.
		If poSmartColumns.Count = 0 OrElse Columns.Count = 0 Then Exit Sub

		pbInResize = True
		Try
			' 1) Kolla fasta kolumnbredder (de som inte är smart)
			Dim FixedWidth As Integer = 0
			Dim TotalWeight As Integer = 0

			For Each Col As ColumnHeader In Columns
				' Columns of width 0 count as hidden and are left out of both the fixed total and
				' the weights.
				If Col.Width > 0 Then
					If Not poSmartLookup.Contains(Col.Index) Then
						FixedWidth += Col.Width
					End If
				End If
			Next

			' Räkna totala vikten
			For Each Info In poSmartColumns
				' Indexes beyond the current column count are skipped, so a set defined for more
				' columns than exist still works.
				If Info.Index < Columns.Count AndAlso Columns(Info.Index).Width > 0 Then
					TotalWeight += Info.Weight
				End If
			Next
			If TotalWeight = 0 Then Exit Sub

			' Disponibel bredd
			Dim AvailableWidth As Integer = Me.ClientSize.Width - FixedWidth - 5
			If AvailableWidth <= 0 Then Exit Sub

			Dim DesiredWidths As New Dictionary(Of Integer, Integer)()

			' Beräkna önskad bredd per kolumn
			For Each Info In poSmartColumns
				If Info.Index < Columns.Count AndAlso Columns(Info.Index).Width > 0 Then
					' Rounds down. With 395 pixels and weights 1 and 2, the widths are 131 and
					' 263, so a few pixels may stay unused. A minimum width can push the total
					' past the space available.
					Dim Width As Integer = CInt(Math.Floor(AvailableWidth * (CDbl(Info.Weight) / CDbl(TotalWeight))))
					If Width < Info.MinWidth Then Width = Info.MinWidth
					DesiredWidths(Info.Index) = Width
				End If
			Next

			' Sätt bredden
			For Each KeyPair In DesiredWidths
				Dim ColIndex As Integer = KeyPair.Key
				Dim Width As Integer = KeyPair.Value
				' A width is only written when it differs, which avoids needless
				' ColumnWidthChanged events.
				If Columns(ColIndex).Width <> Width Then
					Columns(ColIndex).Width = Width
				End If
			Next
		Finally
			' Cleared in Finally, so the flag does not stay set after an early Exit Sub or an
			' exception.
			pbInResize = False
		End Try
	End Sub

#End Region

#Region "SelectAll & SelectInverse"
	<DebuggerStepThrough()>
	Public Sub SelectInverse()
		Dim i As Integer

		If Items.Count > 0 Then
			' BeginUpdate and EndUpdate keep the control from redrawing after every single toggle.
			Me.BeginUpdate()
			For i = 0 To Items.Count - 1
				Items(i).Selected = Not Items(i).Selected
			Next
			Me.EndUpdate()
		End If
	End Sub

	<DebuggerStepThrough()>
	Public Sub SelectAll()
		Dim i As Integer

		If Items.Count > 0 Then
			Me.BeginUpdate()
			' Works as a toggle: if every item is already selected, the selection is cleared
			' instead.
			If SelectedItems.Count = Items.Count Then
				SelectedItems.Clear()
			Else
				For i = 0 To Items.Count - 1
					Items(i).Selected = True
				Next
			End If
			Me.EndUpdate()
		End If
	End Sub

	<DebuggerStepThrough()>
	Private Sub ListView_KeyUp(sender As Object, e As KeyEventArgs) _
		Handles Me.KeyUp
		Select Case e.KeyCode
			Case Keys.A
				' Ctrl+A selects or clears all, and Ctrl+Shift+A inverts. Any Alt combination is
				' ignored.
				If e.Control AndAlso Not (e.Shift Or e.Alt) Then
					SelectAll()
					e.Handled = True
				ElseIf e.Control AndAlso e.Shift AndAlso Not e.Alt Then
					SelectInverse()
					e.Handled = True
				End If
		End Select
	End Sub
#End Region
End Class

Friend Class ListViewComparer
	Implements IComparer

	Private piColumn As Integer
	Private peSortOrder As SortOrder

	Public Sub New(iColumn As Integer,
				   eSortOrder As SortOrder)
		piColumn = iColumn
		peSortOrder = eSortOrder
	End Sub

	''' <summary>
	''' Compares the text of one sub-item column. An item without that column compares as an empty
	''' string.
	''' </summary>
	Public Function Compare(oLVI1 As Object,
							oLVI2 As Object) As Integer _
				Implements IComparer.Compare
		Dim oLVItem1 As ListViewItem
		Dim oLVItem2 As ListViewItem
		Dim sItem1 As String
		Dim sItem2 As String

		oLVItem1 = oLVI1
		oLVItem2 = oLVI2

		sItem1 = If(oLVItem1.SubItems.Count <= piColumn, "", oLVItem1.SubItems(piColumn).Text)
		sItem2 = If(oLVItem2.SubItems.Count <= piColumn, "", oLVItem2.SubItems(piColumn).Text)

		If peSortOrder = SortOrder.Ascending Then
			' Numeric comparison is used only when both texts are integers, so "9" sorts before
			' "10". A pair such as "9" and "abc" falls through to culture-aware string comparison,
			' so one column can use different rules for different pairs.
			If Integer.TryParse(sItem1, Nothing) AndAlso
			   Integer.TryParse(sItem2, Nothing) Then
				Return Convert.ToInt32(sItem1).CompareTo(Convert.ToInt32(sItem2))
			ElseIf Date.TryParse(sItem1, Nothing) AndAlso
				Date.TryParse(sItem2, Nothing) Then
				Return Date.Parse(sItem1).CompareTo(Date.Parse(sItem2))
			Else
				Return String.Compare(sItem1, sItem2)
			End If
		Else
			' Descending order uses the same three tests with the operands swapped.
			If Integer.TryParse(sItem1, Nothing) AndAlso
			   Integer.TryParse(sItem2, Nothing) Then
				Return Convert.ToInt32(sItem2).CompareTo(Convert.ToInt32(sItem1))
			ElseIf Date.TryParse(sItem1, Nothing) AndAlso
				Date.TryParse(sItem2, Nothing) Then
				Return Date.Parse(sItem2).CompareTo(Date.Parse(sItem1))
			Else
				Return String.Compare(sItem2, sItem1)
			End If
		End If
	End Function
End Class

Public Class PKListViewDnD
	Inherits Controls.PKListView

	Public Sub New()

		Me.AllowDrop = True
		' The insertion mark shows where a dragged item will land.
		Me.InsertionMark.Color = Color.Orange
	End Sub

	Private Sub ListViewDnD_DragOver(sender As Object,
								   e As DragEventArgs) _
				Handles Me.DragOver
		Dim ptTargetLoc As Point
		Dim iIndex As Integer

		ptTargetLoc = Me.PointToClient(New Point(e.X, e.Y))
		iIndex = Me.InsertionMark.NearestIndex(ptTargetLoc)

		' If it is possiable to drop at point
		If iIndex > -1 Then
			Dim oItemBounds As Rectangle

			'Get the bounds of the item at given index
			oItemBounds = Me.GetItemRect(iIndex)

			' A pointer right of the item's horizontal midpoint puts the mark after the item. With
			' Left 0 and Width 200, X 150 counts as after.
			If ptTargetLoc.X > oItemBounds.Left + (oItemBounds.Width / 2) Then
				Me.InsertionMark.AppearsAfterItem = True
			Else
				Me.InsertionMark.AppearsAfterItem = False
			End If
		End If

		' Set even when NearestIndex returns -1, which hides the mark.
		Me.InsertionMark.Index = iIndex
	End Sub

	Private Sub ListViewDnD_DragDrop(sender As Object,
								   e As DragEventArgs) _
				Handles Me.DragDrop
		Dim iDropIndex As Integer

		iDropIndex = Me.InsertionMark.Index
		' The mark is hidden before any checks, so it also disappears when the drop is ignored.
		Me.InsertionMark.Index = -1

		'If the insertion mark is no visible
		If iDropIndex <> -1 Then
			If Me.InsertionMark.AppearsAfterItem Then
				iDropIndex += 1
			End If

			'Insert the item in the specified location
			Dim oSelectedItem As PKListViewItem
			Dim oClonedItem As PKListViewItem

			oSelectedItem = e.Data.GetData(GetType(PKListViewItem))
			If oSelectedItem Is Nothing Then
				Exit Sub
			End If
			' The clone gets the ID copied onto it separately. It is inserted while the original
			' is still in the list, so iDropIndex is counted with the original in place and the
			' original is removed afterwards.
			oClonedItem = oSelectedItem.Clone
			oClonedItem.ID = oSelectedItem.ID
			Items.Insert(iDropIndex, oClonedItem)


			'Remove the original Item
			Me.Items.Remove(oSelectedItem)

		End If
	End Sub

	Private Sub ListViewDnD_ItemDrag(sender As Object,
								   e As ItemDragEventArgs) _
				Handles Me.ItemDrag

		' Set dragged item
		Me.DoDragDrop(e.Item,
					  DragDropEffects.Move)
	End Sub

	Private Sub ListViewDnD_DragEnter(sender As Object,
									e As DragEventArgs) _
				Handles Me.DragEnter

		' Allow dragged item here
		e.Effect = e.AllowedEffect
	End Sub

	Private Sub ListViewDnD_DragLeave(sender As Object,
									ByVal e As System.EventArgs) _
				Handles Me.DragLeave
		Me.InsertionMark.Index = -1
	End Sub
End Class

Public Class PKListView
	Inherits ListView
	Public Sub New()
		' Whether object IDs are shown comes from a debug registry value read at construction.
		ShowID = Registry.GetKeyB("LVShowObjectIDs", False, "", BaseKeys.Debug)
	End Sub

	Public Shadows Property ShowID As Boolean
	''' <summary>
	''' Shadows hides the base Items only when the control is accessed as PKListView or a subclass.
	''' Code inside ListView, such as SetItemFocus, still uses the base collection. A new wrapper is
	''' built on every access, carrying the ShowID value current at that moment.
	''' </summary>
	Public Shadows ReadOnly Property Items As PKListViewItemCollection
		<DebuggerStepThrough()>
		Get
			Return New PKListViewItemCollection(Me) With {
				.ShowID = ShowID
			}
		End Get
	End Property

	Public Shadows ReadOnly Property SelectedItems As PKListViewSelectedItemCollection
		<DebuggerStepThrough()>
		Get
			Return New PKListViewSelectedItemCollection(Me)
		End Get
	End Property
End Class
End Namespace
