' Writes application trace output (start and end banners, procedure entry and exit, free-text
' posts, SQL text and exceptions) to any mix of the console, a log file in HTML, Compact or Flat
' text form, and a database hook. StartLog opens the file, archiving an oversized one first, and
' pushes the main procedure name. StartProc and StopProc then push and pop names on psaProcName
' while piRecursion tracks depth, which the file writers use for indentation or HTML filler cells.
' Post, PostSQL, LogError, StartProc and StopProc return early while the state is Stopped, so
' calls before StartLog or after StopLog are ignored. StopLog unwinds every open procedure before
' writing the closing lines and closing the writer.
Imports System.Text
Imports Normeto.Database
Imports System.IO
Imports Normeto.BaseClasses
Imports Normeto.Debugging
Imports Normeto.IO
Imports System.Windows.Forms

Namespace Debugging

	''' <summary>
	''' Disposal stops a started log first, so its closing entries are written before the writer is
	''' released.
	''' </summary>
	Public Class LogFile : Implements IDisposable

#Region " Variables "

		Private pbLogToDatabase As Boolean = False
		Private pbLogToFile As Boolean = False
		Private pbLogToConsole As Boolean = False
		Private pbIsConsoleApp As Boolean = False
		Private peLogState As LogState = LogState.Stopped
		''' <summary>
		''' Gates Post, PostSQL and LogError only; StartProc and StopProc still write procedure
		''' entries when this is False.
		''' </summary>
		Private pbLogPosts As Boolean = True
		''' <summary>
		''' Chooses both the file format and the file extension; None means no file output.
		''' </summary>
		Private peLogVerbosity As LogVerbosity = LogVerbosity.None
		''' <summary>
		''' Current nesting depth: each level adds four spaces in Compact output or one 1% filler
		''' cell in HTML rows, and HTML content cells are sized from 100 minus this value.
		''' </summary>
		Private piRecursion As Integer = 0
		''' <summary>
		''' Index of the innermost procedure name in psaProcName; StartLog puts the main entry at 1,
		''' so slot 0 is not used for a name.
		''' </summary>
		Private piProcIndex As Integer = 0
		''' <summary>
		''' Stack of open procedure names, resized with ReDim Preserve on each push and pop so its
		''' upper bound follows piProcIndex.
		''' </summary>
		Private psaProcName() As String
		''' <summary>
		''' Opened by StartLog in append mode with AutoFlush on, so each write reaches the file at
		''' once.
		''' </summary>
		Private poWriter As StreamWriter
		Private psLogName As String = ""
		Private psLogFile As String = ""
		Private poLogFile As FileInfo
		Private psLogPath As String = ""
		''' <summary>
		''' Size threshold in bytes for ArchiveLog; zero or a negative value turns size-based
		''' archiving off.
		''' </summary>
		Private piLogLimit As Long = 2049536 '2MB
		''' <summary>
		''' When non-empty, each HTML row gets an extra leading cell holding this value.
		''' </summary>
		Private psGUID As String = ""
		''' <summary>
		''' Full file path built as psLogPath followed by psLogFile; the constructor and the
		''' LogPath, LogFileName and LogVerbosity setters rebuild it.
		''' </summary>
		Private psLogUNC As String = ""
		Private psServer As String = ""
		Private psDatabase As String = ""
		Private psUser As String = ""
		Private psPassword As String = ""

#Region "IDisposable Support"

		''' <summary>
		''' Set when the first Dispose(Boolean) call finishes, so later calls do nothing.
		''' </summary>
		Private pbDisposing As Boolean

#End Region

#End Region

#Region " Properties "

		Public Property LogToDatabase() As Boolean
			<DebuggerStepThrough()>
			Get
				Return pbLogToDatabase
			End Get
			<DebuggerStepThrough()>
			Set(ByVal Value As Boolean)
				pbLogToDatabase = Value
			End Set
		End Property

		Public Property IsConsoleApp() As Boolean
			<DebuggerStepThrough()>
			Get
				Return pbIsConsoleApp
			End Get
			<DebuggerStepThrough()>
			Set(ByVal Value As Boolean)
				pbIsConsoleApp = Value
			End Set
		End Property

		Public Property LogToConsole() As Boolean
			<DebuggerStepThrough()>
			Get
				Return pbLogToConsole
			End Get
			<DebuggerStepThrough()>
			Set(ByVal Value As Boolean)
				pbLogToConsole = Value
			End Set
		End Property

		Public Property LogFileName() As String
			<DebuggerStepThrough()>
			Get
				Return psLogFile
			End Get
			<DebuggerStepThrough()>
			Set(ByVal Value As String)
				' Rebuilding the full path here keeps LogUNC in step when only the file name
				' changes.
				psLogFile = Value
				psLogUNC = psLogPath & psLogFile
			End Set
		End Property

		Public Property LogLimit() As Long
			<DebuggerStepThrough()>
			Get
				Return piLogLimit
			End Get
			<DebuggerStepThrough()>
			Set(ByVal Value As Long)
				piLogLimit = Value
			End Set
		End Property

		Public Property LogPath() As String
			<DebuggerStepThrough()>
			Get
				Return psLogPath
			End Get
			<DebuggerStepThrough()>
			Set(ByVal Value As String)
				' A missing trailing backslash is added, so "C:\Logs" becomes "C:\Logs\", and with
				' LogFileName "App.log" the LogUNC becomes "C:\Logs\App.log".
				psLogPath = Value & (If(Value.EndsWith("\"), "", "\"))
				psLogUNC = psLogPath & psLogFile
			End Set
		End Property

		Public Property LogToFile() As Boolean
			<DebuggerStepThrough()>
			Get
				Return pbLogToFile
			End Get
			<DebuggerStepThrough()>
			Set(ByVal Value As Boolean)
				pbLogToFile = Value
			End Set
		End Property

		Public ReadOnly Property LogUNC() As String
			<DebuggerStepThrough()>
			Get
				Return psLogUNC
			End Get
		End Property

		Public Property LogPosts() As Boolean
			<DebuggerStepThrough()>
			Get
				Return pbLogPosts
			End Get
			<DebuggerStepThrough()>
			Set(ByVal Value As Boolean)
				pbLogPosts = Value
			End Set
		End Property

		Public Property LogVerbosity() As LogVerbosity
			<DebuggerStepThrough()>
			Get
				Return peLogVerbosity
			End Get
			<DebuggerStepThrough()>
			Set(ByVal Value As LogVerbosity)
				peLogVerbosity = Value
				' A format change renames the file from the stored log name. With log name "App",
				' HTML gives "App.log.html", and Flat or Compact give "App.log". None stops an
				' open file log first so its closing lines are written, then turns file output off
				' and leaves the file name as it was.
				Select Case peLogVerbosity
					Case Normeto.Debugging.LogVerbosity.HTML
						LogFileName = psLogName & ".log.html"
					Case Normeto.Debugging.LogVerbosity.Flat, Normeto.Debugging.LogVerbosity.Compact
						LogFileName = psLogName & ".log"
					Case Normeto.Debugging.LogVerbosity.None
						If LogToFile AndAlso State = LogState.Started Then
							StopLog()
						End If
						LogToFile = False
				End Select
				psLogUNC = psLogPath & psLogFile
			End Set
		End Property

		Public ReadOnly Property UID() As String
			<DebuggerStepThrough()>
			Get
				Return psGUID
			End Get
		End Property

		Public ReadOnly Property State() As LogState
			<DebuggerStepThrough()>
			Get
				Return peLogState
			End Get
		End Property

		Public ReadOnly Property Recursion() As Integer
			<DebuggerStepThrough()>
			Get
				Return piRecursion
			End Get
		End Property

		Public ReadOnly Property ProcedureName() As String
			<DebuggerStepThrough()>
			Get
				Return psaProcName(piRecursion)
			End Get
		End Property

#End Region

#Region " Constructors "

		Public Sub New(
		 Optional ByVal eVerbosity As LogVerbosity = LogVerbosity.Compact,
		 Optional ByVal bIsConsoleApp As Boolean = False,
		 Optional ByVal bLogToConsole As Boolean = False,
		 Optional ByVal bLogToFile As Boolean = True,
		 Optional ByVal sLogPath As String = "",
		 Optional ByVal bLogToDatabase As Boolean = False,
		 Optional ByVal sServer As String = "",
		 Optional ByVal sDatabase As String = "",
		 Optional ByVal sUser As String = "",
		 Optional ByVal sPassword As String = "",
		 Optional ByVal sApplicationName As String = ""
		)
			' An empty application name falls back to the assembly name; this base name drives
			' every log file name chosen later.
			If sApplicationName.Length = 0 Then
				psLogName = My.Application.Info.AssemblyName
			Else
				psLogName = sApplicationName
			End If
			pbIsConsoleApp = bIsConsoleApp
			' Verbosity, path and file name are taken only when file logging is requested;
			' otherwise verbosity stays None and the path and name stay empty.
			If bLogToFile Then
				pbLogToFile = True
				peLogVerbosity = eVerbosity
				' Any verbosity without a file format, None included, turns file logging back off
				' even though it was requested.
				Select Case peLogVerbosity
					Case LogVerbosity.Flat, LogVerbosity.Compact
						psLogFile = psLogName & ".log"
					Case LogVerbosity.HTML
						psLogFile = psLogName & ".log.html"
					Case LogVerbosity.None
						pbLogToFile = False
					Case Else
						pbLogToFile = False
				End Select
				' An empty path takes the AppPath of a new OptionsBase unchanged; a given path
				' goes through the LogPath setter, which adds the trailing backslash.
				If sLogPath.Length = 0 Then
					psLogPath = (New OptionsBase).AppPath
				Else
					LogPath = sLogPath
				End If
				psLogUNC = psLogPath & psLogFile
			End If
			If bLogToConsole Then
				pbLogToConsole = True
			End If
			' Connection details are stored only when database logging is requested.
			If bLogToDatabase Then
				pbLogToDatabase = True
				psServer = sServer
				psDatabase = sDatabase
				psUser = sUser
				psPassword = sPassword
			End If
		End Sub

#End Region

#Region " IDisposable "

		<DebuggerStepThrough()>
		Protected Overridable Sub Dispose(ByVal bDisposing As Boolean)
			' The body runs once; with bDisposing False nothing is released and only the flag is
			' set.
			If Not Me.pbDisposing Then
				If bDisposing Then
					' Stopping first unwinds open procedures and writes the closing lines while
					' the writer is still usable.
					If peLogState = Normeto.Debugging.LogState.Started Then
						StopLog()
					End If
					If poWriter IsNot Nothing Then
						Try
							poWriter.Close()
							poWriter.Dispose()
						Catch oEx As Exception
							' A failure while closing only drops the reference.
							poWriter = Nothing
						End Try
					End If
				End If
				Me.pbDisposing = True
			End If
		End Sub

#Region " IDisposable Support "

		<DebuggerStepThrough()>
		Public Sub Dispose() Implements IDisposable.Dispose
			Dispose(True)
			GC.SuppressFinalize(Me)
		End Sub

#End Region

#End Region

#Region " Methods "

#Region " Start / Stop Log "

		<DebuggerStepThrough()>
		Public Function StartLog(
		 Optional ByVal sMainSubName As String = "ApplicationEvents.Main()"
		) As Boolean
			' A second call while started does nothing and still reports success.
			If peLogState = Debugging.LogState.Started Then
				Return True
			End If

			Try
				' The console banner comes before any file setup, so it appears even when the file
				' cannot be opened.
				If pbLogToConsole Then
					With My.Application.Info
						Console.WriteLine(String.Format("Application Start: {0} ({1}) - v{2} - {3}", .ProductName, .AssemblyName, .Version.ToString, Date.Now.ToString))
						Console.WriteLine(String.Format("Path: {0}", .DirectoryPath))
						Console.WriteLine(String.Format("Command Line: {0}", Environment.CommandLine.ToString))
					End With
				End If

				If pbLogToFile Then
					'-- Attempt to log to the log file
					Try
						Dim sb As New StringBuilder
						'-- Check for path override
						LogPath = Registry.GetKey("LogPathOverride", psLogPath, String.Empty, BaseKeys.System)
						If Not Directory.Exists(psLogPath) Then
							Directory.CreateDirectory(psLogPath)
						End If

						' Archiving runs before the writer opens, so an oversized file is moved
						' aside and the writer below starts a new, empty one that then gets the
						' header.
						ArchiveLog()

						' True appends to an existing file and creates a missing one, which is why
						' a zero length below means a new log.
						poWriter = New StreamWriter(psLogUNC, True)
						poWriter.AutoFlush = True
						' Depth is 0 while the header is built, so the first BEGIN row has no
						' filler. It becomes 1 at the end, which leaves the main entry at
						' psaProcName(1) for StopLog to close last.
						piRecursion = 0
						piProcIndex = 1
						' Clearing and then resizing gives a two-slot array with the main name at
						' index 1.
						Erase psaProcName
						ReDim Preserve psaProcName(piProcIndex)
						psaProcName(piProcIndex) = sMainSubName
						Select Case peLogVerbosity
							Case Debugging.LogVerbosity.HTML
								'-- Write html code to log file.
								Dim i As Integer = 0
								Dim sGUID As String = ""
								If psGUID.Length > 0 Then
									sGUID = "<td><font size='1'>" & psGUID & "</font></td>"
								End If

								Dim sFill As String = ""
								' With piRecursion still 0 the loop adds no cells, and the BEGIN
								' row's content width is 100.
								For i = 1 To piRecursion
									sFill &= "<td width='1%'>&nbsp;</td>"
								Next

								'add html header code if the log file is empty (being created)
								If New FileInfo(psLogUNC).Length = 0 Then
									' An empty file gets the page head and style sheet once; later
									' runs append further panels to the same file.
									sb.AppendFormat("<html><head><meta http-equiv='content-type' content='text/html; charset=utf-8'><title>{0} - Logfile</title>", psLogName)
									sb.Append("<style type='text/css'>")
									'-- general
									sb.Append("body{padding:0px; margin:10px 0 0; background:#101010; color:#CD7A7A;font-family:'Trebuchet MS', Helvetica, sans-serif;}")
									sb.Append("div, p, ul, h2, h3, h4, h5, form, img{padding:0px; margin:0px;}")
									sb.Append("ul{list-style-type:none;}")
									'-- header style (Banner1=title Banner2=tagline)
									sb.Append("#Banner1{font:bold 24px 'Trebuchet MS', Helvetica, sans-serif;color:#CD7A7A;}")
									sb.Append("#Banner2{font:bold 12px 'Trebuchet MS', Helvetica, sans-serif;color:#000000;position:absolute;left:100px;top:30px;z-index:1;}")
									'-- body style
									sb.Append("#BodyPanel{width:100%; margin:0 auto;}")
									sb.Append("#LogPanel{width:95%; background:#100101; margin:13px; border:#450101; margin-left:auto; margin-right:auto;font-family:'Trebuchet MS', Helvetica, sans-serif;}")
									sb.Append("#LogPanel p{color:#fff; font:12px 'Trebuchet MS', Helvetica, sans-serif; padding:8px 8px 8px 13px;}")
									sb.Append("#LogPanel ul{color:#fff; font:18px 'Trebuchet MS', Helvetica, sans-serif; padding:8px 8px 13px 8px;}")
									sb.Append("#Splitter{width:98%; height:2px; background-color:#590000; margin-left:auto; margin-right:auto;}")
									sb.Append("#BeginEnd{font-family:'Trebuchet MS', Helvetica, sans-serif;font-size:16px;color:#ffffff;}")
									sb.Append("#Post{font-family:'Trebuchet MS', Helvetica, sans-serif;font-size:12px;color:#ffffff;}")
									sb.Append("</style></head><body topmargin=0 leftmargin=0>")
									sb.Append("<a href='http://www.feedback.example/feedback/logs/submit.aspx?productid=YOUR_PRODUCT_ID'>Submit this log file to Normeto</a>")
									With My.Application.Info
										sb.AppendFormat("<li>{0} ({1}) - v{2} - {3}</li>", .ProductName, .AssemblyName, .Version.ToString, Date.Now.ToString)
									End With
								End If

								sb.Append("<div id='LogPanel'>")
								sb.Append("<ul>")
								With My.Application.Info
									sb.AppendFormat("<li><b>Application Start:</b> {0}</li>", Date.Now.ToString)
									sb.AppendFormat("<li><b>Path:</b> {0}</li>", .DirectoryPath)
								End With
								sb.AppendFormat("<li>Command Line: {0}</li>", Environment.CommandLine.ToString)
								sb.Append("</ul>")
								sb.Append("<div id='Splitter'>&nbsp;</div>")
								sb.AppendLine("<p>")
								sb.AppendLine("<table border='0' cellpadding='1' cellspacing='0' width='100%'>")
								sb.AppendFormat("<tr>{0}{1}<td id='BeginEnd' width='3%'><b>BEGIN</b></td><td id='BeginEnd' width='{2}%' colspan='{2}'>{3} : Application Initialization {4}</td></tr>",
									sGUID, sFill, (100 - piRecursion).ToString, psaProcName(piProcIndex), String.Format("{0:hh}:{0:mm}:{0:ss}:{0:fff}", Date.Now))

							Case Debugging.LogVerbosity.Compact
								'write compact log file header at start if the file is empty (being created)
								If New FileInfo(psLogUNC).Length = 0 Then
									With My.Application.Info
										sb.AppendLine(String.Format("{0} ({1}) - v{2}", .ProductName, .AssemblyName, .Version.ToString))
									End With
								End If
								sb.AppendLine(Date.Now.ToString & " - Application Start")
								If Environment.CommandLine.ToString.Length > 0 Then
									sb.AppendLine(String.Format("Command Line: {0}", Environment.CommandLine.ToString))
								End If
								sb.AppendLine("BEGIN: " & sMainSubName)

							Case Debugging.LogVerbosity.Flat
								'write flat log file header at start if the file is empty (being created)
								If New FileInfo(psLogUNC).Length = 0 Then
									With My.Application.Info
										sb.AppendLine(String.Format("{0} ({1}) - v{2}", .ProductName, .AssemblyName, .Version.ToString))
									End With
								End If
								If Environment.CommandLine.ToString.Length > 0 Then
									sb.AppendLine(String.Format("Command Line: {0}", Environment.CommandLine.ToString))
								End If
								sb.AppendLine(Date.Now.ToString & " - Application Start")
						End Select
						If sb.Length > 0 Then
							poWriter.Write(sb.ToString)
						End If
						piRecursion = 1

					Catch oEx As UnauthorizedAccessException
						' Console apps get no folder picker, so file logging is simply turned off
						' for this run.
						If pbIsConsoleApp Then
							If pbLogToConsole Then
								Console.WriteLine("Unable to create target Log folder """ & psLogPath & """ due to access restrictions.")
							End If
							'-- An unauthorized access exception is likely caused by multiple instanced of
							'   a single-user application. In this case, log stopping should still be non-
							'   critical, hence, the error is shown but not treated as a critical error
							ShowError("Normeto.Logging.StartLog()", oEx)
							If gbIsIDE Then
								Debugger.Break()
							End If
							pbLogToFile = False
							If poWriter IsNot Nothing Then poWriter.Dispose()
						Else
							Using dlgFolder As New FolderBrowserDialog
								dlgFolder.Description = "Unable to create target folder """ & psLogPath & """ due to access restrictions. Please choose another location to create the log file."
								If pbLogToConsole Then
									Console.WriteLine(dlgFolder.Description)
								End If
								dlgFolder.ShowNewFolderButton = True
								' Cancelling writes "0" to the Logging key and drops file logging
								' for this run. Choosing a folder stores it as LogPathOverride and
								' then retries StartLog with it.
								If dlgFolder.ShowDialog() = DialogResult.Cancel Then
									Registry.SetKey("Logging", "0", String.Empty, BaseKeys.Application)
									pbLogToFile = False
									If poWriter IsNot Nothing Then poWriter.Dispose()
								Else
									LogPath = dlgFolder.SelectedPath
									psLogUNC = psLogPath & psLogFile
									If poWriter IsNot Nothing Then poWriter.Close()
									Registry.SetKey("LogPathOverride", psLogPath, String.Empty, BaseKeys.System)
									' The retry runs while the state is still Stopped, so it goes
									' through the whole setup with the new path. When it returns,
									' this call carries on with database logging and marks the log
									' started.
									StartLog(sMainSubName)
								End If
							End Using
						End If

					Catch oEx As IOException
						' Other I/O failures disable only file output; console and database
						' logging continue and the log still starts.
						ShowError("Normeto.Logging.StartLog()", oEx)
						If gbIsIDE Then
							Debugger.Break()
						End If
						pbLogToFile = False
						If poWriter IsNot Nothing Then poWriter.Dispose()
					Finally
					End Try

				End If

				If pbLogToDatabase Then
					'-- Attempt to log to the SQL Server database
					Try
						' The third argument is True exactly when no user name is given.
						Using oServer As New SQLServer(psServer, psDatabase, If(psUser.Length > 0, False, True), psUser, psPassword)
							' A failure to connect or to run this call turns database logging off
							' silently, without ShowError.
							oServer.Execute("spLog 'Initializing'")
						End Using
					Catch oEx As Exception
						pbLogToDatabase = False
					Finally
					End Try
				End If
				peLogState = LogState.Started
				Return True
			Catch oEx As Exception
				' Reached only for errors outside the per-output handlers: every output is
				' disabled, the state stays Stopped and False is returned.
				ShowError("Normeto.Logging.StartLog()", oEx)
				If gbIsIDE Then
					Debugger.Break()
				End If
				pbLogToConsole = False
				pbLogToDatabase = False
				pbLogToFile = False
				peLogState = LogState.Stopped
				If poWriter IsNot Nothing Then poWriter.Dispose()
				Return False
			Finally
			End Try
		End Function

		<DebuggerStepThrough()>
		Public Sub StopLog(Optional ByVal sMessage As String = "")
			If peLogState = LogState.Stopped Then
				Exit Sub
			End If
			Try
				' Writes an END entry for each open procedure, the main entry included, since each
				' StopProc call lowers piRecursion by one.
				Do While piRecursion > 0
					StopProc()
				Loop

				If pbLogToConsole Then
				End If

				If pbLogToDatabase Then
				End If

				' The closing lines mirror StartLog: HTML closes the table and panel opened there,
				' while Compact and Flat add the optional message and an end line.
				If pbLogToFile Then
					Try
						Select Case peLogVerbosity
							Case Debugging.LogVerbosity.HTML
								'-- Write html code to log file.
								Dim sGUID As String = ""
								If psGUID.Length > 0 Then
									sGUID = "<td><font size='1'>" & psGUID & "</font></td>"
								End If

								poWriter.Write("</table>")
								poWriter.Write("</p>")
								poWriter.Write("<div id='Splitter'>&nbsp;</div>")
								If sMessage.Length > 0 Then
									poWriter.Write("<div>" & sMessage & "</div>")
								End If

								poWriter.Write("<ul>")
								With My.Application.Info
									poWriter.Write(String.Format("<li><b>Application End:</b> {0} ({1}) - Build {2} - {3}</li>", .ProductName, .AssemblyName, .Version.ToString, Date.Now.ToString))
								End With
								poWriter.Write("</ul>")

								poWriter.Write("</div>")


							Case Debugging.LogVerbosity.Compact, Debugging.LogVerbosity.Flat
								If sMessage.Length > 0 Then
									poWriter.WriteLine(sMessage)
								End If
								poWriter.WriteLine(Date.Now.ToString & " - Application End")
						End Select

						poWriter.Flush()
						poWriter.Close()
					Catch oEx As Exception
						ShowError("Normeto.Logging.StopLog()", oEx)
						If gbIsIDE Then
							Debugger.Break()
						End If
					Finally
						' The writer is disposed even when writing failed; a later StartLog opens
						' a new writer.
						poWriter.Dispose()
					End Try
				End If

			Catch oEx As Exception
				ShowError("Normeto.Logging.StopLog()", oEx)
				If gbIsIDE Then
					Debugger.Break()
				End If
			Finally
				' State, depth and the name stack are reset whatever happened above, so StartLog
				' can run again.
				peLogState = LogState.Stopped
				piRecursion = 0
				piProcIndex = 0
				Erase psaProcName
			End Try

		End Sub

#End Region

#Region " Post / Show "

		<DebuggerStepThrough()>
		Public Sub Post(
		 Optional ByVal sDescription As String = "",
		 Optional ByVal sValue As String = "",
		 Optional ByVal oError As Exception = Nothing
		)
			' Skipped while stopped or when LogPosts is off.
			If peLogState = Debugging.LogState.Stopped OrElse Not pbLogPosts Then
				Exit Sub
			End If
			' Depth is clamped before use as a repeat count, since New String throws on a negative
			' count and the HTML widths would pass 100.
			If piRecursion < 0 Then
				piRecursion = 0
			End If

			Try

				If pbLogToConsole Then
					' The console line keeps any {0} placeholder as written, because substitution
					' only happens in the file branch below.
					Console.WriteLine(String.Format("{0}{1}", sDescription, If(sValue.Length > 0, ": " & sValue, String.Empty).ToString))
				End If

				If pbLogToFile Then
					Try
						' Example: description "Loaded {0} rows" with value "12" gives "Loaded 12
						' rows", while description "Count" with value "12" gives "Count: 12".
						If sDescription.Contains("{0}") Then
							sDescription = sDescription.Replace("{0}", sValue)
							sValue = ""
						End If
						sValue = If(sValue.Length > 0, ": " & sValue, String.Empty)

						Select Case peLogVerbosity
							Case LogVerbosity.HTML
								'-- Write html code to log file.
								Dim i As Integer = 0
								Dim sGUID As String = ""
								If psGUID.Length > 0 Then
									sGUID = "<td><font size='1'>" & psGUID & "</font></td>"
								End If

								Dim sFill As String = ""
								For i = 1 To piRecursion
									sFill &= "<td width='1%'>&nbsp;</td>"
								Next

								poWriter.WriteLine(String.Format("<tr>{0}{1}<td id='Post' width='{2}%' colspan='{2}'>{3}{4}</td></tr>", sGUID, sFill, (100 - piRecursion).ToString, sDescription, sValue))

							Case LogVerbosity.Compact
								' Each continuation line of a multi-line description gets the same
								' indent. A newline only at position 0 leaves the text unindented,
								' because the test needs a position above 0.
								Dim sFill As String = New String(" "c, piRecursion * 4)
								If sDescription.LastIndexOf(Environment.NewLine) > 0 Then
									sDescription = sDescription.Replace(Environment.NewLine, Environment.NewLine & sFill)
								End If

								poWriter.WriteLine(String.Format("{0}{1}{2}", sFill, sDescription, sValue))

							Case LogVerbosity.Flat
								poWriter.WriteLine(String.Format("{0}{1}", sDescription, sValue))
						End Select

					Catch oEx As Exception
						ShowError("Normeto.Logging.Post()", oEx)
						If gbIsIDE Then
							Debugger.Break()
						End If
						' A write failure disposes the writer and turns file output off for the
						' rest of the run; the other outputs continue.
						poWriter.Dispose()
						pbLogToFile = False
					End Try
				End If

				If pbLogToDatabase Then
				End If

				' The exception, if any, goes afterwards as a separate entry through LogError,
				' which applies its own state and LogPosts checks.
				If oError IsNot Nothing Then
					LogError(oError)
				End If

			Catch oEx As Exception
				ShowError("Normeto.Logging.Post()", oEx)
				If gbIsIDE Then
					Debugger.Break()
				End If
				' Errors outside the file handler stop the whole log without writing any closing
				' lines.
				peLogState = LogState.Stopped
			End Try
		End Sub

		<DebuggerStepThrough()>
		Public Sub PostSQL(Optional ByVal sSQL As String = "")
			If peLogState = Debugging.LogState.Stopped Or Not pbLogPosts Then
				Exit Sub
			End If
			If piRecursion < 0 Then
				piRecursion = 0
			End If
			Try

				If pbLogToConsole Then
					Console.WriteLine(sSQL)
				End If

				If pbLogToDatabase Then
				End If

				If pbLogToFile Then
					Try
						Select Case peLogVerbosity
							Case Debugging.LogVerbosity.HTML
								'-- Write html code to log file.
								Dim i As Integer = 0
								Dim sGUID As String = ""
								If psGUID.Length > 0 Then
									sGUID = "<td><font size='1'>" & psGUID & "</font></td>"
								End If

								Dim sFill As String = ""
								For i = 1 To piRecursion
									sFill &= "<td width='1%'>&nbsp;</td>"
								Next

								' Colouring applies only in the HTML branch; Compact indents the
								' text four spaces per level, and Flat writes it as given.
								sSQL = ColorizeSQL(sSQL)
								poWriter.WriteLine(String.Format("<tr>{0}{1}<td id='Post' width='{2}%' colspan='{2}'>{3}</td></tr>", sGUID, sFill, (100 - piRecursion).ToString, sSQL))

							Case Debugging.LogVerbosity.Compact
								poWriter.WriteLine(New String(" "c, piRecursion * 4) & sSQL)

							Case Debugging.LogVerbosity.Flat
								poWriter.WriteLine(sSQL)
						End Select
					Catch oEx As Exception
						ShowError("Normeto.Logging.PostSQL()", oEx)
						If gbIsIDE Then
							Debugger.Break()
						End If
						poWriter.Dispose()
						pbLogToFile = False
					End Try
				End If

			Catch oEx As Exception
				ShowError("Normeto.Logging.PostSQL()", oEx)
				If gbIsIDE Then
					Debugger.Break()
				End If
				peLogState = LogState.Stopped
				poWriter.Dispose()
			End Try
		End Sub

		<DebuggerStepThrough()>
		Public Function ColorizeSQL(sSQL As String) As String
			' Text comes back unchanged unless the output is HTML.
			If peLogVerbosity <> Debugging.LogVerbosity.HTML Then
				Return sSQL
			End If

			' Each Replace is an ordinal, case-sensitive match, so only upper-case keywords with
			' the shown spacing are wrapped in yellow font tags; "select " stays plain.
			Try
				Return sSQL.Replace("EXEC ", "<font color='#FFFF00'>EXEC </font>").
				 Replace("SELECT ", "<font color='#FFFF00'>SELECT </font>").
				 Replace("UPDATE ", "<font color='#FFFF00'>UPDATE </font>").
				 Replace("DELETE FROM ", "<font color='#FFFF00'>DELETE FROM </font>").
				 Replace("INSERT INTO", "<font color='#FFFF00'>INSERT INTO</font>").
				 Replace(" SET ", "<font color='#FFFF00'> SET </font>").
				 Replace("FROM ", "<font color='#FFFF00'>FROM </font>").
				 Replace("VALUES ", "<font color='#FFFF00'>VALUES </font>").
				 Replace("WHERE ", "<font color='#FFFF00'>WHERE </font>").
				 Replace("AND ", "<font color='#FFFF00'>AND </font>").
				 Replace("OR ", "<font color='#FFFF00'>OR </font>").
				 Replace("ORDER BY ", "<font color='#FFFF00'>ORDER BY </font>").
				 Replace("GROUP BY ", "<font color='#FFFF00'>GROUP BY </font>").
				 Replace(" ASC", "<font color='#FFFF00'> ASC</font>").
				 Replace(" DESC", "<font color='#FFFF00'> DESC</font>").
				 Replace("HAVING ", "<font color='#FFFF00'>HAVING </font>").
				 Replace("EXISTS", "<font color='#FFFF00'>EXISTS </font>").
				 Replace("NOT ", "<font color='#FFFF00'>NOT </font> ").
				 Replace(" IN", "<font color='#FFFF00'> IN</font> ")
			Catch oEx As Exception
				' The statement text goes into the error context only when gbIsDeveloper is set.
				ShowError(String.Format("Normeto.Logging.ColorizeSQL({0})", If(gbIsDeveloper, sSQL, "")), oEx)
				If gbIsIDE Then
					Debugger.Break()
				End If
				Return sSQL
			Finally
			End Try
		End Function

#End Region

#Region " Start / Stop / Error Catch "

		<DebuggerStepThrough()>
		Public Sub StartProc(Optional ByVal sProcName As String = "")

			' Unlike Post, only the state is checked, so procedure entries are recorded even when
			' LogPosts is off.
			If peLogState = LogState.Stopped Then
				Exit Sub
			End If

			If piRecursion < 0 Then
				piRecursion = 0
			End If

			Try
				If pbLogToConsole Then
					Try
						Console.WriteLine("Start: " & sProcName)
					Catch oEx As Exception
						ShowError(String.Format("Normeto.Logging.StartProc({0})", sProcName), oEx)
						If gbIsIDE Then
							Debugger.Break()
						End If
						' A console failure disables console output alone.
						pbLogToConsole = False
					End Try
				End If

				If pbLogToDatabase Then
				End If

				If pbLogToFile Then
					Try

						Select Case peLogVerbosity
							Case Debugging.LogVerbosity.HTML
								'-- Write html code to log file.
								Dim i As Integer = 0
								Dim sGUID As String = If(psGUID.Length > 0, "<td><font size='1'>" & psGUID & "</font></td>", String.Empty)
								Dim sFill As String = ""
								For i = 1 To piRecursion
									sFill &= "<td width='1%'>&nbsp;</td>"
								Next
								' At depth 1 this gives one filler cell, a 3% BEGIN cell and a
								' name cell with width 94% spanning 99 columns.
								poWriter.WriteLine(String.Format("<tr>{0}{1}<td id='BeginEnd' width='3%'><b>BEGIN</b></td><td id='BeginEnd' width='{2}%' colspan='{3}'>{4} - {5}</td></tr>",
								   sGUID, sFill, (95 - piRecursion).ToString, (100 - piRecursion).ToString, sProcName, String.Format("{0:hh}:{0:mm}:{0:ss}:{0:fff}", Date.Now)))

							Case Debugging.LogVerbosity.Compact
								poWriter.WriteLine(String.Format("{0}BEGIN: {1} - {2}", "".PadLeft(piRecursion * 4), sProcName, String.Format("{0:hh}:{0:mm}:{0:ss}:{0:fff}", Date.Now)))

							' Flat output records no procedure entry lines.
							Case Debugging.LogVerbosity.Flat
						End Select

					Catch oEx As Exception
						ShowError(String.Format("Normeto.Logging.StartProc({0})", sProcName), oEx)
						If gbIsIDE Then
							Debugger.Break()
						End If
						pbLogToFile = False
						poWriter.Dispose()
					End Try

				End If

				' Depth and the name stack advance after the entry lines are written, for every
				' output, so StopProc always has a name to pop.
				piRecursion += 1
				piProcIndex += 1
				ReDim Preserve psaProcName(piProcIndex)
				psaProcName(piProcIndex) = sProcName

			Catch oEx As Exception
				ShowError(String.Format("Normeto.Logging.StartProc({0})", sProcName), oEx)
				If gbIsIDE Then
					Debugger.Break()
				End If
				peLogState = LogState.Stopped
				poWriter.Dispose()
			End Try
		End Sub

		<DebuggerStepThrough()>
		Public Sub StopProc(
		 Optional ByVal sReturnValue As String = "",
		 Optional ByVal oError As Exception = Nothing,
		 Optional ByVal eErrorState As ErrorState = ErrorState.Notification,
		 Optional ByVal bShowError As Boolean = True
		)
			If peLogState = LogState.Stopped Then
				Exit Sub
			End If

			' Depth drops before writing, so the END row lines up with its BEGIN row: StartProc
			' wrote at depth r and raised it to r + 1, and this brings it back to r.
			piRecursion -= 1
			If piRecursion < 0 Then
				piRecursion = 0
			End If

			Try
				If pbLogToConsole Then
					If oError IsNot Nothing Then
						Console.WriteLine("Error: " & oError.Message)
					End If
					' The name shown is the top of the stack, which is popped only after every
					' output has been written.
					Console.WriteLine("End: " & psaProcName(piProcIndex))
				End If

				If pbLogToDatabase Then
				End If

				If pbLogToFile Then
					Try
						Dim sb As New StringBuilder

						Select Case peLogVerbosity
							Case Debugging.LogVerbosity.HTML
								'-- Write html code to log file.
								Dim i As Integer = 0
								Dim sGUID As String = ""
								If psGUID.Length > 0 Then
									sGUID = "<td><font size='1'>" & psGUID & "</font></td>"
								End If

								Dim sFill As String = ""
								For i = 1 To piRecursion
									sFill &= "<td width='1%'>&nbsp;</td>"
								Next

								If oError IsNot Nothing Then
									sb.AppendFormat("<tr>{0}{1}<td valign='top' id='BeginEnd' width='3%'><font color='red'><b>ERROR</b></font></td><td id='Post' width='{2}%' colspan='{2}'><font color='red'>{3}</font></td></tr>",
									 sGUID, sFill, (100 - piRecursion).ToString, oError.ToString)
								End If
								If sReturnValue.Length > 0 Then
									sb.AppendFormat("<tr>{0}{1}<td id='BeginEnd' width='3%'><font color='green'><b>Returns</b></font></td><td id='Post' width='{2}%' colspan='{2}'><font color='green'>{3}</font></td></tr>",
									 sGUID, sFill, (100 - piRecursion).ToString, sReturnValue)
								End If
								sb.AppendFormat("<tr>{0}{1}<td id='BeginEnd' width='3%'><b>END</b></td><td id='BeginEnd' width='{2}%' colspan='{3}'>",
								 sGUID, sFill, (95 - piRecursion).ToString, (100 - piRecursion).ToString)
								' A name such as "LoadData(id)" is cut at its first "(" to
								' "LoadData", then "() - " and the time follow. A name with no "("
								' or with "(" at position 0 is used whole.
								If psaProcName(piProcIndex).IndexOf("(") > 0 Then
									sb.Append(psaProcName(piProcIndex).Substring(0, psaProcName(piProcIndex).IndexOf("(")))
								Else
									sb.Append(psaProcName(piProcIndex))
								End If
								sb.Append("() - " & String.Format("{0:hh}:{0:mm}:{0:ss}.{0:fff}", Date.Now) & "</td></tr>")

							Case Debugging.LogVerbosity.Compact
								Dim sFill As String = New String(" "c, piRecursion * 4)
								If oError IsNot Nothing Then
									sb.AppendLine(sFill & "Error: " & oError.ToString)
								End If
								If sReturnValue.Length > 0 Then
									sb.AppendLine(sFill & "Returns: " & sReturnValue)
								End If
								If psaProcName(piProcIndex).IndexOf("(") > 0 Then
									sb.Append(sFill & "END:   " & psaProcName(piProcIndex).Substring(0, psaProcName(piProcIndex).IndexOf("(")))
								Else
									sb.Append(sFill & "END:   " & psaProcName(piProcIndex))
								End If
								sb.Append("() - " & String.Format("{0:hh}:{0:mm}:{0:ss}.{0:fff}", Date.Now) & Environment.NewLine)

							' Flat output has no END line, only the error and the return value
							' when present.
							Case Debugging.LogVerbosity.Flat
								If oError IsNot Nothing Then
									sb.AppendLine("Error: " & oError.ToString)
								End If
								If sReturnValue.Length > 0 Then
									sb.AppendLine("Returns: " & sReturnValue)
								End If
						End Select

						If sb.Length > 0 Then
							poWriter.Write(sb.ToString)
						End If

					Catch oEx As Exception
						ShowError("Normeto.Logging.StartProc()", oEx)
						If gbIsIDE Then
							Debugger.Break()
						End If
						pbLogToFile = False
						poWriter.Dispose()
					End Try
				End If


				If oError IsNot Nothing Then
					' The dialog appears only for non-console apps when bShowError is set; the log
					' entry is written either way.
					If bShowError AndAlso Not pbIsConsoleApp Then
						ShowError(psaProcName(piProcIndex), oError)
					End If
				End If

				' Popping after the error dialog keeps the failing procedure's name available for
				' it.
				piProcIndex -= 1
				ReDim Preserve psaProcName(piProcIndex)

			Catch oEx As Exception
				ShowError("Normeto.Logging.StopProc()", oEx)
				If gbIsIDE Then
					Debugger.Break()
				End If
				' An unexpected failure stops the whole log and leaves depth and stack as they
				' were.
				peLogState = LogState.Stopped
				poWriter.Dispose()
			End Try

		End Sub

		<DebuggerStepThrough()>
		Public Sub StartStopProc(
		 ByVal sProcName As String,
		 Optional ByVal sReturnValue As String = "",
		 Optional ByVal oError As Exception = Nothing,
		 Optional ByVal eErrorState As ErrorState = ErrorState.Notification,
		 Optional ByVal bShowError As Boolean = True
		)
			' Writes a BEGIN and END pair at the current depth with no net change to depth or
			' stack, to record a call in one step.
			StartProc(sProcName)
			StopProc(sReturnValue, oError, eErrorState, bShowError)
		End Sub

#End Region

#Region " Log Error "

		<DebuggerStepThrough()>
		Public Sub LogError(ByVal oError As Exception)
			' Gated like Post, so exceptions reach no output while LogPosts is off.
			If peLogState = Debugging.LogState.Stopped OrElse Not pbLogPosts Then
				Exit Sub
			End If
			If piRecursion < 0 Then
				piRecursion = 0
			End If

			Try

				If pbLogToFile Then
					Try
						Select Case peLogVerbosity
							Case Debugging.LogVerbosity.HTML
								'-- Write html code to log file.
								Dim i As Integer = 0
								Dim sGUID As String = ""
								If psGUID.Length > 0 Then
									sGUID = "<td><font size='1'>" & psGUID & "</font></td>"
								End If

								Dim sFill As String = ""
								For i = 1 To piRecursion
									sFill &= "<td width='1%'>&nbsp;</td>"
								Next

								poWriter.WriteLine(String.Format("<tr>{0}{1}<td id='BeginEnd' width='3%'><font color='red'><b>ERROR</b></font></td><td id='Post' width='{2}%' colspan='{2}'><font color='red'>{3}</font></td></tr>",
								 sGUID, sFill, (100 - piRecursion).ToString, oError.ToString))

							Case Debugging.LogVerbosity.Compact
								' Every line of the exception text, stack trace included, is
								' indented to the current depth.
								poWriter.WriteLine(New String(" "c, piRecursion * 4) & oError.ToString.Replace(Environment.NewLine, Environment.NewLine & New String(" "c, piRecursion * 4)))

							Case Debugging.LogVerbosity.Flat
								poWriter.WriteLine(oError.ToString)
						End Select

					Catch oEx As Exception
						ShowError("Normeto.Logging.LogError()", oEx)
						If gbIsIDE Then
							Debugger.Break()
						End If
						pbLogToFile = False
						poWriter.Dispose()
					End Try
				End If

				If pbLogToConsole Then
					' The console gets the full exception text rather than just the message.
					Console.WriteLine("Error: " & oError.ToString)
				End If

				If pbLogToDatabase Then
				End If

			Catch oEx As Exception
				ShowError("Normeto.Debugging.LogFile.LogError()", oEx)
				If gbIsIDE Then
					Debugger.Break()
				End If
			End Try
		End Sub

		<DebuggerStepThrough()>
		Public Sub ShowError(
		 ByVal sProcedureName As String,
		 ByVal oError As Exception
		)
			Try
				' Console apps get one printed line. GUI apps get the dialog when running interactively
				' or while a window is open (Mono reports no process as interactive, and its message
				' loop reads as ended once any dialog has closed).
				If pbIsConsoleApp Then
					Console.WriteLine("An error occurred in module " & _
					 sProcedureName & Environment.NewLine & _
					 "Error Line: " & ParseErrorLine(oError.ToString) & " - " & oError.Message)
				ElseIf Environment.UserInteractive OrElse Application.OpenForms.Count > 0 Then
					' The dialog receives the current output switches and the log path along with
					' the exception details.
					Using oDialog As New frmErrorDialog
						oDialog.Text = oError.Source
						oDialog.Procedure = sProcedureName
						oDialog.ErrorLine = ParseErrorLine(oError.ToString)
						oDialog.Message = oError.Message
						oDialog.StackTrace = oError.StackTrace
						oDialog.LogToConsole = pbLogToConsole
						oDialog.LogToDatabase = pbLogToDatabase
						oDialog.LogToFile = pbLogToFile
						oDialog.LogUNC = psLogUNC
						oDialog.ShowDialog()
					End Using
				End If
			Catch oEx As Exception
				' A failure while reporting is handed to goLog.StartStopProc as the error of a
				' one-step entry.
				goLog.StartStopProc("Normeto.Debugging.LogFile.ShowError()",, oEx)
				If gbIsIDE Then
					Debugger.Break()
				End If
			End Try
		End Sub

		<DebuggerStepThrough()>
		Public Function ParseErrorLine(
		 ByVal oError As Exception
		) As Integer
			' Delegates to the string overload with the exception's full text, whose stack trace
			' carries ":line" markers when debug symbols are present.
			Return ParseErrorLine(oError.ToString)
		End Function

		<DebuggerStepThrough()>
		Public Function ParseErrorLine(
		 ByVal sErrorText As String
		) As Integer
			Try
				If sErrorText.LastIndexOf(":line") > 0 Then
					sErrorText = sErrorText.Substring(sErrorText.LastIndexOf(":line") + 6)
					If Not Integer.TryParse(sErrorText, 0) Then
						sErrorText = "0"
					End If
					Return Convert.ToInt32(sErrorText)
				Else
					Return 0
				End If
			Catch oEx As Exception
				ShowError("Normeto.Logging.ParseErrorLine()", oEx)
				If gbIsIDE Then
					Debugger.Break()
				End If
				Return 0
			Finally
			End Try
		End Function

#End Region

#Region " Utility Methods "

		Public Sub ArchiveLog(
		 Optional ByVal eContext As LogArchiveContext = LogArchiveContext.Size
		)
			Try
				' Nothing happens when the log file does not exist yet.
				If File.Exists(psLogUNC) Then
					Dim bArchive As Boolean = True
					Select Case eContext
						Case LogArchiveContext.Size
							' Example: with the default limit of 2049536 bytes, a 3,000,000-byte
							' file is archived and a 1,000,000-byte one is kept.
							bArchive = piLogLimit > 0 AndAlso New FileInfo(psLogUNC).Length > piLogLimit
						Case LogArchiveContext.NewVersion
							' Version-change archiving depends only on the
							' ApplicationLogArchiveOnVersionChange registry flag, not on file
							' size.
							bArchive = Registry.GetKeyB("ApplicationLogArchiveOnVersionChange", False, String.Empty, BaseKeys.System)
					End Select

					If bArchive Then
						' The copy sits beside the log as "Archive yyyy-MM-dd - " followed by the
						' file name. Overwrite is on, so a second archive on the same day replaces
						' the first, and deleting the original lets the next open start a new file
						' with a new header.
						File.Copy(psLogUNC, psLogPath & String.Format("Archive {0} - {1}", Date.Now.ToString("yyyy-MM-dd"), psLogFile), True)
						File.Delete(psLogUNC)
					End If
				End If

			Catch oEx As Exception
				' Errors are recorded through goLog instead of being rethrown, so a failed archive
				' does not stop StartLog.
				goLog.StartStopProc("Normeto.Debugging.LogFile.ArchiveLog()",, oEx)
				If gbIsIDE Then
					Debugger.Break()
				End If
			End Try
		End Sub

#End Region

#End Region

	End Class

End Namespace
