Option Strict On
Option Explicit On

Imports Normeto
Imports Normeto.Debugging

Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = True
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Normeto.Renamer.frmMain
        End Sub

        ''' <summary>
        ''' Startup event handler -- reads the log settings from the registry, loads the options and
        '''  either runs the first run wizard or checks for a pending update.
        ''' </summary>
        <DebuggerStepThrough()>
        Private Sub Main(ByVal sender As Object, ByVal oStartup As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Registry.ConfigFile = String.Concat(goOptions.AppPath, My.Application.Info.AssemblyName, ".settings")
            Try
                goOptions.CommandLineString(True) = Environment.CommandLine
                gbIsDeveloper = gbIsIDE OrElse goOptions.CommandLine.ContainsKey("DEVELOPER")
                If Registry.GetKeyB("ApplicationLog", True, "", BaseKeys.CurrentUser) Then
                    If Registry.GetKey("Version", "", "", BaseKeys.CurrentUser) <> goOptions.Version.ToString() Then goLog.ArchiveLog(LogArchiveContext.Request)
                    Select Case Registry.GetKey("ApplicationLogStyle", "Compact", "", BaseKeys.CurrentUser).ToUpper
                        Case "1", "HTML" : goLog.LogVerbosity = LogVerbosity.Verbose
                        Case "2", "COMPACT" : goLog.LogVerbosity = LogVerbosity.Compact
                        Case "3", "FLAT" : goLog.LogVerbosity = LogVerbosity.Flat
                    End Select
                    goLog.StartLog("ApplicationEvents.Main()")
                    'ApplicationLogMerge passes the current log object to the log file
                    If Registry.GetKeyB("ApplicationLogMerge", False, "", BaseKeys.CurrentUser) Then
                        CoreDLL.LogFile.StartLog(gbIsDeveloper, LogVerbosity.Compact, False, "", goLog)
                    Else
                        CoreDLL.LogFile.StartLog(gbIsDeveloper, LogVerbosity.Compact, False, "", Nothing)
                    End If
                End If
                goOptions.Load()

                'NOTE: Don't show splash screen until Application is done loading, it seems to speed up the process
                If Not Registry.GetKeyB("RunOnce", False, "", BaseKeys.CurrentUser) OrElse goOptions.CommandLine.ContainsKey("RUNONCE") Then
                    If Not gbIsIDE Then
                        Using xhandle As New Process()
                            xhandle.StartInfo.FileName = "attrib.exe"
                            xhandle.StartInfo.Arguments = String.Format("+h ""{0}*.dll""", goOptions.EXEPath)
                            xhandle.Start()
                            xhandle.WaitForExit()
                            xhandle.StartInfo.Arguments = String.Format("+h ""{0}*.pdb""", goOptions.EXEPath)
                            xhandle.Start()
                            xhandle.WaitForExit()
                            xhandle.StartInfo.Arguments = String.Format("+h +s +r ""{0}desktop.*""", goOptions.EXEPath)
                            xhandle.Start()
                            xhandle.WaitForExit()
                        End Using
                    End If
                    Using ofrm As New frmOptions With {.ValidateUIOnInit = True}
                        ofrm.ShowDialog()
                        If ofrm.DialogResult = DialogResult.OK Then goOptions.RunOnce = True
                    End Using
                ElseIf New Update(True).CheckForUpdate(Update.Context.UnDefined, gbIsDeveloper, True, False) = Update.Actions.UpdatePending Then
                    goLog.Post("Application Update pending; exiting.", "", Nothing)
                    oStartup.Cancel = True
                End If
                If Not oStartup.Cancel Then
                    goOptions.Telemetry(False)
                    goLog.StopProc("Application Initialization Completed Successfully.", Nothing, ErrorState.None, True)
                Else
                    goLog.StopProc("Application Initialization Cancelled.", Nothing, ErrorState.None, True)
                End If
            Catch ex As Exception
                goLog.StopProc("", ex, ErrorState.InitException, True)
                If gbIsIDE Then Stop
                CoreDLL.LogFile.StopLog()
                goLog.StopLog("")
                goLog.Dispose()
                oStartup.Cancel = True
            End Try
        End Sub

        ''' <summary>
        ''' Shutdown event handler -- saves the configuration file to disk, among other things.
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="oShutdown"></param>
        ''' <remarks></remarks>
        <DebuggerStepThrough()>
        Private Sub TheEnd(ByVal sender As Object, ByVal oShutdown As System.EventArgs) Handles Me.Shutdown
            Try
                goLog.StartProc("ApplicationEvents.TheEnd()")
                Registry.SetKey("LastRun", DateTime.Now.ToString, "", BaseKeys.CurrentUser)
                Registry.SetKeyB("RunOnce", True, "", BaseKeys.CurrentUser)
                Registry.SetKey("Version", goOptions.Version, "", BaseKeys.CurrentUser)
                goOptions.Save()
                goLog.StopProc("", Nothing, ErrorState.None, True)
            Catch ex As Exception
                goLog.StopProc("", ex, ErrorState.None, True)
                If gbIsIDE Then Stop
            Finally
                CoreDLL.LogFile.StopLog()
                goLog.StopLog("")
                goLog.Dispose()
            End Try
        End Sub

    End Class

End Namespace
