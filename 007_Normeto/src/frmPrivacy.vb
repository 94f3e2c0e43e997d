''' <summary>
''' Shows the telemetry policy and lets the user switch a stored Telemetry flag on or off. Loading
''' the form reads the flag into the checkbox and fills the policy text. Closing the form writes the
''' checkbox back, so a change is saved only when the form closes. Each handler wraps its work in
''' log calls on the shared log and pauses under a debugger if it fails.
''' </summary>
Public Class frmPrivacy
#Region "Event Handlers (Form_Load, Form_FormClosing)"
  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Try
      Common.goLog.StartProc("frmPrivacy.Form_Load()")
      ' Setting Checked here raises CheckedChanged when the value changes, which is why that
      ' handler tests pbFormLoading before reacting.
      chkEnable.Checked = Registry.GetKeyB("Telemetry", False, "", BaseKeys.System)
      ' The policy text is fixed; the XML sample is illustrative and is not built from live
      ' settings here.
      txtPolicy.Text = "My diabolical plan is to see how my application is being used. What options are being set, and what versions are in use." & vbCrLf & vbCrLf &
        "In order to generate a user key, I take a Hash of the machine name. I cannot uncover (nor could I care less) what your machine's name is. Millions of computers are named something like DESKTOP-5TYK8FGJ anyway. See this for more info: https://www.codecademy.com/resources/blog/what-is-hashing/" & vbCrLf & vbCrLf &
        "A sample output of the information I insidiously demand:" & vbCrLf & vbCrLf &
        "<Normeto>" & vbCrLf &
        "  <Application Name='SampleProject' UserKey='11317088'>" & vbCrLf &
        "    <Forms>" & vbCrLf &
        "      <LockWindowOpen>False</LockWindowOpen>" & vbCrLf &
        "      <MinimizeOnClose>False</MinimizeOnClose>" & vbCrLf &
        "      <MinimizeToTray>False</MinimizeToTray>" & vbCrLf &
        "      <PinToLocation>True</PinToLocation>" & vbCrLf &
        "    </Forms>" & vbCrLf &
        "    <System>" & vbCrLf &
        "        <ApplicationLog>True</ApplicationLog>" & vbCrLf &
        "        <ApplicationLogMerge>False</ApplicationLogMerge>" & vbCrLf &
        "        <ApplicationLogStyle>Compact</ApplicationLogStyle>" & vbCrLf &
        "        <IdleShutdown>True</IdleShutdown>" & vbCrLf &
        "        <IdleShutdownTime>10</IdleShutdownTime>" & vbCrLf &
        "        <UpdateSchedule>3</UpdateSchedule>" & vbCrLf &
        "        <UpdateAutomatically>False</UpdateAutomatically>" & vbCrLf &
        "        <Version>55.58.76.5309</Version>" & vbCrLf &
        "    </System>" & vbCrLf &
        "  </Application>" & vbCrLf &
        "</Normeto>" & vbCrLf & vbCrLf &
        "Each application also sends it's own Property values. ex: Movies sends the Catalog sort order (by Name or Create Date or Manually) and checkbox values. MP3Player sends Catalog preferences (Mark Tracks as read, Skip missing Tracks), and so on. The entire XML string sent is logged in the application's data folder. Click ""View Log"" from the Options window to review. Data is sent every 3 months." & vbCrLf & vbCrLf &
        "Thank you for your cooperation."
      ' Closes the log entry opened by StartProc with no error; the catch below passes the
      ' exception instead.
      Common.goLog.StopProc("", Nothing, Debugging.ErrorState.Notification, True)
    Catch ex As Exception
      Common.goLog.StopProc("", ex, Debugging.ErrorState.Notification, True)
      ' Under a debugger, Stop breaks here; otherwise the error is only logged and the form still
      ' opens.
      If Common.gbIsIDE Then Stop
    End Try
  End Sub

  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub chkEnable_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnable.CheckedChanged
    ' Skips the prompt during loading, so restoring a saved True value does not show the message.
    If pbFormLoading Then Exit Sub
    ' Only turning the option on shows the message; turning it off is silent and is still saved on
    ' close.
    If chkEnable.Checked Then
      Try
        MessageBox.Show("PLEASE DRINK VERIFICATION CAN TO CONTINUE")
      Catch ex As Exception
        ' StartStopProc logs a single entry with the exception, since this handler opened no
        ' StartProc entry.
        Common.goLog.StartStopProc("frmPrivacy.chkEnable_CheckedChanged", "", ex, Debugging.ErrorState.Notification, True)
        If Common.gbIsIDE Then Stop
      End Try
    End If
  End Sub

  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub Form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
    Try
      Common.goLog.StartProc("frmPrivacy.Form_FormClosing()")
      ' This is the only write of the flag, so closing the form is what saves the user's choice.
      Registry.SetKeyB("Telemetry", chkEnable.Checked, "", BaseKeys.System)
      ' Passes the saved value as the StopProc text so the log records which state was stored.
      Common.goLog.StopProc(chkEnable.Checked.ToString, Nothing, Debugging.ErrorState.Notification, True)
    Catch ex As Exception
      Common.goLog.StopProc("", ex, Debugging.ErrorState.Notification, True)
      ' A failed save is logged and swallowed, and the form still closes because e.Cancel is never
      ' set.
      If Common.gbIsIDE Then Stop
    End Try
  End Sub
#End Region
End Class
