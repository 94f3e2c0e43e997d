Imports Normeto.Debugging

''' <summary>
''' Application options: the application and database panels of the base form, and the debug
''' panel for developers. Saving stores the connection and reconnects the application database.
''' </summary>
Public Class frmOptions
	Inherits Normeto.[Inherits].Forms.frmOptionsBase

	<DebuggerStepThrough()> Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Try
			goLog.StartProc("frmOptions.Form_Load()")

			AddApplicationPanel(goOptions.HasTrayIcon, goOptions.HasIdleShutdown)
			AddDatabasePanel(goOptions.SQL)
			If gbIsDeveloper Then AddDebugPanel()

			' Marks the fields that still need a value, as on a first run.
			If ValidateUIOnInit Then ValidateUI()

			goLog.StopProc()
		Catch ex As Exception
			goLog.StopProc("", ex)
			If gbIsIDE Then Stop
		End Try
	End Sub

	Public Overrides Function Save() As Boolean
		Try
			goLog.StartProc("frmOptions.Save()")

			' The connection goes to the options and to the open database object, so later calls
			' use it at once.
			goOptions.SQL = MyBase.SQL
			If goDatabase IsNot Nothing Then goDatabase.Connection = MyBase.SQL
			goOptions.Save()

			Dim bReturn As Boolean = MyBase.Save()
			goLog.StopProc(bReturn.ToString)
			Return bReturn
		Catch ex As Exception
			goLog.StopProc("", ex)
			If gbIsIDE Then Stop
			Return False
		End Try
	End Function

	<DebuggerStepThrough()> Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
		' An invalid field keeps the form open with that field marked.
		If ValidateUI() AndAlso Save() Then
			DialogResult = DialogResult.OK
			Me.Close()
		End If
	End Sub

End Class
