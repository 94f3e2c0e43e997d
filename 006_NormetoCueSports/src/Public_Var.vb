''' <summary>
''' Numeric codes for game types, the game choices offered in the menu, and end-of-game awards; the
''' menu values start at zero, while the game types reserve zero for Undefined.
''' </summary>
Public Enum GameTypes
	Undefined = 0
	EightBall
	NineBall
	Cribbage
	Snooker
	Bowlliards
	FourteenPoint1Straight
	TenBall
	OnePocket
End Enum
Public Enum GameTypeMenuItems
	EightBall = 0
	NineBall = 1
	Cribbage = 2
End Enum
Public Enum Awards
	None = 0
	GameBallOnBreak = 1		'**** 05/25/21, Added GameBallOnBreak
	BreakAndRun = 2
	Shutout = 3					'**** 08/26/21, Changed from ShutOut to Shutout
	OneShot = 4
	ScratchOnGameBall = 5
	GameBallEarly = 6
	SkipPlayer = 7
	RemovePlayer = 8
End Enum
