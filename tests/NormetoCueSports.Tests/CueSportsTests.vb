Imports System.Reflection
Imports Normeto
Imports Normeto.CueSports
Imports Normeto.Database

' The program keeps its state in shared globals and one database: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' CueSports' jobs through its own windows and classes, against the SQL Server stand-in and PostgreSQL
''' (stubs/SqlServer, started by .ci/run) with the part's schema.
''' </summary>
Public Class CueSportsTests

	''' <summary>
	''' Field initializers run before the body of the shared constructor, so the root is known when
	''' the schema script and the SQL file are looked up from it.
	''' </summary>
	Private Shared ReadOnly psRoot As String = FindRoot()

	''' <summary>
	''' Runs once for the class. It sets a new settings file, loads the program's schema into
	''' NormetoCueSports with the stub's script, and points the shared options and Common.goDatabase
	''' at the local server. Every test and every window of the program then works through that
	''' database object.
	''' </summary>
	Shared Sub New()
		Registry.ConfigFile = Common.goOptions.AppPath & $"cuesports-{Guid.NewGuid()}.settings"
		Using oLoad As Process = Process.Start(New ProcessStartInfo("sh", $"""{psRoot}/stubs/SqlServer/load-schema.sh"" NormetoCueSports ""{psRoot}/006_NormetoCueSports/src/Database/NormetoCueSports.sql""") With {.UseShellExecute = False})
			oLoad.WaitForExit()
		End Using
		Common.goOptions.SQL = New ConnectionProperties With {.Server = "127.0.0.1", .Database = "NormetoCueSports", .WinAuth = False, .User = "normeto", .Password = "normeto"}
		Common.goDatabase = New SQLServer(Common.goOptions.SQL)
	End Sub

	''' <summary>
	''' Runs before each test. RESTART IDENTITY makes the first session a test saves get ID 1, which
	''' the dashboard test uses in New Session(1). LoadData then refills the main window from the
	''' empty tables.
	''' </summary>
	Public Sub New()
		Assert.True(Common.goDatabase.Execute("TRUNCATE Player, Session, Game, GamePlayer RESTART IDENTITY CASCADE"))
		Common.gbShutdown = False
		Main.LoadData()
	End Sub

#Region "Helpers"
	Private Shared Function FindRoot() As String
		Dim sDir As String = AppDomain.CurrentDomain.BaseDirectory
		Do Until File.Exists(Path.Combine(sDir, "Directory.Build.props"))
			' BaseDirectory ends with a slash, and GetDirectoryName of such a path gives back the
			' same folder, so without TrimEnd the loop would never move up.
			sDir = Path.GetDirectoryName(sDir.TrimEnd("/"c))
		Loop
		Return sDir
	End Function

	Private Shared ReadOnly Property Main As frmMain
		Get
			' The program's default frmMain instance from My.Forms, which the tests drive and
			' read.
			Return Global.Normeto.CueSports.My.MyProject.Forms.frmMain
		End Get
	End Property

	''' <summary>Calls a handler or method of a window as its event would.</summary>
	Private Shared Function Run(o As Object, sName As String, ParamArray aArgs() As Object) As Object
		' Takes the first instance method, public or not, with that name and as many parameters as
		' arguments are given. Overloads with the same parameter count are not told apart by their
		' types.
		Dim oMethod As MethodInfo = o.GetType.GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).
			First(Function(m) m.Name = sName AndAlso m.GetParameters.Length = aArgs.Length)
		Return oMethod.Invoke(o, aArgs)
	End Function

	Private Shared Function Field(Of T)(o As Object, sName As String) As T
		' Reads a non-public instance field declared on the object's own type. With these flags,
		' private fields declared on a base class are not found.
		Return CType(o.GetType.GetField(sName, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(o), T)
	End Function

	''' <summary>Acts on the next dialog of type T once it shows (modal dialogs block their opener).</summary>
	Private Shared Sub OnDialog(Of T As Form)(oAct As Action(Of T))
		' The timer ticks every 50 ms on the UI message loop, which keeps running while a modal
		' dialog is open, so the action runs while the opener is still waiting. After 200 ticks,
		' about ten seconds, it stops looking.
		Dim oTimer As New Timer With {.Interval = 50}
		Dim iTicks As Integer = 0
		AddHandler oTimer.Tick, Sub()
									iTicks += 1
									Dim oForm As T = Application.OpenForms.OfType(Of T).FirstOrDefault
									If iTicks > 200 Then oTimer.Stop()
									' Only a form that is visible is acted on, so the action never
									' runs on a dialog that has not yet been shown.
									If oForm Is Nothing OrElse Not oForm.Visible Then Return
									oTimer.Stop()
									Try
										oAct(oForm)
									Finally
										' Closing in Finally ends the dialog even when an assert
										' in the action throws, so the opener returns and the test
										' fails instead of hanging.
										oForm.Close()
									End Try
								End Sub
		oTimer.Start()
	End Sub

	''' <summary>Adds a player through the player window, as the roster's Add button does.</summary>
	Private Shared Function AddPlayer(sName As String) As Player
		' Uses the player window itself, whose save must set DialogResult to OK. The new player is
		' then found in Common.goPlayers by name, and Single requires names to be unique within a
		' test.
		Using oForm As New frmPlayer
			oForm.txtName.Text = sName
			Run(oForm, "cmdSave_Click", oForm, EventArgs.Empty)
			Assert.Equal(DialogResult.OK, oForm.DialogResult)
		End Using
		Return Common.goPlayers.Values.Single(Function(p) p.Name = sName)
	End Function

	Private Shared Function NewGame(eType As GameTypes, oWinner As Player, oLoser As Player, iWinScore As Integer, iLoseScore As Integer, Optional eAward As Awards = Awards.None) As Game
		' The winner goes in slot 1 and the loser in slot 2. Any award is put on the game and on
		' the winner's row, and Time is fixed at 60.
		Dim oGame As New Game With {.GameTypeID = eType, .Time = 60, .AwardID = eAward}
		oGame.Players.Add(1, New GamePlayer With {.ID = oWinner.ID, .Win = 1, .Score = iWinScore, .AwardID = eAward})
		oGame.Players.Add(2, New GamePlayer With {.ID = oLoser.ID, .Win = 0, .Score = iLoseScore})
		Return oGame
	End Function

	Private Shared Function SaveSession(ParamArray aGames() As Game) As Session
		Dim oSession As New Session
		oSession.Add(aGames.ToList)
		' The save must succeed, and the caller gets the session back with the ID it was saved
		' under.
		Assert.True(oSession.Save())
		Return oSession
	End Function

	Private Shared Sub Click(oGame As frmGame, oPicture As PictureBox)
		' A left click on a player's picture, which marks that player as the winner, as the tests
		' below show.
		Run(oGame, "imgPlayer_MouseUp", oPicture, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
	End Sub

	Private Shared Sub Award(oGame As frmGame, oPicture As PictureBox, eAward As Awards)
		' The context menu handler acts on the picture stored in poimgPlayer, so that field is set
		' first. The award travels in the menu item's Tag.
		oGame.GetType.GetField("poimgPlayer", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(oGame, oPicture)
		Run(oGame, "PlayerContextMenu_Click", New ToolStripMenuItem With {.Tag = eAward}, EventArgs.Empty)
	End Sub

	Private Shared Sub Type(oGame As frmGame, eKey As Keys)
		' Keys go to the save button's KeyUp handler, which is where the window takes the digits
		' of a score.
		Run(oGame, "cmdSaveScoredGame_KeyUp", oGame.cmdSaveScoredGame, New KeyEventArgs(eKey))
	End Sub

	Private Shared Sub SaveGame(oGame As frmGame)
		Run(oGame, "cmdSaveScoredGame_Click", oGame.cmdSaveScoredGame, EventArgs.Empty)
	End Sub

	Private Shared Function Seat(oGame As frmGame, iSeat As Integer) As String
		Return Field(Of GamePlayer)(oGame, "poPlayer" & iSeat).Name
	End Function

	Private Shared Function Queue(oGame As frmGame) As String
		' The queue as its names joined with commas, which is empty when nobody is waiting.
		Return String.Join(",", Field(Of GameQueue)(oGame, "pqPlayers").Select(Function(p) p.Name))
	End Function

	Private Shared Function GameRows(sTag As String, iID As Integer) As DataTable
		' spGetGames takes its filter as an XML string in @Games, and the tag says what the ID
		' refers to. In these tests, P is used with a player's ID.
		Common.goDatabase.Parameters.Add("@Games", $"<spGetGames><{sTag}><ID>{iID}</ID></{sTag}></spGetGames>")
		Return Common.goDatabase.GetDataTable("spGetGames", "Games")
	End Function

	Private Shared Function Panel(sName As String) As DashboardPanel
		' Single requires exactly one dashboard panel with that name.
		Return Main.pnlPlayers.Controls.OfType(Of DashboardPanel).Single(Function(p) p.lblPlayerName.Text = sName)
	End Function
#End Region

	<Fact>
	Public Sub AddedPlayers_ShowOnTheDashboard()
		AddPlayer("Ann")
		AddPlayer("Bob")
		Assert.Equal({"Ann", "Bob"}, Main.pnlPlayers.Controls.OfType(Of DashboardPanel).Select(Function(p) p.lblPlayerName.Text).ToArray)
	End Sub

	<Fact>
	Public Sub SessionFromTheDashboard_PlaysEightAndNineBall_SavesAndRefreshes()
		AddPlayer("Ann") : AddPlayer("Bob") : AddPlayer("Cy")
		Dim aScores As New List(Of String), aSeats As New List(Of String)
		' Each dialog's handler is queued before the click that opens it, because the opening call
		' waits until its dialog closes. frmGame is queued from inside the frmStartSession
		' handler, just before cmdGame_Click opens it.
		OnDialog(Of frmStartSession)(
			Sub(oStart)
				For Each sName As String In {"Ann", "Bob", "Cy"}
					oStart.lvList.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = sName).Selected = True
					' Double-clicking a selected name adds that player. Adding Ann, Bob and Cy in
					' that order seats Ann and Bob with Cy waiting, as the first aSeats entry
					' shows.
					Run(oStart, "lvList_MouseDoubleClick", oStart.lvList, New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
				Next
				OnDialog(Of frmGame)(
					Sub(oGame)
						aSeats.Add($"{Seat(oGame, 1)}-{Seat(oGame, 2)}|{Queue(oGame)}")
						' Ann beats Bob; the loser's score is typed, the numpad too.
						Click(oGame, oGame.imgPlayer1)
						' After Ann is clicked, her box holds 10 and is disabled. Typing 9 leaves
						' 7 in the loser's box, and NumPad4 then leaves 4, so each digit replaces
						' the score and the score is held to 7 at most.
						aScores.Add(oGame.txtTeam1Score.Text & oGame.txtTeam1Score.Enabled.ToString)
						Type(oGame, Keys.D9)
						aScores.Add(oGame.txtTeam2Score.Text)
						Type(oGame, Keys.NumPad4)
						aScores.Add(oGame.txtTeam2Score.Text)
						SaveGame(oGame)
						aSeats.Add($"{Seat(oGame, 1)}-{Seat(oGame, 2)}|{Queue(oGame)}")
						' Ann scratches on the game ball: Cy wins 10-7, and a typed digit leaves the locked 7.
						Award(oGame, oGame.imgPlayer1, Awards.ScratchOnGameBall)
						Type(oGame, Keys.D2)
						aScores.Add($"{oGame.txtTeam1Score.Text}-{oGame.txtTeam2Score.Text}")
						SaveGame(oGame)
						aSeats.Add($"{Seat(oGame, 1)}-{Seat(oGame, 2)}|{Queue(oGame)}")
						' 9-ball: Cy (seat 2) wins 1-0.
						Run(oGame, "GameTypeMenu_Click", New ToolStripMenuItem With {.Tag = GameTypeMenuItems.NineBall}, EventArgs.Empty)
						Click(oGame, oGame.imgPlayer2)
						aScores.Add($"{oGame.txtTeam1Score.Text}-{oGame.txtTeam2Score.Text}")
						SaveGame(oGame)
						aScores.Add(oGame.lvGames.Items.Count.ToString)
					End Sub)
				Run(oStart, "cmdGame_Click", oStart.cmd8Ball, EventArgs.Empty)
			End Sub)
		Run(Main, "cmdStartSession_ButtonClick", Main.cmdStartSession, EventArgs.Empty)

		Assert.Equal({"10False", "7", "4", "7-10", "0-1", "3"}, aScores.ToArray)
		' The winner keeps the seat; the loser goes to the back and the next player sits down.
		Assert.Equal({"Ann-Bob|Cy", "Ann-Cy|Bob", "Bob-Cy|Ann"}, aSeats.ToArray)

		Using dtSessions As DataTable = Common.goDatabase.GetDataTable("spGetSessionList", "DT")
			Assert.Equal(1, dtSessions.Rows.Count)
		End Using
		' ID 1 is the only session, because the constructor restarted the identity before this
		' test.
		Dim oSession As New Session(1)
		Dim aGames As Game() = oSession.Games.Values.ToArray
		Assert.Equal(3, aGames.Length)
		' Rows come winner first.
		Assert.Equal("Ann 10 Bob 4", $"{aGames(0).Players(1).Name} {aGames(0).Players(1).Score} {aGames(0).Players(2).Name} {aGames(0).Players(2).Score}")
		Assert.Equal("Cy 10 Ann 7", $"{aGames(1).Players(1).Name} {aGames(1).Players(1).Score} {aGames(1).Players(2).Name} {aGames(1).Players(2).Score}")
		Assert.Equal("Scratch On Game Ball", aGames(1).Award)
		Assert.Equal(Awards.ScratchOnGameBall, aGames(1).Players(2).AwardID)
		Assert.Equal(GameTypes.NineBall, aGames(2).GameTypeID)
		Assert.Equal("Cy 1 Bob 0", $"{aGames(2).Players(1).Name} {aGames(2).Players(1).Score} {aGames(2).Players(2).Name} {aGames(2).Players(2).Score}")

		' The dashboard shows the new records.
		Assert.Equal("1-0 (10)", Panel("Cy").lbl8BallGames.Text)
		Assert.Equal("1-0 (1)", Panel("Cy").lbl9BallGames.Text)
		' Ann won one 8-ball game and lost one, giving 50%. In W-L (S), the numbers are wins,
		' losses and the sum of the player's scores, so Cy's single 8-ball win 10-7 reads 1-0
		' (10).
		Assert.Equal("50%", Panel("Ann").lbl8BallPct.Text)
	End Sub

	<Fact>
	Public Sub QueueRotation_LoserToTheBack_SkipAndRemove()
		Dim aPlayers As Player() = {AddPlayer("A"), AddPlayer("B"), AddPlayer("C"), AddPlayer("D")}
		' In a 9-ball game A keeps winning from seat 1, so seat 2 goes B, C, D and back to B,
		' while each loser goes to the back of the queue.
		Using oGame As New frmGame(GameTypes.NineBall, aPlayers.Select(Function(p) p.ToGamePlayer).ToList)
			oGame.Show()
			Dim aSeen As New List(Of String)
			For i As Integer = 1 To 3
				Click(oGame, oGame.imgPlayer1)
				SaveGame(oGame)
				aSeen.Add($"{Seat(oGame, 1)}-{Seat(oGame, 2)}|{Queue(oGame)}")
			Next
			Assert.Equal({"A-C|D,B", "A-D|B,C", "A-B|C,D"}, aSeen.ToArray)
			' Skip sends the seated player to the back; Remove takes them out of the rotation.
			Award(oGame, oGame.imgPlayer2, Awards.SkipPlayer)
			' Skip on seat 2 sends B to the back and seats C. Remove on seat 2 then drops C and
			' seats D, leaving only B queued. Neither records a game, so three games stay listed.
			Assert.Equal("A-C|D,B", $"{Seat(oGame, 1)}-{Seat(oGame, 2)}|{Queue(oGame)}")
			Award(oGame, oGame.imgPlayer2, Awards.RemovePlayer)
			Assert.Equal("A-D|B", $"{Seat(oGame, 1)}-{Seat(oGame, 2)}|{Queue(oGame)}")
			Assert.Equal(3, oGame.lvGames.Items.Count)
			oGame.Close()
		End Using
		Using dtRows As DataTable = GameRows("P", aPlayers(0).ID)
			' Three games that A played give 6 rows, two per game, one for each player.
			Assert.Equal(6, dtRows.Rows.Count)
		End Using
	End Sub

	<Fact>
	Public Sub PlayerSummary_TotalsAwardCountsAndAwardList()
		Dim oAnn As Player = AddPlayer("Ann"), oBob As Player = AddPlayer("Bob"), oCy As Player = AddPlayer("Cy")
		' Ann wins three 8-ball games, 10-3 with a break and run, 10-5, and a 10-0 shutout over
		' Cy, and loses one 9-ball game 0-1 to Bob. That gives 8-ball 3-0 with 30 points and 100%,
		' and 9-ball 0-1 (0).
		SaveSession(NewGame(GameTypes.EightBall, oAnn, oBob, 10, 3, Awards.BreakAndRun),
					NewGame(GameTypes.EightBall, oAnn, oBob, 10, 5),
					NewGame(GameTypes.NineBall, oBob, oAnn, 1, 0),
					NewGame(GameTypes.EightBall, oAnn, oCy, 10, 0, Awards.Shutout))
		Main.LoadData()
		Assert.Equal("100%", Panel("Ann").lbl8BallPct.Text)
		Assert.Equal("3-0 (30)", Panel("Ann").lbl8BallGames.Text)
		Assert.Equal("0-1 (0)", Panel("Ann").lbl9BallGames.Text)

		Using oSummary As New frmSummary(oAnn.ID)
			oSummary.Show()
			' Each totals row is read without its first column. The columns are 8-ball, 9-ball and
			' all: games 3 1 4, wins 3 0 3, losses 0 1 1, and points 30 0 30.
			Dim aTotals As String() = oSummary.lvTotals.Items.Cast(Of ListViewItem).
				Select(Function(i) String.Join(" ", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Select(Function(s) s.Text))).ToArray
			Assert.Equal({"3 1 4", "3 0 3", "0 1 1", "30 0 30"}, aTotals)
			Assert.Equal(4, oSummary.lvDetails.Items.Count)
			Assert.Equal("1", oSummary.lblBnR.Text)
			Assert.Equal("1", oSummary.lblShutOut.Text)
			Assert.Equal("Rank: 7", oSummary.lblRank.Text)
			' Against Bob, Ann won 2 of 3 games: 2:1 over 3 games, which shows as 67%.
			Assert.Contains(oSummary.pnlVS.Controls.OfType(Of Label), Function(l) l.Text = "67% -  2:1  (3)")

			' The award window is built from the AwardCounts the summary worked out, read from its
			' private field.
			Dim oCounts As AwardCounts = Field(Of AwardCounts)(oSummary, "poAwardCounts")
			Using oAwards As New frmSummaryAward(oAnn.ID, oCounts)
				oAwards.Show()
				' Two rows, the break and run against Bob and the shutout against Cy. Clicking the
				' break-and-run image narrows the list to the one against Bob.
				Assert.Equal(2, oAwards.lvDetails.Items.Count)
				Run(oAwards, "imgBnR_Click", oAwards.imgBnR, EventArgs.Empty)
				Assert.Equal(1, oAwards.lvDetails.Items.Count)
				Assert.Equal("Bob", oAwards.lvDetails.Items(0).SubItems(1).Text)
				' No One Shot award: the list stays as it is.
				Run(oAwards, "imgOneShot_Click", oAwards.imgOneShot, EventArgs.Empty)
				Assert.Equal(1, oAwards.lvDetails.Items.Count)
			End Using
		End Using
	End Sub

	<Fact>
	Public Sub ResumedSession_QueuesEachPlayerOnce_AndShowsInHistory()
		Dim oAnn As Player = AddPlayer("Ann"), oBob As Player = AddPlayer("Bob")
		Dim oSession As Session = SaveSession(NewGame(GameTypes.EightBall, oAnn, oBob, 10, 3),
											  NewGame(GameTypes.EightBall, oBob, oAnn, 10, 6),
											  NewGame(GameTypes.EightBall, oAnn, oBob, 10, 1))
		Using oGame As New frmGame(oSession.ID)
			' The session has three games between the same two players, yet after resuming, each
			' player is queued only once. Show then seats them Ann-Bob with nobody waiting.
			Assert.Equal("Ann,Bob", Queue(oGame))
			oGame.Show()
			Assert.Equal("Ann-Bob|", $"{Seat(oGame, 1)}-{Seat(oGame, 2)}|{Queue(oGame)}")
			Assert.Equal(3, oGame.lvGames.Items.Count)
			' Bob wins 10-2, which adds a fourth game to the same session.
			Click(oGame, oGame.imgPlayer2)
			Type(oGame, Keys.D2)
			SaveGame(oGame)
			oGame.Close()
		End Using
		Assert.Equal(4, New Session(oSession.ID).Games.Count)

		Using oHistory As New frmHistory
			oHistory.Show()
			Assert.Equal(1, oHistory.lvSessions.Items.Count)
			oHistory.lvSessions.Items(0).Selected = True
			Run(oHistory, "lvSessions_SelectedIndexChanged", oHistory.lvSessions, EventArgs.Empty)
			' The only session is listed, and selecting it shows one row per game, led by the
			' winner's name.
			Assert.Equal({"Ann", "Bob", "Ann", "Bob"}, oHistory.lvDetails.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray)
			Assert.Equal("10-2", oHistory.lvDetails.Items(3).SubItems(3).Text)
		End Using
	End Sub

	<Fact>
	Public Sub ResumeWindow_ShowsIDsAndWidthsAsTheDebugOptionsSay()
		' The Debug panel is offered to developers only.
		Common.gbIsDeveloper = True
		Try
			Using oOptions As New frmOptions
				oOptions.Show()
				' Both debug options are ticked in the options window and saved through its
				' handler. A new resume window must then set ShowID on lvSessions and show "|(" in
				' the first detail column's caption.
				For Each sBox As String In {"chkShowObjectIDs", "chkShowLVColumnWidths"}
					CType(oOptions.Controls.Find(sBox, True).Single, CheckBox).Checked = True
				Next
				Run(oOptions, "cmdSave_Click", Nothing, EventArgs.Empty)
			End Using
			Using oResume As New frmResumeSession
				oResume.Show()
				Assert.True(oResume.lvSessions.ShowID)
				Assert.Contains("|(", oResume.lvDetails.Columns(0).Text)
			End Using
		Finally
			' The developer flag and both debug keys are reset so that later windows are not
			' affected.
			Common.gbIsDeveloper = False
			Registry.SetKeyB("LVShowObjectIDs", False, , BaseKeys.Debug)
			Registry.SetKeyB("LVShowColumnWidths", False, , BaseKeys.Debug)
		End Try
	End Sub

	<Fact>
	Public Sub DeletedPlayer_LeavesTheDashboard_AndTheirGamesStillLoad()
		Dim oAnn As Player = AddPlayer("Ann"), oBob As Player = AddPlayer("Bob"), oCy As Player = AddPlayer("Cy")
		Dim oSession As Session = SaveSession(NewGame(GameTypes.EightBall, oCy, oAnn, 10, 3))
		' Cy is deleted in the players window opened from the main window. The dashboard and
		' goPlayers then drop Cy, but a session saved with Cy as winner still loads with Cy's
		' name.
		OnDialog(Of frmPlayers)(
			Sub(oPlayers)
				oPlayers.lvPlayers.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Cy").Selected = True
				Run(oPlayers, "cmdDelete_Click", oPlayers.cmdDelete, EventArgs.Empty)
			End Sub)
		Run(Main, "cmdPlayers_Click", Main.cmdPlayers, EventArgs.Empty)

		Assert.Equal({"Ann", "Bob"}, Main.pnlPlayers.Controls.OfType(Of DashboardPanel).Select(Function(p) p.lblPlayerName.Text).ToArray)
		Assert.False(Common.goPlayers.ContainsKey(oCy.ID))
		Dim oLoaded As New Session(oSession.ID)
		Assert.Equal("Cy", oLoaded.Games.Values.Single.Players(1).Name)
	End Sub

	<Fact>
	Public Sub MidSessionAdd_OffersOnlyPlayersNotInTheGame()
		Dim oAnn As Player = AddPlayer("Ann"), oBob As Player = AddPlayer("Bob")
		AddPlayer("Cy")
		Using oGame As New frmGame(GameTypes.EightBall, {oAnn.ToGamePlayer, oBob.ToGamePlayer}.ToList)
			oGame.Show()
			Dim aOffered As String() = Nothing
			' With Ann and Bob in the game, the add dialog must offer only Cy. Because both seats
			' are taken, adding Cy puts Cy in the queue.
			OnDialog(Of frmGamePlayerAdd)(
				Sub(oAdd)
					aOffered = oAdd.lvPlayers.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray
					oAdd.lvPlayers.Items(0).Selected = True
					Run(oAdd, "cmdAdd_Click", oAdd.cmdAdd, EventArgs.Empty)
				End Sub)
			Run(oGame, "cmdAddPlayers_Click", oGame.cmdAddPlayers, EventArgs.Empty)
			Assert.Equal({"Cy"}, aOffered)
			Assert.Equal("Cy", Queue(oGame))
		End Using
	End Sub

	<Fact>
	Public Sub Cribbage_IsScoredAndSaved()
		Dim oAnn As Player = AddPlayer("Ann"), oBob As Player = AddPlayer("Bob")
		Using oGame As New frmGame(GameTypes.Cribbage, {oAnn.ToGamePlayer, oBob.ToGamePlayer}.ToList)
			oGame.Show()
			Assert.NotNull(oGame.imgPlayer2Rank.Image)
			' Bob, in seat 2, is the winner. 121 is typed into his box, and 5 is sent to the save
			' button as Ann's score.
			Click(oGame, oGame.imgPlayer2)
			Assert.True(oGame.txtTeam2Score.Enabled)
			' The winner's score is typed into its box, the loser's on the save button.
			oGame.txtTeam2Score.Focus()
			Assert.Same(oGame.txtTeam2Score, oGame.ActiveControl)
			oGame.txtTeam2Score.Text = "121"
			Type(oGame, Keys.D5)
			SaveGame(oGame)
			Assert.Equal(1, oGame.lvGames.Items.Count)
			oGame.Close()
		End Using
		Using dtRows As DataTable = GameRows("P", oBob.ID)
			' The rows come winner first, and the stored game type of cribbage is 3.
			Assert.Equal("3 Bob 121 Ann 5", $"{dtRows.Rows(0)("GameTypeID")} {dtRows.Rows(0)("Name")} {dtRows.Rows(0)("Score")} {dtRows.Rows(1)("Name")} {dtRows.Rows(1)("Score")}")
		End Using
	End Sub

	<Fact>
	Public Sub Start_RunsUpgradeScripts_AndOptionsSaveTheConnection()
		Dim sScript As String = Common.goOptions.AppPath & "upgrade-test.sql"
		' An .sql file in AppPath is run as an upgrade script by InitializeDatabase, which marks
		' it done with a .completed file beside it. The test deletes that file afterwards, and the
		' newest Version row must then be 1.1.
		File.WriteAllText(sScript, "INSERT INTO Version (Version) VALUES ('1.1')")
		Assert.True(New Global.Normeto.CueSports.My.MyApplication().InitializeDatabase())
		Assert.True(File.Exists(sScript & ".completed"))
		File.Delete(sScript & ".completed")
		Assert.Equal("1.1", Common.goDatabase.GetString("SELECT TOP 1 Version FROM Version ORDER BY VersionID DESC"))

		' StartPanelDB opens the window on the database panel. Saving a database name that does
		' not exist must still end with OK and change the shared options.
		Using oOptions As New frmOptions With {.StartPanelDB = True}
			oOptions.Show()
			Assert.Equal("127.0.0.1", oOptions.txtSQLServer.Text)
			oOptions.txtSQLDatabase.Text = "Missing"
			Run(oOptions, "cmdSave_Click", Nothing, EventArgs.Empty)
			Assert.Equal(DialogResult.OK, oOptions.DialogResult)
		End Using
		Assert.Equal("Missing", Common.goOptions.SQL.Database)
		' The open database now points at the new connection, which does not exist.
		Assert.False(Common.goDatabase.Open())
		' Restores the connection made in the shared constructor, so the tests that follow reach
		' the real database again.
		Common.goOptions.SQL = New ConnectionProperties With {.Server = "127.0.0.1", .Database = "NormetoCueSports", .WinAuth = False, .User = "normeto", .Password = "normeto"}
		Common.goDatabase = New SQLServer(Common.goOptions.SQL)
	End Sub

End Class
