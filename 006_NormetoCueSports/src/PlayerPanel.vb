' User control that shows one player's name, photo, win/loss record and a rank bar drawn into a
' bitmap. SetPlayer redraws the name, photo and rank bar only when the player's ID differs from
' the last one shown, tracked in piLastPlayerID. The win/loss label is refreshed on every call.
' The rank is chosen by the game type held in peGameType.
Imports System.IO
Imports Normeto.Debugging

Public Class PlayerPanel

#Region " Constructor "

    ''' <summary>
    ''' Sizes the control to the designer panel pnlPlayer; BoundsSpecified.Size leaves the location
    ''' unchanged.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        Me.SetBounds(0, 0, pnlPlayer.Width, pnlPlayer.Height, BoundsSpecified.Size)
    End Sub

#End Region

#Region " Methods "

    Public Sub SetGameType(ByVal eGameType As GameTypes)
    End Sub

    Public Sub SetPlayer(ByVal oPlayer As GamePlayer)
        Try
            goLog.StartProc("frmGame.LoadPlayer1Panel()")
            If Not oPlayer Is Nothing Then
                ' piLastPlayerID starts at 0, so a first player whose ID is 0 gets no name, photo
                ' or rank bar.
                If oPlayer.ID <> piLastPlayerID Then
                    lblPlayer.Text = oPlayer.Name
                    piLastPlayerID = oPlayer.ID
                    ' An empty path or a missing file falls back to the bundled placeholder image.
                    If oPlayer.ImagePath.Length > 0 AndAlso File.Exists(oPlayer.ImagePath) Then
                        imgPlayer.Image = Drawing.Image.FromFile(oPlayer.ImagePath)
                    Else
                        imgPlayer.Image = My.Resources.PlayerUnknown_76x100
                    End If
                    'imgPlayerRank
                    Dim dblRank As Double
                    Dim oColor As Color = Color.Orange
                    Dim lWidth As Integer = imgPlayerRank.Width
                    Dim lHeight As Integer = imgPlayerRank.Height
                    Dim oBMP As Bitmap = New Bitmap(lWidth, lHeight)
                    Dim oG As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(oBMP)
                    oG.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

                    ' Rank is indexed by the game type's enum value minus one. Any other game type
                    ' gives rank 0.
                    Select Case peGameType
                        Case GameTypes.EightBall
                            dblRank = oPlayer.Rank(peGameType - 1)
                        Case GameTypes.NineBall
                            dblRank = oPlayer.Rank(peGameType - 1)
                        Case GameTypes.Cribbage
                            dblRank = oPlayer.Rank(peGameType - 1)
                        Case Else
                            dblRank = 0
                    End Select

                    ' Rank 40 gives DarkOrange. A rank of 0 or less keeps the initial Orange.
                    Select Case dblRank
                        Case Is > 50
                            oColor = Color.ForestGreen
                        Case Is > 30
                            oColor = Color.DarkOrange
                        Case Is > 0
                            oColor = Color.Crimson
                    End Select

                    ' Width 200 and rank 40 give an offset of 80. The bar's top edge ends at 80
                    ' and its bottom at 70, so the right end slants.
                    Dim lOffset As Integer = Convert.ToInt32(lWidth * (dblRank / 100))
                    Dim oPath As New Drawing2D.GraphicsPath()
                    Dim oPts() As Point = {New Point(0, lHeight), _
                                           New Point(lOffset - 10, lHeight), _
                                           New Point(lOffset - 0, 0), _
                                           New Point(0, 0)}
                    oPath.AddPolygon(oPts)
                    oG.SetClip(oPath)

                    Using oBrush As New SolidBrush(oColor)
                        ' The fill uses the control's height, but the clip path keeps it inside
                        ' the bitmap's polygon.
                        oG.FillRectangle(oBrush, 0, 0, lOffset, Me.Height)
                    End Using
                    oPath.Dispose()
                    oG.Dispose()
                    imgPlayerRank.Image = oBMP
                End If
                lblPlayerWL.Text = String.Format("{0}/{1}", oPlayer.Wins, oPlayer.Losses)
            End If
            goLog.StopProc()
        Catch ex As Exception
            ' On error, the exception is passed to the log. Under the IDE, Stop breaks into the
            ' debugger.
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

#End Region

#Region " Fields "
    Private peGameType As GameTypes = GameTypes.EightBall
    Private piLastPlayerID As Int32 = 0
#End Region

End Class
