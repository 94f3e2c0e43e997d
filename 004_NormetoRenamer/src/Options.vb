' Stores the renamer's user settings in the registry through the OptionsBase helpers and builds an
' opt-in telemetry report. Load reads the notepad flag, its command and two pipe-delimited lists
' into private fields. The public properties expose those same fields, so callers edit the live
' lists. Save writes them back, then lets the base class save, then flushes the registry.
' Telemetry gathers form and system settings into an XML-like text, stamps the send time and
' returns the text URI-escaped. Each public routine logs a StartProc/StopProc pair and returns
' False or an empty string on failure.
Imports Normeto.BaseClasses
Imports Normeto.Debugging

Public Class Options
    Inherits OptionsBase

    <DebuggerStepThrough()>
    Public Sub New()

    End Sub

    <DebuggerStepThrough()>
    Public Overrides Function Load() As Boolean
        Try
            goLog.StartProc("Options.Load()")
            ' The current field values serve as defaults, so a missing key leaves the
            ' constructor's initial values in place.
            pbNotepad = Registry.GetKeyB("Notepad", pbNotepad, "", BaseKeys.Config)
            psNotepadCmd = Registry.GetKey(NameOf(NotepadCmd), psNotepadCmd, "", BaseKeys.Config)
            Dim lsText As String = Registry.GetKey("StripList", "", "", BaseKeys.Config)
            ' An empty stored value keeps the existing list instead of clearing it, and a stored
            ' "a|b" becomes two entries, "a" and "b".
            If lsText.Length > 0 Then
                poStripList.Clear()
                poStripList.AddRange(lsText.Split("|"c))
            End If
            lsText = Registry.GetKey("ExcludedExtensions", "", "", BaseKeys.Config)
            If lsText.Length > 0 Then
                poExcluded.Clear()
                poExcluded.AddRange(lsText.Split("|"c))
            End If
            goLog.StopProc("", Nothing, ErrorState.None, True)
            Return True
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            ' With a debugger attached, execution halts here for inspection; otherwise the failure
            ' is only logged and reported as False.
            If gbIsIDE Then Stop
            Return False
        End Try
    End Function

    Public Overrides Function Save() As Boolean
        Try
            goLog.StartProc("Options.Save()")
            Registry.SetKeyB("Notepad", pbNotepad, "", BaseKeys.Config)
            Registry.SetKey(NameOf(NotepadCmd), psNotepadCmd, "", BaseKeys.Config)
            ' Entries are joined with '|' to match the split in Load, so an entry that itself
            ' contains '|' comes back as separate entries.
            Registry.SetKey("StripList", String.Join("|", StripList.ToArray), "", BaseKeys.Config)
            Registry.SetKey(NameOf(ExcludedExtensions), String.Join("|", poExcluded.ToArray), "", BaseKeys.Config)
            ' Base settings are written after this class's keys, and Flush follows so that every
            ' value written here is committed together.
            MyBase.Save()
            Registry.Flush()
            goLog.StopProc("", Nothing, ErrorState.None, True)
            Return True
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop
            Return False
        End Try
    End Function

    ''' <summary>
    ''' These backing fields are shared by Load, Save and the properties, and the list properties
    ''' hand out these instances directly.
    ''' </summary>
    Private poStripList As New List(Of String)
    Private poExcluded As New List(Of String)
    Private pbNotepad As Boolean = False
    Private psNotepadCmd As String = ""

    Public Property NotePad() As Boolean
        Get
            Return pbNotepad
        End Get
        Set(ByVal pbValue As Boolean)
            pbNotepad = pbValue
        End Set
    End Property

    Public Property NotepadCmd() As String
        Get
            Return psNotepadCmd
        End Get
        Set(ByVal psValue As String)
            psNotepadCmd = psValue
        End Set
    End Property

    ''' <summary>
    ''' Returns the live list, so additions made by callers are what Save stores; the setter swaps
    ''' the instance that Load later clears and refills.
    ''' </summary>
    Public Property ExcludedExtensions() As List(Of String)
        <DebuggerStepThrough()>
        Get
            Return poExcluded
        End Get
        <DebuggerStepThrough()>
        Set(ByVal poValue As List(Of String))
            poExcluded = poValue
        End Set
    End Property

    Public Property StripList() As List(Of String)
        Get
            Return poStripList
        End Get
        Set(ByVal poValue As List(Of String))
            poStripList = poValue
        End Set
    End Property

    ''' <summary>
    ''' Returns an empty string when telemetry is off or was sent recently, unless bForce skips both
    ''' checks.
    ''' </summary>
    Public Function Telemetry(Optional bForce As Boolean = False) As String

        If Not bForce Then
            If Not Registry.GetKeyB("Telemetry", False, "", BaseKeys.Info) Then Return ""
            ' A missing LastTelemetry key falls back to a long-past date, so with telemetry on a
            ' first call proceeds. With a stored time 90 days old, Days is 90 and nothing is sent;
            ' at 91 days the report is built.
            If Date.Now.Subtract(Registry.GetKeyDT("LastTelemetry", New Date(1973, 6, 16).ToString(), "", BaseKeys.Config)).Days <= 90 Then Return ""
        End If

        Try
            Dim lsOut As String

            goLog.StartProc("Options.Telemetry()")
            goLog.Post("Please go to Options > Application > About > Privacy for details and settings.", "", Nothing)

            lsOut = "<Normeto>" & Environment.NewLine
            ' The machine name's hash, with its minus sign stripped, gives a digits-only key
            ' instead of the name itself.
            lsOut &= String.Format("{0}<Application Name='{1}' UserKey='{2}'>", vbTab, My.Application.Info.ProductName, Environment.MachineName.GetHashCode.ToString.TrimStart("-"c)) & Environment.NewLine

            lsOut &= vbTab & vbTab & "<Forms>" & Environment.NewLine
            lsOut &= String.Format("{0}<LockWindowOpen>{1}</LockWindowOpen>", vbTab & vbTab & vbTab, Registry.GetKeyB("LockWindowOpen", False, "Main", BaseKeys.Forms)) & Environment.NewLine
            lsOut &= String.Format("{0}<MinimizeOnClose>{1}</MinimizeOnClose>", vbTab & vbTab & vbTab, Registry.GetKeyB("MinimizeOnClose", False, "Main", BaseKeys.Forms)) & Environment.NewLine
            lsOut &= String.Format("{0}<MinimizeToTray>{1}</MinimizeToTray>", vbTab & vbTab & vbTab, Registry.GetKeyB("MinimizeToTray", False, "Main", BaseKeys.Forms)) & Environment.NewLine

            lsOut &= String.Format("{0}<PinToLocation>{1}</PinToLocation>", vbTab & vbTab & vbTab, Registry.GetKeyB("PinToLocation", False, "", BaseKeys.Forms)) & Environment.NewLine
            lsOut &= vbTab & vbTab & "</Forms>" & Environment.NewLine

            lsOut &= vbTab & vbTab & "<System>" & Environment.NewLine
            lsOut &= String.Format("{0}<ApplicationLog>{1}</ApplicationLog>", vbTab & vbTab & vbTab, Registry.GetKeyB("ApplicationLog", True, "", BaseKeys.Info)) & Environment.NewLine
            lsOut &= String.Format("{0}<ApplicationLogMerge>{1}</ApplicationLogMerge>", vbTab & vbTab & vbTab, Registry.GetKeyB("ApplicationLogMerge", False, "", BaseKeys.Info)) & Environment.NewLine
            lsOut &= String.Format("{0}<ApplicationLogStyle>{1}</ApplicationLogStyle>", vbTab & vbTab & vbTab, Registry.GetKey("ApplicationLogStyle", "Compact", "", BaseKeys.Info)) & Environment.NewLine
            lsOut &= String.Format("{0}<IdleShutdown>{1}</IdleShutdown>", vbTab & vbTab & vbTab, Registry.GetKeyB("IdleShutdown", False, "", BaseKeys.Info)) & Environment.NewLine
            lsOut &= String.Format("{0}<IdleShutdownTime>{1}</IdleShutdownTime>", vbTab & vbTab & vbTab, Registry.GetKeyI("IdleTime", 10, "", BaseKeys.Info)) & Environment.NewLine
            lsOut &= String.Format("{0}<UpdateSchedule>{1}</UpdateSchedule>", vbTab & vbTab & vbTab, Registry.GetKeyI("UpdateSchedule", 3, "", BaseKeys.Info)) & Environment.NewLine
            lsOut &= String.Format("{0}<UpdateAutomatically>{1}</UpdateAutomatically>", vbTab & vbTab & vbTab, Registry.GetKeyB("UpdateAutomatically", False, "", BaseKeys.Info)) & Environment.NewLine
            lsOut &= String.Format("{0}<Version>{1}</Version>", vbTab & vbTab & vbTab, Version) & Environment.NewLine
            lsOut &= vbTab & vbTab & "</System>" & Environment.NewLine
            lsOut &= vbTab & "</Application>" & Environment.NewLine

            lsOut &= "</Normeto>" & Environment.NewLine
            ' The send time is stamped here, before the caller does anything with the text, so
            ' later calls within 90 days return empty whether or not the report was delivered.
            Registry.SetKeyDT("LastTelemetry", Date.Now, "", True, BaseKeys.Config)
            goLog.StopProc(lsOut, Nothing, ErrorState.None, True)
            ' The log keeps the readable text, while the caller gets it escaped for use as URI
            ' data.
            Return Uri.EscapeDataString(lsOut)

        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop
            ' A failure before the stamp leaves LastTelemetry unchanged, so the next call tries
            ' again.
            Return ""
        End Try

    End Function

End Class
