''' <summary>
''' Shows saved sessions so the user can pick one and resume it. On load, the form sets up both list
''' views and applies registry display settings and saved layouts. It restores the splitter
''' position, then fills the session list from a stored procedure. Selecting a session builds a
''' Session from its ID and lists its games in the details view. Resume runs the game form for that
''' ID, and closing the form saves the splitter position.
''' </summary>
Public Class frmResumeSession
    Inherits Normeto.Inherits.Forms.FormBase

    Private Sub Form_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        With lvSessions.Columns
            .Add("Date", 50)
            .Add("Time", 50)
        End With

        With lvDetails.Columns
            .Add("Winner", 120)
            .Add("Defeated", 120)
            .Add("Game", 70)
            .Add("Score", 60)
            .Add("Time", 95)
            .Add("Award", 420)
        End With

        lvSessions.ShowColumnWidths = Normeto.Registry.GetKeyB("LVShowColumnWidths", False, "", Normeto.BaseKeys.Debug)
        lvSessions.ShowID = Normeto.Registry.GetKeyB("LVShowObjectIDs", False, "", Normeto.BaseKeys.Debug)
        lvDetails.ShowColumnWidths = Normeto.Registry.GetKeyB("LVShowColumnWidths", False, "", Normeto.BaseKeys.Debug)

        Me.AddSavedListview(lvSessions)
        Me.AddSavedListview(lvDetails)
        ' Defaults to 300 when nothing is saved; the closing handler writes it back under the same
        ' key and section.
        pnlSplitter.SplitterDistance = Normeto.Registry.GetKeyI("SplitterDistance", 300, "ResumeSession", Normeto.BaseKeys.Forms)

        LoadData()
    End Sub

    Private Sub LoadData()

        ' Each row supplies SessionID, Created and Time in seconds; a missing or empty table
        ' leaves the list blank.
        Using dt = goDatabase.GetDataTable("spGetSessionList", "DT")
            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                Dim lvi As ListViewItem
                Dim ts As TimeSpan
                Dim t As String

                For Each dr As DataRow In dt.Rows
                    ts = System.TimeSpan.FromSeconds(ToInt(dr("Time").ToString()))
                    ' Hours include whole days, so 90061 seconds (1 day, 1:01:01) shows as 25:01:01.
                    t = String.Format("{0:D2}:{1:D2}:{2:D2}", ts.Days * 24 + ts.Hours, ts.Minutes, ts.Seconds)
                    ' The numeric SessionID becomes the item's ID, which the selection and Resume
                    ' handlers read back.
                    lvi = lvSessions.Items.Add(ToInt(dr("SessionID").ToString()), Convert.ToDateTime(dr("Created")).ToString("MM/dd/yyyy hh:mm tt"))
                    lvi.SubItems.Add(t)
                Next
            End If
        End Using
    End Sub

    Private Sub frmHistory_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Normeto.Registry.SetKeyI("SplitterDistance", pnlSplitter.SplitterDistance, "ResumeSession", Normeto.BaseKeys.Forms)
        ' Holding Shift while the form closes sets the global shutdown flag.
        If My.Computer.Keyboard.ShiftKeyDown Then
            gbShutdown = True
        End If
    End Sub

    Private Sub lvSessions_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lvSessions.SelectedIndexChanged
        If lvSessions.SelectedItems.Count > 0 Then

            ' Details are cleared only when a session is selected, so deselecting keeps the
            ' previous rows.
            lvDetails.Items.Clear()
            Dim s = New Session(lvSessions.SelectedItems(0).ID)

            If s.Games.Count > 0 Then
                For Each gm As Game In s.Games.Values
                    ' Player 1 fills Winner and player 2 fills Defeated, and the score lists
                    ' player 1 first.
                    With lvDetails.Items.Add(gm.Players(1).Name)
                        .SubItems.Add(gm.Players(2).Name)
                        .SubItems.Add(" " & gm.GameType)
                        .SubItems.Add(gm.Players(1).Score.ToString() + "-" + gm.Players(2).Score.ToString())
                        .SubItems.Add(gm.TimeDisplay)
                        .SubItems.Add(gm.Award)
                    End With
                Next
            End If

        End If
    End Sub

    Private Sub cmdResume_Click(sender As Object, e As System.EventArgs) Handles cmdResume.Click
        If lvSessions.SelectedItems.Count = 0 Then Return
        FadeOut(0)
        Me.Hide()
        ' This form stays hidden while the game dialog runs modally, then closes once it returns.
        Using frm = New frmGame(lvSessions.SelectedItems(0).ID)
            frm.ShowDialog()
        End Using
        Me.Close()
    End Sub
End Class
