' Runs a countdown timer whose one WinForms Timer serves two roles, chosen by peIdleMode. In
' Active mode it ticks about once a second. Each tick lowers piTick, refreshes the label, title
' and traffic-light image, and opens frmTimesUp at zero. In Idle mode, if idle shutdown is enabled
' in the registry, it fires once after the set minutes and closes the form. cmdTimer_Click and
' SetIdle switch modes, and each path that changes mode or settings must reset Interval before
' Start, because the one Tick handler reads the mode to decide what a tick means.
Imports Normeto.Debugging

Public Class frmMain : Inherits Normeto.Inherits.Forms.FormBase

    #Region " Variables "

    ''' <summary>
    ''' Shared by the countdown and the idle shutdown; its Interval is rewritten whenever the mode
    ''' changes.
    ''' </summary>
    Private WithEvents poTimer As New System.Windows.Forms.Timer
    Private peIdleMode As Common.IdleMode = Common.IdleMode.Idle
    Private pbIdleShutdown As Boolean = False
    ''' <summary>
    ''' Idle-shutdown delay in minutes; 10 is only the fallback passed when reading the registry.
    ''' </summary>
    Private piIdleShutdownTime As Integer = 10
    ''' <summary>
    ''' Countdown length: minutes as parsed, then seconds once a countdown starts; it is also handed
    ''' to frmTimesUp.
    ''' </summary>
    Private piTime As Integer = 0
    Private piTick As Integer = 0
    ''' <summary>
    ''' A quarter of the countdown in seconds, the base for the colour bands in Timer_Tick.
    ''' </summary>
    Private pi25Percent As Integer = 0
    ''' <summary>
    ''' Last colour band applied (100, 50 or 25), so the colour and image are only reassigned when
    ''' the band changes.
    ''' </summary>
    Private piOldPercent As Integer = 100

    #End Region

    <DebuggerStepThrough()> _
    Private Sub cmdTimer_Click(sender As Object, _
                               e As EventArgs) _
        Handles cmdTimer.Click

        Try
            goLog.StartProc(String.Format("frmMain.cmdTimer_Click({0})", Me.peIdleMode.ToString))

            If Me.peIdleMode = Common.IdleMode.Idle Then
                ' TryParse writes straight into piTime, so a failed parse leaves it 0 and nothing
                ' starts.
                If Me.txtMinutes.Text.Length > 0 AndAlso Integer.TryParse(Me.txtMinutes.Text, Me.piTime) AndAlso Me.piTime > 0 Then
                    Me.poTimer.Stop()

                    ' The minutes are stored before conversion to seconds; for example 10 becomes
                    ' 600 s with a quarter of 150.
                    goOptions.TimeMRU = Me.piTime
                    Me.piTime *= 60
                    Me.piTick = Me.piTime
                    Me.pi25Percent = Math.Truncate(Me.piTime \ 4)
                    Me.lblTime.Text = Me.BuildTime(Me.piTime)
                    Me.lblTime.ForeColor = ColorTranslator.FromHtml("#3EB12E")

                    Me.imgLight.Image = My.Resources.Traffic_Green_48x48
                    Me.cmdTimer.BackgroundImage = My.Resources.Alarm_Stop_32x32

                    Me.TopMost = goOptions.Overlay
                    Me.peIdleMode = Common.IdleMode.Active
                    ' This replaces any idle-shutdown interval, turning the shared timer into the
                    ' per-second countdown.
                    Me.poTimer.Interval = 1001
                    Me.poTimer.Start()
                End If
            Else
                ' Pressing the button during a countdown stops it.
                Me.SetIdle()
            End If

            Me.txtMinutes.Focus()
            Me.txtMinutes.SelectAll()

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub cmdNote_Click(sender As Object,
                              e As EventArgs) _
        Handles cmdNote.Click

        Try
            goLog.StartProc("frmMain.cmdNote_Click()")

            Using foDialog As New frmNote
                foDialog.ShowDialog()
            End Using

            Me.txtMinutes.Focus()
            Me.txtMinutes.SelectAll()

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub cmdOptions_Click(sender As Object, _
                                e As EventArgs) _
        Handles cmdOptions.Click

        Try
            goLog.StartProc("frmMain_UI.cmdOptions_Click()")

            ' While idle the timer is the idle-shutdown timer, so it is stopped to keep it from
            ' closing the form while the options dialog is open.
            If Me.peIdleMode = Common.IdleMode.Idle Then
                Me.poTimer.Stop()
            End If

            Using foDialog As New frmOptions
                If foDialog.ShowDialog(Me) = DialogResult.OK Then

                    ' Settings are reread from the current-user registry after OK.
                    Me.pbIdleShutdown = Registry.GetKeyB("IdleShutdown", False, "", BaseKeys.CurrentUser)
                    Me.piIdleShutdownTime = Registry.GetKeyI("IdleTime", Me.piIdleShutdownTime, "", BaseKeys.CurrentUser)

                    If Me.pbIdleShutdown AndAlso Me.peIdleMode = Common.IdleMode.Idle Then
                        Me.poTimer.Interval = Me.piIdleShutdownTime * 60 * 1000
                    End If

                    Me.LoadFormProperties()

                End If
            End Using

            ' Restarting also resets the idle interval. If idle shutdown is now off, the timer
            ' stays stopped, and a running countdown is not touched here.
            If Me.pbIdleShutdown AndAlso Me.peIdleMode = Common.IdleMode.Idle Then
                Me.poTimer.Start()
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub frmMain_KeyUp(sender As Object, _
                              e As KeyEventArgs) _
        Handles Me.KeyUp

        ' Forcing Idle first makes cmdTimer_Click start a fresh countdown from the text box
        ' instead of stopping the current one.
        If (e.KeyCode = Keys.Enter) Then
            Me.peIdleMode = Common.IdleMode.Idle
            Call Me.cmdTimer_Click(Nothing, Nothing)
            e.Handled = True
        End If
    End Sub

    <DebuggerStepThrough()> _
    Private Sub txtMinutes_KeyPress(sender As Object, _
                                    e As KeyPressEventArgs) _
        Handles txtMinutes.KeyPress

        Try
            ' H turns the typed hours into minutes; for example 2 then H gives 120.
            If Char.ToUpper(e.KeyChar) = "H" Then
                Dim liValue As Integer = 0
                If Integer.TryParse(Me.txtMinutes.Text, liValue) Then
                    Me.txtMinutes.Text = (liValue * 60).ToString
                    Me.txtMinutes.SelectAll()
                End If
            End If

            ' Suppresses each key that is neither a digit nor a control key, so the H itself is
            ' not inserted.
            e.Handled = (Not Char.IsNumber(e.KeyChar) AndAlso _
                         Not Char.IsControl(e.KeyChar))

        Catch ex As Exception
            goLog.StartStopProc("frmMain.txtMinutes_KeyPress()", "", ex, ErrorState.None, True)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub txtMinutes_KeyUp(sender As Object, _
                                 e As KeyEventArgs) _
        Handles txtMinutes.KeyUp

        If e.KeyCode = Keys.Escape Then
            Me.txtMinutes.Text = ""
            e.Handled = True
        End If

        ' While idle the label previews the typed duration; for example 90 shows 1:30:00.
        If Me.peIdleMode = Common.IdleMode.Idle Then
            Me.lblTime.Text = Me.BuildTime()
        End If
    End Sub

    <DebuggerStepThrough()> _
    Private Sub txtMinutes_GotFocus(sender As Object, _
                                    e As EventArgs) _
        Handles txtMinutes.GotFocus

        Me.txtMinutes.SelectAll()
    End Sub

    <DebuggerStepThrough()> _
    Private Sub Form_Activated(sender As Object, _
                               e As EventArgs) _
        Handles Me.Activated
        Me.txtMinutes.Focus()
    End Sub

    <DebuggerStepThrough()> _
    Private Sub IdleShutdownTimer_Ping(sender As Object, _
                                       e As EventArgs) _
        Handles Me.IdleShutdownPing

        ' Any activity on this form starts the idle-shutdown interval again; an active countdown
        ' is left alone.
        If Me.pbIdleShutdown AndAlso Me.peIdleMode = Common.IdleMode.Idle Then
            Me.poTimer.Stop()
            Me.poTimer.Start()
        End If
    End Sub

    <DebuggerStepThrough()> _
    Private Sub frmMain_FormClosing(sender As Object, _
                                    e As FormClosingEventArgs) _
        Handles Me.FormClosing

        ' The idle branch of Timer_Tick closes the form, so the timer is stopped and disposed here
        ' on every close.
        Me.poTimer.Stop()
        Me.poTimer.Dispose()

    End Sub

    <DebuggerStepThrough()> _
    Private Sub Form_Load(sender As Object, _
                          e As EventArgs) _
        Handles Me.Load

        Try
            goLog.StartProc("frmMain.Form_Load()")

            Me.txtMinutes.Text = goOptions.TimeMRU.ToString
            Me.lblTime.Text = Me.BuildTime

            Me.txtMinutes.Focus()
            Me.txtMinutes.SelectAll()

            goOptions.HasIdleShutdown = True
            Me.pbIdleShutdown = Registry.GetKeyB("IdleShutdown", False, "", BaseKeys.CurrentUser)
            Me.piIdleShutdownTime = Registry.GetKeyI("IdleTime", Me.piIdleShutdownTime, "", BaseKeys.CurrentUser)
            ' Minutes are converted to milliseconds; for example 10 gives 600000.
            If Me.pbIdleShutdown Then
                Me.poTimer.Interval = Me.piIdleShutdownTime * 60 * 1000
                Me.poTimer.Start()
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Function BuildTime(Optional iSeconds As Integer = 0) As String
        Try
            ' Logging only while idle keeps the once-a-second countdown calls out of the log.
            If Me.peIdleMode = Common.IdleMode.Idle Then
                goLog.StartProc("frmMain.BuildTime()")
            End If

            Dim lcTime As String = ""
            Dim liTime As Integer = 0

            ' During a countdown the argument is used even when it is 0, so the last tick shows
            ' 00:00. When idle with 0, the text box minutes are used, which is how SetIdle's
            ' BuildTime(0) shows the typed duration.
            If iSeconds > 0 OrElse _
                Me.peIdleMode = Common.IdleMode.Active Then

                liTime = iSeconds
            Else
                If Me.txtMinutes.Text.Length > 0 AndAlso _
                    Integer.TryParse(Me.txtMinutes.Text, liTime) Then

                    liTime *= 60
                Else
                    liTime = 0
                End If
            End If

            If liTime > 0 Then
                ' For example 3725 s gives 1 hour, a 125 s remainder, 2 minutes and 5 seconds,
                ' shown as 1:02:05; under an hour the minutes are unpadded, so 90 s is 1:30.
                Dim liHours As Integer = CInt(liTime \ 3600)
                Dim liRemainder As Integer = liTime - (liHours * 3600)
                Dim liMinutes As Integer = CInt(liRemainder \ 60)
                Dim liSeconds As Integer = liTime - (liHours * 3600) - (liMinutes * 60)

                If liHours > 0 Then
                    lcTime = String.Format("{0}:{1}:{2}",
                                            If(liHours = 0, "", liHours.ToString),
                                            liMinutes.ToString("00"),
                                            liSeconds.ToString("00"))
                Else
                    lcTime = String.Format("{0}:{1}",
                                            liMinutes.ToString,
                                            liSeconds.ToString("00"))
                End If
            Else
                lcTime = "00:00"
            End If

            If Me.peIdleMode = Common.IdleMode.Idle Then
                goLog.StopProc("", Nothing, ErrorState.None, True)
            End If

            Return lcTime
        Catch ex As Exception
            ' Any exception, such as an overflow from a very large minute value times 60, returns
            ' --:--.
            If Me.peIdleMode = Common.IdleMode.Idle Then
                goLog.StopProc("", ex, ErrorState.None, True)
                If gbIsIDE Then Debugger.Break()
            End If

            Return "--:--"
        End Try
    End Function

    <DebuggerStepThrough()> _
    Private Sub Timer_Tick(o As Object, _
                           e As EventArgs) _
        Handles poTimer.Tick

        ' Under the IDE a one-minute countdown (60 s) is cut short: piTick is forced to 1, so the
        ' decrement below reaches zero on this tick.
        If Me.piTime = 60 And gbIsIDE Then Me.piTick = 1

        Try
            If Me.peIdleMode = Common.IdleMode.Active Then
                Me.piTick -= 1
                Dim ldPercent As Double
                Me.lblTime.Text = Me.BuildTime(Me.piTick)

                ' With 600 s and a quarter of 150, ticks above 150 are green, 76 to 150 yellow,
                ' and 75 down to 0 red.
                ldPercent = (Me.piTick / Me.pi25Percent) * 100

                If ldPercent > 100 Then
                    If Me.piOldPercent <> 100 Then
                        Me.piOldPercent = 100
                        Me.lblTime.ForeColor = ColorTranslator.FromHtml("#3EB12E")
                        Me.imgLight.Image = My.Resources.Traffic_Green_48x48
                    End If
                ElseIf ldPercent > 50 Then
                    If Me.piOldPercent <> 50 Then
                        Me.piOldPercent = 50
                        Me.lblTime.ForeColor = ColorTranslator.FromHtml("#FFCC1C")
                        Me.imgLight.Image = My.Resources.Traffic_Yellow_48x48
                    End If
                Else
                    If Me.piOldPercent <> 25 Then
                        Me.piOldPercent = 25
                        Me.lblTime.ForeColor = ColorTranslator.FromHtml("#FF5511")
                        Me.imgLight.Image = My.Resources.Traffic_Red_48x48
                    End If
                End If

                ' With ShowTimeMin set, the remaining time goes in the title only while minimized;
                ' otherwise the title is reset.
                If goOptions.ShowTime Then
                    If goOptions.ShowTimeMin Then
                        If Me.WindowState = FormWindowState.Minimized Then
                            Me.SetFormTitle(Me.lblTime.Text, True)
                        Else
                            Me.SetFormTitle(True)
                        End If
                    Else
                        Me.SetFormTitle(Me.lblTime.Text, True)
                    End If
                End If

                If Me.piTick = 0 Then
                    ' Stopping before the modal dialog keeps further ticks from running while it
                    ' is open; SetIdle then restarts the timer for idle shutdown if enabled.
                    Me.poTimer.Stop()
                    Me.SetFormTitle(True)

                    Using foDialog As New frmTimesUp(Me.piTime)
                        foDialog.ShowDialog()
                    End Using

                    Me.SetIdle()
                End If
            Else
                ' A tick while idle can only be the idle-shutdown interval running out, so the
                ' form closes.
                Me.Close()
            End If
        Catch ex As Exception
            goLog.StartStopProc("frmMain.Timer_Tick()", "", ex, ErrorState.None, True)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub SetIdle()
        Try
            goLog.StartProc("frmMain.SetIdle()")

            ' Called both when the user stops a countdown and when it reaches zero.
            Me.poTimer.Stop()
            Me.peIdleMode = Common.IdleMode.Idle
            Me.TopMost = False
            Me.SetFormTitle(True)
            Me.lblTime.ForeColor = Color.White
            ' With the mode already Idle, BuildTime(0) reads the text box, so the label previews
            ' the typed duration instead of 00:00.
            Me.lblTime.Text = Me.BuildTime(0)
            Me.imgLight.Image = My.Resources.Traffic_Off_48x48
            Me.cmdTimer.BackgroundImage = My.Resources.Alarm_Play_32x32

            ' Switches the shared timer back to the idle-shutdown interval.
            If Me.pbIdleShutdown Then
                Me.poTimer.Interval = Me.piIdleShutdownTime * 60 * 1000
                Me.poTimer.Start()
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub

End Class
