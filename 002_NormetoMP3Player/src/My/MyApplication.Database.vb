' Connects to the SQL Server database and gives the user up to three chances to fix the connection
' settings in the options dialog. It also runs any pending .sql upgrade scripts found in the
' application folder. The shared goDatabase and goOptions objects link this method, the options
' form and the startup code, which cancels startup when the result is False.
#Region "Option Statements"
Option Strict On
Option Explicit On
Option Infer Off

#End Region

Imports Normeto.Debugging

Namespace My

    Partial Friend Class MyApplication

		<DebuggerStepThrough>
		Public Function InitializeDatabase() As Boolean
			' Only failed attempts decrement this. Success on the first or second try leaves 3 or
			' 2 and returns True, while three failures go 3, 2, 1, 0, end the loop and return
			' False.
			Dim iRetries As Integer = 3

			Try
				goLog.StartProc("ApplicationEvents.InitializeDatabase()")

				Do

					If goOptions.SQL.Server.Length > 0 Then
						goDatabase = New Normeto.Database.SQLServer(goOptions.SQL)

						If Not goDatabase.Open() Then
							GoTo __ShowOptions
							End If

						Dim sFiles() As String = New Utility().SearchByExtensions(goOptions.AppPath, "sql", System.IO.SearchOption.TopDirectoryOnly)

						If Not sFiles Is Nothing AndAlso sFiles.Length > 0 Then
							goDatabase.TransactionMode = Normeto.Database.TransactionModes.Commit
							For Each sFile As String In sFiles
								Dim sQuery As String = System.IO.File.ReadAllText(sFile)
								If goDatabase.Execute(sQuery) Then
									' Renaming to .completed keeps the script out of the next
									' extension search, so each upgrade runs once. A failed script
									' throws before the rename and runs again at the next start.
									System.IO.File.Move(sFile, String.Concat(sFile, ".completed"))

								Else
									Throw New Exception("Database upgrade failed. See Normeto.Core.Log for details.")

									End If
								Next
							goDatabase.TransactionMode = Normeto.Database.TransactionModes.None
							End If

						goDatabase.Close(False)
						Exit Do

					Else
						If goDatabase Is Nothing Then goDatabase = New Normeto.Database.SQLServer(goOptions.SQL)
						CType(goDatabase, Normeto.Database.IDatabase).Available = False
						End If

__ShowOptions:
					' Reached both after a failed Open and when no server is configured.
					' Cancelling the dialog aborts the whole initialization through the Catch.
					If Not CType(goDatabase, Normeto.Database.IDatabase).Available Then

						Using frmOptions As New frmOptions()
							frmOptions.StartPanelDB = True
							frmOptions.ValidateUIOnInit = True

							If frmOptions.ShowDialog() <> DialogResult.OK Then
								Throw New Exception("User canceled application database initialization")
								End If
							End Using

						End If

					iRetries = iRetries - 1
					Loop While iRetries > 0

				goLog.StopProc("", Nothing, ErrorState.None, True)
				Return (iRetries > 0)

			Catch ex As Exception

				goLog.StopProc("", ex, ErrorState.Failed, False)
				If gbIsIDE Then
					Stop
					End If
				Return False

				End Try

			End Function

		End Class

	End Namespace
