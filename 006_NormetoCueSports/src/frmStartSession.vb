' Lets the user move players between an available list and a selected list, then start a game of
' the chosen type with the selected players. Both lists hold items that carry a player ID, which
' cmdGame_Click uses to look each player up in goPlayers. The game buttons are enabled only while
' two or more players are selected, and this is rechecked after every move in either direction. A
' per-user registry flag, "SortByName", records whether the available list is sorted by name, and
' the column click toggles it. The form hides while the game dialog runs, and it closes afterwards
' if gbShutdown has been set.
#Region "Name Spaces"


#End Region

Public Class frmStartSession : Inherits Normeto.Inherits.Forms.FormBase

#Region "Event Handlers"

    Private Sub lvList_ColumnClick(sender As Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles lvList.ColumnClick

        'Sort by Name or Id - Toggle if Sorted by Name
        If Registry.GetKeyB("SortByName", True, "StartSession", BaseKeys.tcuser) Then
            lvList.Items.Clear()
            lvList.Sorting = SortOrder.None
            For Each oPlayer As Player In goPlayers.Values
                ' This check relies on lvSelected items being keyed by the player ID as a string.
                If Not lvSelected.Items.ContainsKey(oPlayer.ID.ToString) Then
                    lvList.Items.Add(oPlayer.ID, oPlayer.Name)
                End If
            Next
            Registry.SetKeyB("SortByName", False, "StartSession", BaseKeys.tcuser)
        Else
            lvList.Sorting = SortOrder.Ascending
            lvList.Sort()
            Registry.SetKeyB("SortByName", True, "StartSession", BaseKeys.tcuser)
        End If

    End Sub

    <DebuggerStepThrough()>
    Private Sub lvList_ClientSizeChanged(sender As System.Object, e As System.EventArgs) Handles lvList.ClientSizeChanged
        ' The single column is stretched to fill the list's client width. This is skipped while
        ' pbFormLoading is set, because Columns(0) exists only after Form_Load adds it.
        If Not (pbFormLoading) Then
            lvList.Columns(0).Width = lvList.ClientSize.Width
        End If
    End Sub

    <DebuggerStepThrough()>
    Private Sub lvSelected_ClientSizeChanged(sender As System.Object, e As System.EventArgs) Handles lvSelected.ClientSizeChanged
        If Not (pbFormLoading) Then
            lvSelected.Columns(0).Width = lvSelected.ClientSize.Width
        End If
    End Sub

    <DebuggerStepThrough()>
    Private Sub frmStartSession_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'If user holds the shift key down while closing then cause a shutdown
        'Because a shift-click (Ctrl-Alt-Delete happens too fast to detect the shift)
        If My.Computer.Keyboard.ShiftKeyDown Then
            ' cmdGame_Click reads this flag after a game returns and closes the form instead of
            ' showing it again.
            gbShutdown = True
        End If
    End Sub

#End Region

    Private Sub Form_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        lvList.Columns.Add("Available Players", lvList.ClientSize.Width)
        lvSelected.Columns.Add("Selected Players", lvSelected.ClientSize.Width)

        ' On load nothing is selected yet, so every player is listed without filtering.
        For Each oPlayer As Player In goPlayers.Values
            lvList.Items.Add(oPlayer.ID, oPlayer.Name)
        Next

        ' If the registry value is missing, the default of True applies, so the list starts sorted
        ' by name.
        If Registry.GetKeyB("SortByName", True, "StartSession", BaseKeys.tcuser) Then
            lvList.Sorting = SortOrder.Ascending
            lvList.Sort()
        End If

        'Store the game type in each button's Tag
        cmd8Ball.Tag = GameTypes.EightBall.ToString("d")
        ' The "d" format stores each enum's underlying integer as text. cmdGame_Click converts
        ' this back to a GameTypes value.
        cmd9Ball.Tag = GameTypes.NineBall.ToString("d")
        cmdCribbage.Tag = GameTypes.Cribbage.ToString("d")

    End Sub

    Private Sub lvList_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lvList.KeyUp
        Select Case e.KeyCode
            Case Keys.Enter
                'Add the selected items (from lvList) to lvSelected
                For Each item As Normeto.Controls.PKListViewItem In lvList.SelectedItems
                    item.Remove()
                    lvSelected.Items.Add(item)
                    item.Selected = False
                Next
                ' A game needs more than one selected player. Dropping to zero or one player
                ' disables all three game buttons.
                If lvSelected.Items.Count > 1 Then
                    cmd8Ball.Enabled = True
                    cmd9Ball.Enabled = True
                    cmdCribbage.Enabled = True
                Else
                    cmd8Ball.Enabled = False
                    cmd9Ball.Enabled = False
                    cmdCribbage.Enabled = False
                End If
            Case Else
                'Do nothing
        End Select
    End Sub

    Private Sub lvList_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lvList.MouseDoubleClick
        ' Only the first selected item is moved, and afterwards it is deselected so it does not
        ' stay highlighted in its new list.
        Dim oItem As Normeto.Controls.PKListViewItem = lvList.SelectedItems(0)
        oItem.Remove()
        lvSelected.Items.Add(oItem)
        oItem.Selected = False
        If lvSelected.Items.Count > 1 Then
            cmd8Ball.Enabled = True
            cmd9Ball.Enabled = True
            cmdCribbage.Enabled = True
        Else
            cmd8Ball.Enabled = False
            cmd9Ball.Enabled = False
            cmdCribbage.Enabled = False
        End If
    End Sub

    Private Sub lvSelected_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lvSelected.KeyUp
        Select Case e.KeyCode
            Case Keys.Enter
                'Add the Selected items(from lvSelected) to lvList
                For Each item As Normeto.Controls.PKListViewItem In lvSelected.SelectedItems
                    item.Remove()
                    lvList.Items.Add(item)
                    item.Selected = False
                Next
                ' The rule still counts lvSelected after items leave it. Moving players back can
                ' therefore disable the buttons.
                If lvSelected.Items.Count > 1 Then
                    cmd8Ball.Enabled = True
                    cmd9Ball.Enabled = True
                    cmdCribbage.Enabled = True
                Else
                    cmd8Ball.Enabled = False
                    cmd9Ball.Enabled = False
                    cmdCribbage.Enabled = False
                End If
            Case Else
                'Do nothing
        End Select
    End Sub

    Private Sub lvSelected_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lvSelected.MouseDoubleClick
        ' This mirrors lvList_MouseDoubleClick in the opposite direction and returns the player to
        ' the available list.
        Dim oItem As Normeto.Controls.PKListViewItem = lvSelected.SelectedItems(0)
        oItem.Remove()
        lvList.Items.Add(oItem)
        oItem.Selected = False
        If lvSelected.Items.Count > 1 Then
            cmd8Ball.Enabled = True
            cmd9Ball.Enabled = True
            cmdCribbage.Enabled = True
        Else
            cmd8Ball.Enabled = False
            cmd9Ball.Enabled = False
            cmdCribbage.Enabled = False
        End If
    End Sub

#Region "Buttons"

    Private Sub cmdGame_Click(sender As Object, e As System.EventArgs) Handles cmdCribbage.Click, cmd8Ball.Click, cmd9Ball.Click
        ' A single handler serves all three game buttons. The sender's Tag, set in Form_Load,
        ' decides the game type.
        FadeOut(0.0F)
        Hide()
        Dim players As List(Of GamePlayer) = New List(Of GamePlayer)
        For Each item As Normeto.Controls.PKListViewItem In lvSelected.Items
            ' Players are passed to the game in the order they appear in lvSelected, each looked
            ' up by its item ID.
            players.Add(goPlayers(item.ID).ToGamePlayer)
        Next
        ' ShowDialog blocks until the game form closes. The Using block disposes that form before
        ' this form decides whether to close.
        Using game As New frmGame(CType(ToInt(CType(sender, Button).Tag.ToString), GameTypes), players)
            game.ShowDialog()
        End Using
        ' If a shutdown was requested, this form closes. Otherwise it fades back in so another
        ' session can be started.
        If Common.gbShutdown Then
            Close()
        Else
            FadeIn(0.999F)
        End If
    End Sub

#End Region

End Class
