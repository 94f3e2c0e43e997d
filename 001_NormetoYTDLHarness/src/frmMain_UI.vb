' Handles the history list, drag and drop, resizing, shortcuts and the form's lifetime, and holds
' the history-file and missing-file routines the other parts share. Form_Load builds the columns
' and view list and loads history.data into goHistory. It then selects the last used view so that
' lstView_SelectedIndexChanged fills lvHistory, and starts the tray icon and watchers. FormClosed
' writes goHistory back and stops the watchers. Rows built by the view handler carry the VideoID
' in their Tag and second column, which links them to goHistory and, by substring match, to files
' in the download folder.
#Region "Namespaces' Imports"

Option Strict On

Imports System.Windows.Forms
Imports System.Drawing
Imports Normeto.Debugging
Imports Normeto.Controls
Imports Normeto.Graphics

#End Region

'*****************************************************************************************************************************************************************************************************************************'
'   Form
'*****************************************************************************************************************************************************************************************************************************'
'   Methods
'       UI
'       Actions
'       Toolbar
'*****************************************************************************************************************************************************************************************************************************'
Partial Public Class frmMain

    '*****************************************************************************************************************************************************************************************************************************'
    '   Methods
    '*****************************************************************************************************************************************************************************************************************************'
#Region "UI"

    <DebuggerStepThrough()> _
    Private Sub lvHistory_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvHistory.MouseUp
        ' A new menu is built on each right-click with a selection, and its items carry
        ' ContextMenuItems values in their Tags for ContextMenu_Click.
        If lvHistory.SelectedItems.Count > 0 Then
            If e.Button = MouseButtons.Right Then
                Dim poContextMenuStrip As New ContextMenuStrip With {
                    .ImageScalingSize = New Size(24, 24),
                    .RenderMode = ToolStripRenderMode.Professional,
                    .Renderer = New ToolStripDropDownRenderer()
                }
                poContextMenuStrip.Items.Add("Copy URL", My.Resources.copy_24x24, AddressOf ContextMenu_Click).Tag = ContextMenuItems.CopyURL
                poContextMenuStrip.Items.Add("Open URL", My.Resources.environment_24x24, AddressOf ContextMenu_Click).Tag = ContextMenuItems.OpenURL
                poContextMenuStrip.Items.Add("Re-Download", My.Resources.import2_24x24, AddressOf ContextMenu_Click).Tag = ContextMenuItems.Redownload
                ' Dispose is posted with BeginInvoke instead of being called inside Closed, so it
                ' runs only after the current event handling on the strip has returned. Each menu
                ' is discarded after one use.
                AddHandler poContextMenuStrip.Closed, Sub(s As Object, a As ToolStripDropDownClosedEventArgs) BeginInvoke(New MethodInvoker(AddressOf poContextMenuStrip.Dispose))
                poContextMenuStrip.Show(lvHistory, New System.Drawing.Point(e.X, e.Y))
            End If
        End If
    End Sub

    <DebuggerStepThrough()> _
    Private Sub lvHistory_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvHistory.DoubleClick
        If lvHistory.SelectedItems.Count > 0 Then
            Try
                goLog.StartProc("frmMain_UI.lvHistory_DoubleClick(" & lvHistory.SelectedItems.Item(0).Tag.ToString & ")")

                ' Loops until the player path exists. Each pass shows the options dialog with
                ' validation on. Cancel throws, so control ends in the catch below and nothing is
                ' played.
                While Not IO.File.Exists(goOptions.MPCPath)
                    Using poOptions As New frmOptions()
                        poOptions.ValidateUIOnInit = True
                        poOptions.NotificationOnInit = "Media Player is not a valid exe"
                        If poOptions.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Throw New Exception("Media Player could not be obtained")
                    End Using
                End While

                Dim poUtility As New Utility()
                ' Only the first selected row is played. Every .mp4 whose path contains its
                ' VideoID, matched case-sensitively here, starts its own player process.
                Dim saFiles() As String = poUtility.SearchByExtensions(goOptions.DownloadPath, "mp4", IO.SearchOption.TopDirectoryOnly)
                For Each sFile As String In saFiles
                    If sFile.Contains(lvHistory.SelectedItems.Item(0).Tag.ToString) Then
                        goLog.Post("Playing: " & sFile)
                        Using poProc As New Process()
                            With poProc.StartInfo
                                .FileName = goOptions.MPCPath
                                ' The file path is quoted so that spaces survive, and the /close
                                ' switch follows it.
                                .Arguments = """" & sFile & """ /close"
                            End With
                            poProc.Start()
                        End Using
                    End If
                Next

                goLog.StopProc()
            Catch ex As Exception
                goLog.StopProc(, ex)
                If gbIsIDE Then Stop
            End Try
        End If
    End Sub

    <DebuggerStepThrough()> _
    Private Sub lvHistory_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lvHistory.KeyUp
        If lvHistory.SelectedItems.Count > 0 Then
            If e.KeyCode = Keys.Delete Then
                Try
                    goLog.StartProc("frmMain_UI.lvHistory_KeyUp(Delete)")

                    ' The selection is copied to a list first, so rows can be removed inside the
                    ' loop without changing the collection being enumerated.
                    For Each Item As ListViewItem In lvHistory.SelectedItems.Cast(Of ListViewItem).ToList()
                        Dim poLVI As ListViewItem = Item ' <-- mis en place
                        Dim poHistory As History = goHistory.Find(Function(x As History) x.VideoID = poLVI.Tag.ToString)
                        If Not poHistory Is Nothing Then
                            ' Shift+Delete also drops the history entry. Plain Delete keeps the
                            ' entry and only deletes the file.
                            If e.Shift Then goHistory.Remove(poHistory)

                            Dim poUtility As New Utility()
                            Dim saFiles() As String = poUtility.SearchByExtensions(goOptions.DownloadPath, "mp4", IO.SearchOption.TopDirectoryOnly)
                            For Each sFile As String In saFiles
                                ' Only the first .mp4 whose path contains the VideoID is deleted.
                                ' While the downloads watcher is enabled, it reports this deletion
                                ' to OnDeleted.
                                If sFile.Contains(poHistory.VideoID) Then
                                    goLog.Post("Deleting: " & sFile)
                                    IO.File.Delete(sFile)
                                    Exit For
                                End If
                            Next
                        End If

                        ' The row is removed when Shift is held or missing files are filtered out.
                        ' Otherwise it stays, to be shown as a row with no file.
                        If e.Shift OrElse goOptions.FilterMissing Then poLVI.Remove()
                    Next

                    goLog.StopProc()
                Catch ex As Exception
                    goLog.StopProc(, ex)
                    If gbIsIDE Then Stop
                End Try

            ElseIf e.Control AndAlso e.KeyCode = Windows.Forms.Keys.C Then
                Try
                    goLog.StartProc("frmMain_UI.lvHistory_KeyUp([Ctrl-C])")

                    ' Ctrl+C copies the selected URLs, the same as the context menu item.
                    ContextMenuItems_CopyURL()

                    goLog.StopProc()
                Catch ex As Exception
                    goLog.StopProc(, ex)
                    If gbIsIDE Then Stop
                End Try

            ElseIf e.KeyCode = Windows.Forms.Keys.Return Then
                Try
                    goLog.StartProc("frmMain_UI.lvHistory_KeyUp([Enter])")

                    ' Enter plays the first selected row, the same as a double-click.
                    lvHistory_DoubleClick(Nothing, Nothing)

                    goLog.StopProc()
                Catch ex As Exception
                    goLog.StopProc(, ex)
                    If gbIsIDE Then Stop
                End Try
            End If
        End If
    End Sub

    <DebuggerStepThrough()> _
    Private Sub lvHistorypnlDownloads_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvHistory.DragEnter, pnlDownloads.DragEnter
        Try
            ' The drag is accepted as a copy when any dropped file has the extension .url, matched
            ' case-sensitively, or when the data carries the text/x-moz-url format. Otherwise the
            ' effect is left unchanged.
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                Dim oFSI As IO.FileSystemInfo
                Dim saDropFiles() As String = CType(e.Data.GetData(DataFormats.FileDrop, True), String())

                For Each sDropFile As String In saDropFiles
                    oFSI = New IO.FileInfo(sDropFile)
                    If oFSI.Extension = ".url" Then
                        e.Effect = DragDropEffects.Copy
                        Exit For
                    End If
                Next
            End If
            If e.Data.GetDataPresent("text/x-moz-url") Then
                e.Effect = DragDropEffects.Copy
            End If
        Catch ex As Exception
            goLog.StartStopProc("frmMain_UI.lvHistorypnlDownloads_DragEnter()", , ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub lvHistorypnlDownloads_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvHistory.DragDrop, pnlDownloads.DragDrop
        Try
            goLog.StartProc("frmMain_UI.lvHistorypnlDownloads_DragDrop()")

            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                ' Dropped files take priority over URL data when both formats are present.
                ParseFileDrop(CType(e.Data.GetData("FileDrop", True), String()))
            ElseIf e.Data.GetDataPresent("text/x-moz-url") Then
                Dim msContent As IO.MemoryStream = CType(e.Data.GetData("text/x-moz-url"), IO.MemoryStream)
                ' The text/x-moz-url payload is decoded as UTF-16 text.
                Dim sContent As String = System.Text.Encoding.Unicode.GetString(msContent.ToArray)
                goLog.Post("Temp log, is the href text of the url present here? " & sContent)
                ' Only the text before the first line feed is kept and parsed as the URL. If the
                ' payload has no line feed, IndexOf returns -1, Remove throws, and control ends in
                ' the catch below.
                sContent = sContent.Remove(sContent.IndexOf(System.Convert.ToChar(10)))
                AddControl(BuildControl(ParseURL(sContent)))
            End If

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        Try
            With lvHistory
                If .Columns.Count > 0 Then
                    ' Date and VideoID get 105 pixels each and Title takes the rest, so a client
                    ' area 600 pixels wide leaves 390 for Title. The Count check skips resizes
                    ' that happen before Form_Load adds the columns.
                    .Columns.Item(0).Width = 105
                    .Columns.Item(1).Width = 105
                    .Columns.Item(2).Width = lvHistory.ClientSize.Width - (105 * 2)
                End If
            End With
            ' Download controls are stretched to the new panel width on every resize.
            pnlDownloads_Refresh()
        Catch ex As Exception
            goLog.StartStopProc("frmMain_UI.frmMain_Resize()", , ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub frmMain_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyUp
        Try
            Select Case e.KeyCode
                ' F3 and Ctrl+F both move focus to the search box.
                Case Keys.F3 : txtSearch.Focus()
                Case Keys.F : If e.Control Then txtSearch.Focus()
                Case Keys.V
                    If e.Control Then
                        ' Ctrl+V opens the add dialog filled in with the clipboard text. After it
                        ' closes, each entry left in its list is parsed and queued.
                        If Clipboard.ContainsText Then
                            Dim sURL As String = Clipboard.GetText()
                            Using poAddURL As New frmAddURL(sURL)
                                poAddURL.ShowDialog()
                                For Each Item As Generics.NameValuePair In poAddURL.URL.Items
                                    AddControl(BuildControl(ParseURL(Item.Name)))
                                Next
                            End Using
                        End If
                    End If
            End Select
        Catch ex As Exception
            goLog.StartStopProc("frmMain_UI.frmMain_KeyUp()", , ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            goLog.StartProc(String.Format("frmMain_UI.frmMain_FormClosed({0})", e.CloseReason))

            ' History is saved before the watchers are disposed and the tray icon is removed.
            SaveHistory()
            DisposeWatch()
            ' Dispose tray icon
            poTray.Visible = False
            ' Because the icon is hidden before Dispose, it leaves the notification area straight
            ' away.
            poTray.Dispose()

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            goLog.StartProc("frmMain.Form_Load()")

            tsToolStrip.Renderer = New ToolStripDropDownRenderer()

            ' These are starting widths. frmMain_Resize later sets Date and VideoID to 105 each
            ' and gives Title the rest.
            lvHistory.Columns.Add("Date", 85)
            lvHistory.Columns.Add("VideoID", 115)
            lvHistory.Columns.Add("Title", lvHistory.ClientSize.Width - 202)

            ' A view entry is added for each enabled filter option, in a fixed order, and All is
            ' always added last.
            If goOptions.HFToday = True Then lstView.Items.Add(New ListItem() With {.Text = "Today", .Value = Common.ViewTypes.Today})
            If goOptions.HFYesterday = True Then lstView.Items.Add(New ListItem("Yesterday", Common.ViewTypes.Yesterday))
            If goOptions.HFLast7Days = True Then lstView.Items.Add(New ListItem("Last 7 Days", Common.ViewTypes.Last7Days))
            If goOptions.HFLast14Days = True Then lstView.Items.Add(New ListItem("Last 14 Days", Common.ViewTypes.Last14Days))
            If goOptions.HFThisWeek = True Then lstView.Items.Add(New ListItem("This Week", Common.ViewTypes.ThisWeek))
            If goOptions.HFThisMonth = True Then lstView.Items.Add(New ListItem("This Month", Common.ViewTypes.ThisMonth))
            If goOptions.HFLastWeek = True Then lstView.Items.Add(New ListItem("Last Week", Common.ViewTypes.LastWeek))
            If goOptions.HFLastMonth = True Then lstView.Items.Add(New ListItem("Last Month", Common.ViewTypes.LastMonth))
            If goOptions.HFLast3Months = True Then lstView.Items.Add(New ListItem("Last 3 Months", Common.ViewTypes.Last3Months))
            If goOptions.HFLast6Months = True Then lstView.Items.Add(New ListItem("Last 6 Months", Common.ViewTypes.Last6Months))
            If goOptions.HFThisYear = True Then lstView.Items.Add(New ListItem("This Year", Common.ViewTypes.ThisYear))
            If goOptions.HFLastYear = True Then lstView.Items.Add(New ListItem("Last Year", Common.ViewTypes.LastYear))
            lstView.Items.Add(New ListItem("All", Common.ViewTypes.All))

            ' History is loaded while pbFormLoading still blocks lstView_SelectedIndexChanged.
            ' Clearing the flag afterwards lets the selection below fill the list from the loaded
            ' data.
            LoadHistory()
            pbFormLoading = False

            For Each Item As ListItem In lstView.Items
                ' If HFMRU names a view that is no longer listed, nothing is selected and the list
                ' stays empty until the user picks a view.
                If Item.Value = goOptions.HFMRU Then lstView.SelectedItem = Item
            Next

            InitializeTrayIcon()
            ' InitializeWatch may keep showing the options dialog until the download path exists,
            ' and it starts watching when AutoStartWatch is set.
            InitializeWatch()

            cmdFilterMissing.Image = If(goOptions.FilterMissing, My.Resources.funnel_delete_24x24, My.Resources.funnel_24x24)
            ' The Watch and YouTube buttons are enabled only when their settings are non-empty.
            cmdWatch.Enabled = (goOptions.WatchPath.Length <> 0)
            cmdYouTube.Enabled = (goOptions.YoutubeURL.Length <> 0)

            lvHistory.Focus()
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

#End Region

#Region "Actions"

    ''' <summary>
    ''' Each non-empty line is Created|VideoID|URL|Title. A line with fewer than four fields, or a
    ''' date that won't parse, is skipped and logged; the other lines still load.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LoadHistory()
        Try
            goLog.StartProc("frmMain.LoadHistory()")

            If IO.File.Exists(goOptions.AppPath & "history.data") Then
                Using oReader As New IO.StreamReader(goOptions.AppPath & "history.data")
                    With oReader
                        Dim sLine As String
                        Dim sArray() As String

                        While Not .EndOfStream
                            sLine = .ReadLine
                            If sLine.Length > 0 Then
                                Try
                                    ' Splitting into at most four fields keeps any | in the title,
                                    ' so a|b|c|d|e gives the Title d|e.
                                    sArray = sLine.Split(New Char() {"|"c}, 4)
                                    ' Convert.ToDateTime parses with the current culture. Entries
                                    ' are appended to goHistory, so a second call would add
                                    ' duplicates. Form_Load calls this once.
                                    goHistory.Add(New History() With {.Created = Convert.ToDateTime(sArray(0)), .VideoID = sArray(1), .URL = sArray(2), .Title = sArray(3)})
                                Catch
                                    goLog.Post("Skipped history line: " & sLine)
                                End Try
                            End If
                        End While
                    End With
                End Using
            End If

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub SaveHistory()
        Try
            goLog.StartProc("frmMain.SaveHistory()")
            ' The file is rewritten in full each time, one goHistory entry per line joined with |,
            ' the separator LoadHistory splits on. AppPath is joined directly to the file name, so
            ' here and in LoadHistory it must end with a path separator.
            Using oWriter As New IO.StreamWriter(String.Format("{0}history.data", goOptions.AppPath))
                For Each poResource As History In goHistory
                    oWriter.WriteLine(poResource.Join("|"))
                Next
            End Using
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub ParseFileDrop(ByVal saDropFiles() As String)
        Try
            Dim iLen As Integer

            goLog.StartProc("frmMain.ParseFileDrop()")

            For Each sDropFile As String In saDropFiles
                ' Everything after the last dot is compared with url, case-sensitively.
                ' C:\Links\clip.url gives url and is queued, while CLIP.URL is skipped. With no
                ' dot, LastIndexOf is -1, so the whole path is compared.
                iLen = sDropFile.LastIndexOf("."c) + 1
                If sDropFile.Substring(iLen) = "url" Then
                    ' The shortcut's own path is passed to BuildControl along with the parsed URL.
                    AddControl(BuildControl(ParseURL(ParseShortcut(sDropFile)), sDropFile))
                End If
            Next

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub LVItemsFileCheck()
        Try
            Dim bFileExists As Boolean

            goLog.StartProc("frmMain.LVItemsFileCheck()")

            If IO.Directory.Exists(goOptions.DownloadPath) Then
                ' Build the cache here - currently the cache is a bit over enthusiastic
                If poLVItemsFileCheckCache Is Nothing Then
                    goLog.Post("Re-caching")
                    Dim poUtility As New Utility()
                    ' The cache is filled only when it is empty. OnCreated, OnRenamed and
                    ' OnDeleted clear it for .mp4 files, so the folder is listed again only after
                    ' such a change.
                    poLVItemsFileCheckCache = poUtility.SearchByExtensions(goOptions.DownloadPath, "mp4", IO.SearchOption.TopDirectoryOnly)
                End If

                ' If the search returned Nothing, no row is marked, and the folder is listed again
                ' on the next call.
                If Not poLVItemsFileCheckCache Is Nothing Then
                    ' Rows are copied to a list so they can be removed during the loop.
                    For Each lviActual As ListViewItem In lvHistory.Items.Cast(Of ListViewItem).ToList()
                        bFileExists = False
                        For Each sFile As String In poLVItemsFileCheckCache
                            ' A row has a file when any cached path contains its VideoID, ignoring
                            ' case.
                            If sFile.ToLower.Contains(lviActual.SubItems(1).Text.ToLower) Then
                                bFileExists = True
                                Exit For
                            End If
                        Next

                        If Not bFileExists Then
                            ' A row without a file is removed under the missing-file filter and
                            ' otherwise greyed in all three columns. Rows that have a file are not
                            ' touched.
                            If goOptions.FilterMissing Then
                                lviActual.Remove()
                            Else
                                lviActual.SubItems(0).ForeColor = Color.Gray
                                lviActual.SubItems(1).ForeColor = Color.Gray
                                lviActual.SubItems(2).ForeColor = Color.Gray
                            End If
                        End If
                    Next
                End If
            Else
                goLog.Post("Path Not Found: " & goOptions.DownloadPath)
            End If

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Friend Sub pnlDownloads_Refresh()
        Try
            Dim iWidth As Integer
            goLog.StartProc("frmMain.pnlDownloads_Refresh()")

            ' Each download control gets the panel's client width, with layout suspended so the
            ' panel lays out once at the end.
            iWidth = pnlDownloads.ClientSize.Width
            pnlDownloads.SuspendLayout()
            For Each oControl As Control In pnlDownloads.Controls
                oControl.Width = iWidth
            Next
            pnlDownloads.ResumeLayout()

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

#End Region

    '*****************************************************************************************************************************************************************************************************************************'
    '   Methods
    '*****************************************************************************************************************************************************************************************************************************'
#Region "Toolbar"

    <DebuggerStepThrough()> _
    Private Sub cmdWatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWatch.Click

        Try
            goLog.StartProc("frmMain_Watcher.cmdWatch_Click()")

            ' The click toggles on pbWatch. StartWatch leaves the flag False if it fails, so the
            ' next click tries again.
            If pbWatch Then
                StopWatch()
            Else
                StartWatch()
            End If

            goLog.StopProc("Watch Active: " & pbWatch.ToString())
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub
#End Region

End Class
