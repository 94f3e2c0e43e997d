Imports Normeto.Controls

''' <summary>
''' The main window's jobs on a movie and a series catalog, through frmMain's own handlers.
''' </summary>
Public Class MainTests
    Implements IClassFixture(Of MoviesFixture)

    ''' <summary>
    ''' One fixture instance is created by xUnit for this class and handed to every test through the
    ''' constructor, so its folders and logs are shared across the tests here.
    ''' </summary>
    Private ReadOnly poFix As MoviesFixture

    Public Sub New(oFix As MoviesFixture)
        poFix = oFix
    End Sub

    ''' <summary>
    ''' Returns the integer that a scalar query yields, passing -1 as GetInt's default argument.
    ''' </summary>
    Private Function Rows(sSQL As String) As Integer
        Return goDatabase.GetInt(sSQL, -1)
    End Function

    <Fact>
    Public Sub MovieCatalog_CreateAndRescan_StoresTitleYear_DropsMissingFiles()
        ' Two names end in a parenthesised year and one has only a parenthesised word. The
        ' expected list below shows that the final "(year)" becomes Year, an inner "(Remake)"
        ' stays in the title, and a name with no year gets Year 0.
        Dim sFolder As String = poFix.Files("films", "Quiet Field (1979).mkv", "Long Road (Remake) (2001).mp4", "(Untitled).avi")
        Dim iID As Integer = NewCatalog("Films", sFolder, CatalogTypes.Movie)
        Assert.True(iID > 0)
        ' The stored uri is the folder with a directory separator appended, so a folder
        ' ".../films" is kept as ".../films/".
        Assert.Equal(sFolder & Path.DirectorySeparatorChar, goDatabase.GetString("SELECT uri FROM catalogs WHERE catalogid = " & iID))

        Using oMain As frmMain = OpenMain(iID)
            ' Titles are sorted so the comparison doesn't depend on goMovies' enumeration order;
            ' "(Untitled)" sorts ahead of the lettered titles.
            Dim aMovies = goMovies.Values.OrderBy(Function(m) m.Title).Select(Function(m) $"{m.Title}|{m.Year}").ToList
            Assert.Equal({"(Untitled)|0", "Long Road (Remake)|2001", "Quiet Field|1979"}, aMovies)
            Assert.Equal(3, Ctl(Of PKListView)(oMain, "lvMovies").Items.Count)

            File.Delete(Path.Combine(sFolder, "(Untitled).avi"))
            ' A right-button MouseUp on btnRescan rescans the folder. With one file deleted, both
            ' the movies table and goMovies shrink from three to two.
            Run(oMain, "btnRescan_MouseUp", Nothing, RightClick)
            Assert.Equal(2, Rows("SELECT count(*) FROM movies WHERE catalogid = " & iID))
            Assert.Equal(2, goMovies.Count)

            ' With the folder offline the rescan ends in the error dialog and deletes no row.
            Directory.Move(sFolder, sFolder & "-offline")
            ' OnDialog's callback receives the frmErrorDialog that the offline rescan raises, so
            ' the test goes on past it; the count after it shows both rows survive.
            Using OnDialog(Of Normeto.frmErrorDialog)(Sub(d) d.Tag = Nothing)
                Run(oMain, "btnRescan_MouseUp", Nothing, RightClick)
            End Using
            Assert.Equal(2, Rows("SELECT count(*) FROM movies WHERE catalogid = " & iID))
        End Using
    End Sub

    <Fact>
    Public Sub CatalogChooser_ListsCatalogs_DoubleClickPicksOne()
        Dim iID As Integer = NewCatalog("Chosen", poFix.Files("chosen", "C (2000).mkv"), CatalogTypes.Movie)
        Using oChooser As New frmCatalogs
            oChooser.Show()
            Dim lvCatalogs = Ctl(Of ListView)(oChooser, "lvCatalogs")
            lvCatalogs.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Chosen").Selected = True
            ' The "Chosen" row is selected before the double-click, and the handler then exposes
            ' that catalog's id through CatalogID.
            Run(oChooser, "lvCatalogs_MouseDoubleClick", lvCatalogs, New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0))
            Assert.Equal(iID, oChooser.CatalogID)
        End Using
    End Sub

    <Fact>
    Public Sub CatalogMenu_EditRescansTheNewFolder_DeleteRemovesTheCatalog()
        Dim iID As Integer = NewCatalog("Edit Me", poFix.Files("editme", "E (2005).mkv"), CatalogTypes.Movie)
        Dim sNewFolder As String = poFix.Files("edited", "F (2006).mkv", "G (2007).mkv")
        Using oMain As frmMain = OpenMain(iID)
            ' The callback fills frmCatalog's name and folder boxes and presses OK while the
            ' "EditCatalog" menu action waits on it. The assertions below show that the label
            ' changes and goMovies then holds only F and G, because the old folder's E is dropped.
            Using OnDialog(Of frmCatalog)(Sub(d)
                                              Ctl(Of System.Windows.Forms.TextBox)(d, "txtName").Text = "Edited"
                                              Ctl(Of System.Windows.Forms.TextBox)(d, "txtURI").Text = sNewFolder
                                              Run(d, "cmdOK_Click", Nothing, EventArgs.Empty)
                                          End Sub)
                Run(oMain, "CatalogMenu_Click", New ToolStripMenuItem With {.Tag = "EditCatalog"}, EventArgs.Empty)
            End Using
            Assert.Equal("Edited", goDatabase.GetString("SELECT label FROM catalogs WHERE catalogid = " & iID))
            Assert.Equal({"F", "G"}, goMovies.Values.Select(Function(m) m.Title).OrderBy(Function(t) t).ToArray)

            ' "Are you sure?" is answered Yes.
            Using oTimer As New System.Windows.Forms.Timer With {.Interval = 100}
                ' The delete confirmation is modal, but a WinForms timer still ticks inside its
                ' message loop. Every 100 ms it sets DialogResult Yes on any open form whose type
                ' is named MessageBoxForm, which closes it as a Yes answer.
                AddHandler oTimer.Tick, Sub()
                                            For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList
                                                oBox.DialogResult = DialogResult.Yes
                                            Next
                                        End Sub
                oTimer.Start()
                Run(oMain, "CatalogMenu_Click", New ToolStripMenuItem With {.Tag = "DeleteCatalog"}, EventArgs.Empty)
            End Using
            ' Deleting removes the catalog row and its movie rows, and resets goOptions.Catalog.ID
            ' to 0.
            Assert.Equal(0, Rows("SELECT count(*) FROM catalogs WHERE catalogid = " & iID))
            Assert.Equal(0, Rows("SELECT count(*) FROM movies WHERE catalogid = " & iID))
            Assert.Equal(0, goOptions.Catalog.ID)
        End Using
    End Sub

    <Fact>
    Public Sub CatalogMenu_LockAsksOnOpen_ChangeAndUnlockNeedTheCurrentPassword()
        Dim iID As Integer = NewCatalog("Locked", poFix.Files("locked", "L (2001).mkv"), CatalogTypes.Movie)
        Dim oAnswers As New Queue(Of String)
        Using oMain As frmMain = OpenMain(iID, False), oTimer As New System.Windows.Forms.Timer With {.Interval = 100}
            ' Each password prompt (a plain InputBox form) is answered with the next queued text.
            AddHandler oTimer.Tick, Sub()
                                        ' Open prompts are recognised as forms of exactly the base
                                        ' Form type that have no result yet. Each one gets the
                                        ' next queued answer in its first TextBox and is closed
                                        ' with OK, so a prompt nobody queued for makes Dequeue
                                        ' throw on the empty queue.
                                        For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType() Is GetType(Form) AndAlso f.DialogResult = DialogResult.None).ToList
                                            oBox.Controls.OfType(Of System.Windows.Forms.TextBox).First().Text = oAnswers.Dequeue()
                                            oBox.DialogResult = DialogResult.OK
                                        Next
                                    End Sub
            oTimer.Start()
            ' Choose queues one answer for each prompt the menu action is expected to raise, then
            ' triggers it. The final Assert.Empty proves every queued answer was consumed.
            Dim Choose As Action(Of String, String()) = Sub(sTag, aTyped)
                                                            Array.ForEach(aTyped, AddressOf oAnswers.Enqueue)
                                                            Run(oMain, "CatalogMenu_Click", New ToolStripMenuItem With {.Tag = sTag}, EventArgs.Empty)
                                                        End Sub
            Dim Password As Func(Of String) = Function() goDatabase.GetString("SELECT password FROM catalogs WHERE catalogid = " & iID)

            ' Locking asks once for the new password, and the password column then reads "pw".
            Choose("LockCatalog", {"pw"})
            Assert.Equal("pw", Password())
            oAnswers.Enqueue("wrong")
            ' Loading a locked catalog prompts for its password. "wrong" leaves
            ' goOptions.Catalog.ID at 0, and the correct "pw" loads the catalog.
            Run(oMain, "LoadCatalog", iID)
            Assert.Equal(0, goOptions.Catalog.ID)
            oAnswers.Enqueue("pw")
            Run(oMain, "LoadCatalog", iID)
            Assert.Equal(iID, goOptions.Catalog.ID)

            ' Changing asks for the current password first. A wrong answer stops after that single
            ' prompt and leaves "pw"; a right one leads to a second prompt for the new value.
            Choose("ChangePassword", {"wrong"})
            Assert.Equal("pw", Password())
            Choose("ChangePassword", {"pw", "new"})
            Assert.Equal("new", Password())
            ' Cancel at the new password (InputBox gives "") keeps the catalog locked as it was.
            Choose("ChangePassword", {"new", ""})
            Assert.Equal("new", Password())
            ' Unlocking with the old "pw" changes nothing. Only the current "new" empties the
            ' column.
            Choose("UnlockCatalog", {"pw"})
            Assert.Equal("new", Password())
            Choose("UnlockCatalog", {"new"})
            Assert.Equal("", Password())
            Assert.Empty(oAnswers)
        End Using
    End Sub

    <Fact>
    Public Sub SeriesCatalog_Rescan_BuildsSeasonsEpisodesAndExtras()
        ' Files are grouped by folder, one folder per series. The Extras subfolder holds extras
        ' rather than episodes, and a loose clip in "Other" still yields a series named after its
        ' folder.
        Dim sFolder As String = poFix.Files("shows", "Show A/Show A - S01E01 - Pilot.mkv", "Show A/Show A - S01E02 - Second.mkv",
                                            "Show A/Show A - S02E01 - Return.mp4", "Show A/Extras/Show A - Making Of.mkv", "Other/clip.avi")
        Dim iID As Integer = NewCatalog("Shows", sFolder, CatalogTypes.Series)
        Using oMain As frmMain = OpenMain(iID)
            Assert.Equal({"Other", "Show A"}, goSeries.Values.Select(Function(s) s.Title).OrderBy(Function(s) s).ToArray)
            Dim oShow As Series = goSeries.Values.First(Function(s) s.Title = "Show A")
            ' Names follow "Series - SxxEyy - Title". Season and Episode concatenated reproduce
            ' the SxxEyy code, and the title is the part after the second " - ".
            Assert.Equal({"S01E01 Pilot", "S01E02 Second", "S02E01 Return"}, oShow.Episodes.Values.Select(Function(e) e.Season & e.Episode & " " & e.Title).ToArray)
            ' Episodes tagged S01 and S02 give two seasons rows for the series.
            Assert.Equal(2, Rows($"SELECT count(*) FROM seasons WHERE seriesid = {oShow.ID}"))
            ' The first series is opened, which reads its extras.
            Run(oMain, "LoadExtras", oShow.sID)
            Assert.Equal("Making Of", oShow.Extras.Values.Single().Title)
            ' Added holds the scan time, so every freshly scanned episode is newer than a day ago.
            Assert.True(oShow.Episodes.Values.All(Function(e) e.Added > Date.Now.AddDays(-1)))
        End Using
    End Sub

    <Fact>
    Public Sub ToggleWatched_MarksAndClears_ResetClearsAll()
        Dim sFolder As String = poFix.Files("toggle", "One (2000).mkv", "Two (2001).mkv")
        Dim iID As Integer = NewCatalog("Toggle", sFolder, CatalogTypes.Movie)
        Using oMain As frmMain = OpenMain(iID)
            Dim lvMovies = Ctl(Of PKListView)(oMain, "lvMovies")
            Ctl(Of CheckBox)(oMain, "chkShowWatched").Checked = True
            lvMovies.Items(0).Selected = True
            Dim sID As String = lvMovies.Items(0).Name
            ' goWatched is emptied so that the single entry asserted below can only come from this
            ' toggle.
            goWatched.Clear()
            Run(oMain, "btnMarkWatched_MouseUp", Nothing, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
            Assert.Equal(1, Rows("SELECT watched FROM movies WHERE movieid = " & sID))
            ' The entry joins the flag 1, today's date as MM/dd/yyyy and the movie's URI with "|".
            Assert.Equal($"1|{Date.Today:MM/dd/yyyy}|{goMovies(sID).URI}", goWatched.Single())

            lvMovies.Items(0).Selected = True
            ' A second left click on the same movie clears it back to 0, so the left button
            ' toggles a single item.
            Run(oMain, "btnMarkWatched_MouseUp", Nothing, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
            Assert.Equal(0, Rows("SELECT watched FROM movies WHERE movieid = " & sID))

            goDatabase.Execute("UPDATE movies SET watched = 1 WHERE catalogid = " & iID)
            ' A right click after every row was set watched clears all movies of the catalog, both
            ' in the table and in goMovies.
            Run(oMain, "btnMarkWatched_MouseUp", Nothing, RightClick)
            Assert.Equal(0, Rows("SELECT sum(watched) FROM movies WHERE catalogid = " & iID))
            Assert.True(goMovies.Values.All(Function(m) Not m.Watched))
        End Using
    End Sub

    <Fact>
    Public Sub ToggleWatched_EpisodeAndExtra_ReachTheirRows()
        Dim sFolder As String = poFix.Files("toggleshow", "S/S - S01E01 - A.mkv", "S/Extras/S - Trailer.mkv")
        Dim iID As Integer = NewCatalog("ToggleShow", sFolder, CatalogTypes.Series)
        Using oMain As frmMain = OpenMain(iID)
            Ctl(Of PKListView)(oMain, "lvEpisodes").Items(0).Selected = True
            ' Marking the only episode sets its row and also the Watched flag of the series
            ' selected in goOptions.sSeriesID.
            Run(oMain, "lvEpisodesContextMenuItems_MarkAsWatched")
            Assert.Equal(1, Rows("SELECT sum(e.watched) FROM episodes e JOIN seasons USING (seasonid) JOIN series s USING (seriesid) WHERE s.catalogid = " & iID))
            Assert.True(goSeries(goOptions.sSeriesID).Watched)

            ' After btnExtras switches to the extras list, the same button marks the selected
            ' extra with a left click and clears it with a right click.
            Run(oMain, "btnExtras_Click", Nothing, EventArgs.Empty)
            Ctl(Of PKListView)(oMain, "lvExtras").Items(0).Selected = True
            Run(oMain, "btnMarkWatched_MouseUp", Nothing, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
            Assert.Equal(1, Rows("SELECT watched FROM seriesextras WHERE catalogid = " & iID))
            Run(oMain, "btnMarkWatched_MouseUp", Nothing, RightClick)
            Assert.Equal(0, Rows("SELECT watched FROM seriesextras WHERE catalogid = " & iID))
        End Using
    End Sub

    <Fact>
    Public Sub PlayEpisode_QueuesNextUnwatched_PlayerExitMarksWatched()
        Dim sFolder As String = poFix.Files("play", "P/P - S01E01 - A.mkv", "P/P - S01E02 - B.mkv", "P/P - S01E03 - C.mkv", "P/P - S01E04 - D.mkv")
        Dim iID As Integer = NewCatalog("Play", sFolder, CatalogTypes.Series)
        ' QueueMax 2 caps the playlist at two files, and MarkAsWatchedDuration 0 lets any playing
        ' time count. The old log is deleted so that its appearance shows the player has started.
        goOptions.QueueMax = 2
        goOptions.MarkAsWatched = True
        goOptions.MarkAsWatchedDuration = 0
        File.Delete(poFix.PlayerLog)
        Using oMain As frmMain = OpenMain(iID)
            Dim lvEpisodes = Ctl(Of PKListView)(oMain, "lvEpisodes")
            ' Episode two is marked watched only in memory, so starting E01 queues E03 as the next
            ' unwatched episode; QueueMax stops the queue there and E04 is left out.
            goSeries(goOptions.sSeriesID).Episodes(lvEpisodes.Items(1).Name).Watched = True
            Ctl(Of CheckBox)(oMain, "chkSeriesAutoPlay").Checked = True
            lvEpisodes.SelectedItems.Clear()
            lvEpisodes.Items(0).Selected = True
            Dim sPlaying As String = lvEpisodes.Items(0).Name
            ' Enter on the selected episode starts playback and colours that row with
            ' PlayingColor.
            Run(oMain, "lvEpisodes_KeyUp", Nothing, New KeyEventArgs(Keys.Enter))
            Assert.Equal(goOptions.PlayingColor, lvEpisodes.Items(0).ForeColor)
            Assert.True(WaitFor(Function() File.Exists(poFix.PlayerLog)))
            ' tmrMPC_Tick is called directly instead of waiting for the form's timer.
            Run(oMain, "tmrMPC_Tick", Nothing, EventArgs.Empty)
            ' The player stand-in plays each queued file for a second, then exits.
            Assert.True(WaitFor(Function() File.Exists(poFix.PlayerLog) AndAlso File.ReadAllLines(poFix.PlayerLog).Count(Function(l) l.StartsWith("play")) = 2))
            Dim aPlayed = File.ReadAllLines(poFix.PlayerLog).Where(Function(l) l.StartsWith("play")).Select(Function(l) Path.GetFileName(l)).ToArray
            Assert.Equal({"P - S01E01 - A.mkv", "P - S01E03 - C.mkv"}, aPlayed)
            ' The pause lets both queued files play out and the player exit, so the next tick can
            ' mark E01 watched.
            Threading.Thread.Sleep(1500)
            Run(oMain, "tmrMPC_Tick", Nothing, EventArgs.Empty)
            Assert.Equal(1, Rows("SELECT watched FROM episodes WHERE episodeid = " & sPlaying))
        End Using
        ' goOptions is global, so MarkAsWatched is switched back off for the tests that follow.
        goOptions.MarkAsWatched = False
    End Sub

    <Fact>
    Public Sub SearchOnWeb_OpensTheFilledTemplate()
        Dim sBin As String = Path.Combine(poFix.Root, "bin")
        Directory.CreateDirectory(sBin)
        Dim sLog As String = Path.Combine(poFix.Root, "open.log")
        ' A shell script named xdg-open, made executable and put first on PATH, appends its first
        ' argument to open.log. The address the program opens can then be read back from that
        ' file.
        File.WriteAllText(Path.Combine(sBin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> " & sLog & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(sBin, "xdg-open")).WaitForExit()
        Dim sPath As String = Environment.GetEnvironmentVariable("PATH")
        ' PATH entries are joined with ":" as on Unix, and the old value is restored in Finally
        ' even if an assertion fails.
        Environment.SetEnvironmentVariable("PATH", sBin & ":" & sPath)
        Try
            Using oMain As New frmMain
                ' The search template gets title and year joined with "+", with the title's space
                ' also turned into "+": "Paper Moons" and "1982" become "q=Paper+Moons+1982".
                Run(oMain, "ContextMenuItems_SearchForMovie", "Paper Moons", "1982")
                Assert.True(WaitFor(Function() File.Exists(sLog)))
                Assert.Equal("https://search.example/?q=Paper+Moons+1982", File.ReadAllText(sLog).Trim)
            End Using
        Finally
            Environment.SetEnvironmentVariable("PATH", sPath)
        End Try
    End Sub

    <Fact>
    Public Sub OtherCatalog_ListsClipsByDate_CopiesAndOpensFullURI()
        Dim sFolder As String = poFix.Files("other", "b.mkv", "a.mp4")
        ' a.mp4 is backdated three days so that date order and name order disagree.
        File.SetLastWriteTime(Path.Combine(sFolder, "a.mp4"), Date.Now.AddDays(-3))
        Dim iID As Integer = NewCatalog("Clips", sFolder, CatalogTypes.Other)
        Using oMain As frmMain = OpenMain(iID, False)
            Dim lvOther = Ctl(Of ListView)(oMain, "lvOther")
            ' By default the clips are listed by name without extension. Checking
            ' chkOtherOrderByDate reorders them with the newest first, so b comes before a.
            Assert.Equal({"a", "b"}, lvOther.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray)
            Ctl(Of CheckBox)(oMain, "chkOtherOrderByDate").Checked = True
            Assert.Equal({"b", "a"}, lvOther.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray)
            lvOther.Items(1).Selected = True
            ' The menu item tagged 5 copies the selected clip's full path to the clipboard. The
            ' item tagged 1 writes "/select," plus that path to the log named by ExplorerLog.
            Run(oMain, "lvOtherContextMenu_Click", New ToolStripMenuItem With {.Tag = 5}, EventArgs.Empty)
            Assert.Equal(Path.Combine(sFolder, "a.mp4"), Clipboard.GetText())
            Dim sLog As String = poFix.ExplorerLog()
            Run(oMain, "lvOtherContextMenu_Click", New ToolStripMenuItem With {.Tag = 1}, EventArgs.Empty)
            Assert.True(WaitFor(Function() File.Exists(sLog)))
            Assert.Equal("/select," & Path.Combine(sFolder, "a.mp4"), File.ReadAllText(sLog).Trim)
        End Using
        ' OtherOrderByDate is saved in the global goOptions when the box is checked, so it is
        ' reset here for later tests.
        goOptions.OtherOrderByDate = False
    End Sub

End Class
