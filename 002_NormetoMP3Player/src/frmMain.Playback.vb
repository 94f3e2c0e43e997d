' Handles playback for the main form: it starts and stops audio, picks the next or previous track,
' colours list view rows by track state, and clears played flags in memory and in the database.
' StartTrack stops any open playback and plays the file. It then updates the shared goTracks state
' (PlayingTrack, CurrentTrack, History, play counts, Played), the list view, the labels and the
' database. When a file is missing, StartTrack marks the track and can skip ahead through the Next
' button path, which may call StartTrack again. GetNextTrack picks an index in a fixed order:
' NextTrack, LoopTrack, QuickQueue, then a shuffle or linear scan, and it calls ResetPlayedFlag
' once every track is played. Errors are logged through goLog, and each method returns False or
' Nothing instead of throwing.
#Region "Imports"

Imports System.IO
Imports System.Threading

Imports Normeto.Database
Imports Normeto.Debugging
Imports Normeto.Audio

Imports System.Text

#End Region

Partial Public Class frmMain
    Inherits Normeto.[Inherits].Forms.FormBase

#Region "Declarations & Events"

    ''' <summary>
    ''' Fires when a track is started playing
    ''' </summary>
    Public History_TrackPlayedHandler As History_TrackPlayed

#End Region

#Region "Audio Control"

    ''' <summary>
    ''' Starts Play of a single track
    ''' </summary>
    ''' <param name="oTrack">Track to play</param>
    ''' <param name="bAllowSetItemFocus">Boolean value that determines if the ListView will set focus on the next track or not</param>
    ''' <returns>Returns True/False</returns>
    Public Function StartTrack(ByVal oTrack As Track, Optional ByVal bAllowSetItemFocus As Boolean = True, Optional ByVal bAddToHistory As Boolean = True) As Boolean
        Try
            ' Only whether a track was passed is logged, because oTrack may be Nothing at this
            ' point.
            goLog.StartProc(String.Format("Audio.StartTrack([Track:{0}],{1},{2})", (Not (oTrack Is Nothing)).ToString, bAllowSetItemFocus, bAddToHistory))
            goLog.Post("State: {0}", goPlayer.State.ToString)

            ' A Nothing track or an ID of 0 or less goes to the Else branch, which only stops
            ' playback, and the function still returns True.
            If Not oTrack Is Nothing AndAlso oTrack.ID > 0 Then
                ' Counters and flags are written through goTracks.Item(wsID) rather than oTrack,
                ' so the changes land on the entry held in the collection.
                Dim wsID As String = oTrack.sID

                ' Any non-zero player state causes a stop before the new file is opened.
                ' StopTrack(False) skips the button refresh because the Finally block does it, and
                ' a failed stop throws so the Catch path returns False.
                If goPlayer.State <> 0 Then
                    If StopTrack(False) = False Then
                        Throw New Exception("Failure to close Audio device")
                    End If
                End If

                If File.Exists(oTrack.FileName) = True Then
                    ' This specific order of playing a track on the listview is on purpose. This allows for calling this as recursive call 
                    ' and will work in that situation, unlike what would happen if it was Played, Update Db, then SetItemFocus which registers
                    ' as a MouseSelect and causes an infinite loop.

                    If goPlayer.Play(oTrack.FileName) = True Then
                        ' PlayingTrack is set only after Play succeeds, so a rejected file leaves
                        ' it for StopTrack to clear.
                        goTracks.PlayingTrack = oTrack.Copy


                        slPosition.Value = 0
                        ' The stored Duration sets the slider range when it is above 0; otherwise
                        ' the player's LengthMS is used, rounded by CInt, so 215000.7 gives a
                        ' Maximum of 215001.
                        slPosition.Maximum = IIf(oTrack.Duration > 0, oTrack.Duration, CInt(goPlayer.LengthMS))
                        tmrPosition.Enabled = True

                        ' A per-track Volume above 0 overrides the slider and is shown in green.
                        ' Otherwise the default volume kept in slVolume.Tag is restored in gray,
                        ' which matches what StopTrack does.
                        If oTrack.Volume > 0 Then
                            slVolume.Value = oTrack.Volume
                            slVolume.TrackerColor = Color.Green
                        Else
                            slVolume.Value = slVolume.Tag
                            slVolume.TrackerColor = Color.Gray
                        End If

                        ' Stats, history and focus are handled only for tracks in the loaded
                        ' collection; for any other track only the Goto button is disabled.
                        If goTracks.ContainsKey(wsID) = True Then
                            goTracks.Item(wsID).PlayedOn = Date.Now.ToString

                            goTracks.Item(wsID).PlayCount += 1

                            If goOptions.MarkPlayed = True Then
                                ' UnplayedCount drops only the first time an unplayed track starts
                                ' while MarkPlayed is on, so replaying a played track leaves the
                                ' count as it is. The status text puts the count in the singular
                                ' for 1, so 1 reads "1 track remaining" and 2 reads "2 tracks
                                ' remaining".
                                If oTrack.Played = False Then
                                    goTracks.UnplayedCount -= 1
                                    StatusBar.Items(3).Text = String.Format("{0} track{1} remaining", goTracks.UnplayedCount.ToString("N0"), IIf(goTracks.UnplayedCount = 1, "", "s"))
                                End If

                                goTracks.Item(wsID).Played = True
                            End If

                            ' The playing row is drawn bold in PlayingColor. StopTrack later
                            ' restores the row to whatever GetTrackColor returns.
                            ColorListviewItem(oTrack.Index, goOptions.PlayingColor, True, True)

                            ' When focus follows playback, the selection moves to the playing row
                            ' and CurrentTrack is synced, so the Goto button would do nothing and
                            ' is disabled. Otherwise it stays enabled so the user can jump to the
                            ' playing row.
                            If bAllowSetItemFocus = True AndAlso goOptions.TrackFocus = True Then
                                lvTracks.SetItemFocus(oTrack.Index, eControls.TrackView)

                                goTracks.CurrentTrack = oTrack.Copy
                                cmdGotoTrack.Enabled = False
                            Else
                                cmdGotoTrack.Enabled = True
                            End If

                            If bAddToHistory Then
                                ' Each database call adds its parameters just before Execute. The
                                ' handler receives the collection entry after PlayedOn and
                                ' PlayCount have been updated.
                                goDatabase.Parameters.Add("@CatalogID", goOptions.CatalogID)
                                goDatabase.Parameters.Add("@TrackID", oTrack.ID)
                                goDatabase.Execute("spSaveHistory")
                                If History_TrackPlayedHandler IsNot Nothing Then History_TrackPlayedHandler.Invoke(goTracks.Item(wsID))

                                ' The ID pushed here is what GetPreviousTrack pops. Its first pop
                                ' discards this entry, the playing track, and its second pop
                                ' returns the one before it.
                                goTracks.History.Push(oTrack.ID)
                                btnPrevious.Enabled = True
                            End If

                            ' spUpdateTrackStats runs for every listed track that starts, whether
                            ' or not bAddToHistory is set.
                            goDatabase.Parameters.Add("@TrackID", oTrack.ID)
                            goDatabase.Execute("spUpdateTrackStats")

                        Else
                            cmdGotoTrack.Enabled = False

                        End If

                        lblStatus.Text = "Playing:"
                        ' The artist prefix is added only when it is not empty. Each & is doubled
                        ' so the label shows it literally instead of treating it as a mnemonic
                        ' marker, so "Rock & Roll" still displays with its ampersand.
                        lblTrack.Text = String.Concat(If(oTrack.Artist.Length > 0, String.Concat(oTrack.Artist, " - "), "").ToString, oTrack.Title).Replace("&", "&&")                    ' Changing the "Track:" portion to "Playing:"
                        lblTrack.Tag = oTrack.Album
                        ToolTip.SetToolTip(lblTrack, String.Concat("Album: ", oTrack.Album))
                        lblTrack.SetBounds(lblStatus.Bounds.Right + lblTrack.Margin.Left, 0, 0, 0, BoundsSpecified.X)                                                                   ' Forces the Track label to be positioned immediately after the Status Label

                        ' The balloon appears only while the form is hidden and the notification
                        ' option is on, and it asks for a 1000 ms display.
                        If Me.Visible = False AndAlso goOptions.NotificationOnTrackStart = True Then
                            With TrayIcon
                                .BalloonTipTitle = goTracks.PlayingTrack.Artist
                                .BalloonTipText = SetTrayIconTooltip(goTracks.PlayingTrack.Artist, goTracks.PlayingTrack.Title)
                                .BalloonTipIcon = ToolTipIcon.Info
                                .ShowBalloonTip(1000)
                            End With
                        End If

                    Else
                        ' If the player rejects the file, StopTrack(True) resets the controls, yet
                        ' the function still returns True.
                        StopTrack(True)
                    End If

                Else
                    ' The missing-file path clears every override that points at this track, so
                    ' GetNextTrack and GetTrackColor no longer refer to it.
                    goLog.Post("Missing: " & oTrack.FileName)

                    ' Removes missing track from Next, Loop and Bookmark
                    If goTracks.NextTrack.Equals(oTrack) = True Then goTracks.NextTrack = Nothing
                    If goTracks.LoopTrack.Equals(oTrack) = True Then goTracks.LoopTrack = Nothing
                    If goTracks.Bookmarks.ContainsKey(oTrack.ID) = True Then goTracks.Bookmarks.Remove(oTrack.ID)
                    If goTracks.QuickQueue.Contains(oTrack) = True Then goTracks.QuickQueue.Remove(oTrack)

                    ' The missing track is flagged Played and Missing so later scans skip it, and
                    ' its row is coloured with ErrorColor in bold. ResetPlayedFlag keeps such a
                    ' track played for as long as its file is still absent.
                    If goTracks.ContainsKey(wsID) Then
                        goTracks.Item(wsID).Played = True

                        goTracks.Item(wsID).Missing = True
                        ColorListviewItem(oTrack.Index, goOptions.ErrorColor, True, False)

                        ' With auto-skip on, the track is either removed from the playlist or
                        ' subtracted from the unplayed count. Then Next is pressed, which can call
                        ' StartTrack again; the ordering note above is why that recursion does not
                        ' loop.
                        If goOptions.AutoSkipMissingTrack = True Then
                            If goOptions.AutoSkipRemoveTrack = True Then
                                DeleteFromPlaylist(True)
                            Else
                                ' Subtracts 1 from the null Played track(s)
                                goTracks.UnplayedCount -= 1
                                StatusBar.Items(3).Text = String.Format("{0} track{1} remaining", goTracks.UnplayedCount.ToString("N0"), IIf(goTracks.UnplayedCount = 1, "", "s"))
                            End If

                            ControlButtonsClick(ToolbuttonIndexes.Next)
                        End If
                    End If
                End If

                ' Update the Tooltip to show Playing track Artist and Title
                TrayIcon.Text = SetTrayIconTooltip(goTracks.PlayingTrack.Artist, goTracks.PlayingTrack.Title)

            Else
                StopTrack(False)

            End If

            goLog.StopProc()

            ' True means no exception was raised, not that audio actually started.
            Return True

        Catch ex As Exception
            goLog.StopProc("", ex)
            ' The debugger break happens only when gbIsIDE is set; otherwise the error is only
            ' logged.
            If gbIsIDE Then Stop

            ' A failed start closes the device so the player is not left half-open.
            StopTrack(False)

            Return False

        Finally
            ' Button states are refreshed on every exit path, and keyboard focus returns to the
            ' list when the form is visible.
            SetButtonStates()

            If Me.Visible = True Then lvTracks.Focus()

        End Try

    End Function

    ''' <summary>
    ''' Halts the playing of the active track and stops its playback.
    ''' </summary>
    ''' <returns>True/False based upon success of the function</returns>
    ''' <remarks>The stop action does not change the "Played" state of the song. Played state refers to the fact if a track was actually played through to it's normal completion.</remarks>
    Public Function StopTrack(Optional ByVal bSetButtons As Boolean = True) As Boolean
        Try
            goLog.StartProc("Audio.StopTrack()")
            goLog.Post("State: {0}", goPlayer.State.ToString)

            ' The player is stopped first. The controls are then reset to a "Stopped:" state that
            ' describes CurrentTrack, the selected track, rather than the one that was playing.
            goPlayer.Stop()

            cmdGotoTrack.Enabled = False
            tmrPosition.Enabled = False
            tmrPauseIcon.Enabled = False
            slPosition.Value = 0
            ' The slider goes back to the default volume kept in Tag, undoing any per-track volume
            ' that StartTrack applied.
            slVolume.Value = slVolume.Tag
            slVolume.TrackerColor = Color.Gray

            lblStatus.Text = "Stopped:"
            lblTrack.Text = String.Concat(If(goTracks.CurrentTrack.Artist.Length > 0, String.Concat(goTracks.CurrentTrack.Artist, " - "), "").ToString, goTracks.CurrentTrack.Title)
            lblTrack.Tag = goTracks.CurrentTrack.Album
            lblTrack.SetBounds(lblStatus.Bounds.Right + lblTrack.Margin.Left, 0, 0, 0, BoundsSpecified.X)
            lblTime.Text = "--:--"
            ToolTip.SetToolTip(lblTrack, String.Concat("Album: ", goTracks.CurrentTrack.Album))
            ToolTip.SetToolTip(lblTime, "")
            TrayIcon.Text = SetTrayIconTooltip(goTracks.CurrentTrack.Artist, goTracks.CurrentTrack.Title)

            ' StartTrack passes False so that the button refresh happens once, in its own Finally
            ' block.
            If bSetButtons = True Then SetButtonStates()

            ' The index and ID are read before PlayingTrack is cleared. The row is recoloured
            ' after clearing, so GetTrackColor no longer picks PlayingColor for it.
            Dim iIndex As Integer = goTracks.PlayingTrack.Index
            Dim iID As Integer = goTracks.PlayingTrack.ID

            goTracks.PlayingTrack = Nothing

            ' Next line removes the playing Icon and sets the color to normal:
            If iIndex > -1 Then
                ColorListviewItem(iIndex, GetTrackColor(iID), False, False)
            End If

            ' The selection is moved back to CurrentTrack, the same track the labels above
            ' describe.
            lvTracks.SetItemFocus(goTracks.CurrentTrack.Index, eControls.TrackView, True)

            goLog.StopProc()

            Return True

        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then Stop

            Return False

        End Try

    End Function

#End Region

    ''' <summary>
    ''' Finds the next song in the listview and returns the Next track.
    ''' </summary>
    ''' <returns>Track</returns>
    Public Function GetNextTrack() As Track
        ' The value -1 means no track has been chosen. It is declared outside the Try so the Catch
        ' can include it in the log.
        Dim iNextIndex As Integer = -1

        Try
            goLog.StartProc("Audio.GetNextTrack()")
            Me.Cursor = Cursors.WaitCursor

            Dim iCnt As Integer = goTracks.Count        ' Count of time in the list/playlist
            Dim iAttempt As Integer = 0                 ' Count of songs to be found for shuffle mode.

            ' NextTrack is used once and cleared. LoopTrack is left in place, so the same row
            ' comes back on every call. QuickQueue.Pop takes one queued entry out each time.
            If goTracks.NextTrack.ID > 0 Then               ' Grab the Next track override value
                goLog.Post("NextTrack Override")
                iNextIndex = goTracks.NextTrack.Index
                goTracks.NextTrack = Nothing                ' Remove the value now that we have the Index

            ElseIf goTracks.LoopTrack.ID > 0 Then           ' Grab the Loop track override value
                goLog.Post("LoopTrack Override")
                iNextIndex = goTracks.LoopTrack.Index

            ElseIf goTracks.QuickQueue.Count > 0 Then       ' Pick the next track from the QuickQueue
                goLog.Post("QuickQueue Override")
                iNextIndex = goTracks.QuickQueue.Pop.Index

            End If

            ' The fallback selection runs only when no override chose a row and the list is not
            ' empty; an empty list returns Nothing.
            If iNextIndex = -1 AndAlso iCnt > 0 Then
                If goOptions.ShuffleMode = True Then                            ' -1 are arrays are 0 based, but count is 1 based.
                    Dim iLoopCnt As Integer = 0
                    Dim bFound As Boolean = False

                    ' The outer loop makes up to 5 rounds. Each round tries 5 random picks and
                    ' then a linear scan, and the loop ends when a track is found, after the fifth
                    ' round, or once the index becomes -1.
                    Do
                        iLoopCnt += 1

                        ' Try 5 times to find a random unplayed track
                        For x = 1 To 5
                            ' Next(iCnt) returns 0 to iCnt - 1. A pick is accepted only if it is
                            ' unplayed and is not the row already playing.
                            iNextIndex = poRandom.Next(iCnt)            ' Get Next random track from total number of tracks in list

                            If goTracks.Item(iNextIndex).Played = False AndAlso iNextIndex <> goTracks.PlayingTrack.Index Then
                                bFound = True
                                Exit For
                            End If
                        Next

                        If bFound = False Then
                            ' After 5 attempts at a random track, go linear to find the next unplayed track
                            iAttempt = 0

                            ' Next(1, 100) returns 1 to 99. The 49 even values scan downward and
                            ' the 50 odd values scan upward.
                            If poRandom.Next(1, 100) Mod 2 = 0 Then
                                goLog.Post("Scrolling Down")
                                Do
                                    iAttempt += 1
                                    ' The downward scan wraps from the last row to row 0, so in a
                                    ' 10-row list index 9 moves to 0.
                                    iNextIndex = IIf(iNextIndex = iCnt - 1, 0, iNextIndex + 1)

                                    ' iAttempt counts the steps, so at most iCnt steps visit every
                                    ' row once before the scan gives up.
                                    If goTracks.Item(iNextIndex).Played = False Then Exit Do
                                Loop Until iAttempt = iCnt

                            Else
                                goLog.Post("Scrolling Up")

                                Do
                                    iAttempt += 1
                                    ' The upward scan wraps the other way, from row 0 to iCnt - 1.
                                    iNextIndex = IIf(iNextIndex = 0, iCnt - 1, iNextIndex - 1)

                                Loop Until goTracks.Item(iNextIndex).Played = False OrElse iAttempt = iCnt

                            End If

                            If iAttempt = iCnt Then                     ' All items have been played in the list. End the Shuffle Method.
                                goLog.Post("All tracks Played")

                                ' In repeat mode all flags are cleared and a fresh random row is
                                ' chosen. If ResetPlayedFlag returns False because every track is
                                ' missing, -1 ends the search.
                                If goOptions.RepeatMode = True Then
                                    If ResetPlayedFlag() = True Then
                                        iNextIndex = poRandom.Next(iCnt)
                                        bFound = True
                                    Else
                                        iNextIndex = -1
                                    End If

                                Else
                                    ' In non-repeat mode - reset the Played flag to mark all tracks as unplayed if the option is set:

                                    If goOptions.PlayedFlagOnPlaylistComplete = True Then
                                        ResetPlayedFlag()
                                    End If

                                    iNextIndex = -1

                                End If

                                ' The recent-artist list is emptied, so the ShufflePlus filter
                                ' starts over with the new pass.
                                poArtists.Clear()

                            Else
                                ' The linear scan stopped on an unplayed row before using up its
                                ' steps.
                                bFound = True

                            End If

                        End If

                        ' ShufflePlus rejects a pick whose ArtistID is already in poArtists, which
                        ' forces another round. The check applies to the All and Genre groups, and
                        ' to the Artist or Album groups only when PlayListID is 0, because AndAlso
                        ' binds only to the parenthesised pair.
                        If goOptions.ShufflePlus = True AndAlso iNextIndex > -1 Then
                            If goTracks.PlayGroupID = PlayGroups.All OrElse
                               goTracks.PlayGroupID = PlayGroups.Genre OrElse
                               (goTracks.PlayGroupID = PlayGroups.Artist OrElse
                               goTracks.PlayGroupID = PlayGroups.Album) AndAlso goTracks.PlayListID = 0 Then

                                ' This code will skip the track if the artist has been played recently.
                                ' The Rolling Queue is used as a way to circumvent the problem of Push/Pop on a regular Queue object.
                                If poArtists.Contains(goTracks(iNextIndex).ArtistID) = True Then
                                    ' A rejection forces another round only while rounds remain.
                                    ' After the fifth round the loop exits with the rejected index
                                    ' still set, and that track is returned.
                                    bFound = False
                                Else
                                    poArtists.Push(goTracks(iNextIndex).ArtistID)

                                End If

                            End If
                        End If
                    Loop Until bFound = True OrElse iLoopCnt >= 5 OrElse iNextIndex = -1

                    goLog.Post("Attempts: " & iLoopCnt)

                Else    ' Normal Non-Shuffle state
                    ' Without shuffle, the scan starts from the playing row, then CurrentTrack,
                    ' then the first selected item.
                    iNextIndex = goTracks.PlayingTrack.Index      ' Get current track

                    If iNextIndex = -1 Then
                        iNextIndex = goTracks.CurrentTrack.Index

                        If iNextIndex = -1 AndAlso lvTracks.SelectedItems.Count > 0 Then iNextIndex = lvTracks.SelectedItems(0).Index

                        ' Index 0 is turned into -1 so the step below lands on row 0 itself; for
                        ' example, CurrentTrack at row 0 becomes -1 and the step returns row 0.
                        If iNextIndex = 0 Then iNextIndex = -1
                    End If

                    Do
                        iAttempt += 1

                        ' The step wraps at the end, so in a 5-row list index 4 moves to 0.
                        iNextIndex = If(iNextIndex >= iCnt - 1, 0, iNextIndex + 1)

                        ' Played rows are skipped until iCnt steps have been taken. Continue Do
                        ' repeats the loop, and Exit Do ends it at the first row that is not
                        ' skipped.
                        If goTracks.Item(iNextIndex).Played = True AndAlso iAttempt < iCnt Then
                            Continue Do
                        Else
                            ' A row that is still played after iCnt steps means the whole list is
                            ' played. Repeat mode then resets the flags and restarts at row 0;
                            ' otherwise the method returns -1.
                            If goTracks.Item(iNextIndex).Played = True Then
                                goLog.Post("All tracks Played")
                                poArtists.Clear()

                                If goOptions.RepeatMode = True Then
                                    ResetPlayedFlag()
                                    iNextIndex = 0
                                Else
                                    ' In non-repeat mode - reset the Played flag to mark all tracks as unplayed if the option is set:

                                    If goOptions.PlayedFlagOnPlaylistComplete = True Then
                                        ResetPlayedFlag()
                                    End If

                                    iNextIndex = -1
                                End If
                            End If
                        End If

                        Exit Do

                    Loop
                End If
            End If

            If iNextIndex = -1 Then
                goLog.StopProc("ID: -1")
                Return Nothing
            Else
                goLog.StopProc("ID: " & goTracks.Item(iNextIndex).sID)
                ' The caller receives the entry held in the collection, and -1 becomes Nothing.
                Return goTracks.Item(iNextIndex)
            End If

        Catch ex As Exception
            goLog.StopProc(String.Format("NextIndex: {0}, goTracks.Count: {1}", iNextIndex, goTracks.Count), ex)
            If gbIsIDE Then Stop

            Return Nothing

        Finally
            ' The cursor is restored even when an exception was caught.
            Cursor = Cursors.Default

        End Try

    End Function


    <DebuggerStepThrough()> _
    Public Function GetPreviousTrack() As Track
        Try
            goLog.StartProc("Audio.GetNextTrack()")

            ' The top of History is the ID that StartTrack pushed for the playing track, so it is
            ' dropped before the previous one is read.
            goTracks.History.Pop()          ' Remove the current track from the History Stack.

            ' The ID is converted to text because goTracks is indexed by the string form of the
            ' ID, sID.
            Dim wsID As String = goTracks.History.Pop.ToString
            Dim oTrack As Track = goTracks.Item(wsID)

            goLog.StopProc(wsID & " - " & goTracks.Item(wsID).Title)

            Return oTrack

        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then Stop

            ' Any failure while popping or looking up the track gives Nothing instead of raising
            ' an error.
            Return Nothing

        End Try

    End Function

    <DebuggerStepThrough()> _
    Public Sub ColorListviewItem(ByVal iIndex As Integer, ByVal eForeColor As Color, Optional ByVal bBold As Boolean = False, Optional ByVal bBoldOnlyTrack As Boolean = False)
        Try
            With DirectCast(lvTracks.Items(iIndex), Normeto.Controls.PKListViewItem)
                ' The font is rebuilt with the same name and size, switching only between bold and
                ' regular.
                .Font = New System.Drawing.Font(.Font.Name, .Font.Size, If(bBold = True, FontStyle.Bold, FontStyle.Regular))
                .ForeColor = eForeColor
            End With

        Catch ex As Exception
            ' Failures such as an index outside the list are logged and not rethrown, so a
            ' colouring error never stops playback.
            goLog.StartStopProc("frmMain_Utility.ColorListviewItem()", , ex)

            If gbIsIDE Then Stop

        End Try
    End Sub

    <DebuggerStepThrough()> _
    Public Sub ColorListviewItem(ByVal sID As String, ByVal eForeColor As Color, Optional ByVal bBold As Boolean = False)
        Try
            ' This overload finds the row by its key in the item collection instead of its
            ' position.
            With DirectCast(lvTracks.Items(sID), Normeto.Controls.PKListViewItem)
                .Font = New System.Drawing.Font(.Font.Name, .Font.Size, If(bBold = True, FontStyle.Bold, FontStyle.Regular))
                .ForeColor = eForeColor
            End With

        Catch ex As Exception
            goLog.StartStopProc("frmMain_Utility.ColorListviewItem()", , ex)

            If gbIsIDE Then Stop

        End Try
    End Sub

    <DebuggerStepThrough()> _
    Public Sub ColorListviewItem(ByVal oItem As ListViewItem, ByVal eForeColor As Color, Optional ByVal bBold As Boolean = False)
        Try
            ' This overload works on a row the caller already has, so no lookup is needed.
            With oItem
                .Font = New System.Drawing.Font(.Font.Name, .Font.Size, If(bBold = True, FontStyle.Bold, FontStyle.Regular))
                .ForeColor = eForeColor
            End With

        Catch ex As Exception
            goLog.StartStopProc("frmMain_Utility.ColorListviewItem()", , ex)

            If gbIsIDE Then Stop

        End Try
    End Sub

    <DebuggerStepThrough()> _
    Public Function GetTrackColor(ByVal sID As String) As Color
        ' The text ID is converted with CInt, so the string must hold a number.
        Return GetTrackColor(CInt(sID))
    End Function

    <DebuggerStepThrough()> _
    Public Function GetTrackColor(ByVal iID As Integer) As Color
        ' Colours are chosen in a fixed order: playing, next, loop, quick queue, bookmark, played,
        ' then default. For example, a bookmarked track that is also queued shows QuickQueueColor.
        If iID = goTracks.PlayingTrack.ID Then
            Return goOptions.PlayingColor

        ElseIf iID = goTracks.NextTrack.ID Then
            Return goOptions.NextColor

        ElseIf iID = goTracks.LoopTrack.ID Then
            Return goOptions.LoopColor

        ElseIf goTracks.QuickQueue.Contains(iID) Then
            Return goOptions.QuickQueueColor

        ElseIf goTracks.Bookmarks.ContainsKey(iID) Then
            Return goOptions.BookmarkColor

        ElseIf goTracks.Item(iID.ToString).Played Then
            ' Played tracks get PlayedColor only while MarkPlayed is on; otherwise they look like
            ' any unplayed track.
            If goOptions.MarkPlayed = True Then
                Return goOptions.PlayedColor
            Else
                Return goOptions.TrackColor
            End If

        Else
            Return goOptions.TrackColor

        End If

    End Function


#Region "Database Methods"

    Public Function ResetPlayedFlag() As Boolean Handles btnResetFlag.Click
        Try
            goLog.StartProc("frmMain_Utility.ResetPlayedFlag()")
            Me.Cursor = Cursors.AppStarting

            Dim oTrack As Track
            Dim sValue As String = ""

            For Each oTrack In goTracks.Bookmarks.Values
                sValue &= oTrack.sID & ","
            Next

            Dim qSave As String = ""

            For Each oTrack In goTracks.QuickQueue.ToArray
                qSave &= oTrack.sID & ","
            Next

            Dim oBuilder As New StringBuilder
            Dim iErrCount As Integer = 0

            With lvTracks
                ' BeginUpdate and EndUpdate suspend redrawing while many rows are recoloured in
                ' one pass.
                .BeginUpdate()

                For Each oTrack In goTracks
                    If oTrack.Played = True Then
                        ' A played track whose file is still absent stays played, is coloured with
                        ' ErrorColor and is counted in iErrCount. Every other played track is
                        ' cleared in memory and its ID is added to the batch.
                        If oTrack.Missing = True AndAlso Not File.Exists(oTrack.FileName) Then          ' File does not exist.
                            ColorListviewItem(oTrack.Index, goOptions.ErrorColor)
                            iErrCount += 1
                        Else
                            oTrack.Played = False
                            oTrack.Missing = False
                            ColorListviewItem(oTrack.Index, GetTrackColor(oTrack.ID))
                            oBuilder.Append(oTrack.sID & ","c)

                            ' The batch is sent once the ID text passes 250 characters, which
                            ' keeps each IN list short. With 5-digit IDs plus a comma (6
                            ' characters each), the 42nd ID makes 252 characters and triggers the
                            ' write.
                            If oBuilder.Length > 250 Then
                                goDatabase.Execute(String.Format("UPDATE Tracks SET Played=0, Modified={0} WHERE TrackID IN ({1})", goDatabase.SQLDate(Date.Now), oBuilder.ToString.TrimEnd(","c)))
                                oBuilder.Clear()
                            End If
                        End If

                    End If

                Next

                .EndUpdate()
            End With

            ' Whatever is left in the batch after the loop is written in one final update.
            If oBuilder.Length > 0 Then
                goDatabase.Execute(String.Format("UPDATE Tracks SET Played=0, Modified={0} WHERE TrackID IN ({1})", goDatabase.SQLDate(Date.Now), oBuilder.ToString.TrimEnd(","c)))
            End If

            ' The unplayed count becomes the total minus the missing tracks, counting every track
            ' that is still available as unplayed.
            goTracks.UnplayedCount = goTracks.Count - iErrCount
            StatusBar.Items(3).Text = String.Format("{0} track{1} remaining", goTracks.UnplayedCount.ToString("N0"), IIf(goTracks.UnplayedCount = 1, "", "s"))

            goLog.StopProc()

            ' The method returns False when every track is missing, which makes GetNextTrack give
            ' up in repeat mode. An empty list also returns False, because 0 equals 0.
            If iErrCount = goTracks.Count Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then Stop

            Return False

        Finally
            Cursor = Cursors.Default

        End Try

    End Function

    <DebuggerStepThrough()> _
    Public Function ResetPlayedFlagDB(ByVal iCatalogID As Integer, ByVal iPlayGroupID As Integer, ByVal iPlayListID As Integer) As Boolean
        Try
            goLog.StartProc("frmMain_Utility.ResetPlayedFlagDB()")
            Me.Cursor = Cursors.AppStarting

            With goDatabase
                ' Parameters are cleared first so values left from earlier calls are not sent to
                ' spResetPlayedFlags.
                .Parameters.Clear()
                .Parameters.Add("@CatalogID", iCatalogID)
                .Parameters.Add("@PlayGroupID", iPlayGroupID)
                .Parameters.Add("@PlaylistID", iPlayListID)
                ' The reset scope comes entirely from the three IDs. No in-memory flag or list
                ' colour changes here.
                .Execute("spResetPlayedFlags")
            End With

            goLog.StopProc()

            Return True

        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then Stop

            Return False

        Finally
            Cursor = Cursors.Default

        End Try

    End Function

#End Region

    Private Sub SearchForTracks(sFolder As String)
        Try
            goLog.StartProc("frmMain_Utility.SearchForTracks(" & sFolder & ")")

            ' The search runs only when both the extension list and the folder are not blank.
            If goOptions.Extensions.Trim.Length > 0 And sFolder.Trim.Length > 0 Then
                Me.Cursor = Cursors.AppStarting
                ' gbSearching stays True for the whole search and is reset in the Finally block,
                ' even after an error.
                gbSearching = True

                Dim arrList As List(Of String) = SearchFolder(sFolder)

                ' InsertTracks is called only when the folder search found files.
                If arrList.Count > 0 Then
                    goLog.Post("Array count", arrList.Count.ToString)
                    InsertTracks(arrList, 0, False)
                End If

                SetButtonStates()
            End If

            goLog.StopProc()

        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then Stop

        Finally
            Cursor = Cursors.Default
            gbSearching = False

        End Try

    End Sub

End Class
