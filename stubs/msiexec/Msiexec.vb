' Stand-in for Windows Installer's msiexec.exe, a host program that can't be had here:
' "msiexec /i <package.msi> [/passive|/quiet|/qb]". It checks that the package is an installer
' database (a compound file) and records it as installed in ~/.local/share/msiexec/installed.log.
' A package that can't be opened ends with 1619 and one that is no installer with 1620, as msiexec does.
Module Msiexec
	Private ReadOnly pbCompoundFile As Byte() = {&HD0, &HCF, &H11, &HE0, &HA1, &HB1, &H1A, &HE1}

	Function Main(aArgs As String()) As Integer
		Dim iInstall As Integer = Array.FindIndex(aArgs, Function(s) s.ToLowerInvariant = "/i")
		If iInstall < 0 OrElse iInstall + 1 >= aArgs.Length Then
			Console.Error.WriteLine("Usage: msiexec /i <package.msi> [/passive|/quiet|/qb]")
			Return 1639
		End If
		Dim sPackage As String = Path.GetFullPath(aArgs(iInstall + 1).Replace("\"c, Path.DirectorySeparatorChar))
		If Not File.Exists(sPackage) Then Return 1619
		Dim bHeader(7) As Byte
		Using oStream As FileStream = File.OpenRead(sPackage)
			If oStream.Read(bHeader, 0, 8) < 8 OrElse Not bHeader.SequenceEqual(pbCompoundFile) Then Return 1620
		End Using
		Dim sFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "msiexec")
		Directory.CreateDirectory(sFolder)
		File.AppendAllText(Path.Combine(sFolder, "installed.log"), $"{DateTime.Now:s} {sPackage}{Environment.NewLine}")
		Console.WriteLine($"Installed {sPackage}")
		Return 0
	End Function
End Module
