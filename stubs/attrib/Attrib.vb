' Stand-in for Windows' attrib.exe: "attrib [+r|-r] [+h|-h] [+s|-s] <path with wildcards>".
' Sets the attributes the file system here keeps (read-only); hidden and system have no meaning here and are ignored.
Module Attrib
	Function Main(aArgs As String()) As Integer
		Dim bReadOnly As Boolean? = Nothing
		Dim sPattern As String = ""
		For Each sArg As String In aArgs
			Select Case sArg.ToLowerInvariant
				Case "+r" : bReadOnly = True
				Case "-r" : bReadOnly = False
				Case "+h", "-h", "+s", "-s", "+a", "-a"
				Case Else : sPattern = sArg.Replace("\"c, Path.DirectorySeparatorChar)
			End Select
		Next
		Dim sFolder As String = Path.GetDirectoryName(sPattern)
		If sFolder = "" Then sFolder = "."
		If Not Directory.Exists(sFolder) Then Return 1
		For Each sFile As String In Directory.GetFiles(sFolder, Path.GetFileName(sPattern))
			If bReadOnly.HasValue Then
				Dim oInfo As New FileInfo(sFile)
				oInfo.IsReadOnly = bReadOnly.Value
			End If
			Console.WriteLine(sFile)
		Next
		Return 0
	End Function
End Module
