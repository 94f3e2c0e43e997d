' Handles the application's startup and shutdown events. Startup points the settings store at a
' file in the application folder and parses the command line. It optionally starts logging and
' loads the options. It then either shows the options dialog or checks for updates, and it may run
' a single encode from the command line. Setting Cancel on the startup arguments ends the
' application before the main form opens. Shutdown writes the run markers and the version to the
' store, saves the options and closes the logs.
#Region " Namespace Imports "

Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Diagnostics
Imports Normeto

#End Region

Namespace My

    Partial Friend Class MyApplication

#Region " Events "

        <DebuggerStepThrough()>
        Private Sub Main(ByVal sender As Object, ByVal oStartup As StartupEventArgs) Handles Me.Startup

            ' Set before any Registry call below, so every key read or written in this class
            ' resolves against this settings file.
            Registry.ConfigFile = goOptions.AppPath & My.Application.Info.AssemblyName & ".settings"

            Try

                ' The DEVELOPER, RUNONCE, PROFILE and FILE lookups below all depend on the command
                ' line being stored here first.
                goOptions.CommandLineString(True) = System.Environment.CommandLine
                gbIsDeveloper = gbIsIDE OrElse goOptions.CommandLine.ContainsKey("DEVELOPER")

                If Registry.GetKeyB("ApplicationLog", True) Then

                    ' TheEnd writes Version on every shutdown, so a mismatch means a different
                    ' build ran last time, and the old log is archived before the new one starts.
                    If Registry.GetKey("Version") <> goOptions.Version.ToString Then goLog.ArchiveLog()
                    ' Accepts a number or a name: the default "Compact" gives Medium, and an
                    ' unrecognised value leaves the verbosity as it was.
                    Select Case Registry.GetKey("ApplicationLogStyle", "Compact").ToUpper
                        Case "1", "HTML"
                            goLog.LogVerbosity = Debugging.LogVerbosity.High
                        Case "2", "COMPACT"
                            goLog.LogVerbosity = Debugging.LogVerbosity.Medium
                        Case "3", "FLAT"
                            goLog.LogVerbosity = Debugging.LogVerbosity.Low
                    End Select
                    goLog.StartLog("ApplicationEvents.Main()")

                    If Registry.GetKeyB("ApplicationLogMerge") Then
                        ' The merge variant also hands goLog to the core DLL log, which the plain
                        ' call below does not.
                        Debugging.CoreDLL.LogFile.StartLog(gbIsDeveloper, Debugging.LogVerbosity.Medium, False, "", goLog)
                    Else
                        Debugging.CoreDLL.LogFile.StartLog(gbIsDeveloper, Debugging.LogVerbosity.Medium, False)
                    End If

                End If

                goOptions.Load()

                ' TheEnd sets RunOnce on every shutdown, so the dialog normally appears only on
                ' the first run, or when the RUNONCE switch forces it.
                If Not Registry.GetKeyB("RunOnce") OrElse goOptions.CommandLine.ContainsKey("RUNONCE") Then

                    If Not gbIsIDE Then
                        ' One Process object is reused for three attrib calls, each awaited before
                        ' its arguments change; the third call marks desktop.* as hidden, system
                        ' and read-only.
                        Using oProc As New Process
                            oProc.StartInfo.FileName = "attrib.exe"
                            oProc.StartInfo.Arguments = String.Format("+h ""{0}*.dll""", goOptions.EXEPath)
                            oProc.Start()
                            oProc.WaitForExit()
                            oProc.StartInfo.Arguments = String.Format("+h ""{0}*.pdb""", goOptions.EXEPath)
                            oProc.Start()
                            oProc.WaitForExit()
                            oProc.StartInfo.Arguments = String.Format("+h +s +r ""{0}desktop.*""", goOptions.EXEPath)
                            oProc.Start()
                            oProc.WaitForExit()
                        End Using
                    End If

                    Using oFrm As New frmOptions With {.ValidateUIOnInit = True}

                        oFrm.ShowDialog()
                        ' Only OK marks the run as done; cancelling leaves it unset.
                        If oFrm.DialogResult = DialogResult.OK Then goOptions.RunOnce = True

                    End Using

                Else

                    Dim oUpdate As New Update(True)

                    ' Exit_Now cancels startup, which skips the command-line encode below.
                    If oUpdate.CheckForUpdate(Update.Context.Startup, gbIsDeveloper, True, False) = Update.Actions.Exit_Now Then
                        goLog.Post("Application Update pending; exiting.")
                        oStartup.Cancel = True
                    End If

                End If

                If Not oStartup.Cancel Then
                    If goOptions.CommandLine.ContainsKey("PROFILE") AndAlso goOptions.CommandLine.ContainsKey("FILE") Then
                        Dim sProf As String = goOptions.CommandLine.Item("PROFILE")
                        Dim sFile As String = goOptions.CommandLine.Item("FILE")
                        ' Encodes the file with the stored profile through the job runner, as the
                        ' Encode button does, then exits without opening the main form. The
                        ' runner's events arrive on pool threads here.
                        Threading.SynchronizationContext.SetSynchronizationContext(New Threading.SynchronizationContext)
                        ' This thread blocks until JobsCompleted fires; without the fresh context,
                        ' the event could be queued back to this same waiting thread and the wait
                        ' would never end.
                        Dim oDone As New Threading.ManualResetEvent(False)
                        Dim oJobRunner As New JobRunner
                        AddHandler oJobRunner.JobsCompleted, Sub() oDone.Set()
                        oJobRunner.RunJobs(New List(Of Job) From {New Job(0, sFile, Profile.Load(sProf))})
                        oDone.WaitOne()
                        ' Cancelling after the encode keeps the main form closed, while telemetry
                        ' and the success log below still run.
                        oStartup.Cancel = True
                    End If
                    goOptions.Telemetry()
                    goLog.StopProc("Application Initialization Completed Successfully.", , , True)
                Else
                    goLog.StopProc("Application Initialization Cancelled.", , , True)
                End If

            Catch oEX As Exception
                ' Any startup failure is logged as critical, both logs are closed, and startup is
                ' cancelled so the application exits.
                goLog.StopProc(, oEX, Debugging.ErrorState.Critical, True)
                If gbIsIDE Then Stop
                Debugging.CoreDLL.LogFile.StopLog()
                goLog.StopLog()
                goLog.Dispose()
                oStartup.Cancel = True
            End Try

        End Sub

        <DebuggerStepThrough()>
        Private Sub TheEnd(ByVal sender As Object, ByVal oShutdown As EventArgs) Handles Me.Shutdown

            Try

                goLog.StartProc("ApplicationEvents.TheEnd()")
                Registry.SetKey("LastRun", Date.Now.ToString)
                ' Main reads RunOnce and Version at the next start.
                Registry.SetKeyB("RunOnce", True)
                Registry.SetKey("Version", goOptions.Version)
                goOptions.Save()
                goLog.StopProc(, , , True)

            Catch oEX As Exception
                goLog.StopProc(, oEX, , True)
                If gbIsIDE Then Stop
            Finally
                ' Runs even if saving fails, so both logs are always closed and disposed.
                Debugging.CoreDLL.LogFile.StopLog()
                goLog.StopLog()
                goLog.Dispose()
            End Try

        End Sub

#End Region

    End Class

End Namespace
