Imports System.IO
Imports System.Text.RegularExpressions
Imports Normeto.Debugging

''' <summary>
''' One Visual Studio solution (.sln) found under the configured folders: its name, version and
''' out-of-date state, and the release steps run on it. Builds go through goOptions.DevEnvExe,
''' whose log is written into AppPath; archives and portables go through goOptions.ZipExe into
''' "&lt;solution folder&gt;\_Releases\&lt;NN.x&gt;\", the folders CleanReleases tidies.
''' </summary>
Public Class Solution

    ' The outside programs the installer and upload jobs hand their files to.
    Public Const InstallerExe As String = "msiexec.exe"
    Public Const UploadExe As String = "upload.exe"

    ' The folders whose files are build output or releases, not sources.
    Private Shared ReadOnly pcSkipFolders As String() = {"bin", "obj", "_Releases", ".vs"}

    Private ReadOnly psSlnFile As String
    Private ReadOnly poMetadata As New MetaData

    ''' <summary>
    ''' bSaveIO skips the scan for changed files, as gbSaveIO does in the IDE.
    ''' </summary>
    Public Sub New(ByVal sSlnFile As String, ByVal bSaveIO As Boolean)
        psSlnFile = sSlnFile
        If Not bSaveIO AndAlso Not (gbIsIDE AndAlso gbSaveIO) Then GetOutOfDate()
    End Sub

#Region "Properties"

    Public ReadOnly Property Name As String
        Get
            Return Path.GetFileNameWithoutExtension(psSlnFile)
        End Get
    End Property

    ''' <summary>
    ''' The folder that holds the .sln file.
    ''' </summary>
    Public ReadOnly Property SolutionPath As String
        Get
            Return Path.GetDirectoryName(psSlnFile)
        End Get
    End Property

    Public ReadOnly Property Metadata As MetaData
        Get
            Return poMetadata
        End Get
    End Property

    ''' <summary>
    ''' True when a source file changed since the last good build, or none was made yet.
    ''' </summary>
    Public ReadOnly Property IsOutOfDate As Boolean
        Get
            Return poMetadata.Files.Count > 0
        End Get
    End Property

    Public ReadOnly Property CanBuild As Boolean
        Get
            Return File.Exists(psSlnFile) AndAlso File.Exists(goOptions.DevEnvExe)
        End Get
    End Property

    ''' <summary>
    ''' Stored per solution name, so it outlives the Solution objects LoadData makes again.
    ''' </summary>
    Public Property Excluded As Boolean
        Get
            Return Registry.GetKeyB(Name, False, "Excluded", BaseKeys.Solutions)
        End Get
        Set(ByVal bValue As Boolean)
            Registry.SetKeyB(Name, bValue, "Excluded", BaseKeys.Solutions)
        End Set
    End Property

    ''' <summary>
    ''' The version of the first project that states one, in its project file or AssemblyInfo;
    ''' "" when none does.
    ''' </summary>
    Public ReadOnly Property Version As String
        Get
            Try
                For Each sProject As String In Projects()
                    Dim oMatch As Match = Regex.Match(File.ReadAllText(sProject), "<(?:Version|AssemblyVersion|FileVersion)>\s*([\d.]+)\s*<")
                    If Not oMatch.Success Then
                        For Each sInfo As String In Directory.GetFiles(Path.GetDirectoryName(sProject), "AssemblyInfo.*", SearchOption.AllDirectories)
                            oMatch = Regex.Match(File.ReadAllText(sInfo), "AssemblyVersion\(""([\d.]+)""\)")
                            If oMatch.Success Then Exit For
                        Next
                    End If
                    If oMatch.Success Then Return oMatch.Groups(1).Value
                Next
            Catch ex As Exception
                goLog.StartStopProc("Solution.Version", psSlnFile, ex, ErrorState.None, True)
            End Try
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Where Build writes devenv's log: AppPath, the folder "Open Build Logs" shows.
    ''' </summary>
    Public ReadOnly Property LogFile As String
        Get
            Return Path.Combine(goOptions.AppPath, Name & ".log")
        End Get
    End Property

    ''' <summary>
    ''' The release folder of the current version: version 1.2.3 gives _Releases\01.2.3, so a
    ''' series is a version less its last part.
    ''' </summary>
    Public ReadOnly Property ReleasePath As String
        Get
            Dim saParts() As String = Version.Split("."c)
            saParts(0) = ToInt(saParts(0)).ToString("00")
            Return Path.Combine(SolutionPath, "_Releases", String.Join(".", saParts))
        End Get
    End Property

    ''' <summary>
    ''' The newest installer package the solution's build left, outside the release folders.
    ''' </summary>
    Public ReadOnly Property MsiFile As String
        Get
            Return SourceFiles(SolutionPath, "*.msi").OrderByDescending(Function(s) File.GetLastWriteTime(s)).FirstOrDefault()
        End Get
    End Property

    Public ReadOnly Property PortableFile As String
        Get
            Return Path.Combine(ReleasePath, Name & "_Portable.zip")
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Builds the solution's Release configuration with devenv, which writes its log to LogFile.
    ''' True when devenv ran; CheckLog judges the build.
    ''' </summary>
    Public Function Build() As Boolean
        Try
            goLog.StartProc($"Solution.Build({Name})")
            ' devenv adds to an existing log, so the last build's log goes first.
            If File.Exists(LogFile) Then File.Delete(LogFile)
            Run(goOptions.DevEnvExe, $"""{psSlnFile}"" /Build Release /Out ""{LogFile}""")
            ' A good build brings the solution up to date.
            If Not (gbIsIDE AndAlso gbSaveIO) Then GetOutOfDate()
            goLog.StopProc("", Nothing, ErrorState.None, True)
            Return File.Exists(LogFile)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True when the log's summary line, "========== Build: 1 succeeded, 0 failed, ...", has no
    ''' failure.
    ''' </summary>
    Public Function CheckLog() As Boolean
        If Not File.Exists(LogFile) Then Return False
        Dim oMatch As Match = Regex.Match(File.ReadAllText(LogFile), "=+ (?:Re)?[Bb]uild: (\d+) succeeded,? (\d+) failed")
        Return oMatch.Success AndAlso oMatch.Groups(2).Value = "0"
    End Function

    ''' <summary>
    ''' Zips the solution's sources into its release folder.
    ''' </summary>
    Public Sub Archive()
        Zip(Path.Combine(ReleasePath, Name & "_Source.zip"), {SolutionPath})
    End Sub

    ''' <summary>
    ''' Zips the sources of the projects the solution takes from outside its own folder.
    ''' </summary>
    Public Sub ArchiveDependencies()
        Dim saFolders() As String = Projects().Select(Function(s) Path.GetDirectoryName(s)).
            Where(Function(s) Not (s & Path.DirectorySeparatorChar).StartsWith(SolutionPath & Path.DirectorySeparatorChar)).Distinct().ToArray()
        If saFolders.Length > 0 Then Zip(Path.Combine(ReleasePath, Name & "_Dependencies.zip"), saFolders)
    End Sub

    ''' <summary>
    ''' Zips the first project's Release output as the portable, when portables are on and this
    ''' solution's Portables flag is set.
    ''' </summary>
    Public Sub BuildPortable()
        If goOptions.DisablePortables OrElse Not Registry.GetKeyB(Name, False, "Portables", BaseKeys.Solutions) Then Return
        Dim sOutput As String = Projects().Select(Function(s) Path.Combine(Path.GetDirectoryName(s), "bin", "Release")).FirstOrDefault(Function(s) Directory.Exists(s))
        If sOutput IsNot Nothing Then Zip(PortableFile, {sOutput})
    End Sub

    ' The three jobs below run on JobRunner's thread: they touch no control, and throw on failure
    ' so that the runner raises JobFailed.

    Public Sub RunInstaller()
        Dim sMsi As String = MsiFile
        If sMsi Is Nothing Then Throw New FileNotFoundException($"No installer package for {Name}")
        Check(Run(InstallerExe, $"/i ""{sMsi}"" /passive"), InstallerExe)
    End Sub

    Public Sub UploadMSI()
        Dim sMsi As String = MsiFile
        If sMsi Is Nothing Then Throw New FileNotFoundException($"No installer package for {Name}")
        Check(Run(UploadExe, $"""{sMsi}"""), UploadExe)
    End Sub

    Public Sub UploadPortable()
        If Not File.Exists(PortableFile) Then Throw New FileNotFoundException($"No portable for {Name}", PortableFile)
        Check(Run(UploadExe, $"""{PortableFile}"""), UploadExe)
    End Sub

    ''' <summary>
    ''' Lists the source files written since the last good build in Metadata, newest first.
    ''' </summary>
    Public Sub GetOutOfDate()
        poMetadata.Files.Clear()
        Dim dtBuilt As Date = If(CheckLog(), File.GetLastWriteTime(LogFile), Date.MinValue)
        For Each sFile As String In SourceFiles(SolutionPath, "*").OrderByDescending(Function(s) File.GetLastWriteTime(s))
            Dim dtFile As Date = File.GetLastWriteTime(sFile)
            If dtFile > dtBuilt Then poMetadata.Files.Add(New ListViewItem({sFile, dtFile.ToString()}))
        Next
    End Sub

    ''' <summary>
    ''' The project files the .sln names, as full paths; solution folders are left out.
    ''' </summary>
    Private Function Projects() As List(Of String)
        Dim olProjects As New List(Of String)
        For Each oMatch As Match In Regex.Matches(File.ReadAllText(psSlnFile), "^Project\(""[^""]*""\)\s*=\s*""[^""]*""\s*,\s*""([^""]+)""", RegexOptions.Multiline)
            Dim sProject As String = Path.GetFullPath(Path.Combine(SolutionPath, oMatch.Groups(1).Value.Replace("\"c, Path.DirectorySeparatorChar)))
            If File.Exists(sProject) Then olProjects.Add(sProject)
        Next
        Return olProjects
    End Function

    ''' <summary>
    ''' Files under sFolder outside build output, releases and hidden folders.
    ''' </summary>
    Private Shared Function SourceFiles(ByVal sFolder As String, ByVal sPattern As String) As IEnumerable(Of String)
        Return Directory.GetFiles(sFolder, sPattern, SearchOption.AllDirectories).Where(
            Function(sFile) Not sFile.Substring(sFolder.Length).Split({Path.DirectorySeparatorChar}, StringSplitOptions.RemoveEmptyEntries).
                Reverse().Skip(1).Any(Function(s) pcSkipFolders.Contains(s) OrElse s.StartsWith(".")))
    End Function

    ''' <summary>
    ''' Adds the folders' files to a zip with 7-Zip, leaving out build output and releases. A
    ''' failure is logged, and the build goes on with its next step.
    ''' </summary>
    Private Sub Zip(ByVal sZipFile As String, ByVal saFolders() As String)
        Try
            goLog.StartProc($"Solution.Zip({sZipFile})")
            Directory.CreateDirectory(Path.GetDirectoryName(sZipFile))
            Dim sSources As String = String.Join(" ", saFolders.Select(Function(s) $"""{s}"""))
            Dim sExcludes As String = String.Join(" ", pcSkipFolders.Select(Function(s) $"-xr!{s}"))
            Check(Run(goOptions.ZipExe, $"a -tzip ""{sZipFile}"" {sSources} {sExcludes}"), goOptions.ZipExe)
            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Shared Function Run(ByVal sExe As String, ByVal sArguments As String) As Integer
        goLog.Post($"{sExe} {sArguments}")
        Using oProcess As Process = Process.Start(New ProcessStartInfo(sExe, sArguments) With {.UseShellExecute = False, .CreateNoWindow = True})
            oProcess.WaitForExit()
            Return oProcess.ExitCode
        End Using
    End Function

    Private Shared Sub Check(ByVal iExitCode As Integer, ByVal sExe As String)
        If iExitCode <> 0 Then Throw New ApplicationException($"{sExe} ended with exit code {iExitCode}")
    End Sub

#End Region

End Class
