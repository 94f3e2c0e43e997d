' Startup and shutdown handlers for the application. At startup the settings file is chosen and
' logging is set up if enabled. Options are then loaded, and the first-run setup or an update
' check runs next. The database is initialized last, and the handler's Cancel flag collects every
' reason to abort. InitializeDatabase makes up to three attempts to open SQL Server, runs any
' pending .sql scripts, and falls back to the options dialog when the database is unavailable. On
' shutdown the handler stores the run markers and version that the next startup reads, then saves
' options and releases the database and logs.
Imports System.Text
Imports Microsoft.VisualBasic.ApplicationServices

Imports Normeto.Debugging
Imports Normeto.Database

Namespace My

    Partial Friend Class MyApplication

        Private Sub Main(sender As Object, oStartup As StartupEventArgs) Handles Me.Startup

            ' Assigned before every Registry read and write in this handler.
            Registry.ConfigFile = goOptions.AppPath & My.Application.Info.AssemblyName & ".settings"

            Try

                'set debugging mode
                goOptions.CommandLineString = Environment.CommandLine
                ' Developer mode is on under the IDE or when DEVELOPER is on the command line. It
                ' is passed on to the core log and to the update check.
                gbIsDeveloper = gbIsIDE OrElse goOptions.CommandLine.ContainsKey("DEVELOPER")

                'initialize the logger
                If Registry.GetKeyB("ApplicationLog", False, "", BaseKeys.System) Then

                    ' TheEnd stores the version at shutdown. A different or missing stored value
                    ' archives the old log before a new one starts.
                    If Registry.GetKey("Version") = goOptions.Version.ToString Then
                        'same version of app, log stays as is...
                    Else
                        'new version of app or first run...
                        goLog.ArchiveLog()
                    End If

                    'setup log options
                    Select Case Registry.GetKey("ApplicationLogStyle", "Compact", "", BaseKeys.System).ToUpper
                        ' The style is uppercased, so the match ignores case, and numeric and
                        ' named forms set the same verbosity. Any other value leaves verbosity as
                        ' it was.
                        Case "1", "HTML"
                            goLog.LogVerbosity = LogVerbosity.Verbose
                        Case "2", "COMPACT"
                            goLog.LogVerbosity = LogVerbosity.Normal
                        Case "3", "FLAT"
                            goLog.LogVerbosity = LogVerbosity.Minimum
                    End Select
                    goLog.StartLog("ApplicationEvents.Main()")

                    'initialize merged log
                    If Registry.GetKeyB("ApplicationLogMerge", False, "", BaseKeys.System) Then
                        ' When merging is on, the core log is handed goLog. Otherwise it starts
                        ' with only the developer flag and verbosity.
                        Normeto.Debugging.CoreDLL.LogFile.StartLog(gbIsDeveloper, LogVerbosity.Normal,, , goLog)
                    Else
                        Normeto.Debugging.CoreDLL.LogFile.StartLog(gbIsDeveloper, LogVerbosity.Normal)
                    End If

                End If

                'setup application options
                goOptions.Load()

                'initialize application database
                If Not Registry.GetKeyB("RunOnce") OrElse goOptions.CommandLine.ContainsKey("RUNONCE") Then

                    'application first run...

                    'hide updater files
                    If Not gbIsIDE Then
                        ' One Process is reused by changing only Arguments. WaitForExit makes each
                        ' attrib call finish before the next one starts.
                        Using oProc As New System.Diagnostics.Process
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

                    ' The options dialog opens on its database panel. RunOnce is set only when the
                    ' user confirms with OK.
                    Using oOptions As New frmOptions With {.StartPanelDB = True, .ValidateUIOnInit = True}
                        If oOptions.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            goOptions.RunOnce = True
                        End If
                    End Using

                Else

                    'not first run, so check for updates

                    Dim oUpdate As New Update(True)
                    ' Only the Exit action is handled. Startup is cancelled, but the database
                    ' initialization below still runs.
                    Select Case oUpdate.CheckForUpdate(Update.Context.Startup, gbIsDeveloper)
                        Case Update.Actions.Exit
                            goLog.Post("Application Update pending; exiting.")
                            oStartup.Cancel = True
                    End Select

                End If

                ' InitializeDatabase is the left operand of OrElse, so it always runs. A cancel
                ' already set by the update check survives even if initialization succeeds.
                oStartup.Cancel = Not InitializeDatabase() OrElse oStartup.Cancel

                If Not oStartup.Cancel Then
                    goOptions.Telemetry()
                    goLog.StopProc("Application Initialization Completed Successfully.")
                Else
                    goLog.StopProc("Application Initialization Cancelled.")
                End If

            Catch oEx As Exception
                ' On any failure this block disposes the database, stops both logs and cancels
                ' startup itself.
                goLog.StopProc("", oEx, ErrorState.Critical)

                If gbIsIDE Then
                    System.Diagnostics.Debugger.Break()
                End If

                goDatabase?.Dispose()

                Normeto.Debugging.CoreDLL.LogFile.StopLog()
                goLog.StopLog()
                goLog.Dispose()

                oStartup.Cancel = True

            End Try

        End Sub

        ''' <summary>
        ''' Each pass replaces goDatabase and tries to open it. If the open succeeds, pending
        ''' scripts run, the connection closes and the loop exits early. If the database is
        ''' unavailable, the options dialog appears, and cancelling it throws, which returns False.
        ''' Example: two failed passes count iRetries from 3 down to 1; a successful third pass
        ''' exits with 1 and returns True. Three failed passes reach 0 and return False.
        ''' </summary>
        Public Function InitializeDatabase() As Boolean

            Try

                goLog.StartProc("ApplicationEvents.InitializeDatabase()")

                Dim iRetries As Integer = 3

                Do

                    If goOptions.SQL.Server.Length > 0 Then

                        goDatabase?.Dispose()
                        goDatabase = New Normeto.Database.SQLServer(goOptions.SQL)

                        If goDatabase.Open() Then

                            Dim oUtility As New Utility
                            ' Only the top level of the application path is searched.
                            Dim asFiles() As String = oUtility.SearchByExtensions(goOptions.AppPath, "sql", System.IO.SearchOption.TopDirectoryOnly)

                            If asFiles IsNot Nothing AndAlso asFiles.Length > 0 Then
                                ' Automatic transaction mode applies only while the scripts run
                                ' and is set back to Manual afterwards.
                                goDatabase.TransactionMode = TransactionModes.Automatic
                                For Each sFile As String In asFiles
                                    Dim sSQL As String = System.IO.File.ReadAllText(sFile, System.Text.Encoding.ASCII)
                                    If goDatabase.Execute(sSQL) Then
                                        ' Appending .completed means the file no longer ends in
                                        ' .sql, so it is not run again on a later start.
                                        System.IO.File.Move(sFile, sFile & ".completed")
                                    Else
                                        ' A failing script stops the remaining scripts. Files
                                        ' renamed earlier stay renamed, and the Catch returns
                                        ' False.
                                        Throw New Exception("Database upgrade failed. See Normeto.Core.Log for details.")
                                    End If
                                Next
                                goDatabase.TransactionMode = TransactionModes.Manual
                            End If

                            goDatabase.Close()
                            Exit Do

                        End If
                    Else
                        goDatabase.Available = False
                    End If

                    If Not goDatabase.Available Then
                        Using oOptions As New frmOptions With {.StartPanelDB = True, .ValidateUIOnInit = True}
                            If Not oOptions.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                Throw New Exception("User canceled application database initialization")
                            End If
                        End Using
                    End If

                    iRetries -= 1

                Loop While iRetries > 0

                goLog.StopProc()

                ' True only when the loop left through Exit Do with attempts remaining.
                Return (iRetries > 0)

            Catch oEx As Exception
                goLog.StopProc("", oEx, ErrorState.Critical, False)
                If gbIsIDE Then
                    Debugger.Break()
                End If
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Writes LastRun, the RunOnce marker and Version for the next startup to read. The Finally
        ''' block stops the logs even if saving or disposing fails.
        ''' </summary>
        Private Sub TheEnd(sender As Object, oShutdown As EventArgs) Handles Me.Shutdown

            ' Add your application shutdown code here.

            Try

                goLog.StartProc("ApplicationEvents.TheEnd()")

                Registry.SetKey("LastRun", Date.Now().ToString, "", BaseKeys.System)
                ' Written on every shutdown, so the next start takes the update-check path unless
                ' RUNONCE is on the command line.
                Registry.SetKeyB("RunOnce", True)
                Registry.SetKey("Version", goOptions.Version)

                goOptions.Save()
                goDatabase?.Dispose()

                goLog.StopProc()

            Catch ex As Exception
                goLog.StopProc("", ex)
                If gbIsIDE Then
                    Debugger.Break()
                End If
            Finally
                Normeto.Debugging.CoreDLL.LogFile.StopLog()
                goLog.StopLog()
                goLog.Dispose()
            End Try

        End Sub

    End Class

End Namespace
