' Keeps the harness's settings in memory with built-in defaults and moves them to and from the
' application's registry store. Load reads each key with the field's current value as the
' fallback, so a missing key leaves the default in place, then hands off to the base class. Save
' writes every field back, runs the base save and flushes. Values set through the properties reach
' storage only when Save runs. Telemetry separately builds a percent-encoded XML summary of
' application-wide settings, sent at most once per interval of more than 90 days unless forced.
Option Explicit On
Option Infer Off
Option Strict On

Imports Normeto.BaseClasses
Imports Normeto.Debugging

Public Class Options
  Inherits OptionsBase
  Private pbAutoStartWatch As Boolean = False
  Private pbWatchDownloads As Boolean = False
  Private psMPCPath As String = ""
  ''' <summary>
  ''' gbIsDeveloper picks prefilled folder defaults. Otherwise the path starts empty and stays empty
  ''' until the user or a stored key supplies one.
  ''' </summary>
  Private psDownloadPath As String = If(gbIsDeveloper, "D:\Downloads\Youtube\", "")
  Private psWatchPath As String = If(gbIsDeveloper, "C:\Users\Owner\Desktop\", "")
  Private psYTDLPath As String = "yt-dlp.exe"
  Private psYouTubeURL As String = "https://www.youtube.com/feed/subscriptions"
  Private psYouTubeURLOpen As String = "C:\Program Files\Google\Chrome\Application\chrome.exe"
  Private psMPCCommandLine As String = "/fullscreen /close"
  ''' <summary>
  ''' Chr(34) inserts double quotes, so the value reads --format mp4 --postprocessor-args
  ''' "-timestamp now". That keeps -timestamp now together as one argument handed on to the
  ''' postprocessor.
  ''' </summary>
  Private psYTDLCommandLine As String = String.Concat("--format mp4 --postprocessor-args ", Chr(34), "-timestamp now", Chr(34))

  ''' <summary>
  ''' Builds -f "bestvideo[ext=mp4]+bestaudio[ext=m4a]/best[ext=mp4]/best" --no-audio-multistreams.
  ''' In yt-dlp's format syntax "+" merges a video and an audio stream and "/" lists fallbacks tried
  ''' left to right. A merged mp4/m4a pair is therefore preferred, then a single mp4, then the best
  ''' of anything.
  ''' </summary>
  Private psYTDLCommandLineR As String = String.Concat("-f ", Chr(34), "bestvideo[ext=mp4]", "+", "bestaudio[ext=m4a]", "/", "best[ext=mp4]/best", Chr(34), " --no-audio-multistreams")

  Private piDownloadDelay As Integer = 5
  Private piDownloadLimit As Integer = 3
  ''' <summary>
  ''' The HF flags are stored and restored one-for-one under keys matching their property names.
  ''' Three of the twelve (today, last 7 days, last 3 months) start on.
  ''' </summary>
  Private pbHFToday As Boolean = True
  Private pbHFYesterday As Boolean = False
  Private pbHFLast7Days As Boolean = True
  Private pbHFLast14Days As Boolean = False
  Private pbHFThisWeek As Boolean = False
  Private pbHFThisMonth As Boolean = False
  Private pbHFLastWeek As Boolean = False
  Private pbHFLastMonth As Boolean = False
  Private pbHFLast3Months As Boolean = True
  Private pbHFLast6Months As Boolean = False
  Private pbHFThisYear As Boolean = False
  Private pbHFLastYear As Boolean = False
  ''' <summary>
  ''' Held and stored as a plain integer through GetKeyI and SetKeyI.
  ''' </summary>
  Private peHFMRU As Integer = 12
  Private pbFilterMissing As Boolean = False
  Private pbDebugYTDLOutput As Boolean = False

  <DebuggerStepThrough()>
  Public Sub New()
  End Sub

#Region "  Properties  "
  Public Property AutoStartWatch() As Boolean
    <DebuggerStepThrough()> Get
      Return pbAutoStartWatch
    End Get
    <DebuggerStepThrough()> Set(bAutoStartWatch As Boolean)
      pbAutoStartWatch = bAutoStartWatch
    End Set
  End Property

  Public Property DebugYTDLOutput() As Boolean
    <DebuggerStepThrough()> Get
      Return pbDebugYTDLOutput
    End Get
    <DebuggerStepThrough()> Set(bState As Boolean)
      pbDebugYTDLOutput = bState
    End Set
  End Property

  Public Property DownloadDelay() As Integer
    Get
      Return piDownloadDelay
    End Get
    Set(value As Integer)
      piDownloadDelay = value
    End Set
  End Property

  Public Property DownloadLimit() As Integer
    Get
      Return piDownloadLimit
    End Get
    Set(value As Integer)
      piDownloadLimit = value
    End Set
  End Property

  Public Property DownloadPath() As String
    <DebuggerStepThrough()> Get
      Return psDownloadPath
    End Get
    <DebuggerStepThrough()> Set(bDownloadPath As String)
      psDownloadPath = bDownloadPath
    End Set
  End Property

  Public Property HFToday As Boolean
    <DebuggerStepThrough()> Get
      Return pbHFToday
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbHFToday = value
    End Set
  End Property
  Public Property HFYesterday As Boolean
    <DebuggerStepThrough()> Get
      Return pbHFYesterday
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbHFYesterday = value
    End Set
  End Property
  Public Property HFLast7Days As Boolean
    <DebuggerStepThrough()> Get
      Return pbHFLast7Days
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbHFLast7Days = value
    End Set
  End Property
  Public Property HFLast14Days As Boolean
    <DebuggerStepThrough()> Get
      Return pbHFLast14Days
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbHFLast14Days = value
    End Set
  End Property
  Public Property HFThisWeek As Boolean
    <DebuggerStepThrough()> Get
      Return pbHFThisWeek
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbHFThisWeek = value
    End Set
  End Property

  Public Property HFThisMonth As Boolean
    <DebuggerStepThrough()> Get
      Return pbHFThisMonth
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbHFThisMonth = value
    End Set
  End Property
  Public Property HFLastWeek As Boolean
    <DebuggerStepThrough()> Get
      Return pbHFLastWeek
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbHFLastWeek = value
    End Set
  End Property
  Public Property HFLastMonth As Boolean
    <DebuggerStepThrough()> Get
      Return pbHFLastMonth
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbHFLastMonth = value
    End Set
  End Property
  Public Property HFLast3Months As Boolean
    <DebuggerStepThrough()> Get
      Return pbHFLast3Months
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbHFLast3Months = value
    End Set
  End Property
  Public Property HFLast6Months As Boolean
    <DebuggerStepThrough()> Get
      Return pbHFLast6Months
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbHFLast6Months = value
    End Set
  End Property
  Public Property HFThisYear As Boolean
    <DebuggerStepThrough()> Get
      Return pbHFThisYear
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbHFThisYear = value
    End Set
  End Property
  Public Property HFLastYear As Boolean
    <DebuggerStepThrough()> Get
      Return pbHFLastYear
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbHFLastYear = value
    End Set
  End Property
  Public Property HFMRU As Integer
    <DebuggerStepThrough()> Get
      Return peHFMRU
    End Get
    <DebuggerStepThrough()> Set(value As Integer)
      peHFMRU = value
    End Set
  End Property

  Public Property FilterMissing As Boolean
    <DebuggerStepThrough()> Get
      Return pbFilterMissing
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbFilterMissing = value
    End Set
  End Property

  Public Property MPCCommandLine() As String
    <DebuggerStepThrough()> Get
      Return psMPCCommandLine
    End Get
    <DebuggerStepThrough()> Set(bMPCCommandLine As String)
      psMPCCommandLine = bMPCCommandLine
    End Set
  End Property

  Public Property MPCPath() As String
    <DebuggerStepThrough()> Get
      Return psMPCPath
    End Get
    <DebuggerStepThrough()> Set(bMPCPath As String)
      psMPCPath = bMPCPath
      ' Unlike every other setter in this class, this one also raises the inherited pbDirty flag.
      pbDirty = True
    End Set
  End Property

  Public Property WatchDownloads() As Boolean
    <DebuggerStepThrough()> Get
      Return pbWatchDownloads
    End Get
    <DebuggerStepThrough()> Set(bWatchDownloads As Boolean)
      pbWatchDownloads = bWatchDownloads
    End Set
  End Property

  Public Property WatchPath() As String
    <DebuggerStepThrough()> Get
      Return psWatchPath
    End Get
    <DebuggerStepThrough()> Set(bWatchPath As String)
      psWatchPath = bWatchPath
    End Set
  End Property
  Public Property YTDLCommandLine() As String
    <DebuggerStepThrough()> Get
      Return psYTDLCommandLine
    End Get
    <DebuggerStepThrough()> Set(bYTDLCommandLine As String)
      psYTDLCommandLine = bYTDLCommandLine
    End Set
  End Property

  Public Property YTDLCommandLineR() As String
    <DebuggerStepThrough()> Get
      Return psYTDLCommandLineR
    End Get
    <DebuggerStepThrough()> Set(bYTDLCommandLineR As String)
      psYTDLCommandLineR = bYTDLCommandLineR
    End Set
  End Property

  Public Property YTDLPath() As String
    <DebuggerStepThrough()> Get
      Return psYTDLPath
    End Get
    <DebuggerStepThrough()> Set(bYTDLPath As String)
      psYTDLPath = bYTDLPath
    End Set
  End Property

  Public Property YoutubeURL() As String
    <DebuggerStepThrough()> Get
      Return psYouTubeURL
    End Get
    <DebuggerStepThrough()> Set(bYoutubeURL As String)
      psYouTubeURL = bYoutubeURL
    End Set
  End Property
  Public Property YoutubeURLOpen() As String
    <DebuggerStepThrough()> Get
      Return psYouTubeURLOpen
    End Get
    <DebuggerStepThrough()> Set(bYoutubeURLOpen As String)
      psYouTubeURLOpen = bYoutubeURLOpen
    End Set
  End Property

#End Region

#Region "  Methods  "

  ''' <summary>
  ''' Returns True when every key was read, and False when any read threw.
  ''' </summary>
  <DebuggerStepThrough()>
  Public Overrides Function Load() As Boolean
    Try
      goLog.StartProc("Options.Load()")
      pbAutoStartWatch = Registry.GetKeyB("AutoStartWatch", pbAutoStartWatch)
      pbWatchDownloads = Registry.GetKeyB("WatchDownloads", pbWatchDownloads)
      psDownloadPath = Registry.GetKey("DownloadPath", psDownloadPath)
      psMPCPath = Registry.GetKey("MPCPath", psMPCPath)
      psWatchPath = Registry.GetKey("WatchPath", psWatchPath)
      psYTDLPath = Registry.GetKey("YTDLPath", psYTDLPath)
      ' Paths are normalised after reading so callers can append a file name directly, e.g.
      ' "D:\Video" becomes "D:\Video\" (on Linux "/video" becomes "/video/"). An empty path
      ' stays empty and is not turned into a bare separator.
      If psDownloadPath.Length > 0 AndAlso Not psDownloadPath.EndsWith(IO.Path.DirectorySeparatorChar) Then psDownloadPath &= IO.Path.DirectorySeparatorChar
      If psWatchPath.Length > 0 AndAlso Not psWatchPath.EndsWith(IO.Path.DirectorySeparatorChar) Then psWatchPath &= IO.Path.DirectorySeparatorChar
      psMPCCommandLine = Registry.GetKey("MPCCommandLine", psMPCCommandLine)
      psYTDLCommandLine = Registry.GetKey("YTDLCommandLine", psYTDLCommandLine)
      psYTDLCommandLineR = Registry.GetKey("YTDLCommandLineR", psYTDLCommandLineR)
      psYouTubeURL = Registry.GetKey("YouTubeURL", psYouTubeURL)
      psYouTubeURLOpen = Registry.GetKey("YouTubeURLOpen", psYouTubeURLOpen)
      piDownloadDelay = Registry.GetKeyI("DownloadDelay", piDownloadDelay)
      piDownloadLimit = Registry.GetKeyI("DownloadLimit", piDownloadLimit)

      pbHFToday = Registry.GetKeyB("HFToday", pbHFToday)
      pbHFYesterday = Registry.GetKeyB("HFYesterday", pbHFYesterday)
      pbHFLast7Days = Registry.GetKeyB("HFLast7Days", pbHFLast7Days)
      pbHFLast14Days = Registry.GetKeyB("HFLast14Days", pbHFLast14Days)
      pbHFThisWeek = Registry.GetKeyB("HFThisWeek", pbHFThisWeek)
      pbHFThisMonth = Registry.GetKeyB("HFThisMonth", pbHFThisMonth)
      pbHFLastWeek = Registry.GetKeyB("HFLastWeek", pbHFLastWeek)
      pbHFLastMonth = Registry.GetKeyB("HFLastMonth", pbHFLastMonth)
      pbHFLast3Months = Registry.GetKeyB("HFLast3Months", pbHFLast3Months)
      pbHFLast6Months = Registry.GetKeyB("HFLast6Months", pbHFLast6Months)
      pbHFThisYear = Registry.GetKeyB("HFThisYear", pbHFThisYear)
      pbHFLastYear = Registry.GetKeyB("HFLastYear", pbHFLastYear)
      peHFMRU = Registry.GetKeyI("HFMRU", peHFMRU)

      pbFilterMissing = Registry.GetKeyB("FilterMissing", pbFilterMissing)
      pbDebugYTDLOutput = Registry.GetKeyB("DebugYTDLOutput", pbDebugYTDLOutput)

      ' The base class loads its own settings only after all of this class's keys have been read
      ' and normalised.
      Call MyBase.Load()
      goLog.StopProc()
      Return True

    Catch ex As Exception
      ' On failure, fields read before the exception keep their new values and the rest keep what
      ' they had. The base Load still runs so inherited settings are available, while False tells
      ' the caller the load was partial. Stop breaks into the debugger only when gbIsIDE is set.
      goLog.StopProc(, ex, , True)
      If gbIsIDE Then Stop
      Call MyBase.Load()
      Return False
    End Try
  End Function
  <DebuggerStepThrough()>
  Public Overrides Function Save() As Boolean
    Try
      goLog.StartProc("Options.Save()")
      ' Only DownloadPath is re-normalised before writing, so a value such as E:\Clips set through
      ' the property is stored as E:\Clips\. WatchPath is written exactly as set and gains its
      ' separator on the next Load.
      If psDownloadPath.Length > 0 AndAlso Not psDownloadPath.EndsWith(IO.Path.DirectorySeparatorChar) Then psDownloadPath &= IO.Path.DirectorySeparatorChar
      Call Registry.SetKeyB("AutoStartWatch", pbAutoStartWatch)
      Call Registry.SetKeyB("WatchDownloads", pbWatchDownloads)
      Call Registry.SetKey("DownloadPath", psDownloadPath)
      Call Registry.SetKey("MPCPath", psMPCPath)
      Call Registry.SetKey("WatchPath", psWatchPath)
      Call Registry.SetKey("YTDLPath", psYTDLPath)
      Call Registry.SetKey("MPCCommandLine", psMPCCommandLine)
      Call Registry.SetKey("YTDLCommandLine", psYTDLCommandLine)
      Call Registry.SetKey("YTDLCommandLineR", psYTDLCommandLineR)
      Call Registry.SetKey("YouTubeURL", psYouTubeURL)
      Call Registry.SetKey("YouTubeURLOpen", psYouTubeURLOpen)
      Call Registry.SetKeyI("DownloadDelay", piDownloadDelay)
      Call Registry.SetKeyI("DownloadLimit", piDownloadLimit)

      Call Registry.SetKeyB("HFToday", pbHFToday)
      Call Registry.SetKeyB("HFYesterday", pbHFYesterday)
      Call Registry.SetKeyB("HFLast7Days", pbHFLast7Days)
      Call Registry.SetKeyB("HFLast14Days", pbHFLast14Days)
      Call Registry.SetKeyB("HFThisWeek", pbHFThisWeek)
      Call Registry.SetKeyB("HFThisMonth", pbHFThisMonth)
      Call Registry.SetKeyB("HFLastWeek", pbHFLastWeek)
      Call Registry.SetKeyB("HFLastMonth", pbHFLastMonth)
      Call Registry.SetKeyB("HFLast3Months", pbHFLast3Months)
      Call Registry.SetKeyB("HFLast6Months", pbHFLast6Months)
      Call Registry.SetKeyB("HFThisYear", pbHFThisYear)
      Call Registry.SetKeyB("HFLastYear", pbHFLastYear)
      Call Registry.SetKeyI("HFMRU", peHFMRU)

      Call Registry.SetKeyB("FilterMissing", pbFilterMissing)
      Call Registry.SetKeyB("DebugYTDLOutput", pbDebugYTDLOutput)

      ' Base settings are written before Flush, so one flush covers both this class's keys and the
      ' inherited ones.
      Call MyBase.Save()
      Registry.Flush()
      goLog.StopProc()
      Return True

    Catch ex As Exception
      ' Keys written before the exception stay written. The base save and Flush are skipped, and
      ' False is returned.
      goLog.StopProc(, ex, , True)
      If gbIsIDE Then Stop
      Return False
    End Try
  End Function
  ''' <summary>
  ''' Returns an empty string whenever nothing is to be sent. bForce skips both the opt-in check and
  ''' the interval check but not the record of the send time.
  ''' </summary>
  Public Function Telemetry(Optional ByVal bForce As Boolean = False) As String
    If Not bForce Then
      ' The opt-in lives in the application-wide keys and is off by default.
      If Not Registry.GetKeyB("Telemetry", False, , BaseKeys.eAppKeys) Then Return ""
      ' TimeSpan.Days counts whole days, so a report sent 90 days and 23 hours ago gives 90 and is
      ' skipped, while one at 91 days proceeds. With no stored LastTelemetry, the fallback is a
      ' fixed date long past, so the first call always passes.
      If Now.Subtract(Registry.GetKeyDT("LastTelemetry", New Date(1973, 6, 16).ToString, , BaseKeys.eUserKeys)).Days <= 90 Then Return ""
    End If
    Try
      goLog.StartProc("Options.Telemetry()")
      goLog.Post("Please go to Options > Application > About > Privacy for details and settings.")
      ' The XML is built by hand with tab indentation, and values are inserted with String.Format
      ' as their ToString text, so booleans appear as True or False.
      With New System.Text.StringBuilder
        .AppendLine("<Normeto>")
        ' UserKey is the machine name's hash code with any leading minus sign trimmed, so hashes
        ' of -1234 and 1234 both give "1234". The machine name itself is not included.
        .AppendLine(String.Format("{0}<Application Name='{1}' UserKey='{2}'>", vbTab, My.Application.Info.ProductName, Environment.MachineName.GetHashCode.ToString.TrimStart("-"c)))
        .AppendLine(String.Format("{0}{0}<Forms>", vbTab))
        ' The first three form flags are read from the "Main" section of the per-registration
        ' keys. PinToLocation uses the default section.
        .AppendLine(String.Format("{0}{0}{0}<LockWindowOpen>{1}</LockWindowOpen>", vbTab, Registry.GetKeyB("LockWindowOpen", False, "Main", BaseKeys.eRegKeys)))
        .AppendLine(String.Format("{0}{0}{0}<MinimizeOnClose>{1}</MinimizeOnClose>", vbTab, Registry.GetKeyB("MinimizeOnClose", False, "Main", BaseKeys.eRegKeys)))
        .AppendLine(String.Format("{0}{0}{0}<MinimizeToTray>{1}</MinimizeToTray>", vbTab, Registry.GetKeyB("MinimizeToTray", False, "Main", BaseKeys.eRegKeys)))
        .AppendLine(String.Format("{0}{0}{0}<PinToLocation>{1}</PinToLocation>", vbTab, Registry.GetKeyB("PinToLocation", False, , BaseKeys.eRegKeys)))
        .AppendLine(String.Format("{0}{0}</Forms>", vbTab))
        .AppendLine(String.Format("{0}{0}<System>", vbTab))
        .AppendLine(String.Format("{0}{0}{0}<ApplicationLog>{1}</ApplicationLog>", vbTab, Registry.GetKeyB("ApplicationLog", True, , BaseKeys.eAppKeys)))
        .AppendLine(String.Format("{0}{0}{0}<ApplicationLogMerge>{1}</ApplicationLogMerge>", vbTab, Registry.GetKeyB("ApplicationLogMerge", False, , BaseKeys.eAppKeys)))
        .AppendLine(String.Format("{0}{0}{0}<ApplicationLogStyle>{1}</ApplicationLogStyle>", vbTab, Registry.GetKey("ApplicationLogStyle", "Compact", , BaseKeys.eAppKeys)))
        .AppendLine(String.Format("{0}{0}{0}<IdleShutdown>{1}</IdleShutdown>", vbTab, Registry.GetKeyB("IdleShutdown", False, , BaseKeys.eAppKeys)))
        ' This element is filled from the IdleTime key, with a default of 10.
        .AppendLine(String.Format("{0}{0}{0}<IdleShutdownTime>{1}</IdleShutdownTime>", vbTab, Registry.GetKeyI("IdleTime", 10, , BaseKeys.eAppKeys)))
        .AppendLine(String.Format("{0}{0}{0}<UpdateSchedule>{1}</UpdateSchedule>", vbTab, Registry.GetKeyI("UpdateSchedule", 3, , BaseKeys.eAppKeys)))
        .AppendLine(String.Format("{0}{0}{0}<UpdateAutomatically>{1}</UpdateAutomatically>", vbTab, Registry.GetKeyB("UpdateAutomatically", False, , BaseKeys.eAppKeys)))
        .AppendLine(String.Format("{0}{0}{0}<Version>{1}</Version>", vbTab, Version))
        .AppendLine(String.Format("{0}{0}</System>", vbTab))
        .AppendLine(String.Format("{0}</Application>", vbTab))
        .AppendLine(String.Format("</Normeto>"))
        ' The send time is recorded only after the XML is complete. An exception while building
        ' leaves LastTelemetry unchanged, so the next call tries again.
        Call Registry.SetKeyDT("LastTelemetry", Now, "", True, BaseKeys.eUserKeys)
        ' The log receives the readable XML.
        goLog.StopProc(.ToString)
        ' The caller gets it percent-encoded, for example "<" as %3C, a tab as %09 and a space as
        ' %20, so it can be placed directly in a URL query value.
        Return Uri.EscapeDataString(.ToString)
      End With

    Catch ex As Exception
      ' Any failure yields an empty string, which callers cannot tell apart from "not due".
      goLog.StopProc(, ex, , True)
      If gbIsIDE Then Stop
      Return ""
    End Try
  End Function
#End Region

End Class
