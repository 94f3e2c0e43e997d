Imports Normeto.YTDLHarness

Public Class HarnessTests

    <Fact>
    Public Sub CreateURL_TurnsEachKindOfLinkIntoAWatchURL()
        ' The inputs cover a watch link with a start time, a short youtu.be link, a shorts link, a
        ' bare eleven-character ID, a playlist link with an index, a v.redd.it link, an iheart
        ' episode link and one line that is no link at all.
        Dim asInput As String() = {
            "https://www.youtube.com/watch?v=abcdefghijk&t=5",
            "https://youtu.be/bcdefghijkl?t=10",
            "https://www.youtube.com/shorts/cdefghijklm",
            "defghijklmn",
            "https://www.youtube.com/playlist?list=PLxyz&index=2",
            "https://v.redd.it/abc123",
            "https://www.iheart.com/podcast/1-show-34018429/episode/title-83939194/",
            "not a link"}
        Dim asOutput As String() = UI(Function()
                                          Using oForm As New frmCreateURL()
                                              ' No button is pressed: txtOutput is read straight
                                              ' after the text is set, so the conversion has to
                                              ' run as soon as the text changes.
                                              oForm.txtAddURL.Text = String.Join(vbCrLf, asInput)
                                              ' Splitting on both vbCrLf and vbLf makes the
                                              ' comparison work with either line ending, and
                                              ' StringSplitOptions.None keeps the two empty
                                              ' entries the expected array ends with.
                                              Return oForm.txtOutput.Text.Split({vbCrLf, vbLf}, StringSplitOptions.None)
                                          End Using
                                      End Function)
        ' Query parts such as t and index are dropped, the three other YouTube forms all become
        ' watch?v= links, and links from other sites pass through unchanged.
        Assert.Equal({"https://www.youtube.com/watch?v=abcdefghijk",
                      "https://www.youtube.com/watch?v=bcdefghijkl",
                      "https://www.youtube.com/watch?v=cdefghijklm",
                      "https://www.youtube.com/watch?v=defghijklmn",
                      "https://www.youtube.com/playlist?list=PLxyz",
                      "https://v.redd.it/abc123",
                      "https://www.iheart.com/podcast/1-show-34018429/episode/title-83939194/",
                      "", ""}, asOutput)

        ' The ID each download is known by, and junk queues nothing.
        UI(Sub()
               ' asOutput(5) is the v.redd.it link, so its ID is the last path segment;
               ' asOutput(6) is the iheart link, so its ID is the number after "title-".
               Assert.Equal("abc123", BuildControl(asOutput(5)).ID)
               Assert.Equal("83939194", BuildControl(asOutput(6)).ID)
               Dim oList As ctlDownload = BuildControl(asOutput(4))
               Assert.True(oList.IsPlaylist)
               Assert.Equal("PLxyz", oList.ID)
               ' asOutput(7) is the empty line left by "not a link", and BuildControl returns
               ' Nothing for it rather than a control.
               Assert.Null(BuildControl(asOutput(7)))
           End Sub)
    End Sub

    <Fact>
    Public Sub AddURL_DownloadsEachLineIntoTheFolderAndHistory()
        ' The pasted text mixes a full URL with a bare ID and ends with a line break; only the two
        ' real lines are expected to finish.
        AddThroughDialog(Sub() Main.cmdAdd.PerformClick(), "https://www.youtube.com/watch?v=addurlvid01" & vbCrLf & "addurlvid02" & vbCrLf)
        Assert.True(WaitFor(Function() {"addurlvid01", "addurlvid02"}.All(Function(s) HasEnded(s, ctlDownload.States.Finished))))
        ' Downloads already ends with a separator, so plain concatenation gives the path, and each
        ' file is named "title [ID].mp4".
        Assert.True(File.Exists(Downloads & "addurlvid01 [addurlvid01].mp4"))
        Assert.True(File.Exists(Downloads & "addurlvid02 [addurlvid02].mp4"))
        Assert.Contains("addurlvid01", HistoryRows())
        ' A refreshed view does not take the new files for missing ones.
        Assert.True(WaitFor(Function()
                                ' The view-change handler is called on each poll because row
                                ' colours are only worked out again when the view is refilled;
                                ' grey marks a row whose file is missing.
                                CallPrivate(Main, "lstView_SelectedIndexChanged", Nothing, Nothing)
                                Return Main.lvHistory.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(1).Text = "addurlvid01").ForeColor <> Color.Gray
                            End Function, 10))
        ' The history entry stores the downloaded file name as its Title, not the bare video
        ' title.
        Assert.Contains(Common.goHistory, Function(h) h.VideoID = "addurlvid02" AndAlso h.Title = "addurlvid02 [addurlvid02].mp4")
    End Sub

    <Fact>
    Public Sub CtrlV_QueuesTheLinksOnTheClipboard()
        UI(Sub() Clipboard.SetText("https://youtu.be/pastedvid01" & vbCrLf & "https://www.youtube.com/shorts/pastedvid02"))
        ' Nothing is passed as the text because the links should come from the clipboard set above
        ' through the Ctrl+V key-up handler.
        AddThroughDialog(Sub() CallPrivate(Main, "frmMain_KeyUp", Main, New KeyEventArgs(Keys.Control Or Keys.V)), Nothing)
        Assert.True(WaitFor(Function() {"pastedvid01", "pastedvid02"}.All(Function(s) HasEnded(s, ctlDownload.States.Finished))))
        Assert.True(File.Exists(Downloads & "pastedvid02 [pastedvid02].mp4"))
    End Sub

    <Fact>
    Public Sub MissingVideo_EndsFailedWithTheDownloadersError()
        ' ParseURL and BuildControl feed AddControl directly, so no dialog is involved.
        UI(Sub() Main.AddControl(BuildControl(ParseURL("https://v.redd.it/missing0001"))))
        ' The downloader's 404 message is shown in the control's title as well as in ErrorText.
        Assert.True(WaitFor(Function() HasEnded("missing0001", ctlDownload.States.Failed) AndAlso DownloadOf("missing0001").Title.Contains("HTTP Error 404")))
        Assert.Contains("404", DownloadOf("missing0001").ErrorText)
        ' A failed download must leave no history row.
        Assert.DoesNotContain("missing0001", HistoryRows())
    End Sub

    <Fact>
    Public Sub Playlist_AddsARowPerVideoAndCanBeCleared()
        ' The index parameter is dropped, and the control's ID is the list ID "PLtest", while the
        ' history rows are tagged with each video's own ID.
        UI(Sub() Main.AddControl(BuildControl(ParseURL("https://www.youtube.com/playlist?list=PLtest&index=2"))))
        Assert.True(WaitFor(Function() HasEnded("PLtest", ctlDownload.States.Finished)))
        UI(Sub()
               Dim asTags As String() = Main.lvHistory.Items.Cast(Of ListViewItem)().Select(Function(i) i.Tag.ToString()).ToArray()
               Assert.Contains("playlistv01", asTags)
               Assert.Contains("playlistv02", asTags)
           End Sub)
        Assert.True(File.Exists(Downloads & "playlistv02 [playlistv02].mp4"))
        ' Clearing downloads removes the finished control, so DownloadOf then finds nothing.
        UI(Sub() Main.cmdClearDownloads.PerformClick())
        Assert.Null(DownloadOf("PLtest"))
    End Sub

    <Fact>
    Public Sub Cancel_EndsTheDownloaderAndShowsCancelled()
        UI(Sub() Main.AddControl(BuildControl(ParseURL("slowvideo01"))))
        Dim oDownload As ctlDownload = Nothing
        Assert.True(WaitFor(Function()
                                oDownload = DownloadOf("slowvideo01")
                                ' Cancel is sent only once the download is Active and has shown
                                ' progress, so a running downloader is the one being ended.
                                Return oDownload IsNot Nothing AndAlso oDownload.State = ctlDownload.States.Active AndAlso oDownload.Percentage > 0
                            End Function))
        UI(Sub() CallPrivate(oDownload, "cmdX_Click", Nothing, EventArgs.Empty))
        Assert.True(WaitFor(Function() HasEnded("slowvideo01", ctlDownload.States.Cancelled), 15))
        ' A cancelled download must leave no file under its final name.
        Assert.False(File.Exists(Downloads & "slowvideo01 [slowvideo01].mp4"))
    End Sub

    <Fact>
    Public Sub WatchFolder_QueuesANewShortcutAndDeletesIt()
        ' The first click starts watching, which the tooltip shows by changing to its stop text.
        UI(Sub() Main.cmdWatch.PerformClick())
        Assert.Equal("Stop Folder Watch", UI(Function() Main.cmdWatch.ToolTipText))
        Dim sShortcut As String = Watch & "podcast.url"
        ' The shortcut uses the Internet Shortcut format, where the URL= line holds the link to
        ' queue.
        File.WriteAllText(sShortcut, "[InternetShortcut]" & vbCrLf & "URL=https://www.iheart.com/podcast/1-show-34018429/episode/title-83939194/" & vbCrLf)
        Assert.True(WaitFor(Function() HasEnded("83939194", ctlDownload.States.Finished)))
        Assert.True(File.Exists(Downloads & "83939194 [83939194].mp4"))
        Assert.True(WaitFor(Function() Not File.Exists(sShortcut), 5))
        Assert.Contains("83939194", HistoryRows())
        ' The second click stops watching so that other tests do not see the watcher.
        UI(Sub() Main.cmdWatch.PerformClick())
    End Sub

    <Fact>
    Public Sub DroppedShortcut_IsDownloadedAndDeleted()
        Dim sShortcut As String = Path.Combine(Root, "clip.url")
        File.WriteAllText(sShortcut, "[InternetShortcut]" & vbCrLf & "URL=https://v.redd.it/droppedclip" & vbCrLf)
        ' The paths are wrapped in an Object array so that the string array arrives as the
        ' handler's one argument; notes.txt is included to show that other files are ignored.
        UI(Sub() CallPrivate(Main, "ParseFileDrop", New Object() {New String() {sShortcut, Path.Combine(Root, "notes.txt")}}))
        Assert.True(WaitFor(Function() HasEnded("droppedclip", ctlDownload.States.Finished)))
        Assert.True(File.Exists(Downloads & "droppedclip [droppedclip].mp4"))
        Assert.False(File.Exists(sShortcut))
        ' Exactly one control must exist for the clip, so the dropped file is not queued twice.
        Assert.Single(DownloadControls(), Function(c) c.ID = "droppedclip")
    End Sub

    <Fact>
    Public Sub History_IsSavedAsItWasLoaded()
        UI(Sub() CallPrivate(Main, "SaveHistory"))
        ' Only the first four lines, the seeded rows, are compared, because finished downloads
        ' from other tests also add to history.
        Assert.Equal(HistoryLines, File.ReadAllLines(AppPath & "history.data").Take(4).ToArray())
    End Sub

    <Fact>
    Public Sub HistoryView_FiltersByDateSearchAndMissingFile()
        ' Choosing a list entry by its Text raises the selection change that refills lvHistory.
        Dim ShowView = Sub(sView As String) UI(Sub() Main.lstView.SelectedItem = Main.lstView.Items.Cast(Of Normeto.Controls.ListItem)().First(Function(i) i.Text = sView))
        Dim asSeeded As String() = {"hist0000001", "hist0000002", "hist0000003"}

        ShowView("Today")
        ' Intersect keeps HistoryRows' order, so each expected array lists the seeded rows newest
        ' first.
        Assert.Equal({"hist0000001"}, HistoryRows().Intersect(asSeeded).ToArray())
        ShowView("Last 7 Days")
        Assert.Equal({"hist0000002", "hist0000001"}, HistoryRows().Intersect(asSeeded).ToArray())
        ShowView("All")
        Assert.Equal({"hist0000003", "hist0000002", "hist0000001"}, HistoryRows().Intersect(asSeeded).ToArray())
        ' Rows whose file is missing are grey.
        Assert.Equal({Color.Gray, Color.Gray, Color.WhiteSmoke}, UI(Function() asSeeded.Reverse().Select(Function(s) Main.lvHistory.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(1).Text = s).ForeColor).ToArray()))

        UI(Sub()
               ' The search ignores case, so "OLDER clip" matches only hist0000002; it runs on
               ' KeyUp, and any key will do.
               Main.txtSearch.Text = "OLDER clip"
               CallPrivate(Main, "txtSearch_KeyUp", Main.txtSearch, New KeyEventArgs(Keys.P))
           End Sub)
        ' Intersect is not used here because the search must leave no other rows at all.
        Assert.Equal({"hist0000002"}, HistoryRows().ToArray())
        UI(Sub()
               ' Backspace on an empty box clears the search before the missing-file filter is
               ' tested.
               Main.txtSearch.Text = ""
               CallPrivate(Main, "txtSearch_KeyUp", Main.txtSearch, New KeyEventArgs(Keys.Back))
           End Sub)

        ' Filter missing drops both adjacent rows without a file.
        UI(Sub() Main.cmdFilterMissing.PerformClick())
        ' Finally switches the filter back off even when the assertion fails, so later tests see
        ' every row.
        Try
            Assert.Equal({"hist0000001"}, HistoryRows().Intersect(asSeeded).ToArray())
        Finally
            UI(Sub() Main.cmdFilterMissing.PerformClick())
        End Try
    End Sub

    <Fact>
    Public Sub HistoryRow_PlaysItsFileInTheMediaPlayer()
        SelectRow("hist0000001")
        UI(Sub() CallPrivate(Main, "lvHistory_KeyUp", Main.lvHistory, New KeyEventArgs(Keys.Return)))
        ' The player's log line holds the full path of the row's file followed by /close.
        Assert.True(WaitFor(Function() File.Exists(Path.Combine(Root, "player.log")) AndAlso
                                File.ReadAllText(Path.Combine(Root, "player.log")).Contains("args " & Downloads & "today clip [hist0000001].mp4 /close"), 15))
    End Sub

    <Fact>
    Public Sub HistoryRow_CopiesAndReDownloadsItsURL()
        SelectRow("hist0000004")
        UI(Sub() CallPrivate(Main, "lvHistory_KeyUp", Main.lvHistory, New KeyEventArgs(Keys.Control Or Keys.C)))
        ' Trim removes any line break that Ctrl+C adds after the URL.
        Assert.Equal("https://v.redd.it/hist0000004", UI(Function() Clipboard.GetText()).Trim())

        UI(Sub() CallPrivate(Main, "ContextMenuItems_Redownload"))
        ' The file is looked for under the history title first and must not be there; the new
        ' download is named after what the downloader reports.
        Assert.False(File.Exists(Downloads & "again [hist0000004].mp4"))
        Assert.True(WaitFor(Function() HasEnded("hist0000004", ctlDownload.States.Finished)))
        Assert.Equal("https://v.redd.it/hist0000004", DownloadOf("hist0000004").URL)
        Assert.True(File.Exists(Downloads & "hist0000004 [hist0000004].mp4"))
    End Sub

    <Fact>
    Public Sub FinishedDownload_PlaysOncePerDoubleClick()
        UI(Sub() Main.AddControl(BuildControl(ParseURL("https://v.redd.it/doubleclick"))))
        Assert.True(WaitFor(Function() HasEnded("doubleclick", ctlDownload.States.Finished)))
        ' One double-click on the title raises DoubleClick, then MouseDoubleClick. The first play is
        ' waited for, so that two players can't clash on the stand-in's log.
        Dim oTitle As Object = GetType(ctlDownload).GetProperty("lblTitle", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(DownloadOf("doubleclick"))
        ' Each play writes a "play " line to player.log, and only the lines for this download are
        ' counted.
        Dim Plays = Function() File.ReadAllLines(Path.Combine(Root, "player.log")).Count(Function(s) s.StartsWith("play ") AndAlso s.Contains("doubleclick"))
        UI(Sub() CallPrivate(oTitle, "OnDoubleClick", EventArgs.Empty))
        Assert.True(WaitFor(Function() Plays() = 1, 15))
        UI(Sub() CallPrivate(oTitle, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0)))
        ' The pause gives a second play time to show up, and the count must still be 1 afterwards.
        Threading.Thread.Sleep(3000)
        Assert.Equal(1, Plays())
    End Sub

    <Fact>
    Public Sub Options_RefusesBadPathsAndSavesGoodOnes()
        UI(Sub()
               Using oForm As New frmOptions()
                   ' LoadData fills the fields from Common.goOptions.
                   CallPrivate(oForm, "LoadData")
                   Assert.Equal(Downloads, oForm.txtDownloadPath.Text)

                   ' A folder that does not exist is refused: the box turns DarkRed and the stored
                   ' option keeps its old value.
                   oForm.txtDownloadPath.Text = Path.Combine(Root, "nowhere")
                   Assert.False(oForm.Save())
                   Assert.Equal(Color.DarkRed, oForm.txtDownloadPath.BackColor)
                   Assert.Equal(Downloads, Common.goOptions.DownloadPath)

                   ' A path without a trailing separator is accepted and stored with one, as the
                   ' checks below show; watching the download folder itself is refused.
                   oForm.txtDownloadPath.Text = Downloads.TrimEnd(Path.DirectorySeparatorChar)
                   oForm.txtWatchPath.Text = Downloads
                   oForm.chkWatchDownloads.Checked = True
                   Assert.False(oForm.Save())

                   oForm.txtWatchPath.Text = Watch.TrimEnd(Path.DirectorySeparatorChar)
                   oForm.chkWatchDownloads.Checked = False
                   oForm.txtDownloadLimit.Text = "2"
                   Assert.True(oForm.Save())
                   Assert.Equal(Watch, Common.goOptions.WatchPath)
                   Assert.Equal(Downloads, Common.goOptions.DownloadPath)
                   Assert.Equal(2, Common.goOptions.DownloadLimit)
                   ' The limit is set back to 3 after the check so that later tests run with it.
                   Common.goOptions.DownloadLimit = 3
               End Using
           End Sub)
    End Sub

    <Fact>
    Public Sub YouTubeButton_OpensTheSiteWithXdgOpen()
        Dim sLog As String = Path.Combine(Root, "open.log")
        ' This shell script, named xdg-open, appends its first argument to open.log, and putting
        ' Root first on PATH makes it the one that runs.
        File.WriteAllText(Path.Combine(Root, "xdg-open"), $"#!/bin/sh{vbLf}echo ""$1"" >> '{sLog}'{vbLf}")
        Process.Start("chmod", $"+x '{Root}/xdg-open'").WaitForExit()
        Dim sPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", Root & ":" & sPath)
        Try
            ' Not waited for: where the site can't be opened, the handler shows Options.
            Main.BeginInvoke(Sub() CallPrivate(Main, "cmdYouTube_Click", Nothing, Nothing))
            Assert.True(WaitFor(Function() File.Exists(sLog), 10))
            Assert.Equal(Common.goOptions.YoutubeURL, File.ReadAllText(sLog).Trim())
        Finally
            ' PATH is restored even when the check fails.
            Environment.SetEnvironmentVariable("PATH", sPath)
        End Try
    End Sub

End Class
