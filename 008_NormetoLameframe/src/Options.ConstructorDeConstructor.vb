' Holds this application's settings: an FFmpeg argument template and a notification flag with
' success and failure texts. It keeps them in the Registry helper alongside the settings owned by
' the base class, and it builds a usage report. Load and Save handle the four local values first
' and then call the base implementation. Save flushes the Registry only after the base has written
' its own keys. Telemetry reads a wider set of stored keys into an XML-like text, records when it
' ran, and returns the text URL-escaped.
Imports Normeto.Core
Imports Normeto.Debugging
Imports Newtonsoft.Json

Public Class Options
    Inherits Normeto.BaseClasses.OptionsBase

#Region " Properties "

    Private pbNotify As Boolean = False
    Private psNotifySuccess As String = ""
    Private psNotifyFail As String = ""
    ''' <summary>
    ''' Load also passes this value as the fallback, so the initializer stays in effect until a
    ''' stored FFMpegCmd value exists.
    ''' </summary>
    Private psFFMpegCmd As String = "-hide_banner -i %SOURCE%"

#Region " Code "

    Public Property FFMpegCmd() As String
        <DebuggerStepThrough()> Get
            Return psFFMpegCmd
        End Get
        <DebuggerStepThrough()> Set(value As String)
            psFFMpegCmd = value
        End Set
    End Property

    Public Property Notify() As Boolean
        <DebuggerStepThrough()> Get
            Return pbNotify
        End Get
        <DebuggerStepThrough()> Set(value As Boolean)
            pbNotify = value
        End Set
    End Property

    Public Property NotifyFail() As String
        <DebuggerStepThrough()> Get
            Return psNotifyFail
        End Get
        <DebuggerStepThrough()> Set(value As String)
            psNotifyFail = value
        End Set
    End Property

    Public Property NotifySuccess() As String
        <DebuggerStepThrough()> Get
            Return psNotifySuccess
        End Get
        <DebuggerStepThrough()> Set(value As String)
            psNotifySuccess = value
        End Set
    End Property

#End Region

#End Region

#Region " Constructor "

    <DebuggerStepThrough()> Public Sub New()
        MyBase.New()

    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Reads each setting with its fallback, assigning the fields directly rather than through the
    ''' properties. A missing Notify key gives False and missing texts give empty strings. On any
    ''' exception it logs the error, breaks into the debugger when gbIsIDE is set, and returns
    ''' False, so some fields may already hold loaded values.
    ''' </summary>
    <DebuggerStepThrough()> Public Overrides Function Load() As Boolean
        Try
            goLog.StartProc("Options.Load()")

            psFFMpegCmd = Registry.GetKey("FFMpegCmd", psFFMpegCmd, "", BaseKeys.Application)
            pbNotify = Registry.GetKeyB("Notify", False, "", BaseKeys.Application)
            psNotifySuccess = Registry.GetKey("NotifySuccess", "", "", BaseKeys.Application)
            psNotifyFail = Registry.GetKey("NotifyFail", "", "", BaseKeys.Application)
            ' Base settings load after the local ones; an exception in the base also makes this
            ' function return False.
            MyBase.Load()

            goLog.StopProc("", Nothing, ErrorState.None, True)
            Load = True

        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Debugger.Break()
            Load = False
        End Try
    End Function

    ''' <summary>
    ''' Writes the same four keys that Load reads, under the same key names and scope, so a save
    ''' followed by a load round-trips them.
    ''' </summary>
    <DebuggerStepThrough()> Public Overrides Function Save() As Boolean
        Try
            goLog.StartProc("Options.Save()")

            Registry.SetKey("FFMpegCmd", psFFMpegCmd, "", BaseKeys.Application)
            Registry.SetKeyB("Notify", pbNotify, "", BaseKeys.Application)
            Registry.SetKey("NotifySuccess", psNotifySuccess, "", BaseKeys.Application)
            Registry.SetKey("NotifyFail", psNotifyFail, "", BaseKeys.Application)
            MyBase.Save()
            ' Flush runs after MyBase.Save so the base class's writes are included; if any earlier
            ' write throws, no flush happens and False is returned.
            Registry.Flush()

            goLog.StopProc("", Nothing, ErrorState.None, True)
            Save = True

        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Debugger.Break()
            Save = False
        End Try
    End Function

    ''' <summary>
    ''' Without bForce, the report is produced only when the Telemetry key is True and more than 90
    ''' whole days have passed since LastTelemetry. Otherwise it returns an empty string, as it also
    ''' does on any exception.
    ''' </summary>
    Public Overloads Function Telemetry(Optional bForce As Boolean = False) As String

        If Not bForce Then
            If Not Registry.GetKeyB("Telemetry", False, "", BaseKeys.Tree) Then Return ""
            Dim dtmNow As DateTime = DateTime.Now
            Dim dtmLastTelemetry = Registry.GetKeyDT("LastTelemetry", New DateTime(1973, 6, 16).ToString, "", BaseKeys.Application)
            ' Days counts only whole days, so 90 days and 23 hours gives 90, which still returns
            ' empty; 91 days proceeds.
            Dim lngInterval As Long = dtmNow.Subtract(dtmLastTelemetry).Days
            If lngInterval <= 90 Then Return ""
        End If

        Try
            goLog.StartProc("Options.Telemetry()")

            goLog.Post("Please go to Options > Application > About > Privacy for details and settings.", "", Nothing)

            Dim output As String

            output = "<Normeto>" & Environment.NewLine

            ' TrimStart removes the minus sign, so a hash of -123456 is sent as 123456 and UserKey
            ' is always digits only.
            output = output & String.Format(vbTab & "<Application Name='{0}' UserKey='{1}'>", My.Application.Info.ProductName, Environment.MachineName.GetHashCode().ToString.TrimStart("-"c)) & Environment.NewLine

            output = output & vbTab & vbTab & "<Forms>" & Environment.NewLine
            output = output & String.Format(vbTab & vbTab & vbTab & "<LockWindowOpen>{0}</LockWindowOpen>", Registry.GetKeyB("LockWindowOpen", False, "Main", BaseKeys.Local)) & Environment.NewLine
            output = output & String.Format(vbTab & vbTab & vbTab & "<MinimizeOnClose>{0}</MinimizeOnClose>", Registry.GetKeyB("MinimizeOnClose", False, "Main", BaseKeys.Local)) & Environment.NewLine
            output = output & String.Format(vbTab & vbTab & vbTab & "<MinimizeToTray>{0}</MinimizeToTray>", Registry.GetKeyB("MinimizeToTray", False, "Main", BaseKeys.Local)) & Environment.NewLine
            output = output & String.Format(vbTab & vbTab & vbTab & "<PinToLocation>{0}</PinToLocation>", Registry.GetKeyB("PinToLocation", False, "", BaseKeys.Local)) & Environment.NewLine
            output = output & vbTab & vbTab & "</Forms>" & Environment.NewLine

            output = output & vbTab & vbTab & "<System>" & Environment.NewLine
            output = output & String.Format(vbTab & vbTab & vbTab & "<ApplicationLog>{0}</ApplicationLog>", Registry.GetKeyB("ApplicationLog", True, "", BaseKeys.Tree)) & Environment.NewLine
            output = output & String.Format(vbTab & vbTab & vbTab & "<ApplicationLogMerge>{0}</ApplicationLogMerge>", Registry.GetKeyB("ApplicationLogMerge", False, "", BaseKeys.Tree)) & Environment.NewLine
            output = output & String.Format(vbTab & vbTab & vbTab & "<ApplicationLogStyle>{0}</ApplicationLogStyle>", Registry.GetKey("ApplicationLogStyle", "Compact", "", BaseKeys.Tree)) & Environment.NewLine
            output = output & String.Format(vbTab & vbTab & vbTab & "<IdleShutdown>{0}</IdleShutdown>", Registry.GetKeyB("IdleShutdown", False, "", BaseKeys.Tree)) & Environment.NewLine
            output = output & String.Format(vbTab & vbTab & vbTab & "<IdleShutdownTime>{0}</IdleShutdownTime>", Registry.GetKeyI("IdleTime", 10, "", BaseKeys.Tree)) & Environment.NewLine
            output = output & String.Format(vbTab & vbTab & vbTab & "<UpdateSchedule>{0}</UpdateSchedule>", Registry.GetKeyI("UpdateSchedule", 3, "", BaseKeys.Tree)) & Environment.NewLine
            output = output & String.Format(vbTab & vbTab & vbTab & "<UpdateAutomatically>{0}</UpdateAutomatically>", Registry.GetKeyB("UpdateAutomatically", False, "", BaseKeys.Tree)) & Environment.NewLine
            output = output & String.Format(vbTab & vbTab & vbTab & "<Version>{0}</Version>", MyBase.Version) & Environment.NewLine
            output = output & vbTab & vbTab & "</System>" & Environment.NewLine

            output = output & vbTab & "</Application>" & Environment.NewLine
            output = output & "</Normeto>" & Environment.NewLine

            ' The timestamp is stored only after the report is fully built, so a failed build
            ' leaves the interval unchanged and the next call tries again. A forced call still
            ' resets the 90-day clock.
            Registry.SetKeyDT("LastTelemetry", DateTime.Now, "", True, BaseKeys.Application)
            goLog.StopProc(output, Nothing, ErrorState.None, True)

            ' Percent-encodes the whole text, including tabs, newlines and angle brackets, so it
            ' can be placed in a URL or query string unchanged.
            Return Uri.EscapeDataString(output.ToString())

        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Debugger.Break()
            Return ""
        End Try

    End Function

#End Region

End Class
