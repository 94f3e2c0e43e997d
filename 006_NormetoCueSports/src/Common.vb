Module Common

	' Options for process
	Public goOptions As New Options

	' The Log File Object
	Public goLog As New Debugging.LogFile(Debugging.LogVerbosity.Normal, False, False, True)

	' The application database, opened by ApplicationEvents.InitializeDatabase()
	Public goDatabase As Normeto.Database.SQLServer

	' All players, loaded by frmMain.LoadData()
	Public goPlayers As New Players

	' Flag indicating whether or not this is the IDE
	Public ReadOnly Property gbIsIDE As Boolean = Debugger.IsAttached

	' The apps instance, to determine if we are doing a release or debug version(s)
	Public gbIsDeveloper As Boolean = gbIsIDE

	' Set when a window closes with Shift held down; every parent window closes in turn
	Public gbShutdown As Boolean = False

	<DebuggerStepThrough()> _
	Public Function ToInt(ByVal s As String) As Integer
		Try
			' The leading zero makes an empty or missing string give 0, and any failure also
			' returns 0.
			Return Convert.ToInt32("0" & s)
		Catch ex As Exception
			Return Nothing
		End Try
	End Function

End Module
