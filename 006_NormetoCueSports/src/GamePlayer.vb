''' <history>
''' 2/25/20 Created class
''' </history>
Public Class GamePlayer
  Inherits Player


#Region " Property Variables "
  Private peAwardID As Awards = Awards.None
  Private psAward As String = ""
#End Region


#Region " Properties "
  Public Property AwardID As Awards
    Get
      Return peAwardID
    End Get
    Set(value As Awards)
      ' Setting the award ID also stores its display text, so Award matches the last value set.
      ' None and unlisted values give an empty string.
      peAwardID = value
      Select Case peAwardID
        Case Awards.BreakAndRun : psAward = "Break And Run" : Exit Select
        Case Awards.GameBallEarly : psAward = "Game Ball Early" : Exit Select
        Case Awards.GameBallOnBreak : psAward = "Game Ball On Break" : Exit Select
        Case Awards.OneShot : psAward = "One Shot" : Exit Select
        Case Awards.ScratchOnGameBall : psAward = "Scratch On Game Ball" : Exit Select
        Case Awards.Shutout : psAward = "Shut Out" : Exit Select
        Case Else : psAward = "" : Exit Select
      End Select
    End Set
  End Property
  Public ReadOnly Property Award As String
    Get
      Return psAward
    End Get
  End Property
  ''' <summary>
  ''' Read from the Win column when a game loads, and sent as that seat's win value when the game
  ''' saves.
  ''' </summary>
  Public Property Win As Integer = 0
  Public Property Score As Integer = 0
  Public Property Wins As Integer = 0
  Public Property Losses As Integer = 0
  ''' <summary>
  ''' Player.ToGamePlayer puts the eight-ball rank at index 0 and the nine-ball rank at index 1.
  ''' </summary>
  Public Property Rank As New List(Of Integer)
#End Region


#Region " Methods "
  ''' <summary>
  ''' Initialize data
  ''' </summary>
  Public Sub Clear()
    ' Resets only the per-game values; identity, Wins, Losses and Rank are kept.
    Win = 0
    Score = 0
    AwardID = Awards.None
  End Sub
#End Region

End Class
