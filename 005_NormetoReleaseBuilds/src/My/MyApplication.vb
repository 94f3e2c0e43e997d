Imports Normeto.Debugging

Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Startup event handler -- reads the settings file and the command line, and loads the
        ''' options. With /CLEAN (or /CLEANRELEASES) it cleans the release folders and exits.
        ''' </summary>
        Private Sub Main(ByVal sender As Object, ByVal oStartup As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Registry.ConfigFile = String.Concat(goOptions.AppPath, My.Application.Info.AssemblyName, ".settings")
            Try
                goOptions.CommandLineString(True) = Environment.CommandLine
                gbIsDeveloper = gbIsIDE OrElse goOptions.CommandLine.ContainsKey("DEVELOPER")
                goLog.StartLog("ApplicationEvents.Main()")
                goOptions.Load()
                If CleanReleases() Then oStartup.Cancel = True
            Catch ex As Exception
                goLog.StartStopProc("ApplicationEvents.Main()", "", ex, ErrorState.None, True)
                If gbIsIDE Then Stop
                oStartup.Cancel = True
            End Try
        End Sub

        ''' <summary>
        ''' Shutdown event handler -- saves the options, which flushes the settings file.
        ''' </summary>
        Private Sub TheEnd(ByVal sender As Object, ByVal oShutdown As System.EventArgs) Handles Me.Shutdown
            goOptions.Save()
            goLog.StopLog("")
        End Sub

    End Class

End Namespace
