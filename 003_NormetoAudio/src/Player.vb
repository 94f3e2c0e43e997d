Imports System.Globalization
Imports System.IO
Imports Normeto.Debugging

''' <summary>
''' The player the programs use. A file plays through MediaFoundationPlayer where Windows Media
''' Foundation loads. Where it does not, the file is handed to ffplay (Debian's ffmpeg), the
''' position is kept by a clock, and the state turns to Stopped when the process ends.
''' </summary>
Public Class Player
    Implements IDisposable

    Public Enum PlayStates
        Stopped = 0
        Playing = 1
        Paused = 2
    End Enum

#Region " Variables "
    Private poLog As LogFile
    Private poMF As MediaFoundationPlayer
    Private pbMF As Boolean = False
    Private poProcess As Process
    Private poClock As New Stopwatch
    Private piStartMS As Integer = 0
    Private piLengthMS As Long = 0
    Private psFile As String = ""
    Private pePlayState As PlayStates = PlayStates.Stopped
    Private piVolume As Integer = 1000
#End Region

    ''' <summary>
    ''' oLog may be Nothing; then nothing is logged.
    ''' </summary>
    Public Sub New(oLog As LogFile)
        poLog = oLog
        poMF = New MediaFoundationPlayer
    End Sub

#Region " Properties "
    ''' <summary>
    ''' Turns to Stopped by itself when the file has played to its end.
    ''' </summary>
    Public ReadOnly Property State() As PlayStates
        Get
            If pbMF Then Return CType(poMF.State, PlayStates)
            If pePlayState = PlayStates.Playing AndAlso (poProcess Is Nothing OrElse poProcess.HasExited) Then
                pePlayState = PlayStates.Stopped
                poClock.Reset()
            End If
            Return pePlayState
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the volume level (0 to 1000)
    ''' </summary>
    Public Property Volume As Integer
        Get
            Return piVolume
        End Get
        Set(value As Integer)
            piVolume = Math.Max(0, Math.Min(1000, value))
            poMF.Volume = piVolume / 1000.0F
            ' ffplay takes its volume at start, so a playing file restarts where it is.
            If Not pbMF AndAlso Me.State = PlayStates.Playing Then StartAt(Me.PositionMS)
        End Set
    End Property

    ''' <summary>
    ''' Returns the total length of the media in ms (milliseconds)
    ''' </summary>
    Public ReadOnly Property LengthMS() As Long
        Get
            If pbMF Then Return poMF.LengthMS
            Return piLengthMS
        End Get
    End Property

    ''' <summary>
    ''' Gets or Sets the position of the media in ms (milliseconds). Setting it plays on from there.
    ''' </summary>
    Public Property PositionMS As Integer
        Get
            If pbMF Then Return poMF.PositionMS
            Select Case Me.State
                Case PlayStates.Playing
                    Dim liPosition As Long = piStartMS + poClock.ElapsedMilliseconds
                    If piLengthMS > 0 Then liPosition = Math.Min(liPosition, piLengthMS)
                    Return CInt(liPosition)
                Case PlayStates.Paused
                    Return piStartMS
                Case Else
                    Return 0
            End Select
        End Get
        Set(value As Integer)
            If pbMF Then
                poMF.PositionMS = value
            ElseIf psFile.Length > 0 Then
                StartAt(Math.Max(0, value))
            End If
        End Set
    End Property

    Public ReadOnly Property PositionTime() As String
        Get
            Dim pos As New TimeSpan(0, 0, 0, 0, Me.PositionMS)
            If Math.Truncate(pos.TotalHours) > 0 Then
                Return String.Format("{0:0}:{1:00}:{2:00}", Math.Truncate(pos.TotalHours), pos.Minutes, pos.Seconds)
            Else
                Return String.Format("{0:0}:{1:00}", pos.Minutes, pos.Seconds)
            End If
        End Get
    End Property
#End Region

#Region " Methods "
    ''' <summary>
    ''' Returns False when the file can't be played, e.g. when it does not exist.
    ''' </summary>
    Public Function Play(sFileName As String) As Boolean
        Try
            Me.Stop()

            poMF.Volume = piVolume / 1000.0F
            pbMF = poMF.Play(sFileName)
            If pbMF Then Return True

            ' An outside player can't open a name that holds "\" where "/" separates folders.
            If Path.DirectorySeparatorChar = "/"c Then sFileName = sFileName.Replace("\"c, "/"c)
            If Not File.Exists(sFileName) Then
                Me.Post("Player.Play(): file not found: {0}", sFileName)
                Return False
            End If

            psFile = sFileName
            piLengthMS = Me.ProbeLengthMS(sFileName)
            Me.StartAt(0)
            Return True

        Catch ex As Exception
            If poLog IsNot Nothing Then poLog.LogError(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Pauses a playing file; a second call plays on from the same position.
    ''' </summary>
    Public Sub Pause()
        If pbMF Then
            If poMF.State = MediaFoundationPlayer.PlayStates.Paused Then
                poMF.PositionMS = poMF.PositionMS
            Else
                poMF.Pause()
            End If

        ElseIf Me.State = PlayStates.Playing Then
            Dim liPosition As Integer = Me.PositionMS
            Me.KillProcess()
            piStartMS = liPosition
            poClock.Reset()
            pePlayState = PlayStates.Paused

        ElseIf Me.State = PlayStates.Paused Then
            Me.StartAt(piStartMS)
        End If
    End Sub

    Public Sub [Stop]()
        If pbMF Then
            poMF.Stop()
        Else
            Me.KillProcess()
            piStartMS = 0
            poClock.Reset()
            pePlayState = PlayStates.Stopped
        End If
    End Sub

    ''' <summary>
    ''' Starts ffplay on the current file at iPositionMS.
    ''' </summary>
    Private Sub StartAt(iPositionMS As Integer)
        Me.KillProcess()

        Dim loInfo As New ProcessStartInfo("ffplay", String.Format(CultureInfo.InvariantCulture,
            "-nodisp -autoexit -loglevel quiet -volume {0} -ss {1:0.000} ""{2}""", piVolume \ 10, iPositionMS / 1000, psFile))
        loInfo.UseShellExecute = False
        loInfo.CreateNoWindow = True
        ' Without a sound device (as in CI) ffplay would end at once; the dummy driver plays in real time.
        If Environment.OSVersion.Platform = PlatformID.Unix AndAlso Not Directory.Exists("/dev/snd") AndAlso
            String.IsNullOrEmpty(Environment.GetEnvironmentVariable("SDL_AUDIODRIVER")) Then
            loInfo.EnvironmentVariables("SDL_AUDIODRIVER") = "dummy"
        End If

        Me.Post("Player: ffplay {0}", loInfo.Arguments)
        poProcess = Process.Start(loInfo)
        piStartMS = iPositionMS
        poClock.Restart()
        pePlayState = PlayStates.Playing
    End Sub

    Private Sub KillProcess()
        If poProcess Is Nothing Then Return
        Try
            If Not poProcess.HasExited Then
                poProcess.Kill()
                poProcess.WaitForExit(2000)
            End If
        Catch ex As Exception
            ' it ended on its own meanwhile
        End Try
        poProcess.Dispose()
        poProcess = Nothing
    End Sub

    ''' <summary>
    ''' The file's length from ffprobe, or 0 when it can't tell.
    ''' </summary>
    Private Function ProbeLengthMS(sFileName As String) As Long
        Dim loInfo As New ProcessStartInfo("ffprobe", String.Format("-v error -show_entries format=duration -of csv=p=0 ""{0}""", sFileName))
        loInfo.UseShellExecute = False
        loInfo.CreateNoWindow = True
        loInfo.RedirectStandardOutput = True

        Using loProbe As Process = Process.Start(loInfo)
            Dim lsOutput As String = loProbe.StandardOutput.ReadToEnd()
            loProbe.WaitForExit()
            Dim ldSeconds As Double
            If Double.TryParse(lsOutput.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, ldSeconds) Then
                Return CLng(ldSeconds * 1000)
            End If
        End Using
        Return 0
    End Function

    Private Sub Post(sDescription As String, sValue As String)
        If poLog IsNot Nothing Then poLog.Post(sDescription, sValue)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Stop()
        Try
            poMF.Dispose()
        Catch ex As Exception
            ' Media Foundation did not load, so there is nothing to shut down.
        End Try
    End Sub
#End Region

End Class
