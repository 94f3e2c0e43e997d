' Holds the release-build tool's settings, persists them through the shared registry helper, and
' builds a telemetry payload from them. Load and Save use the same key names, in the same order,
' under the application base key; the eight toolbar flags go in a "ToolbarItems" subkey. Load
' passes each property's current value as the default, so the initializers below take effect
' whenever a key is absent. Telemetry collects these values plus settings stored under other base
' keys into an XML-shaped string, URI-escapes it, and stamps the send time so that an unforced
' call sends at most once per 90-day window.
Imports Normeto.BaseClasses
Imports Normeto.Debugging

''' <summary>
''' The base class's own Load and Save run after this class has handled its keys, and the base also
''' supplies Version for telemetry.
''' </summary>
Public Class Options
    Inherits OptionsBase

#Region "Public Variables"
    Public Property ArchiveCode As Boolean = False
    Public Property ArchiveCodeDep As Boolean = False
    Public Property CenterVersion As Boolean = False
    Public Property DisableInstallers As Boolean = False
    Public Property DisablePortables As Boolean = False
    Public Property DisableUploads As Boolean = False
    ''' <summary>
    ''' This is stored and restored as one string; nothing here splits or checks its contents.
    ''' </summary>
    Public Property SolutionPaths As String = ""
    ''' <summary>
    ''' This default is used only when the registry has no DevEnvExe value, because Load passes it
    ''' in as the fallback.
    ''' </summary>
    Public Property DevEnvExe As String = "C:\Program Files (x86)\Microsoft Visual Studio 14.0\Common7\IDE\devenv.exe"
    ''' <summary>
    ''' Load assigns into this existing instance rather than replacing it, so anything holding a
    ''' reference to it sees the loaded flags.
    ''' </summary>
    Public Property ToolbarItems As New ToolbarItems

    'any required item should have default values set

    Public Property ZipExe As String = "C:\Program Files\7-Zip\7z.exe"
    Public Property UploadPortables As Boolean = False
#End Region
#Region "Methods"

    ''' <summary>
    ''' Returns False if any read throws. Properties read before the failure keep their loaded
    ''' values, and later ones keep their defaults. MyBase.Load still runs on that path, so base
    ''' settings load either way.
    ''' </summary>
    Public Overrides Function Load() As Boolean
        Try
            goLog.StartProc("Options.Load()")
            ' Each key name here must match the one in Save; renaming only one side silently drops
            ' the stored value on the next Load.
            ArchiveCode = Registry.GetKeyB("ArchiveCode", ArchiveCode, "", BaseKeys.Application)
            ArchiveCodeDep = Registry.GetKeyB("ArchiveCodeDep", ArchiveCodeDep, "", BaseKeys.Application)
            CenterVersion = Registry.GetKeyB("CenterVersion", CenterVersion, "", BaseKeys.Application)
            DisableInstallers = Registry.GetKeyB("DisableInstallers", DisableInstallers, "", BaseKeys.Application)
            DisablePortables = Registry.GetKeyB("DisablePortables", DisablePortables, "", BaseKeys.Application)
            DisableUploads = Registry.GetKeyB("DisableUploads", DisableUploads, "", BaseKeys.Application)
            SolutionPaths = Registry.GetKey("SolutionPaths", SolutionPaths, "", BaseKeys.Application)
            DevEnvExe = Registry.GetKey("DevEnvExe", DevEnvExe, "", BaseKeys.Application)
            With ToolbarItems
                ' The third argument selects the "ToolbarItems" subkey, which keeps these flags
                ' apart from the top-level keys of the same base.
                .BuildAll = Registry.GetKeyB("BuildAll", .BuildAll, "ToolbarItems", BaseKeys.Application)
                .BuildAllInstaller = Registry.GetKeyB("BuildAllInstaller", .BuildAllInstaller, "ToolbarItems", BaseKeys.Application)
                .BuildOutOfDate = Registry.GetKeyB("BuildOutOfDate", .BuildOutOfDate, "ToolbarItems", BaseKeys.Application)
                .BuildOutOfDateInstaller = Registry.GetKeyB("BuildOutOfDateInstaller", .BuildOutOfDateInstaller, "ToolbarItems", BaseKeys.Application)
                .BuildSelected = Registry.GetKeyB("BuildSelected", .BuildSelected, "ToolbarItems", BaseKeys.Application)
                .BuildSelectedInstaller = Registry.GetKeyB("BuildSelectedInstaller", .BuildSelectedInstaller, "ToolbarItems", BaseKeys.Application)
                .OpenSolution = Registry.GetKeyB("OpenSolution", .OpenSolution, "ToolbarItems", BaseKeys.Application)
                .OpenSolutionFolder = Registry.GetKeyB("OpenSolutionFolder", .OpenSolutionFolder, "ToolbarItems", BaseKeys.Application)
            End With
            UploadPortables = Registry.GetKeyB("UploadPortables", UploadPortables, "", BaseKeys.Application)
            ZipExe = Registry.GetKey("ZipExe", ZipExe, "", BaseKeys.Application)
            MyBase.Load()
            goLog.StopProc("", Nothing, ErrorState.None, True)
            Return True
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            ' Execution pauses only under the debugger flag; in normal runs the method simply
            ' returns False.
            If gbIsIDE Then Stop
            MyBase.Load()
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Writes every property, then the base settings, then flushes. If a write throws, keys already
    ''' written stay written, the base save and flush are skipped, and False is returned.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Try
            goLog.StartProc("Options.Save()")
            Registry.SetKeyB("ArchiveCode", ArchiveCode, "", BaseKeys.Application)
            Registry.SetKeyB("ArchiveCodeDep", ArchiveCodeDep, "", BaseKeys.Application)
            Registry.SetKeyB("CenterVersion", CenterVersion, "", BaseKeys.Application)
            Registry.SetKeyB("DisableInstallers", DisableInstallers, "", BaseKeys.Application)
            Registry.SetKeyB("DisablePortables", DisablePortables, "", BaseKeys.Application)
            Registry.SetKeyB("DisableUploads", DisableUploads, "", BaseKeys.Application)
            Registry.SetKey("SolutionPaths", SolutionPaths, "", BaseKeys.Application)
            Registry.SetKey("DevEnvExe", DevEnvExe, "", BaseKeys.Application)
            With ToolbarItems
                Registry.SetKeyB("BuildAll", .BuildAll, "ToolbarItems", BaseKeys.Application)
                Registry.SetKeyB("BuildAllInstaller", .BuildAllInstaller, "ToolbarItems", BaseKeys.Application)
                Registry.SetKeyB("BuildOutOfDate", .BuildOutOfDate, "ToolbarItems", BaseKeys.Application)
                Registry.SetKeyB("BuildOutOfDateInstaller", .BuildOutOfDateInstaller, "ToolbarItems", BaseKeys.Application)
                Registry.SetKeyB("BuildSelected", .BuildSelected, "ToolbarItems", BaseKeys.Application)
                Registry.SetKeyB("BuildSelectedInstaller", .BuildSelectedInstaller, "ToolbarItems", BaseKeys.Application)
                Registry.SetKeyB("OpenSolution", .OpenSolution, "ToolbarItems", BaseKeys.Application)
                Registry.SetKeyB("OpenSolutionFolder", .OpenSolutionFolder, "ToolbarItems", BaseKeys.Application)
            End With
            Registry.SetKeyB("UploadPortables", UploadPortables, "", BaseKeys.Application)
            Registry.SetKey("ZipExe", ZipExe, "", BaseKeys.Application)
            MyBase.Save()
            ' The flush comes after MyBase.Save so that the base settings are committed in the
            ' same pass.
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
    ''' Returns the escaped payload, or "" when telemetry is off, the interval has not passed, or
    ''' building the payload fails. bForce skips both the opt-in check and the interval check.
    ''' </summary>
    Public Function Telemetry(Optional bForce As Boolean = False) As String
        If Not bForce Then
            ' The opt-in flag lives under UserSettings and defaults to False, so a missing key
            ' means nothing is sent.
            If Not Registry.GetKeyB("Telemetry", False, "", BaseKeys.UserSettings) Then Return ""
            Dim dtNow As DateTime = DateTime.Now()
            ' The fallback date is far in the past, so the first call passes. Only whole days
            ' count: 90 days and 23 hours gives Days = 90 and returns "", while 91 days proceeds.
            If dtNow.Subtract(Registry.GetKeyDT("LastTelemetry", New DateTime(1973, 6, 16).ToString(), "", BaseKeys.Application)).Days <= 90 Then Return ""
        End If

        Try
            goLog.StartProc("Options.Telemetry()")
            goLog.Post("Please go to Options > Application > About > Privacy for details and settings.", "", Nothing)

            'get settings from other areas of the application
            Dim sData As String = "<Normeto>" & Environment.NewLine
            ' UserKey is the machine name's hash with any leading minus removed. A hash of -12345
            ' and one of 12345 both become "12345".
            sData &= $"	<Application Name='{My.Application.Info.ProductName}' UserKey='{Environment.MachineName.GetHashCode().ToString().TrimStart("-"c)}'>" & Environment.NewLine
            ' Booleans interpolate as "True" or "False", so every element value is one of those
            ' two words.
            sData &= $"		<ArchiveCode>{ArchiveCode}</ArchiveCode>" & Environment.NewLine
            sData &= $"		<ArchiveCodeDep>{ArchiveCodeDep}</ArchiveCodeDep>" & Environment.NewLine
            sData &= $"		<CenterVersion>{CenterVersion}</CenterVersion>" & Environment.NewLine
            sData &= $"		<DisableInstallers>{DisableInstallers}</DisableInstallers>" & Environment.NewLine
            sData &= $"		<DisablePortables>{DisablePortables}</DisablePortables>" & Environment.NewLine
            sData &= $"		<DisableUploads>{DisableUploads}</DisableUploads>" & Environment.NewLine
            sData &= $"		<UploadPortables>{UploadPortables}</UploadPortables>" & Environment.NewLine
            sData &= "		<ToolbarItems>" & Environment.NewLine
            sData &= $"			<BuildAll>{ToolbarItems.BuildAll}</BuildAll>" & Environment.NewLine
            sData &= $"			<BuildAllInstaller>{ToolbarItems.BuildAllInstaller}</BuildAllInstaller>" & Environment.NewLine
            sData &= $"			<BuildOutOfDate>{ToolbarItems.BuildOutOfDate}</BuildOutOfDate>" & Environment.NewLine
            sData &= $"			<BuildOutOfDateInstaller>{ToolbarItems.BuildOutOfDateInstaller}</BuildOutOfDateInstaller>" & Environment.NewLine
            sData &= $"			<BuildSelected>{ToolbarItems.BuildSelected}</BuildSelected>" & Environment.NewLine
            sData &= $"			<BuildSelectedInstaller>{ToolbarItems.BuildSelectedInstaller}</BuildSelectedInstaller>" & Environment.NewLine
            sData &= $"			<OpenSolution>{ToolbarItems.OpenSolution}</OpenSolution>" & Environment.NewLine
            sData &= $"			<OpenSolutionFolder>{ToolbarItems.OpenSolutionFolder}</OpenSolutionFolder>" & Environment.NewLine
            sData &= "		</ToolbarItems>" & Environment.NewLine
            sData &= "		<Forms>" & Environment.NewLine
            ' The form settings are read straight from the Searches base key with default False,
            ' not from properties of this class.
            sData &= $"			<LockWindowOpen>{Registry.GetKeyB("LockWindowOpen", False, "Main", BaseKeys.Searches)}</LockWindowOpen>" & Environment.NewLine
            sData &= $"			<MinimizeOnClose>{Registry.GetKeyB("MinimizeOnClose", False, "Main", BaseKeys.Searches)}</MinimizeOnClose>" & Environment.NewLine
            sData &= $"			<MinimizeToTray>{Registry.GetKeyB("MinimizeToTray", False, "Main", BaseKeys.Searches)}</MinimizeToTray>" & Environment.NewLine
            sData &= $"			<PinToLocation>{Registry.GetKeyB("PinToLocation", False, "", BaseKeys.Searches)}</PinToLocation>" & Environment.NewLine
            sData &= "		</Forms>" & Environment.NewLine

            sData &= "		<System>" & Environment.NewLine
            ' Each system value carries its own default. IdleShutdownTime is read from the key
            ' "IdleTime", not from a key of the same name.
            sData &= $"			<ApplicationLog>{Registry.GetKeyB("ApplicationLog", True, "", BaseKeys.UserSettings)}</ApplicationLog>" & Environment.NewLine
            sData &= $"			<ApplicationLogMerge>{Registry.GetKeyB("ApplicationLogMerge", False, "", BaseKeys.UserSettings)}</ApplicationLogMerge>" & Environment.NewLine
            sData &= $"			<ApplicationLogStyle>{Registry.GetKey("ApplicationLogStyle", "Compact", "", BaseKeys.UserSettings)}</ApplicationLogStyle>" & Environment.NewLine
            sData &= $"			<IdleShutdown>{Registry.GetKeyB("IdleShutdown", False, "", BaseKeys.UserSettings)}</IdleShutdown>" & Environment.NewLine
            sData &= $"			<IdleShutdownTime>{Registry.GetKeyI("IdleTime", 10, "", BaseKeys.UserSettings)}</IdleShutdownTime>" & Environment.NewLine
            sData &= $"			<UpdateSchedule>{Registry.GetKeyI("UpdateSchedule", 3, "", BaseKeys.UserSettings)}</UpdateSchedule>" & Environment.NewLine
            sData &= $"			<UpdateAutomatically>{Registry.GetKeyB("UpdateAutomatically", False, "", BaseKeys.UserSettings)}</UpdateAutomatically>" & Environment.NewLine
            sData &= $"			<Version>{MyBase.Version}</Version>" & Environment.NewLine
            sData &= "		</System>" & Environment.NewLine

            sData &= "	</Application>" & Environment.NewLine
            sData &= "</Normeto>" & Environment.NewLine

            ' The stamp is written before returning, so a forced call also restarts the 90-day
            ' window. It happens whether or not the caller actually sends the result.
            Registry.SetKeyDT("LastTelemetry", DateTime.Now, "", True, BaseKeys.Application)

            ' The log receives the readable, unescaped XML, while the caller receives the escaped
            ' form.
            goLog.StopProc(sData, Nothing, ErrorState.None, True)
            ' EscapeDataString percent-encodes reserved characters, for example '<' becomes %3C
            ' and a space becomes %20, so the result can be placed in a URI query.
            Return System.Uri.EscapeDataString(sData)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop
        End Try

        ' This is reached only after an exception. If it occurred before the stamp, LastTelemetry
        ' is unchanged and the next call tries again.
        Return ""
    End Function

#End Region

End Class

''' <summary>
''' Holds only the toolbar visibility flags. The two build-all items default to hidden and the rest
''' to shown, and these defaults apply whenever the registry lacks a value.
''' </summary>
Public Class ToolbarItems
    Public Property BuildAll As Boolean = False
    Public Property BuildAllInstaller As Boolean = False
    Public Property BuildOutOfDate As Boolean = True
    Public Property BuildOutOfDateInstaller As Boolean = True
    Public Property BuildSelected As Boolean = True
    Public Property BuildSelectedInstaller As Boolean = True
    Public Property OpenSolution As Boolean = True
    Public Property OpenSolutionFolder As Boolean = True
End Class
