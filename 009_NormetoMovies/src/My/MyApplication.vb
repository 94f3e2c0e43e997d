Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            ' The default instance, because the utilities set My.Forms.frmMain.Cursor.
            Me.MainForm = Global.Normeto.Movies.frmMain
        End Sub

        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            ' This must be set before any Registry call, because every key is read from this file.
            Registry.ConfigFile = goOptions.AppPath & My.Application.Info.AssemblyName & ".settings"
            goLog.StartLog()
            goOptions.Load()
            goDatabase = New Normeto.Database.SQLServer(goOptions.SQL)
        End Sub

        Private Sub MyApplication_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown
            goOptions.Save()
            goDatabase.Dispose()
        End Sub

    End Class

End Namespace
