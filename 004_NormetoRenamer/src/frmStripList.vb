''' <summary>
''' Edits the shared goOptions.StripList as newline-separated text in one text box. Load fills the
''' box, Reorder re-sorts only the box, and Save replaces the list with its lines, so Reorder takes
''' effect only after Save.
''' </summary>
Public Class frmStripList
    Inherits Global.Normeto.[Inherits].Forms.FormBase
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtStripList.Text = String.Join(Environment.NewLine, goOptions.StripList.ToArray())
    End Sub

    Private Sub cmdReorder_Click(sender As Object, e As EventArgs) Handles cmdReorder.Click
        ' Lines become "|"-joined; one Replace merges doubled bars from blank lines and Trim drops
        ' edge bars, e.g. "b", "", "a" gives "b||a" then "b|a".
        Dim tmpString = txtStripList.Text.Replace(Environment.NewLine, "|").Replace("||", "|").Trim("|"c)
        tmpString = String.Join(Environment.NewLine, (From x In tmpString.Split("|"c).ToList() Order By x.ToString() Descending).ToArray())
        txtStripList.Text = tmpString
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        goOptions.StripList.Clear()
        ' Without the collapse done in Reorder, blank lines here become empty entries.
        goOptions.StripList.AddRange(txtStripList.Text.Replace(Environment.NewLine, "|").Split("|"c))
    End Sub

End Class
