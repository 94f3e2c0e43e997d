' Handles the main window's user actions: loading the form, the toolbar buttons, the profile
' drop-down and drag-and-drop onto the file list. Each path that adds files first requires
' psCurrentProfileKey to name an entry in goProfiles. It then hands the paths to AddFiles, which
' filters them by the profile's source extension, and ends with SetToolbarButtonStatus so the
' buttons match the list. LoadProfiles rebuilds goProfiles and the drop-down from the registry.
' Choosing a profile clears the list, because its items were filtered for the previous profile's
' extension, and pbEncoding blocks drops and Remove while jobs run.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.IO
Imports Normeto.Controls
Imports Normeto.Debugging
Imports Normeto.Graphics

Partial Public Class frmMain

#Region " Fields "

	''' <summary>
	''' Key of the selected profile, used to index goProfiles; it is read from the registry on load
	''' and saved on closing so the choice survives a restart. A key with no matching profile, such
	''' as the "NONE" default, leaves adding files and encoding inert.
	''' </summary>
	Private psCurrentProfileKey As String = ""

#End Region

#Region " Form Events "

	<DebuggerStepThrough()> _
	Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		Try
			goLog.StartProc("frmMain.Form_Load()")
			tsToolStrip.Renderer = New ToolStripDropDownRenderer
			'setup listview columns
			Dim oiWidth As Integer = lvItems.ClientSize.Width \ 3 + 1
			' Integer division splits the width three ways, with File taking two parts and Path
			' one; a 600-pixel list gives 201, so the columns are 402 and 201, and the +1 lets the
			' total run a few pixels past the width.
			lvItems.Columns.Add("File", oiWidth * 2)
			lvItems.Columns.Add("Path", oiWidth)
			MyBase.AddSavedListview(lvItems)
			'Check and assign last used profile.
			psCurrentProfileKey = Registry.GetKey("CurrentProfileKey", "NONE", , BaseKeys.CurrentUser)
			'load profiles
			Call LoadProfiles()
			' Idle shutdown is set up last, after the saved profile key has been read, because
			' LoadProfiles needs that key to mark the current profile in the drop-down.
			Call InitializeIdleShutdown()
			goLog.StopProc()
		Catch ex As Exception
			goLog.StopProc(, ex)
			If gbIsIDE Then Debugger.Break()
		End Try
	End Sub

#End Region

#Region " Toolbar Events "

	Private Sub cmdAddFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddFiles.Click
		Try
			goLog.StartProc("frmMain_UI.btnAddFiles_Click()")
			If goProfiles.ContainsKey(psCurrentProfileKey) Then
				' The dialog result is split on semicolons into separate paths, and an empty
				' string means nothing was chosen; the filter offers only the profile's extension,
				' and AddFiles checks the extension again.
				Dim sFiles As String = New Utility().SelectFileDialog(psCurrentProfileKey, "Main/AddFilesMRU", "Files|*." & goProfiles(psCurrentProfileKey).SourceExt, "", "", True)
				If sFiles.Length > 0 Then
					AddFiles(sFiles.Split(";"c))
					Call SetToolbarButtonStatus()
				End If
			End If
			goLog.StopProc()
		Catch ex As Exception
			goLog.StopProc(, ex)
			If gbIsIDE Then Debugger.Break()
		End Try
	End Sub

	Private Sub cmdAddFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddFolder.Click
		Try
			goLog.StartProc("frmMain_UI.btnAddFolder_Click()")
			If goProfiles.ContainsKey(psCurrentProfileKey) Then
				Dim sFolder As String = New Utility().SelectFolderDialog(psCurrentProfileKey, "Main/AddFolderMRU", "")
				If sFolder.Length > 0 Then
					' Subfolders are searched too; every match goes through AddFiles, which skips
					' paths already listed.
					Dim saFiles As String() = Directory.GetFiles(sFolder, "*." & goProfiles(psCurrentProfileKey).SourceExt, SearchOption.AllDirectories)
					AddFiles(saFiles)
					Call SetToolbarButtonStatus()
				End If
			End If
			goLog.StopProc()
		Catch ex As Exception
			goLog.StopProc(, ex)
			If gbIsIDE Then Debugger.Break()
		End Try
	End Sub

	Private Sub cmdRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
		Try
			goLog.StartProc("frmMain_UI.btnRemove_Click()")
			For Each ooItem As PKListViewItem In lvItems.SelectedItems
				ooItem.Remove()
			Next
			' The count and elapsed time are refreshed because the list no longer matches the last
			' run.
			lblCount.Text = lvItems.Items.Count & " Items"
			Call SetToolbarButtonStatus()
			lblElapsedTime.Visible = False
			goLog.StopProc()
		Catch ex As Exception
			goLog.StopProc(, ex)
			If gbIsIDE Then Debugger.Break()
		End Try
	End Sub

	Private Sub cmdClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClear.Click
		Try
			goLog.StartProc("frmMain_UI.btnClear_Click()")
			lvItems.Items.Clear()
			lblCount.Text = "0 Items"
			lblElapsedTime.Visible = False
			lblElapsedTime.Text = "00:00"
			Call SetToolbarButtonStatus()
			goLog.StopProc()
		Catch ex As Exception
			goLog.StopProc(, ex)
			If gbIsIDE Then Debugger.Break()
		End Try
	End Sub

	Private Sub cmdOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOptions.Click
		Try
			goLog.StartProc("frmMain_UI.btnSettings_Click()")
			Using ooOptions As New frmOptions
				ooOptions.StartPanelIndex = 1
				If ooOptions.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
					' Profiles are rebuilt only when the dialog reports a change; the idle
					' settings are re-read after every OK so any change made in the dialog takes
					' effect.
					If ooOptions.ProfilesModified Then
						Call LoadProfiles()
					End If
					lvItems.ShowID = ooOptions.LVShowIDs
					MyBase.LoadFormProperties()
					Call InitializeIdleShutdown()
				End If
			End Using
			goLog.StopProc()
		Catch ex As Exception
			goLog.StopProc(, ex)
			If gbIsIDE Then Debugger.Break()
		End Try
	End Sub

	Private Sub cmdEncode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEncode.Click
		Try
			goLog.StartProc("frmMain_UI.btnEncode_Click()")
			Me.Cursor = Cursors.WaitCursor
			' If ProcessFiles throws, Finally still restores the default cursor.
			If goProfiles.ContainsKey(psCurrentProfileKey) Then
				Call ProcessFiles()
			End If
			goLog.StopProc()
		Catch ex As Exception
			goLog.StopProc(, ex)
			If gbIsIDE Then Debugger.Break()
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

	Private Sub cmdAutoScroll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAutoScroll.Click
		' While auto-scroll is on, the button shows the stop image, otherwise the play image; the
		' job handlers read pbAutoScroll to move focus to the next row.
		pbAutoScroll = Not pbAutoScroll
		cmdAutoScroll.Image = If(pbAutoScroll, My.Resources.scroll_stop_24x24, My.Resources.scroll_play_24x24)
	End Sub

	Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		Try
			goLog.StartProc("frmMain_UI.cmdCancel_Click()")
			Me.Cursor = Cursors.WaitCursor
			cmdCancel.BackColor = Color.Transparent
			cmdCancel.ToolTipText = "Canceling..."
			' Disabling the button prevents repeated cancel requests; ProcessFiles enables it
			' again for the next run, and the JobsCanceled handler hides it.
			cmdCancel.Enabled = False
			poJobRunner.Cancel()
			goLog.StopProc()
		Catch ex As Exception
			goLog.StopProc(, ex)
			If gbIsIDE Then Debugger.Break()
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

	''' <summary>
	''' Wired to each drop-down item through AddHandler in LoadProfiles, not through Handles.
	''' </summary>
	Private Sub lstProfiles_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim ooTSI As ToolStripItem
		Try
			goLog.StartProc("frmMain_UI.lstProfiles_Click()")
			ooTSI = CType(sender, ToolStripItem)
			' Only items whose Tag holds a String profile key react; the placeholder shown when
			' there are no profiles has no Tag.
			If ooTSI.Tag IsNot Nothing AndAlso Not TypeOf ooTSI.Tag Is Integer AndAlso TypeOf ooTSI.Tag Is String Then
				' All items are re-enabled and then the chosen one is disabled, so only the
				' current profile cannot be picked again.
				For Each ooItem As ToolStripItem In lstProfiles.DropDownItems
					ooItem.Enabled = True
				Next
				psCurrentProfileKey = ooTSI.Tag.ToString
				lstProfiles.Text = ooTSI.Text
				lstProfiles.Image = ooTSI.Image
				ooTSI.Enabled = False
				' The list is cleared because its files were accepted by the previous profile's
				' source extension.
				lvItems.Items.Clear()
				lblCount.Text = "0 Items"
				Call SetToolbarButtonStatus()
			End If
			goLog.StopProc()
		Catch ex As Exception
			goLog.StopProc(, ex)
			If gbIsIDE Then Debugger.Break()
		End Try
	End Sub

#End Region

#Region " ListView Events "

	Private Sub lvItems_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvItems.DragEnter
		' Only file drops are accepted, and none while encoding.
		If Not pbEncoding AndAlso e.Data.GetDataPresent(DataFormats.FileDrop) Then
			e.Effect = DragDropEffects.Copy
		Else
			e.Effect = DragDropEffects.None
		End If
	End Sub

	Private Sub lvItems_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvItems.DragDrop
		Try
			goLog.StartProc("frmMain_UI.lvItems_DragDrop()")
			If goProfiles.ContainsKey(psCurrentProfileKey) AndAlso e.Data.GetDataPresent(DataFormats.FileDrop) Then
				Dim saDropped As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
				Dim saFiles As String()
				Dim colFiles As New List(Of String)
				For Each sPath As String In saDropped
					' Each dropped folder is expanded recursively and added with its own AddFiles
					' call, while plain files are gathered and added in one call after the loop;
					' AddFiles drops any file with another extension.
					If (File.GetAttributes(sPath) And FileAttributes.Directory) = FileAttributes.Directory Then
						saFiles = Directory.GetFiles(sPath, "*." & goProfiles(psCurrentProfileKey).SourceExt, SearchOption.AllDirectories)
						AddFiles(saFiles)
					Else
						colFiles.Add(sPath)
					End If
				Next
				If colFiles.Count > 0 Then
					AddFiles(colFiles.ToArray)
				End If
				Call SetToolbarButtonStatus()
			End If
			MyBase.Focus()
			goLog.StopProc()
		Catch ex As Exception
			goLog.StopProc(, ex)
			If gbIsIDE Then Debugger.Break()
		End Try
	End Sub

	Private Sub lvItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvItems.SelectedIndexChanged
		cmdRemove.Enabled = Not pbEncoding AndAlso lvItems.SelectedItems.Count > 0
	End Sub

	Private Sub chkRemove_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRemove.CheckedChanged
		pbRemoveItems = chkRemove.Checked
		' Turning the option on mid-run removes items already finished, which
		' JobRunner_JobCompleted marks DarkGray; after that, the handler removes each finished
		' item itself. The loop runs backwards so that removals do not shift items still to be
		' visited.
		If pbRemoveItems AndAlso pbEncoding Then
			For i As Integer = lvItems.Items.Count - 1 To 0 Step -1
				If lvItems.Items(i).ForeColor = Color.DarkGray Then
					lvItems.Items(i).Remove()
				End If
			Next
		End If
	End Sub

#End Region

#Region " Profiles  "

	<DebuggerStepThrough()> _
	Private Sub LoadProfiles()
		Try
			goLog.StartProc("frmMain.LoadProfiles()")
			Dim sCurrentKey As String = ""

			' Each name returned for the Profiles key is treated as one profile key; goProfiles
			' and the drop-down are cleared first so a reload does not duplicate entries.
			Dim colProfiles As List(Of String) = Registry.GetKeyItemList("Profiles", BaseKeys.CurrentUser)
			goProfiles.Clear()
			lstProfiles.DropDownItems.Clear()

			If colProfiles IsNot Nothing AndAlso colProfiles.Count > 0 Then
				For Each sCurrentKey In colProfiles
					Dim ooProfile As Profile = Profile.Load(sCurrentKey)

					goProfiles.Add(sCurrentKey, ooProfile)
					Dim ooTSI As ToolStripItem = lstProfiles.DropDownItems.Add(ooProfile.Name)
					' ImageIndex values 0 to 3 pick a coloured icon; any other value leaves the
					' item without an image.
					Select Case ooProfile.ImageIndex
						Case 0
							ooTSI.Image = My.Resources.form_blue_24x24
						Case 1
							ooTSI.Image = My.Resources.form_green_24x24
						Case 2
							ooTSI.Image = My.Resources.form_red_24x24
						Case 3
							ooTSI.Image = My.Resources.form_yellow_24x24
					End Select
					' The item for the current profile becomes the drop-down's caption and is
					' disabled, the same state lstProfiles_Click sets.
					If ooProfile.Key = psCurrentProfileKey Then
						lstProfiles.Text = ooProfile.Name
						lstProfiles.Image = ooTSI.Image
						ooTSI.Enabled = False
					End If
					ooTSI.Tag = ooProfile.Key
					AddHandler ooTSI.Click, AddressOf lstProfiles_Click
					ooTSI = Nothing
				Next
			Else
				' With no profiles, a disabled placeholder is shown, with no Tag and no click
				' handler.
				lstProfiles.DropDownItems.Add("- None -").Enabled = False
			End If

			Call SetToolbarButtonStatus()
			Console.WriteLine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
			goLog.StopProc()
		Catch ex As Exception
			goLog.StopProc(, ex)
			If gbIsIDE Then Debugger.Break()
		End Try
	End Sub

#End Region

End Class
