' Stand-in for the program that uploads releases (the code names no server): "upload <file>" copies
' the file into the upload folder, $NORMETO_UPLOADS or else ~/.local/share/Normeto/Uploads.
' A missing file ends with exit code 2.
Module Upload
	Function Main(aArgs As String()) As Integer
		If aArgs.Length = 0 Then
			Console.Error.WriteLine("Usage: upload <file>")
			Return 1
		End If
		Dim sFile As String = aArgs(0).Replace("\"c, Path.DirectorySeparatorChar)
		If Not File.Exists(sFile) Then Return 2
		Dim sFolder As String = Environment.GetEnvironmentVariable("NORMETO_UPLOADS")
		If String.IsNullOrEmpty(sFolder) Then sFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Normeto", "Uploads")
		Directory.CreateDirectory(sFolder)
		File.Copy(sFile, Path.Combine(sFolder, Path.GetFileName(sFile)), True)
		Console.WriteLine($"Uploaded {sFile} to {sFolder}")
		Return 0
	End Function
End Module
