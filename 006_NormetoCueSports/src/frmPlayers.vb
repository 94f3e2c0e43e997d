Public Class frmPlayers : Inherits Normeto.Inherits.Forms.FormBase

    Private Enum FilterTypes
        None
        League
        Tournament
    End Enum

    ''' <summary>
    ''' Set once any add or edit dialog returns OK, or a player is deleted, and never reset, so a
    ''' single change marks the whole session as saved.
    ''' </summary>
    Private pbPlayersSaved As Boolean = False

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        lvPlayers.Columns.Add("Name",200)
        LoadData()
        AddSavedListview(lvPlayers)
    End Sub

    Private Sub LoadData()
        ' Cleared first so reloading after an add or edit rebuilds the list instead of appending
        ' duplicates.
        lvPlayers.Items.Clear

        For Each oPlayer As Player In Common.goPlayers.Values
            lvPlayers.Items.Add(oPlayer.ID, oPlayer.Name)
        Next

        lvPlayers.Sorting = SortOrder.Ascending
        lvPlayers.Sort

    End Sub

    Private Sub lvPlayers_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lvPlayers.MouseDoubleClick
        Using frm As New Normeto.CueSports.frmPlayer(Common.goPlayers(lvPlayers.SelectedItems(0).ID))
            If frm.ShowDialog() = DialogResult.OK Then
                pbPlayersSaved = True
                LoadData()
            End If
        End Using
    End Sub

    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click
        Using frm As New Normeto.CueSports.frmPlayer
            If frm.ShowDialog() = DialogResult.OK Then
                pbPlayersSaved = True
                    LoadData()
            End If
        End Using
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        If lvPlayers.SelectedItems.Count > 0 Then

            For Each item As Normeto.Controls.PKListViewItem In lvPlayers.SelectedItems
                Common.goDatabase.Parameters.Add("@PlayerID", item.ID)
                Common.goDatabase.Execute("spDeletePlayer")
                Common.goPlayers.Remove(item.ID)
                pbPlayersSaved = True
                item.Remove()
            Next

        End If
    End Sub

    Private Sub frmPlayers_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If pbPlayersSaved Then
            ' Reports OK to the caller only when an add, edit or delete was made; otherwise the
            ' closing result is left as it is.
            Me.DialogResult = DialogResult.OK
        End If
    End Sub
End Class
