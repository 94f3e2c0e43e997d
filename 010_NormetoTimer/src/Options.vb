' Holds the timer's settings in private fields with defaults, exposes them through plain
' properties, and stores them in the registry. Load reads each value using the current field as
' the fallback and then calls the base Load. Save writes the same keys, calls the base Save and
' then flushes the registry. Most keys go under the user base key, but the three SlickRick values
' go under the shared product key. Telemetry builds an XML-style summary of these fields and of
' other registry settings, records when it ran, and returns the text URI-escaped, but only when
' forced or when due.
Imports Normeto.BaseClasses
Imports Normeto.Debugging
Imports Normeto.IO

Public Class Options
	Inherits BaseClasses.OptionsBase


#Region " Variables "
	''' <summary>
	''' Load, Save and Telemetry never read or write this field, so Note lasts only as long as this
	''' object.
	''' </summary>
	Private psNote As String = ""
	Private pbNotifications As Boolean = False
	''' <summary>
	''' Instance field initializers run during construction, so psEXEPath must already hold its
	''' value when an Options is created.
	''' </summary>
	Private psNotificationURI As String = psEXEPath & "Alarm.mp3"
	''' <summary>
	''' Neither the property nor Save checks the range, so any Integer is stored and persisted as
	''' given.
	''' </summary>
	Private piNotificationVolume As Integer = 500
	Private pbNotificationTimeout As Boolean = False
	Private piNotificationTimeoutTime As Integer = 90
	Private pbOverlay As Boolean = True
	Private pbShowTime As Boolean = False
	Private pbShowTimeMin As Boolean = False
	Private piTimeMRU As Integer = 10
	''' <summary>
	''' The three SlickRick values below are kept under BaseKeys.SharedProduct, while the fields
	''' above them use BaseKeys.User.
	''' </summary>
	Private pbSlickRick As Boolean = True
	Private piSlickRickTime As Integer = 6
	Private psSlickRickURI As String = psEXEPath & "6Minutes.mp3"
#End Region

#Region " Properties "
	Public Property Note() As String
		<DebuggerStepThrough()> _
		Get
			Return psNote
		End Get
		<DebuggerStepThrough()> _
		Set(ByVal Value As String)
			psNote = Value
		End Set
	End Property

	Public Property Notifications() As Boolean
		<DebuggerStepThrough()> _
		Get
			Return pbNotifications
		End Get
		<DebuggerStepThrough()> _
		Set(ByVal Value As Boolean)
			pbNotifications = Value
		End Set
	End Property

	Public Property NotificationURI() As String
		<DebuggerStepThrough()> _
		Get
			Return psNotificationURI
		End Get
		<DebuggerStepThrough()> _
		Set(ByVal Value As String)
			psNotificationURI = Value
		End Set
	End Property

	Public Property NotificationVolume() As Integer
		<DebuggerStepThrough()> _
		Get
			Return piNotificationVolume
		End Get
		<DebuggerStepThrough()> _
		Set(ByVal Value As Integer)
			piNotificationVolume = Value
		End Set
	End Property

	Public Property NotificationTimeout() As Boolean
		<DebuggerStepThrough()> _
		Get
			Return pbNotificationTimeout
		End Get
		<DebuggerStepThrough()> _
		Set(ByVal Value As Boolean)
			pbNotificationTimeout = Value
		End Set
	End Property

	Public Property NotificationTimeoutTime() As Integer
		<DebuggerStepThrough()> _
		Get
			Return piNotificationTimeoutTime
		End Get
		<DebuggerStepThrough()> _
		Set(ByVal Value As Integer)
			piNotificationTimeoutTime = Value
		End Set
	End Property

	Public Property Overlay() As Boolean
		<DebuggerStepThrough()> _
		Get
			Return pbOverlay
		End Get
		<DebuggerStepThrough()> _
		Set(ByVal Value As Boolean)
			pbOverlay = Value
		End Set
	End Property

	Public Property TimeMRU() As Integer
		<DebuggerStepThrough()> _
		Get
			Return piTimeMRU
		End Get
		<DebuggerStepThrough()> _
		Set(ByVal Value As Integer)
			piTimeMRU = Value
		End Set
	End Property

	''' <summary>
	''' Unlike the other properties, ShowTime and ShowTimeMin have no DebuggerStepThrough, so the
	''' debugger steps into their accessors.
	''' </summary>
	Public Property ShowTime() As Boolean
		Get
			Return pbShowTime
		End Get
		Set(ByVal Value As Boolean)
			pbShowTime = Value
		End Set
	End Property

	Public Property ShowTimeMin() As Boolean
		Get
			Return pbShowTimeMin
		End Get
		Set(ByVal Value As Boolean)
			pbShowTimeMin = Value
		End Set
	End Property

	Public Property SlickRick() As Boolean
		<DebuggerStepThrough()> _
		Get
			Return pbSlickRick
		End Get
		<DebuggerStepThrough()> _
		Set(ByVal Value As Boolean)
			pbSlickRick = Value
		End Set
	End Property

	Public Property SlickRickTime() As Integer
		<DebuggerStepThrough()> _
		Get
			Return piSlickRickTime
		End Get
		<DebuggerStepThrough()> _
		Set(ByVal Value As Integer)
			piSlickRickTime = Value
		End Set
	End Property

	Public Property SlickRickURI() As String
		<DebuggerStepThrough()> _
		Get
			Return psSlickRickURI
		End Get
		<DebuggerStepThrough()> _
		Set(ByVal Value As String)
			psSlickRickURI = Value
		End Set
	End Property
#End Region

#Region " Methods "
	''' <summary>
	''' Each GetKey call passes the field's current value as its default, so a missing registry
	''' value keeps the initializer default or the last loaded value.
	''' </summary>
	<DebuggerStepThrough()> _
	Public Overrides Function Load() As Boolean
		Try
			goLog.StartProc("Options.Load()")
			pbNotifications = Registry.GetKeyB("Notifications", pbNotifications, "", BaseKeys.User)
			psNotificationURI = Registry.GetKey("NotificationURI", psNotificationURI, "", BaseKeys.User)
			piNotificationVolume = Registry.GetKeyI("NotificationVolume", piNotificationVolume, "", BaseKeys.User)
			pbNotificationTimeout = Registry.GetKeyB("NotificationTimeout", pbNotificationTimeout, "", BaseKeys.User)
			piNotificationTimeoutTime = Registry.GetKeyI("NotificationTimeoutTime", piNotificationTimeoutTime, "", BaseKeys.User)
			pbOverlay = Registry.GetKeyB("Overlay", pbOverlay, "", BaseKeys.User)
			pbShowTime = Registry.GetKeyB("ShowTime", pbShowTime, "", BaseKeys.User)
			pbShowTimeMin = Registry.GetKeyB("ShowTimeMin", pbShowTimeMin, "", BaseKeys.User)
			piTimeMRU = Registry.GetKeyI("TimeMRU", piTimeMRU, "", BaseKeys.User)
			pbSlickRick = Registry.GetKeyB("SlickRick", pbSlickRick, "", BaseKeys.SharedProduct)
			piSlickRickTime = Registry.GetKeyI("SlickRickTime", piSlickRickTime, "", BaseKeys.SharedProduct)
			psSlickRickURI = Registry.GetKey("SlickRickURI", psSlickRickURI, "", BaseKeys.SharedProduct)
			' The base options load only after this class's own values are read.
			MyBase.Load()
			goLog.StopProc("", Nothing, ErrorState.None, True)
			Return True
		Catch ex As Exception
			' A failure partway through leaves the fields read before it updated and the rest
			' unchanged.
			goLog.StopProc("", ex, ErrorState.None, True)
#If Config = "Debug" Then
			If gbIsIDE Then Stop
#End If
			' The base Load still runs on failure, so base settings are loaded even when a read
			' here throws.
			MyBase.Load()
			Return False
		End Try
	End Function

	''' <summary>
	''' Uses the same key names and base keys as Load, so a saved value is read back by the next
	''' Load.
	''' </summary>
	<DebuggerStepThrough()> _
	Public Overrides Function Save() As Boolean
		Try
			goLog.StartProc("Options.Save()")
			Registry.SetKeyB("Notifications", pbNotifications, "", BaseKeys.User)
			Registry.SetKey("NotificationURI", psNotificationURI, "", BaseKeys.User)
			Registry.SetKeyI("NotificationVolume", piNotificationVolume, "", BaseKeys.User)
			Registry.SetKeyB("NotificationTimeout", pbNotificationTimeout, "", BaseKeys.User)
			Registry.SetKeyI("NotificationTimeoutTime", piNotificationTimeoutTime, "", BaseKeys.User)
			Registry.SetKeyB("Overlay", pbOverlay, "", BaseKeys.User)
			Registry.SetKeyB("ShowTime", pbShowTime, "", BaseKeys.User)
			Registry.SetKeyB("ShowTimeMin", pbShowTimeMin, "", BaseKeys.User)
			Registry.SetKeyI("TimeMRU", piTimeMRU, "", BaseKeys.User)
			Registry.SetKeyB("SlickRick", pbSlickRick, "", BaseKeys.SharedProduct)
			Registry.SetKeyI("SlickRickTime", piSlickRickTime, "", BaseKeys.SharedProduct)
			Registry.SetKey("SlickRickURI", psSlickRickURI, "", BaseKeys.SharedProduct)
			MyBase.Save()
			' The flush comes after the base Save, so the base class's writes are committed too.
			Registry.Flush()
			goLog.StopProc("", Nothing, ErrorState.None, True)
			Return True
		Catch ex As Exception
			goLog.StopProc("", ex, ErrorState.None, True)
#If Config = "Debug" Then
			If gbIsIDE Then Stop
#End If
			' The catch path skips both the base Save and the Flush.
			Return False
		End Try
	End Function


	Public Overloads Function Telemetry(Optional ByVal bForce As Boolean = False) As String
		' OrElse lets a forced call skip the registry reads entirely. Otherwise Telemetry must be
		' on for the machine and TimeSpan.Days must exceed 90. For example, 90 days and 23 hours
		' gives Days = 90, which is not sent. A missing LastTelemetry falls back to the fixed old
		' date, so the first check counts as overdue.
		If bForce OrElse _
				(Registry.GetKeyB("Telemetry", False, "", BaseKeys.SharedMachine) AndAlso _
				Now.Subtract(Registry.GetKeyDT("LastTelemetry", New Date(1973, 6, 16).ToString, "", BaseKeys.User)).Days > 90) Then
			Try
				Dim json As String

				goLog.StartProc("Options.Telemetry()")
				goLog.Post("Please go to Options > Application > About > Privacy for details and settings.", "", Nothing)

				' application details
				json = "<Normeto>" & Environment.NewLine
				' The machine name's hash becomes the UserKey, with any leading minus sign trimmed
				' so the key holds digits only.
				json &= String.Format(vbTab & "<Application Name='{0}' UserKey='{1}'>", My.Application.Info.ProductName, Environment.MachineName.GetHashCode.ToString.TrimStart("-"c)) & Environment.NewLine

				' String.Format writes Boolean values as True or False and Integer values as plain
				' numbers.
				json &= String.Format(vbTab & vbTab & "<Notifications>{0}</Notifications>", pbNotifications) & Environment.NewLine
				json &= String.Format(vbTab & vbTab & "<NotificationVolume>{0}</NotificationVolume>", piNotificationVolume) & Environment.NewLine
				json &= String.Format(vbTab & vbTab & "<NotificationTimeout>{0}</NotificationTimeout>", pbNotificationTimeout) & Environment.NewLine
				json &= String.Format(vbTab & vbTab & "<NotificationTimeoutTime>{0}</NotificationTimeoutTime>", piNotificationTimeoutTime) & Environment.NewLine

				json &= String.Format(vbTab & vbTab & "<Overlay>{0}</Overlay>", pbOverlay) & Environment.NewLine
				json &= String.Format(vbTab & vbTab & "<ShowTime>{0}</ShowTime>", pbShowTime) & Environment.NewLine
				json &= String.Format(vbTab & vbTab & "<ShowTimeMin>{0}</ShowTimeMin>", pbShowTimeMin) & Environment.NewLine

				json &= vbTab & vbTab & "<Forms>" & Environment.NewLine
				' LockWindowOpen, MinimizeOnClose and MinimizeToTray are read from the "Main"
				' section, but PinToLocation below is read from the root section "". Each falls
				' back to False when missing.
				json &= String.Format(vbTab & vbTab & vbTab & "<LockWindowOpen>{0}</LockWindowOpen>", Registry.GetKeyB("LockWindowOpen", False, "Main", BaseKeys.SharedUser)) & Environment.NewLine
				json &= String.Format(vbTab & vbTab & vbTab & "<MinimizeOnClose>{0}</MinimizeOnClose>", Registry.GetKeyB("MinimizeOnClose", False, "Main", BaseKeys.SharedUser)) & Environment.NewLine
				json &= String.Format(vbTab & vbTab & vbTab & "<MinimizeToTray>{0}</MinimizeToTray>", Registry.GetKeyB("MinimizeToTray", False, "Main", BaseKeys.SharedUser)) & Environment.NewLine
				json &= String.Format(vbTab & vbTab & vbTab & "<PinToLocation>{0}</PinToLocation>", Registry.GetKeyB("PinToLocation", False, "", BaseKeys.SharedUser)) & Environment.NewLine
				json &= vbTab & vbTab & "</Forms>" & Environment.NewLine

				json &= vbTab & vbTab & "<System>" & Environment.NewLine

				json &= String.Format(vbTab & vbTab & vbTab & "<ApplicationLog>{0}</ApplicationLog>", Registry.GetKeyB("ApplicationLog", True, "", BaseKeys.SharedMachine)) & Environment.NewLine
				json &= String.Format(vbTab & vbTab & vbTab & "<ApplicationLogMerge>{0}</ApplicationLogMerge>", Registry.GetKeyB("ApplicationLogMerge", False, "", BaseKeys.SharedMachine)) & Environment.NewLine
				json &= String.Format(vbTab & vbTab & vbTab & "<ApplicationLogStyle>{0}</ApplicationLogStyle>", Registry.GetKey("ApplicationLogStyle", "Compact", "", BaseKeys.SharedMachine)) & Environment.NewLine
				json &= String.Format(vbTab & vbTab & vbTab & "<IdleShutdown>{0}</IdleShutdown>", Registry.GetKeyB("IdleShutdown", False, "", BaseKeys.SharedMachine)) & Environment.NewLine
				' The element name differs from the registry value name IdleTime, which defaults
				' to 10.
				json &= String.Format(vbTab & vbTab & vbTab & "<IdleShutdownTime>{0}</IdleShutdownTime>", Registry.GetKeyI("IdleTime", 10, "", BaseKeys.SharedMachine)) & Environment.NewLine
				json &= String.Format(vbTab & vbTab & vbTab & "<UpdateSchedule>{0}</UpdateSchedule>", Registry.GetKeyI("UpdateSchedule", 3, "", BaseKeys.SharedMachine)) & Environment.NewLine
				json &= String.Format(vbTab & vbTab & vbTab & "<UpdateAutomatically>{0}</UpdateAutomatically>", Registry.GetKeyB("UpdateAutomatically", False, "", BaseKeys.SharedMachine)) & Environment.NewLine
				json &= String.Format(vbTab & vbTab & vbTab & "<Version>{0}</Version>", Version) & Environment.NewLine

				json &= vbTab & vbTab & "</System>" & Environment.NewLine
				json &= vbTab & "</Application>" & Environment.NewLine
				json &= "</Normeto>" & Environment.NewLine

				' The timestamp is written only after the text is fully built. If building fails,
				' LastTelemetry stays unchanged and the next call is still due. Forced calls also
				' reset it.
				Registry.SetKeyDT("LastTelemetry", Now, "", True, BaseKeys.User)
				' The unescaped text is logged so the log shows exactly what was gathered.
				goLog.StopProc(json, Nothing, ErrorState.None, True)
				' EscapeDataString percent-encodes the angle brackets, quotes, tabs and line
				' breaks, so the result can travel as a single URI data value.
				Return Uri.EscapeDataString(json)
			Catch ex As Exception
				goLog.StopProc("", ex, ErrorState.None, True)
#If Config = "Debug" Then
				If gbIsIDE Then Stop
#End If
				' Returns an empty string on failure, as when nothing is due, so callers cannot
				' tell the two cases apart.
				Return ""
			End Try
		End If

		Return ""
	End Function
#End Region

End Class
