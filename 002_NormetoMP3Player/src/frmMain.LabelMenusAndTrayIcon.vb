' Builds and handles the right-click menus of the main form's track label, volume slider and tray
' icon, and runs an external gain tool over the selected tracks to set their stored volume. Each
' menu item carries an enum value in its Tag, so each menu has one click handler that casts the
' sender's Tag back to that enum and dispatches on it. Actions that change tracks first update the
' in-memory goTracks entries (and listview colors where relevant), then write matching UPDATE
' statements through goDatabase. The tray menu is rebuilt from scratch on each right mouse-up, so
' its entries follow the current player state, the current track and the goOptions.TrayIconItems
' switches.
Imports System.Text
Imports System.IO.Path
Imports Normeto.Audio
Imports Normeto.Debugging
Imports System.Windows.Forms

Partial Public Class frmMain
    Inherits Normeto.[Inherits].Forms.FormBase

    ''' <summary>
    ''' Runs mp3gain.exe once per selected listview track, reads the suggested gain from its
    ''' redirected standard output, and turns it into a volume between 100 and 1000. Each volume
    ''' goes into the track in goTracks right away, but all the UPDATE statements are collected and
    ''' sent to the database in one Execute call at the end. If anything throws partway, the Catch
    ''' logs it and that batch is never executed, while the in-memory volumes already set stay
    ''' changed.
    ''' </summary>
    <DebuggerStepThrough>
    Private Sub ExtrasMenuItemGainAdjust()
        Dim oP As Process
        Dim oPSI As ProcessStartInfo
        Dim sLine As String
        Dim cFiles As String()
        Dim sSQL As StringBuilder
        Dim iGain As Integer

        Try
            goLog.StartProc("frmMain_ContextMenu.ExtrasMenuItemGainAdjust()")

            Me.Cursor = Cursors.WaitCursor

            ' One Process object and one ProcessStartInfo are reused for every track; only the
            ' Arguments change on each pass.
            oP = New Process
            oPSI = New ProcessStartInfo(My.Application.Info.DirectoryPath & "\mp3gain.exe")
            sSQL = New StringBuilder

            With oPSI
                ' Output can only be redirected when UseShellExecute is False, and the loop reads
                ' the tool's output lines directly from StandardOutput.
                .UseShellExecute = False
                .RedirectStandardOutput = True
            End With

            For Each oTrack As TrackListViewItem In lvTracks.SelectedItems
                With oPSI
                    ' The file name is wrapped in double quotes (Chr(34)) so that paths with
                    ' spaces reach the tool as a single argument.
                    .Arguments = "/o /s s " & Chr(34) & goTracks(oTrack.sID).FileName & Chr(34)
                End With

                oP.StartInfo = oPSI
                oP.Start()
                ' With /o the tool writes a header line before the track's line.
                oP.StandardOutput.ReadLine()

                oPSI.WindowStyle = ProcessWindowStyle.Minimized

                sLine = oP.StandardOutput.ReadLine()

                ' No line (the tool's "Can't" message goes to its error output) or a line starting
                ' with "Can't" carries no gain, so that track is left unchanged and gets no UPDATE.
                If sLine IsNot Nothing AndAlso Not sLine.StartsWith("Can't") Then
                    ' The track's output line is tab-separated (Chr(9)); field 0 is the file name
                    ' as the tool reports it, and field 1 is the gain value.
                    cFiles = sLine.Split(Convert.ToChar(9))

                    ' Each gain step moves the volume by 100 from a base of 1000. For example, a
                    ' gain of -3 gives 1000 - 300 = 700, and a gain of 2 gives 1200, which the
                    ' next check caps at 1000. Field 1 must parse as a whole number, or
                    ' Convert.ToInt32 throws.
                    iGain = 1000 + (Convert.ToInt32(cFiles(1)) * 100)

                    ' Volume is capped at 1000, so a positive gain can never raise a track above
                    ' the base level.
                    If iGain >= 1000 Then
                        iGain = 1000
                    End If

                    ' The floor of 100 keeps very negative gains usable; for example, -10 would
                    ' give 0 but is stored as 100.
                    If iGain < 100 Then
                        iGain = 100
                    End If

                    goTracks(oTrack.sID).Volume = iGain
                    ' The WHERE clause matches on the file name echoed by the tool, passed through
                    ' goDatabase.SQLText, rather than on the track's ID.
                    sSQL.AppendLine($"UPDATE Tracks SET Volume = {iGain} WHERE FileName = {goDatabase.SQLText(cFiles(0))};")
                End If
            Next

            goDatabase.Execute(sSQL.ToString)

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch exc As Exception
            goLog.StopProc("", exc, ErrorState.None, True)

            If gbIsIDE Then
                Stop
            End If
        Finally
            With Me
                .Cursor = Cursors.Default
            End With
        End Try
    End Sub

    '*********************************************************************************************************
    '*  MENU ITEMS
    '*********************************************************************************************************
    Private Sub lblTrackContextMenu(ByVal e As System.Windows.Forms.MouseEventArgs)

        ' Shows a copy menu at the mouse position, relative to lblTrack. Each item's Tag holds a
        ' lblTrackMenuItems value, which lblTrackContextMenu_Click reads back to decide what to
        ' put on the clipboard.
        Try
            goLog.StartProc("frmMain_ContextMenu.lblTrackContextMenu()")

            Dim oCM As New ContextMenuStrip
            With oCM
                .ImageScalingSize = New Drawing.Size(24, 24)
                .RenderMode = ToolStripRenderMode.Professional
                .Renderer = New Normeto.Graphics.ToolStripDropDownRenderer
                .Items.Add("Copy Title - Artist", My.Resources.copy_24x24, AddressOf lblTrackContextMenu_Click).Tag = lblTrackMenuItems.TitleArtist
                .Items.Add("Copy Title - Artist - Album", My.Resources.copy_24x24, AddressOf lblTrackContextMenu_Click).Tag = lblTrackMenuItems.TitleAlbumArtist
                .Items.Add("Copy Filename", My.Resources.copy_24x24, AddressOf lblTrackContextMenu_Click).Tag = lblTrackMenuItems.Filename
                .Show(lblTrack, New Drawing.Point(e.X, e.Y))
            End With

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch exc As Exception
            goLog.StopProc("", exc, ErrorState.None, True)

            If gbIsIDE Then
                Stop
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Values stored in the Tag of the lblTrack copy menu items. They tie each menu entry to a case
    ''' in lblTrackContextMenu_Click.
    ''' </summary>
    Private Enum lblTrackMenuItems
        TitleArtist
        TitleAlbumArtist
        Filename
    End Enum

    Private Sub lblTrackContextMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            goLog.StartProc("frmMain_ContextMenu.lblTrackContextMenu_Click()")

            ' The sender is the clicked ToolStripItem, and its Tag was set when
            ' lblTrackContextMenu built the menu, so the cast back to the enum holds for items
            ' made there.
            Dim eMenuItem As lblTrackMenuItems = DirectCast(DirectCast(sender, ToolStripItem).Tag, lblTrackMenuItems)

            ' The clipboard is cleared before any case runs, so it is left empty if the Select
            ' matches no case or SetText throws.
            Clipboard.Clear()

            Select Case eMenuItem
                Case lblTrackMenuItems.TitleArtist
                    Clipboard.SetText(lblTrack.Text)
                Case lblTrackMenuItems.TitleAlbumArtist
                    ' The label's Tag text is appended after " - " only when it is non-empty, so
                    ' an empty Tag gives the same text as the Title - Artist item.
                    Clipboard.SetText(lblTrack.Text & If(lblTrack.Tag.ToString.Length > 0, " - " & lblTrack.Tag.ToString, ""))
                Case lblTrackMenuItems.Filename
                    ' When stopped, the file name comes from CurrentTrack; otherwise (playing or
                    ' paused) it comes from PlayingTrack.
                    If goPlayer.State = Player.PlayStates.Stopped Then
                        Clipboard.SetText(goTracks.CurrentTrack.FileName)
                    Else
                        Clipboard.SetText(goTracks.PlayingTrack.FileName)
                    End If
            End Select

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch exc As Exception
            goLog.StopProc("", exc, ErrorState.None, True)
            If gbIsIDE Then
                Stop
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Offers to copy the slider's current volume to every track on the playing track's album or by
    ''' its artist. The item captions are built from PlayingTrack when the menu opens.
    ''' </summary>
    Private Sub slVolumeContextMenu(ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            goLog.StartProc("frmMain_ContextMenu.slVolumeContextMenu()")

            Dim oCM As ContextMenuStrip = New ContextMenuStrip
            With oCM
                .Font = New Drawing.Font(Me.Font.FontFamily, Me.Font.Size)
                .ImageScalingSize = New Drawing.Size(24, 24)
                .RenderMode = ToolStripRenderMode.Professional
                .Renderer = New Normeto.Graphics.ToolStripDropDownRenderer With {
                    .TextColor = Drawing.Color.LightGray
                }
                .Items.Add("Apply Volume to Album " & goTracks.PlayingTrack.Album, My.Resources.Album_24x24, AddressOf slVolumeContextMenu_Click).Tag = slVolumeMenuItems.CopyAlbum
                .Items.Add("Apply Volume to Artist " & goTracks.PlayingTrack.Artist, My.Resources.Artists_24x24, AddressOf slVolumeContextMenu_Click).Tag = slVolumeMenuItems.CopyArtist
                .Show(slVolume, New Drawing.Point(e.X, e.Y))
            End With

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch exc As Exception
            goLog.StopProc("", exc, ErrorState.None, True)
            If gbIsIDE Then
                Stop
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Values stored in the Tag of the volume menu items and read back by
    ''' slVolumeContextMenu_Click.
    ''' </summary>
    Private Enum slVolumeMenuItems
        CopyAlbum
        CopyArtist
    End Enum

    Private Sub slVolumeContextMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim eItem As slVolumeMenuItems

        Try
            goLog.StartProc("frmMain_ContextMenu.slVolumeContextMenu_Click()")

            eItem = DirectCast(DirectCast(sender, ToolStripItem).Tag, slVolumeMenuItems)

            ' Both cases follow the same pattern. First, every loaded track whose ID matches the
            ' playing track's ID gets the slider value in memory. Then one UPDATE sets the same
            ' volume, with a Modified timestamp, on all rows of the current catalog that have that
            ' ID, including rows not loaded into goTracks.
            Select Case eItem
                Case slVolumeMenuItems.CopyArtist
                    Dim iArtist As Integer = goTracks.PlayingTrack.ArtistID

                    For Each oTrack As Track In goTracks
                        If oTrack.ArtistID = iArtist Then
                            oTrack.Volume = slVolume.Value
                        End If
                    Next

                    goDatabase.Execute("UPDATE Tracks SET Volume=" & slVolume.Value.ToString & ", Modified=" & goDatabase.SQLDate(Date.Now) & " WHERE CatalogID = " & goOptions.CatalogID.ToString & " AND ArtistID=" & goTracks.PlayingTrack.ArtistID.ToString)
                Case slVolumeMenuItems.CopyAlbum
                    Dim iAlbum As Integer = goTracks.PlayingTrack.AlbumID

                    For Each oTrack As Track In goTracks
                        If oTrack.AlbumID = iAlbum Then
                            oTrack.Volume = slVolume.Value
                        End If
                    Next

                    goDatabase.Execute("UPDATE Tracks SET Volume=" & slVolume.Value.ToString & ", Modified=" & goDatabase.SQLDate(Date.Now) & " WHERE CatalogID = " & goOptions.CatalogID.ToString & " AND AlbumID=" & goTracks.PlayingTrack.AlbumID.ToString)

            End Select

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch exc As Exception
            goLog.StopProc("", exc, ErrorState.None, True)

            If gbIsIDE Then
                Stop
            End If
        End Try
    End Sub

    '*********************************************************************************************************
    '*  TRAY ICON
    '*********************************************************************************************************
    <DebuggerStepThrough>
    Private Sub InitializeTrayIcon()
        ' Sets HasTrayIcon and the icon's visibility, and styles mnuTrayIcon. The menu's items are
        ' added later by BuildTrayIconMenu.
        Try
            goLog.StartProc("frmMain_TrayIcon.InitializeTrayIcon()")

            ' Set tray icon menu visibility
            goOptions.HasTrayIcon = True
            ' Whether the tray icon is visible comes from the MinimizeToTray registry value, with
            ' pbMinimizeToTray as the default.
            TrayIcon.Visible = Registry.GetKeyB("MinimizeToTray", pbMinimizeToTray, "Main", BaseKeys.Application)

            ' Set menu properties
            With mnuTrayIcon
                ' These renderer and image settings match the other context menus in this class,
                ' but this menu uses a fixed Segoe UI font instead of the form's font.
                .ImageScalingSize = New Drawing.Size(24, 24)
                .RenderMode = ToolStripRenderMode.Professional
                .Renderer = New Normeto.Graphics.ToolStripDropDownRenderer
                .Font = New Drawing.Font("Segoe UI", 11.25F)
            End With

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch exc As Exception
            goLog.StopProc("", exc, ErrorState.None, True)
            If gbIsIDE Then
                Stop
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Clears mnuTrayIcon and refills it for the current state. With no tracks, it holds only a
    ''' disabled-looking "No Items available" entry that has no click handler. When stopped, it
    ''' shows a song header, Play and Next. Otherwise it shows the header, optional groups chosen by
    ''' goOptions.TrayIconItems, each followed by a separator, and then Stop, Pause and Next.
    ''' </summary>
    <DebuggerStepThrough>
    Public Sub BuildTrayIconMenu()
        Try
            goLog.StartProc("frmMain_TrayIcon.BuildTrayIconMenu()")

            Dim sSongInfo As String

            mnuTrayIcon.Items.Clear()

            If goTracks.Count > 0 Then

                If goPlayer.State = Player.PlayStates.Stopped Then
                    sSongInfo = ""

                    ' The header is limited by length. A title over 30 characters keeps its first
                    ' 26 plus "... ● ", so a 40-character title becomes 32 characters; a shorter
                    ' title is followed by " ● ".
                    If goTracks.CurrentTrack.Title.Length > 0 Then
                        If goTracks.CurrentTrack.Title.Length > 30 Then
                            sSongInfo = goTracks.CurrentTrack.Title.Substring(0, 26) & "... ● "
                        Else
                            sSongInfo = goTracks.CurrentTrack.Title & " ● "
                        End If
                    End If

                    If goTracks.CurrentTrack.Artist.Length > 0 Then
                        ' If the artist plus the text so far reaches 64 characters, the joined
                        ' text is cut to 60 and "..." is added. For example, a 32-character title
                        ' part and a 40-character artist give 72, which is shown as 63 characters.
                        If (goTracks.CurrentTrack.Artist.Length + sSongInfo.Length) >= 64 Then
                            sSongInfo = (sSongInfo & goTracks.CurrentTrack.Artist).Substring(0, 60) & "..."
                        Else
                            sSongInfo = sSongInfo & goTracks.CurrentTrack.Artist
                        End If
                    End If

                    ' The header is added disabled, so it acts as a label and has no click
                    ' handler.
                    mnuTrayIcon.Items.Add(sSongInfo, My.Resources.music_24x24).Enabled = False
                    mnuTrayIcon.Items.Add("-")
                    mnuTrayIcon.Items.Add("Play", My.Resources.Control_Play_Off_24x24, AddressOf TrayIcon_ContextMenuClick).Tag = TrayIconMenuItems.Play
                Else
                    sSongInfo = ""

                    ' Same header rules as the stopped branch, but built from PlayingTrack instead
                    ' of CurrentTrack.
                    If goTracks.PlayingTrack.Title.Length > 0 Then
                        If goTracks.PlayingTrack.Title.Length > 30 Then
                            sSongInfo = goTracks.PlayingTrack.Title.Substring(0, 26) & "... ● "
                        Else
                            sSongInfo = goTracks.PlayingTrack.Title & " ● "
                        End If
                    End If

                    If goTracks.PlayingTrack.Artist.Length > 0 Then
                        If (goTracks.PlayingTrack.Artist.Length + sSongInfo.Length) >= 64 Then
                            sSongInfo = (sSongInfo & goTracks.PlayingTrack.Artist).Substring(0, 60) & "..."
                        Else
                            sSongInfo = sSongInfo & goTracks.PlayingTrack.Artist
                        End If
                    End If

                    mnuTrayIcon.Items.Add(sSongInfo, My.Resources.music_24x24).Enabled = False
                    mnuTrayIcon.Items.Add("-")

                    If goOptions.TrayIconItems.OpenFolder Then
                        mnuTrayIcon.Items.Add("Open Containing Folder", My.Resources.Folder_Open_24x24, AddressOf TrayIcon_ContextMenuClick).Tag = TrayIconMenuItems.OpenFolder
                        mnuTrayIcon.Items.Add("-")
                    End If

                    If goOptions.TrayIconItems.Bookmark Then
                        ' The caption and icon reflect the track's current Bookmarked flag. Both
                        ' captions share the Bookmark tag, and the click handler toggles the flag.
                        If goTracks.PlayingTrack.Bookmarked Then
                            mnuTrayIcon.Items.Add("UnBookmark", My.Resources.bookmark_delete_24x24, AddressOf TrayIcon_ContextMenuClick).Tag = TrayIconMenuItems.Bookmark
                        Else
                            mnuTrayIcon.Items.Add("Bookmark", My.Resources.bookmark_add_24x24, AddressOf TrayIcon_ContextMenuClick).Tag = TrayIconMenuItems.Bookmark
                        End If
                        mnuTrayIcon.Items.Add("-")
                    End If

                    ' The outer check ensures the trailing separator is added only when at least
                    ' one skip item was added.
                    If goOptions.TrayIconItems.SkipArtist OrElse goOptions.TrayIconItems.SkipAlbum Then
                        If goOptions.TrayIconItems.SkipArtist Then
                            mnuTrayIcon.Items.Add("Skip Artist", My.Resources.Artists_Skip_24x24, AddressOf TrayIcon_ContextMenuClick).Tag = TrayIconMenuItems.SkipArtist
                        End If
                        If goOptions.TrayIconItems.SkipAlbum Then
                            mnuTrayIcon.Items.Add("Skip Album", My.Resources.Album_Skip_24x24, AddressOf TrayIcon_ContextMenuClick).Tag = TrayIconMenuItems.SkipAlbum
                        End If

                        mnuTrayIcon.Items.Add("-")
                    End If

                    ' As with the skip group, the separator after the exclude/delete group appears
                    ' only if at least one of its four items is enabled in options.
                    If goOptions.TrayIconItems.Exclude Or goOptions.TrayIconItems.ExcludeAlbum Or goOptions.TrayIconItems.ExcludeArtist Or goOptions.TrayIconItems.Delete Then
                        If goOptions.TrayIconItems.ExcludeArtist Then
                            mnuTrayIcon.Items.Add("Exclude Artist", My.Resources.Artists_Exclude_24x24, AddressOf TrayIcon_ContextMenuClick).Tag = TrayIconMenuItems.ExcludeArtist
                        End If
                        If goOptions.TrayIconItems.ExcludeAlbum Then
                            mnuTrayIcon.Items.Add("Exclude Album", My.Resources.Album_Exclude_24x24, AddressOf TrayIcon_ContextMenuClick).Tag = TrayIconMenuItems.ExcludeAlbum
                        End If

                        If goOptions.TrayIconItems.Exclude Then
                            mnuTrayIcon.Items.Add("Exclude", My.Resources.flag_red_24x24, AddressOf TrayIcon_ContextMenuClick).Tag = TrayIconMenuItems.Exclude
                        End If

                        If goOptions.TrayIconItems.Delete Then
                            mnuTrayIcon.Items.Add("Delete", My.Resources.Delete_24x24, AddressOf TrayIcon_ContextMenuClick).Tag = TrayIconMenuItems.Delete
                        End If

                        mnuTrayIcon.Items.Add("-")
                    End If

                    With mnuTrayIcon.Items.Add("Stop", My.Resources.Control_Stop_24x24, AddressOf TrayIcon_ContextMenuClick)
                        .Tag = TrayIconMenuItems.Stop
                        If goPlayer.State = Player.PlayStates.Stopped Then .Enabled = False
                    End With

                    ' Pause is added without a handler overload, so its image depends on the state
                    ' (playing or paused, other states get none), and its handler is attached with
                    ' AddHandler.
                    With mnuTrayIcon.Items.Add("Pause")
                        Select Case goPlayer.State
                            Case Player.PlayStates.Playing
                                .Image = My.Resources.Control_Pause_24x24
                            Case Player.PlayStates.Paused
                                .Image = My.Resources.Control_Pause_Disabled_24x24
                        End Select

                        .Tag = TrayIconMenuItems.Pause

                        AddHandler .Click, AddressOf TrayIcon_ContextMenuClick
                    End With

                End If

                ' Next is added in both the stopped and the active branch, so it is always the
                ' last entry whenever tracks exist.
                mnuTrayIcon.Items.Add("Next", My.Resources.Control_Next_24x24, AddressOf TrayIcon_ContextMenuClick).Tag = TrayIconMenuItems.Next
            Else
                mnuTrayIcon.Items.Add("No Items available", My.Resources.flag_yellow_24x24)
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch exc As Exception
            goLog.StopProc("", exc, ErrorState.None, True)
            If gbIsIDE Then
                Stop
            End If
        End Try
    End Sub

    <DebuggerStepThrough>
    Private Sub TrayIcon_MouseUp(sender As Object, e As MouseEventArgs) Handles TrayIcon.MouseUp
        Try
            goLog.StartProc("frmMain_TrayIcon.TrayIcon_MouseUp()")

            ' The menu is rebuilt only on a right-button release, so the captions and enabled
            ' items match the player's state at the moment the menu opens.
            If e.Button = Windows.Forms.MouseButtons.Right Then
                BuildTrayIconMenu()
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch exc As Exception
            goLog.StopProc("", exc, ErrorState.None, True)
            If gbIsIDE Then
                Stop
            End If
        End Try
    End Sub

    Private Sub TrayIcon_ContextMenuClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim iIndex As TrayIconMenuItems

        Try
            goLog.StartProc("frmMain_TrayIcon.TrayIcon_ContextMenuClick()")

            ' The Tag set in BuildTrayIconMenu selects the action. Play, Next, Stop and Pause go
            ' through ControlButtonsClick with the matching toolbar index, so they behave like the
            ' main buttons.
            iIndex = CType(DirectCast(sender, ToolStripItem).Tag, TrayIconMenuItems)

            Select Case iIndex
                Case TrayIconMenuItems.Play
                    ControlButtonsClick(ToolbuttonIndexes.Play)
                Case TrayIconMenuItems.Next
                    ControlButtonsClick(ToolbuttonIndexes.Next)
                Case TrayIconMenuItems.Stop
                    ControlButtonsClick(ToolbuttonIndexes.Stop)
                Case TrayIconMenuItems.Pause
                    ControlButtonsClick(ToolbuttonIndexes.Pause)
                Case TrayIconMenuItems.Bookmark
                    ' Bookmark toggles the flag in memory, recolors the track's listview row, and
                    ' writes the new value with a Modified timestamp. Unbookmarking restores the
                    ' color from GetTrackColor; bookmarking uses the configured bookmark color.
                    If goTracks.PlayingTrack.Bookmarked Then
                        goTracks.PlayingTrack.Bookmarked = False
                        ColorListviewItem(goTracks.PlayingTrack.Index, GetTrackColor(goTracks.PlayingTrack.ID), False, False)
                        goDatabase.Execute("UPDATE Tracks SET Bookmarked=0, Modified=" & goDatabase.SQLDate(Date.Now) & " WHERE TrackID=" & goTracks.PlayingTrack.sID)
                    Else
                        goTracks.PlayingTrack.Bookmarked = True
                        ColorListviewItem(goTracks.PlayingTrack.Index, goOptions.BookmarkColor, False, False)
                        goDatabase.Execute("UPDATE Tracks SET Bookmarked=1, Modified=" & goDatabase.SQLDate(Date.Now) & " WHERE TrackID=" & goTracks.PlayingTrack.sID)
                    End If
                Case TrayIconMenuItems.SkipArtist
                    ' Every loaded track by the playing track's artist is colored as played and
                    ' marked Played before the database write. Then playback moves to the next
                    ' track.
                    For Each oTrack As Track In goTracks
                        If oTrack.ArtistID = goTracks.PlayingTrack.ArtistID Then
                            ColorListviewItem(oTrack.Index, goOptions.PlayedColor, False, False)
                            oTrack.Played = True
                        End If
                    Next

                    ' Artists are shared by all catalogs, so the UPDATE is limited to this catalog too.
                    goDatabase.Execute("UPDATE Tracks SET Played=1, Modified=" & goDatabase.SQLDate(Date.Now) & " WHERE CatalogID=" & goOptions.CatalogID.ToString & " AND ArtistID=" & goTracks.PlayingTrack.ArtistID.ToString())
                    ControlButtonsClick(ToolbuttonIndexes.Next)
                Case TrayIconMenuItems.SkipAlbum
                    ' The album version of the skip action: it marks the album's loaded tracks as
                    ' played, updates the catalog's rows for that album, then advances.
                    For Each oTrack As Track In goTracks
                        If oTrack.AlbumID = goTracks.PlayingTrack.AlbumID Then
                            ColorListviewItem(oTrack.Index, goOptions.PlayedColor, False, False)
                            oTrack.Played = True
                        End If
                    Next

                    goDatabase.Execute("UPDATE Tracks SET Played=1, Modified=" & goDatabase.SQLDate(Date.Now) & " WHERE CatalogID=" & goOptions.CatalogID.ToString & " AND AlbumID=" & goTracks.PlayingTrack.AlbumID.ToString())
                    ControlButtonsClick(ToolbuttonIndexes.Next)
                Case TrayIconMenuItems.Delete
                    ' Delete and Exclude first focus the playing track's listview item (keyed by
                    ' sID) and then call the same routines the listview menu uses.
                    lvTracks.SetItemFocus(goTracks.PlayingTrack.sID, 3, True)
                    LVTracksMenuItemsDelete()
                Case TrayIconMenuItems.Exclude
                    lvTracks.SetItemFocus(goTracks.PlayingTrack.sID, 3, True)
                    LVTracksMenuItemsExclude()
                Case TrayIconMenuItems.ExcludeAlbum
                    ' The selection is cleared and rebuilt to hold only the album's loaded tracks,
                    ' each found in lvTracks by its sID key, before the exclude routine is called.
                    lvTracks.SelectedItems.Clear()

                    For Each oTrack As Track In goTracks
                        If oTrack.AlbumID = goTracks.PlayingTrack.AlbumID Then
                            lvTracks.Items(oTrack.sID).Selected = True
                        End If
                    Next
                    LVTracksMenuItemsExclude()
                Case TrayIconMenuItems.ExcludeArtist
                    ' Same as Exclude Album, but the selection is built from tracks that share the
                    ' playing track's ArtistID.
                    lvTracks.SelectedItems.Clear()

                    For Each oTrack As Track In goTracks
                        If oTrack.ArtistID = goTracks.PlayingTrack.ArtistID Then
                            lvTracks.Items(oTrack.sID).Selected = True
                        End If
                    Next
                    LVTracksMenuItemsExclude()
                Case TrayIconMenuItems.OpenFolder
                    ' A temporary Utility instance opens Explorer at the playing track's file.
                    With New Utility
                        .OpenExplorerToFile(goTracks.PlayingTrack.FileName)
                    End With
            End Select

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch exc As Exception
            goLog.StopProc("", exc, ErrorState.None, True)
            If gbIsIDE Then
                Stop
            End If
        End Try
    End Sub

    ''' <summary>
    ''' A double-click on the tray icon fades the form in, brings it to the front and activates it.
    ''' </summary>
    <DebuggerStepThrough>
    Private Sub TrayIcon_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles TrayIcon.MouseDoubleClick
        Me.FadeIn(0.999F)
        Me.BringToFront()
        Me.Activate()
    End Sub

    ''' <summary>
    ''' Returns the tooltip text but does not assign it; the caller must do that. The title and the
    ''' artist are each trimmed and cut to at most 27 characters plus "...", so the result is at
    ''' most 63 characters. For example, a 30-character title becomes 27 characters plus "...", and
    ''' artist "X" adds " ● X". If the title is empty, the result starts with " ● ". A Nothing
    ''' argument throws on .Length.
    ''' </summary>
    <DebuggerStepThrough>
    Public Function SetTrayIconTooltip(ByVal sArtist As String, ByVal sTitle As String) As String
        If sTitle.Length > 0 Then
            sTitle = If(sTitle.Length > 27, sTitle.Substring(0, 27).TrimEnd & "...", sTitle.TrimEnd)
        End If

        If sArtist.Length > 0 Then
            sArtist = " ● " & If(sArtist.Length > 27, sArtist.Substring(0, 27).TrimEnd & "...", sArtist.TrimEnd)
        End If

        Return sTitle & sArtist
    End Function

End Class
