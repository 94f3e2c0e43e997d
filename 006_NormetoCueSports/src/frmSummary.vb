' Builds a summary screen for one player: a list of every game they played, totals split by 8-Ball
' and 9-Ball, a head-to-head win/loss bar for each singles opponent, award counts, and a coloured
' rank bar. The constructor stores the player ID, and Form_Load sets up the list columns before
' calling LoadData, which does all querying and drawing. LoadData folds the several player rows of
' each game into one Details entry, writes a list row whenever the GameID changes, and collects
' head-to-head records in poVS. The award counts it reads are kept in poAwardCounts and handed to
' the award dialog opened from the link. Closing with Shift held sets the shared shutdown flag,
' which the link handler checks after its dialog returns.
Imports System.Drawing.Drawing2D
Public Class frmSummary
    Inherits Normeto.Inherits.Forms.FormBase

#Region " Private/Protected Members "

    ''' <summary>
    ''' ID of the player being summarised; it selects that player's rows in both queries and is
    ''' passed on to the award dialog.
    ''' </summary>
    Private piPlayerID As Integer
    ''' <summary>
    ''' One entry per game, keyed by GameID, built up from the separate rows the games query returns
    ''' for each player in that game.
    ''' </summary>
    Private poDetails As New Dictionary(Of Integer, Details)
    ''' <summary>
    ''' Head-to-head records keyed by the opponent's PlayerID; only games with a single winner are
    ''' added, so team games never appear here.
    ''' </summary>
    Private poVS As New Dictionary(Of Integer, VS)
    ''' <summary>
    ''' Filled from the award-count query in LoadData and passed whole to frmSummaryAward.
    ''' </summary>
    Private poAwardCounts As New AwardCounts

    ''' <summary>
    ''' Running win and loss counts of the viewed player against one opponent, plus the name shown
    ''' on that opponent's bar.
    ''' </summary>
    Private Class VS
        Public Property Player As String
        Public Property Wins As Integer
        Public Property Losses As Integer
        Public Sub New(sPlayer As String)
            Player = sPlayer
            Wins = 0
            Losses = 0
        End Sub
        Public Sub New(sPlayer As String, iWins As Integer, iLosses As Integer)
            Wins = iWins
            Player = sPlayer
            Losses = iLosses
        End Sub
    End Class
    ''' <summary>
    ''' Defaults are empty strings and zeros so LoadData can test Length to see whether a slot is
    ''' still free; Player3 and Player4 hold a second winner and second loser when a game has teams.
    ''' </summary>
    Private Class Details
        Property GameID As Integer = 0
        Property Player1 As String = ""
        Property Player2 As String = ""
        Property Player3 As String = ""
        Property Player4 As String = ""
        Property Player1ID As Integer = 0
        Property Player2ID As Integer = 0
        Property Player3ID As Integer = 0
        Property Player4ID As Integer = 0
        Property GameType As String = ""
        Property Score1 As Integer = 0
        Property Score2 As Integer = 0
        Property Match As Date = CDate("1/1/1900")
        Property Awards As String = ""
    End Class

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Only stores the ID; nothing is loaded until the Load event runs LoadData.
    ''' </summary>
    Public Sub New(ByVal iPlayerID As Integer)
        Me.InitializeComponent()
        piPlayerID = iPlayerID
    End Sub

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Keeps the head-to-head panel and the game list the same distance from both edges. For
    ''' example, a list at X = 12 in a 900-wide client area becomes 876 wide.
    ''' </summary>
    Private Sub frmSummary_ClientSizeChanged(sender As Object, e As EventArgs) Handles Me.ClientSizeChanged
        pnlVS.Width = Me.ClientSize.Width - (pnlVS.Location.X * 2)
        lvDetails.Width = Me.ClientSize.Width - (lvDetails.Location.X * 2)
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        Try
            Common.goLog.StartProc("frmSummary.Form_Load()")

            ' The first column has zero width, so each totals row's own text is hidden and the
            ' numbers live in the three sub-items.
            With lvTotals.Columns
                .Add("", 0)
                .Add("8-Ball", 100, HorizontalAlignment.Center)
                .Add("9-Ball", 100, HorizontalAlignment.Center)
                .Add("Totals", 150, HorizontalAlignment.Center)
            End With
            With lvDetails.Columns
                .Add("Winner", 120)
                .Add("Defeated", 120)
                .Add("Game", 70)
                .Add("Score", 60)
                .Add("Date", 95)
                .Add("Award", 420)
            End With

            Me.AddSavedListview(lvTotals)
            Me.AddSavedListview(lvDetails)

            Dim oToolTip As New ToolTip With {.AutoPopDelay = 5000, .InitialDelay = 1000, .ReshowDelay = 500, .ShowAlways = False}
            oToolTip.SetToolTip(img8Ball, "8-Ball only")
            oToolTip.SetToolTip(img9Ball, "9-Ball only")

            ' Runs after the columns exist, because LoadData adds items and sub-items that rely on
            ' them.
            LoadData()

            Common.goLog.StopProc()

        Catch ex As Exception
            Common.goLog.StopProc(oError:=ex)
            ' In the development environment, Stop breaks into the debugger after the error has
            ' been logged.
            If Common.gbIsIDE Then Stop
        End Try

    End Sub

    ''' <summary>
    ''' Reads the games and award counts and fills every list, label and bar on the form. Any
    ''' exception ends the load part-way and is only logged, so the form may show partial data.
    ''' </summary>
    Private Sub LoadData()

        ' Despite its name, this holds the GameID of the game currently being assembled; zero
        ' means no game has started yet.
        Dim iWinner As Integer
        Dim iDefeated As Integer
        ' The opponent in the current game, taken from whichever row is not the viewed player, so
        ' it may be the winner or the loser.
        Dim sDefeated As String = ""
        Dim iGamesW As Integer
        Dim iGamesL As Integer
        Dim i8W As Integer = 0
        Dim i8L As Integer = 0
        Dim i9W As Integer = 0
        Dim i9L As Integer = 0
        Dim i8Score As Integer = 0
        Dim i9Score As Integer = 0
        ' Vertical position of the next head-to-head row in pnlVS: it starts at 4 and grows by 24
        ' per opponent.
        Dim iListValue As Integer = 4
        ' Totals of wins and losses across all head-to-head records; these alone decide the rank
        ' bar.
        Dim iValueWins As Integer = 0
        Dim iValueLoses As Integer = 0
        Dim iAwardID As Integer

        Try
            Common.goLog.StartProc("frmSummary.LoadData()")

            lblHeader.Text = Common.goPlayers(piPlayerID).Name

            If Common.goPlayers(piPlayerID).ImagePath.Length > 0 Then
                If IO.File.Exists(Common.goPlayers(piPlayerID).ImagePath) Then
                    Me.imgPlayer.Image = Image.FromFile(Common.goPlayers(piPlayerID).ImagePath)
                End If
            End If

            ' The player ID is embedded in an XML fragment passed as the @Games parameter.
            Common.goDatabase.Parameters.Add("@Games", $"'<spGetGames><P><ID>{piPlayerID}</ID></P></spGetGames>'")
            Using oGames As Data.DataTable = Common.goDatabase.GetDataTable("spGetGames", "Players")
                If oGames IsNot Nothing Then
                    If oGames.Rows.Count > 0 Then
                        lvDetails.BeginUpdate()
                        For Each oRow As Data.DataRow In oGames.Rows
                            ' Rows for one game must arrive next to each other. When the GameID
                            ' changes, the finished game is written out first. A GameID that comes
                            ' back later makes poDetails.Add fail on the duplicate key, and the
                            ' Catch then ends the load.
                            If iWinner <> Common.ToInt(oRow.Item("GameID").ToString) Then
                                If iWinner <> 0 Then

                                    Dim oItem As ListViewItem = lvDetails.Items.Add(poDetails.Item(iWinner).Player1 & If(poDetails.Item(iWinner).Player3.Length > 0, " and " & poDetails.Item(iWinner).Player3, "").ToString)
                                    oItem.SubItems.Add(poDetails.Item(iWinner).Player2 & If(poDetails.Item(iWinner).Player4.Length > 0, " and " & poDetails.Item(iWinner).Player4, "").ToString)
                                    oItem.SubItems.Add(" " & poDetails.Item(iWinner).GameType)
                                    oItem.SubItems.Add(poDetails.Item(iWinner).Score1.ToString & "-" & poDetails.Item(iWinner).Score2.ToString)
                                    oItem.SubItems.Add(poDetails.Item(iWinner).Match.ToString("MM/dd/yy hh:mm tt"))
                                    oItem.SubItems.Add(poDetails.Item(iWinner).Awards)

                                    ' Only games with no second winner count towards the
                                    ' head-to-head record.
                                    If poDetails.Item(iWinner).Player3.Length = 0 Then
                                        ' iGamesW and iGamesL hold 1 and 0 (a win) or 0 and 1 (a
                                        ' loss), as set from the viewed player's row of this game.
                                        If Not poVS.ContainsKey(iDefeated) Then poVS.Add(iDefeated, New VS(sDefeated, 0, 0))
                                        poVS.Item(iDefeated).Wins += iGamesW
                                        poVS.Item(iDefeated).Losses += iGamesL
                                    End If

                                End If

                                iWinner = Common.ToInt(oRow.Item("GameID").ToString)
                                poDetails.Add(iWinner, New Details)

                            End If

                            ' Every row of the game rewrites GameType and Match and may fill one
                            ' player slot and the award text.
                            With poDetails.Item(iWinner)
                                .GameType = oRow.Item("GameType").ToString
                                .Match = Convert.ToDateTime(oRow.Item("Created").ToString)
                                ' The first winning row takes Player1 and Score1, and any later
                                ' winning row becomes the partner in Player3; losers fill Player2,
                                ' Score2 and Player4 the same way. Only the first winner's and
                                ' first loser's scores are kept.
                                If Common.ToInt(oRow.Item("Win").ToString) = 1 Then
                                    If .Player1.Length = 0 Then
                                        .Player1 = oRow.Item("Name").ToString
                                        .Score1 = Common.ToInt(oRow.Item("Score").ToString)
                                        ' When the row belongs to the viewed player, this game is
                                        ' recorded as a win. GameTypeID 1 feeds the 8-Ball column
                                        ' and 2 the 9-Ball column; any other ID adds to neither.
                                        If Common.ToInt(oRow.Item("PlayerID").ToString) = piPlayerID Then
                                            iGamesW = 1
                                            iGamesL = 0
                                            Select Case Common.ToInt(oRow.Item("GameTypeID").ToString)
                                                Case 1
                                                    i8W += 1
                                                    i8Score += .Score1
                                                Case 2
                                                    i9W += 1
                                                    i9Score += .Score1
                                            End Select
                                        Else
                                            ' Any other player on the winning side is taken as the
                                            ' opponent for the head-to-head record.
                                            iDefeated = Common.ToInt(oRow.Item("PlayerID").ToString)
                                            sDefeated = oRow.Item("Name").ToString
                                        End If
                                    Else
                                        .Player3 = oRow.Item("Name").ToString
                                    End If
                                Else
                                    If .Player2.Length = 0 Then
                                        .Player2 = oRow.Item("Name").ToString
                                        .Score2 = Common.ToInt(oRow.Item("Score").ToString)
                                        If Common.ToInt(oRow.Item("PlayerID").ToString) = piPlayerID Then
                                            iGamesW = 0
                                            iGamesL = 1
                                            Select Case Common.ToInt(oRow.Item("GameTypeID").ToString)
                                                Case 1
                                                    i8L += 1
                                                    i8Score += .Score2
                                                Case 2
                                                    i9L += 1
                                                    i9Score += .Score2
                                            End Select
                                        Else
                                            iDefeated = Common.ToInt(oRow.Item("PlayerID").ToString)
                                            sDefeated = oRow.Item("Name").ToString
                                        End If
                                    Else
                                        .Player4 = oRow.Item("Name").ToString
                                    End If
                                End If

                                ' Prefixing "0" makes an empty AwardID read as 0, so no text is
                                ' set, while "3" becomes "03" and still reads as 3. The name comes
                                ' from the row carrying the award, and a later award row in the
                                ' same game replaces earlier text.
                                If Common.ToInt("0" & oRow.Item("AwardID").ToString) = 1 Then
                                    .Awards = oRow.Item("Name").ToString + " pocketed the object ball on the break"
                                ElseIf Common.ToInt("0" & oRow.Item("AwardID").ToString) = 2 Then
                                    .Awards = oRow.Item("Name").ToString + " got a Break-n-Run"
                                ElseIf Common.ToInt("0" & oRow.Item("AwardID").ToString) = 3 Then
                                    .Awards = oRow.Item("Name").ToString + " shut out their opponent (10-0)"
                                ElseIf Common.ToInt("0" & oRow.Item("AwardID").ToString) = 4 Then
                                    .Awards = oRow.Item("Name").ToString + " Pocketed the Nine ball with a 1-9 combination"
                                ElseIf Common.ToInt("0" & oRow.Item("AwardID").ToString) = 5 Then
                                    .Awards = oRow.Item("Name").ToString + " scratched on the Game Ball"
                                ElseIf Common.ToInt("0" & oRow.Item("AwardID").ToString) = 6 Then
                                    .Awards = oRow.Item("Name").ToString + " pocketed the Game Ball out of turn"
                                End If

                            End With

                        Next

                        ' The loop writes a game out only when the next GameID appears, so the
                        ' last game is written here in the same way.
                        If iWinner <> 0 Then

                            Dim oItem As ListViewItem = lvDetails.Items.Add(poDetails.Item(iWinner).Player1 & If(poDetails.Item(iWinner).Player3.Length > 0, " and " & poDetails.Item(iWinner).Player3, "").ToString)
                            oItem.SubItems.Add(poDetails.Item(iWinner).Player2 & If(poDetails.Item(iWinner).Player4.Length > 0, " and " & poDetails.Item(iWinner).Player4, "").ToString)
                            oItem.SubItems.Add(" " & poDetails.Item(iWinner).GameType)
                            oItem.SubItems.Add(poDetails.Item(iWinner).Score1.ToString & "-" & poDetails.Item(iWinner).Score2.ToString)
                            oItem.SubItems.Add(poDetails.Item(iWinner).Match.ToString("MM/dd/yy hh:mm tt"))
                            oItem.SubItems.Add(poDetails.Item(iWinner).Awards)

                            If poDetails.Item(iWinner).Player3.Length = 0 Then
                                If Not poVS.ContainsKey(iDefeated) Then poVS.Add(iDefeated, New VS(sDefeated, 0, 0))
                                poVS.Item(iDefeated).Wins += iGamesW
                                poVS.Item(iDefeated).Losses += iGamesL
                            End If

                        End If

                        lvDetails.EndUpdate()

                    End If
                End If
            End Using

            ' Award counts are read per AwardID for this player; IDs 1 to 6 each fill one label
            ' and one field of poAwardCounts, and other IDs are ignored.
            Common.goDatabase.Parameters.Add("@PlayerID", piPlayerID)
            Using oTotals As Data.DataTable = Common.goDatabase.GetDataTable("spGetAwardsSummaryCount", "Awards")
                If oTotals IsNot Nothing Then
                    If oTotals.Rows.Count > 0 Then
                        For Each oRow As Data.DataRow In oTotals.Rows
                            iAwardID = Common.ToInt("0" & oRow.Item("AwardID").ToString)
                            Select Case iAwardID
                                Case 1 ' "Game ball on the Break", gold certificate #1
                                    poAwardCounts.GBoB = Common.ToInt(oRow.Item("Awards").ToString)
                                    lblGBoB.Text = If(oRow.Item("Awards").ToString, "")
                                Case 2 ' "Break-n-Run", gold certificate #2
                                    poAwardCounts.BnR = Common.ToInt(oRow.Item("Awards").ToString)
                                    lblBnR.Text = If(oRow.Item("Awards").ToString, "")
                                Case 3 ' "Shut-Out", gold certificate #3
                                    poAwardCounts.SO = Common.ToInt(oRow.Item("Awards").ToString)
                                    lblShutOut.Text = If(oRow.Item("Awards").ToString, "")
                                Case 4 ' "One Shot", gold certificate #4, but really a 1-9 combination
                                    poAwardCounts.OS = Common.ToInt(oRow.Item("Awards").ToString)
                                    lblOneShot.Text = If(oRow.Item("Awards").ToString, "")
                                Case 5 ' "Scratch on the Game Ball", red certificate #1
                                    poAwardCounts.SoGB = Common.ToInt(oRow.Item("Awards").ToString)
                                    lblSoGB.Text = If(oRow.Item("Awards").ToString, "")
                                Case 6 ' "Game Ball Early", red certificate #2
                                    poAwardCounts.GBE = Common.ToInt(oRow.Item("Awards").ToString)
                                    lblGBE.Text = If(oRow.Item("Awards").ToString, "")
                            End Select
                        Next
                    End If
                End If
            End Using

            ' Four totals rows in order: games played, wins, losses, then points scored. Each
            ' shows 8-Ball, 9-Ball and the combined figure.
            Dim oTotalRow As ListViewItem = lvTotals.Items.Add("")
            oTotalRow.SubItems.Add((i8W + i8L).ToString)
            oTotalRow.SubItems.Add((i9W + i9L).ToString)
            oTotalRow.SubItems.Add((i8W + i8L + i9W + i9L).ToString)

            Dim oWinLose8 As ListViewItem = lvTotals.Items.Add("")
            oWinLose8.SubItems.Add((i8W).ToString)
            oWinLose8.SubItems.Add((i9W).ToString)
            oWinLose8.SubItems.Add((i8W + i9W).ToString)

            Dim oWinLose9 As ListViewItem = lvTotals.Items.Add("")
            oWinLose9.SubItems.Add((i8L).ToString)
            oWinLose9.SubItems.Add((i9L).ToString)
            oWinLose9.SubItems.Add((i8L + i9L).ToString)

            Dim oScores As ListViewItem = lvTotals.Items.Add("")
            oScores.SubItems.Add((i8Score).ToString)
            oScores.SubItems.Add((i9Score).ToString)
            oScores.SubItems.Add((i8Score + i9Score).ToString)

            ' One row of four labels per opponent, stacked down pnlVS.
            For Each oVS As VS In poVS.Values

                Dim nameLabel As New Label
                Dim winbar As New Label
                Dim losebar As New Label
                Dim recordLbl As New Label

                nameLabel.ForeColor = Color.WhiteSmoke
                winbar.BackColor = Color.Gray
                losebar.BackColor = Color.Silver
                recordLbl.ForeColor = Color.WhiteSmoke

                With oVS
                    nameLabel.Text = .Player
                    ' Example: 3 wins and 1 loss give 3 / 4 * 100 = 75, so the text reads "75% -
                    ' 3:1  (4)"; PadRight leaves a space after the single-digit loss count.
                    recordLbl.Text = (Convert.ToInt32(.Wins / (.Wins + .Losses) * 100)).ToString.PadLeft(2) & "% - " & .Wins.ToString.PadLeft(2) & ":" & .Losses.ToString.PadRight(2) & " (" & (.Wins + .Losses) & ")"
                    If .Wins > 0 OrElse .Losses > 0 Then
                        iValueWins += .Wins
                        iValueLoses += .Losses
                    End If
                End With

                ' Controls added earlier sit in front in WinForms, so the name label covers the
                ' bars where they overlap, and the win bar covers the loss bar.
                pnlVS.Controls.Add(nameLabel)
                pnlVS.Controls.Add(winbar)
                pnlVS.Controls.Add(losebar)
                pnlVS.Controls.Add(recordLbl)

                nameLabel.Font = New Font(Me.Font.FontFamily, 12)
                nameLabel.Parent = pnlVS
                nameLabel.AutoSize = False
                nameLabel.Size = New Size(200, 20)
                nameLabel.Location = New Point(5, iListValue)
                winbar.Parent = pnlVS
                winbar.AutoSize = False
                winbar.Font = New Font(Me.Font.FontFamily, 12)
                ' Both bars start at x = 160. The silver bar is always 400 wide and the grey bar
                ' is 400 times the win fraction, so 3 wins and 1 loss draw 300 grey over 100
                ' silver.
                winbar.SetBounds(160, iListValue + 3, CInt(400 * (oVS.Wins / (oVS.Wins + oVS.Losses))), 15)
                losebar.Parent = pnlVS
                losebar.AutoSize = False
                losebar.Font = New Font(Me.Font.FontFamily, 12)
                losebar.SetBounds(160, iListValue + 3, 400, 15)
                recordLbl.Parent = pnlVS
                recordLbl.Font = New Font(Me.Font.FontFamily, 12)
                recordLbl.AutoSize = True
                ' The record text follows the silver bar, 5 pixels to its right.
                recordLbl.Location = New Point(losebar.Bounds.Right + 5, iListValue)

                iListValue += 24

            Next

            Dim oColor As Color = Color.Orange
            Dim iWidth As Integer = imgRank.Width
            Dim iHeight As Integer = imgRank.Height
            Dim oBitmap As New Bitmap(iWidth, iHeight)
            Dim oDrawing As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(oBitmap)
            oDrawing.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

            Dim iPercent As Integer
            ' With no head-to-head games the percent stays 0. CInt rounds, so 2 wins in 3 games
            ' give 66.67 and then 67.
            If (iValueWins + iValueLoses) > 0 Then iPercent = CInt((iValueWins / (iValueWins + iValueLoses)) * 100)

            ' Above 50 is green, 31 to 50 dark orange and 1 to 30 crimson; 0 keeps orange, though
            ' its bar then has zero width.
            Select Case iPercent
                Case Is > 50
                    oColor = Color.ForestGreen
                Case Is > 30
                    oColor = Color.DarkOrange
                Case Is > 0
                    oColor = Color.Crimson
            End Select

            ' The bar fills the same share of imgRank's width as the percent. The polygon's right
            ' edge leans 10 pixels, so at 70% of a 200-wide image it runs from (130, bottom) up to
            ' (140, top).
            Dim x As Integer = Convert.ToInt32(iWidth * (iPercent / 100))
            Dim oGraphic As New GraphicsPath()
            oGraphic.AddPolygon(New Point() {New Point(0, iHeight), New Point(x - 10, iHeight), New Point(x, 0), New Point(0, 0)})
            oDrawing.SetClip(oGraphic)

            Using oBrush As New SolidBrush(oColor)
                ' The rectangle is as tall as the form, but the clip region limits it to the
                ' slanted polygon.
                oDrawing.FillRectangle(oBrush, 0, 0, x, Me.Height)
            End Using
            oGraphic.Dispose()
            oDrawing.Dispose()

            imgRank.Image = oBitmap
            ' Dividing by 10 gives a Double, so it is truncated: 69% shows "Rank: 6" and 70% shows
            ' "Rank: 7".
            lblRank.Text = $"Rank: { Math.Truncate(iPercent / 10)}"

            Common.goLog.StopProc()

        Catch ex As Exception
            Common.goLog.StopProc(oError:=ex)
            If Common.gbIsIDE Then Stop
        End Try

    End Sub

    Private Sub lnkDetails_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkDetails.LinkClicked
        ' The dialog is shown modally with the counts gathered by LoadData and disposed when it
        ' closes.
        Using oDialog As New frmSummaryAward(piPlayerID, poAwardCounts)
            oDialog.ShowDialog()
        End Using
        ' If the shared shutdown flag was set while the dialog was open, this form closes as well.
        If Common.gbShutdown Then Me.Close()
    End Sub

    Private Sub frmSummary_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Holding Shift while this form closes sets the shared flag, which the link handler above
        ' checks after its dialog returns.
        If My.Computer.Keyboard.ShiftKeyDown Then Common.gbShutdown = True
    End Sub


#End Region

End Class
