' Stand-in for the downloader at the YTDL Harness's YTDLPath setting: it hands the download to
' Debian's yt-dlp (YTDL_REAL, /usr/bin/yt-dlp by default) after pointing the video sites, which
' can't be reached here, at the local VideoSite server (YTDL_LOCAL_BASE, http://127.0.0.1:18089 by
' default):
'   https://www.youtube.com/watch?v=ID          ->  <base>/media/ID.mp4
'   https://www.youtube.com/playlist?list=LIST  ->  <base>/media/ID.mp4 for each ID of <base>/playlist/LIST
'   https://v.redd.it/ID                        ->  <base>/media/ID.mp4
'   https://www.iheart.com/.../title-ID/        ->  <base>/media/ID.mp4
' Every other argument is passed on unchanged. yt-dlp replaces this process (execv), so its output
' reaches the Harness as is and ending this process ends the download.
Imports System.Runtime.InteropServices

Module YtDlp

    <DllImport("libc", SetLastError:=True)>
    Private Function execv(sPath As String, asArgs As String()) As Integer
    End Function

    Sub Main(args As String())
        Dim sBase As String = If(Environment.GetEnvironmentVariable("YTDL_LOCAL_BASE"), "http://127.0.0.1:18089").TrimEnd("/"c)
        Dim sReal As String = If(Environment.GetEnvironmentVariable("YTDL_REAL"), "/usr/bin/yt-dlp")
        Dim lArgs As New List(Of String) From {sReal}

        For Each sArg As String In args
            Dim oWatch As Match = Regex.Match(sArg, "^https?://(www\.)?youtube\.com/watch\?v=([\w-]{11})")
            Dim oList As Match = Regex.Match(sArg, "^https?://(www\.)?youtube\.com/playlist\?list=([\w-]+)")
            Dim oOther As Match = Regex.Match(sArg, "^https?://(v\.redd\.it/|(www\.)?iheart\.com/.*-)([\w]+)/?$")
            If oWatch.Success Then
                lArgs.Add(String.Format("{0}/media/{1}.mp4", sBase, oWatch.Groups(2).Value))
            ElseIf oList.Success Then
                Try
                    Using oClient As New Net.WebClient()
                        Dim sIDs As String = oClient.DownloadString(String.Format("{0}/playlist/{1}", sBase, oList.Groups(2).Value))
                        For Each sID As String In sIDs.Split({vbCr, vbLf, " "}, StringSplitOptions.RemoveEmptyEntries)
                            lArgs.Add(String.Format("{0}/media/{1}.mp4", sBase, sID))
                        Next
                    End Using
                Catch ex As Net.WebException
                    Console.Error.WriteLine("ERROR: [youtube:tab] {0}: {1}", oList.Groups(2).Value, ex.Message)
                    Environment.Exit(1)
                End Try
            ElseIf oOther.Success Then
                lArgs.Add(String.Format("{0}/media/{1}.mp4", sBase, oOther.Groups(3).Value))
            Else
                lArgs.Add(sArg)
            End If
        Next

        lArgs.Add(Nothing)
        execv(sReal, lArgs.ToArray())
        ' execv returns only when it could not start the program.
        Console.Error.WriteLine("ERROR: could not start {0} (errno {1})", sReal, Marshal.GetLastWin32Error())
        Environment.Exit(1)
    End Sub

End Module
