' Handles the main toolbar and the history view selector. The add button queues downloads through
' AddControl(BuildControl(...)), the clear button drops ended downloads from pnlDownloads, and the
' options button applies changed settings to the view list, the two folder watchers and the tray
' icon. lstView_SelectedIndexChanged and txtSearch_KeyUp both refill lvHistory from goHistory and
' then run LVItemsFileCheck, which greys or removes rows whose video file is not in the download
' folder. cmdFilterMissing_Click and cmdOptions_Click reuse the view handler to refresh the list.
#Region "Namespaces' Imports"

Imports System.Windows.Forms
Imports System.Drawing
Imports Normeto.Debugging
Imports Normeto.Controls
Imports Normeto.Graphics

#End Region

'*****************************************************************************************************************************************************************************************************************************'
'   Methods
'*****************************************************************************************************************************************************************************************************************************'
Partial Public Class frmMain
#Region "Toolbar"

    ''' <summary>
    ''' A Shift-click opens the URL creation dialog instead of the add dialog. Only the add path
    ''' queues downloads here.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            goLog.StartProc("frmMain_Toolbar.cmdAdd_Click()")

            If Control.ModifierKeys.HasFlag(Keys.Shift) Then ' Create
                Using poCreateURL As New frmCreateURL()
                    poCreateURL.ShowDialog()
                End Using
            Else ' Add
                Using poAddURL As New frmAddURL()
                    poAddURL.ShowDialog()
                    ' After the dialog closes, each entry left in its URL list is passed through
                    ' ParseURL and queued as its own download control.
                    For Each Item As Generics.NameValuePair In poAddURL.URL.Items
                        AddControl(BuildControl(ParseURL(Item.Name)))
                    Next
                End Using
            End If
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub cmdClearDownloads_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearDownloads.Click
        Try
            goLog.StartProc("frmMain_Toolbar.cmdClearDownloads_Click()")

            ' The loop walks the children from last to first, so removing one does not shift the
            ' indexes still to visit. With three children, indexes 2, 1 and 0 are checked in that
            ' order.
            Dim iMax As Integer = pnlDownloads.Controls.Count - 1
            If iMax > -1 Then
                For iIX As Integer = iMax To 0 Step -1
                    ' The cast expects each child of pnlDownloads to be a ctlDownload, which is
                    ' what AddControl adds.
                    Dim poCD As ctlDownload = pnlDownloads.Controls.Item(iIX)

                    Select Case poCD.State
                        ' Only finished, failed or cancelled downloads are removed. Any other
                        ' state is skipped and stays in the panel.
                        Case ctlDownload.States.Finished, ctlDownload.States.Failed, ctlDownload.States.Cancelled
                        Case Else : Continue For
                    End Select

                    pnlDownloads.Controls.Remove(poCD)
                    ' Each removed control is disposed here, since the panel no longer holds it.
                    poCD.Dispose()
                Next

                ' The remaining controls are stretched to the panel width after the removals.
                pnlDownloads_Refresh()
            End If

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the missing-file filter. The funnel-delete icon shows that the filter is on, the
    ''' same pairing Form_Load uses.
    ''' </summary>
    Private Sub cmdFilterMissing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFilterMissing.Click
        If goOptions.FilterMissing Then
            goOptions.FilterMissing = False
            cmdFilterMissing.Image = My.Resources.funnel_24x24
        Else
            goOptions.FilterMissing = True
            cmdFilterMissing.Image = My.Resources.funnel_delete_24x24
        End If
        ' Refilling through the view handler ends in LVItemsFileCheck, which now removes or greys
        ' rows that have no file.
        lstView_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    <DebuggerStepThrough()> _
    Private Sub cmdOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpenFolder.Click
        Try
            goLog.StartProc("frmMain_Toolbar.cmdOpenFolder_Click()")

            Dim poUtility As New Utility()
            poUtility.OpenExplorerToPath(goOptions.DownloadPath)
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub cmdYouTube_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdYouTube.Click
        Try
            goLog.StartProc("frmMain_Toolbar.cmdYouTube_Click()")

            ' A value containing .exe is treated as a program path with optional arguments, and
            ' anything else is opened as a URL. Example: for "C:\Tools\app.exe" -x with the path
            ' quoted, IndexOf(".exe") is 13, and adding 6 skips .exe, the closing quote and the
            ' space, so the arguments are -x. The path becomes the first 17 characters with the
            ' leading quote trimmed, which is C:\Tools\app.exe.
            If goOptions.YoutubeURL.Contains(".exe") Then ' We have a valid path, but do we have arguments
                Dim sPath As String = goOptions.YoutubeURL
                ' Without quotes the offset is 5, for .exe plus one space. Math.Min keeps the
                ' start inside the string, so C:\app.exe with no arguments gives Substring(10) on
                ' a 10-character string and an empty argument list, where a larger start would
                ' throw.
                Dim sArgs As String = sPath.Substring(Math.Min(sPath.IndexOf(".exe") + If(sPath.Contains("""") = True, 6, 5), sPath.Length))
                sPath = sPath.Substring(0, sPath.IndexOf(".exe") + 4).TrimStart(""""c)

                Using poProc As New Process()
                    With poProc.StartInfo
                        .FileName = sPath
                        .Arguments = sArgs
                    End With
                    poProc.Start()
                End Using
            Else ' We have a URL
                Utility.OpenWithProgram(goOptions.YoutubeURL)
            End If

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
            ' If the program or URL cannot be started, the options dialog opens with the YouTube
            ' URL field marked invalid.
            Using poOptions As New frmOptions()
                poOptions.InvalidateControl({"txtYouTubeURL"})
                poOptions.ShowDialog()
            End Using
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub cmdOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOptions.Click
        Try
            goLog.StartProc("frmMain_Toolbar.cmdOptions_Click()")

            Using Options As New frmOptions()
                If Options.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' Saves the view that was showing before the options changed, so it can be
                    ' selected again after lstView is rebuilt.
                    Dim iLVT As Common.ViewTypes = CType(CType(lstView.SelectedItem, ListItem).Value, Common.ViewTypes)
                    With goOptions
                        ' A view that the options just hid falls back to All. All has no option of
                        ' its own and is always listed.
                        Select Case iLVT
                            Case Common.ViewTypes.Today : If .HFToday = False Then iLVT = Common.ViewTypes.All
                            Case Common.ViewTypes.Yesterday : If .HFYesterday = False Then iLVT = Common.ViewTypes.All
                            Case Common.ViewTypes.Last7Days : If .HFLast7Days = False Then iLVT = Common.ViewTypes.All
                            Case Common.ViewTypes.Last14Days : If .HFLast14Days = False Then iLVT = Common.ViewTypes.All
                            Case Common.ViewTypes.ThisWeek : If .HFThisWeek = False Then iLVT = Common.ViewTypes.All
                            Case Common.ViewTypes.ThisMonth : If .HFThisMonth = False Then iLVT = Common.ViewTypes.All
                            Case Common.ViewTypes.LastWeek : If .HFLastWeek = False Then iLVT = Common.ViewTypes.All
                            Case Common.ViewTypes.LastMonth : If .HFLastMonth = False Then iLVT = Common.ViewTypes.All
                            Case Common.ViewTypes.Last3Months : If .HFLast3Months = False Then iLVT = Common.ViewTypes.All
                            Case Common.ViewTypes.Last6Months : If .HFLast6Months = False Then iLVT = Common.ViewTypes.All
                            Case Common.ViewTypes.ThisYear : If .HFThisYear = False Then iLVT = Common.ViewTypes.All
                            Case Common.ViewTypes.LastYear : If .HFLastYear = False Then iLVT = Common.ViewTypes.All
                        End Select

                        ' Rebuilds the view list in the same fixed order as Form_Load, with All
                        ' last.
                        lstView.Items.Clear()
                        If .HFToday = True Then lstView.Items.Add(New ListItem() With {.Text = "Today", .Value = Common.ViewTypes.Today})
                        If .HFYesterday = True Then lstView.Items.Add(New ListItem("Yesterday", Common.ViewTypes.Yesterday))
                        If .HFLast7Days = True Then lstView.Items.Add(New ListItem("Last 7 Days", Common.ViewTypes.Last7Days))
                        If .HFLast14Days = True Then lstView.Items.Add(New ListItem("Last 14 Days", Common.ViewTypes.Last14Days))
                        If .HFThisWeek = True Then lstView.Items.Add(New ListItem("This Week", Common.ViewTypes.ThisWeek))
                        If .HFThisMonth = True Then lstView.Items.Add(New ListItem("This Month", Common.ViewTypes.ThisMonth))
                        If .HFLastWeek = True Then lstView.Items.Add(New ListItem("Last Week", Common.ViewTypes.LastWeek))
                        If .HFLastMonth = True Then lstView.Items.Add(New ListItem("Last Month", Common.ViewTypes.LastMonth))
                        If .HFLast3Months = True Then lstView.Items.Add(New ListItem("Last 3 Months", Common.ViewTypes.Last3Months))
                        If .HFLast6Months = True Then lstView.Items.Add(New ListItem("Last 6 Months", Common.ViewTypes.Last6Months))
                        If .HFThisYear = True Then lstView.Items.Add(New ListItem("This Year", Common.ViewTypes.ThisYear))
                        If .HFLastYear = True Then lstView.Items.Add(New ListItem("Last Year", Common.ViewTypes.LastYear))
                        lstView.Items.Add(New ListItem("All", Common.ViewTypes.All))

                        ' Reselects the last used view. Setting SelectedItem after the Clear
                        ' raises SelectedIndexChanged, which refills the history. If that view is
                        ' now hidden, All is selected instead.
                        For Each Item As ListItem In lstView.Items
                            If Item.Value = iLVT Then
                                lstView.SelectedItem = Item
                                .HFMRU = Item.Value ' <-- save enum value
                            End If
                        Next

                        ' A changed watch path is applied to an existing watcher. The watcher is
                        ' switched off while its Path changes and switched back on only if
                        ' watching is active. If no watcher exists yet, StartWatch creates one
                        ' with the new path.
                        If .WatchPath <> Options.WatchPathOld Then
                            If Not poWatchFSW Is Nothing Then
                                poWatchFSW.EnableRaisingEvents = False
                                poWatchFSW.Path = .WatchPath 'set the path to watch  

                                If pbWatch Then
                                    poWatchFSW.EnableRaisingEvents = True 'begin watching
                                End If
                            End If
                        End If

                        If .DownloadPath <> Options.DownloadPathOld Then
                            ' The downloads watcher runs whether or not watching is active, so
                            ' after it is pointed at the new path it is re-enabled regardless of
                            ' pbWatch.
                            poDownloadsFSW.EnableRaisingEvents = False
                            poDownloadsFSW.Path = .DownloadPath 'set the path to watch  
                            poDownloadsFSW.EnableRaisingEvents = True 'begin watching
                        End If

                        If .WatchDownloads Then
                            ' Removing before adding leaves exactly one OnCreated subscription
                            ' however often this runs, because RemoveHandler on a handler that is
                            ' not attached does nothing.
                            RemoveHandler poDownloadsFSW.Created, AddressOf OnCreated
                            AddHandler poDownloadsFSW.Created, AddressOf OnCreated
                        Else
                            RemoveHandler poDownloadsFSW.Created, AddressOf OnCreated ' also cleared in StartWatch
                        End If
                        ' An empty YoutubeURL disables the YouTube button, and BuildTrayIconMenu
                        ' checks the button before offering its own YouTube item.
                        cmdYouTube.Enabled = (.YoutubeURL.Length > 0)
                        LoadFormProperties() ' transparency
                        InitializeTrayIcon() ' minimize option
                    End With
                End If
            End Using
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub lstView_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstView.SelectedIndexChanged
        ' This handler is skipped while pbFormLoading is True. Form_Load clears the flag after
        ' LoadHistory, so the selection it then makes triggers the first fill.
        If pbFormLoading = False Then
            Try
                Dim dtStartDate, dtEndDate As DateTime
                goLog.StartProc(String.Format("frmMain_Toolbar.lstView_SelectedIndexChanged(IX: {0})", lstView.SelectedIndex.ToString()))

                ' Rows are cleared before BeginUpdate, and the Finally block always calls
                ' EndUpdate and re-fits the columns, even on failure.
                lvHistory.Items.Clear()
                lvHistory.BeginUpdate()

                If Not lstView.SelectedItem Is Nothing Then
                    Dim iLVT As Common.ViewTypes = CType(CType(lstView.SelectedItem, ListItem).Value, Common.ViewTypes)
                    goOptions.HFMRU = iLVT ' <-- save enum value

                    ' All lists every entry without a date test and jumps straight to the file
                    ' check. Inserting each row at index 0 reverses the goHistory order, so its
                    ' last entry is shown first.
                    If iLVT = Common.ViewTypes.All Then ' all special case
                        For Each poResource As History In goHistory
                            With lvHistory.Items.Insert(0, poResource.Created.ToString("MM/dd/yyyy"))
                                .SubItems.Add(poResource.VideoID)
                                .SubItems.Add(poResource.Title)
                                .Tag = poResource.VideoID
                            End With
                        Next
                        GoTo LVItemsFileCheck
                    End If

                    ' Each range includes its start and excludes its end, compared on the full
                    ' Created value. Ranges that run up to today end at tomorrow's midnight, so
                    ' all of today is included.
                    Select Case iLVT
                        Case Common.ViewTypes.Today
                            dtStartDate = System.DateTime.Today
                            dtEndDate = System.DateTime.Today.AddDays(1)
                        Case Common.ViewTypes.Yesterday
                            dtStartDate = System.DateTime.Today.AddDays(-1)
                            dtEndDate = System.DateTime.Today
                        ' Today minus 7 up to tomorrow covers eight calendar days, seven back plus
                        ' today. Last 14 Days likewise covers fifteen.
                        Case Common.ViewTypes.Last7Days
                            dtStartDate = System.DateTime.Today.AddDays(-7)
                            dtEndDate = System.DateTime.Today.AddDays(1)
                        Case Common.ViewTypes.Last14Days
                            dtStartDate = System.DateTime.Today.AddDays(-14)
                            dtEndDate = System.DateTime.Today.AddDays(1)
                        ' DayOfWeek counts Sunday as 0, so on a Wednesday (3) this week starts
                        ' three days back, on Sunday.
                        Case Common.ViewTypes.ThisWeek
                            ' Last 'Sunday
                            dtStartDate = System.DateTime.Today.AddDays(0 - System.DateTime.Today.DayOfWeek)
                            dtEndDate = System.DateTime.Today.AddDays(1)
                        ' Last week runs from the Sunday before this week's Sunday up to this
                        ' week's Sunday, which is excluded. On a Wednesday that is 10 days back to
                        ' 3 days back.
                        Case Common.ViewTypes.LastWeek
                            ' Last 'Sunday
                            dtStartDate = System.DateTime.Today.AddDays(0 - System.DateTime.Today.DayOfWeek - 7)
                            ' And a week on and we're done
                            dtEndDate = dtStartDate.AddDays(7)
                        Case Common.ViewTypes.ThisMonth
                            dtStartDate = New System.DateTime(System.DateTime.Today.Year, System.DateTime.Today.Month, 1)
                            dtEndDate = System.DateTime.Today.AddDays(1)
                        ' For a day in month 3, the range starts on day 1 of month 2 and ends on
                        ' day 1 of month 3. In month 1, AddMonths(-1) gives month 12 of the
                        ' previous year, and its Year is used.
                        Case Common.ViewTypes.LastMonth
                            dtStartDate = New System.DateTime(System.DateTime.Today.AddMonths(-1).Year, System.DateTime.Today.AddMonths(-1).Month, 1)
                            dtEndDate = dtStartDate.AddMonths(1)
                        Case Common.ViewTypes.Last3Months
                            ' The range starts on day 1 of the month three back, so in month 5 it
                            ' begins on day 1 of month 2 and runs through today.
                            dtStartDate = New System.DateTime(System.DateTime.Today.AddMonths(-3).Year, System.DateTime.Today.AddMonths(-3).Month, 1)
                            dtEndDate = System.DateTime.Today.AddDays(1)
                        Case Common.ViewTypes.Last6Months
                            dtStartDate = New System.DateTime(System.DateTime.Today.AddMonths(-6).Year, System.DateTime.Today.AddMonths(-6).Month, 1)
                            dtEndDate = System.DateTime.Today.AddDays(1)
                        ' This year runs from 1 January to 1 January of the next year. Last year
                        ' runs from 1 January of the previous year to 1 January of this one.
                        Case Common.ViewTypes.ThisYear
                            dtStartDate = New System.DateTime(System.DateTime.Today.Year, 1, 1)
                            dtEndDate = dtStartDate.AddYears(1)
                        Case Common.ViewTypes.LastYear
                            dtStartDate = New System.DateTime(System.DateTime.Today.AddYears(-1).Year, 1, 1)
                            dtEndDate = New System.DateTime(System.DateTime.Today.Year, 1, 1)
                    End Select

                    For Each poResource As History In goHistory
                        If System.DateTime.Compare(poResource.Created, dtStartDate) >= 0 AndAlso System.DateTime.Compare(poResource.Created, dtEndDate) < 0 Then
                            With lvHistory.Items.Insert(0, poResource.Created.ToString("MM/dd/yyyy"))
                                .SubItems.Add(poResource.VideoID)
                                .SubItems.Add(poResource.Title)
                                .Tag = poResource.VideoID
                            End With
                        End If
                    Next
                End If

LVItemsFileCheck:
                LVItemsFileCheck()
                goLog.StopProc()
            Catch ex As Exception
                goLog.StopProc(, ex)
                If gbIsIDE Then Stop
                ' On failure the list is left empty rather than partly filled.
                lvHistory.Items.Clear()
            Finally
                lvHistory.EndUpdate()
                frmMain_Resize(Nothing, Nothing)
            End Try
        End If
    End Sub

    <DebuggerStepThrough()> _
    Private Sub txtSearch_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyUp
        Try
            ' An empty box restores the selected view, which runs its own file check.
            If txtSearch.Text.Length = 0 Then
                lstView_SelectedIndexChanged(Nothing, Nothing)
            Else
                lvHistory.Items.Clear()
                lvHistory.BeginUpdate()

                goHistory.ForEach(Sub(ByVal x As History)
                                      ' The search covers all of goHistory whatever view is
                                      ' selected. A row matches when the text equals its VideoID
                                      ' or appears in its Title, both ignoring case.
                                      If x.VideoID.ToLower = txtSearch.Text.ToLower OrElse x.Title.ToLower.Contains(txtSearch.Text.ToLower) Then
                                          lvHistory.Items.Insert(0, x.ToLVI)
                                      End If
                                  End Sub)
            End If
        Catch ex As Exception
            goLog.StartStopProc("frmMain_Toolbar.txtSearch_KeyUp()", , ex)
            If gbIsIDE Then Stop
        Finally
            ' EndUpdate, column fitting and the file check run after every key, whether or not
            ' anything matched.
            lvHistory.EndUpdate()
            frmMain_Resize(Nothing, Nothing)
            LVItemsFileCheck()
        End Try
    End Sub
#End Region

End Class
