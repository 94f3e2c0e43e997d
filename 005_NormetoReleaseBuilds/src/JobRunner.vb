' Runs a list of Solution jobs one after another on a background thread, performing an install,
' MSI upload or portable upload on each one, and reports progress through events. RunJobs starts
' the thread only when no batch is running. ProcessJobs loops over the jobs and hands each one to
' RunJob, which picks the action and posts JobCompleted or JobFailed. Every event is posted
' through the synchronization context captured when the runner was created. Cancel only sets a
' flag that is checked after each job.
#Region "imports statements"

Imports System.Threading

#End Region
#Region "namespace declaration"
Public Class JobRunner

#Region "events"

    Public Event JobCompleted(ByVal oJob As Solution) '--- raised when a job is completed
    Public Event JobFailed(ByVal oJob As Solution, ByVal oError As Exception) '----- raised when a job throws an exception
    Public Event JobSkipped(ByVal oJob As Solution, ByVal sMessage As String) '---- raised when a job is skipped
    Public Event JobsCompleted() '--- raised when all jobs are completed
    Public Event JobsCanceled(ByVal oLastJob As Solution) '--- raised when all jobs are canceled

#End Region
#Region "enums"

    Public Enum Actions

        Install '--- only runs installers
        Upload '--- uploads existing MSI files
        UploadPortable '-- uploads portable files

    End Enum

#End Region
#Region "member variables"

    ''' <summary>
    ''' Captured when the runner is constructed, so it should be created on the thread whose context
    ''' is meant to receive the events.
    ''' </summary>
    Private poSyncContext As SynchronizationContext = SynchronizationContext.Current '-- used for UI display
    Private pbRunning As Boolean = False '---- running state
    ''' <summary>
    ''' Only read between jobs, so the job in progress is never interrupted.
    ''' </summary>
    Private pbCancel As Boolean = False '--- cancel the job

#End Region
#Region "methods"

    Public Sub RunJobs(ByVal oJobs As List(Of Solution), ByVal eAction As Actions)
        '----------------------------------------------------------------------------------------
        '   Purpose: initiates job queue
        '   Tested: 09/12/2019
        '----------------------------------------------------------------------------------------

        Try

            Common.goLog.StartProc($"JobRunner.RunJobs({eAction.ToString})")

            ' A call made while a batch is running is ignored, and no event is raised for it.
            If Not pbRunning Then

                ' Reset here so that a cancel left over from an earlier batch does not stop the
                ' new batch after its first job.
                pbCancel = False
                ' Set before the thread starts, so IsRunning is already True when RunJobs returns
                ' and a second call cannot start a second thread.
                pbRunning = True

                Dim oThread As New Thread(Sub() ProcessJobs(oJobs, eAction))
                With oThread
                    ' A background thread does not keep the process alive when the application
                    ' exits.
                    .IsBackground = True
                    .Start()
                End With

            End If

            Common.goLog.StopProc()

        Catch oEx As Exception
            Common.goLog.StopProc(, oEx)
            If Common.gbIsIDE Then Stop
        End Try

    End Sub

    Private Sub ProcessJobs(ByVal oJobs As List(Of Solution), ByVal eAction As Actions)
        '----------------------------------------------------------------------------------------
        '   Purpose: processes jobs in background thread
        '   Tested: 09/12/2019
        '----------------------------------------------------------------------------------------

        Try

            Common.goLog.StartProc($"JobRunner.ProcessJobs({eAction.ToString})")

            pbRunning = True

            Common.goLog.Post($"Processing {oJobs.Count} items")

            For Each oJob In oJobs

                ' RunJob catches its own exceptions, so one failing job does not stop the loop.
                RunJob(oJob, eAction)

                ' Checked after each job finishes. For example, if Cancel is called during job 2
                ' of 5, job 2 still posts its own JobCompleted or JobFailed, then JobsCanceled is
                ' posted with job 2, and jobs 3 to 5 never run.
                If pbCancel Then '--- canceling job
                    poSyncContext.Post(Sub()
                                           RaiseEvent JobsCanceled(oJob)
                                       End Sub, Nothing)
                    Exit For
                End If

            Next

            ' Cleared after either a full run or a cancel, before the final event is handled, so
            ' handlers see IsRunning as False.
            pbRunning = False

            ' A canceled batch raises only JobsCanceled, never JobsCompleted as well.
            If Not pbCancel Then '--- job completed
                poSyncContext.Post(Sub()
                                       RaiseEvent JobsCompleted()
                                   End Sub, Nothing)
            End If

            Common.goLog.StopProc()

        Catch oEx As Exception
            Common.goLog.StopProc(, oEx)
            If Common.gbIsIDE Then Stop
        End Try

    End Sub

    Private Sub RunJob(ByVal oJob As Solution, ByVal eAction As Actions)
        '----------------------------------------------------------------------------------------
        '   Purpose: runs a job and raises event as necessary
        '   Tested: 09/12/2019
        '----------------------------------------------------------------------------------------

        Try

            Common.goLog.StartProc($"JobRunner.RunJob({eAction.ToString})")

            ' An action value outside the three cases runs nothing but still posts JobCompleted.
            Select Case eAction

                Case JobRunner.Actions.Install
                    oJob.RunInstaller()

                Case JobRunner.Actions.Upload
                    oJob.UploadMSI()

                Case JobRunner.Actions.UploadPortable
                    oJob.UploadPortable()

            End Select

            Common.goLog.StopProc()
            ' Reached only when the action returned without throwing; otherwise the catch posts
            ' JobFailed with the exception.
            poSyncContext.Post(Sub()
                                   RaiseEvent JobCompleted(oJob)
                               End Sub, Nothing)

        Catch oEx As Exception
            Common.goLog.StopProc(, oEx)
            If Common.gbIsIDE Then Stop
            poSyncContext.Post(Sub()
                                   RaiseEvent JobFailed(oJob, oEx)
                               End Sub, Nothing)
        End Try

    End Sub

    Public Sub Cancel()
        '-----------------------------------------------------------------------------------
        '   Purpose: cancels the job
        '   Tested: 09/12/2019
        '-----------------------------------------------------------------------------------

        pbCancel = True

    End Sub

#End Region
#Region "properties"

    Public ReadOnly Property IsRunning As Boolean
        '------------------------------------------------------------------------------------
        '   Purpose: Returns True when runner is processing jobs
        '   Tested: 09/12/2019
        '------------------------------------------------------------------------------------
        Get
            Return pbRunning
        End Get
    End Property

#End Region

End Class
#End Region
