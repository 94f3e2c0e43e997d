''' <summary>
''' Holds one game type's totals for a player. Every count starts at zero, and Dashboard computes
''' Rank from Wins and Losses.
''' </summary>
Public Class DashboardSummary
  Property Games As Integer = 0
  Property Wins As Integer = 0
  Property Losses As Integer = 0
  Property Score As Integer = 0
  Property GameBallOnBreak As Integer = 0
  Property BreakAndRun As Integer = 0
  Property ShutOut As Integer = 0
  Property OneShot As Integer = 0
  Property ScratchOnGameBall As Integer = 0
  Property GameBallEarly As Integer = 0
  Property Rank As Double = 0
End Class
