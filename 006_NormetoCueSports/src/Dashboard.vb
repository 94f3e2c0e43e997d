''' <summary>
''' Holds a player's summary statistics for eight-ball and nine-ball, each in its own
''' DashboardSummary. Load runs the spGetPlayerSummary stored procedure with the player ID and sends
''' each returned row to the summary for its game type. It copies the counts into that summary and
''' computes Rank as a win percentage. The ID constructor loads at once, while the empty constructor
''' leaves both summaries at zero.
''' </summary>
Public Class Dashboard


#Region " Property Variables "
  ''' <summary>
  ''' Both summaries start at zero, so a game type missing from the query result reads as all zeros.
  ''' </summary>
  Private poEightBall As New DashboardSummary
  Private poNineBall As New DashboardSummary
#End Region


#Region " Constructors "
  Public Sub New()
  End Sub


  ''' <summary>
  ''' Runs the database query during construction; any error Load throws reaches the caller.
  ''' </summary>
  Public Sub New(iPlayerID As Integer)
    Load(iPlayerID)
  End Sub
#End Region


#Region " Methods "
  ''' <summary>
  ''' Loads dashboard data
  ''' </summary>
  ''' <param name="iPlayerID">Player ID</param>
  Public Sub Load(iPlayerID As Integer)
    ' Each row holds one game type's totals. Rows for other types are skipped, and a repeated type
    ' overwrites the earlier values. There is no error handling here, so a failed query or a
    ' missing column throws to the caller.
    goDatabase.Parameters.Add("@PlayerID", iPlayerID)
    Using dt As DataTable = goDatabase.GetDataTable("spGetPlayerSummary", "Summary")
      If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
        For Each dr As DataRow In dt.Rows
          ' The "0" prefix turns an empty or null column into the text "0" before ToInt converts
          ' it.
          Dim eGameType As GameTypes = ToInt("0" & dr.Item("GameTypeID").ToString)
          Select Case eGameType
            Case GameTypes.EightBall
              With poEightBall
                .Games = ToInt("0" & dr.Item("Games").ToString)
                .Wins = ToInt("0" & dr.Item("Wins").ToString)
                .Losses = ToInt("0" & dr.Item("Losses").ToString)
                .Score = ToInt("0" & dr.Item("Score").ToString)
                .GameBallOnBreak = ToInt("0" & dr.Item("GameBallOnBreak").ToString)
                .BreakAndRun = ToInt("0" & dr.Item("BreakAndRun").ToString)
                .ShutOut = ToInt("0" & dr.Item("ShutOut").ToString)
                .ScratchOnGameBall = ToInt("0" & dr.Item("ScratchOnGameBall").ToString)
                .GameBallEarly = ToInt("0" & dr.Item("GameBallEarly").ToString)
                ' Rank is the win percentage, truncated. 7 wins and 3 losses give 70, and 2 of 3
                ' give 66. With no wins or losses, Rank is 0.
                .Rank = If(.Wins + .Losses > 0, Math.Truncate(.Wins / (.Wins + .Losses) * 100), 0)
              End With
              Exit Select
            Case GameTypes.NineBall
              With poNineBall
                .Games = ToInt("0" & dr.Item("Games").ToString)
                .Wins = ToInt("0" & dr.Item("Wins").ToString)
                .Losses = ToInt("0" & dr.Item("Losses").ToString)
                .Score = ToInt("0" & dr.Item("Score").ToString)
                .GameBallOnBreak = ToInt("0" & dr.Item("GameBallOnBreak").ToString)
                .BreakAndRun = ToInt("0" & dr.Item("BreakAndRun").ToString)
                ' Nine-ball fills OneShot where eight-ball fills ShutOut; the field each type
                ' skips stays at zero.
                .OneShot = ToInt("0" & dr.Item("OneShot").ToString)
                .ScratchOnGameBall = ToInt("0" & dr.Item("ScratchOnGameBall").ToString)
                .GameBallEarly = ToInt("0" & dr.Item("GameBallEarly").ToString)
                .Rank = If(.Wins + .Losses > 0, Math.Truncate(.Wins / (.Wins + .Losses) * 100), 0)
              End With
              Exit Select
          End Select
        Next
      End If
    End Using
  End Sub
#End Region


#Region " Properties "
  Public Property EightBall As DashboardSummary
    Get
      Return poEightBall
    End Get
    Set(value As DashboardSummary)
      poEightBall = value
    End Set
  End Property
  Public Property NineBall As DashboardSummary
    Get
      Return poNineBall
    End Get
    Set(value As DashboardSummary)
      poNineBall = value
    End Set
  End Property
#End Region

End Class
