' Shared state and helpers that turn shortcut files and pasted links into download controls.
' ParseShortcut reads the URL= line from a shortcut file. ParseURL normalizes a link into a
' canonical watch address or a trimmed playlist address, and BuildControl derives an ID from that
' result to fill a ctlDownload. Each routine wraps its work in goLog.StartProc/StopProc; on an
' exception it logs the error, breaks only when a debugger is attached, and returns Nothing or an
' empty string instead of throwing. UpdateYTDL runs the configured downloader with -U and asks for
' elevation.
Imports System.IO
Imports System.Net.Cache
Imports System.Runtime
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Menu
Imports Normeto.Debugging
Imports Normeto.Inherits

Module Common

#Region "Variables"

    Public goOptions As New Options
    Public goLog As New LogFile(LogVerbosity.Tracking, False, False, True, "")
    ''' <summary>
    ''' Set once at startup from Debugger.IsAttached, and used by every Catch block to decide
    ''' whether to Stop. gbIsDeveloper copies this value when it is initialized, so later changes to
    ''' one do not affect the other.
    ''' </summary>
    Public gbIsIDE As Boolean = System.Diagnostics.Debugger.IsAttached
    Public gbIsDeveloper As Boolean = gbIsIDE
    Public goHistory As New List(Of History)
    Public giControlsActive As Integer = 0
    Public giControlsIdle As Integer = 0

#End Region
#Region "Enumerations"

    Public Enum ViewTypes
        Today
        Yesterday
        Last7Days
        Last14Days
        ThisWeek
        ThisMonth
        LastWeek
        LastMonth
        Last3Months
        Last6Months
        ThisYear
        LastYear
        All
    End Enum
#End Region
#Region "Functions"

    Public Function ParseShortcut(ByVal eFullPath As String) As String
        Try
            goLog.StartProc(String.Format("Common.ParseShortcut({0})", eFullPath))
            Dim sVideoID As String = ""
            ' Every URL= line overwrites the previous one, so the last one wins; a file with none
            ' returns an empty string. Despite its name, sVideoID holds the whole URL here.
            For Each sLine In File.ReadAllLines(eFullPath)
                If (sLine.StartsWith("URL=")) Then
                    sVideoID = sLine.Substring(4) 'We just return the URL
                End If
            Next
            goLog.StopProc("Extracted URL:" & sVideoID)
            Return sVideoID
        Catch ex As Exception
            goLog.StopProc("", ex)
            If (gbIsIDE) Then Stop
            Return Nothing
        End Try
    End Function

    Public Function ParseURL(ByVal sURL As String) As String
        Try
            goLog.StartProc(String.Format("Common.ParseURL({0})", sURL))
            ' Playlist links keep only the text before the first "&", e.g.
            ' ".../playlist?list=ABC&index=2" becomes ".../playlist?list=ABC".
            If (sURL.ToLower.Contains("playlist?")) Then
                If (sURL.ToLower.Contains("&")) Then sURL = sURL.Substring(0, sURL.IndexOf("&"c))
            ElseIf (sURL.ToLower.Contains("v.redd.it") OrElse sURL.ToLower.Contains("iheart.com")) Then
                'Do nothing
            Else
                If (sURL.ToLower.Contains("youtu.be")) Then
                    sURL = sURL.Substring(sURL.LastIndexOf("/"c) + 1, 11)
                ElseIf (sURL.ToLower.Contains("v=")) Then
                    sURL = sURL.Substring(sURL.LastIndexOf("v=") + 2, 11)
                ElseIf (sURL.ToLower.Contains("shorts")) Then
                    sURL = sURL.Substring(sURL.LastIndexOf("/"c) + 1, 11)
                End If
                ' Input that matched no branch but is exactly 11 characters long is treated as a
                ' bare ID; any other length gives "".
                If (sURL.Length = 11) Then
                    sURL = "https://www.youtube.com/watch?v=" & sURL
                Else
                    sURL = ""
                End If
            End If
            goLog.StopProc(sURL)
            Return sURL
        Catch ex As Exception
            goLog.StopProc("", ex)
            If (gbIsIDE) Then Stop
            Return ""
        End Try
    End Function

    Public Function BuildControl(ByVal sURL As String, Optional sFullPath As String = "", Optional ByVal iDelay As Integer = 0) As ctlDownload
        Try
            goLog.StartProc(String.Format("Common.BuildControl({0},{1})", sURL, sFullPath))
            Dim oControl As New ctlDownload
            Dim sVideoID As String = ""
            ' A blank URL, which is also what ParseURL returns for unrecognized links, yields
            ' Nothing, so callers must check for it.
            If (sURL.Length > 0) Then
                If (sURL.ToLower.Contains("v.redd.it")) Then
                    sVideoID = sURL.Substring(sURL.LastIndexOf("/"c) + 1)
                ElseIf (sURL.ToLower.Contains("iheart.com")) Then
                    'https://www.iheart.com/podcast/469-jacla-presents-34018429/episode/f***-your-fake-friendliness-83939194/
                    sVideoID = sURL.Substring(sURL.LastIndexOf("-"c) + 1).TrimEnd("/"c)
                Else
                    ' Everything after the first "=": a watch address gives its video ID, and a
                    ' playlist address gives its list value. With no "=", IndexOf returns -1 and
                    ' the whole URL becomes the ID.
                    sVideoID = sURL.Substring(sURL.IndexOf("="c) + 1)
                End If
                With oControl
                    .ID = sVideoID
                    ' Hyphens are removed only from the control name, so IDs that differ only by
                    ' hyphens produce the same name.
                    .Name = "ctl" & sVideoID.Replace("-", "")
                    .Shortcut = sFullPath
                    .URL = sURL
                    ' Defaults to the shortcut file name; empty when no path was passed.
                    .Title = IO.Path.GetFileName(sFullPath)
                    If (sURL.ToLower().Contains("playlist?")) Then .IsPlaylist = True
                End With
            Else 'Blank line/URL
                oControl = Nothing
            End If
            goLog.StopProc(If(oControl Is Nothing, "Nothing", oControl.ToString))
            Return oControl
        Catch ex As Exception
            goLog.StopProc("", ex)
            If (gbIsIDE) Then Stop
            Return Nothing
        End Try
    End Function

#End Region
#Region "Procedures"

    Public Sub UpdateYTDL(Optional ByVal bQuiet As Boolean = False)
        Try
            goLog.StartProc("Common.UpdateYTDL()")
            Using oProc As New Process
                With oProc.StartInfo
                    ' Quiet mode starts the downloader directly, hidden, and does not wait.
                    ' Otherwise it opens a cmd /K window that stays open after the update, and the
                    ' call blocks until the user closes it.
                    If (bQuiet) Then
                        .FileName = goOptions.YTDLPath
                        .Arguments = "-U"
                        .WindowStyle = ProcessWindowStyle.Hidden
                        .CreateNoWindow = True
                    Else
                        .FileName = "cmd.exe"
                        .Arguments = String.Format("/K ""{0}"" -U", goOptions.YTDLPath)
                    End If
                    .WorkingDirectory = Path.GetDirectoryName(goOptions.YTDLPath)
                    'https://stackoverflow.com/a/18861158
                    .UseShellExecute = True
                    .Verb = "runas"
                End With
                oProc.Start()
                If Not (bQuiet) Then oProc.WaitForExit()
            End Using
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex)
            If (gbIsIDE) Then Stop
        End Try
    End Sub

#End Region
End Module
