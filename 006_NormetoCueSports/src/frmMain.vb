''' <summary>
''' Shows a dashboard with one bordered panel per player, stacked top to bottom in pnlPlayers. On
''' load, and after any dialog that can change player data, LoadData reads the players into
''' goPlayers, throws away the old panels and builds new ones. Each panel's GetPlayerDetails event
''' is routed to PanelDoubleClick, which opens that player's summary. Every other button opens a
''' modal dialog. After the summary, session and history dialogs, the shared gbShutdown flag decides
''' whether this form closes.
''' </summary>
Public Class frmMain

    ''' <summary>
    ''' Panels keyed by player ID, kept so that LoadData can find, unhook and dispose the previous
    ''' set before rebuilding.
    ''' </summary>
    Private poPanels As New Dictionary(Of Integer, DashboardPanel)

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            goLog.StartProc("frmMain.Form_Load()")

            LoadData()

            goLog.StopProc("", Nothing, Global.Normeto.Debugging.ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, Global.Normeto.Debugging.ErrorState.None, True)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Public Sub LoadData()
        Try
            goLog.StartProc("frmMain.LoadData()")

            Using dt As DataTable = goDatabase.GetDataTable("EXEC spGetPlayers '*'", "DT")
                goPlayers.Load(dt)
            End Using

            ' Running vertical offset: each panel sits at the sum of the heights above it, so
            ' panels 40 and 55 high put the third at y = 95.
            Dim liAnchor As Integer = 0

            ' Width is read once; the Left/Right anchor then keeps panels stretched when
            ' pnlPlayers resizes.
            Dim loSize As Size = pnlPlayers.ClientSize
            Dim liWidth As Integer = loSize.Width
            ' Handlers are removed before disposal so discarded panels can no longer reach
            ' PanelDoubleClick; clearing the dictionary lets the same IDs be added again.
            For Each loOld As DashboardPanel In poPanels.Values
                RemoveHandler loOld.GetPlayerDetails, AddressOf PanelDoubleClick
                loOld.Dispose()
            Next
            pnlPlayers.Controls.Clear()
            poPanels.Clear()

            For Each loPlayer In goPlayers.Values
                Dim loPanel As New DashboardPanel(loPlayer) With {
                    .Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top,
                    .Location = New Point(0, liAnchor),
                    .Width = liWidth,
                    .BorderStyle = BorderStyle.FixedSingle
                }

                AddHandler loPanel.GetPlayerDetails, AddressOf PanelDoubleClick
                ' A repeated player ID makes Add throw, which skips the remaining players and goes
                ' to the Catch.
                poPanels.Add(loPlayer.ID, loPanel)
                pnlPlayers.Controls.Add(loPanel)
                liAnchor = liAnchor + loPanel.Height
            Next

            goLog.StopProc("", Nothing, Global.Normeto.Debugging.ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, Global.Normeto.Debugging.ErrorState.None, True)
            If gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Receives the ID raised by a panel; the summary dialog can set gbShutdown to end the
    ''' application through this form.
    ''' </summary>
    Public Sub PanelDoubleClick(iPlayerID As Integer)
        Using loFrm As New frmSummary(iPlayerID)
            loFrm.ShowDialog()
        End Using

        If gbShutdown Then Me.Close()
    End Sub

    Private Sub cmdPlayers_Click(sender As Object, e As EventArgs) Handles cmdPlayers.Click
        Using loFrm As New frmPlayers
            Dim loResult As DialogResult = loFrm.ShowDialog

            ' Only OK reloads; any other result leaves the current panels in place.
            If (loResult = DialogResult.OK) Then
                LoadData()
            End If
        End Using
    End Sub

    Private Sub cmdOptions_Click(sender As Object, e As EventArgs) Handles cmdOptions.Click
        Try
            goLog.StartProc("frmMain.cmdOptions_Click()")

            Using loFrm As New frmOptions
                Dim loResult As DialogResult = loFrm.ShowDialog(Me)
                If loResult = DialogResult.OK Then
                    Dim loOptions = goOptions
                    ' Accepted options are applied to this form again.
                    LoadFormProperties()
                End If
            End Using

            goLog.StopProc("", Nothing, Global.Normeto.Debugging.ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, Global.Normeto.Debugging.ErrorState.None, True)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub cmdStartSession_ButtonClick(sender As Object, e As EventArgs) Handles cmdStartSession.ButtonClick
        ' The dashboard stays hidden while the session runs and is shown again only if no shutdown
        ' was requested.
        Me.FadeOut(0)
        Me.Hide()
        Using loFrm As New frmStartSession
            loFrm.ShowDialog()
        End Using

        If gbShutdown Then
            Me.Close()
        Else
            ' The session's games change the players' records on the dashboard.
            LoadData()
            Me.FadeIn(0.999!)
        End If
    End Sub

    Private Sub cmdResumeSession_Click(sender As Object, e As EventArgs) Handles ResumeSessionToolStripMenuItem.Click
        Me.FadeOut(0)
        Me.Hide()
        Using loFrm As New frmResumeSession
            loFrm.ShowDialog()
        End Using

        If gbShutdown Then
            Me.Close()
        Else
            ' The session's games change the players' records on the dashboard.
            LoadData()
            Me.FadeIn(0.999!)
        End If
    End Sub

    Private Sub cmdHistory_Click(sender As Object, e As EventArgs) Handles cmdHistory.Click
        Using loFrm As New frmHistory
            loFrm.ShowDialog()
        End Using

        ' History can also request shutdown, which closes this form instead of returning to it.
        If gbShutdown Then Me.Close()
    End Sub
End Class
