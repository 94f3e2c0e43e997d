' Handles events for the main form of an audio player, covering the playlist list, the volume
' slider, the position, pause-icon and sleep timers, keyboard shortcuts, the track label, resizing
' and closing. Most user actions go through ControlButtonsClick with a toolbar index, and state
' lives in the shared objects goPlayer, goTracks, goOptions and goDatabase. The volume slider has
' two steps: ValueChanged pushes each value straight to the player, and MouseUp decides whether to
' save it for the playing track or only remember it. The position timer updates the display during
' playback, and when the player reports Stopped it records any unknown duration and moves to the
' next track. Closing saves the volume and writes the last play group, playlist, splitter and
' column widths to the current-user registry under the catalog key.
Imports Normeto.Audio, Normeto.Controls, Normeto.Forms, Normeto.Slider, Normeto.Debugging, Normeto.Database, Normeto.Win32.FileSystemWatcher, Normeto.Processes
Imports System.ComponentModel, System.Threading, System.Windows, System.Runtime.InteropServices

Partial Public Class frmMain : Inherits Normeto.Inherits.Forms.FormBase

	'Required by the Windows Form Designer

#Region "Private Sub lvPlaylistsContextMenu_Click(...)"
    <DebuggerStepThrough()> _
	Private Sub lvPlaylistsContextMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		Try
			goLog.StartProc("frmMain.lvPlaylistsContextMenu_Click()")

			' Each menu item's Tag holds an LVPlaylistMenuItems value, and the sender is assumed
			' to be a ToolStripItem. Any other Tag value falls through and does nothing.
			Select Case DirectCast(CType(sender, ToolStripItem).Tag, LVPlaylistMenuItems)
				Case LVPlaylistMenuItems.AddTracks : MessageBox.Show("Not implemented")
				Case LVPlaylistMenuItems.Delete	: 		DeletePlaylist()
			End Select

			goLog.StopProc("", Nothing, ErrorState.None, True)
		Catch Excep As Exception
			goLog.StopProc("", Excep, ErrorState.None, True)
			' StopProc closes the StartProc entry on both paths. In the IDE, Stop breaks into the
			' debugger after logging; otherwise the exception is logged and swallowed.
			If gbIsIDE Then Stop
		End Try
	End Sub
#End Region

#Region "Private Sub lvPlaylists_SelectedIndexChanged(...)"
    <DebuggerStepThrough()> _
	Private Sub lvPlaylists_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvPlaylists.SelectedIndexChanged
		If lvPlaylists.SelectedItems.Count > 0 Then
		    ' Item 0 is treated differently: when it is selected, the highlight is hidden and the
		    ' item is shown in bold instead. Selecting any other item brings back the highlight
		    ' and a regular font. With nothing selected, neither branch runs, so item 0 keeps
		    ' whatever font it last had.
		    If lvPlaylists.SelectedItems(0).Index = 0 Then
				lvPlaylists.HideSelection = True
				lvPlaylists.Items(0).Font = New Font(lvPlaylists.Font, FontStyle.Bold)
			Else
				lvPlaylists.HideSelection = False
				lvPlaylists.Items(0).Font = New Font(lvPlaylists.Font, FontStyle.Regular)
			End If
		End If
	End Sub
#End Region

#Region "Private Sub slVolume_MouseUp(...)"
	Private Sub slVolume_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles slVolume.MouseUp
		Try
			' Only a right-click with a playing track whose ID is positive saves the volume; Shift
			' plus right-click opens the slider menu instead.
			If e.Button = Windows.Forms.MouseButtons.Right AndAlso goTracks.PlayingTrack.ID > 0 Then
				If Control.ModifierKeys = Keys.Shift Then
					slVolumeContextMenu(e)
				Else
					' Green marks a volume stored for this track, and the value and the
					' modification time are written to that track's Tracks row.
					goTracks.PlayingTrack.Volume = CInt(slVolume.Value)
					slVolume.TrackerColor = System.Drawing.Color.Green
					goDatabase.Execute("UPDATE Tracks SET Volume=" & slVolume.Value.ToString & ", Modified=" & goDatabase.SQLDate(Date.Now) & " WHERE TrackID=" & goTracks.PlayingTrack.sID)
                    ' Saving 0 clears the track's own volume in effect, and the slider jumps back
                    ' to the value stashed in Tag. For example, with Tag 700 and a right-click at
                    ' 0, the row gets 0 and the slider returns to 700. Convert.ToInt32 turns a Tag
                    ' of Nothing into 0.
                    If slVolume.Value = 0 Then
                        slVolume.Value = Convert.ToInt32(slVolume.Tag)
                        slVolume.TrackerColor = System.Drawing.Color.Gray
                    End If
				End If
			Else
				' Any other release, including a left-click or no playing track, only stashes the
				' value in Tag and shows gray. Keyboard +/- takes this path.
				slVolume.Tag = slVolume.Value
				slVolume.TrackerColor = System.Drawing.Color.Gray
			End If
			' Focus goes back to the track list after every release.
			lvTracks.Focus()

		Catch Excep As Exception
			goLog.StartStopProc("frmMain.slVolume_MouseUp()", "", Excep, ErrorState.None, True)
			If gbIsIDE Then Stop
		End Try
	End Sub
#End Region

#Region "Private Sub slVolume_ValueChanged(...)"
	<DebuggerStepThrough()> _
	Private Sub slVolume_ValueChanged(ByVal sender As Object, ByVal e As Normeto.Slider.ValueChangedEventArgs) Handles slVolume.ValueChanged
		Try
			goPlayer.Volume = CInt(e.Value)
			' The tooltip uses integer division by 10, so a value of 755 shows as "75%".
			ToolTip.SetToolTip(slVolume, (e.Value \ 10).ToString & "%")

		Catch Excep As Exception
			goLog.StartStopProc(String.Format("frmMain.slVolume_ValueChanged({0})", e.Value), "", Excep, ErrorState.None, True)
			If gbIsIDE Then Stop
		End Try
	End Sub
#End Region

#Region "Private Sub tmrPosition_Tick(...)"
	Private Sub tmrPosition_Tick(ByVal sender As Object, ByVal e As System.EventArgs) _
	  Handles tmrPosition.Tick

		Try
			Select Case goPlayer.State
				Case Player.PlayStates.Playing
					slPosition.Value = goPlayer.PositionMS
					If goTracks.PlayingTrack.Duration > 0 Then
                        ' Remaining time is the duration minus the position, both in milliseconds.
                        ' For example, 4,000,000 − 100,000 = 3,900,000 ms, which is 1 h 5 min and
                        ' shows as "1:05:00". Under an hour, 185,000 ms shows as "3:05".
                        Dim oTime As New System.TimeSpan(0, 0, 0, 0, goTracks.PlayingTrack.Duration - goPlayer.PositionMS)
                        If System.Math.Truncate(oTime.TotalHours) > 0 Then
                            lblTime.Text = String.Format("{0:0}:{1:00}:{2:00}", System.Math.Truncate(oTime.TotalHours), oTime.Minutes, oTime.Seconds)
                        Else
                            lblTime.Text = String.Format("{0:0}:{1:00}", oTime.Minutes, oTime.Seconds)
                        End If
                        ToolTip.SetToolTip(lblTime, String.Format("{0} of {1}", goPlayer.PositionTime, goTracks.PlayingTrack.DurationTime))
                    Else
                        ' When the duration is unknown, the label shows the elapsed time instead,
                        ' and the tooltip shows the raw milliseconds.
                        lblTime.Text = goPlayer.PositionTime
                        ToolTip.SetToolTip(lblTime, String.Format("{0}", goPlayer.PositionMS))
                    End If

				' States other than Playing and Stopped, such as paused, leave the display
				' unchanged.
				Case Player.PlayStates.Stopped
					' If the track ended with no stored duration, the slider's last position in
					' milliseconds becomes its duration and is saved, so later plays can show the
					' remaining time. Playback then stops and the next track starts.
					If goTracks.PlayingTrack.Duration = 0 Then
						goTracks.PlayingTrack.Duration = slPosition.Value
						goDatabase.Execute(String.Format("UPDATE Tracks SET Duration = {0} WHERE TrackID = {1}", slPosition.Value, goTracks.PlayingTrack.sID))
					End If
					StopTrack(False)
					ControlButtonsClick(ToolbuttonIndexes.Next)

			End Select

		Catch Excep As Exception
			goLog.StartStopProc("frmMain.tmrPosition_Tick()", "", Excep, ErrorState.None, True)
			If gbIsIDE Then Stop
		End Try
    End Sub
#End Region

#Region "Private Sub tmrPauseIcon_Tick(...)"
    <DebuggerStepThrough()> _
    Private Sub tmrPauseIcon_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrPauseIcon.Tick

        Try
            ' Static keeps the flag between ticks, so the pause button alternates between the two
            ' images on each tick. The first tick shows the disabled image.
            Static bToggle As Boolean = True
            bToggle = Not bToggle

            If bToggle Then btnPause.Image = My.Resources.Control_Pause_24x24 _
            Else btnPause.Image = My.Resources.Control_Pause_Disabled_24x24

        Catch Excep As Exception
            goLog.StartStopProc("frmMain.tmrPauseIcon_Tick()", "", Excep, ErrorState.None, True)
            If gbIsIDE Then Stop
        End Try
    End Sub
#End Region

#Region "Sleep Timer"

	<DebuggerStepThrough()> _
	Private Sub tmrSleep_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrSleep.Tick

		Try
			With goOptions.SleepTimer
				' The counter drops by one per tick, and the text treats it as minutes. For
				' example, 125 shows as "2h 5m".
				.Remaining -= 1
				btnExtras.DropDownItems.Item("SleepTimer").Text = "Remaining: " & CInt(goOptions.SleepTimer.Remaining \ 60).ToString & "h " & (goOptions.SleepTimer.Remaining Mod 60).ToString & "m"
				' At zero, the option, the timer and the menu item are reset and playback stops.
				' The chosen action runs only outside the IDE, and any other Action value does
				' nothing.
				If .Remaining = 0 Then
					.Enabled = False
					tmrSleep.Enabled = False
					btnExtras.DropDownItems.Item("SleepTimer").Image = My.Resources.Timer_Stop_24x24
					btnExtras.DropDownItems.Item("SleepTimer").Text = "Sleep Timer"
					ControlButtonsClick(ToolbuttonIndexes.Stop)
					If gbIsIDE = False Then
						Select Case goOptions.SleepTimer.Action
							Case SleepTimerOptions.SleepTimerOptionsActions.Close : Me.Close()
							' Suspends without forcing and without disabling wake events.
							Case SleepTimerOptions.SleepTimerOptionsActions.Sleep : Application.SetSuspendState(PowerState.Suspend, False, False)
							Case SleepTimerOptions.SleepTimerOptionsActions.DelSystem32 : MessageBox.Show("You've been H4X0R3D!")
						End Select
					End If
				End If
			End With

		Catch Excep As Exception
			goLog.StartStopProc("frmMain.tmrSleep_Tick()", "", Excep, ErrorState.None, True)
			If gbIsIDE Then Stop
            ' The timer is switched off after any error so that a failing tick does not repeat.
            tmrSleep.Enabled = False
		End Try
	End Sub
#End Region

	<DebuggerStepThrough()> _
	Private Sub lblTrack_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTrack.MouseDoubleClick
		' A double-click on the label replaces the clipboard contents with the track title.
		Windows.Forms.Clipboard.Clear()
		Windows.Forms.Clipboard.SetText(lblTrack.Text)
	End Sub

	<DebuggerStepThrough()> _
	Private Sub lblTrack_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTrack.MouseUp
		If e.Button = Windows.Forms.MouseButtons.Right Then
			Try
				goLog.StartProc("frmMain.lblTrack_MouseUp()")

				' Only the right button opens the label's menu.
				lblTrackContextMenu(e)

				goLog.StopProc("", Nothing, ErrorState.None, True)

			Catch Excep As Exception
				goLog.StopProc("", Excep, ErrorState.None, True)
				If gbIsIDE Then Stop
			End Try
		End If
    End Sub
#Region "Private Sub Form_KeyUp(...)"
    <DebuggerStepThrough()> _
    Private Sub Form_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            goLog.StartProc(String.Format("frmMain.Form_KeyUp({0},{1},{2},{3})", e.KeyCode, e.Control, e.Alt, e.Shift))

            Select Case e.KeyCode
                Case Keys.A ' Ctrl A
                    ' Ctrl with neither Shift nor Alt toggles between selecting all and selecting
                    ' none. An empty list counts as fully selected and just clears. BeginUpdate
                    ' and EndUpdate stop the list from repainting on every item.
                    If e.Control And Not (e.Shift Or e.Alt) Then
                        lvTracks.BeginUpdate()
                        If lvTracks.SelectedItems.Count = lvTracks.Items.Count Then
                            lvTracks.SelectedItems.Clear()
                        Else
                            For X As Integer = 0 To lvTracks.Items.Count - 1
                                lvTracks.Items(X).Selected = True
                            Next
                        End If
                        lvTracks.EndUpdate()
                    End If
                Case Keys.T ' Ctrl T
                    If e.Control And Not (e.Shift Or e.Alt) Then
                        lvTracks.BeginUpdate()
                        For X As Integer = 0 To lvTracks.Items.Count - 1
                            ' Ctrl+T inverts the selection of every item.
                            lvTracks.Items(X).Selected = Not lvTracks.Items(X).Selected
                        Next
                        lvTracks.EndUpdate()
                    End If
                Case Keys.Enter : ControlButtonsClick(ToolbuttonIndexes.Play)
                Case Keys.Space : ControlButtonsClick(ToolbuttonIndexes.Pause)
                Case Keys.Escape : ControlButtonsClick(ToolbuttonIndexes.Stop)
                Case Keys.Delete
                    ' The playing track's index is checked against the selection before deleting,
                    ' because deleting changes the items. If the playing track was among them and
                    ' the player is not stopped, playback skips to the next track.
                    If goOptions.SkipTrackOnDelete Then
                        Dim bSkip As Boolean = False
                        Dim iCurr As Integer = goTracks.PlayingTrack.Index
                        For Each X As TrackListViewItem In lvTracks.SelectedItems
                            If X.Index = iCurr Then
                                bSkip = True : Exit For
                            End If
                        Next

                        DeleteFromPlaylist(e.Shift, False)
                        If bSkip AndAlso goPlayer.State <> Player.PlayStates.Stopped Then _
                            ControlButtonsClick(ToolbuttonIndexes.Next)

                    Else
                        DeleteFromPlaylist(e.Shift, False)
                        ' Without skipping, a left click on the track list is simulated after the
                        ' delete, with Nothing as the sender.
                        lvTracks_MouseClick(Nothing, New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 0, 0, 0, 0))
                    End If
                Case Keys.MediaNextTrack : ControlButtonsClick(ToolbuttonIndexes.Next)
                Case Keys.MediaPlayPause : ControlButtonsClick(ToolbuttonIndexes.Pause)
                Case Keys.MediaStop : ControlButtonsClick(ToolbuttonIndexes.Stop)
                ' Plain arrow keys are ignored here; only Ctrl+Left and Ctrl+Right change tracks.
                Case Keys.Left : If e.Control Then ControlButtonsClick(ToolbuttonIndexes.Previous)
                Case Keys.Right : If e.Control Then ControlButtonsClick(ToolbuttonIndexes.Next)
                ' Numpad minus and plus step the volume by 100, then call MouseUp as a left
                ' release, so the new value is stashed in Tag rather than saved for the track.
                Case Keys.Subtract : slVolume.Value -= 100 : slVolume_MouseUp(Nothing, New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
                Case Keys.Add : slVolume.Value += 100 : slVolume_MouseUp(Nothing, New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
            End Select
            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch Excep As Exception
            goLog.StopProc("", Excep, ErrorState.None, True)
            If gbIsIDE Then Stop
        End Try
    End Sub
#End Region

    <DebuggerStepThrough()> _
	Private Sub lvPlaylists_ClientSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvPlaylists.ClientSizeChanged
		' A change in client size, for example when a scrollbar appears or disappears, resizes the
		' column in the same way as a splitter move or form resize.
		Form_ResizeEnd_pnlSplit_SplitterMoved(Nothing, Nothing)
    End Sub

    <DebuggerStepThrough()> _
    Private Sub Form_ResizeEnd_pnlSplit_SplitterMoved(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlSplit.SplitterMoved, Me.ResizeEnd
        Try
            ' Skipped while the form is loading; otherwise the single column fills the client
            ' width.
            If Not pbFormLoading Then _
                lvPlaylists.Columns(0).Width = lvPlaylists.ClientSize.Width
        Catch Excep As Exception
            goLog.StartStopProc("frmMain.Form_ResizeEnd_pnlSplit_SplitterMoved()", "", Excep, ErrorState.None, True)
            If gbIsIDE Then Stop
        End Try
	End Sub

    <DebuggerStepThrough()> _
	Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Try
			goLog.StartProc(String.Format("frmMain.frmMain_FormClosing({0},{1})", e.CloseReason, e.Cancel))

			' Saving is skipped only when pbLockWindowOpen is set and the user is closing the
			' form; any other close reason always saves.
			If Not (pbLockWindowOpen And e.CloseReason = CloseReason.UserClosing) Then
				poHook.Dispose()

				goOptions.Volume = slVolume.Value
				Me.TrayIcon.Visible = False

				' The values are logged before they are written to the registry.
				goLog.Post("CatalogKey: " & goOptions.CatalogKey, "", Nothing)
	            goLog.Post("PlayGroupID: " & goTracks.PlayGroupID.ToString, "", Nothing)
	            goLog.Post("PlayListID: " & goTracks.PlayListID.ToString, "", Nothing)
	            ' The layout is saved only when both IDs are above -1.
	            If goTracks.PlayGroupID > -1 AndAlso goTracks.PlayListID > -1 Then
	                goLog.Post(String.Format("LastPlayGroup: {0}, {1}", goTracks.PlayGroupID, goOptions.CatalogKey), "", Nothing)
	                goLog.Post(String.Format("LastPlaylist: {0}, {1}, {2}", goTracks.PlayGroupID, goTracks.PlayListID, goOptions.CatalogKey), "", Nothing)
	                goLog.Post(String.Format("PlayGroup{0}: {1}, {2}\SplitterWidths", goTracks.PlayGroupID, Me.pnlSplit.SplitterDistance, goOptions.CatalogKey), "", Nothing)
	                goLog.Post(String.Format("Playlist{0}{1}: ""{2},{3},{4}"", {5}\ColumnWidths", goTracks.PlayGroupID, goTracks.PlayListID, Me.lvTracks.Columns(0).Width, Me.lvTracks.Columns(1).Width, Me.lvTracks.Columns(2).Width, goOptions.CatalogKey), "", Nothing)

	                ' There are four values: the last group under the catalog key, the last
	                ' playlist per group, the splitter distance per group under SplitterWidths,
	                ' and "w0,w1,w2" column widths per group and playlist under ColumnWidths. For
	                ' example, group 2 with playlist 15 is stored under "Playlist215".
	                Registry.SetKeyI("LastPlayGroup", goTracks.PlayGroupID, goOptions.CatalogKey, BaseKeys.CurrentUser)
	                Registry.SetKeyI(String.Format("LastPlaylist{0}", goTracks.PlayGroupID), goTracks.PlayListID, goOptions.CatalogKey, BaseKeys.CurrentUser)
	                Registry.SetKeyI(String.Format("PlayGroup{0}", goTracks.PlayGroupID), pnlSplit.SplitterDistance, String.Format("{0}\SplitterWidths", goOptions.CatalogKey), BaseKeys.CurrentUser)
	                Registry.SetKey(String.Format("Playlist{0}{1}", goTracks.PlayGroupID, goTracks.PlayListID), String.Format("{0},{1},{2}", Me.lvTracks.Columns(0).Width, Me.lvTracks.Columns(1).Width, Me.lvTracks.Columns(2).Width), String.Format("{0}\ColumnWidths", goOptions.CatalogKey), BaseKeys.CurrentUser)
	            End If
			End If

			goLog.StopProc("", Nothing, ErrorState.None, True)

		Catch Excep As Exception
			goLog.StopProc("", Excep, ErrorState.None, True)
			If gbIsIDE Then Stop
		End Try
	End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The designer components are disposed only when disposing is True; Finally makes sure
            ' the base Dispose always runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
