Imports Normeto.Debugging

''' <summary>
''' Sets the sleep timer: a count of hours (Type 0) or minutes (Type 1) and the action taken when it
''' runs out. Start turns goOptions.SleepTimer on with Remaining in minutes, which tmrSleep counts
''' down; Cancel leaves it off.
''' </summary>
Public Class frmTimer

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With goOptions.SleepTimer
            lstAction.Items.AddRange([Enum].GetNames(GetType(SleepTimerOptions.SleepTimerOptionsActions)))
            lstAction.SelectedItem = .Action.ToString
            nudHours.Value = Math.Min(nudHours.Maximum, .HourValue)
            nudMinutes.Value = Math.Min(nudMinutes.Maximum, .MinuteValue)
            optHours.Checked = (.Type = 0)
            optMinutes.Checked = (.Type <> 0)
        End With
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        With goOptions.SleepTimer
            .Type = If(optHours.Checked, 0, 1)
            .HourValue = CInt(nudHours.Value)
            .MinuteValue = CInt(nudMinutes.Value)
            .Action = CType([Enum].Parse(GetType(SleepTimerOptions.SleepTimerOptionsActions), lstAction.Text), SleepTimerOptions.SleepTimerOptionsActions)
            .Remaining = If(.Type = 0, .HourValue * 60, .MinuteValue)
            .Enabled = .Remaining > 0
        End With
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
