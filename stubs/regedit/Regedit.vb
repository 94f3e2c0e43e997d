' Stand-in for Windows' regedit.exe: "regedit /s <file.reg>" imports a .reg file silently.
' Writes its keys and string values into the registry Mono keeps (~/.mono/registry); other value kinds are skipped.
Module Regedit
	Function Main(aArgs As String()) As Integer
		Dim sFile As String = ""
		For Each sArg As String In aArgs
			If sArg.Length > 2 OrElse Not sArg.StartsWith("/") Then sFile = sArg.Trim(""""c)
		Next
		If Not File.Exists(sFile) Then Return 1
		Dim oKey As RegistryKey = Nothing
		Try
			For Each sLine As String In File.ReadAllLines(sFile)
				sLine = sLine.Trim
				If sLine.StartsWith("[") AndAlso sLine.EndsWith("]") Then
					Dim sPath As String = sLine.Trim("["c, "]"c)
					Dim iSlash As Integer = sPath.IndexOf("\"c)
					Dim oRoot As RegistryKey = Nothing
					Select Case sPath.Substring(0, iSlash).ToUpperInvariant
						Case "HKEY_LOCAL_MACHINE" : oRoot = Registry.LocalMachine
						Case "HKEY_CURRENT_USER" : oRoot = Registry.CurrentUser
						Case "HKEY_CLASSES_ROOT" : oRoot = Registry.ClassesRoot
						Case "HKEY_USERS" : oRoot = Registry.Users
					End Select
					If oKey IsNot Nothing Then oKey.Close()
					oKey = If(oRoot Is Nothing, Nothing, oRoot.CreateSubKey(sPath.Substring(iSlash + 1)))
				ElseIf oKey IsNot Nothing AndAlso sLine.StartsWith("""") AndAlso sLine.Contains("""=""") Then
					Dim iEquals As Integer = sLine.IndexOf("""=""")
					' Data is stored exactly as written, so an escaped \\ or \" stays doubled,
					' unlike regedit, which unescapes strings before storing them.
					oKey.SetValue(sLine.Substring(1, iEquals - 1), sLine.Substring(iEquals + 3).TrimEnd(""""c))
				End If
			Next
			Return 0
		Catch ex As Exception
			Console.Error.WriteLine(ex.Message)
			Return 1
		Finally
			If oKey IsNot Nothing Then oKey.Close()
		End Try
	End Function
End Module
