Imports Normeto.Audio

''' <summary>
''' Player as 002 and 010 call it, on a short mp3 that ffmpeg writes for the tests.
''' </summary>
Public Class PlayerTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so every test gets a new folder
    ''' named with a GUID, a new tone file and a new Player.
    ''' </summary>
    Private ReadOnly psFolder As String = Path.Combine(Path.GetTempPath(), "NormetoAudio.Tests." & Guid.NewGuid().ToString("N"))
    Private ReadOnly psFile As String
    Private ReadOnly poPlayer As New Player(Nothing)

    Public Sub New()
        Directory.CreateDirectory(psFolder)
        psFile = Path.Combine(psFolder, "tone.mp3")
        ' ffmpeg writes a 2-second 440 Hz sine wave. WaitForExit makes sure the file is complete
        ' before a test plays it, and LengthMS is given a range of 1900 to 2200 ms around that
        ' length.
        Using loFFmpeg As Process = Process.Start(New ProcessStartInfo("ffmpeg", String.Format("-loglevel error -y -f lavfi -i sine=frequency=440:duration=2 ""{0}""", psFile)) With {.UseShellExecute = False})
            loFFmpeg.WaitForExit()
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Runs after each test. The player is disposed before the folder holding the file it plays
        ' is deleted.
        poPlayer.Dispose()
        Directory.Delete(psFolder, True)
    End Sub

    <Fact>
    Public Sub Play_IsPlayingWithTheFilesLength()
        Assert.True(poPlayer.Play(psFile))
        Assert.Equal(Player.PlayStates.Playing, poPlayer.State)
        Assert.InRange(poPlayer.LengthMS, 1900L, 2200L)
    End Sub

    <Fact>
    Public Sub Play_MissingFileFails_BackslashPathPlays()
        ' A missing file makes Play return False and leaves the state Stopped. A path with a
        ' backslash before the file name still plays, so Player must turn it into a path this
        ' system can open.
        Assert.False(poPlayer.Play(Path.Combine(psFolder, "none.mp3")))
        Assert.Equal(Player.PlayStates.Stopped, poPlayer.State)

        Assert.True(poPlayer.Play(psFolder & "\tone.mp3"))
        Thread.Sleep(500)
        Assert.Equal(Player.PlayStates.Playing, poPlayer.State)
    End Sub

    <Fact>
    Public Sub Pause_KeepsThePosition_SecondPauseResumes()
        ' The first Pause holds the position through 2.5 seconds of waiting. The second Pause
        ' resumes play, and 300 ms later the position must have moved on by 200 to 600 ms from
        ' where it stopped.
        poPlayer.Play(psFile)
        Thread.Sleep(600)
        poPlayer.Pause()
        Dim liPaused As Integer = poPlayer.PositionMS
        Assert.Equal(Player.PlayStates.Paused, poPlayer.State)
        Assert.InRange(liPaused, 500, 900)

        Thread.Sleep(2500)
        Assert.Equal(Player.PlayStates.Paused, poPlayer.State)
        Assert.Equal(liPaused, poPlayer.PositionMS)

        poPlayer.Pause()
        Thread.Sleep(300)
        Assert.Equal(Player.PlayStates.Playing, poPlayer.State)
        Assert.InRange(poPlayer.PositionMS, liPaused + 200, liPaused + 600)
    End Sub

    <Fact>
    Public Sub PositionMS_SeeksAndPlaysOnToTheEnd()
        poPlayer.Play(psFile)
        ' The seek happens while the file is playing. From 1500 ms of a 2000 ms file, sleeping 2
        ' seconds takes well past the end, so State must turn Stopped without any call to Stop.
        poPlayer.PositionMS = 1500
        Assert.Equal(Player.PlayStates.Playing, poPlayer.State)
        Assert.InRange(poPlayer.PositionMS, 1500, 1700)

        ' ffplay ends about half a second after the seek; State then turns Stopped by itself.
        Thread.Sleep(2000)
        Assert.Equal(Player.PlayStates.Stopped, poPlayer.State)
    End Sub
End Class
