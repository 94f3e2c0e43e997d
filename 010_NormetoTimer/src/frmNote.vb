Imports Normeto.Debugging

''' <summary>
''' Edits the note that goes with the countdown (goOptions.Note); frmTimesUp shows it.
''' </summary>
Public Class frmNote : Inherits Normeto.Inherits.Forms.FormBase

    <DebuggerStepThrough()> _
    Private Sub Form_Load(sender As Object, _
                          e As EventArgs) _
        Handles Me.Load

        Me.SetFormTitle("Note", True)
        Me.txtNote.Text = goOptions.Note
    End Sub

    <DebuggerStepThrough()> _
    Private Sub cmdOK_Click(sender As Object, _
                            e As EventArgs) _
        Handles cmdOK.Click

        goOptions.Note = Me.txtNote.Text
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
