''' <summary>
''' Holds a player's name, contact details and image path, loaded from spGetPlayer or a data row and
''' written back through spSavePlayer. History and Dashboard are built from the current ID on first
''' read and then kept, so their queries run only when needed. The setters mark the player dirty,
''' and Save writes only dirty or unsaved players, inserting when there is no ID. ToGamePlayer turns
''' a player into a GamePlayer that carries both game-type ranks.
''' </summary>
Public Class Player
  Inherits BaseClasses.CollectionItem


#Region " Property Variables "
  Private psName As String = ""
  Private psImagePath As String = ""
  Private psEMail As String = ""
  Private psPhone As String = ""
  Private poHistory As Games
  Private poDashboard As Dashboard
#End Region


#Region " Properties "
  Public Property Name As String
    <DebuggerStepThrough()>
    Get
      Return psName
    End Get
    <DebuggerStepThrough()>
    Set(value As String)
      psName = value
      pbDirty = True
    End Set
  End Property
  Public Property ImagePath As String
    <DebuggerStepThrough()>
    Get
      Return psImagePath
    End Get
    <DebuggerStepThrough()>
    Set(value As String)
      psImagePath = value
      pbDirty = True
    End Set
  End Property
  Public Property EMail As String
    <DebuggerStepThrough()>
    Get
      Return psEMail
    End Get
    <DebuggerStepThrough()>
    Set(value As String)
      psEMail = value
      pbDirty = True
    End Set
  End Property
  Public Property Phone As String
    <DebuggerStepThrough()>
    Get
      Return psPhone
    End Get
    <DebuggerStepThrough()>
    Set(value As String)
      psPhone = value
      pbDirty = True
    End Set
  End Property
  Public Property History As Games
    Get
      If poHistory Is Nothing Then
        ' Built once from whatever ID the player has at first read; a later ID change does not
        ' rebuild it.
        poHistory = New Games(piID)
      End If
      Return poHistory
    End Get
    Set(value As Games)
      poHistory = value
    End Set
  End Property
  Public Property Dashboard As Dashboard
    Get
      If poDashboard Is Nothing Then
        ' First read runs the summary query for the current ID. Errors from that query reach the
        ' caller of this getter.
        poDashboard = New Dashboard(piID)
      End If
      Return poDashboard
    End Get
    Set(value As Dashboard)
      poDashboard = value
    End Set
  End Property
#End Region


#Region " Constructors "
  <DebuggerStepThrough()>
  Public Sub New()
  End Sub


  <DebuggerStepThrough()>
  Public Sub New(iPlayerID As Integer)
    Load(iPlayerID)
  End Sub


  <DebuggerStepThrough()>
  Public Sub New(drPlayer As DataRow)
    Load(drPlayer)
  End Sub
#End Region


#Region " Methods "
  ''' <summary>
  ''' Loads a player
  ''' </summary>
  ''' <param name="iPlayerID">ID of the player</param>
  ''' <returns>Player record</returns>
  Public Overloads Function Load(iPlayerID As Integer) As Boolean
    Try
      ' IDs of 0 or below skip the database; the method returns True and leaves the fields
      ' unchanged.
      If iPlayerID > 0 Then
        goDatabase.Parameters.Add("@PlayerID", iPlayerID)
        Using dtPlayer As DataTable = goDatabase.GetDataTable("spGetPlayer", "Player")
          If dtPlayer IsNot Nothing AndAlso dtPlayer.Rows.Count > 0 Then
            ' Only the first returned row is used.
            Load(dtPlayer.Rows(0))
          End If
        End Using
      End If
      Return True
    Catch ex As Exception
      goLog.StartProc($"Player.Load({iPlayerID})")
      goLog.StopProc("", ex)
      If gbIsIDE Then Stop
      Return False
    End Try
  End Function


  ''' <summary>
  ''' Loads managed data from a data record
  ''' </summary>
  ''' <param name="drPlayer">Data record</param>
  ''' <returns>True if successful</returns>
  Public Overrides Function Load(drPlayer As DataRow) As Boolean
    Try
      ' The row must contain PlayerID, Name, EMail, Phone and ImagePath columns; a missing one
      ' throws, and the method returns False.
      piID = ToInt("0" & drPlayer("PlayerID").ToString)
      psName = If(drPlayer("Name").ToString, "")
      psEMail = If(drPlayer("EMail").ToString, "")
      psPhone = If(drPlayer("Phone").ToString, "")
      psImagePath = If(drPlayer("ImagePath").ToString, "")
      ' Fields are written directly rather than through the setters, and dirty is then cleared, so
      ' a freshly loaded player is not saved again.
      pbDirty = False
      Return True
    Catch ex As Exception
      goLog.StartProc("Player.Load()")
      goLog.StopProc("", ex)
      If gbIsIDE Then Stop
      Return False
    End Try
  End Function


  ''' <summary>
  ''' Save a player
  ''' </summary>
  ''' <returns>True if successful</returns>
  Public Overrides Function Save() As Boolean
    Try
      If pbDirty OrElse piID < 1 Then   ' save only if dirty
        With goDatabase.Parameters
          .Add("@Name", psName)
          .Add("@EMail", psEMail)
          .Add("@Phone", psPhone)
          .Add("@ImagePath", psImagePath)
        End With
        If piID > 0 Then
          goDatabase.Parameters.Add("@PlayerID", piID)
          goDatabase.Execute("spSavePlayer")
        Else
          ' With no ID the procedure inserts, and its integer result becomes the ID; Players.Save
          ' then rebuilds its keys because of this.
          piID = goDatabase.GetInt("spSavePlayer")
        End If
        pbDirty = False
      End If
      Return True
    Catch ex As Exception
      goLog.StartProc($"Player.Save({piID})")
      goLog.StopProc("", ex)
      If gbIsIDE Then Stop
      Return False
    End Try
  End Function


  Public Function ToGamePlayer() As GamePlayer
    Dim lRank As New List(Of Integer)
    ' Reading Dashboard may run the summary query. Rank is a truncated Double, so 70 becomes the
    ' text "70" and then the integer 70.
    lRank.Add(ToInt(Dashboard.EightBall.Rank.ToString))
    lRank.Add(ToInt(Dashboard.NineBall.Rank.ToString))
    ' Copies only the ID, image, name and ranks; Win, Score and AwardID keep their defaults.
    Return New GamePlayer() With {.ID = piID, .ImagePath = psImagePath, .Name = psName, .Rank = lRank}
  End Function
#End Region

End Class
