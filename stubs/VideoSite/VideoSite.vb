' Stand-in for the video sites (YouTube, v.redd.it, iHeart) that the YTDL Harness downloads from,
' which can't be reached here: a small HTTP server on 127.0.0.1 that serves the media files of one
' folder. yt-dlp/yt-dlp.vb points the sites' addresses at it.
'   GET /media/<id>.mp4    the file <folder>/<id>.mp4 as video/mp4, sent in 64 KB pieces with a
'                          short pause after each, so a download shows progress and can be cancelled
'   GET /playlist/<list>   the file <folder>/<list>.txt (video IDs, one a line) as text/plain
'   anything else          404 Not Found
' Usage: mono VideoSite.exe <folder> [port]      (port 18089 when none is given)
Public Module Server

    Public Sub Main(args As String())
        If args.Length = 0 Then
            Console.Error.WriteLine("Usage: VideoSite.exe <media folder> [port]")
            Environment.Exit(2)
        End If
        Dim iPort As Integer = If(args.Length > 1, Integer.Parse(args(1)), 18089)
        Start(args(0), iPort)
        Console.WriteLine("Serving {0} on http://127.0.0.1:{1}/", Path.GetFullPath(args(0)), iPort)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>
    ''' Starts answering on http://127.0.0.1:iPort/ on a background thread. Stop the returned
    ''' listener to end it.
    ''' </summary>
    Public Function Start(sFolder As String, iPort As Integer) As HttpListener
        Dim oListener As New HttpListener()
        oListener.Prefixes.Add(String.Format("http://127.0.0.1:{0}/", iPort))
        oListener.Start()
        Dim oThread As New Threading.Thread(Sub() Listen(oListener, sFolder)) With {.IsBackground = True}
        oThread.Start()
        Return oListener
    End Function

    Private Sub Listen(oListener As HttpListener, sFolder As String)
        While oListener.IsListening
            Try
                Dim oContext As HttpListenerContext = oListener.GetContext()
                Threading.ThreadPool.QueueUserWorkItem(Sub(o) Answer(oContext, sFolder))
            Catch ex As Exception
                ' GetContext throws once the listener is stopped.
            End Try
        End While
    End Sub

    Private Sub Answer(oContext As HttpListenerContext, sFolder As String)
        Dim oResponse As HttpListenerResponse = oContext.Response
        Try
            Dim sPath As String = Uri.UnescapeDataString(oContext.Request.Url.AbsolutePath)
            Dim sName As String = Path.GetFileName(sPath)
            Dim sFile As String = ""
            Dim sType As String = ""
            If sPath.StartsWith("/media/") AndAlso sName.EndsWith(".mp4") Then
                sFile = Path.Combine(sFolder, sName)
                sType = "video/mp4"
            ElseIf sPath.StartsWith("/playlist/") Then
                sFile = Path.Combine(sFolder, sName & ".txt")
                sType = "text/plain"
            End If
            Console.WriteLine("{0} {1}", oContext.Request.HttpMethod, sPath)

            If sFile.Length = 0 OrElse Not File.Exists(sFile) Then
                oResponse.StatusCode = 404
                Exit Sub
            End If

            oResponse.ContentType = sType
            Using oStream As FileStream = File.OpenRead(sFile)
                oResponse.ContentLength64 = oStream.Length
                If oContext.Request.HttpMethod = "HEAD" Then Exit Sub
                Dim abBuffer(65535) As Byte
                Dim iRead As Integer = oStream.Read(abBuffer, 0, abBuffer.Length)
                While iRead > 0
                    oResponse.OutputStream.Write(abBuffer, 0, iRead)
                    If sType = "video/mp4" Then Threading.Thread.Sleep(20)
                    iRead = oStream.Read(abBuffer, 0, abBuffer.Length)
                End While
            End Using
        Catch ex As Exception
            ' The client went away, e.g. a cancelled download.
        Finally
            Try
                oResponse.Close()
            Catch
            End Try
        End Try
    End Sub

End Module
