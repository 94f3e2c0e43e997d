' Stand-in for the update server: "UpdateServer <port> <release version> <installer file>", on 127.0.0.1 only.
' GET /software/?s=<product>&v=<version> answers the release version and the installer's address, a line each;
' GET /download/<name> sends the installer file.
Module UpdateServer
	Sub Main(aArgs As String())
		Dim sPrefix As String = $"http://127.0.0.1:{aArgs(0)}/"
		Dim sRelease As String = aArgs(1)
		Dim sInstaller As String = aArgs(2)
		Dim oListener As New HttpListener()
		oListener.Prefixes.Add(sPrefix)
		oListener.Start()
		Console.WriteLine($"Update server on {sPrefix}")
		Do
			Dim oContext As HttpListenerContext = oListener.GetContext()
			Dim sPath As String = oContext.Request.Url.AbsolutePath
			Dim aBody As Byte()
			If sPath.StartsWith("/software") Then
				aBody = Encoding.UTF8.GetBytes($"{sRelease}{vbLf}{sPrefix}download/{Path.GetFileName(sInstaller)}{vbLf}")
			ElseIf sPath = "/download/" & Path.GetFileName(sInstaller) AndAlso File.Exists(sInstaller) Then
				aBody = File.ReadAllBytes(sInstaller)
			Else
				oContext.Response.StatusCode = 404
				aBody = {}
			End If
			oContext.Response.OutputStream.Write(aBody, 0, aBody.Length)
			oContext.Response.Close()
		Loop
	End Sub
End Module
