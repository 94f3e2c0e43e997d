Imports System.Reflection
Imports Normeto
Imports Normeto.Audio
Imports Normeto.Database
Imports Normeto.MP3Player

' The program keeps its state in shared globals, one main window and one database: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The MP3 Player's jobs through its own windows, against the SQL Server stand-in and PostgreSQL (stubs/SqlServer,
''' started by .ci/run) with the part's schema, over a folder of made-up tagged files.
''' </summary>
Public Class MP3PlayerTests

	''' <summary>
	''' The root is found by climbing from the test's bin folder; the schema script and the SQL file
	''' are located from it.
	''' </summary>
	Private Shared ReadOnly psRoot As String = FindRoot()
	Private Shared ReadOnly psMusic As String = Path.Combine(Path.GetTempPath, $"mp3player-{Guid.NewGuid()}")
	''' <summary>
	''' This one connection is both saved into the settings and used to open the shared database
	''' object.
	''' </summary>
	Private Shared ReadOnly poSQL As New ConnectionProperties With {.Server = "127.0.0.1", .Database = "NormetoMP3Player", .WinAuth = False, .User = "normeto", .Password = "normeto"}

	''' <summary>
	''' The order matters: the settings file is chosen first, then the schema is loaded and the
	''' tracks are made, and only then are the options saved and the globals built on them. The four
	''' tracks span three artists, three albums and the single genre Rock, and c1.flac sits in Sub
	''' for the exclusion test.
	''' </summary>
	Shared Sub New()
		Registry.ConfigFile = Common.goOptions.AppPath & $"mp3player-{Guid.NewGuid()}.settings"
		' The Shell helper waits for the script to exit, so the tables exist before the first test
		' truncates them.
		Shell("sh", $"""{psRoot}/stubs/SqlServer/load-schema.sh"" NormetoMP3Player ""{psRoot}/002_NormetoMP3Player/src/Database/NormetoMP3Player.sql""")
		Directory.CreateDirectory(Path.Combine(psMusic, "Sub"))
		MakeTrack("a1.mp3", "Alpha", "First", "One", 1)
		MakeTrack("a2.mp3", "Alpha", "First", "Two", 2)
		MakeTrack("b1.mp3", "Beta", "Second", "Three", 1)
		MakeTrack(Path.Combine("Sub", "c1.flac"), "Gamma", "Third", "Four", 3)
		' Options.Load reads the connection back from the settings, so it is saved there first.
		Common.goOptions.SQL = poSQL
		Common.goOptions.Save()
		Common.goDatabase = New SQLServer(poSQL)
		Common.goPlayer = New Player(Nothing)
	End Sub

	''' <summary>
	''' Each test starts on an empty database with one catalog "Test" loaded in the main window.
	''' </summary>
	Public Sub New()
		' Playback left over from an earlier test is stopped before the tables it reads from are
		' emptied.
		If Main.Visible Then Main.ControlButtonsClick(ToolbuttonIndexes.Stop)
		' RESTART IDENTITY resets the ID sequences, so the "Test" catalog made below is always ID
		' 1, which the import test's "CatalogID = 1" relies on.
		Assert.True(Common.goDatabase.Execute("TRUNCATE catalogs, playlists, playlisttracks_map, artists, albums, genres, tracks, history RESTART IDENTITY"))
		' These options are globals that a test may have changed, so they are reset each time.
		Common.goOptions.Extensions = "mp3,flac"
		Common.goOptions.ShuffleMode = False
		Common.goOptions.RepeatMode = False
		Common.goOptions.ExcludedFolders.Clear()
		' Main is a default instance that lives across tests. The first test creates the catalog
		' row directly and shows the window; later ones go through the window's own CreateCatalog,
		' which returns the new ID.
		If Not Main.Visible Then
			Common.goOptions.CatalogID = CreateCatalogRow("Test")
			Main.Show()
		Else
			Assert.True(CInt(Run(Main, "CreateCatalog", "Test", 0, True)) > 0)
		End If
		Assert.Equal("Test", Common.goOptions.CatalogName)
	End Sub

#Region "Helpers"
	Private Shared Function FindRoot() As String
		Dim sDir As String = AppDomain.CurrentDomain.BaseDirectory
		' BaseDirectory ends with a separator and GetDirectoryName of "a/b/" is "a/b", so the
		' slash is trimmed first. For example, "/r/tests/x/bin/" is trimmed and gives "/r/tests/x"
		' on the first step.
		Do Until File.Exists(Path.Combine(sDir, "Directory.Build.props"))
			sDir = Path.GetDirectoryName(sDir.TrimEnd("/"c))
		Loop
		Return sDir
	End Function

	Private Shared Sub Shell(sFile As String, sArgs As String)
		' The file is started directly, not through a shell, and the wait has no timeout.
		Using oProcess As Process = Process.Start(New ProcessStartInfo(sFile, sArgs) With {.UseShellExecute = False})
			oProcess.WaitForExit()
		End Using
	End Sub

	Private Shared Sub MakeTrack(sName As String, sArtist As String, sAlbum As String, sTitle As String, iTrack As Integer)
		' lavfi's sine source makes a 1-second 440 Hz tone, -y overwrites any earlier file, and
		' the output format follows the extension. The tag values are not quoted, so each must be
		' one word, as all the callers' values are.
		Shell("ffmpeg", $"-v quiet -y -f lavfi -i sine=frequency=440:duration=1 -metadata artist={sArtist} -metadata album={sAlbum} " &
			  $"-metadata title={sTitle} -metadata track={iTrack} -metadata genre=Rock ""{Path.Combine(psMusic, sName)}""")
	End Sub

	Private Shared Function CreateCatalogRow(sLabel As String) As Integer
		Common.goDatabase.Parameters.Add("@Label", sLabel)
		' The label goes in as the @Label parameter of spSaveCatalog, and the returned integer is
		' used as the catalog ID.
		Return Common.goDatabase.GetInt("spSaveCatalog", 0)
	End Function

	Private Shared ReadOnly Property Main As frmMain
		Get
			' The My.Forms default instance is created on first read and recreated if it was
			' disposed, so every test works on the same window while it is open.
			Return Global.Normeto.MP3Player.My.MyProject.Forms.frmMain
		End Get
	End Property

	''' <summary>Calls a handler or method of a window as its event would.</summary>
	Private Shared Function Run(o As Object, sName As String, ParamArray aArgs() As Object) As Object
		' The method is matched by name and argument count, so overloads such as the one- and
		' two-argument LoadPlayList are told apart. Optional parameters count too, and First
		' throws if nothing matches.
		Dim oMethod As MethodInfo = o.GetType.GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).
			First(Function(m) m.Name = sName AndAlso m.GetParameters.Length = aArgs.Length)
		Return oMethod.Invoke(o, aArgs)
	End Function

	Private Shared Function Field(Of T)(o As Object, sName As String) As T
		' Public fields are searched too, unlike in the lameframe tests' helper.
		Return CType(o.GetType.GetField(sName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(o), T)
	End Function

	''' <summary>Acts on the next dialog of type T once it shows (modal dialogs block their opener).</summary>
	Private Shared Sub OnDialog(Of T As Form)(oAct As Action(Of T))
		Dim oTimer As New Timer With {.Interval = 50}
		Dim iTicks As Integer = 0
		AddHandler oTimer.Tick, Sub()
									iTicks += 1
									Dim oForm As T = Application.OpenForms.OfType(Of T).FirstOrDefault
									' The timer gives up after 200 ticks of 50 ms, about 10
									' seconds, so a dialog that never shows does not leave a live
									' timer to act on a later test's dialog.
									If iTicks > 200 Then oTimer.Stop()
									If oForm Is Nothing OrElse Not oForm.Visible Then Return
									oTimer.Stop()
									Try
										oAct(oForm)
									Finally
										' The form is closed only if the action left it open;
										' closing a disposed form would throw.
										If Not oForm.IsDisposed AndAlso oForm.Visible Then oForm.Close()
									End Try
								End Sub
		oTimer.Start()
	End Sub

	''' <summary>Answers the next InputBoxes (under Mono a plain Form with one TextBox) in turn, with OK.</summary>
	Private Shared Sub AnswerInputBoxes(ParamArray asAnswers() As String)
		Dim oAnswers As New Queue(Of String)(asAnswers)
		Dim oLast As Form = Nothing
		Dim oTimer As New Timer With {.Interval = 50}
		Dim iTicks As Integer = 0
		AddHandler oTimer.Tick, Sub()
									iTicks += 1
									If iTicks > 200 Then oTimer.Stop()
									' Mono's InputBox is a plain Form, so the exact type test
									' skips subclasses such as frmMain. oLast skips the box just
									' answered while it is still closing, so the next answer goes
									' to the next box.
									Dim oForm As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType Is GetType(Form) AndAlso f.Visible AndAlso f IsNot oLast)
									If oForm Is Nothing Then Return
									oLast = oForm
									oForm.Controls.OfType(Of TextBox).First.Text = oAnswers.Dequeue
									' The timer stops before the OK click, because the click
									' returns control to code that may open another box. With no
									' answers left, a further Dequeue would throw.
									If oAnswers.Count = 0 Then oTimer.Stop()
									oForm.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
								End Sub
		oTimer.Start()
	End Sub

	Private Shared Function Scalar(sSQL As String) As Integer
		' The SQL is run as raw text; values are written into it literally, so a quoted value must
		' not contain a single quote.
		Return Common.goDatabase.GetInt(sSQL, -1)
	End Function

	Private Shared Sub Import()
		' The private SearchForTracks imports the folder and its subfolders into the current
		' catalog.
		Run(Main, "SearchForTracks", psMusic)
	End Sub

	Private Shared Sub SelectTrack(sTitle As String)
		Main.lvTracks.SelectedItems.Clear()
		Main.lvTracks.Items.Cast(Of ListViewItem).First(Function(i) i.Text = sTitle).Selected = True
		' After the selection is set, the click handler is run as a real click would, so the
		' window reacts to the new selection.
		Run(Main, "lvTracks_MouseClick", Main.lvTracks, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
	End Sub

	Private Shared Function Titles(oList As ListView) As String
		Return String.Join(",", oList.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
	End Function

	''' <summary>Makes a playlist through frmAdd2Playlist and adds the selected tracks, as the toolbar button does.</summary>
	Private Shared Function AddSelectedToNewPlaylist(sName As String) As Integer
		' This is armed before the toolbar click because that click opens frmAdd2Playlist modally.
		' Navigate makes the main window open the new playlist afterwards.
		OnDialog(Of frmAdd2Playlist)(Sub(f)
										 f.optPlaylistNew.Checked = True
										 f.txtPlaylist.Text = sName
										 f.chkNavigate.Checked = True
										 Run(f, "cmdOK_Click", f.cmdOK, EventArgs.Empty)
									 End Sub)
		Run(Main, "btnAddToPlaylist_Click", Main.btnAddToPlaylist, EventArgs.Empty)
		Return Scalar($"SELECT PlaylistID FROM Playlists WHERE Label = '{sName}'")
	End Function
#End Region

	<Fact>
	Public Sub Start_WithSettingsForTheStandIn_ReachesTheMainWindowAndCatalogPicker()
		' The program's own startup, on its settings file pointing at the stand-in, past the first-run setup.
		Dim oApp As Object = Global.Normeto.MP3Player.My.MyProject.Application
		' The startup is pointed at the settings file named after the assembly, and the options
		' are saved there with RunOnce set, so no first-run setup opens.
		Registry.ConfigFile = Common.goOptions.AppPath & Global.Normeto.MP3Player.My.MyProject.Application.Info.AssemblyName & ".settings"
		Common.goOptions.Save()
		Registry.SetKeyB("RunOnce", True, "", BaseKeys.Application)
		' The test host cannot start the application log; the player must be made without it.
		Registry.SetKeyB("ApplicationLog", False, "", BaseKeys.Application)
		' The settings are flushed to disk before startup reads them.
		Registry.Flush()
		' goPlayer is cleared so that the NotNull check proves startup created a new one.
		Common.goPlayer = Nothing
		Dim oStartup As New ApplicationServices.StartupEventArgs(New ObjectModel.ReadOnlyCollection(Of String)(New List(Of String)))
		' With two arguments, Run picks the two-parameter Main, the startup handler, rather than
		' an entry point without parameters.
		Run(oApp, "Main", oApp, oStartup)
		Assert.False(oStartup.Cancel)
		Assert.NotNull(Common.goPlayer)

		' The main window then opens on the catalog picker.
		Common.goOptions.CatalogID = 0
		Common.goOptions.AlwaysChooseCatalog = True
		Dim sListed As String = ""
		OnDialog(Of frmCatalogs)(Sub(f)
									 sListed = Titles(f.lvCatalogs)
									 f.lvCatalogs.Items(0).Selected = True
									 Run(f, "cmdOK_Click", Nothing, EventArgs.Empty)
								 End Sub)
		Using oMain As New frmMain
			oMain.Show()
			Assert.Equal("Test", sListed)
			Assert.Equal("Test", Common.goOptions.CatalogName)
			Assert.Equal("Playlists", oMain.lstPlaygroups.Text)
			oMain.Close()
		End Using
		' The option is global and outlives this test, so it is switched back off.
		Common.goOptions.AlwaysChooseCatalog = False
	End Sub

	<Fact>
	Public Sub CatalogMenu_EditsAndDeletesTheCatalog()
		CreateCatalogRow("Other")
		' The catalog menu handler goes by the item's Tag, so a bare item carrying that Tag drives
		' it without the real menu.
		Dim oEdit As New ToolStripMenuItem With {.Tag = "EditCatalog"}
		OnDialog(Of frmCatalog)(Sub(f)
									f.txtName.Text = "Renamed"
									Run(f, "cmdOK_Click", f.cmdOK, EventArgs.Empty)
								End Sub)
		Run(Main, "CatalogMenu_Click", oEdit, EventArgs.Empty)
		Assert.Equal(1, Scalar("SELECT COUNT(*) FROM Catalogs WHERE Label = 'Renamed'"))
		' The window title begins with the current catalog's name.
		Assert.StartsWith("Renamed", Main.Text)

		' Delete removes the row and opens the picker on the catalogs left, where the Delete key
		' removes Spare from the database and the list.
		CreateCatalogRow("Spare")
		Dim sListed As String = ""
		OnDialog(Of frmCatalogs)(Sub(f)
									 f.lvCatalogs.Items.Cast(Of ListViewItem).ToList.ForEach(Sub(i) i.Selected = (i.Text = "Spare"))
									 Run(f, "lvCatalogs_KeyUp", f.lvCatalogs, New KeyEventArgs(Keys.Delete))
									 sListed = Titles(f.lvCatalogs)
									 f.lvCatalogs.Items(0).Selected = True
									 Run(f, "cmdOK_Click", Nothing, EventArgs.Empty)
								 End Sub)
		' Deleting the current "Renamed" catalog leaves "Other" and "Spare". The Delete key in the
		' picker removes "Spare", so only "Other" is listed and chosen as the new current catalog.
		Run(Main, "CatalogMenu_Click", New ToolStripMenuItem With {.Tag = "DeleteCatalog"}, EventArgs.Empty)
		Assert.Equal("Other", sListed)
		Assert.Equal(0, Scalar("SELECT COUNT(*) FROM Catalogs WHERE Label IN ('Renamed', 'Spare')"))
		Assert.Equal("Other", Common.goOptions.CatalogName)
	End Sub

	<Fact>
	Public Sub CatalogMenu_LocksChangesPasswordAndUnlocks()
		AnswerInputBoxes("secret")
		Run(Main, "CatalogMenu_Click", New ToolStripMenuItem With {.Tag = "LockCatalog"}, EventArgs.Empty)
		Assert.Equal(1, Scalar("SELECT COUNT(*) FROM Catalogs WHERE Password = 'secret'"))
		' Changing the password asks first for the current one and then for the new one.
		AnswerInputBoxes("secret", "new")
		Run(Main, "CatalogMenu_Click", New ToolStripMenuItem With {.Tag = "ChangePassword"}, EventArgs.Empty)
		Assert.Equal(1, Scalar("SELECT COUNT(*) FROM Catalogs WHERE Password = 'new'"))
		' Cancel at the new password (InputBox gives "") keeps the catalog locked as it was.
		AnswerInputBoxes("new", "")
		Run(Main, "CatalogMenu_Click", New ToolStripMenuItem With {.Tag = "ChangePassword"}, EventArgs.Empty)
		Assert.Equal(1, Scalar("SELECT COUNT(*) FROM Catalogs WHERE Password = 'new'"))
		' A wrong current password leaves the catalog locked.
		AnswerInputBoxes("wrong")
		Run(Main, "CatalogMenu_Click", New ToolStripMenuItem With {.Tag = "UnlockCatalog"}, EventArgs.Empty)
		Assert.Equal(1, Scalar("SELECT COUNT(*) FROM Catalogs WHERE Password = 'new'"))
		AnswerInputBoxes("new")
		Run(Main, "CatalogMenu_Click", New ToolStripMenuItem With {.Tag = "UnlockCatalog"}, EventArgs.Empty)
		' After the right password, no catalog keeps a non-empty password.
		Assert.Equal(0, Scalar("SELECT COUNT(*) FROM Catalogs WHERE Password <> ''"))
	End Sub

	<Fact>
	Public Sub Import_FillsCatalog_AndTheArtistsGroupListsThem()
		Import()
		' The count is 4 because the extensions include flac and the import goes into subfolders,
		' so c1.flac in Sub is counted too.
		Assert.Equal(4, Scalar("SELECT COUNT(*) FROM Tracks WHERE CatalogID = 1"))
		Assert.Equal(3, Scalar("SELECT COUNT(*) FROM Artists"))
		Assert.Equal(3, Scalar("SELECT COUNT(*) FROM Albums"))
		Assert.Equal(1, Scalar("SELECT COUNT(*) FROM Genres"))
		' The list runs by artist, album and track number: Alpha's First 1 and 2, then Beta, then
		' Gamma.
		Assert.Equal("One,Two,Three,Four", Titles(Main.lvTracks))
		' A second import of the same folder adds nothing.
		Import()
		Assert.Equal(4, Scalar("SELECT COUNT(*) FROM Tracks"))

		' Group 1 lists artists after an "All Tracks" entry, so item 1 is Alpha.
		Main.lstPlaygroups.SelectedIndex = 1
		Assert.Equal("All Tracks,Alpha,Beta,Gamma", Titles(Main.lvPlaylists))
		Main.lvPlaylists.Items(1).Selected = True
		Run(Main, "lvPlaylists_MouseUp", Main.lvPlaylists, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
		Assert.Equal("One,Two", Titles(Main.lvTracks))
		' Main outlives the test, so it goes back to the Playlists group for the tests that
		' follow.
		Main.lstPlaygroups.SelectedIndex = 0
	End Sub

	<Fact>
	Public Sub ExcludedFolders_AreNotImported()
		' The folder is given by its relative name "Sub", which keeps c1.flac ("Four") out of the
		' import.
		Common.goOptions.ExcludedFolders.Add("Sub")
		Import()
		Assert.Equal("One,Two,Three", Titles(Main.lvTracks))
	End Sub

	<Fact>
	Public Sub TagReaders_ReadArtistAlbumTitleAndNumber()
		Dim oMP3 As Track = MP3Tag.ReadID3v2Tag(Path.Combine(psMusic, "a2.mp3"))
		Assert.Equal("Alpha|First|Two|2", $"{oMP3.Artist}|{oMP3.Album}|{oMP3.Title}|{oMP3.TrackNumber}")
		Dim oFLAC As Track = FLACTag.ReadFLACTag(Path.Combine(psMusic, "Sub", "c1.flac"))
		Assert.Equal("Gamma|Third|Four|3", $"{oFLAC.Artist}|{oFLAC.Album}|{oFLAC.Title}|{oFLAC.TrackNumber}")
		' A missing file gives Nothing rather than an exception.
		Assert.Null(MP3Tag.ReadID3v2Tag(Path.Combine(psMusic, "missing.mp3")))
	End Sub

	<Fact>
	Public Sub ControlButtons_PlayPauseNextStop_DriveThePlayer()
		Import()
		SelectTrack("Two")
		Main.ControlButtonsClick(ToolbuttonIndexes.Play)
		Assert.Equal(Player.PlayStates.Playing, Common.goPlayer.State)
		Assert.Equal("Two", Common.goTracks.PlayingTrack.Title)
		Assert.True(Main.btnStop.Enabled AndAlso Main.btnPause.Enabled)

		Main.ControlButtonsClick(ToolbuttonIndexes.Pause)
		Assert.Equal(Player.PlayStates.Paused, Common.goPlayer.State)
		Assert.Equal("Paused:", Main.lblStatus.Text)
		Main.ControlButtonsClick(ToolbuttonIndexes.Play)
		Assert.Equal(Player.PlayStates.Playing, Common.goPlayer.State)

		' Next follows the list order, so "Two" is followed by "Three".
		Main.ControlButtonsClick(ToolbuttonIndexes.Next)
		Assert.Equal("Three", Common.goTracks.PlayingTrack.Title)
		Assert.True(Main.btnPrevious.Enabled)
		Main.ControlButtonsClick(ToolbuttonIndexes.Previous)
		Assert.Equal("Two", Common.goTracks.PlayingTrack.Title)

		Main.ControlButtonsClick(ToolbuttonIndexes.Stop)
		Assert.Equal(Player.PlayStates.Stopped, Common.goPlayer.State)
		Assert.False(Main.btnStop.Enabled)
		Assert.True(Main.btnPlay.Enabled)
	End Sub

	<Fact>
	Public Sub PlayedTrack_IsInHistory_AndPlaybackMovesOnWhenItEnds()
		Import()
		SelectTrack("One")
		' A double click plays the track at once, raising its PlayCount and writing a History row.
		Run(Main, "lvTracks_MouseDoubleClick", Main.lvTracks, New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
		Assert.Equal(1, Scalar("SELECT PlayCount FROM Tracks WHERE Label = 'One'"))
		Assert.Equal(1, Scalar("SELECT COUNT(*) FROM History h JOIN Tracks t ON t.TrackID = h.TrackID WHERE t.Label = 'One'"))

		' The 1 s track ends: the position timer stores its length and starts the next one.
		Dim dtEnd As Date = Date.Now.AddSeconds(10)
		' This waits up to 10 seconds for the 1-second track to end and for playback to move on to
		' "Two".
		Do While Common.goTracks.PlayingTrack.Title = "One" AndAlso Date.Now < dtEnd
			Application.DoEvents()
			Threading.Thread.Sleep(20)
		Loop
		Assert.Equal("Two", Common.goTracks.PlayingTrack.Title)
		Assert.True(Scalar("SELECT Duration FROM Tracks WHERE Label = 'One'") > 0)

		Using oHistory As New frmHistory
			oHistory.Show()
			' Date entry 1 lists the tracks newest first, "Two" then "One".
			oHistory.lstDates.SelectedIndex = 1
			Assert.Equal("Two,One", Titles(oHistory.lvTracks))
			Assert.Equal("1", oHistory.lvTracks.Items(1).SubItems(3).Text)
			oHistory.Close()
		End Using
		Main.ControlButtonsClick(ToolbuttonIndexes.Stop)
	End Sub

	<Fact>
	Public Sub OpenHistory_ListsANeverPlayedTrackWhenItStarts()
		Import()
		' The history window is open before the track starts and updates while open, listing the
		' track as soon as it plays.
		Using oHistory As New frmHistory
			oHistory.Show()
			SelectTrack("Three")
			Main.ControlButtonsClick(ToolbuttonIndexes.Play)
			Assert.Equal("Three", Titles(oHistory.lvTracks))
			oHistory.Close()
		End Using
		Main.ControlButtonsClick(ToolbuttonIndexes.Stop)
	End Sub

	<Fact>
	Public Sub DroppedFiles_AreImportedIntoTheOpenPlaylist()
		Import()
		SelectTrack("One")
		Dim iPlaylist As Integer = AddSelectedToNewPlaylist("Drop")
		' One file and one folder are dropped: b1.mp3 ("Three") and Sub, which holds c1.flac
		' ("Four"). Together with "One" the playlist has 3 rows.
		Dim oData As New DataObject(DataFormats.FileDrop, New String() {Path.Combine(psMusic, "b1.mp3"), Path.Combine(psMusic, "Sub")})
		Run(Main, "lvTracks_DragDrop", Main.lvTracks, New DragEventArgs(oData, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
		Assert.Equal(3, Scalar($"SELECT COUNT(*) FROM PlaylistTracks_Map WHERE PlaylistID = {iPlaylist}"))
		Main.LoadPlayList(iPlaylist)
		Assert.Equal("One,Three,Four", Titles(Main.lvTracks))
		' The progress windows left open are closed so they do not linger in Application.OpenForms
		' into later tests; ToList copies the list first, because closing changes it.
		For Each oForm As frmProgress In Application.OpenForms.OfType(Of frmProgress).ToList
			oForm.Close()
		Next
	End Sub

	<Fact>
	Public Sub CopiedTracks_PasteIntoAPlaylist_AndDeleteOnItsFirstRowStays()
		Import()
		SelectTrack("One")
		Dim iPlaylist As Integer = AddSelectedToNewPlaylist("Paste")
		' Playlist 0 is the "All Tracks" view, where "Two" and item 2 ("Three") are selected and
		' copied.
		Main.LoadPlayList(0)
		SelectTrack("Two")
		Main.lvTracks.Items(2).Selected = True
		Run(Main, "LVTracksMenuItemsCopy")
		Main.LoadPlayList(iPlaylist)
		SelectTrack("One")
		Run(Main, "LVTracksMenuItemsPaste")
		Assert.Equal(3, Scalar($"SELECT COUNT(*) FROM PlaylistTracks_Map WHERE PlaylistID = {iPlaylist}"))
		For Each oForm As frmProgress In Application.OpenForms.OfType(Of frmProgress).ToList
			oForm.Close()
		Next

		' Delete on the first two rows of the playlist takes them out of it for good.
		Main.LoadPlayList(iPlaylist)
		SelectTrack("One")
		Main.lvTracks.Items(1).Selected = True
		' The Delete key on the window, with "One" and "Two" selected in the playlist, removes
		' them from the playlist only.
		Run(Main, "Form_KeyUp", Main, New KeyEventArgs(Keys.Delete))
		Main.LoadPlayList(iPlaylist)
		Assert.Equal("Three", Titles(Main.lvTracks))
	End Sub

	<Fact>
	Public Sub TrackRightClick_OpensItsMenu()
		Import()
		SelectTrack("Two")
		Run(Main, "lvTracks_MouseUp", Main.lvTracks, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
		' Mono keeps every tool strip in ToolStripManager's list; the menu is the visible one with the track items.
		Dim oList As IEnumerable = CType(GetType(ToolStripManager).GetField("toolstrips", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing), IEnumerable)
		Dim oMenu As ContextMenuStrip = oList.Cast(Of Object).Select(Function(o) If(TypeOf o Is WeakReference, CType(o, WeakReference).Target, o)).
			OfType(Of ContextMenuStrip).Last(Function(m) m.Visible AndAlso m.Items.Count > 0 AndAlso m.Items(0).Text = "&Mark as Played")
		Assert.Contains("&Exclude", oMenu.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text))
		' The menu is closed so it does not stay visible into later tests.
		oMenu.Close()
	End Sub

	<Fact>
	Public Sub Shuffle_PlaysEveryTrackOnceBeforeRepeating()
		Import()
		Common.goOptions.ShuffleMode = True
		Common.goOptions.ShufflePlus = False
		Dim oSeen As New List(Of String)
		' Each track drawn is marked Played, so the four draws must cover all four tracks. With
		' ShufflePlus off and repeat off, a fifth draw gives Nothing.
		For i As Integer = 1 To 4
			Dim oTrack As Track = Main.GetNextTrack()
			oSeen.Add(oTrack.Title)
			oTrack.Played = True
		Next
		Assert.Equal(4, oSeen.Distinct.Count)
		Assert.Null(Main.GetNextTrack())
	End Sub

	<Fact>
	Public Sub Playlist_MadeFromSelection_PlaysAndRemovesTracks()
		Import()
		SelectTrack("One")
		' Item 2 is "Three", so the selection is "One" and "Three".
		Main.lvTracks.Items(2).Selected = True
		Assert.Equal(2, Main.lvTracks.SelectedItems.Count)
		Dim iPlaylist As Integer = AddSelectedToNewPlaylist("Mix")
		Assert.True(iPlaylist > 0)
		Assert.Equal(2, Scalar($"SELECT COUNT(*) FROM PlaylistTracks_Map WHERE PlaylistID = {iPlaylist}"))
		' Navigate: the new playlist is open.
		Assert.Equal("All Tracks,Mix", Titles(Main.lvPlaylists))
		Assert.Equal("One,Three", Titles(Main.lvTracks))

		' Delete in a playlist only takes the track out of it; Exclude also keeps it from imports.
		SelectTrack("One")
		' Inside a playlist, the first call takes "One" out of the playlist only and leaves
		' Deleted at 0. The second call also sets Excluded on "Three".
		Main.DeleteFromPlaylist(False, False)
		Assert.Equal(0, Scalar("SELECT Deleted FROM Tracks WHERE Label = 'One'"))
		Assert.Equal("Three", Titles(Main.lvTracks))
		SelectTrack("Three")
		Main.DeleteFromPlaylist(False, True)
		Assert.Equal(1, Scalar("SELECT Excluded FROM Tracks WHERE Label = 'Three'"))

		' Delete key on the playlist deletes it.
		Main.lvPlaylists.Items(1).Selected = True
		Run(Main, "lvPlaylists_KeyUp", Main.lvPlaylists, New KeyEventArgs(Keys.Delete))
		' Deleting the playlist goes back to "All Tracks". The list then lacks the excluded
		' "Three", and importing again does not bring it back.
		Assert.Equal("All Tracks", Titles(Main.lvPlaylists))
		Assert.Equal("One,Two,Four", Titles(Main.lvTracks))
		Import()
		Assert.Equal("One,Two,Four", Titles(Main.lvTracks))
	End Sub

	<Fact>
	Public Sub DeletedTrack_GoesToTheRecycleBin_AndIsRestored()
		Import()
		Using oBin As New frmRecycleBin
			oBin.Show()
			SelectTrack("Two")
			' In the "All Tracks" view the same call marks the track Deleted, and the open
			' recycle-bin window lists it at once.
			Main.DeleteFromPlaylist(False, False)
			Assert.Equal(1, Scalar("SELECT Deleted FROM Tracks WHERE Label = 'Two'"))
			Assert.Equal("Two", Titles(oBin.lvTracks))
			oBin.lvTracks.Items(0).Selected = True
			Run(oBin, "btnRestore_Click", oBin.btnRestore, EventArgs.Empty)
			Assert.Equal("", Titles(oBin.lvTracks))
			oBin.Close()
		End Using
		Assert.Equal("One,Two,Three,Four", Titles(Main.lvTracks))
	End Sub

	<Fact>
	Public Sub Bookmarks_AreSavedListedAndCleared()
		Import()
		SelectTrack("Three")
		Run(Main, "LVTracksMenuItemsBookmark")
		Assert.Equal(1, Scalar("SELECT Bookmarked FROM Tracks WHERE Label = 'Three'"))
		' Item 2 is "Three", which now shows in the bookmark color.
		Assert.Equal(Common.goOptions.BookmarkColor, Main.lvTracks.Items(2).ForeColor)
		Using oBookmarks As New frmBookmarks
			oBookmarks.Show()
			Assert.Equal("Three", Titles(oBookmarks.lvTracks))
			Run(Main, "LVTracksMenuItemsBookmarkClearAll")
			Assert.Equal("", Titles(oBookmarks.lvTracks))
			oBookmarks.Close()
		End Using
		Assert.Equal(0, Scalar("SELECT COUNT(*) FROM Tracks WHERE Bookmarked = 1"))
	End Sub

	<Fact>
	Public Sub ResetPlayedFlags_ClearsListAndDatabase()
		Import()
		SelectTrack("One")
		Run(Main, "LVTracksMenuItemsMarkAsPlayed")
		Assert.Equal(1, Scalar("SELECT Played FROM Tracks WHERE Label = 'One'"))
		' Status bar item 3 counts the unplayed tracks: 4 imported, less 1 played, gives 3.
		Assert.Equal("3 tracks remaining", Main.StatusBar.Items(3).Text)
		Run(Main, "ResetPlayedFlag")
		Assert.Equal(0, Scalar("SELECT COUNT(*) FROM Tracks WHERE Played = 1"))
		Assert.Equal("4 tracks remaining", Main.StatusBar.Items(3).Text)
	End Sub

	<Fact>
	Public Sub ExportPlaylist_ToTextFile_WritesItsTracks()
		Import()
		' The folder is picked in Mono's file dialog (a non-public DialogForm), reached through its owner.
		Dim oTimer As New Timer With {.Interval = 50}
		AddHandler oTimer.Tick, Sub()
									Dim oForm As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType.Name = "DialogForm" AndAlso f.Visible)
									If oForm Is Nothing Then Return
									oTimer.Stop()
									Dim oDialog As Object = Field(Of Object)(oForm, "owner")
									Dim eFlags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
									' Entering "Use this Folder" under psMusic picks that folder,
									' and the export writes "Track Export.txt" into it.
									CType(GetType(FileDialog).GetField("fileNameComboBox", eFlags).GetValue(oDialog), ComboBox).Text = Path.Combine(psMusic, "Use this Folder")
									CType(GetType(FileDialog).GetField("openSaveButton", eFlags).GetValue(oDialog), Button).PerformClick()
								End Sub
		oTimer.Start()
		Run(Main, "ExtrasExportMenuItemCurrentPlaylistToFile")
		' Each exported line is artist, album, title and file path joined by "|"; the first line
		' is "One".
		Assert.Equal($"Alpha|First|One|{Path.Combine(psMusic, "a1.mp3")}", File.ReadAllLines(Path.Combine(psMusic, "Track Export.txt"))(0))
	End Sub

	<Fact>
	Public Sub SleepTimer_SetInItsDialog_StopsPlaybackWhenItRunsOut()
		Import()
		SelectTrack("One")
		Main.ControlButtonsClick(ToolbuttonIndexes.Play)
		OnDialog(Of frmTimer)(Sub(f)
								  f.optMinutes.Checked = True
								  f.nudMinutes.Value = 1
								  f.lstAction.SelectedItem = "Stop"
								  Run(f, "cmdOK_Click", f.cmdOK, EventArgs.Empty)
							  End Sub)
		Run(Main, "ExtrasMenuItemTimer")
		Assert.True(Common.goOptions.SleepTimer.Enabled)
		Assert.Equal(1, Common.goOptions.SleepTimer.Remaining)
		' The tick handler is called once by hand. With 1 remaining, that one tick runs the timer
		' out, disables it and stops playback.
		Run(Main, "tmrSleep_Tick", Nothing, EventArgs.Empty)
		Assert.False(Common.goOptions.SleepTimer.Enabled)
		Assert.Equal(Player.PlayStates.Stopped, Common.goPlayer.State)
	End Sub

	<Fact>
	Public Sub Options_OpenOnCatalog_SaveColoursAndExcludedFolders()
		Import()
		SelectTrack("One")
		Run(Main, "LVTracksMenuItemsMarkAsPlayed")
		Dim iPanel As Integer = -1
		OnDialog(Of frmOptions)(Sub(f)
									' frmOptionsBase's private piButton holds the panel the dialog
									' opened on, and StartPanelIndex 1 must have set it.
									iPanel = CInt(GetType(Normeto.Inherits.Forms.frmOptionsBase).GetField("piButton", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f))
									Run(f, "SetColor", "imgPlayed", Color.Red)
									f.txtExcludedFolder.Text = "Sub"
									Run(f, "cmdAddExcludedFolder_Click", f.cmdAddExcludedFolder, EventArgs.Empty)
									f.txtExcludedFolder.Text = "Other"
									Run(f, "cmdAddExcludedFolder_Click", f.cmdAddExcludedFolder, EventArgs.Empty)
									' Item 1 is "Other", so the Delete key leaves only "Sub".
									f.lvExcludedFolders.Items(1).Selected = True
									Run(f, "lvExcludedFolders_KeyUp", f.lvExcludedFolders, New KeyEventArgs(Keys.Delete))
									Run(f, "cmdSave_Click", Nothing, EventArgs.Empty)
								End Sub)
		Using oOptions As New frmOptions With {.StartPanelIndex = 1}
			' ShowDialog blocks until the armed action saves and the dialog closes.
			oOptions.ShowDialog()
		End Using
		Assert.Equal(1, iPanel)
		Assert.Equal(Color.Red.ToArgb, Common.goOptions.PlayedColor.ToArgb)
		Assert.Equal({"Sub"}, Common.goOptions.ExcludedFolders.ToArray)
		' Reloading playlist 0 recolors the rows, and the played "One" comes first in the artist,
		' album and track order.
		Run(Main, "LoadPlayList", 0, ListSortType.ArtistAlbumTrack)
		Assert.Equal(Color.Red.ToArgb, Main.lvTracks.Items(0).ForeColor.ToArgb)
	End Sub

	<Fact>
	Public Sub OptionsRefresh_RereadsTheTags()
		Import()
		' The stored label is changed only in the database, so the refresh must read the file's
		' tag again to bring back "Four".
		Assert.True(Common.goDatabase.Execute("UPDATE Tracks SET Label = 'Old' WHERE Label = 'Four'"))
		Using oOptions As New frmOptions
			oOptions.Show()
			Run(oOptions, "cmdRefresh_Click", Nothing, EventArgs.Empty)
			oOptions.Close()
		End Using
		Assert.Equal(1, Scalar("SELECT COUNT(*) FROM Tracks WHERE Label = 'Four'"))
	End Sub

End Class
