' Stand-in for Visual Studio's devenv.exe, a host program that can't be had here:
' "devenv <solution.sln> /Build|/Rebuild [<configuration>] [/Out <log>]". It hands the build to the
' .NET SDK (dotnet build) and adds its output and devenv's summary line,
' "========== Build: N succeeded, M failed, 0 up-to-date, 0 skipped ==========", to the log.
Module Devenv
	Function Main(aArgs As String()) As Integer
		Dim sSolution As String = "", sConfiguration As String = "Debug", sLog As String = "", bRebuild As Boolean = False
		For i As Integer = 0 To aArgs.Length - 1
			Select Case aArgs(i).ToLowerInvariant
				Case "/build", "/rebuild"
					bRebuild = aArgs(i).ToLowerInvariant = "/rebuild"
					If i + 1 < aArgs.Length AndAlso Not aArgs(i + 1).StartsWith("/") Then i += 1 : sConfiguration = aArgs(i)
				Case "/out"
					i += 1 : sLog = aArgs(i).Replace("\"c, Path.DirectorySeparatorChar)
				Case Else
					sSolution = aArgs(i).Replace("\"c, Path.DirectorySeparatorChar)
			End Select
		Next
		If Not File.Exists(sSolution) Then
			Console.Error.WriteLine($"Invalid solution file: {sSolution}")
			Return 1
		End If

		Dim oInfo As New ProcessStartInfo("dotnet", $"build ""{sSolution}"" -c {sConfiguration} -nologo -v minimal -nodeReuse:false{If(bRebuild, " --no-incremental", "")}") With {
			.UseShellExecute = False, .RedirectStandardOutput = True}
		Dim sOutput As String
		Dim iExitCode As Integer
		Using oProcess As Process = Process.Start(oInfo)
			sOutput = oProcess.StandardOutput.ReadToEnd()
			oProcess.WaitForExit()
			iExitCode = oProcess.ExitCode
		End Using

		' "Name -> output" is a project built; "... error ...: text [project]" a project that failed.
		Dim saLines() As String = sOutput.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
		Dim iSucceeded As Integer = saLines.Count(Function(s) s.Contains(" -> "))
		Dim iFailed As Integer = saLines.Where(Function(s) s.Contains(": error ") AndAlso s.TrimEnd.EndsWith("]")).
			Select(Function(s) s.Substring(s.LastIndexOf("["c))).Distinct().Count()
		If iExitCode <> 0 AndAlso iFailed = 0 Then iFailed = 1
		Dim sText As String = sOutput & $"========== {If(bRebuild, "Rebuild All", "Build")}: {iSucceeded} succeeded, {iFailed} failed, 0 up-to-date, 0 skipped ==========" & Environment.NewLine
		Console.Write(sText)
		If sLog.Length > 0 Then File.AppendAllText(sLog, sText)
		Return If(iFailed = 0, 0, 1)
	End Function
End Module
