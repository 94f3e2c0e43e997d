' Stand-in for the media player that 001 (MPCPath) and 009 NormetoMovies (MediaPlayer) start, which takes
' "<file or .m3u>" /fullscreen /play /close. It "plays" each file in turn: it appends a line
' "play <file>" per file (the lines of an .m3u playlist, or the file itself) to the log file
' named by NORMETO_PLAYER_LOG (default /tmp/normeto-player.log), waits NORMETO_PLAYER_SECONDS
' (default 3) seconds per file, then exits, as /close asks.
Module Program
    Function Main(args As String()) As Integer
        Dim sLog As String = If(Environment.GetEnvironmentVariable("NORMETO_PLAYER_LOG"), "/tmp/normeto-player.log")
        Dim dSeconds As Double = Val(If(Environment.GetEnvironmentVariable("NORMETO_PLAYER_SECONDS"), "3"))
        IO.File.AppendAllText(sLog, "args " & String.Join(" ", args) & Environment.NewLine)
        Dim aFiles = args.Where(Function(a) Not a.StartsWith("/") OrElse IO.File.Exists(a)).ToList
        If aFiles.Count > 0 AndAlso aFiles(0).EndsWith(".m3u", StringComparison.OrdinalIgnoreCase) Then
            aFiles = IO.File.ReadAllLines(aFiles(0)).Where(Function(l) l.Trim.Length > 0).ToList
        End If
        For Each sFile As String In aFiles
            IO.File.AppendAllText(sLog, "play " & sFile & Environment.NewLine)
            Threading.Thread.Sleep(CInt(dSeconds * 1000))
        Next
        Return 0
    End Function
End Module
