' Stand-in for Windows' explorer.exe: "explorer /e,<folder>" opens the folder, "explorer /select,<file>"
' the file's folder, with xdg-open, the desktop's file manager (Debian xdg-utils).
Module Explorer
	Function Main(aArgs As String()) As Integer
		Dim sFolder As String = String.Join(" ", aArgs)
		If sFolder.StartsWith("/e,", StringComparison.OrdinalIgnoreCase) Then sFolder = sFolder.Substring(3)
		sFolder = sFolder.Replace("\"c, Path.DirectorySeparatorChar)
		If sFolder.StartsWith("/select,", StringComparison.OrdinalIgnoreCase) Then sFolder = Path.GetDirectoryName(sFolder.Substring(8))
		If Not Directory.Exists(sFolder) Then Return 1
		Using oProcess As Process = Process.Start(New ProcessStartInfo("xdg-open", $"""{sFolder}""") With {.UseShellExecute = False})
			oProcess.WaitForExit()
			Return oProcess.ExitCode
		End Using
	End Function
End Module
