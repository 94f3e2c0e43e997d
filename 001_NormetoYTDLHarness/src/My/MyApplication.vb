' Startup and shutdown handlers for the application. On startup it points the settings store at a
' file in the app folder and reads the command line. It can then start logging in a configured
' style and loads the options. Next it either runs the first-time setup or checks for a pending
' update, and refreshes YTDL at most once per day. On shutdown it writes the last-run time, the
' run-once flag and the version to the same settings file, which Main reads on the next start,
' then saves the options and closes the logs.
Imports Normeto

Namespace My

    Partial Friend Class MyApplication

        <DebuggerStepThrough()>
        Private Sub Main(sender As Object, oStartup As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            ' Must come first, since every later Registry call with BaseKeys.ConfigFile reads or
            ' writes this file.
            Registry.ConfigFile = Common.goOptions.AppPath & My.Application.Info.AssemblyName & ".settings"
            Try
                ' Assigned before the ContainsKey checks below, which read the command line back
                ' through CommandLine.
                Common.goOptions.CommandLineString(True) = Environment.CommandLine
                Common.gbIsDeveloper = Common.gbIsIDE OrElse Common.goOptions.CommandLine.ContainsKey("DEVELOPER")
                If Registry.GetKeyB("ApplicationLog", True, "", BaseKeys.ConfigFile) Then
                    ' A stored version that differs from the running one archives the existing log
                    ' before a new one is started.
                    If Registry.GetKey("Version", "", "", BaseKeys.ConfigFile) <> Common.goOptions.Version.ToString() Then
                        Common.goLog.ArchiveLog(Normeto.Debugging.LogArchiveContext.VersionChange)
                    End If
                    ' Matched case-insensitively by number or name; any other value leaves the
                    ' verbosity as it was.
                    Select Case Registry.GetKey("ApplicationLogStyle", "Compact", "", BaseKeys.ConfigFile).ToUpper()
                        Case "1", "HTML"
                            Common.goLog.LogVerbosity = Normeto.Debugging.LogVerbosity.Html
                        Case "2", "COMPACT"
                            Common.goLog.LogVerbosity = Normeto.Debugging.LogVerbosity.Compact
                        Case "3", "FLAT"
                            Common.goLog.LogVerbosity = Normeto.Debugging.LogVerbosity.Flat
                    End Select
                    Common.goLog.StartLog("ApplicationEvents.Main()")
                    ' With merging on, the core library log is handed goLog so its entries join
                    ' the application log; otherwise it gets Nothing.
                    If Registry.GetKeyB("ApplicationLogMerge", False, "", BaseKeys.ConfigFile) Then
                        Normeto.Debugging.CoreDLL.LogFile.StartLog(Common.gbIsDeveloper, Normeto.Debugging.LogVerbosity.Compact, False, "", Common.goLog)
                    Else
                        Normeto.Debugging.CoreDLL.LogFile.StartLog(Common.gbIsDeveloper, Normeto.Debugging.LogVerbosity.Compact, False, "", Nothing)
                    End If
                End If
                Common.goOptions.Load()
                ' Setup runs when RunOnce has not been stored yet (TheEnd writes it) or when the
                ' RUNONCE switch is given; only otherwise is the update check made.
                If Not Registry.GetKeyB("RunOnce", False, "", BaseKeys.ConfigFile) OrElse Common.goOptions.CommandLine.ContainsKey("RUNONCE") Then
                    If Not Common.gbIsIDE Then
                        ' Outside the IDE, hides the DLL and PDB files in the EXE folder and marks
                        ' desktop.* hidden, system and read-only. The same Process object is
                        ' reused, and each run is awaited so they happen one after another.
                        Using proc As New Process()
                            proc.StartInfo.FileName = "attrib.exe"
                            proc.StartInfo.Arguments = String.Format("+h ""{0}*.dll""", Common.goOptions.EXEPath)
                            proc.Start()
                            proc.WaitForExit()
                            proc.StartInfo.Arguments = String.Format("+h ""{0}*.pdb""", Common.goOptions.EXEPath)
                            proc.Start()
                            proc.WaitForExit()
                            proc.StartInfo.Arguments = String.Format("+h +s +r ""{0}desktop.*""", Common.goOptions.EXEPath)
                            proc.Start()
                            proc.WaitForExit()
                        End Using
                    End If
                    Dim options As New frmOptions()
                    options.ValidateUIOnInit = True
                    Using frm As frmOptions = options
                        frm.ShowDialog()
                        ' The RunOnce option is set only when the dialog closes with OK.
                        If frm.DialogResult = DialogResult.OK Then
                            Common.goOptions.RunOnce = True
                        End If
                    End Using
                ElseIf New Update(True).CheckForUpdate(Update.Context.Startup, Common.gbIsDeveloper, True, False) = Update.Actions.UpdatePending Then
                    Common.goLog.Post("Application Update pending; exiting.", "", Nothing)
                    ' Cancelling startup makes the application exit without opening its main form.
                    oStartup.Cancel = True
                End If
                If Not oStartup.Cancel Then
                    Dim now As DateTime = DateTime.Now
                    ' LastRun defaults to now, giving 0 days on a first run. Days counts whole
                    ' days only: last run at 23:00 and now 09:00 the next day is 10 hours, so 0,
                    ' and no update runs.
                    If now.Subtract(Convert.ToDateTime(Registry.GetKey("LastRun", DateTime.Now.ToString(), "", BaseKeys.ConfigFile))).Days > 0 Then
                        Common.UpdateYTDL(True)
                    End If
                    Common.goOptions.Telemetry(False)
                    Common.goLog.StopProc("Application Initialization Completed Successfully.", Nothing, Normeto.Debugging.ErrorState.None, True)
                Else
                    Common.goLog.StopProc("Application Initialization Cancelled.", Nothing, Normeto.Debugging.ErrorState.None, True)
                End If
            Catch ex As Exception
                ' On any startup failure, the error is logged as fatal, both logs are stopped and
                ' disposed, and startup is cancelled.
                Common.goLog.StopProc("", ex, Normeto.Debugging.ErrorState.Fatal, True)
                If Common.gbIsIDE Then
                    Debugger.Break()
                End If
                Normeto.Debugging.CoreDLL.LogFile.StopLog()
                Common.goLog.StopLog("")
                Common.goLog.Dispose()
                oStartup.Cancel = True
            End Try
        End Sub

        <DebuggerStepThrough()>
        Private Sub TheEnd(sender As Object, oShutdown As EventArgs) Handles Me.Shutdown
            Try
                Common.goLog.StartProc("ApplicationEvents.TheEnd()")
                Registry.SetKey("LastRun", DateTime.Now.ToString(), "", BaseKeys.ConfigFile)
                ' Written even if the setup dialog was not confirmed, so the next start skips
                ' setup unless RUNONCE is passed.
                Registry.SetKeyB("RunOnce", True, "", BaseKeys.ConfigFile)
                Registry.SetKey("Version", Common.goOptions.Version, "", BaseKeys.ConfigFile)
                Common.goOptions.Save()
                Common.goLog.StopProc("", Nothing, Normeto.Debugging.ErrorState.None, True)
            Catch ex As Exception
                Common.goLog.StopProc("", ex, Normeto.Debugging.ErrorState.None, True)
                If Common.gbIsIDE Then
                    Debugger.Break()
                End If
            Finally
                ' Runs whether or not saving failed, so the logs are always stopped and disposed.
                Normeto.Debugging.CoreDLL.LogFile.StopLog()
                Common.goLog.StopLog("")
                Common.goLog.Dispose()
            End Try
        End Sub

    End Class

End Namespace
