' Runs the table side of a cue sports session. Two players sit in the player panels while the rest
' wait in pqPlayers, and each finished game is scored, added to the session and listed in lvGames.
' A left click on a player's picture, or key 1 or 2, records that side as the winner. A right
' click, or Shift with the key, opens a menu of awards plus skip and remove. Award items and plain
' clicks store the clicked picture in poimgPlayer and run ShowResultsPanel, which fills
' piWinningTeam, piAwardee and the score boxes that the save handlers read. Saving pushes the
' loser back onto pqPlayers, GetNextPlayer pops a replacement into the loser's seat, and ResetForm
' clears the per-game state. Two one-second timers count session and game seconds.
Imports Normeto.Debugging
Imports System.IO
Imports System.Drawing.Drawing2D

Partial Public Class frmGame

#Region "Class Wide Objects"
    ''' <summary>
    ''' Both timers tick every 1000 ms, so each tick adds one second to piSessionTime or piGameTime,
    ''' which the tick handlers format into the time labels.
    ''' </summary>
    Private WithEvents tmrSession As New System.Windows.Forms.Timer With {.Interval = 1000}
    Private WithEvents tmrGame As New System.Windows.Forms.Timer With {.Interval = 1000}

    ''' <summary>
    ''' Replaced outright by the Session constructor or filled by Load. Games are added by
    ''' cmdSaveScoredGame_Click, and the session is saved on closing only when it holds at least one
    ''' game.
    ''' </summary>
    Private poSession As New Session
    ''' <summary>
    ''' Chosen from the game type menu or taken from a loaded session's first game. It picks the
    ''' rank index (type minus 1), the list view image, the menu items and the preset scores.
    ''' </summary>
    Private peGameType As GameTypes = GameTypes.EightBall
    ''' <summary>
    ''' Seconds since the form loaded; nothing in this form resets it.
    ''' </summary>
    Private piSessionTime As Integer = 0
    ''' <summary>
    ''' Seconds of the current game, stored as Game.Time on save. It is zeroed by ResetForm(False)
    ''' and by clicking the game time label. It stops counting while the results panel is up,
    ''' because ShowResultsPanel stops tmrGame.
    ''' </summary>
    Private piGameTime As Integer = 0
    ''' <summary>
    ''' Players waiting for the table. The two at the table are held apart in poPlayer1 and
    ''' poPlayer2 and return here only when they lose or are skipped.
    ''' </summary>
    Private pqPlayers As New GameQueue
    Private poPlayer1 As GamePlayer
    Private poPlayer2 As GamePlayer
    ''' <summary>
    ''' The picture box last clicked or chosen by key. Its Name, imgPlayer1 or imgPlayer2, tells
    ''' ShowResultsPanel and the skip and remove items which side was picked. ResetForm sets it to
    ''' Nothing, so it must be set again before results can be shown.
    ''' </summary>
    Private poimgPlayer As PictureBox
    ''' <summary>
    ''' 1 or 2 for the side that won the current game, 0 after ResetForm; GetNextPlayer reads it to
    ''' decide which seat to refill.
    ''' </summary>
    Private piWinningTeam As Integer = 0
    ''' <summary>
    ''' ID of the player whose picture was clicked; on save the award is stored only on the player
    ''' with this ID and on the game.
    ''' </summary>
    Private piAwardee As Integer = 0
    ''' <summary>
    ''' Award picked from the player menu for the current game, None for a plain click; it decides
    ''' the winning side and the preset scores in ShowResultsPanel.
    ''' </summary>
    Private peAward As Awards = Awards.None

#End Region

#Region "Private Methods"

#Region "UI Supporting Methods"

    ''' <summary>
    ''' Sets the form icon and the game type button to match peGameType. It then rebuilds the
    ''' drop-down from scratch, so the current type's item is disabled and only the other two can be
    ''' chosen. Each item's Tag carries the GameTypeMenuItems value that GameTypeMenu_Click maps
    ''' back to a game type.
    ''' </summary>
    Private Sub BuildGameTypeMenu()
        Select Case peGameType
            Case GameTypes.EightBall
                Icon = My.Resources.EightBall
                cmdGameType.Image = My.Resources.Ball_8_32x32
                cmdGameType.Text = "8 Ball"
            Case GameTypes.NineBall
                Icon = My.Resources.NineBall
                cmdGameType.Image = My.Resources.Ball_9_32x32
                cmdGameType.Text = "9 Ball"
            Case GameTypes.Cribbage
                Icon = My.Resources.FifteenBall
                cmdGameType.Image = My.Resources.Ball_15_32x32
                cmdGameType.Text = "Cribbage"
        End Select
        Dim t As New ContextMenuStrip With {.ImageScalingSize = New Size(32, 32), .RenderMode = ToolStripRenderMode.Professional, .Renderer = New Normeto.Graphics.ToolStripDropDownRenderer}
        Dim i As ToolStripItem = t.Items.Add("8-Ball", My.Resources.Ball_8_32x32, AddressOf GameTypeMenu_Click)
        i.Tag = GameTypeMenuItems.EightBall
        i.Enabled = Not peGameType = GameTypes.EightBall
        i = t.Items.Add("9-Ball", My.Resources.Ball_9_32x32, AddressOf GameTypeMenu_Click)
        i.Tag = GameTypeMenuItems.NineBall
        i.Enabled = Not peGameType = GameTypes.NineBall
        i = t.Items.Add("Cribbage", My.Resources.Ball_15_32x32, AddressOf GameTypeMenu_Click)
        i.Tag = GameTypeMenuItems.Cribbage
        i.Enabled = Not peGameType = GameTypes.Cribbage
        cmdGameType.DropDown = t
    End Sub

    ''' <summary>
    ''' Maps the clicked item's Tag to peGameType. Only the menu, icon and button are refreshed
    ''' here. The rank bars are redrawn for the new type only when a panel later loads a player with
    ''' a different sID.
    ''' </summary>
    Private Sub GameTypeMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            goLog.StartProc("frmGame_UI.GameTypeMenu_Click()")
            Cursor = Cursors.WaitCursor
            Select Case DirectCast(DirectCast(sender, ToolStripItem).Tag, GameTypeMenuItems)
                Case GameTypeMenuItems.EightBall : peGameType = GameTypes.EightBall
                Case GameTypeMenuItems.NineBall : peGameType = GameTypes.NineBall
                Case GameTypeMenuItems.Cribbage : peGameType = GameTypes.Cribbage
            End Select
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        Finally
            ' Rebuilt in Finally, so the button and the disabled item follow peGameType even when
            ' the mapping failed.
            BuildGameTypeMenu()
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new menu on each right click, with award items chosen by peGameType. Eight ball
    ''' gets on the break, break-n-run, shut out, game ball early and scratch; nine ball swaps shut
    ''' out for one shot; cribbage gets only shut out. Skip and remove are added for every type.
    ''' Each item's Tag is an Awards value read back by PlayerContextMenu_Click, and Nothing is
    ''' returned if building fails.
    ''' </summary>
    Private Function GeneratePlayerContextMenu() As ContextMenuStrip
        Try
            Dim t As New ContextMenuStrip With {.ImageScalingSize = New Size(24, 24), .RenderMode = ToolStripRenderMode.Professional, .Renderer = New Normeto.Graphics.ToolStripDropDownRenderer}
            Dim oItem As ToolStripItem
            Select Case peGameType
                Case GameTypes.EightBall, GameTypes.NineBall
                    oItem = t.Items.Add("Game Ball On The Break")
                    oItem.Image = My.Resources.certificate_gold_32x32
                    oItem.Tag = Awards.GameBallOnBreak
                    AddHandler oItem.Click, AddressOf PlayerContextMenu_Click
            End Select
            Select Case peGameType
                Case GameTypes.EightBall, GameTypes.NineBall
                    oItem = t.Items.Add("Break-n-Run")
                    oItem.Image = My.Resources.certificate_gold_32x32
                    oItem.Tag = Awards.BreakAndRun
                    AddHandler oItem.Click, AddressOf PlayerContextMenu_Click
            End Select
            Select Case peGameType
                Case GameTypes.EightBall, GameTypes.Cribbage
                    oItem = t.Items.Add("Shut Out")
                    oItem.Image = My.Resources.certificate_gold_32x32
                    oItem.Tag = Awards.Shutout
                    AddHandler oItem.Click, AddressOf PlayerContextMenu_Click
            End Select
            Select Case peGameType
                Case GameTypes.NineBall
                    oItem = t.Items.Add("One Shot")
                    oItem.Image = My.Resources.certificate_gold_32x32
                    oItem.Tag = Awards.OneShot
                    AddHandler oItem.Click, AddressOf PlayerContextMenu_Click
            End Select
            ' Separates the winner's awards (gold images) from the loser's faults (red images); in
            ' cribbage both separators end up next to each other.
            t.Items.Add("-")
            Select Case peGameType
                Case GameTypes.EightBall, GameTypes.NineBall
                    oItem = t.Items.Add("Game Ball Early")
                    oItem.Image = My.Resources.certificate_red_32x32
                    oItem.Tag = Awards.GameBallEarly
                    AddHandler oItem.Click, AddressOf PlayerContextMenu_Click
            End Select
            Select Case peGameType
                Case GameTypes.EightBall, GameTypes.NineBall
                    oItem = t.Items.Add("Scratch On The Game Ball")
                    oItem.Image = My.Resources.certificate_red_32x32
                    oItem.Tag = Awards.ScratchOnGameBall
                    AddHandler oItem.Click, AddressOf PlayerContextMenu_Click
            End Select
            t.Items.Add("-")
            oItem = t.Items.Add("Skip Player")
            oItem.Image = My.Resources.navigate_right2_32x32
            oItem.Tag = Awards.SkipPlayer
            AddHandler oItem.Click, AddressOf PlayerContextMenu_Click

            oItem = t.Items.Add("Remove Player")
            oItem.Image = My.Resources.pawn_delete_32x32
            oItem.Tag = Awards.RemovePlayer
            AddHandler oItem.Click, AddressOf PlayerContextMenu_Click

            Return t
        Catch ex As Exception
            goLog.StartStopProc("frmGame_UI.GeneratePlayerContextMenu()", , ex)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Award items store the award in peAward and open the results panel, which reads the
    ''' poimgPlayer set by imgPlayer_MouseUp before the menu was shown. Skip and remove return
    ''' early, without the results panel and without saving a game.
    ''' </summary>
    Private Sub PlayerContextMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim eAward As Awards = DirectCast(DirectCast(sender, ToolStripItem).Tag, Awards)
            Select Case eAward
                Case Awards.BreakAndRun
                    peAward = Awards.BreakAndRun
                Case Awards.GameBallEarly
                    peAward = Awards.GameBallEarly
                Case Awards.GameBallOnBreak
                    peAward = Awards.GameBallOnBreak
                Case Awards.ScratchOnGameBall
                    peAward = Awards.ScratchOnGameBall
                Case Awards.Shutout
                    peAward = Awards.Shutout
                Case Awards.OneShot
                    peAward = Awards.OneShot
                Case Awards.SkipPlayer
                    ' Skipping puts the clicked player back onto the queue and marks the other
                    ' side as winner, so GetNextPlayer refills the clicked player's seat. Example:
                    ' skip on player 1 pushes poPlayer1, sets piWinningTeam to 2 and pops a new
                    ' poPlayer1.
                    Select Case poimgPlayer.Name
                        Case "imgPlayer1"
                            pqPlayers.Push(poPlayer1)
                            piWinningTeam = 2
                        Case "imgPlayer2"
                            pqPlayers.Push(poPlayer2)
                            piWinningTeam = 1
                    End Select
                    GetNextPlayer()
                    LoadPlayerPanels()
                    Return
                Case Awards.RemovePlayer
                    ' Removing does the same without the push, so the clicked player leaves the
                    ' rotation. piWinningTeam stays set until the next ResetForm.
                    Select Case poimgPlayer.Name
                        Case "imgPlayer1"
                            piWinningTeam = 2
                        Case "imgPlayer2"
                            piWinningTeam = 1
                    End Select
                    GetNextPlayer()
                    LoadPlayerPanels()
                    Return
                Case Else
                    peAward = Awards.None
            End Select
            ShowResultsPanel()
        Catch ex As Exception
            ' Logging starts only in the catch, so a failure here is still recorded under this
            ' handler's name.
            goLog.StartProc("frmGame_UI.PlayerContextMenu_Click()")
            goLog.StopProc(, ex)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try
    End Sub

    Private Sub txtTeamScore_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtTeam1Score.GotFocus, txtTeam2Score.GotFocus
        ' Cribbage scores are typed into the boxes themselves.
        If peGameType <> GameTypes.Cribbage Then cmdSaveScoredGame.Focus()
    End Sub

    ''' <summary>
    ''' Hands the dialog the waiting players plus both table players. The dialog's NewPlayers are
    ''' pushed onto the queue only when it closes with OK.
    ''' </summary>
    Private Sub cmdAddPlayers_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cmdAddPlayers.Click
        Dim oCurrentPlayers As List(Of GamePlayer) = pqPlayers.ToList
        oCurrentPlayers.Add(poPlayer1)
        oCurrentPlayers.Add(poPlayer2)
        Using frm As New frmGamePlayerAdd(oCurrentPlayers)
            frm.ShowDialog()
            If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                pqPlayers.Push(frm.NewPlayers)
            End If
        End Using
    End Sub

#End Region

#Region "Timer Related Methods"

    ''' <summary>
    ''' Hours are computed as Days * 24 + Hours, so a session past a day keeps counting up. Example:
    ''' 90061 seconds is 1 day, 1 hour, 1 minute and 1 second, and shows 25:01:01; 3599 seconds
    ''' shows 59:59.
    ''' </summary>
    Private Sub tmrSession_Tick() Handles tmrSession.Tick
        piSessionTime += 1
        Dim ts As TimeSpan = TimeSpan.FromSeconds(piSessionTime)
        If ts.TotalHours < 1 Then
            lblSessionTime.Text = String.Format("Session Time: {0:D2}:{1:D2}", ts.Minutes, ts.Seconds)
        Else
            lblSessionTime.Text = String.Format("Session Time: {0:D2}:{1:D2}:{2:D2}", ts.Days * 24 + ts.Hours, ts.Minutes, ts.Seconds)
        End If
    End Sub

    ''' <summary>
    ''' Same layout as the session clock, but the hour field is ts.Hours alone. Example: 3725
    ''' seconds shows 01:02:05.
    ''' </summary>
    Private Sub tmrGame_Tick() Handles tmrGame.Tick
        piGameTime += 1
        Dim ts As TimeSpan = TimeSpan.FromSeconds(piGameTime)
        If ts.TotalHours < 1 Then
            lblGameTime.Text = String.Format("Game Time: {0:D2}:{1:D2}", ts.Minutes, ts.Seconds)
        Else
            lblGameTime.Text = String.Format("Game Time: {0:D2}:{1:D2}:{2:D2}", ts.Hours, ts.Minutes, ts.Seconds)
        End If
    End Sub

#End Region

#Region "Form Control Event Handlers"

    ''' <summary>
    ''' Closes the results panel through ResetForm(True), which keeps the game time and restarts the
    ''' game timer from where it stopped.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Try
            goLog.StartProc("frmGame.cmdCancel_Click()")
            ResetForm(True)
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try
    End Sub

    ''' <summary>
    ''' Both timers stop first. The session is written only when it holds at least one game, and
    ''' holding Shift while the form closes sets the global gbShutdown.
    ''' </summary>
    Private Sub frmGame_FormClosing(sender As Object, e As FormClosingEventArgs) _
        Handles Me.FormClosing
        tmrSession.Stop()
        tmrGame.Stop()
        If poSession.Games.Count > 0 Then
            poSession.Save()
        End If
        If My.Computer.Keyboard.ShiftKeyDown Then
            gbShutdown = True
        End If
    End Sub

#End Region

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Starts a new session of the given type with the given players queued; the first two popped
    ''' in LoadData take the table.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New(ByVal iGameType As GameTypes, ByVal oPlayers As List(Of GamePlayer))
        InitializeComponent()
        peGameType = iGameType
        pqPlayers.Push(oPlayers)
    End Sub

    ''' <summary>
    ''' Loads a stored session by ID and takes the game type from its first game, so the session
    ''' must hold at least one game or ElementAt(0) throws. The session's players are queued for the
    ''' table.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New(ByVal iSessionID As Integer)
        InitializeComponent()
        poSession.Load(iSessionID)
        peGameType = poSession.Games.ElementAt(0).Value.GameTypeID
        pqPlayers.Push(poSession.Players)
    End Sub

    ''' <summary>
    ''' Continues a session object passed in, with the same first-game requirement as the ID
    ''' constructor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New(oSession As Session)
        InitializeComponent()
        poSession = oSession
        peGameType = poSession.Games.ElementAt(0).Value.GameTypeID
        pqPlayers.Push(poSession.Players)
    End Sub

    ''' <summary>
    ''' Order matters: LoadData pops the two table players before LoadPlayerPanels draws them, and
    ''' the timers start only after the form is filled.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            goLog.StartProc("frmGame.Form_Load()")
            ' The header shows the game count; ResetForm(False) rewrites it after each save.
            lvGames.Columns.Add(String.Format("Session Games ({0})", poSession.Games.Count), lvGames.ClientSize.Width)
            ' Images go in the order 8, 9, 15 ball because list items use GameTypeID - 1 as the
            ' image index, so this order must follow the game type numbering.
            lvGames.SmallImageList = New ImageList With {.ColorDepth = ColorDepth.Depth32Bit}
            lvGames.SmallImageList.Images.Add(My.Resources.Ball_8_24x24)
            lvGames.SmallImageList.Images.Add(My.Resources.Ball_9_24x24)
            lvGames.SmallImageList.Images.Add(My.Resources.Ball_15_24x24)

            LoadData()
            LoadPlayerPanels()
            BuildGameTypeMenu()

            Dim oToolTip As New ToolTip With {.AutoPopDelay = 5000, .InitialDelay = 1000, .ReshowDelay = 500, .ShowAlways = False}
            oToolTip.SetToolTip(lblGameTime, "Reset Timer")

            tmrSession.Start()
            tmrGame.Start()
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try
    End Sub

    ''' <summary>
    ''' Pops the first two queued players onto the table and lists the games the session already
    ''' holds.
    ''' </summary>
    Private Sub LoadData()
        poPlayer1 = pqPlayers.Pop
        poPlayer2 = pqPlayers.Pop

        ' Blank tags make each panel loader see a changed player ID and draw the panel on first
        ' load; a Nothing tag would fail at Tag.ToString.
        lblPlayer1.Tag = ""
        lblPlayer2.Tag = ""

        If poSession.Games.Count > 0 Then
            For Each oGame As Game In poSession.Games.Values
                ' Each line reads player 1, then "defeated" or "was defeated by" depending on
                ' whether player 1's Win is 1, then player 2, the score and the game time. The
                ' game's type picks the ball image.
                lvGames.Items.Add(oGame.ID, String.Format("{0} {1} {2} ({3}-{4}) - {5}", _
                                                          oGame.Players(1).Name, _
                                                          If(oGame.Players(1).Win = 1, "defeated", "was defeated by"), _
                                                          oGame.Players(2).Name,
                                                          oGame.Players(1).Score, oGame.Players(2).Score, _
                                                          oGame.TimeDisplay), oGame.GameTypeID - 1)
            Next
        End If
    End Sub

    Private Sub LoadPlayerPanels()
        LoadPlayer1Panel()
        LoadPlayer2Panel()
    End Sub

    ''' <summary>
    ''' Redraws name, picture and rank bar only when the player's sID differs from the one cached in
    ''' lblPlayer1.Tag. The win/loss label is refreshed on every call, so counts changed by a save
    ''' show at once.
    ''' </summary>
    Private Sub LoadPlayer1Panel()
        Try
            Dim iRank As Double
            goLog.StartProc("frmGame.LoadPlayer1Panel()")
            If poPlayer1 IsNot Nothing Then
                If poPlayer1.sID <> lblPlayer1.Tag.ToString Then
                    lblPlayer1.Text = poPlayer1.Name
                    lblPlayer1.Tag = poPlayer1.sID
                    ' An empty or missing image path falls back to the built-in unknown-player
                    ' picture.
                    If poPlayer1.ImagePath.Length > 0 AndAlso System.IO.File.Exists(poPlayer1.ImagePath) Then
                        imgPlayer1.Image = Image.FromFile(poPlayer1.ImagePath)
                    Else
                        imgPlayer1.Image = My.Resources.PlayerUnknown_76x100
                    End If

                    Dim oFillColor As Color = Color.Orange
                    Dim iWidth As Integer = imgPlayer1Rank.Width
                    Dim iHeight As Integer = imgPlayer1Rank.Height
                    Dim oBitmap As New Bitmap(iWidth, iHeight)
                    Dim oGraphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(oBitmap)
                    oGraphics.SmoothingMode = SmoothingMode.AntiAlias

                    ' Rank is indexed by game type minus one; cribbage keeps no rank and draws an
                    ' empty bar.
                    Select Case peGameType
                        Case GameTypes.EightBall : iRank = poPlayer1.Rank(peGameType - 1)
                        Case GameTypes.NineBall : iRank = poPlayer1.Rank(peGameType - 1)
                        Case GameTypes.Cribbage : iRank = 0 ' no cribbage rank is kept
                        Case Else : iRank = 0
                    End Select
                    ' Bar colour bands: above 50 green, above 30 dark orange, above 0 crimson. A
                    ' rank of 0 or below keeps orange but has zero width.
                    Select Case iRank
                        Case Is > 50
                            oFillColor = Color.ForestGreen
                        Case Is > 30
                            oFillColor = Color.DarkOrange
                        Case Is > 0
                            oFillColor = Color.Crimson
                    End Select
                    ' Rank is read as a percentage of the bar width. Example: a 200-pixel bar and
                    ' rank 45 give 90 pixels in dark orange, and the polygon slants the right end
                    ' from 80 at the bottom to 90 at the top.
                    Dim iFillWidth As Integer = Convert.ToInt32(iWidth * (iRank / 100))
                    Dim oPath As New GraphicsPath
                    oPath.AddPolygon(New Point() {New Point(0, iHeight), New Point(iFillWidth - 10, iHeight), New Point(iFillWidth, 0), New Point(0, 0)})
                    ' The fill rectangle uses the form's Height, so the clip to the polygon is
                    ' what keeps the fill inside the bar's shape.
                    oGraphics.SetClip(oPath)
                    Using oBrush As New SolidBrush(oFillColor)
                        oGraphics.FillRectangle(oBrush, 0, 0, iFillWidth, Height)
                    End Using

                    imgPlayer1Rank.Image = oBitmap
                End If
                lblPlayer1WL.Text = String.Format("{0}/{1}", poPlayer1.Wins, poPlayer1.Losses)
            End If
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the player 1 loader, for the right-hand panel, with the sID cached in
    ''' lblPlayer2.Tag.
    ''' </summary>
    Private Sub LoadPlayer2Panel()
        Try
            Dim iRank As Double
            goLog.StartProc("frmGame.LoadPlayer2Panel()")
            If poPlayer2 IsNot Nothing Then
                If poPlayer2.sID <> lblPlayer2.Tag.ToString Then
                    lblPlayer2.Text = poPlayer2.Name
                    lblPlayer2.Tag = poPlayer2.sID
                    If poPlayer2.ImagePath.Length > 0 AndAlso System.IO.File.Exists(poPlayer2.ImagePath) Then
                        imgPlayer2.Image = Image.FromFile(poPlayer2.ImagePath)
                    Else
                        imgPlayer2.Image = My.Resources.PlayerUnknown_76x100
                    End If
                    Dim oFillColor As Color = Color.Orange
                    Dim iWidth As Integer = imgPlayer2Rank.Width
                    Dim iHeight As Integer = imgPlayer2Rank.Height
                    Dim oBitmap As New Bitmap(iWidth, iHeight)
                    Dim oGraphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(oBitmap)
                    oGraphics.SmoothingMode = SmoothingMode.AntiAlias

                    ' Cribbage keeps no rank; other types index Rank by game type minus one.
                    iRank = If(peGameType = GameTypes.Cribbage, 0, poPlayer2.Rank(peGameType - 1))
                    Select Case iRank
                        Case Is > 50
                            oFillColor = Color.ForestGreen
                        Case Is > 30
                            oFillColor = Color.DarkOrange
                        Case Is > 0
                            oFillColor = Color.Crimson
                    End Select
                    Dim iFillWidth As Integer = Convert.ToInt32(iWidth * (iRank / 100))
                    Dim oPath As New GraphicsPath
                    oPath.AddPolygon(New Point() {New Point(0, iHeight), New Point(iFillWidth - 10, iHeight), New Point(iFillWidth, 0), New Point(0, 0)})
                    oGraphics.SetClip(oPath)
                    Using oBrush As New SolidBrush(oFillColor)
                        oGraphics.FillRectangle(oBrush, 0, 0, iFillWidth, Height)
                    End Using

                    imgPlayer2Rank.Image = oBitmap
                End If
                lblPlayer2WL.Text = String.Format("{0}/{1}", poPlayer2.Wins, poPlayer2.Losses)
            End If
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try
    End Sub

    ''' <summary>
    ''' While the results panel is up, only Escape acts here, cancelling through ResetForm(True).
    ''' Otherwise 1 and 2, on the top row or the numpad, act as a click on that player's picture.
    ''' Shift turns it into a right click that opens the award menu.
    ''' </summary>
    Private Sub Form_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            goLog.StartProc("frmGame.Form_KeyUp(KeyCode: " & e.KeyCode & ")")

            If pnlResults.Visible Then
                If e.KeyCode = Keys.Escape Then ResetForm(True)
            Else
                Select Case e.KeyCode
                    Case Keys.D1, Keys.NumPad1
                        imgPlayer_MouseUp(imgPlayer1, _
                                          New MouseEventArgs(If(e.Shift, MouseButtons.Right, MouseButtons.Left), 1, _
                                           imgPlayer1.Bounds.Left + imgPlayer1.Bounds.Width \ 2, imgPlayer1.Bounds.Top + imgPlayer1.Bounds.Height \ 2, 0))
                    Case Keys.D2, Keys.NumPad2
                        imgPlayer_MouseUp(imgPlayer2, _
                                          New MouseEventArgs(If(e.Shift, MouseButtons.Right, MouseButtons.Left), 1, _
                                           imgPlayer2.Bounds.Left + imgPlayer2.Bounds.Width \ 2, imgPlayer2.Bounds.Top + imgPlayer2.Bounds.Height \ 2, 0))
                End Select
            End If

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try
    End Sub

    ''' <summary>
    ''' Stores the sender first, because both the menu handler and ShowResultsPanel read
    ''' poimgPlayer. The right button opens a freshly built award menu at the click point. Any other
    ''' button shows results with the current peAward, which is None unless a menu item set it.
    ''' </summary>
    Private Sub imgPlayer_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) _
        Handles imgPlayer1.MouseUp, imgPlayer2.MouseUp
        Try
            goLog.StartProc("frmGame.imgPlayer_MouseUp()")
            poimgPlayer = DirectCast(sender, PictureBox)
            If e.Button = Windows.Forms.MouseButtons.Right Then
                GeneratePlayerContextMenu.Show(poimgPlayer, e.Location)
            Else
                ShowResultsPanel()
            End If
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try
    End Sub

    ''' <summary>
    ''' Stops the game clock, decides the winner, fills the result panel and presets the score
    ''' boxes; cmdSaveScoredGame_Click later reads what is set here.
    ''' </summary>
    Private Sub ShowResultsPanel()
        Try
            goLog.StartProc("frmGame.ShowResultsPanel()")
            tmrGame.Stop()
            ' The clicked side wins unless the award is a loser's fault (scratch or game ball
            ' early), in which case the other side wins. The clicked player's ID becomes piAwardee
            ' either way. Example: Scratch On The Game Ball on player 2 in eight ball gives
            ' piWinningTeam 1, player 2's ID as awardee, and locked scores of 10 and 7.
            Select Case poimgPlayer.Name
                Case "imgPlayer1"
                    Select Case peAward
                        Case Awards.None, Awards.GameBallOnBreak, Awards.BreakAndRun, Awards.Shutout, Awards.OneShot
                            piWinningTeam = 1
                        Case Awards.ScratchOnGameBall, Awards.GameBallEarly
                            piWinningTeam = 2
                    End Select
                    piAwardee = poPlayer1.ID
                Case "imgPlayer2"
                    Select Case peAward
                        Case Awards.None, Awards.GameBallOnBreak, Awards.BreakAndRun, Awards.Shutout, Awards.OneShot
                            piWinningTeam = 2
                        Case Awards.ScratchOnGameBall, Awards.GameBallEarly
                            piWinningTeam = 1
                    End Select
                    piAwardee = poPlayer2.ID
            End Select

            lblTeam1Names.Text = lblPlayer1.Text
            lblTeam2Names.Text = lblPlayer2.Text

            ' Eight ball gives the winner 10. The loser's box is left blank and red for typing
            ' after a plain win, break-n-run or game ball early. It is set to 0 after game ball on
            ' break or shut out, and to 7 after a scratch. Nine ball is a locked 1-0.
            If piWinningTeam = 1 Then
                pnlPlayer1Sub.BackColor = Color.ForestGreen
                pnlPlayer2Sub.BackColor = Color.Red
                lblDefeated.Text = "Defeated"
                Select Case peGameType
                    Case GameTypes.EightBall
                        txtTeam1Score.Text = "10"
                        txtTeam1Score.Enabled = False
                        With txtTeam2Score
                            Select Case peAward
                                Case Awards.None, Awards.BreakAndRun, Awards.GameBallEarly
                                    .Text = ""
                                    .Enabled = True
                                    .BackColor = Color.Crimson
                                    .ForeColor = Color.WhiteSmoke
                                Case Awards.GameBallOnBreak, Awards.Shutout
                                    .Text = "0"
                                    .Enabled = False
                                Case Awards.ScratchOnGameBall
                                    .Text = "7"
                                    .Enabled = False
                            End Select
                        End With
                    Case GameTypes.NineBall
                        txtTeam1Score.Text = "1"
                        txtTeam2Score.Text = "0"
                        txtTeam1Score.Enabled = False
                        txtTeam2Score.Enabled = False
                End Select
            Else
                pnlPlayer1Sub.BackColor = Color.Red
                pnlPlayer2Sub.BackColor = Color.ForestGreen
                lblDefeated.Text = "Was defeated by"
                Select Case peGameType
                    Case GameTypes.EightBall
                        txtTeam2Score.Text = "10"
                        txtTeam2Score.Enabled = False
                        With txtTeam1Score
                            Select Case peAward
                                Case Awards.None, Awards.BreakAndRun, Awards.GameBallEarly
                                    .Text = ""
                                    .Enabled = True
                                    .BackColor = Color.Crimson
                                    .ForeColor = Color.WhiteSmoke
                                Case Awards.GameBallOnBreak, Awards.Shutout
                                    .Text = "0"
                                    .Enabled = False
                                Case Awards.ScratchOnGameBall
                                    .Text = "7"
                                    .Enabled = False
                            End Select
                        End With
                    Case GameTypes.NineBall
                        txtTeam1Score.Text = "0"
                        txtTeam2Score.Text = "1"
                        txtTeam1Score.Enabled = False
                        txtTeam2Score.Enabled = False
                End Select
            End If

            ' Cribbage skipped the presets above, so both boxes are cleared and opened for typing
            ' here; only team 1's box is coloured.
            Select Case peGameType
                Case GameTypes.EightBall
                    txtTeam1Score.Visible = True
                    txtTeam2Score.Visible = True
                Case GameTypes.Cribbage
                    txtTeam1Score.Text = ""
                    txtTeam2Score.Text = ""
                    txtTeam1Score.Visible = True
                    txtTeam2Score.Visible = True
                    txtTeam1Score.Enabled = True
                    txtTeam2Score.Enabled = True
                    txtTeam1Score.BackColor = Color.Crimson
                    txtTeam1Score.ForeColor = Color.WhiteSmoke
            End Select

            ' A None award clears text left from the previous game; skip and remove never reach
            ' this panel.
            Select Case peAward
                Case Awards.BreakAndRun
                    lblAward.Text = "Winner got a Break-n-Run!"
                Case Awards.GameBallEarly
                    lblAward.Text = "Loser dropped the Game ball out of turn!"
                Case Awards.GameBallOnBreak
                    lblAward.Text = "Winner pocketed the object ball on the break!"
                Case Awards.ScratchOnGameBall
                    lblAward.Text = "Loser scratched on the Game ball!"
                Case Awards.Shutout
                    lblAward.Text = "Winner shut out the competition!"
                Case Awards.OneShot
                    lblAward.Text = "Winner pocketed the 9 ball off the 1 ball!"
                Case Awards.None
                    lblAward.Text = ""
            End Select

            pnlResults.Visible = True
            ' Focus moves to the save button so keys typed next reach cmdSaveScoredGame_KeyUp.
            cmdSaveScoredGame.Focus()
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try
    End Sub

    ''' <summary>
    ''' Score boxes never hold focus outside cribbage, so keys typed while the results panel is up
    ''' arrive here on the save button. Enter and Space are left alone so they still click it. Any
    ''' other key replaces the loser's score with one character, unless the award locked it. Team
    ''' 2's box is the loser's box when team 1 won, otherwise team 1's. Example: key D5 or NumPad5
    ''' gives "5". A key that is not a digit fails the parse and clears the box.
    ''' </summary>
    Private Sub cmdSaveScoredGame_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles cmdSaveScoredGame.KeyUp
        Try
            goLog.StartProc(String.Format("frmGame.cmdSaveScoredGame_KeyUp(KeyCode:={0})", e.KeyCode))
            If e.KeyCode <> Keys.Enter AndAlso e.KeyCode <> Keys.Space Then
                ' Numpad digits give the same character as the digit keys above the letters.
                Dim sKey As String = If(e.KeyCode >= Keys.NumPad0 AndAlso e.KeyCode <= Keys.NumPad9, CInt(e.KeyCode - Keys.NumPad0).ToString, Convert.ToChar(e.KeyValue).ToString)
                If piWinningTeam = 1 Then
                    Select Case peGameType
                        Case GameTypes.NineBall
                        Case Else
                            ' A score the award has locked stays as it is.
                            If txtTeam2Score.Enabled Then txtTeam2Score.Text = sKey
                    End Select
                    ' Only a single character goes on to the checks; any other text, including an
                    ' empty box, ends up empty.
                    If txtTeam2Score.Text.Length = 1 Then
                        Dim iNumValue As Integer = 0
                        If Integer.TryParse(txtTeam2Score.Text, iNumValue) Then
                            Select Case peGameType
                                Case GameTypes.EightBall
                                    ' Loser scores are capped at 7 in eight ball and cribbage.
                                    ' Example: key 9 gives "9", which becomes "7".
                                    If ToInt(txtTeam2Score.Text) > 7 Then txtTeam2Score.Text = "7"
                                Case GameTypes.Cribbage
                                    If ToInt(txtTeam2Score.Text) > 7 Then txtTeam2Score.Text = "7"
                            End Select
                            Select Case peAward
                                Case Awards.GameBallEarly
                                    ' After a game-ball-early award, a loser score above 6 clears
                                    ' the box and must be typed again.
                                    If ToInt(txtTeam2Score.Text) > 6 Then txtTeam2Score.Text = ""
                            End Select
                        Else
                            txtTeam2Score.Text = ""
                        End If
                    Else
                        txtTeam2Score.Text = ""
                    End If
                Else
                    Select Case peGameType
                        Case GameTypes.NineBall
                        Case Else
                            If txtTeam1Score.Enabled Then txtTeam1Score.Text = sKey
                    End Select
                    If txtTeam1Score.Text.Length = 1 Then
                        Dim iNumValue As Integer = 0
                        If Integer.TryParse(txtTeam1Score.Text, iNumValue) Then
                            Select Case peGameType
                                Case GameTypes.EightBall
                                    If ToInt(txtTeam1Score.Text) > 7 Then txtTeam1Score.Text = "7"
                                Case GameTypes.Cribbage
                                    If ToInt(txtTeam1Score.Text) > 7 Then txtTeam1Score.Text = "7"
                            End Select
                            Select Case peAward
                                Case Awards.GameBallEarly
                                    If ToInt(txtTeam1Score.Text) > 6 Then txtTeam1Score.Text = ""
                            End Select
                        Else
                            txtTeam1Score.Text = ""
                        End If
                    Else
                        txtTeam1Score.Text = ""
                    End If
                End If
                ' Marks the key as used so the button does not process it further.
                e.SuppressKeyPress = True
                e.Handled = True
            End If
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try
    End Sub

    ''' <summary>
    ''' Saves only while the results panel is up and both boxes hold text, so Enter before the
    ''' loser's score is typed does nothing.
    ''' </summary>
    Private Sub cmdSaveScoredGame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cmdSaveScoredGame.Click
        Try
            goLog.StartProc("frmGame.cmdSaveScoredGame_Click()")
            If pnlResults.Visible AndAlso txtTeam1Score.Text.Length > 0 AndAlso txtTeam2Score.Text.Length > 0 Then
                ' The stored players are new GamePlayer objects carrying only ID, win flag, score
                ' and any award, keyed 1 and 2 in Players. The award goes on the game and on
                ' whichever player's ID matches piAwardee.
                Dim oGame As New Game With {.GameTypeID = peGameType, .Time = piGameTime}
                Dim oPlayer1 As GamePlayer = New GamePlayer
                oPlayer1.ID = poPlayer1.ID
                oPlayer1.Win = If(piWinningTeam = 1, 1, 0)
                oPlayer1.Score = ToInt(txtTeam1Score.Text)
                If piAwardee = poPlayer1.ID Then
                    oPlayer1.AwardID = peAward
                    oGame.AwardID = peAward
                End If
                oGame.Players.Add(1, oPlayer1)
                Dim oPlayer2 As GamePlayer = New GamePlayer
                oPlayer2.ID = poPlayer2.ID
                oPlayer2.Win = If(piWinningTeam = 2, 1, 0)
                oPlayer2.Score = ToInt(txtTeam2Score.Text)
                If piAwardee = poPlayer2.ID Then
                    oPlayer2.AwardID = peAward
                    oGame.AwardID = peAward
                End If
                oGame.Players.Add(2, oPlayer2)
                poSession.Games.Add(oGame)
                If peAward <> Awards.None Then
                    ' With an award, the line names it through GetAwardText. Example: team 1's
                    ' names, then "defeated" or "was defeated by", then team 2's names, then "with
                    ' a Shut Out (10-0)" and the game time.
                    lvGames.Items.Add(oGame.ID, String.Format("{0} {1} {2} with a {3} ({4}-{5}) - {6}", _
                                            lblTeam1Names.Text, lblDefeated.Text.ToLower, lblTeam2Names.Text, _
                                            GetAwardText(peAward), txtTeam1Score.Text, txtTeam2Score.Text, oGame.TimeDisplay), peGameType - 1)
                Else
                    lvGames.Items.Add(oGame.ID, String.Format("{0} {1} {2} ({3}-{4}) - {5}", _
                                            lblTeam1Names.Text, lblDefeated.Text.ToLower, lblTeam2Names.Text, _
                                            txtTeam1Score.Text, txtTeam2Score.Text, oGame.TimeDisplay), peGameType - 1)
                End If

                ' Win and loss counts go on the live table players, so LoadPlayerPanels shows them
                ' in the win/loss labels.
                poPlayer1.Wins += If(piWinningTeam = 1, 1, 0)
                poPlayer1.Losses += If(piWinningTeam = 2, 1, 0)
                poPlayer2.Wins += If(piWinningTeam = 2, 1, 0)
                poPlayer2.Losses += If(piWinningTeam = 1, 1, 0)

                ' The loser goes back into the queue before GetNextPlayer pops. ResetForm runs
                ' last because GetNextPlayer still needs piWinningTeam.
                If piWinningTeam = 1 Then
                    pqPlayers.Push(poPlayer2)
                Else
                    pqPlayers.Push(poPlayer1)
                End If
                GetNextPlayer()
                LoadPlayerPanels()
                ResetForm(False)
            End If
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try
    End Sub

    ''' <summary>
    ''' Refills the loser's seat from the queue: player 2's seat when team 1 won, otherwise player
    ''' 1's, which is also the case when piWinningTeam is 0.
    ''' </summary>
    Private Sub GetNextPlayer()
        Try
            goLog.StartProc("frmGame.GetNextPlayer()")
            If piWinningTeam = 1 Then
                poPlayer2 = pqPlayers.Pop
            Else
                poPlayer1 = pqPlayers.Pop
            End If
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try
    End Sub

    ''' <summary>
    ''' Clears per-game state and restores the score boxes. When bCancel is True the running game
    ''' time is kept; when False it is zeroed and the header count is updated after a save. The game
    ''' timer restarts either way, and the form takes focus so the number keys reach Form_KeyUp
    ''' again.
    ''' </summary>
    Private Sub ResetForm(ByVal bCancel As Boolean)
        Try
            goLog.StartProc(String.Format("frmGame.ResetForm({0})", bCancel))
            piWinningTeam = 0
            peAward = Awards.None
            piAwardee = 0
            poimgPlayer = Nothing
            pnlResults.Visible = False
            With txtTeam1Score
                .Visible = True
                .Enabled = True
                .Text = ""
                .BackColor = Color.WhiteSmoke
                .ForeColor = Color.Black
            End With
            With txtTeam2Score
                .Visible = True
                .Enabled = True
                .Text = ""
                .BackColor = Color.WhiteSmoke
                .ForeColor = Color.Black
            End With
            pnlPlayer1Sub.BackColor = Color.Transparent
            pnlPlayer2Sub.BackColor = Color.Transparent
            If bCancel = False Then
                piGameTime = 0
                lvGames.Columns(0).Text = String.Format("Session Games ({0})", poSession.Games.Count)
            End If
            tmrGame.Start()
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        Finally
            Me.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Award name used in list view lines; skip, remove and None give an empty string.
    ''' </summary>
    Private Function GetAwardText(ByVal eAward As Awards) As String
        Select Case eAward
            Case Awards.BreakAndRun : Return "Break and Run"
            Case Awards.GameBallEarly : Return "Game Ball Early"
            Case Awards.GameBallOnBreak : Return "Game Ball On Break"
            Case Awards.OneShot : Return "One Shot"
            Case Awards.ScratchOnGameBall : Return "Scratch On Game Ball"
            Case Awards.Shutout : Return "Shut Out"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' Resets the game clock; the label shows the new time on the next tick.
    ''' </summary>
    Private Sub lblGameTime_Click(sender As Object, e As EventArgs) Handles lblGameTime.Click
        piGameTime = 0
    End Sub

    ''' <summary>
    ''' Swaps the label's icon while the pointer is over it, matching the "Reset Timer" tooltip set
    ''' in Form_Load.
    ''' </summary>
    Private Sub lblGameTime_MouseEnter(sender As Object, e As EventArgs) Handles lblGameTime.MouseEnter
        lblGameTime.Image = My.Resources.undo_selected_24x24
    End Sub

    Private Sub lblGameTime_MouseLeave(sender As Object, e As EventArgs) Handles lblGameTime.MouseLeave
        lblGameTime.Image = My.Resources.undo_24x24
    End Sub

#End Region

End Class
