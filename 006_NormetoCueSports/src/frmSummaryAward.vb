''' <summary>
''' Display Details about a particular player's awards.
''' </summary>
Public Class frmSummaryAward
    ''' <summary>
    ''' PlayerID of player to display awards for.
    ''' </summary>
    Private piPlayerID As Integer = Nothing

    ''' <summary>
    ''' All Games which player was involved and won, for which an award was given.
    ''' </summary>
    Private poGamesAll As Games

    ''' <summary>
    ''' Games In-Which player was awarded: Game Ball on the Break.
    ''' </summary>
    Private poGamesGBoB As Games

    ''' <summary>
    ''' Games In-Which player was awarded: Break And Run.
    ''' </summary>
    Private poGamesBnR As Games

    ''' <summary>
    ''' Games In-Which player was awarded: Shut Out.
    ''' </summary>
    Private poGamesSO As Games

    ''' <summary>
    ''' Games In-Which player was awarded: One Shot.
    ''' </summary>
    Private poGamesOS As Games

    ''' <summary>
    ''' Games In-Which player was awarded: Scratch on the Game Ball.
    ''' </summary>
    Private poGamesSoGB As Games

    ''' <summary>
    ''' Games In-Which player was awarded: Game Ball Early.
    ''' </summary>
    Private poGamesGBE As Games

    ''' <summary>
    ''' Stores counts of how many of each type of award the player has.
    ''' </summary>
    Private poAwardCounts As AwardCounts

    ''' <param name="iPlayerID">PlayerID of player to display awards for.</param>
    Public Sub New(iPlayerID As Integer, oAwardCounts As AwardCounts)

        'This call is required by the IDE designer.
        InitializeComponent()

        'Obtain information on which player awards to display.
        piPlayerID = iPlayerID
        ' poAwardCounts must not be Nothing. LoadData and every click handler read its fields
        ' without checking it.
        poAwardCounts = oAwardCounts
        ' The player name is appended to the designer text, giving "Award Summary - " followed by
        ' the name. The player ID must exist in goPlayers, or the constructor throws before the
        ' form is shown.
        lblHeader.Text &= " - " & goPlayers(piPlayerID).Name
    End Sub

    ''' <summary>
    ''' Initialize listview columns. Populate Listview with relevant data.
    ''' </summary>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Every path out of this method calls StopProc, and the error path also passes the
            ' exception so the log pairs each StartProc with a StopProc.
            goLog.StartProc("frmSummaryAward.Form_Load()")

            'Add columns to the ListView
            With lvDetails.Columns
                ' Columns must stay in the same order as the SubItems added in LoadListview:
                ' Winner, Defeated, Game, Score, Date, Award.
                .Add("Winner", 120)
                .Add("Defeated", 120)
                .Add("Game", 70)
                .Add("Score", 60)
                .Add("Date", 95)
                .Add("Award", 420)
            End With

            ' The delays are in milliseconds. A tooltip appears after 1 second and stays for 5
            ' seconds.
            Dim oToolTip As New ToolTip With {
                .AutoPopDelay = 5000,
                .InitialDelay = 1000,
                .ReshowDelay = 500,
                .ShowAlways = False
            }
            ' The 8-Ball and 9-Ball images have no click handler. The tooltips are their only
            ' behaviour.
            oToolTip.SetToolTip(img8Ball, "8-Ball only")
            oToolTip.SetToolTip(img9Ball, "9-Ball only")

            'Allow form to save position.
            AddSavedListview(lvDetails)

            'Populate form with Player Award details.
            LoadData()

            goLog.StopProc()
        Catch oEx As Exception
            goLog.StopProc(, oEx)
            ' Outside the IDE the exception is only logged and then swallowed. Inside the IDE,
            ' Stop breaks into the debugger.
            If gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Load games which relate to chosen player.
    ''' </summary>
    Public Sub LoadData()
        Try
            ' Calling LoadData again does not re-query. It reloads the cached poGamesAll and
            ' reapplies the grey icons.
            goLog.StartProc("frmSummaryAward.LoadData()")

            'If this is the first time we are querying the data...
            If poGamesAll Is Nothing Then
                ' The parameters go onto the shared goDatabase object right before GetDataTable,
                ' so no other query may run between adding them and the call.
                goDatabase.Parameters.Add("@PlayerID", piPlayerID)
                Using oDT = goDatabase.GetDataTable("spGetAwardsSummary_PlayerID", "Games")
                    'Populate game collection with obtained data.
                    If oDT IsNot Nothing AndAlso oDT.Rows.Count > 0 Then
                        poGamesAll = New Games(oDT)
                    Else
                        ' An empty collection replaces Nothing here, so a player with no award
                        ' games is still cached and the query is not repeated on later calls.
                        poGamesAll = New Games
                    End If
                End Using
            End If

            'Initially show all Award-Winning Games where player won.
            LoadListview(poGamesAll)

            'If the player doesn't have awards of certain type, disable double-click.
            If poAwardCounts.GBoB = 0 Then
                ' Greying the icon and resetting the cursors is only a visual cue. The Click
                ' handlers still fire, and the same zero count check inside each handler is what
                ' skips the query.
                imgGBoB.Image = My.Resources.certificate_gray_32x32
                imgGBoB.Cursor = Cursors.Default
                lblGBoB.Cursor = Cursors.Default
            End If
            If poAwardCounts.BnR = 0 Then
                imgBnR.Image = My.Resources.certificate_gray_32x32
                imgBnR.Cursor = Cursors.Default
                lblBnR.Cursor = Cursors.Default
            End If
            If poAwardCounts.SO = 0 Then
                imgShutOut.Image = My.Resources.certificate_gray_32x32
                imgShutOut.Cursor = Cursors.Default
                lblSO.Cursor = Cursors.Default
            End If
            If poAwardCounts.OS = 0 Then
                imgOneShot.Image = My.Resources.certificate_gray_32x32
                imgOneShot.Cursor = Cursors.Default
                lblOS.Cursor = Cursors.Default
            End If
            If poAwardCounts.SoGB = 0 Then
                imgSoGB.Image = My.Resources.certificate_gray_32x32
                imgSoGB.Cursor = Cursors.Default
                lblSoGB.Cursor = Cursors.Default
            End If
            If poAwardCounts.GBE = 0 Then
                imgGBE.Image = My.Resources.certificate_gray_32x32
                imgGBE.Cursor = Cursors.Default
                lblGBE.Cursor = Cursors.Default
            End If

            goLog.StopProc()
        Catch oEx As Exception
            goLog.StopProc(, oEx)
            If gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Load games collection into ListView.
    ''' </summary>
    Public Sub LoadListview(oGames As Games)
        Try

            goLog.StartProc("frmSummaryAward.LoadListview()")

            'Clear data from ListView.
            lvDetails.Items.Clear()

            ' A Nothing or empty collection leaves the list cleared and shows no rows.
            If oGames IsNot Nothing AndAlso oGames.Count > 0 Then
                'Populate list with games in detail.
                lvDetails.BeginUpdate()
                Try
                For Each oGame In oGames.Values
                    ' Players(1) and (3) fill the Winner column and Players(2) and (4) fill the
                    ' Defeated column, for example "Ann and Bo". The score shows Players(1) before
                    ' Players(2), for example "5-3". Players(1).Award supplies the Award column
                    ' text.
                    Dim oListItem As ListViewItem = lvDetails.Items.Add(
                        oGame.Players(1).Name & If((oGame.Players.ContainsKey(3) AndAlso oGame.Players(3).Name.Length > 0),
                                           " and " & oGame.Players(3).Name, "").ToString)
                    'Defeated player(s).
                    oListItem.SubItems.Add(
                        oGame.Players(2).Name & If((oGame.Players.ContainsKey(4) AndAlso oGame.Players(4).Name.Length > 0),
                                           " and " & oGame.Players(4).Name, "").ToString)
                    'Game Name
                    oListItem.SubItems.Add(" " & oGame.GameType)
                    'Display Score
                    oListItem.SubItems.Add(oGame.Players(1).Score.ToString & "-" & oGame.Players(2).Score.ToString)
                    'Show game creation date as the Award Win Date.
                    oListItem.SubItems.Add(oGame.Created.ToShortDateString)
                    'Get award name.
                    oListItem.SubItems.Add(oGame.Players(1).Award)
                Next
                Finally
                ' EndUpdate pairs with the BeginUpdate above, and both sit inside the same If so
                ' that they stay balanced.
                lvDetails.EndUpdate()
                End Try
            End If
            goLog.StopProc()
        Catch oEx As Exception
            goLog.StopProc(, oEx)
            If gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' All Awards checks no count and reuses poGamesAll, which LoadData fills before the form can
    ''' be clicked.
    ''' </summary>
    Private Sub imgAllAwards_Click(sender As Object, e As EventArgs) Handles imgAllAwards.Click, lblAllAwards.Click
        Try
            goLog.StartProc("frmSummaryAward.imgAllAwards_Click()")

            LoadListview(poGamesAll)

            goLog.StopProc()
        Catch oEx As Exception
            goLog.StopProc(, oEx)
            If gbIsIDE Then Stop
        End Try
    End Sub
    Private Sub imgGBoB_Click(sender As Object, e As EventArgs) Handles imgGBoB.Click, lblGBoB.Click
        Try
            goLog.StartProc("frmSummaryAward.imgGBoB_Click()")
            ' When the count is zero nothing happens, and the list keeps showing whatever filter
            ' was last loaded.
            If poAwardCounts.GBoB > 0 Then
                'If this is the first time we are querying the data...
                If poGamesGBoB Is Nothing Then
                    ' This query runs only on the first click for this award type. Later clicks
                    ' reuse poGamesGBoB for as long as the form stays open.
                    goDatabase.Parameters.Add("@PlayerID", piPlayerID)
                    goDatabase.Parameters.Add("@AwardID", Awards.GameBallOnBreak)
                    Using oDT = goDatabase.GetDataTable("spGetAwardsSummary_PlayerIDAwardID", "Games")
                        'Populate game collection with obtained data.
                        If oDT IsNot Nothing AndAlso oDT.Rows.Count > 0 Then
                            ' The cached collection is never refreshed, so awards recorded after
                            ' the first click do not appear until the form is reopened.
                            poGamesGBoB = New Games(oDT)
                        Else
                            poGamesGBoB = New Games
                        End If
                    End Using
                End If
                LoadListview(poGamesGBoB)
            End If
            goLog.StopProc()
        Catch oEx As Exception
            goLog.StopProc(, oEx)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub imgBnR_Click(sender As Object, e As EventArgs) Handles imgBnR.Click, lblBnR.Click
        Try
            goLog.StartProc("frmSummaryAward.imgBnR_Click()")
            If poAwardCounts.BnR > 0 Then
                'If this is the first time we are querying the data...
                If poGamesBnR Is Nothing Then
                    goDatabase.Parameters.Add("@PlayerID", piPlayerID)
                    goDatabase.Parameters.Add("@AwardID", Awards.BreakAndRun)
                    Using oDT = goDatabase.GetDataTable("spGetAwardsSummary_PlayerIDAwardID", "Games")
                        'Populate game collection with obtained data.
                        If oDT IsNot Nothing AndAlso oDT.Rows.Count > 0 Then
                            poGamesBnR = New Games(oDT)
                        Else
                            poGamesBnR = New Games
                        End If
                    End Using
                End If
                LoadListview(poGamesBnR)
            End If
            goLog.StopProc()
        Catch oEx As Exception
            goLog.StopProc(, oEx)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub imgShutOut_Click(sender As Object, e As EventArgs) Handles imgShutOut.Click, lblSO.Click
        Try
            goLog.StartProc("frmSummaryAward.imgShutOut_Click()")
            If poAwardCounts.SO > 0 Then
                'If this is the first time we are querying the data...
                If poGamesSO Is Nothing Then
                    goDatabase.Parameters.Add("@PlayerID", piPlayerID)
                    goDatabase.Parameters.Add("@AwardID", Awards.Shutout)
                    Using oDT = goDatabase.GetDataTable("spGetAwardsSummary_PlayerIDAwardID", "Games")
                        'Populate game collection with obtained data.
                        If oDT IsNot Nothing AndAlso oDT.Rows.Count > 0 Then
                            poGamesSO = New Games(oDT)
                        Else
                            poGamesSO = New Games
                        End If
                    End Using
                End If
                LoadListview(poGamesSO)
            End If
            goLog.StopProc()
        Catch oEx As Exception
            goLog.StopProc(, oEx)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub imgOneShot_Click(sender As Object, e As EventArgs) Handles imgOneShot.Click, lblOS.Click
        Try
            goLog.StartProc("frmSummaryAward.imgOneShot_Click()")
            If poAwardCounts.OS > 0 Then
                'If this is the first time we are querying the data...
                If poGamesOS Is Nothing Then
                    goDatabase.Parameters.Add("@PlayerID", piPlayerID)
                    goDatabase.Parameters.Add("@AwardID", Awards.OneShot)
                    Using oDT = goDatabase.GetDataTable("spGetAwardsSummary_PlayerIDAwardID", "Games")
                        'Populate game collection with obtained data.
                        If oDT IsNot Nothing AndAlso oDT.Rows.Count > 0 Then
                            poGamesOS = New Games(oDT)
                        Else
                            poGamesOS = New Games
                        End If
                    End Using
                End If
                LoadListview(poGamesOS)
            End If
            goLog.StopProc()
        Catch oEx As Exception
            goLog.StopProc(, oEx)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub imgSoGB_Click(sender As Object, e As EventArgs) Handles imgSoGB.Click, lblSoGB.Click
        Try
            goLog.StartProc("frmSummaryAward.imgSoGB_Click()")
            If poAwardCounts.SoGB > 0 Then
                'If this is the first time we are querying the data...
                If poGamesSoGB Is Nothing Then
                    goDatabase.Parameters.Add("@PlayerID", piPlayerID)
                    goDatabase.Parameters.Add("@AwardID", Awards.ScratchOnGameBall)
                    Using oDT = goDatabase.GetDataTable("spGetAwardsSummary_PlayerIDAwardID", "Games")
                        'Populate game collection with obtained data.
                        If oDT IsNot Nothing AndAlso oDT.Rows.Count > 0 Then
                            poGamesSoGB = New Games(oDT)
                        Else
                            poGamesSoGB = New Games
                        End If
                    End Using
                End If
                LoadListview(poGamesSoGB)
            End If
            goLog.StopProc()
        Catch oEx As Exception
            goLog.StopProc(, oEx)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub imgGBE_Click(sender As Object, e As EventArgs) Handles imgGBE.Click, lblGBE.Click
        Try
            goLog.StartProc("frmSummaryAward.imgGBE_Click()")
            If poAwardCounts.GBE > 0 Then
                'If this is the first time we are querying the data...
                If poGamesGBE Is Nothing Then
                    goDatabase.Parameters.Add("@PlayerID", piPlayerID)
                    goDatabase.Parameters.Add("@AwardID", Awards.GameBallEarly)
                    Using oDT = goDatabase.GetDataTable("spGetAwardsSummary_PlayerIDAwardID", "Games")
                        'Populate game collection with obtained data.
                        If oDT IsNot Nothing AndAlso oDT.Rows.Count > 0 Then
                            poGamesGBE = New Games(oDT)
                        Else
                            poGamesGBE = New Games
                        End If
                    End Using
                End If
                LoadListview(poGamesGBE)
            End If
            goLog.StopProc()
        Catch oEx As Exception
            goLog.StopProc(, oEx)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub frmSummaryAward_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Holding Shift while the form closes sets the global gbShutdown flag. Closing without
        ' Shift leaves the flag unchanged.
        If My.Computer.Keyboard.ShiftKeyDown Then gbShutdown = True
    End Sub
End Class
