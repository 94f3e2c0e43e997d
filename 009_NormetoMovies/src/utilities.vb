' Keeps the media catalog database in step with folders on disk, and shares watched marks between
' machines through a text file. ImportMovies and ImportSeries both list video files through
' SearchFolder, parse titles, years and episode codes out of file names, and write rows with
' batched INSERT text. ImportMovies deletes rows whose files are gone, while ImportSeries purges
' the catalog and rebuilds it. ExportWatchedList writes goWatched entries, built by goWatchedAdd
' as type|date|URI lines, into this computer's section of the sync file, and ImportWatchedList
' applies other sections as UPDATE statements. All of them rely on the shared goDatabase, goLog
' and goOptions objects.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text

Module Utilities
#Region "Import Functions"
    ''' <summary>
    ''' Reconciles the Movies table for the current catalog with the video files directly in the
    ''' catalog folder. Files with no row are inserted, rows whose URI matched a file are kept, and
    ''' rows left unmatched are deleted. Failures are logged through goLog and do not reach the
    ''' caller.
    ''' </summary>
    <DebuggerStepThrough()> Public Sub ImportMovies()
        Try
            goLog.StartProc("Utilities.ImportMovies()")
            goDatabase.Parameters.Clear()
            goDatabase.Parameters.Add("CatalogID", goOptions.Catalog.ID)
            ' oMovies holds the catalog's existing rows. Each row matched below is removed from
            ' it, so after the scan it holds only rows with no file on disk.
            Using oMovies As DataTable = goDatabase.GetDataTable("spGetMovies", "DT")
                If oMovies IsNot Nothing Then
                    If gbIsIDE = True Then goDatabase.DumpDataTable(oMovies)
                    ' sSQL builds one multi-row INSERT. Each new file adds a "(...)," tuple, and
                    ' the trailing comma is trimmed before the statement runs.
                    Dim sSQL As New StringBuilder("INSERT INTO Movies (CatalogID, Title, [Year], URI, Created) VALUES ")
                    Dim sValidCatalog As New StringBuilder
                    Dim iFiles As Integer = 0
                    Dim errors As String = ""
                    ' Throws when the folder is offline or unreadable, so no movie row is deleted below.
                    Directory.EnumerateFileSystemEntries(goOptions.Catalog.URI).Any()
                    ' Only top-level files count, so subfolders are never imported as movies.
                    Dim aFiles As List(Of String) = SearchFolder(goOptions.Catalog.URI, SearchOption.TopDirectoryOnly)
                    For Each sMovieName As String In aFiles
                        sMovieName = StripUnicode(sMovieName)
                        Try
                            ' sURI keeps the full path after StripUnicode, and it is used both for
                            ' matching existing rows and as the stored URI.
                            Dim sURI As String = sMovieName
                            ' Drops the last four characters, the dot and three-letter extension
                            ' that SearchFolder's patterns produce, then keeps the text after the
                            ' last separator. For ...\Some Film (1999).mkv this leaves "Some Film
                            ' (1999)".
                            sMovieName = sMovieName.Remove(sMovieName.Length - 4).Substring(sMovieName.LastIndexOf(Path.DirectorySeparatorChar) + 1)
                            Dim sTitle As String = ""
                            Dim sYear As String = ""
                            Dim iOpen As Integer = sMovieName.LastIndexOf("("c)
                            Dim iClose As Integer = sMovieName.LastIndexOf(")"c)
                            ' Uses the last pair of parentheses, and iOpen > 0 rejects a name that
                            ' starts with "(". For "Some Film (1999)", iOpen is 10 and iClose is
                            ' 15, giving the title "Some Film" and the year text "1999".
                            If iOpen > 0 AndAlso iClose > 0 AndAlso iClose > iOpen Then
                                sTitle = sMovieName.Substring(0, iOpen).Trim()
                                sYear = sMovieName.Substring(iOpen + 1, iClose - iOpen - 1)

                                ' Only exactly four digits count as a year. "Some Film (Extended)"
                                ' fails this test, so it is stored whole with year 0.
                                If sYear.Length = 4 AndAlso Int32.TryParse(sYear, Nothing) Then
                                    ' Good to go!
                                Else
                                    sTitle = sMovieName
                                    sYear = "0"
                                End If
                            Else
                                sTitle = sMovieName
                                sYear = "0"
                            End If
                            ' Matching is on the full path, so a renamed or moved file counts as a
                            ' new movie and its old row is deleted after the scan.
                            Dim drFound As DataRow() = oMovies.Select("URI = " & goDatabase.SQLText(sURI))
                            ' An upper bound of -1 means Select returned no rows.
                            If drFound.GetUpperBound(0) = -1 Then
                                sSQL.Append(String.Format("({0}, {1}, {2}, {3}, {4}),",
                                     goOptions.Catalog.ID,
                                     goDatabase.SQLText(sTitle), sYear,
                                     goDatabase.SQLText(sURI),
                                     goDatabase.SQLDate(Date.Now)))
                                iFiles += 1
                            Else
                                ' Removing the matched row marks it as still present on disk,
                                ' which keeps it out of the delete list.
                                oMovies.Rows.Remove(drFound(0))
                            End If

                            ' Flushes every 100 new tuples so each statement stays bounded, then
                            ' restarts the INSERT prefix.
                            If iFiles = 100 Then
                                goDatabase.Execute(sSQL.ToString.TrimEnd(",".ToCharArray))
                                sSQL.Clear()
                                sSQL.Append("INSERT INTO Movies (CatalogID, Title, [Year], URI, Created) VALUES ")
                                iFiles = 0
                            End If

                        Catch ex As Exception
                            ' A failure affects only this file. Its name is collected and posted
                            ' once, after the loop.
                            errors &= sMovieName & Environment.NewLine
                        End Try
                    Next
                    ' Sends the remaining partial batch. It is skipped when there are no pending
                    ' tuples, because the bare prefix alone is not a complete statement.
                    If iFiles > 0 Then
                        goDatabase.Execute(sSQL.ToString.TrimEnd(",".ToCharArray))
                    End If
                    ' Any row still in oMovies had no file in this scan, so its MovieID joins the
                    ' list for the DELETE.
                    For Each oRow As DataRow In oMovies.Rows
                        sValidCatalog.Append(oRow("MovieID").ToString & ",")
                    Next
                    If sValidCatalog.Length > 0 Then
                        goDatabase.Execute(String.Format("DELETE Movies WHERE MovieID IN({0})", sValidCatalog.ToString.TrimEnd(",".ToCharArray)))
                    End If

                    If errors.Length > 0 Then goLog.Post(errors)
                End If
            End Using
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex)
            ' Stop breaks into the debugger only when running from the IDE. Otherwise the error is
            ' only logged.
            If gbIsIDE = True Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the series catalog from scratch. After a metadata backup and a purge of the
    ''' catalog, it walks the folder tree into an in-memory Series/Season/Episode model. It then
    ''' saves each series and its seasons, followed by one batched INSERT for that series' episodes
    ''' and another for its extras.
    ''' </summary>
    <DebuggerStepThrough()> Public Sub ImportSeries()
        Try
            goLog.StartProc("Utilities.ImportSeries()")
            ' The wait cursor is restored in the Finally block, even when the import fails.
            My.Forms.frmMain.Cursor = Cursors.WaitCursor
            ' Listing the root before the purge means an unreadable root throws here, before
            ' anything is deleted.
            Dim aSeries As IEnumerable(Of String) = Directory.EnumerateDirectories(goOptions.Catalog.URI).ToList
            If Not gbIsIDE Then goDatabase.Execute("Utility.spMetadataBackup")
            goDatabase.Parameters.Add("@CatalogID", goOptions.Catalog.ID)
            goDatabase.Parameters.Add("@PurgeOnly", 1)
            goDatabase.Execute("spDeleteCatalog")
            Dim oCatalog As New Dictionary(Of String, Series)
            Dim aFolders As New List(Of String)
            Dim iSeriesID As Integer = 0
            Dim iSeason As Integer = 0
            Dim sSeasonID As String = "0"
            ' aFolders holds every top-level folder plus each one's non-Extras subfolders, so only
            ' these two levels are scanned. Examples are Show and Show\Season 2.
            aFolders.AddRange(aSeries)
            For Each sSeries As String In aSeries
                Dim aSubFolders As List(Of String) = Directory.EnumerateDirectories(sSeries).ToList
                If aSubFolders.Count > 0 Then
                    ' Iterating backwards keeps the remaining indexes valid while items are
                    ' removed. Extras folders are picked up later as extras of their parent
                    ' folder.
                    For i As Integer = aSubFolders.Count - 1 To 0 Step -1
                        If aSubFolders(i).EndsWith("Extras") Then aSubFolders.RemoveAt(i)
                    Next
                    If aSubFolders.Count > 0 Then aFolders.AddRange(aSubFolders)
                End If
            Next
            For Each sFolder As String In aFolders
                Dim aFiles As List(Of String) = SearchFolder(sFolder, SearchOption.TopDirectoryOnly)
                ' A folder with no video files of its own yields no series. A show folder holding
                ' only season subfolders therefore appears only through those subfolders.
                If aFiles.Count > 0 Then
                    ' The title is the path below the catalog root, with separators turned into "
                    ' - ". With root D:\TV\, the folder D:\TV\Show\Season 2 becomes "Show - Season
                    ' 2".
                    Dim sSeriesTitle As String = sFolder.TrimEnd(Path.DirectorySeparatorChar).Substring(goOptions.Catalog.URI.Length).Replace(Path.DirectorySeparatorChar, " - ")
                    ' Here iSeriesID is only an in-memory key for oCatalog. It is replaced by the
                    ' database ID when the series is saved.
                    Dim oSeries As New Series With {.ID = iSeriesID, .Title = sSeriesTitle}
                    ' iEpisode numbers only the files with no readable code, and it restarts for
                    ' each folder.
                    Dim iEpisode As Integer = 1
                    For Each sFileName As String In aFiles
                        sFileName = StripUnicode(sFileName)
                        Dim sURI As String = sFileName
                        ' Same extension and path trimming as in ImportMovies.
                        sFileName = sFileName.Remove(sFileName.Length - 4).Substring(sFileName.LastIndexOf(Path.DirectorySeparatorChar) + 1)
                        Dim iDash1 As Integer = 0
                        Dim iDash2 As Integer = 0
                        Dim sCode As String = ""
                        Try
                            ' iDash1 ends on the dash of the first " - ", and iDash2 on the next
                            ' dash after it. For "Show - S01E02 - Pilot" they are 5 and 14, so
                            ' sCode becomes Substring(7, 6) = "S01E02".
                            iDash1 = sFileName.IndexOf(" - ", StringComparison.Ordinal)
                            If iDash1 > -1 Then iDash1 += 1
                            iDash2 = If(iDash1 = -1, -1, sFileName.IndexOf("-"c, iDash1 + 1))
                            ' The sum is -2 only when the name has no " - " separator.
                            If iDash1 + iDash2 <> -2 Then
                                ' With no second dash, the code runs to the end of the name and is
                                ' kept only if it has six characters, as in "Show - S01E02".
                                If iDash2 = -1 Then
                                    sCode = sFileName.Substring(iDash1 + 2)
                                    If sCode.Length <> 6 Then sCode = ""
                                Else
                                    ' The length iDash2 - iDash1 - 3 skips the space after the
                                    ' first dash and the space before the second. "Show - 03 -
                                    ' Name" gives "03".
                                    sCode = sFileName.Substring(iDash1 + 2, iDash2 - iDash1 - 3)
                                End If
                            End If
                        Catch ex As Exception
                            If gbIsIDE Then Stop
                            goLog.Post("Failed to parse " & sURI, "", ex)
                            sCode = ""
                        End Try
                        Try
                            Try
                                ' Season rule: no code gives season 0 and a two-character code
                                ' gives season 1. Otherwise characters 1 and 2 of "SxxEyy" are the
                                ' season number.
                                If sCode.Length = 0 Then
                                    iSeason = 0
                                ElseIf sCode.Length = 2 Then
                                    iSeason = 1
                                Else
                                    iSeason = Convert.ToInt32(sCode.Substring(1, 2))
                                End If
                            Catch ex As Exception
                                If gbIsIDE Then Stop
                                goLog.Post("Failed to parse Season from " & sURI, "", ex)
                                ' Logs each character's code point, so hidden characters in the
                                ' code show up in the log.
                                For Each [cChar] As Char In sCode
                                    goLog.Post(String.Format("Char: '{0}' - Unicode Code Point: {1:X4}", [cChar], AscW([cChar])))
                                Next
                                iSeason = 0
                                sCode = ""
                            End Try
                        Finally
                            ' The Finally sets sSeasonID after either path, so the key always
                            ' matches the iSeason used for the new Season.
                            sSeasonID = iSeason.ToString
                        End Try
                        ' Seasons are keyed by the number as text. SeasonCode pads to two digits,
                        ' so season 3 becomes "S03" with zOrder 3.
                        If Not oSeries.Seasons.ContainsKey(sSeasonID) Then
                            oSeries.Seasons.Add(sSeasonID, New Season With {.SeasonCode = "S" & iSeason.ToString("00"), .zOrder = iSeason})
                        End If
                        Dim oEpisode As New Episode With {.URI = sURI}
                        Try
                            ' Uncoded files get sequential codes E01, E02 and so on in
                            ' SearchFolder order, and they keep the full file name as title.
                            If sCode.Length = 0 Then
                                oEpisode.EpisodeCode = "E" & iEpisode.ToString("00")
                                oEpisode.Name = sFileName
                                oEpisode.zOrder = iEpisode
                                iEpisode += 1
                            Else
                                ' A two-character code is the episode number itself, so "03" gives
                                ' E03 with zOrder 3. A longer code keeps everything after "SxxE":
                                ' "S01E01+02" gives E01+02, with zOrder 1 taken from the part
                                ' before "+".
                                If sCode.Length = 2 Then
                                    oEpisode.EpisodeCode = "E" & sCode
                                    oEpisode.zOrder = Convert.ToInt32(sCode)
                                Else
                                    oEpisode.EpisodeCode = "E" & sCode.Substring(4)
                                    oEpisode.zOrder = Convert.ToInt32(sCode.Substring(4).Split("+"c)(0))
                                End If
                                ' When nothing follows the second dash, the episode code doubles
                                ' as the name.
                                If iDash2 = -1 OrElse iDash2 = sFileName.Length - 1 Then
                                    oEpisode.Name = oEpisode.EpisodeCode
                                Else
                                    oEpisode.Name = sFileName.Substring(iDash2 + 2)
                                End If
                            End If
                        Catch ex As Exception
                            If gbIsIDE Then Stop
                            goLog.Post(String.Format("Failed to parse Episode from {0}", sURI), "", ex)
                            ' "X" marks an episode whose code could not be read, and the episode
                            ' is still added below.
                            oEpisode.EpisodeCode = "X"
                            oEpisode.Name = sFileName
                        End Try
                        Try
                            ' Episodes are keyed by code within a season, so two files both coded
                            ' E02 collide. The second is retried under "E02*", and if that key is
                            ' also taken, the file is logged and left out.
                            oSeries.Seasons(sSeasonID).Episodes.Add(oEpisode.EpisodeCode, oEpisode)
                        Catch ex As Exception
                            If gbIsIDE Then Stop
                            goLog.Post(String.Format("Episodes.Add Failed - iSeasonID: {0}, Episode: {1}, {2}", sSeasonID, oEpisode.EpisodeCode, sURI), "", ex)
                            Try
                                oSeries.Seasons(sSeasonID).Episodes.Add(oEpisode.EpisodeCode & "*", oEpisode)
                            Catch ex2 As Exception
                                goLog.Post("Episodes.Add * Failed", "", ex2)
                            End Try
                        End Try
                    Next
                    If Directory.Exists(Path.Combine(sFolder, "Extras")) Then
                        ' Extras are collected recursively under the folder's Extras subfolder and
                        ' sorted by full path.
                        Dim aExtras As List(Of String) = SearchFolder(Path.Combine(sFolder, "Extras"), SearchOption.AllDirectories)
                        If aExtras.Count > 0 Then
                            aExtras.Sort()
                            If oSeries.Extras Is Nothing Then oSeries.Extras = New Dictionary(Of String, Title)
                            For Each sExtraURI As String In aExtras
                                sExtraURI = StripUnicode(sExtraURI)
                                Dim sExtraTitle As String = sExtraURI.Remove(sExtraURI.Length - 4).Substring(sExtraURI.LastIndexOf(Path.DirectorySeparatorChar) + 1)
                                ' Text before the first " - " is dropped, so "Show - Making Of"
                                ' becomes "Making Of". Titles are dictionary keys, so a repeated
                                ' title is logged and skipped.
                                If sExtraTitle.Contains(" - ") Then sExtraTitle = sExtraTitle.Substring(sExtraTitle.IndexOf(" - ", StringComparison.Ordinal) + 3)
                                Try
                                    oSeries.Extras.Add(sExtraTitle, New Title With {.Name = sExtraTitle, .URI = sExtraURI})
                                Catch ex As Exception
                                    If gbIsIDE Then Stop
                                    goLog.Post(String.Format("Error adding Extra {0} from {1}", sExtraTitle, sExtraURI), "", ex)
                                End Try
                            Next
                        End If
                    End If
                    oCatalog.Add(iSeriesID.ToString, oSeries)
                    iSeriesID += 1
                End If
            Next
            goLog.Post(String.Format("Catalog Count: {0}", oCatalog.Count))
            For Each oSeries As Series In oCatalog.Values
                goLog.Post("oSeries " & oSeries.Title)
                goLog.Post("    Seasons Count " & oSeries.Seasons.Count)
                ' One INSERT per series gathers the episodes of all its seasons.
                Dim sEpisodes As New StringBuilder("INSERT INTO Episodes (SeasonID, Episode, Title, URI, zOrder) VALUES ")
                Dim sExtras As New StringBuilder("INSERT INTO SeriesExtras (CatalogID, SeriesID, Title, URI) VALUES ")
                goDatabase.Parameters.Add("@SeriesID", 0)
                goDatabase.Parameters.Add("@Title", oSeries.Title)
                goDatabase.Parameters.Add("@CatalogID", goOptions.Catalog.ID)
                ' The returned value is the database series ID. iSeriesID now holds it, and it
                ' feeds each season and every extras row of this series.
                iSeriesID = goDatabase.GetInt("spSaveSeries", 0)
                For Each oSeason As Season In oSeries.Seasons.Values
                    goDatabase.Parameters.Add("@SeasonID", 0)
                    goDatabase.Parameters.Add("@Season", oSeason.SeasonCode)
                    goDatabase.Parameters.Add("@zOrder", oSeason.zOrder)
                    goDatabase.Parameters.Add("@SeriesID", iSeriesID)
                    ' iSeason is reused to hold the saved season's database ID, which each episode
                    ' tuple of that season references.
                    iSeason = goDatabase.GetInt("spSaveSeason", 0)
                    goLog.Post("    Episode Count " & oSeason.Episodes.Count)
                    For Each oEpisode As Episode In oSeason.Episodes.Values
                        sEpisodes.AppendFormat("({0}, {1}, {2}, {3}, {4}),", iSeason.ToString, goDatabase.SQLText(oEpisode.EpisodeCode), goDatabase.SQLText(oEpisode.Name), goDatabase.SQLText(oEpisode.URI), oEpisode.zOrder.ToString)
                    Next
                Next
                ' Runs once per series, after all its seasons are saved, so every season ID used
                ' in the tuples already exists.
                goDatabase.Execute(sEpisodes.ToString.TrimEnd(",".ToCharArray))
                If oSeries.Extras IsNot Nothing AndAlso oSeries.Extras.Count > 0 Then
                    goLog.Post("    Extras Count " & oSeries.Extras.Count)
                    For Each oExtra As Title In oSeries.Extras.Values
                        ' Extras rows take the catalog's sID and the database series ID saved
                        ' above.
                        sExtras.AppendFormat("({0}, {1}, {2}, {3}),", goOptions.Catalog.sID, iSeriesID.ToString, goDatabase.SQLText(oExtra.Name), goDatabase.SQLText(oExtra.URI))
                    Next
                    goDatabase.Execute(sExtras.ToString.TrimEnd(",".ToCharArray))
                End If
            Next
            ' Like the first backup call, this one runs only outside the IDE, after all series are
            ' saved.
            If Not gbIsIDE Then goDatabase.Execute("EXEC Utility.spMetadataBackup NULL, 1")
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then Stop
        Finally
            My.Forms.frmMain.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Applies watched marks recorded by other machines in the shared sync file. The file has
    ''' sections headed [HOSTALPHA], [HOSTBRAVO] and [HOSTCHARLIE], each holding type|date|URI
    ''' lines. Which sections are read, and which are kept when the file is rewritten, depends on
    ''' this computer's name.
    ''' </summary>
    <DebuggerStepThrough()> Public Sub ImportWatchedList()
        If goOptions.WatchedSync Then
            Try
                goLog.StartProc("Utilities.ImportWatchedList()")
                Dim aLines As New List(Of String)
                ' The type number in each line is a 1-based index into this array, so type 2
                ' updates Episodes.
                Dim aTables As String() = {"Movies", "Episodes", "SeriesExtras"}
                Dim sSQL As String = ""
                Dim sLine As String = ""
                Dim iCount As Integer = 0
                Dim sComputer As String = My.Computer.Name.ToUpper
                If File.Exists(goOptions.WatchedSyncFile) Then
                    Using oReader As New StreamReader(goOptions.WatchedSyncFile)
                        Select Case sComputer
                            ' This machine reads the [HOSTBRAVO] section. Lines up to and
                            ' including that header, and everything from [HOSTCHARLIE] on, are
                            ' copied to aLines. The entries in between are applied but not copied,
                            ' so the rewrite below removes them from the file.
                            Case "HOSTALPHA"
                                Do While Not oReader.EndOfStream
                                    sLine = oReader.ReadLine
                                    aLines.Add(sLine)
                                    If sLine = "[HOSTBRAVO]" Then
                                        Do While Not oReader.EndOfStream
                                            sLine = oReader.ReadLine
                                            If sLine = "[HOSTCHARLIE]" Then
                                                aLines.Add(sLine)
                                                Exit Do
                                            End If
                                            If sLine.Length > 0 Then
                                                Dim aParts As String() = sLine.Split("|"c)
                                                ' aParts(0) is 1, 2 or 3 and picks Movies, Episodes
                                                ' or SeriesExtras. WatchedOn takes the date text from the
                                                ' file.
                                                sSQL &= String.Format("UPDATE {0} SET Watched=1, WatchedOn={1} WHERE URI={2};", aTables(Convert.ToInt32(aParts(0)) - 1), goDatabase.SQLText(aParts(1)), goDatabase.SQLText(aParts(2)))
                                            End If
                                            ' iCount counts every line read inside the section,
                                            ' blank ones included.
                                            iCount += 1
                                        Loop
                                    End If
                                Loop
                            ' This machine reads the [HOSTALPHA] section. It skips the first line,
                            ' taken to be that header, and applies entries until [HOSTBRAVO]. The
                            ' rewritten file has both headers followed by the remaining text,
                            ' which leaves the first section empty.
                            Case "HOSTBRAVO"
                                oReader.ReadLine()
                                Do While Not oReader.EndOfStream
                                    sLine = oReader.ReadLine
                                    If sLine = "[HOSTBRAVO]" Then Exit Do
                                    If sLine.Length > 0 Then
                                        Dim aParts As String() = sLine.Split("|"c)
                                        sSQL &= String.Format("UPDATE {0} SET Watched=1, WatchedOn={1} WHERE URI={2};", aTables(Convert.ToInt32(aParts(0)) - 1), goDatabase.SQLText(aParts(1)), goDatabase.SQLText(aParts(2)))
                                    End If
                                    iCount += 1
                                Loop
                                aLines.Add("[HOSTALPHA]")
                                aLines.Add("[HOSTBRAVO]")
                                ' ReadToEnd takes the rest of the file from the line after
                                ' [HOSTBRAVO], and RemoveEmptyEntries drops blank lines.
                                aLines.AddRange(oReader.ReadToEnd.Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries))
                            ' This machine applies both the [HOSTALPHA] and [HOSTBRAVO] sections
                            ' but adds nothing to aLines. The file is therefore not rewritten, and
                            ' those entries stay.
                            Case "HOSTCHARLIE"
                                Do While Not oReader.EndOfStream
                                    sLine = oReader.ReadLine
                                    If sLine = "[HOSTALPHA]" Then
                                        Do While Not oReader.EndOfStream
                                            sLine = oReader.ReadLine
                                            If sLine.Length > 0 Then
                                                If sLine = "[HOSTBRAVO]" Then Exit Do
                                                Dim aParts As String() = sLine.Split("|"c)
                                                sSQL &= String.Format("UPDATE {0} SET Watched=1, WatchedOn={1} WHERE URI={2};", aTables(Convert.ToInt32(aParts(0)) - 1), goDatabase.SQLText(aParts(1)), goDatabase.SQLText(aParts(2)))
                                            End If
                                            iCount += 1
                                        Loop
                                    End If
                                    ' This is a separate If, not an ElseIf, because the inner loop
                                    ' above exits having just read [HOSTBRAVO], and this test then
                                    ' enters that section at once.
                                    If sLine = "[HOSTBRAVO]" Then
                                        Do While Not oReader.EndOfStream
                                            sLine = oReader.ReadLine
                                            If sLine.Length > 0 Then
                                                If sLine = "[HOSTCHARLIE]" Then Exit Do
                                                Dim aParts As String() = sLine.Split("|"c)
                                                sSQL &= String.Format("UPDATE {0} SET Watched=1, WatchedOn={1} WHERE URI={2};", aTables(Convert.ToInt32(aParts(0)) - 1), goDatabase.SQLText(aParts(1)), goDatabase.SQLText(aParts(2)))
                                            End If
                                            iCount += 1
                                        Loop
                                    End If
                                Loop
                        End Select
                    End Using
                    ' The file is rewritten only when at least one UPDATE was built. All the
                    ' UPDATEs go to the database in one batch first.
                    If sSQL.Length > 0 Then
                        goDatabase.Execute(sSQL)
                        If aLines.Count > 0 Then
                            File.WriteAllText(goOptions.WatchedSyncFile, String.Join(Environment.NewLine, aLines))
                        End If
                    End If
                End If
                goLog.StopProc(String.Format("Items: {0}", iCount))
            Catch ex As Exception
                goLog.StopProc("", ex)
                If gbIsIDE Then Stop
            End Try
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Writes goWatched entries into this computer's section of the sync file. With bFullList,
    ''' goWatched is replaced for the duration by every watched item the database export returns.
    ''' The previous list is restored afterwards, including on failure.
    ''' </summary>
    <DebuggerStepThrough()> Public Sub ExportWatchedList(Optional bFullList As Boolean = False)
        If goOptions.WatchedSync Then
            Dim aSaved As List(Of String) = Nothing
            Try
                goLog.StartProc("Utilities.ExportWatchedList()")
                Dim aLines As New List(Of String)
                Dim sLine As String = ""
                Dim sComputer As String = My.Computer.Name.ToUpper
                If bFullList Then
                    ' The copy lets the session list be restored both after a normal export and in
                    ' the Catch block.
                    aSaved = goWatched.ToList
                    goWatched = New List(Of String)
                    Using oData As SqlDataReader = goDatabase.GetDataReader("Utility.spGetWatchedListExport")
                        While oData.Read
                            ' Column 0 is the type, column 2 the URI and column 1 the watched
                            ' date, passed in goWatchedAdd's own argument order.
                            goWatchedAdd(Convert.ToInt32(oData(0).ToString), oData(2).ToString, Convert.ToDateTime(oData(1).ToString))
                        End While
                    End Using
                End If
                ' With nothing to export, the sync file is left untouched.
                If goWatched.Count > 0 Then
                    If File.Exists(goOptions.WatchedSyncFile) Then
                        Using oReader As New StreamReader(goOptions.WatchedSyncFile)
                            Select Case sComputer
                                ' Entries are inserted just before the [HOSTBRAVO] header, which
                                ' puts them at the end of the [HOSTALPHA] section. Existing lines
                                ' are copied unchanged.
                                Case "HOSTALPHA"
                                    Do While Not oReader.EndOfStream
                                        sLine = oReader.ReadLine
                                        If sLine = "[HOSTBRAVO]" Then aLines.AddRange(goWatched)
                                        aLines.Add(sLine)
                                    Loop
                                Case "HOSTBRAVO"
                                    Do While Not oReader.EndOfStream
                                        sLine = oReader.ReadLine
                                        ' Here the entries go just before [HOSTCHARLIE], at the
                                        ' end of the [HOSTBRAVO] section.
                                        If sLine = "[HOSTCHARLIE]" Then aLines.AddRange(goWatched)
                                        aLines.Add(sLine)
                                    Loop
                                Case "HOSTCHARLIE"
                                    ' The last section runs to the end of the file, so entries are
                                    ' appended there. The split drops blank lines.
                                    aLines.AddRange(oReader.ReadToEnd.Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries))
                                    aLines.AddRange(goWatched)
                            End Select
                        End Using
                    Else
                        ' A new file gets all three headers, with this computer's entries placed
                        ' under its own header.
                        Select Case sComputer
                            Case "HOSTALPHA"
                                aLines.Add("[HOSTALPHA]")
                                aLines.AddRange(goWatched)
                                aLines.Add("[HOSTBRAVO]")
                                aLines.Add("[HOSTCHARLIE]")
                            Case "HOSTBRAVO"
                                aLines.Add("[HOSTALPHA]")
                                aLines.Add("[HOSTBRAVO]")
                                aLines.AddRange(goWatched)
                                aLines.Add("[HOSTCHARLIE]")
                            Case "HOSTCHARLIE"
                                aLines.Add("[HOSTALPHA]")
                                aLines.Add("[HOSTBRAVO]")
                                aLines.Add("[HOSTCHARLIE]")
                                aLines.AddRange(goWatched)
                        End Select
                    End If
                    If aLines.Count > 0 Then
                        File.WriteAllText(goOptions.WatchedSyncFile, String.Join(Environment.NewLine, aLines))
                    End If
                End If
                ' Puts back the session list that the full export temporarily replaced.
                If bFullList Then goWatched = aSaved.ToList
                goLog.StopProc(String.Format("Items: {0}", goWatched.Count))
            Catch ex As Exception
                If aSaved IsNot Nothing Then goWatched = aSaved.ToList
                goLog.StopProc("", ex)
                If gbIsIDE Then Stop
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Appends one sync line, "type|MM/dd/yyyy|URI", to goWatched. An omitted date arrives as
    ''' Date.MinValue and is replaced by today's date.
    ''' </summary>
    <DebuggerStepThrough()> Public Sub goWatchedAdd(iType As Integer, sURI As String, Optional dtWatched As Date = Nothing)
        Try
            If dtWatched = Date.MinValue Then dtWatched = Date.Today
            goWatched.Add(String.Format("{0}|{1}|{2}", iType.ToString, dtWatched.ToString("MM/dd/yyyy"), sURI))
        Catch ex As Exception
            goLog.StartStopProc("Utilities.goWatchedAdd()", "", ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Returns paths of .mkv, .mp4 and .avi files in sFolder, at the top level or recursively as
    ''' eLevel says, grouped by extension in that order. A pattern that fails, for example on a
    ''' missing folder, is skipped. The result may be empty but is never Nothing.
    ''' </summary>
    <DebuggerStepThrough()> Public Function SearchFolder(sFolder As String, eLevel As SearchOption) As List(Of String)
        Try
            goLog.StartProc("Utilities.SearchFolder(" & sFolder & ")")
            Dim aFiles As New List(Of String)
            Dim aFound As String() = Nothing
            Dim aExtensions As String() = {"mkv", "mp4", "avi"}
            For Each sExtension As String In aExtensions
                Try
                    ' Each extension is searched separately, so a failure for one pattern does not
                    ' lose the files found for the others.
                    aFound = Directory.GetFiles(sFolder, "*." & sExtension, eLevel)
                Catch ex As Exception
                    aFound = Nothing
                End Try
                If aFound IsNot Nothing AndAlso aFound.Count > 0 Then
                    If aFiles Is Nothing Then
                        aFiles = aFound.ToList
                    Else
                        aFiles.AddRange(aFound.ToList)
                    End If
                End If
            Next
            goLog.StopProc()
            Return aFiles
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then Stop
            Return New List(Of String)
        End Try
    End Function

End Module
