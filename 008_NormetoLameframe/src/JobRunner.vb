' Runs a list of encoding jobs one after another on a background thread, each as a hidden encoder
' process whose command line comes from the job. Per-job outcomes (completed, failed, skipped) and
' the final outcome (all done or canceled) are raised as events through the SynchronizationContext
' captured at construction, so handlers run on that context rather than on the worker thread. A
' running flag blocks overlapping runs, and a cancel flag is checked only between jobs.
Option Strict On
Option Explicit On

Imports System.Diagnostics
Imports System.Text
Imports System.Threading


Public Class JobRunner

    Public Event JobCompleted(oJob As Lameframe.Job)
    Public Event JobFailed(oJob As Lameframe.Job, oError As System.Exception)
    Public Event JobSkipped(oJob As Lameframe.Job, sMessage As String)
    Public Event JobsCompleted()
    Public Event JobsCanceled(oLastJob As Lameframe.Job)

    ''' <summary>
    ''' Captured from the constructing thread, so the runner must be created on the thread that
    ''' should receive the events, typically the UI thread.
    ''' </summary>
    Private poSyncContext As SynchronizationContext
    Private pbRunning As Boolean
    Private pbCancel As Boolean

    ''' <summary>
    ''' Substrings that pick which ffmpeg stderr lines reach the log; a line is logged if it
    ''' contains any of them.
    ''' </summary>
    Private psLogFFMPegLines() As String
    Private psLogFLACLines() As String

    Public Sub New()
        poSyncContext = SynchronizationContext.Current
        pbRunning = False
        pbCancel = False
        psLogFFMPegLines = {"Input #", "Output #", "Duration:", "Stream #"}
        psLogFLACLines = {}
    End Sub

    Public ReadOnly Property IsRunning As Boolean
        Get
            Return pbRunning
        End Get
    End Property

#Region "Public Methods"

    ''' <summary>
    ''' Returns at once. A call made while a run is in progress is ignored without any event, so the
    ''' new list is dropped.
    ''' </summary>
    Public Sub RunJobs(oJobs As List(Of Normeto.Lameframe.Job))
        Try
            goLog.StartProc("JobRunner.RunJobs()")

            'Do work in the background inside a thread
            If (Not pbRunning) Then
                ' Set here as well as in ProcessJobs, so a second call right after this one is
                ' already refused before the thread starts.
                pbRunning = True
                pbCancel = False
                Dim oThread As New Thread(Sub() ProcessJobs(oJobs))
                ' A background thread does not keep the application alive at exit.
                oThread.IsBackground = True
                oThread.Start()
            End If

            goLog.StopProc()

        Catch oEx As Exception
            goLog.StopProc(, oEx)
            If gbIsIDE Then
                Debugger.Break()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Only raises a flag. The job in progress runs until its encoder exits, and the loop stops
    ''' after that job.
    ''' </summary>
    Public Sub Cancel()
        pbCancel = True
    End Sub

#End Region

#Region "Private Methods"

    Private Sub ProcessJobs(oJobs As List(Of Normeto.Lameframe.Job))
        Try
            goLog.StartProc($"JobRunner.ProcessJobs({oJobs.Count})")

            pbRunning = True

            ' Jobs run strictly in list order, and each call returns only after its process has
            ' exited. An empty list posts JobsCompleted immediately.
            For Each oJob As Job In oJobs
                'Run Job
                RunJob(oJob)

                If pbCancel Then
                    ' The job passed is the one that just finished, not the next one that was
                    ' never started.
                    poSyncContext.Post(Sub()
                                           RaiseEvent JobsCanceled(oJob)
                                       End Sub, Nothing)
                    Exit For
                End If

            Next

            If Not pbCancel Then
                poSyncContext.Post(Sub()
                                       RaiseEvent JobsCompleted()
                                   End Sub, Nothing)
            End If

            goLog.StopProc()

        Catch oEx As Exception
            ' After an exception here, neither JobsCompleted nor JobsCanceled is posted.
            goLog.StopProc(, oEx)
            If gbIsIDE Then
                Debugger.Break()
            End If
        Finally
            ' Reset in Finally so a failed run still allows RunJobs to start again.
            pbRunning = False
        End Try
    End Sub

    Private Sub RunJob(oJob As Lameframe.Job)
        Try
            goLog.StartProc($"JobRunner.RunJob()")
            Dim iExitCode As Integer

            'Create process
            Using oProcess As New Process()
                With oProcess.StartInfo
                    .FileName = oJob.Profile.EncoderPath
                    ' Reading CommandLine can change oJob.Target: if source and target are equal,
                    ' it adds the prefix New_ to the target file.
                    .Arguments = oJob.CommandLine
                    ' Redirecting the standard streams requires shell execution to be off.
                    .UseShellExecute = False
                    .WindowStyle = ProcessWindowStyle.Hidden 'Options: Hidden, Minimized, Maximized, Normal
                    .CreateNoWindow = True
                    .RedirectStandardOutput = True
                    .RedirectStandardError = True
                    ' A closed input answers an encoder's overwrite prompt (ffmpeg asks on
                    ' stdin) with no, instead of waiting on it.
                    .RedirectStandardInput = True
                End With
                oProcess.EnableRaisingEvents = True
                ' Runs on a thread-pool thread for each stderr line. A null Data marks the end of
                ' the stream and is filtered out.
                AddHandler oProcess.ErrorDataReceived, Sub(sender As Object, e As DataReceivedEventArgs)
                                                           'This doesn't work on the UI thread
                                                           If Not String.IsNullOrEmpty(e.Data) Then
                                                               Dim sCleanData As String = e.Data.Trim
                                                               Select Case oJob.Profile.Encoder
                                                                   Case Lameframe.Encoder.FFMpeg
                                                                       ' ffmpeg writes progress and banners to stderr, so
                                                                       ' only lines such as "Duration:" or "Stream #" are
                                                                       ' logged. Other encoders have every line logged.
                                                                       If psLogFFMPegLines.Any(Function(x) sCleanData.Contains(x)) Then
                                                                           goLog.Post(sCleanData)
                                                                       End If
                                                                   Case Lameframe.Encoder.FLAC
                                                                       goLog.Post(sCleanData)
                                                                   Case Else
                                                                       goLog.Post(sCleanData)
                                                               End Select

                                                               ' The job still runs until the encoder exits.
                                                               ' JobSkipped is posted for the first matching line only.
                                                               If sCleanData.Contains("already exists") AndAlso Not oJob.Skipped Then
                                                                   SyncLock (oJob)
                                                                       oJob.Skipped = True
                                                                   End SyncLock

                                                                   'Raise JobSkipped on UI thread
                                                                   poSyncContext.Post(Sub()
                                                                                          RaiseEvent JobSkipped(oJob, oJob.Target & " already exists")
                                                                                      End Sub, Nothing)
                                                               End If

                                                           End If
                                                       End Sub
                ' The handler is empty, but BeginOutputReadLine still drains stdout, so the
                ' encoder does not stall on a full pipe.
                AddHandler oProcess.OutputDataReceived, Sub(sender As Object, e As DataReceivedEventArgs)
                                                            'Do nothing
                                                        End Sub

                If gbIsDeveloper Then
                    goLog.Post("Profile", $"{oJob.Profile.Name}; {oJob.Profile.EncoderPath} {oProcess.StartInfo.Arguments}")
                End If

                'Start the process and begin capturing the output and errors
                oProcess.Start()
                oProcess.BeginOutputReadLine()
                oProcess.BeginErrorReadLine()
                ' Input is closed only after the process has started, because StandardInput exists
                ' only then.
                oProcess.StandardInput.Close()

                'Wait for the process to exit
                oProcess.WaitForExit()
                ' Read inside the Using block, because the exit code cannot be read once the
                ' process object is disposed.
                iExitCode = oProcess.ExitCode
            End Using

            goLog.StopProc()

            ' WaitForExit() without a timeout also waits for the redirected output handlers,
            ' so Skipped is final here. An encoder that reports an error by its exit code failed.
            If Not oJob.Skipped AndAlso iExitCode <> 0 Then
                poSyncContext.Post(Sub()
                                       RaiseEvent JobFailed(oJob, New Exception($"{oJob.Profile.EncoderPath} exited with code {iExitCode}"))
                                   End Sub, Nothing)
            ElseIf Not oJob.Skipped Then
                poSyncContext.Post(Sub()
                                       RaiseEvent JobCompleted(oJob)
                                   End Sub, Nothing)
            End If

        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then
                Debugger.Break()
            End If
            ' Start-up errors, such as an encoder path that does not exist, end up here as
            ' JobFailed. The exception does not reach ProcessJobs, so the loop goes on to the next
            ' job.
            poSyncContext.Post(Sub()
                                   RaiseEvent JobFailed(oJob, ex)
                               End Sub, Nothing)
        End Try

    End Sub

#End Region

End Class
