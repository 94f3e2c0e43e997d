Imports System.Reflection
Imports Normeto.Timer

''' <summary>
''' The Timer's jobs through frmMain as the program builds it, under Xvfb.
''' </summary>
Public Class TimerTests
    Implements IDisposable

    Private ReadOnly poMain As frmMain

    Public Sub New()
        ' xUnit builds a new instance of the class for each test, so each test gets fresh Options
        ' and a settings file named with a new GUID.
        Common.goOptions = New Options()
        Normeto.Registry.ConfigFile = Common.goOptions.AppPath & $"timer-{Guid.NewGuid()}.settings"
        poMain = New frmMain()
        poMain.Show()
        ' DoEvents lets the form handle the messages queued by Show before the test acts.
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposes the form that the constructor made for this test.
        poMain.Dispose()
    End Sub

    Private Function Find(Of T As Control)(oForm As Form, sName As String) As T
        ' Searches child controls at any depth and takes the first match; if nothing matches,
        ' indexing the empty array throws.
        Return CType(oForm.Controls.Find(sName, True)(0), T)
    End Function

    Private Function Field(sName As String) As Object
        Return GetType(frmMain).GetField(sName, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(poMain)
    End Function

    Private Sub SetField(sName As String, oValue As Object)
        GetType(frmMain).GetField(sName, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(poMain, oValue)
    End Sub

    Private Sub Tick()
        ' Calls the tick handler directly, so each call is exactly one tick, with no wait on the
        ' form's timer.
        GetType(frmMain).GetMethod("Timer_Tick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(poMain, {Nothing, EventArgs.Empty})
    End Sub

    Private Sub Start(sMinutes As String)
        ' Types the minutes and clicks the button, the same path a user takes.
        Find(Of TextBox)(poMain, "txtMinutes").Text = sMinutes
        Find(Of Button)(poMain, "cmdTimer").PerformClick()
    End Sub

    ''' <summary>
    ''' Runs oAction on the modal dialog of type T once it shows.
    ''' </summary>
    Private Sub WhenOpen(Of T As Form)(oAction As Action(Of T))
        ' ShowDialog blocks the code that opens the dialog, but this timer's Tick still runs
        ' through the dialog's message loop, checking every 100 ms.
        Dim loTimer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler loTimer.Tick, Sub()
                                     Dim loForm As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                     ' Waits until the dialog is Visible, not only open, before
                                     ' acting on it.
                                     If loForm IsNot Nothing AndAlso loForm.Visible Then
                                         ' Stopped before the action runs, so a slow action cannot
                                         ' be entered again by the next tick.
                                         loTimer.Stop()
                                         oAction(loForm)
                                     End If
                                 End Sub
        ' Must start before the code that opens the dialog, because that code does not return
        ' until the dialog closes.
        loTimer.Start()
    End Sub

    <Fact>
    Public Sub Start_OneMinuteTurnsActive_ZeroMinutesDoesNot()
        Start("0")
        Assert.Equal(Common.IdleMode.Idle, CType(Field("peIdleMode"), Common.IdleMode))

        ' With Overlay on, a running timer is expected to make the window TopMost.
        Common.goOptions.Overlay = True
        Start("1")
        Assert.Equal(Common.IdleMode.Active, CType(Field("peIdleMode"), Common.IdleMode))
        Assert.Equal("1:00", Find(Of Label)(poMain, "lblTime").Text)
        Assert.True(poMain.TopMost)
        ' TimeMRU holds the minutes last started.
        Assert.Equal(1, Common.goOptions.TimeMRU)
    End Sub

    <Fact>
    Public Sub Title_IsTheIdleTitleFromTheStart()
        Dim sStart As String = poMain.Text
        ' Setting the title to idle must leave it unchanged, so the form opened with the idle
        ' title.
        poMain.SetFormTitle(True)
        Assert.Equal(poMain.Text, sStart)
    End Sub

    <Fact>
    Public Sub Startup_ReadsTheLogStyle()
        ' My.MyApplication is not public, so it is built with nonPublic:=True and its Main is
        ' reached through reflection.
        Dim oApp As Object = Activator.CreateInstance(GetType(frmMain).Assembly.GetType("Normeto.Timer.My.MyApplication"), True)
        Dim oStartup As MethodInfo = oApp.GetType().GetMethod("Main", BindingFlags.Instance Or BindingFlags.NonPublic)
        Try
            ' The first start runs before any ApplicationLogStyle key exists.
            oStartup.Invoke(oApp, {Nothing, Nothing})
            Normeto.Registry.SetKey("ApplicationLogStyle", "Flat", "", Normeto.BaseKeys.CurrentUser)
            ' Flush writes the key out before the second start reads it.
            Normeto.Registry.Flush()
            oStartup.Invoke(oApp, {Nothing, Nothing})
            Assert.Equal(Normeto.Debugging.LogVerbosity.Flat, Common.goLog.LogVerbosity)
        Finally
            ' The shared logger is stopped and reset, so later tests start from Normal verbosity.
            Common.goLog.StopLog("")
            Common.goLog.LogVerbosity = Normeto.Debugging.LogVerbosity.Normal
        End Try
    End Sub

    <Fact>
    Public Sub Tick_GreenAboveAQuarter_YellowDownToAnEighth_RedBelow()
        ' Ten minutes is 600 seconds; a quarter of that is 150 and an eighth is 75.
        Start("10")
        Dim loTime As Label = Find(Of Label)(poMain, "lblTime")
        ' Each tick takes a second off piTick before showing it: 152 shows 2:31 (151 s, above a
        ' quarter), 151 shows 2:30 (exactly 150), and 76 shows 1:15 (exactly 75).
        For Each loCase In {(152, "#3EB12E", "2:31"), (151, "#FFCC1C", "2:30"), (76, "#FF5511", "1:15")}
            ' Setting piTick directly avoids waiting out real minutes.
            SetField("piTick", loCase.Item1)
            Tick()
            Assert.Equal(ColorTranslator.FromHtml(loCase.Item2).ToArgb(), loTime.ForeColor.ToArgb())
            Assert.Equal(loCase.Item3, loTime.Text)
        Next
    End Sub

    <Fact>
    Public Sub TimesUp_PlaysTheConfiguredSound_SlickRickForItsTime_StopsOnClose()
        ' A new folder for each run; Playing picks out ffplay processes by this folder's path.
        Dim lsFolder As String = Path.Combine(Path.GetTempPath(), "NormetoTimer.Tests." & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(lsFolder)
        Dim lsAlarm As String = Path.Combine(lsFolder, "alarm.mp3")
        Dim lsSlickRick As String = Path.Combine(lsFolder, "slick.mp3")
        For Each lsFile As String In {lsAlarm, lsSlickRick}
            ' ffmpeg writes a five-second tone into each file, and WaitForExit makes sure both
            ' exist before the timer needs them.
            Process.Start(New ProcessStartInfo("ffmpeg", $"-loglevel error -y -f lavfi -i sine=duration=5 ""{lsFile}""") With {.UseShellExecute = False}).WaitForExit()
        Next
        With Common.goOptions
            ' A NotificationVolume of 300 is expected to reach ffplay as "-volume 30".
            .Notifications = True : .NotificationURI = lsAlarm : .NotificationVolume = 300
            ' A timeout time of 1 lets the times-up dialog close itself after a second.
            .NotificationTimeout = True : .NotificationTimeoutTime = 1
            ' With SlickRickTime 2, a two-minute run is expected to play the SlickRick file rather
            ' than the alarm.
            .SlickRick = True : .SlickRickTime = 2 : .SlickRickURI = lsSlickRick
        End With

        Assert.Contains("-volume 30 -ss 0.000 " & lsAlarm, RunToTimesUp("1", lsFolder))
        Assert.Contains(lsSlickRick, RunToTimesUp("2", lsFolder))
        ' The dialog closed itself after a second and stopped the sound.
        Assert.Equal("", Playing(lsFolder))
        Directory.Delete(lsFolder, True)
    End Sub

    ''' <summary>
    ''' Counts sMinutes down to its last second, lets the timer tick and returns the ffplay command
    ''' line seen while frmTimesUp is open.
    ''' </summary>
    Private Function RunToTimesUp(sMinutes As String, sFolder As String) As String
        ' The WhenOpen action fills this while the dialog is open; it stays Nothing if the dialog
        ' never shows.
        Dim lsPlaying As String = Nothing
        Start(sMinutes)
        ' With piTick at 1, the next tick is the last second.
        SetField("piTick", 1)
        ' Registered before the loop, because the dialog opens from inside a tick during the
        ' DoEvents calls.
        WhenOpen(Of frmTimesUp)(Sub(f) lsPlaying = Playing(sFolder))
        Dim loWatch As Stopwatch = Stopwatch.StartNew()
        ' Pumps messages so the form's timer keeps ticking, until the mode falls back to Idle or
        ' ten seconds pass.
        While CType(Field("peIdleMode"), Common.IdleMode) = Common.IdleMode.Active AndAlso loWatch.ElapsedMilliseconds < 10000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Assert.Equal(Common.IdleMode.Idle, CType(Field("peIdleMode"), Common.IdleMode))
        Return lsPlaying
    End Function

    Private Shared Function Playing(sFolder As String) As String
        ' Reads each ffplay process's command line from /proc, where arguments are separated by
        ' NUL characters, turns the NULs into spaces, and keeps the lines that name sFolder; if
        ' none match, the result is an empty string.
        Return String.Join("|", From loProcess In Process.GetProcessesByName("ffplay")
                                Let lsLine = File.ReadAllText($"/proc/{loProcess.Id}/cmdline").Replace(ChrW(0), " "c)
                                Where lsLine.Contains(sFolder) Select lsLine)
    End Function

    Private Sub Pump(iMilliseconds As Integer)
        Dim loWatch As Stopwatch = Stopwatch.StartNew()
        ' Keeps UI messages flowing, so the form's timers run while the test thread waits.
        While loWatch.ElapsedMilliseconds < iMilliseconds
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    <Fact>
    Public Sub IdleShutdown_ClosesWhenIdle_ActivityPostponesIt()
        SetField("pbIdleShutdown", True)
        Dim loTimer As System.Windows.Forms.Timer = CType(Field("_poTimer"), System.Windows.Forms.Timer)
        loTimer.Interval = 400
        loTimer.Start()
        ' Gets the delegate behind FormBase's IdleShutdownPing event; invoking it reports activity
        ' to the form.
        Dim loPing As EventHandler = CType(GetType(Normeto.Inherits.Forms.FormBase).GetField("IdleShutdownPingEvent", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(poMain), EventHandler)
        ' Pings arrive every 200 ms while the timer ticks every 400 ms, and the form must still be
        ' visible after about 1.2 seconds.
        For i As Integer = 1 To 6
            Pump(200)
            loPing(poMain, EventArgs.Empty)
        Next
        Assert.True(poMain.Visible)
        ' After 800 ms with no ping, two timer intervals, the form must have closed.
        Pump(800)
        Assert.False(poMain.Visible)
    End Sub

    <Fact>
    Public Sub Note_SetsTheNote()
        ' Registered before the click, because the Note button shows the dialog modally and
        ' PerformClick does not return until it closes.
        WhenOpen(Of frmNote)(Sub(f)
                                 Find(Of TextBox)(f, "txtNote").Text = "Tea"
                                 Find(Of Button)(f, "cmdOK").PerformClick()
                             End Sub)
        Find(Of Button)(poMain, "cmdNote").PerformClick()
        Assert.Equal("Tea", Common.goOptions.Note)
    End Sub

    <Fact>
    Public Sub Options_SavesWhatTheMainWindowReads()
        WhenOpen(Of frmOptions)(Sub(f)
                                    f.chkIdleShutdown.Checked = True
                                    f.txtIdleTime.Text = "3"
                                    f.chkOverlay.Checked = False
                                    f.trkNotificationVolume.Value = 250
                                    Find(Of Button)(f, "cmdSave").PerformClick()
                                End Sub)
        ' The dialog is modal, so the checks below run only after Save has closed it.
        Find(Of Button)(poMain, "cmdOptions").PerformClick()

        Assert.True(CBool(Field("pbIdleShutdown")))
        Assert.Equal(3, CInt(Field("piIdleShutdownTime")))
        ' The saved settings file must hold the trackbar value exactly as set.
        Assert.Contains("<NotificationVolume>250</NotificationVolume>", File.ReadAllText(Normeto.Registry.ConfigFile))
        Start("1")
        ' Overlay was switched off, so starting a run no longer makes the window TopMost.
        Assert.False(poMain.TopMost)
    End Sub

    <Fact>
    Public Sub Options_ViewSettings_OpensTheFileWithXdgOpen()
        Dim sBin As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), $"timer-{Guid.NewGuid()}")).FullName
        File.WriteAllText(Path.Combine(sBin, "xdg-open"), $"#!/bin/sh{vbLf}echo ""$1"" >> '{sBin}/open.log'{vbLf}")
        Process.Start("chmod", $"+x '{sBin}/xdg-open'").WaitForExit()
        Dim sPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", sBin & ":" & sPath)
        Try
            Using oOptions As New frmOptions()
                GetType(frmOptions).GetMethod("lnkViewSettings_LinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oOptions, {oOptions, Nothing})
            End Using
            Dim dEnd As Date = Date.Now.AddSeconds(10)
            ' The script may write its log after the handler returns, so the log is polled for up
            ' to ten seconds.
            Do Until File.Exists($"{sBin}/open.log") OrElse Date.Now > dEnd
                Threading.Thread.Sleep(100)
            Loop
            Assert.Equal(Normeto.Registry.ConfigFile.Replace("\"c, "/"c), File.ReadAllText($"{sBin}/open.log").Trim())
        Finally
            ' PATH is restored even on failure, since later tests share the process.
            Environment.SetEnvironmentVariable("PATH", sPath)
        End Try
    End Sub
End Class
