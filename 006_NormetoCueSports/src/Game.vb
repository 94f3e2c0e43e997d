' Represents one pool game and its players, read from and written to the database through stored
' procedures. Loading by ID fetches rows from spGetGames and passes the table to the table
' overload. That overload takes the game fields from the first row and one player from each row;
' the row overload wraps a single row in a one-row table. Players are keyed 1, 2 and onward in row
' order, and Save sends them to spSaveGame as Player1 to Player4 parameters. The session, type,
' time and player setters mark the game dirty, so Save skips a stored game that has not changed.
Imports Normeto.Database
Imports Normeto.Debugging

''' <history>
''' 8/6/18 Added TimeDisplay
''' </history>
Public Class Game
  Inherits BaseClasses.CollectionItem


#Region " Property Variables "
  Private peGameTypeID As GameTypes = GameTypes.Undefined
  Private piSessionID As Integer = 0
  Private piTime As Integer = 0
  Private pbAwarded As Boolean
  Private peAwardID As Awards
  ''' <summary>
  ''' Keyed by seat number starting at 1. Save always reads keys 1 and 2, and reads keys 3 and 4
  ''' when key 3 exists.
  ''' </summary>
  Private poPlayers As New Dictionary(Of Integer, GamePlayer)
#End Region


#Region " Properties "
  Public Property AwardID As Awards
    <DebuggerStepThrough()>
    Get
      Return peAwardID
    End Get
    <DebuggerStepThrough()>
    Set(value As Awards)
      peAwardID = value
    End Set
  End Property
  Public ReadOnly Property Award As String
    Get
      ' Maps the game's award to display text; None and any unlisted value give an empty string.
      Select Case peAwardID
        Case Awards.BreakAndRun : Return "Break And Run"
        Case Awards.GameBallEarly : Return "Game Ball Early"
        Case Awards.GameBallOnBreak : Return "Game Ball On Break"
        Case Awards.OneShot : Return "One Shot"
        Case Awards.ScratchOnGameBall : Return "Scratch On Game Ball"
        Case Awards.Shutout : Return "Shut out"
        Case Else : Return ""
      End Select
    End Get
  End Property
  Public Property GameTypeID As GameTypes
    <DebuggerStepThrough()>
    Get
      Return peGameTypeID
    End Get
    <DebuggerStepThrough()>
    Set
      peGameTypeID = Value
      pbDirty = True
    End Set
  End Property
  Public ReadOnly Property GameType As String
    <DebuggerStepThrough()>
    Get
      Select Case peGameTypeID
        Case GameTypes.EightBall : Return "8 Ball"
        Case GameTypes.FourteenPoint1Straight : Return "Fourteen.1 Straight"
        Case GameTypes.NineBall : Return "9 Ball"
        Case GameTypes.OnePocket : Return "One Pocket"
        Case GameTypes.TenBall : Return "10 Ball"
        ' Any other game type shows its enum member name.
        Case Else : Return peGameTypeID.ToString
      End Select
    End Get
  End Property
  Public Property SessionID As Integer
    <DebuggerStepThrough()>
    Get
      Return piSessionID
    End Get
    <DebuggerStepThrough()>
    Set
      piSessionID = Value
      pbDirty = True
    End Set
  End Property
  Public Property Time As Integer
    <DebuggerStepThrough()>
    Get
      Return piTime
    End Get
    <DebuggerStepThrough()>
    Set
      piTime = Value
      pbDirty = True
    End Set
  End Property
  Public ReadOnly Property TimeDisplay As String
    <DebuggerStepThrough()>
    Get
      ' Time holds seconds. Under an hour only minutes and seconds show: 125 gives 02:05, while
      ' 3725 gives 01:02:05.
      Dim oTime As TimeSpan = TimeSpan.FromSeconds(piTime)
      If oTime.TotalHours < 1 Then
        Return String.Format("{0:D2}:{1:D2}", oTime.Minutes, oTime.Seconds)
      Else
        Return String.Format("{0:D2}:{1:D2}:{2:D2}", oTime.Hours, oTime.Minutes, oTime.Seconds)
      End If
    End Get
  End Property
  Public Property Players As Dictionary(Of Integer, GamePlayer)
    <DebuggerStepThrough()>
    Get
      Return poPlayers
    End Get
    <DebuggerStepThrough()>
    Set
      poPlayers = Value
      pbDirty = True
    End Set
  End Property
#End Region


#Region " Constructors "
  <DebuggerStepThrough()>
  Sub New()
    ' A new game takes the current time as its created stamp; the loading constructors read it
    ' from the Created column instead.
    pdtCreated = Date.Now
  End Sub


  <DebuggerStepThrough()>
  Sub New(iGameID As Integer)
    Load(iGameID)
  End Sub


  <DebuggerStepThrough()>
  Sub New(dtGame As DataTable)
    Load(dtGame)
  End Sub
#End Region


#Region " Methods "
  ''' <summary>
  ''' Loads game data
  ''' </summary>
  ''' <param name="iGameID">ID of the game</param>
  ''' <returns>Game record</returns>
  Public Overloads Function Load(iGameID As Integer) As Boolean
    Try
      ' Non-positive IDs skip the database and just store the ID, so an unsaved game keeps its
      ' placeholder key.
      If iGameID > 0 Then
        goDatabase.Parameters.Add("@SessionID", iGameID)
        goDatabase.Parameters.Add("@Games", String.Format("<spGetGames><G><ID>{0}</ID></G></spGetGames>", iGameID))
        Using dtGame As DataTable = goDatabase.GetDataTable("spGetGames", "Game")
          If dtGame IsNot Nothing AndAlso dtGame.Rows.Count > 0 Then
            Load(dtGame)
          End If
        End Using
      Else
        piID = iGameID
      End If
      ' Returns True even when no row comes back. Only an exception gives False, after it is
      ' logged and the debugger stops when running in the IDE.
      Return True
    Catch ex As Exception
      goLog.StartProc("Game.Load()")
      goLog.StopProc("", ex)
      If gbIsIDE Then Stop
      Return False
    End Try
  End Function


  ''' <summary>
  ''' Loads game data
  ''' </summary>
  ''' <param name="dtGames">Game records</param>
  ''' <returns>Game record</returns>
  Public Overloads Function Load(dtGames As DataTable) As Boolean
    Try
      If dtGames IsNot Nothing AndAlso dtGames.Rows.Count > 0 Then

        ' Game-level columns come from the first row only, because each row repeats the game with
        ' a different player. The "0" prefix makes an empty or null column read as 0.
        ID = ToInt("0" & dtGames.Rows(0).Item("GameID").ToString)
        piSessionID = ToInt("0" & dtGames.Rows(0).Item("SessionID").ToString)
        peGameTypeID = CType(ToInt("0" & dtGames.Rows(0).Item("GameTypeID").ToString), GameTypes)
        piTime = ToInt("0" & dtGames.Rows(0).Item("Time").ToString)
        ' Created must parse as a date; an empty or bad value throws, and the method returns
        ' False.
        pdtCreated = Convert.ToDateTime(dtGames.Rows(0).Item("Created").ToString)

        ' Player keys count up from 1 in row order, matching the numbered player parameters in
        ' Save.
        Dim iPlayerID As Integer = 1
        For Each dr As DataRow In dtGames.Rows
          Dim iAwardID As Awards = ToInt("0" & dr.Item("AwardID").ToString)
          ' The game's award comes from a row with a positive award ID, and the last such row
          ' wins. A row with 0 leaves the game award unchanged.
          If iAwardID > 0 Then peAwardID = iAwardID
          poPlayers.Add(iPlayerID, New GamePlayer() With {.ID = ToInt("0" & dr.Item("PlayerID").ToString),
                                                        .Name = If(dr.Item("Name").ToString, ""),
                                                        .Win = ToInt("0" & dr.Item("Win").ToString),
                                                        .Score = ToInt("0" & dr.Item("Score").ToString),
                                                        .AwardID = iAwardID})
          iPlayerID += 1
        Next
        ' Loading writes the private fields and then clears dirty, so a freshly loaded game is not
        ' saved again unless it changes.
        pbDirty = False
      End If
      Return True
    Catch ex As Exception
      goLog.StartProc("Game.Load()")
      goLog.StopProc("", ex)
      If gbIsIDE Then Stop
      Return False
    End Try
  End Function


  ''' <summary>
  ''' Loads game data from one row, which holds the game and one of its players
  ''' </summary>
  ''' <param name="drGame">Game record</param>
  ''' <returns>True if successful</returns>
  Public Overrides Function Load(drGame As DataRow) As Boolean
    Dim dtGame As DataTable = drGame.Table.Clone
    ' Clone copies only the schema, so the table holds just this row and the game gets one player,
    ' keyed 1.
    dtGame.ImportRow(drGame)
    Return Load(dtGame)
  End Function


  ''' <summary>
  ''' Save a game under the session it already holds
  ''' </summary>
  ''' <returns>True if successful</returns>
  Public Overrides Function Save() As Boolean
    ' Passing the stored session keeps it, because Save replaces the session only when the
    ' argument is positive.
    Return Save(piSessionID)
  End Function


  ''' <summary>
  ''' Save a game
  ''' </summary>
  ''' <returns>True if successful</returns>
  Public Overloads Function Save(iSessionID As Integer) As Boolean
    Try
      ' A game with no ID, whether 0 or a negative placeholder, is always written, dirty or not.
      If pbDirty OrElse piID < 1 Then   ' save only if dirty

        ' save parent first
        If iSessionID > 0 Then piSessionID = iSessionID

        ' game parameters
        With goDatabase.Parameters
          .Add("@TypeID", peGameTypeID)
          .Add("@SessionID", piSessionID)
          .Add("@Created", pdtCreated)
          .Add("@Time", piTime)

          ' player parameters
          .Add("@Player1ID", poPlayers(1).ID)
          .Add("@Player1Win", poPlayers(1).Win)
          .Add("@Player1Score", poPlayers(1).Score)
          .Add("@Player1Award", poPlayers(1).AwardID)

          .Add("@Player2ID", poPlayers(2).ID)
          .Add("@Player2Win", poPlayers(2).Win)
          .Add("@Player2Score", poPlayers(2).Score)
          .Add("@Player2Award", poPlayers(2).AwardID)

          ' A third player means a four-player game, so key 4 must also exist. With only two
          ' players, the Player3 and Player4 parameters are not sent.
          If poPlayers.ContainsKey(3) Then
            .Add("@Player3ID", poPlayers(3).ID)
            .Add("@Player3Win", poPlayers(3).Win)
            .Add("@Player3Score", poPlayers(3).Score)
            .Add("@Player3Award", poPlayers(3).AwardID)
            .Add("@Player4ID", poPlayers(4).ID)
            .Add("@Player4Win", poPlayers(4).Win)
            .Add("@Player4Score", poPlayers(4).Score)
            .Add("@Player4Award", poPlayers(4).AwardID)

          End If
        End With

        ' A stored game is updated by its ID. Otherwise the procedure inserts the game, and its
        ' integer result becomes the new ID.
        If piID > 0 Then
          goDatabase.Parameters.Add("@GameID", piID)
          goDatabase.Execute("spSaveGame")
        Else
          piID = goDatabase.GetInt("spSaveGame")
        End If
        pbDirty = False
      End If
      Return True
    Catch ex As Exception
      goLog.StartProc($"Game.Save({iSessionID})")
      goLog.StopProc("", ex)
      If gbIsIDE Then Stop
      Return False
    End Try
  End Function
#End Region

End Class
