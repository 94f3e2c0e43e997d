Imports Microsoft.VisualBasic.CompilerServices

''' <summary>
''' Identifies the registry key to be used for retrieving settings.
''' </summary>
Public Enum BaseKeys As Byte
	''' <summary>
	''' HKEY_CURRENT_USER\Software\Normeto\Rockfish
	''' </summary>
	Application = 1

	''' <summary>
	''' HKEY_CURRENT_USER\Software\Normeto\Rockfish Forms
	''' </summary>
	ApplicationForms

	''' <summary>
	''' HKEY_LOCAL_MACHINE\Software\Normeto\Rockfish
	''' </summary>
	System

	''' <summary>
	''' HKEY_LOCAL_MACHINE\Software\Normeto\Rockfish Forms
	''' </summary>
	SystemForms

	''' <summary>
	''' HKEY_CURRENT_USER\Software\Normeto
	''' </summary>
	User

	''' <summary>
	''' HKEY_CURRENT_USER\Software\Normeto\Rockfish - Debug
	''' </summary>
	Debug

	''' <summary>
	''' Reserved for future use.
	''' </summary>
	Other

	' Names the parts use for the same stores: system-wide options, main-window options, application-owned keys.
	eAppKeys = System
	ConfigFile = System
	Company = System
	CurrentUser = System
	Info = System
	UserSettings = System
	Options = System
	Tree = System
	VolatileMachine = System
	SharedMachine = System
	eRegKeys = ApplicationForms
	Forms = ApplicationForms
	Searches = ApplicationForms
	Local = ApplicationForms
	SharedUser = ApplicationForms
	eUserKeys = Application
	Config = Application
	Solutions = Application
	tcuser = Application
	SharedProduct = Application
End Enum

Namespace BaseClasses
	''' <summary>
	''' Identifies the storage medium to be used for configuration variables.
	''' </summary>
	Public Enum ConfigTypes As Byte
		''' <summary>
		''' Uses the storage medium specified during initialization by the registry entries in the Software\Normeto\Rockfish\Configuration key.
		''' </summary>
		[Default]

		''' <summary>
		''' Database 
		''' </summary>
		DB

		''' <summary>
		''' XML
		''' </summary>
		XML

		''' <summary>
		''' Registry key HKEY_CURRENT_USER\Software\Normeto\Rockfish
		''' </summary>
		Registry

		''' <summary>
		''' JSON
		''' </summary>
		JSON
	End Enum

	''' <summary>
	''' Identifies version comparison results.
	''' </summary>
	Public Enum CheckVersionResults As Integer
		''' <summary>
		''' The version could not be checked.
		''' </summary>
		[Error] = -1

		''' <summary>
		''' No comparison performed.
		''' </summary>
		None = 0

		''' <summary>
		''' The old version is supplied an it's actually older than the version compared.
		''' </summary>
		Older = 1

		''' <summary>
		''' The old version is the same as the version compared.
		''' </summary>
		Equal = 2

		''' <summary>
		''' The old version is newer or (in same cases) and unknown no-number version (i.e VS08b).
		''' </summary>
		Newer = 3
	End Enum
End Namespace

Namespace Database
	''' <summary>
	''' The transaction management monde.
	''' </summary>
	Public Enum TransactionModes As Byte
		''' <summary>
		''' No explicit transaction management, no commit is necessary.
		''' </summary>
		Normal = 1

		''' <summary>
		''' A transaction is open when the connection is opened and will remain open ubtil the connection is explicitly committed.
		''' </summary>
		Transacted

		Commit = Transacted
		Automatic = Transacted
		None = Normal
		Manual = Normal
	End Enum

	''' <summary>
	''' Specifies the database provider that will be used.
	''' </summary>
	Public Enum Providers As Byte
		''' <summary>
		''' Microsoft SQL Server.
		''' </summary>
		SQLServer = 1

		''' <summary>
		''' Microsoft SQL Server LocalDB.
		''' </summary>
		LocalDB
	End Enum

	''' <summary>
	''' SQL Command Mode
	''' </summary>
	Public Enum SQLModes As Integer
		''' <summary>
		''' No member has the value 0, so an unassigned SQLModes variable holds 0, which matches
		''' neither SQL nor SQLCompact.
		''' </summary>
		SQL = 1
		''' <summary>
		''' Takes the value 2 implicitly. A member inserted above it changes that number for any
		''' stored or compared value.
		''' </summary>
		SQLCompact
	End Enum
End Namespace

Namespace Debugging
	''' <summary>
	''' Identifies the verbosity of a log file
	''' </summary>
	Public Enum LogVerbosity As Byte
		''' <summary>
		''' No log.
		''' </summary>
		None

		''' <summary>
		''' Flat text.
		''' </summary>
		Flat

		''' <summary>
		''' CSV
		''' </summary>
		Compact

		''' <summary>
		''' HTML file.
		''' </summary>
		HTML

		Minimum = Flat
		Low = Flat
		Normal = Compact
		Medium = Compact
		Tracking = Compact
		Extreme = Compact
		Verbose = HTML
		High = HTML
	End Enum

	''' <summary>
	''' Indicates whether a logging session has started.
	''' </summary>
	Public Enum LogState As Byte
		''' <summary>
		''' Stopped takes the value 0, so a newly declared LogState variable starts as Stopped
		''' without explicit assignment.
		''' </summary>
		Stopped
		''' <summary>
		''' Started is 1 implicitly. Reordering these two members would make new variables start
		''' as Started.
		''' </summary>
		Started
	End Enum

	''' <summary>
	''' Identifies the context in which a log archive is needed.
	''' </summary>
	Public Enum LogArchiveContext As Integer
		''' <summary>
		''' Archive when log file has reached the defined maximum size, in KBytes.
		''' </summary>
		[Size] = 0

		''' <summary>
		''' When the log file is reached we archive the old 50% (rounded up) as a separate file and remove the actual 50% (rounded down), starting with the first line.
		''' </summary>
		Truncate

		''' <summary>
		''' Creates a backup of the old log and opens a new log file, beginning with the current date.
		''' </summary>
		NewVersion

		VersionChange = NewVersion

		''' <summary>
		''' The version-change archive, as NewVersion.
		''' </summary>
		Request = NewVersion
	End Enum

	''' <summary>
	''' Members are numbered implicitly from 0 for Notification to 4 for Critical, so numeric
	''' comparisons between values follow this listed order. Inserting a level mid-list
	''' renumbers every member after it.
	''' </summary>
	Public Enum ErrorState As Byte
		''' <summary>
		''' Being 0, Notification is the value an unassigned ErrorState holds.
		''' </summary>
		Notification
		Low
		Medium
		High
		Critical

		None = Notification
		[END] = Notification
		[Error] = High
		Failed = High
		Fatal = Critical
		InitException = Critical
	End Enum
End Namespace
