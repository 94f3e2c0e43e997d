' Holds games keyed by game ID, built from query rows where each row is one player in one game,
' with consecutive rows sharing a GameID grouped into a single Game. The total play time is cached
' in piTime. It is summed lazily when zero, adjusted by Add and Remove only once already computed,
' and reset by Append and Save. Games with an ID below 1 receive unique negative keys. Save
' persists each game and then re-adds them all, so each is keyed by the ID it holds after saving.
Imports Normeto.Debugging

Public Class Games
    Inherits Dictionary(Of Integer, Game)

#Region " Properties "
    ''' <summary>
    ''' Zero means "not yet summed", so a set of games whose times total zero is re-summed on every
    ''' read.
    ''' </summary>
    Private piTime As Integer
    Public ReadOnly Property Time() As Integer
        Get
            If piTime = 0 AndAlso Me.Count > 0 Then
                For Each game As Game In Me.Values()
                    piTime += game.Time
                Next
            End If
            Return piTime
        End Get
    End Property
    Public ReadOnly Property TimeDisplay() As String
        Get
            Dim ts As TimeSpan = TimeSpan.FromSeconds(Me.Time)
            ' Hours are rebuilt from Days*24+Hours so long totals don't wrap, e.g. 90000 s gives
            ' 25:00:00, while 125 s gives 02:05.
            If ts.TotalHours >= 1 Then
                Return String.Format("{0:D2}:{1:D2}:{2:D2}", ts.Days * 24 + ts.Hours, ts.Minutes, ts.Seconds)
            Else
                Return String.Format("{0:D2}:{1:D2}", ts.Minutes, ts.Seconds)
            End If
        End Get
    End Property
#End Region

#Region " New "
    <DebuggerStepThrough()>
    Public Sub New()
        piTime = 0
    End Sub
    Public Sub New(ByVal iPlayerID As Integer)
        Me.New(iPlayerID, 0)
    End Sub
    Public Sub New(ByVal iPlayerID As Integer, ByVal iSessionID As Integer)
        piTime = 0
        Try
            Dim sSQL As String = ""
            ' A player ID takes precedence over a session ID; with both zero, sSQL stays an empty
            ' string.
            If iPlayerID > 0 Then
                sSQL = String.Format("EXEC spGetGames '<spGetGames><P><ID>{0}</ID></P></spGetGames>'", iPlayerID)
            ElseIf iSessionID > 0 Then
                sSQL = String.Format("EXEC spGetGames '<spGetGames><S><ID>{0}</ID></S></spGetGames>'", iSessionID)
            End If
            Using oDataTable As DataTable = goDatabase.GetDataTable(sSQL, "Games")
                If oDataTable IsNot Nothing Then Load(oDataTable)
            End Using
        Catch ex As Exception
            ' Errors are logged and not rethrown, leaving the collection empty or partly loaded.
            goLog.StartStopProc(String.Format("Games.New({0}, {1})", iPlayerID, iSessionID), "", ex, ErrorState.Error, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try
    End Sub
    <DebuggerStepThrough()>
    Public Sub New(ByVal dtGames As DataTable)
        piTime = 0
        Load(dtGames)
    End Sub
#End Region

    Public Function Load(ByVal dtGames As DataTable) As Boolean
        Me.Clear()
        Return Append(dtGames)
    End Function
    Public Function Append(ByVal dtGames As DataTable) As Boolean
        ' iPlayerCount is the 1-based key of each player within the current game's Players.
        Dim iLastGameID As Integer = 0, iPlayerCount As Integer = 1
        Dim oGame As Game = New Game
        Try
            For Each dr As DataRow In dtGames.Rows
                ' Rows of one game must be adjacent, because only a change from the previous
                ' GameID starts a new Game; prefixing "0" turns an empty column value into "0".
                If iLastGameID <> ToInt("0" & dr("GameID").ToString) Then
                    oGame = New Game
                    oGame.ID = ToInt("0" & dr("GameID").ToString)
                    oGame.SessionID = ToInt("0" & dr("SessionID").ToString)
                    oGame.GameTypeID = CType(ToInt("0" & dr("GameTypeID").ToString), GameTypes)
                    oGame.Time = ToInt("0" & dr("Time").ToString)
                    oGame.Created = Convert.ToDateTime(dr("Created").ToString)
                    iLastGameID = ToInt("0" & dr("GameID").ToString)
                    ' This goes through the Add(Integer, Game) overload, which skips the time
                    ' adjustment here because piTime is still zero.
                    Me.Add(iLastGameID, oGame)
                    iPlayerCount = 1
                End If
                ' A zero award is not copied to the game, so the game keeps the last nonzero award
                ' among its rows.
                Dim oResult As Awards = CType(ToInt("0" & dr("AwardID").ToString), Awards)
                If oResult > 0 Then oGame.AwardID = oResult
                Dim iPlayerID As Integer = ToInt(dr("PlayerID").ToString)
                ' A deleted player is no longer in goPlayers; their games keep an empty dashboard.
                Dim oPlayer As Player = Nothing
                If Not goPlayers.TryGetValue(iPlayerID, oPlayer) Then oPlayer = New Player With {.Dashboard = New Dashboard}
                Dim lRank As New List(Of Integer)
                ' The rank list holds the eight-ball rank at index 0 and the nine-ball rank at
                ' index 1.
                lRank.Add(ToInt(oPlayer.Dashboard.EightBall.Rank.ToString))
                lRank.Add(ToInt(oPlayer.Dashboard.NineBall.Rank.ToString))
                oGame.Players.Add(iPlayerCount, New GamePlayer With {.ID = ToInt("0" & dr("PlayerID").ToString), .Name = If(dr("Name").ToString, ""), .Win = ToInt("0" & dr("Win").ToString), .Score = ToInt("0" & dr("Score").ToString), .AwardID = oResult, .Dashboard = oPlayer.Dashboard, .Rank = lRank, .ImagePath = oPlayer.ImagePath})
                iPlayerCount += 1
            Next
            Return True
        Catch ex As Exception
            goLog.StartStopProc("Games.Append()", "", ex, ErrorState.Error, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
            Return False
        Finally
            ' This runs on success or failure, so the next Time read re-sums the games.
            piTime = 0
        End Try
    End Function

    Public Function Add(ByVal oGame As Game) As Boolean
        Try
            ' Nothing is skipped and still reported as success.
            If oGame IsNot Nothing Then Add(oGame.ID, oGame)
            Return True
        Catch ex As Exception
            goLog.StartStopProc(String.Format("Games.Add({0})", oGame.ID), "", ex, ErrorState.Error, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
            Return False
        End Try
    End Function
    Public Function Add(ByVal oGames As List(Of Game)) As Boolean
        Try
            For Each oGame As Game In oGames
                Add(oGame.ID, oGame)
            Next
            Return True
        Catch ex As Exception
            goLog.StartStopProc("Games.Add(List)", "", ex, ErrorState.Error, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
            Return False
        End Try
    End Function
    Public Function Add(ByVal iID As Integer, ByVal oGame As Game) As Boolean
        Try
            ' When the cache is not computed, the next read will include this game anyway.
            If piTime <> 0 Then piTime += oGame.Time
            If iID < 1 Then
                ' With three games stored, the first temporary ID tried is -4, then -5 and lower
                ' until it is free. The ID is written back so Save can recognize the game as new.
                iID = 0 - (Me.Count + 1)
                While Me.ContainsKey(iID)
                    iID -= 1
                End While
                oGame.ID = iID
            End If
            ' A duplicate key throws, and the exception is logged and returned as False.
            MyBase.Add(iID, oGame)
            Return True
        Catch ex As Exception
            goLog.StartStopProc(String.Format("Games.Add({0})", iID), "", ex, ErrorState.Error, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Shadows only hides Dictionary.Remove, so a call made through a Dictionary reference skips
    ''' the cache adjustment.
    ''' </summary>
    Public Shadows Function Remove(ByVal iID As Integer) As Boolean
        If Me.ContainsKey(iID) Then
            If piTime <> 0 Then piTime -= Me.Item(iID).Time
            Return MyBase.Remove(iID)
        Else
            Return False
        End If
    End Function

    Public Function Save(ByVal iSessionID As Integer) As Boolean
        Try
            If Me.Values.Count > 0 Then
                Dim bHasNewGames As Boolean = False
                For Each oGame As Game In Me.Values
                    If oGame.ID < 1 Then bHasNewGames = True
                    oGame.Save(iSessionID)
                Next
                If bHasNewGames Then
                    ' The values are copied out before Clear, because clearing empties the
                    ' collection they are re-added from. Add(g) keys each game by its current ID,
                    ' and any ID still below 1 gets a fresh negative one.
                    Dim gameitems(Me.Values.Count - 1) As Game
                    Me.Values.CopyTo(gameitems, 0)
                    Me.Clear()
                    ' Resetting the cache first keeps the re-adds from changing it, and the next
                    ' read re-sums it.
                    piTime = 0
                    For Each g As Game In gameitems
                        Me.Add(g)
                    Next
                End If
            End If
            Return True
        Catch ex As Exception
            goLog.StartStopProc("Games.Save()", "", ex, ErrorState.Error, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
            Return False
        End Try
    End Function

End Class
