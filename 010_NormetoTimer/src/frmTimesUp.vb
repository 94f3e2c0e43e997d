Imports Normeto.Debugging

''' <summary>
''' Tells that the time is up and plays the notification sound.
''' </summary>
Public Class frmTimesUp : Inherits Normeto.Inherits.Forms.FormBase

    #Region " Variables "
    ''' <summary>
    ''' Elapsed seconds passed to the constructor; Form_Load uses it for the minutes label and to
    ''' choose the sound.
    ''' </summary>
    Private piSeconds As Integer = 0
    Private poPlayer As Normeto.Audio.Player
    Private WithEvents poTimeout As New System.Windows.Forms.Timer
    #End Region

    ''' <summary>
    ''' iSeconds is the time that has run, in seconds.
    ''' </summary>
    Public Sub New(iSeconds As Integer)
        Me.InitializeComponent()
        Me.piSeconds = iSeconds
    End Sub

    <DebuggerStepThrough()> _
    Private Sub Form_Load(sender As Object, _
                          e As EventArgs) _
        Handles Me.Load

        Try
            goLog.StartProc(String.Format("frmTimesUp.Form_Load({0})", Me.piSeconds))

            Me.SetFormTitle(True)
            ' Integer division drops the remainder: 150 seconds shows "2 min.".
            Me.lblMinutes.Text = String.Format("{0} min.", Me.piSeconds \ 60)
            Me.lblNote.Text = goOptions.Note

            If goOptions.Notifications Then
                ' A run of SlickRickTime minutes gets its own sound.
                Dim lsURI As String = goOptions.NotificationURI
                ' Only an exact match counts: with SlickRickTime 25 the special sound plays for
                ' 1500 seconds, while 1499 or 1501 get NotificationURI.
                If goOptions.SlickRick AndAlso Me.piSeconds = goOptions.SlickRickTime * 60 Then lsURI = goOptions.SlickRickURI

                ' The player exists only when notifications are on, which is why FormClosing
                ' checks it for Nothing.
                Me.poPlayer = New Normeto.Audio.Player(goLog)
                Me.poPlayer.Volume = goOptions.NotificationVolume
                Me.poPlayer.Play(lsURI)
            End If

            If goOptions.NotificationTimeout Then
                ' Seconds to milliseconds, e.g. 90 gives 90000.
                Me.poTimeout.Interval = goOptions.NotificationTimeoutTime * 1000
                ' The Timer's first Tick closes the form. A NotificationTimeoutTime of 0 or less
                ' makes the Interval setter above throw; the Catch logs it and the form stays open
                ' until OK is pressed.
                Me.poTimeout.Start()
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub Timeout_Tick(sender As Object, _
                             e As EventArgs) _
        Handles poTimeout.Tick

        Me.Close()
    End Sub

    <DebuggerStepThrough()> _
    Private Sub cmdOK_Click(sender As Object, _
                            e As EventArgs) _
        Handles cmdOK.Click

        Me.Close()
    End Sub

    <DebuggerStepThrough()> _
    Private Sub frmTimesUp_FormClosing(sender As Object, _
                                       e As FormClosingEventArgs) _
        Handles Me.FormClosing

        ' Closing stops the sound.
        Me.poTimeout.Stop()
        ' The timer is stopped first so a pending Tick cannot call Close again while the form is
        ' closing.
        If Me.poPlayer IsNot Nothing Then Me.poPlayer.Dispose()
    End Sub

End Class
