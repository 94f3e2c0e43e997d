' Loads and saves application settings through the base options class, filling in default SQL
' connection settings the first time none exist. Save writes through the base class and then
' flushes the registry, and Load calls Save when it has just filled in defaults. Telemetry reads
' several form and system settings from the registry, plus the newest database version, and builds
' a small XML report from them. It then returns that report escaped for use in a URI. Each method
' logs its start and end through goLog and returns False or an empty string on failure.
Option Strict On
Option Explicit On
Option Infer Off

Imports Normeto.BaseClasses
Imports Normeto.Debugging

Public Class Options
	Inherits OptionsBase

	Private ps As String = ""
	Private pi As Integer = 0
	Private pb As Boolean = False

	<DebuggerStepThrough()>
	Public Overrides Function Load() As Boolean

		Try
			goLog.StartProc("Options.Load()")

			MyBase.Load()

			' An empty server name means no connection has been set up yet, so defaults are built
			' from the product name and saved right away; the next Load then finds a server and
			' skips this block.
			If (poSQL.Server.Length = 0) Then
				poSQL.User = My.Application.Info.ProductName
				poSQL.Password = My.Application.Info.ProductName.ToLower
				' When running in the IDE the database name gets a "_Dev" suffix, so a development
				' run uses a separate database.
				poSQL.Database = My.Application.Info.ProductName & If(gbIsIDE = True, "_Dev", "")
				poSQL.Server = "."
				poSQL.WinAuth = False
				Me.Save()
			End If

			goLog.StopProc("", Nothing, ErrorState.None, True)
			Return True

		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.None, True)
			If (gbIsIDE = True) Then Stop

			' After a failure the base load is run again so the base settings are reloaded, but
			' the caller still gets False.
			MyBase.Load()
			Return False
		End Try

	End Function

	<DebuggerStepThrough()>
	Public Overrides Function Save() As Boolean

		Try
			goLog.StartProc("Options.Save()")

			MyBase.Save()

			' The flush runs only after the base save has finished, so success is reported only
			' once the written values have been flushed.
			Registry.Flush()

			goLog.StopProc("", Nothing, ErrorState.None, True)
			Return True

		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.None, True)
			If (gbIsIDE = True) Then Stop

			Return False
		End Try

	End Function

	Public Function Telemetry(Optional bForce As Boolean = False) As String
		'---------------------------------------------------------------------------------
		'*** See Normeto XML Structure.txt for details.
		'***	40.0 - 05/25/20 - Added ApplicationLogMerge
		'***	40.0 - 08/18/20 - Added ApplicationLogStyle
		'***	40.0 - 12/21/20 - Added IdleShutdown, IdleShutdownTime
		'***	40.0 - 12/26/20 - Added VersionDB (The Normeto version may be out of sync).
		'---------------------------------------------------------------------------------

		If (bForce = False) AndAlso
			(Registry.GetKeyB("Telemetry", False, "", BaseKeys.Application) = False OrElse
			DateTime.Now.Subtract(Registry.GetKeyDT("LastTelemetry", New DateTime(1973, 6, 16).ToString, "", BaseKeys.User)).Days <= 90) Then
			' Unless forced, nothing is built when the Telemetry setting is off or the last report
			' is not yet older than 90 days. For example, 90 days after the last report it is
			' still skipped, and at 91 it is built; a missing LastTelemetry key falls back to a
			' fixed old date, so it counts as overdue.
			Return ""
		End If

		Try
			goLog.StartProc("Options.Telemetry()")

			goLog.Post("Please go to Options > Application > About > Privacy for details and settings.", "", Nothing)

			Dim sRet As String = "<Normeto>" + Environment.NewLine
			' UserKey is the machine name's hash with any minus sign removed, so the XML carries a
			' number rather than the machine name itself.
			sRet &= $"	<Application Name='{My.Application.Info.ProductName}' UserKey='{Environment.MachineName.GetHashCode().ToString.TrimStart("-"c)}'>" + Environment.NewLine

			sRet &= "		<Forms>" + Environment.NewLine

			sRet &= $"			<LockWindowOpen>{Registry.GetKeyB("LockWindowOpen", False, "Main", BaseKeys.System)}</LockWindowOpen>" + Environment.NewLine
			sRet &= $"			<MinimizeOnClose>{Registry.GetKeyB("MinimizeOnClose", False, "Main", BaseKeys.System)}</MinimizeOnClose>" + Environment.NewLine
			sRet &= $"			<MinimizeToTray>{Registry.GetKeyB("MinimizeToTray", False, "Main", BaseKeys.System)}</MinimizeToTray>" + Environment.NewLine
			sRet &= $"			<PinToLocation>{Registry.GetKeyB("PinToLocation", False, "", BaseKeys.System)}</PinToLocation>" + Environment.NewLine
			sRet &= "		</Forms>" + Environment.NewLine

			sRet &= "		<System>" + Environment.NewLine
			sRet &= $"			<ApplicationLog>{Registry.GetKeyB("ApplicationLog", True, "", BaseKeys.Application)}</ApplicationLog>" + Environment.NewLine
			sRet &= $"			<ApplicationLogMerge>{Registry.GetKeyB("ApplicationLogMerge", False, "", BaseKeys.Application)}</ApplicationLogMerge>" + Environment.NewLine
			sRet &= $"			<ApplicationLogStyle>{Registry.GetKey("ApplicationLogStyle", "Compact", "", BaseKeys.Application)}</ApplicationLogStyle>" + Environment.NewLine
			sRet &= $"			<IdleShutdown>{Registry.GetKeyB("IdleShutdown", False, "", BaseKeys.Application)}</IdleShutdown>" + Environment.NewLine
			sRet &= $"			<IdleShutdownTime>{Registry.GetKeyI("IdleTime", 10, "", BaseKeys.Application)}</IdleShutdownTime>" + Environment.NewLine
			sRet &= $"			<UpdateSchedule>{Registry.GetKeyI("UpdateSchedule", 3, "", BaseKeys.Application)}</UpdateSchedule>" + Environment.NewLine
			sRet &= $"			<UpdateAutomatically>{Registry.GetKeyB("UpdateAutomatically", False, "", BaseKeys.Application)}</UpdateAutomatically>" + Environment.NewLine
			sRet &= $"			<Version>{MyBase.Version}</Version>" + Environment.NewLine
			' VersionDB is read from the highest VersionID row in the database, so it can differ
			' from the Version value above.
			sRet &= $"			<VersionDB>{goDatabase.GetString("SELECT TOP 1 Version FROM Version ORDER BY VersionID DESC", "")}</VersionDB>" + Environment.NewLine
			sRet &= "		</System>" + Environment.NewLine

			sRet &= "	</Application>" + Environment.NewLine
			sRet &= "</Normeto>" + Environment.NewLine

			' The timestamp is written only after the whole report has been built, so an exception
			' leaves it unchanged and the next call tries again.
			Registry.SetKeyDT("LastTelemetry", DateTime.Now, "", True, BaseKeys.User)

			goLog.StopProc(sRet, Nothing, ErrorState.None, True)

			' The log gets the raw XML, but the caller receives it percent-escaped.
			Return Uri.EscapeDataString(sRet)

		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.None, True)
			If (gbIsIDE = True) Then Stop

			Return ""

		End Try

	End Function

End Class
