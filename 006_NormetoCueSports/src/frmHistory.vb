''' <summary>
''' Shows the saved play history in two lists: the upper or left one lists each session's start date
''' and total duration, and selecting a session fills the other with that session's games. On load,
''' the form sets up the columns, registers both lists with AddSavedListview, restores the splitter
''' position and then reads the sessions. On closing, it stores the splitter position under the same
''' key.
''' </summary>
Public Class frmHistory

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        With lvSessions.Columns
            .Add("Date", 170)
            .Add("Time", 60)
        End With

        With lvDetails.Columns
            .Add("Winner", 110)
            .Add("Defeated", 110)
            .Add("Game", 50)
            .Add("Score", 50)
            .Add("Time", 50)
            .Add("Award", 240)
        End With

        Me.AddSavedListview(lvSessions)
        Me.AddSavedListview(lvDetails)

        ' Uses 250 when no value has been stored yet; FormClosing writes this key back.
        pnlSplitter.SplitterDistance = Registry.GetKeyI("SplitterDistance", 250, "History", BaseKeys.Forms)

        LoadData()

    End Sub

    Private Sub LoadData()

        Using dt = goDatabase.GetDataTable("spGetSessionList", "DT")

            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                For Each row As DataRow In dt.Rows

                    Dim sDuration As String
                    ' Hours include whole days, so 90061 seconds (1 day, 1:01:01) shows as 25:01:01.
                    Dim ts As TimeSpan : ts = TimeSpan.FromSeconds(ToInt(row("Time").ToString))
                    sDuration = String.Format("{0:D2}:{1:D2}:{2:D2}", ts.Days * 24 + ts.Hours, ts.Minutes, ts.Seconds)

                    ' The SessionID is passed as the item's key; inserting each row at index 0
                    ' reverses the order the procedure returns, so the last row returned is listed
                    ' first.
                    Dim lvItem As ListViewItem = lvSessions.Items.Insert(0, row("SessionID").ToString, Convert.ToDateTime(row("Created")).ToString("MM/dd/yyyy hh:mm tt"))
                    lvItem.SubItems.Add(sDuration)

                Next
            End If

        End Using

    End Sub

    Private Sub lvSessions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvSessions.SelectedIndexChanged

        If lvSessions.SelectedItems.Count > 0 Then

            ' The list is cleared only when a row is selected, so when the selection is removed
            ' the previous session's games stay on screen.
            lvDetails.Items.Clear()

            Dim oSession As Session : oSession = New Session(lvSessions.SelectedItems(0).ID)

            If oSession.Games.Count > 0 Then

                For Each oGame As Game In oSession.Games.Values

                    ' Player 1 goes under the Winner column and player 2 under Defeated, and the
                    ' score is shown in the same order.
                    With lvDetails.Items.Add(oGame.Players(1).Name)
                        .SubItems.Add(oGame.Players(2).Name)
                        .SubItems.Add(" " & oGame.GameType)
                        .SubItems.Add(oGame.Players(1).Score.ToString & "-" & oGame.Players(2).Score.ToString)
                        .SubItems.Add(oGame.TimeDisplay)
                        .SubItems.Add(oGame.Award)
                    End With

                Next

            End If

        End If

    End Sub

    <DebuggerStepThrough()>
    Private Sub frmHistory_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Registry.SetKeyI("SplitterDistance", pnlSplitter.SplitterDistance, "History", BaseKeys.Forms)

        If My.Computer.Keyboard.ShiftKeyDown = True Then gbShutdown = True

    End Sub

End Class
