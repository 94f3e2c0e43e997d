' Builds and handles the drop-down menus on the main form's catalog and extras buttons, and the
' quick-queue actions of the track list's context menu. Each builder makes a new ContextMenuStrip
' and tags every item, then assigns it to its button. The Click handlers then branch on the type
' or value of that tag. Integer tags switch catalogs, string tags run catalog functions, and enum
' tags pick extras or export actions. Nearly every handler wraps its work in
' goLog.StartProc/StopProc, shows the wait cursor while it runs and restores the default cursor in
' Finally.
Imports System.Runtime.InteropServices

Imports MSCore = Normeto.Core
Imports MSG = Normeto.Graphics
Imports MSString = Normeto.Utilities.String
Imports MSCollections = Normeto.Collections
Imports Normeto.Debugging

Partial Public Class frmMain
	Inherits Normeto.Inherits.Forms.FormBase

	Private d As Boolean
	''' <summary>
	''' Turned on and off by ExtrasMenuItemTimer so that it runs only while
	''' goOptions.SleepTimer.Enabled was last seen as True.
	''' </summary>
	Private WithEvents tmrSleep As System.Windows.Forms.Timer

#Region " Menu "

#Region " Menu - lvTracks "

	''' <summary>
	''' Adds the selected tracks to the quick queue or removes them from it, depending on the
	''' LVTracksMenuItems value in the clicked item's Tag, and recolours each affected row.
	''' </summary>
	<DebuggerStepThrough>
	Private Sub lvTracksContextMenuQuickQueue_Click(sender As Object, e As EventArgs)
		' Any exception is passed to StopProc for logging, and when gbIsIDE is set, Stop breaks
		' into the debugger instead of letting the error reach the user.
		Try
			goLog.StartProc("frmMain_ContextMenu.lvTracksContextMenuQuickQueue_Click()")

			' The sender's Tag must hold a boxed LVTracksMenuItems value; any other Tag makes
			' DirectCast throw, which lands in the Catch below.
			Dim liMenuItem As LVTracksMenuItems = DirectCast(CType(sender, ToolStripItem).Tag, LVTracksMenuItems)

			If lvTracks.SelectedItems.Count > 0 Then
				For Each loListViewItem As TrackListViewItem In lvTracks.SelectedItems
					Select Case liMenuItem
						Case LVTracksMenuItems.QueueAdd
							' The Contains check keeps a track from being pushed twice, so adding
							' an already queued track changes neither the queue nor its colour.
							If Not goTracks.QuickQueue.Contains(goTracks(loListViewItem.sID)) Then
								goTracks.QuickQueue.Push(goTracks(loListViewItem.sID))
								ColorListviewItem(loListViewItem.Index, goOptions.QuickQueueColor, False, False)
							End If
						Case LVTracksMenuItems.QueueRemove
							' Removing a track that is not queued is a no-op; a removed row gets
							' its normal colour back from GetTrackColor rather than the queue
							' colour.
							If goTracks.QuickQueue.Contains(goTracks(loListViewItem.sID)) Then
								goTracks.QuickQueue.Remove(goTracks(loListViewItem.sID))
								ColorListviewItem(loListViewItem.Index, GetTrackColor(loListViewItem.ID), False, False)
							End If
					End Select
				Next
			End If

			goLog.StopProc("", Nothing, ErrorState.None, True)
		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.None, True)
			If gbIsIDE Then Stop
		End Try
	End Sub

	<DebuggerStepThrough>
	Private Sub lvTracksContextMenuQuickQueueItems_Click(sender As Object, e As EventArgs)
		Try
			goLog.StartProc("frmMain_ContextMenu.lvTracksContextMenuQuickQueueItems_Click()")

			' The clicked item's Tag holds the string key of a row in lvTracks.Items, and that row
			' is given the focus.
			lvTracks.SetItemFocus(lvTracks.Items(CType(sender, ToolStripItem).Tag.ToString), 3, False)

			goLog.StopProc("", Nothing, ErrorState.None, True)
		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.None, True)
			If gbIsIDE Then Stop
		End Try
	End Sub

#End Region

#Region " Menu - Catalogs "

	<DebuggerStepThrough>
	Private Sub BuildCatalogMenu(Optional bWithFunctions As Boolean = True)
		Try
			goLog.StartProc($"frmMain_ContextMenu.BuildCatalogMenu({bWithFunctions})")
			Me.Cursor = Cursors.WaitCursor

			' Create the new menu
			Dim loContextMenu As New ContextMenuStrip
			loContextMenu.ImageScalingSize = New Size(24, 24)
			loContextMenu.RenderMode = ToolStripRenderMode.Professional
			loContextMenu.Renderer = New MSG.ToolStripDropDownRenderer

			Dim loItem As ToolStripItem
			' Parameters are cleared first so that values left from an earlier call are not sent
			' with spGetCatalogs.
			goDatabase.Parameters.Clear()
			' The "d" format passes the CatalogOrder enum as its integer value, not its name.
			goDatabase.Parameters.Add("@CatalogOrder", goOptions.CatalogOrder.ToString("d"))
			Using dtCatalogs As DataTable = goDatabase.GetDataTable("spGetCatalogs", "DT")
				If dtCatalogs IsNot Nothing AndAlso dtCatalogs.Rows.Count > 0 Then
					For Each r As DataRow In dtCatalogs.Rows
						' When lvTracks.ShowID is set, the catalog ID is appended to the label;
						' for example, "Music" with ID 4 shows as "Music (4)".
						loItem = loContextMenu.Items.Add(r("Label").ToString & If(lvTracks.ShowID, " (" & r("CatalogID").ToString & ")", ""))
						AddHandler loItem.Click, AddressOf CatalogMenu_Click
						' An Integer tag marks this as a catalog entry; CatalogMenu_Click relies
						' on the tag's type to tell catalog entries from the string-tagged
						' functions.
						loItem.Tag = Convert.ToInt32(r("CatalogID").ToString)
						If r("Password").ToString.Length > 0 Then
							' Prefixing "0" turns an empty or DBNull BookID into 0, the blue book,
							' and leaves digits unchanged, so "2" becomes "02" and then 2. A value
							' outside 0 to 3 leaves the item without an image.
							Select Case Convert.ToInt32("0" & r("BookID").ToString)
								Case 0
									loItem.Image = My.Resources.book_blue_lock_24x24
								Case 1
									loItem.Image = My.Resources.book_green_24x24
								Case 2
									loItem.Image = My.Resources.book_yellow_24x24
								Case 3
									loItem.Image = My.Resources.book_red_24x24
							End Select
						Else
							Select Case Convert.ToInt32("0" & r("BookID").ToString)
								Case 0
									loItem.Image = My.Resources.book_blue_24x24
								Case 1
									loItem.Image = My.Resources.book_green_24x24
								Case 2
									loItem.Image = My.Resources.book_yellow_24x24
								Case 3
									loItem.Image = My.Resources.book_red_24x24
							End Select
						End If
						' The catalog that is already open is shown but disabled, so it cannot be
						' reloaded from the menu.
						If Convert.ToInt32(r("CatalogID").ToString) = goOptions.CatalogID Then
							loItem.Enabled = False
						End If
						loItem = Nothing
					Next
				Else
					' A disabled placeholder keeps the drop-down from being empty when the query
					' returns no rows or no table.
					loContextMenu.Items.Add("-- Empty --").Enabled = False
				End If
			End Using

			If bWithFunctions Then
				loContextMenu.Items.Add("-")
				loContextMenu.Items.Add("New Catalog", My.Resources.book_blue_new_24x24, AddressOf CatalogMenu_Click).Tag = "NewCatalog"
				' Edit and Delete are offered only when a catalog with a positive ID is loaded.
				If goOptions.CatalogID > 0 Then
					loContextMenu.Items.Add("Edit Catalog", My.Resources.book_blue_preferences_24x24, AddressOf CatalogMenu_Click).Tag = "EditCatalog"
					loContextMenu.Items.Add("Delete Catalog", My.Resources.book_blue_delete_24x24, AddressOf CatalogMenu_Click).Tag = "DeleteCatalog"
				End If
			End If

			loContextMenu.Items.Add("-")

			' Which password entries appear depends on goOptions.CatalogPassword: a non-empty
			' password offers Change and Unlock, an empty one offers Lock.
			If goOptions.CatalogPassword.Length > 0 Then
				loContextMenu.Items.Add("Change Password", My.Resources.Password_Change_24x24, AddressOf CatalogMenu_Click).Tag = "ChangePassword"
				loContextMenu.Items.Add("Unlock Catalog", My.Resources.book_blue_24x24, AddressOf CatalogMenu_Click).Tag = "UnlockCatalog"
			Else
				loContextMenu.Items.Add("Lock Catalog", My.Resources.book_blue_lock_24x24, AddressOf CatalogMenu_Click).Tag = "LockCatalog"
			End If

			Dim loOldMenu As ToolStripDropDown = btnCatalogs.DropDown
			btnCatalogs.DropDown = loContextMenu
			' The old drop-down is disposed after the current click has finished, because this can
			' run from one of its own items.
			If loOldMenu IsNot Nothing AndAlso loOldMenu IsNot loContextMenu Then
				If Me.IsHandleCreated Then Me.BeginInvoke(New MethodInvoker(AddressOf loOldMenu.Dispose)) Else loOldMenu.Dispose()
			End If

			goLog.StopProc("", Nothing, ErrorState.None, True)
		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.None, True)
			If gbIsIDE Then Stop
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

	<DebuggerStepThrough>
	Private Sub CatalogMenu_Click(sender As Object, e As EventArgs)
		Try
			goLog.StartProc("frmMain_ContextMenu.CatalogMenu_Click()")
			Me.Cursor = Cursors.WaitCursor

			Dim loMenuItem As ToolStripItem = DirectCast(sender, ToolStripItem)
			If loMenuItem.Tag IsNot Nothing Then
				If TypeOf loMenuItem.Tag Is Integer Then
					Dim liCatalogID As Integer = Convert.ToInt32(loMenuItem.Tag)
					' If the chosen catalog cannot be loaded, a new one is created instead. A
					' result of 0 from CreateCatalog means failure, and the thrown exception is
					' logged by the Catch.
					If Not LoadCatalog(liCatalogID, False) Then
						If CreateCatalog("", 0, True) = 0 Then Throw New Exception("A Catalog could not be created or loaded.")
					End If

				ElseIf TypeOf loMenuItem.Tag Is String Then
					Select Case loMenuItem.Tag.ToString
						Case "NewCatalog"
							' After the new catalog is created, the options dialog opens at panel
							' index 1.
							If CreateCatalog("", 0, True) = 0 Then Throw New Exception("A Catalog could not be created or loaded.")
							Using loOptions As New frmOptions
								loOptions.StartPanelIndex = 1
								loOptions.ShowDialog()
							End Using

						Case "EditCatalog"
							' The key is captured before the dialog so that a change of key caused
							' by saving the edited options can be detected afterwards.
							Dim lsCatalogKey As String = goOptions.CatalogKey
							Using loCatalogOptions As New frmCatalog(goOptions.CatalogName, goOptions.CatalogBookID)
								loCatalogOptions.Action = frmCatalog.Actions.Edit
								If loCatalogOptions.ShowDialog = DialogResult.OK Then
									goOptions.CatalogBookID = loCatalogOptions.CatalogBookID
									If loCatalogOptions.CatalogName.Length > 0 Then goOptions.CatalogName = loCatalogOptions.CatalogName
									goOptions.Save()
									' If saving produced a different CatalogKey, the registry key
									' under the old value is deleted.
									If goOptions.CatalogKey <> lsCatalogKey Then Registry.DeleteKey(lsCatalogKey, "", BaseKeys.CurrentUser)
								End If
							End Using
							goDatabase.Parameters.Add("@CatalogID", goOptions.CatalogID)
							goDatabase.Parameters.Add("@Label", goOptions.CatalogName)
							goDatabase.Parameters.Add("@BookID", goOptions.CatalogBookID)
							goDatabase.Execute("spSaveCatalog")

							' The form title and the catalog menu are refreshed so that both show
							' the saved name and book colour.
							MyBase.SetFormTitle(goOptions.CatalogName, True)
							BuildCatalogMenu(True)

						Case "DeleteCatalog"
							' The catalog row is deleted and the stored CatalogID is reset to 0,
							' both in the registry and in memory, before the current CatalogKey is
							' removed from the registry.
							goDatabase.DeleteRow("Catalogs", "CatalogID", goOptions.CatalogID.ToString, "", False)
							Registry.SetKey("CatalogID", "0", "", BaseKeys.CurrentUser)
							goOptions.CatalogID = 0
							Registry.DeleteKey(goOptions.CatalogKey, "", BaseKeys.CurrentUser)
							' After a delete, loading catalog 0 is tried, and a new catalog is
							' created only if that load fails.
							If Not LoadCatalog(0, False) Then
								If CreateCatalog("", 0, True) = 0 Then Throw New Exception("A Catalog could not be created or loaded.")
							End If

						Case "ChangePassword"
							' Unlock and Change Password go on only when the current password is given;
							' an empty new password (Cancel) changes nothing.
							If InputBox("Current password:", loMenuItem.Text) = goOptions.CatalogPassword Then
								Dim lsNewPassword As String = InputBox("New password:", loMenuItem.Text)
								If lsNewPassword <> "" Then SaveCatalogPassword(lsNewPassword)
							End If
						Case "UnlockCatalog"
							' Unlocking stores an empty password, but only when the text entered
							' matches the current password exactly.
							If InputBox("Current password:", loMenuItem.Text) = goOptions.CatalogPassword Then SaveCatalogPassword("")
						Case "LockCatalog"
							' Whatever is entered becomes the password. InputBox returns an empty
							' string on Cancel, so cancelling stores an empty password and the
							' catalog stays unlocked.
							SaveCatalogPassword(InputBox("Password:", loMenuItem.Text))
					End Select
				End If
			End If

			goLog.StopProc("", Nothing, ErrorState.None, True)
		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.None, True)
			If gbIsIDE Then Stop
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

	''' <summary>
	''' Stores the password on the open catalog's row; an empty one unlocks it.
	''' </summary>
	Private Sub SaveCatalogPassword(sPassword As String)
		' The in-memory password is set before the menu rebuild, because BuildCatalogMenu reads
		' goOptions.CatalogPassword to choose between the Lock and the Unlock/Change entries.
		goOptions.CatalogPassword = sPassword
		goDatabase.Parameters.Add("@Password", sPassword)
		goDatabase.Parameters.Add("@CatalogID", goOptions.CatalogID)
		goDatabase.Execute("UPDATE Catalogs SET Password=@Password WHERE CatalogID=@CatalogID")
		BuildCatalogMenu(True)
	End Sub

#End Region

#Region " Menu - Extras "

	<DebuggerStepThrough>
	Private Sub BuildExtrasMenu()
		Try
			goLog.StartProc("frmMain_ContextMenu.BuildExtrasMenu()")
			Me.Cursor = Cursors.WaitCursor

			' Create the new menu
			Dim loContextMenu As New ContextMenuStrip
			loContextMenu.ImageScalingSize = New Size(24, 24)
			loContextMenu.RenderMode = ToolStripRenderMode.Professional
			loContextMenu.Renderer = New MSG.ToolStripDropDownRenderer

			Dim lnuExportPlaylist As New ToolStripMenuItem
			Dim lnuMenuPlaylist As New ToolStripMenuItem
			Dim lnuMenuSelectedItems As New ToolStripMenuItem
			' Top-level entries carry ExtrasMenuItems tags and are handled by ExtrasMenu_Click;
			' the nested export entries carry ExtrasExportMenuItems tags and are handled by
			' ExtrasExportMenu_Click.
			loContextMenu.Items.Add("History", My.Resources.History_24x24, AddressOf ExtrasMenu_Click).Tag = ExtrasMenuItems.History
			loContextMenu.Items.Add("Bookmarks", My.Resources.bookmark_24x24, AddressOf ExtrasMenu_Click).Tag = ExtrasMenuItems.Bookmarks
			loContextMenu.Items.Add("Recycle Bin", My.Resources.Trash_Red_24x24, AddressOf ExtrasMenu_Click).Tag = ExtrasMenuItems.RecycleBin
			loContextMenu.Items.Add("-")

			With lnuExportPlaylist
				.Text = "Export"
				.Image = My.Resources.Export_24x24
			End With

			With lnuMenuPlaylist
				.Text = "Current Playlist"
				.Image = My.Resources.Playlist_Add_24x24
				.DropDownItems.Add("To Folder", My.Resources.folder_24x24, AddressOf ExtrasExportMenu_Click).Tag = ExtrasExportMenuItems.CurrentPlaylistToFolder
				.DropDownItems.Add("To Text file", My.Resources.document_text_24x24, AddressOf ExtrasExportMenu_Click).Tag = ExtrasExportMenuItems.CurrentPlaylistToFile
			End With
			lnuExportPlaylist.DropDownItems.Add(lnuMenuPlaylist)

			With lnuMenuSelectedItems
				.Text = "Selected Items"
				.Image = My.Resources.Highlight_Tracks_24x24
				.DropDownItems.Add("To Folder", My.Resources.folder_24x24, AddressOf ExtrasExportMenu_Click).Tag = ExtrasExportMenuItems.SelectedItemsToFolder
				.DropDownItems.Add("To Text file", My.Resources.document_text_24x24, AddressOf ExtrasExportMenu_Click).Tag = ExtrasExportMenuItems.SelectedItemsToFile
			End With
			lnuExportPlaylist.DropDownItems.Add(lnuMenuSelectedItems)
			loContextMenu.Items.Add(lnuExportPlaylist)

			loContextMenu.Items.Add("-")
			Dim loSleepTimerItem As ToolStripItem = loContextMenu.Items.Add("Sleep Timer", My.Resources.Timer_24x24, AddressOf ExtrasMenu_Click)
			loSleepTimerItem.Tag = ExtrasMenuItems.Timer
			' ExtrasMenuItemTimer finds this item by the name "SleepTimer", so the name must stay
			' in step with those lookups.
			loSleepTimerItem.Name = "SleepTimer"

			btnExtras.DropDown = loContextMenu

			goLog.StopProc("", Nothing, ErrorState.None, True)
		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.None, True)
			If gbIsIDE Then Stop
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

	<DebuggerStepThrough>
	Private Sub ExtrasMenu_Click(sender As Object, e As EventArgs)
		Try
			goLog.StartProc("frmMain_ContextMenu.ExtrasMenu_Click()")
			Me.Cursor = Cursors.WaitCursor

			Dim loMenuItem As ToolStripItem = DirectCast(sender, ToolStripItem)
			' The Tag must be a boxed ExtrasMenuItems value; a tag that is not one of the four
			' handled cases does nothing.
			Select Case DirectCast(loMenuItem.Tag, ExtrasMenuItems)
				Case ExtrasMenuItems.Bookmarks
					frmBookmarks.Show()
				Case ExtrasMenuItems.History
					frmHistory.Show()
				Case ExtrasMenuItems.RecycleBin
					frmRecycleBin.Show()
				Case ExtrasMenuItems.Timer
					ExtrasMenuItemTimer()
			End Select

			goLog.StopProc("", Nothing, ErrorState.None, True)
		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.None, True)
			If gbIsIDE Then Stop
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

	<DebuggerStepThrough>
	Private Sub ExtrasExportMenu_Click(sender As Object, e As EventArgs)
		Try
			goLog.StartProc("frmMain_ContextMenu.ExtrasMenu_Click()")
			Me.Cursor = Cursors.WaitCursor

			Dim loMenuItem As ToolStripItem = DirectCast(sender, ToolStripItem)
			' Each ExtrasExportMenuItems value maps to one of the four export routines below.
			Select Case DirectCast(loMenuItem.Tag, ExtrasExportMenuItems)
				Case ExtrasExportMenuItems.CurrentPlaylistToFolder
					ExtrasExportMenuItemCurrentPlaylistToFolder()
				Case ExtrasExportMenuItems.CurrentPlaylistToFile
					ExtrasExportMenuItemCurrentPlaylistToFile()
				Case ExtrasExportMenuItems.SelectedItemsToFolder
					ExtrasExportMenuItemSelectedItemsToFolder()
				Case ExtrasExportMenuItems.SelectedItemsToFile
					ExtrasExportMenuItemSelectedItemsToFile()
			End Select

			goLog.StopProc("", Nothing, ErrorState.None, True)
		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.None, True)
			If gbIsIDE Then Stop
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

	<DebuggerStepThrough>
	Private Sub ExtrasMenuItemTimer()
		Try
			goLog.StartProc("frmMain_ContextMenu.ExtrasMenuItemTimer()")

			Dim loSleepTimer As SleepTimerOptions = goOptions.SleepTimer
			If loSleepTimer.Enabled Then
				loSleepTimer.Enabled = False
				tmrSleep.Enabled = False
				btnExtras.DropDownItems("SleepTimer").Image = My.Resources.Timer_24x24
				btnExtras.DropDownItems("SleepTimer").Text = "Sleep Timer"
			Else
				Using loTimerOptions As New frmTimer
					loTimerOptions.ShowDialog()
				End Using
				' Enabled is read again after the dialog closes, because frmTimer is where the
				' timer gets switched on.
				If loSleepTimer.Enabled Then
					tmrSleep.Enabled = True
					btnExtras.DropDownItems("SleepTimer").Image = My.Resources.Timer_Stop_24x24
					' Remaining is split with integer division and Mod by 60 into hours and
					' minutes; for example, 135 shows as "Remaining: 2h 15m".
					btnExtras.DropDownItems("SleepTimer").Text = "Remaining: " & (goOptions.SleepTimer.Remaining \ 60).ToString & "h " & (goOptions.SleepTimer.Remaining Mod 60).ToString & "m"
				Else
					tmrSleep.Enabled = False
					btnExtras.DropDownItems("SleepTimer").Image = My.Resources.Timer_24x24
				End If
			End If
			loSleepTimer = Nothing

			goLog.StopProc("", Nothing, ErrorState.None, True)
		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.None, True)
			If gbIsIDE Then Stop
		End Try
	End Sub

	<DebuggerStepThrough>
	Private Sub ExtrasExportMenuItemCurrentPlaylistToFolder()
		Try
			goLog.StartProc("frmMain_ContextMenu.ExtrasExportMenuItemCurrentPlaylistToFolder()")
			Me.Cursor = Cursors.WaitCursor

			' The first playlist row is exported under the name "Track Export", and any other row
			' under its own text.
			If lvPlaylists.SelectedItems(0).Index = 0 Then
				ExportPlaylist(goTracks.Copy, ExportMode.Folder, "Track Export")
			Else
				ExportPlaylist(goTracks.Copy, ExportMode.Folder, lvPlaylists.SelectedItems(0).Text)
			End If

			goLog.StopProc("", Nothing, ErrorState.None, True)
		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.None, True)
			If gbIsIDE Then Stop
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

	<DebuggerStepThrough>
	Private Sub ExtrasExportMenuItemCurrentPlaylistToFile()
		Try
			goLog.StartProc("frmMain_ContextMenu.ExtrasExportMenuItemCurrentPlaylistToFolder()")
			Me.Cursor = Cursors.WaitCursor

			' The same naming applies as for the folder export, but the output is a text file.
			If lvPlaylists.SelectedItems(0).Index = 0 Then
				ExportPlaylist(goTracks.Copy, ExportMode.TextFile, "Track Export")
			Else
				ExportPlaylist(goTracks.Copy, ExportMode.TextFile, lvPlaylists.SelectedItems(0).Text)
			End If

			goLog.StopProc("", Nothing, ErrorState.None, True)
		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.None, True)
			If gbIsIDE Then Stop
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

	<DebuggerStepThrough>
	Private Sub ExtrasExportMenuItemSelectedItemsToFolder()
		Dim loTracks As List(Of Track)

		Try
			goLog.StartProc("frmMain_ContextMenu.ExtrasExportMenuItemSelectedItemsToFolder()")
			Me.Cursor = Cursors.WaitCursor

			' Each selected row is resolved to its Track through sID. With nothing selected, an
			' empty list is passed to ExportPlaylist.
			loTracks = New List(Of Track)
			For Each loVTLI As TrackListViewItem In lvTracks.SelectedItems
				loTracks.Add(goTracks(loVTLI.sID))
			Next
			ExportPlaylist(loTracks, ExportMode.Folder, "Track Export")

			goLog.StopProc("", Nothing, ErrorState.None, True)
		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.None, True)
			If gbIsIDE Then Stop
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

	<DebuggerStepThrough>
	Private Sub ExtrasExportMenuItemSelectedItemsToFile()
		Dim loTracks As List(Of Track)

		Try
			goLog.StartProc("frmMain_ContextMenu.ExtrasExportMenuItemSelectedItemsToFile()")
			Me.Cursor = Cursors.WaitCursor

			' The same collection step is used as for the folder export, with ExportMode.TextFile
			' and the fixed name "Track Export".
			loTracks = New List(Of Track)
			For Each loVTLI As TrackListViewItem In lvTracks.SelectedItems
				loTracks.Add(goTracks(loVTLI.sID))
			Next
			ExportPlaylist(loTracks, ExportMode.TextFile, "Track Export")

			goLog.StopProc("", Nothing, ErrorState.None, True)
		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.None, True)
			If gbIsIDE Then Stop
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

#End Region

#End Region

End Class
