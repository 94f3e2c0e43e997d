' A user control that shows one player's name and photo and, when gbIsIDE is false, that player's
' eight-ball and nine-ball dashboard figures with award icons and tooltips. Passing a player to
' the constructor or setting the Player property stores it and calls LoadPlayer, which fills the
' controls from that player's data. One ToolTip is created on the first load, reused on later
' loads and disposed with the control. Double-clicking the photo raises GetPlayerDetails with the
' player's ID for a host to handle.
Option Strict Off

Public Class DashboardPanel

    ''' <summary>
    ''' Raised only from the photo double-click handler, carrying the current player's ID.
    ''' </summary>
    Public Event GetPlayerDetails(ByVal iPlayerID As Integer)

    Dim poPlayer As Player
    Dim poToolTip As ToolTip

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.DoubleBuffered = True
    End Sub

    Public Sub New(ByVal oPlayer As Player)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.DoubleBuffered = True

        poPlayer = oPlayer
        LoadPlayer()
    End Sub

    Public Property Player() As Player
        Set(ByVal value As Player)
            poPlayer = value
            LoadPlayer()
        End Set
        Get
            Return poPlayer
        End Get
    End Property

    Public Sub LoadPlayer()

        ' Kept in a field so that repeated loads reuse one ToolTip instead of creating another
        ' each time.
        If poToolTip Is Nothing Then poToolTip = New ToolTip()
        Dim oToolTip As ToolTip = poToolTip
        oToolTip.AutoPopDelay = 5000
        oToolTip.InitialDelay = 1000
        oToolTip.ReshowDelay = 500
        oToolTip.ShowAlways = False

        With poPlayer
            lblPlayerName.Text = .Name

            ' An empty ImagePath skips this block, so the picture already shown stays in place.
            If .ImagePath.Length > 0 Then
                ' The current image is held here so it can be disposed once a replacement has been
                ' assigned.
                Dim oOldImage As Image = imgPlayer.Image
                Try
                    If System.IO.File.Exists(.ImagePath) Then
                        imgPlayer.Image = Image.FromFile(.ImagePath)
                    Else
                        imgPlayer.Image = My.Resources.PlayerUnknown_76x100
                    End If
                Catch ex As Exception
                    ' If loading the file fails, for example because it is not a readable image,
                    ' the unknown-player picture is shown instead.
                    imgPlayer.Image = My.Resources.PlayerUnknown_76x100
                End Try
                ' The old image is disposed only when a different image has replaced it, so the
                ' image now on screen is never disposed.
                If oOldImage IsNot Nothing AndAlso oOldImage IsNot imgPlayer.Image Then oOldImage.Dispose()
            End If

            If Not gbIsIDE Then
                With .Dashboard.EightBall
                    ' A game type with no games played hides its panel. For example, 0 wins and 0
                    ' losses hides pnl8Ball, while 3 wins and 1 loss shows it with "3-1 (score)".
                    If .Wins + .Losses > 0 Then
                        lbl8BallPct.Text = .Rank.ToString & "%"
                        lbl8BallGames.Text = String.Format("{0}-{1} ({2})", .Wins, .Losses, .Score)

                        ' Icons are only switched to the gray certificate when their count is
                        ' zero. A nonzero count leaves the icon's current image unchanged.
                        If .GameBallOnBreak = 0 Then img8BallGBoB.Image = My.Resources.certificate_gray_32x32
                        If .BreakAndRun = 0 Then img8BallBnR.Image = My.Resources.certificate_gray_32x32
                        If .ShutOut = 0 Then img8BallShutOut.Image = My.Resources.certificate_gray_32x32
                        If .GameBallEarly = 0 Then img8BallEarly.Image = My.Resources.certificate_gray_32x32
                        If .ScratchOnGameBall = 0 Then img8BallScratch.Image = My.Resources.certificate_gray_32x32

                        oToolTip.SetToolTip(Me.img8BallGBoB, String.Format("Game Ball On Break ({0})", .GameBallOnBreak))
                        oToolTip.SetToolTip(Me.img8BallBnR, String.Format("Break And Run ({0})", .BreakAndRun))
                        oToolTip.SetToolTip(Me.img8BallShutOut, String.Format("Shut Out ({0})", .ShutOut))
                        oToolTip.SetToolTip(Me.img8BallEarly, String.Format("Game Ball Early ({0})", .GameBallEarly))
                        oToolTip.SetToolTip(Me.img8BallScratch, String.Format("Game Ball Scratch ({0})", .ScratchOnGameBall))

                        pnl8Ball.Visible = True
                    Else
                        pnl8Ball.Visible = False
                    End If
                End With

                ' Same steps as the eight-ball block, except that this set uses OneShot where the
                ' eight-ball set uses ShutOut.
                With .Dashboard.NineBall
                    If .Wins + .Losses > 0 Then
                        lbl9BallPct.Text = .Rank.ToString & "%"
                        lbl9BallGames.Text = String.Format("{0}-{1} ({2})", .Wins, .Losses, .Score)

                        If .GameBallOnBreak = 0 Then img9BallGBoB.Image = My.Resources.certificate_gray_32x32
                        If .BreakAndRun = 0 Then img9BallBnR.Image = My.Resources.certificate_gray_32x32
                        If .OneShot = 0 Then img9BallOneShot.Image = My.Resources.certificate_gray_32x32
                        If .GameBallEarly = 0 Then img9BallEarly.Image = My.Resources.certificate_gray_32x32
                        If .ScratchOnGameBall = 0 Then img9BallScratch.Image = My.Resources.certificate_gray_32x32

                        oToolTip.SetToolTip(Me.img9BallGBoB, String.Format("Game Ball On Break ({0})", .GameBallOnBreak))
                        oToolTip.SetToolTip(Me.img9BallBnR, String.Format("Break And Run ({0})", .BreakAndRun))
                        oToolTip.SetToolTip(Me.img9BallOneShot, String.Format("One Shot({0})", .OneShot))
                        oToolTip.SetToolTip(Me.img9BallEarly, String.Format("Game Ball Early ({0})", .GameBallEarly))
                        oToolTip.SetToolTip(Me.img9BallScratch, String.Format("Game Ball Scratch ({0})", .ScratchOnGameBall))

                        pnl9Ball.Visible = True
                    Else
                        pnl9Ball.Visible = False
                    End If
                End With
            End If

        End With
    End Sub

    Private Sub imgPlayer_MouseDoubleClick(sender As System.Object, e As MouseEventArgs) Handles imgPlayer.MouseDoubleClick
        RaiseEvent GetPlayerDetails(poPlayer.ID)
    End Sub

    Private Sub imgPlayer_MouseEnter(sender As Object, e As System.EventArgs) Handles imgPlayer.MouseEnter
        ' Hover tints the photo and its underlay together, and MouseLeave restores both to gray.
        Me.imgPlayer.BackColor = Color.SteelBlue
        Me.pnlUnderlay.BackColor = Color.SteelBlue
    End Sub

    Private Sub imgPlayer_MouseLeave(sender As Object, e As System.EventArgs) Handles imgPlayer.MouseLeave
        Me.imgPlayer.BackColor = Color.Gray
        Me.pnlUnderlay.BackColor = Color.Gray
    End Sub

    Private Sub DashboardPanel_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
        ' Releases the ToolTip that LoadPlayer creates, if one was created.
        If poToolTip IsNot Nothing Then poToolTip.Dispose()
    End Sub
End Class
