Imports Normeto
Imports Normeto.Debugging

Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Startup event handler -- points the registry at the settings file, reads the command line,
        ''' starts the log and loads the options.
        ''' </summary>
        <DebuggerStepThrough()>
        Private Sub Main(sender As Object, oStartup As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Registry.ConfigFile = goOptions.AppPath & My.Application.Info.AssemblyName & ".settings"
            goOptions.CommandLineString(True) = Environment.CommandLine
            If Registry.GetKeyB("ApplicationLog", True, "", BaseKeys.CurrentUser) Then
                Select Case Registry.GetKey("ApplicationLogStyle", "Compact", "", BaseKeys.CurrentUser).ToUpper
                    Case "1", "HTML" : goLog.LogVerbosity = LogVerbosity.Verbose
                    Case "2", "COMPACT" : goLog.LogVerbosity = LogVerbosity.Compact
                    Case "3", "FLAT" : goLog.LogVerbosity = LogVerbosity.Flat
                End Select
                goLog.StartLog("ApplicationEvents.Main()")
            End If
            goOptions.Load()
        End Sub

        ''' <summary>
        ''' Shutdown event handler -- saves the options, which flushes the settings file.
        ''' </summary>
        <DebuggerStepThrough()>
        Private Sub TheEnd(sender As Object, oShutdown As EventArgs) Handles Me.Shutdown
            goOptions.Save()
            goLog.StopLog("")
            goLog.Dispose()
        End Sub

    End Class

End Namespace
