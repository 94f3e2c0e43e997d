''' <summary>
''' Converts pasted links live. Each text change splits the input on CRLF or LF and drops blank
''' lines. The output box is then rebuilt with one ParseURL result per line, blank for unrecognized
''' links. Escape closes the form. Errors are logged and break into code only under a debugger.
''' </summary>
Public Class frmCreateURL
#Region "Events"

    <DebuggerStepThrough()>
    Private Sub txtAddURL_TextChanged(sender As Object, e As EventArgs) Handles txtAddURL.TextChanged
        Try
            txtOutput.Text = ""
            For Each s As String In txtAddURL.Text.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                txtOutput.Text &= ParseURL(s) & Environment.NewLine
            Next
        Catch ex As Exception
            goLog.StartStopProc("frmCreateURL.txtAddURL_TextChanged", "", ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()>
    Private Sub frmCreateURL_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try
            If (e.KeyCode = Keys.Escape) Then Me.Close()
        Catch ex As Exception
            goLog.StartStopProc("frmCreateURL.frmCreateURL_KeyUp", "", ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

#End Region
End Class
