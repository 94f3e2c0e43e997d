' Holds the list and toolbar logic the UI handlers share. AddFiles turns paths into list items for
' the current profile, ProcessFiles turns the listed items into Jobs and hands them to
' poJobRunner, and SetToolbarButtonStatus recomputes which controls are usable. pbEncoding is set
' by ProcessFiles and cleared by the JobRunner end handlers, and it decides whether the toolbar is
' locked.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.IO
Imports Normeto.Debugging
Imports Normeto.Controls
Imports Normeto.Graphics

Partial Public Class frmMain

#Region " Addfile(s) "

	<DebuggerStepThrough()> _
	Public Sub AddFiles(ByVal saFiles As String())
		Try
			goLog.StartProc("frmMain_Utility.AddFiles()")
			goLog.Post("File Count {0}", saFiles.Length.ToString)
			If goProfiles.ContainsKey(psCurrentProfileKey) Then
				For Each sFile As String In saFiles
					' The extension is the text after the last dot and is compared
					' case-insensitively; a path with no dot yields the whole path as its
					' extension, which then fails to match.
					Dim sExt As String = sFile.Substring(sFile.LastIndexOf(".") + 1)
					If sExt.ToLower = goProfiles(psCurrentProfileKey).SourceExt.ToLower Then
						' The key is the path's hash code as text with any minus sign removed; if
						' that key is already present, the path is skipped, so adding the same
						' file twice lists it once.
						Dim sKey As String = sFile.GetHashCode.ToString.TrimStart("-"c)
						If Not lvItems.Items.ContainsKey(sKey) Then
							Dim ooItem As ListViewItem = CType(lvItems.Items.Add(sKey, sFile), ListViewItem)
							' The Path column keeps the folder with its trailing separator:
							' D:\In\a.wav gives D:\In\.
							ooItem.SubItems.Add(sFile.Substring(0, sFile.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1))
							ooItem = Nothing
						End If
					End If
				Next
			Else
				MessageBox.Show("Please choose or create a profile before attempting to add items.")
			End If
			' The count, the Clear button and the elapsed time are refreshed even when nothing was
			' added.
			lblCount.Text = lvItems.Items.Count & " Items"
			cmdClear.Enabled = lvItems.Items.Count > 0
			lblElapsedTime.Visible = False
			lblElapsedTime.Text = "00:00"
			goLog.StopProc()
		Catch ex As Exception
			goLog.StopProc(, ex)
			If gbIsIDE Then Debugger.Break()
		End Try
	End Sub

#End Region

#Region " ProcessFiles "

	<DebuggerStepThrough()> _
	Private Sub ProcessFiles()
		Try
			goLog.StartProc("frmMain_Utility.ProcessFiles()")
			' cmdEncode is enabled only with a current profile and at least one item, so Items(0)
			' below exists on that path.
			If goProfiles.ContainsKey(psCurrentProfileKey) Then
				For Each oItem As ListViewItem In lvItems.Items
					' WhiteSmoke marks an item as pending; the job list below is built from items
					' with that colour, which after this loop means every item.
					oItem.ForeColor = Color.WhiteSmoke
				Next
				'setup cancel button
				With cmdCancel
					.ToolTipText = "Cancel after current Item completes"
					.Enabled = True
					.Visible = True
				End With
				cmdAutoScroll.Image = If(pbAutoScroll, My.Resources.scroll_stop_24x24, My.Resources.scroll_play_24x24)
				cmdAutoScroll.Visible = True
				'start elapsed time counter
				lblElapsedTime.Visible = True
				'Select first item
				CType(lvItems.Items(0), ListViewItem).Selected = True
				'Build jobs collection
				Dim ooJobs As New List(Of Job)
				For Each ooItem As PKListViewItem In lvItems.Items
					If ooItem.ForeColor = Color.WhiteSmoke Then
						Dim ooJob As New Job(ooItem.ID, ooItem.Text, goProfiles(psCurrentProfileKey))
						ooJobs.Add(ooJob)
					End If
				Next
				' piJobCount starts at the job total, and each completed, skipped or failed event
				' from poJobRunner lowers it for the "remaining" figure.
				piJobCount = ooJobs.Count
				lblCount.Text = String.Format("{0} Items, {1} remaining", lvItems.Items.Count, piJobCount)
				poJobRunner.RunJobs(ooJobs)
				' Start time and timer are set after RunJobs is called; poTimer_Tick measures from
				' pdStarted.
				pdStarted = Date.Now
				poTimer.Start()
				pbEncoding = True
				'disable toolbar buttons
				Call SetToolbarButtonStatus()
			Else
				Dim poNM As New NotificationManager
				poNM.Show(Me, "Encoder Profile not selected", 5, Color.WhiteSmoke, Color.Red)
			End If
			goLog.StopProc()
		Catch ex As Exception
			goLog.StopProc(, ex)
			If gbIsIDE Then Debugger.Break()
		End Try
	End Sub

#End Region

#Region " Enable/Disable Toolbar Buttons "

	<DebuggerStepThrough()> _
	Public Sub SetToolbarButtonStatus()
		Try
			goLog.StartProc("frmMain_Utility.SetToolbarButtonStatus()")
			' While encoding, every control that changes the list or the profile is locked.
			If pbEncoding Then
				lstProfiles.Enabled = False
				cmdEncode.Enabled = False
				cmdAddFiles.Enabled = False
				cmdAddFolder.Enabled = False
				cmdRemove.Enabled = False
				cmdClear.Enabled = False
			Else
				Dim pbHasProfiles As Boolean = lstProfiles.DropDownItems.Count > 0
				lstProfiles.Enabled = pbHasProfiles
				' Encode needs items in the profile drop-down, a key found in goProfiles and a
				' non-empty list.
				cmdEncode.Enabled = pbHasProfiles AndAlso goProfiles.ContainsKey(psCurrentProfileKey) AndAlso lvItems.Items.Count > 0
				cmdAddFiles.Enabled = pbHasProfiles
				cmdAddFolder.Enabled = pbHasProfiles
				cmdRemove.Enabled = lvItems.SelectedItems.Count > 0
				cmdClear.Enabled = lvItems.Items.Count > 0
			End If
			goLog.StopProc()
		Catch ex As Exception
			goLog.StopProc(, ex)
			If gbIsIDE Then Debugger.Break()
		End Try

	End Sub

#End Region

End Class
