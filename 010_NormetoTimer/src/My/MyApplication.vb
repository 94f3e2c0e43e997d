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
            If Registry.GetKeyB("ApplicationLog", True, "", BaseKeys.CurrentUser) Then goLog.StartLog("ApplicationEvents.Main()")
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
