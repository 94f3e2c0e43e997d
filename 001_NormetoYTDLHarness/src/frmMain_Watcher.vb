' Runs the two folder watchers. The downloads watcher is created once in InitializeWatch and stays
' on to track renamed and deleted .mp4 files. The watch-folder watcher looks for new .url
' shortcuts; it is created by the first StartWatch and then switched on and off by StartWatch and
' StopWatch. OnCreated is attached to the downloads watcher as well only while watching is on with
' WatchDownloads set. Watcher events arrive off the UI thread, so AddControl and
' CheckIfDeletedInLV call themselves again on it. The .mp4 handlers clear the file cache that
' LVItemsFileCheck rebuilds.
#Region "Namespaces' Imports"

Option Strict On

Imports System.Windows.Forms
Imports System.Drawing
Imports Normeto.Debugging
Imports Normeto.Controls
Imports Normeto.Graphics

#End Region

Partial Public Class frmMain

#Region "Watcher"

    <DebuggerStepThrough()> _
    Private Sub InitializeWatch()
        Try
            goLog.StartProc("frmMain_Watcher.InitializeWatch()")

            ' Keeps showing the options dialog until the download folder exists. Cancel throws,
            ' control ends in the catch, and no watcher is created or started.
            While Not IO.Directory.Exists(goOptions.DownloadPath)
                Using poOptions As New frmOptions()
                    poOptions.ValidateUIOnInit = True
                    poOptions.NotificationOnInit = "Download Path is not a valid path"
                    If poOptions.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Throw New Exception("Download Path could not be obtained")
                End Using
            End While

            If poDownloadsFSW Is Nothing Then
                ' Created once, this watcher checks every file name at the top level only. Renamed
                ' and Deleted are attached here for its whole life.
                poDownloadsFSW = New IO.FileSystemWatcher(goOptions.DownloadPath)
                With poDownloadsFSW
                    .Filter = "*.*"
                    .IncludeSubdirectories = False
                    AddHandler .Renamed, AddressOf OnRenamed
                    AddHandler .Deleted, AddressOf OnDeleted
                End With
            End If
            poDownloadsFSW.EnableRaisingEvents = True 'begin watching

            ' StartWatch changes this watcher's Created subscription, so the watcher is created
            ' and enabled first.
            If goOptions.AutoStartWatch Then StartWatch()

            goLog.StopProc("Watch Active: " & pbWatch.ToString())
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub StartWatch()
        Dim poNVP As Generics.NameValuePair
        Dim saFiles() As String
        Dim saWatch() As String
        Dim saDownloads() As String
        Dim sShortcut As String
        Dim sURL As String
        Dim poUtility As Utility

        Try
            goLog.StartProc("frmMain_Watcher.StartWatch()")

            'check if watch path is valid
            While Not IO.Directory.Exists(goOptions.WatchPath)
                Using poOptions As New frmOptions()
                    poOptions.ValidateUIOnInit = True
                    poOptions.NotificationOnInit = "Watch Path is not a valid path"
                    If poOptions.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Throw New Exception("Watch Path could not be obtained")
                End Using
            End While

            While Not IO.Directory.Exists(goOptions.DownloadPath)
                Using poOptions As New frmOptions()
                    poOptions.ValidateUIOnInit = True
                    poOptions.NotificationOnInit = "Download Path is not a valid path"
                    If poOptions.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Throw New Exception("Download Path could not be obtained")
                End Using
            End While

            ' With WatchDownloads on, both watchers would raise OnCreated for the same shortcut if
            ' the folders matched. The user must therefore choose different paths or cancel.
            While goOptions.WatchDownloads AndAlso goOptions.WatchPath = goOptions.DownloadPath
                Using poOptions As New frmOptions()
                    poOptions.ValidateUIOnInit = True
                    poOptions.NotificationOnInit = "Watch Path cannot be the same as the Download Path when both are being Watched."
                    If poOptions.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Throw New Exception("Download Path could not be obtained")
                End Using
            End While

            ' Shortcuts already in either folder are collected only when watching starts from off.
            If Not pbWatch Then
                saFiles = New String() {}
                poUtility = New Utility()
                saWatch = poUtility.SearchByExtensions(goOptions.WatchPath, "url", IO.SearchOption.TopDirectoryOnly)
                saDownloads = poUtility.SearchByExtensions(goOptions.DownloadPath, "url", IO.SearchOption.TopDirectoryOnly)
                If Not saWatch Is Nothing Then
                    ' Merges both lists, either of which may be Nothing. Two watch files and three
                    ' download files give five entries, with the download ones copied from index
                    ' 2.
                    Array.Resize(saFiles, saWatch.Length)
                    Array.Copy(saWatch, saFiles, saWatch.Length)
                    If Not saDownloads Is Nothing Then
                        Array.Resize(saFiles, CInt(saFiles.Length + saDownloads.Length))
                        Array.Copy(saDownloads, 0, saFiles, saWatch.Length, saDownloads.Length)
                    End If
                ElseIf Not saDownloads Is Nothing Then
                    Array.Resize(saFiles, saDownloads.Length)
                    Array.Copy(saDownloads, saFiles, saDownloads.Length)
                End If

                If saFiles.Length > 0 Then
                    Using poAddURL As New frmAddURL()
                        For Each sFile As String In saFiles
                            sShortcut = ParseShortcut(sFile)
                            sURL = ParseURL(sShortcut).Trim()
                            ' Shortcuts that parse to an empty URL are left out. Each kept URL is
                            ' paired with its shortcut path.
                            If sURL.Length > 0 Then
                                poAddURL.URL.Add(sURL, sFile)
                            End If
                        Next

                        If poAddURL.URL.Count > 0 Then
                            ' The dialog is not shown when no URL was found, and nothing is queued
                            ' unless the user confirms with OK.
                            If poAddURL.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                                For Each poNVP In poAddURL.URL.Items
                                    AddControl(BuildControl(poNVP.Name, poNVP.Value))
                                Next
                            End If
                        End If
                    End Using
                End If
            End If

            If poWatchFSW Is Nothing Then
                ' This watcher is created on the first start with the current WatchPath.
                ' cmdOptions_Click applies later path changes.
                poWatchFSW = New IO.FileSystemWatcher(goOptions.WatchPath)
                With poWatchFSW
                    ' Only .url files in the watch folder itself raise OnCreated.
                    .Filter = "*.url"
                    .IncludeSubdirectories = False
                    AddHandler .Created, AddressOf OnCreated
                End With
            End If
            poWatchFSW.EnableRaisingEvents = True 'begin watching

            poDownloadsFSW.EnableRaisingEvents = False
            ' Removing before adding keeps OnCreated attached at most once across repeated starts.
            RemoveHandler poDownloadsFSW.Created, AddressOf OnCreated
            If goOptions.WatchDownloads Then
                AddHandler poDownloadsFSW.Created, AddressOf OnCreated
                poDownloadsFSW.EnableRaisingEvents = True
            End If
            poDownloadsFSW.EnableRaisingEvents = True

            cmdWatch.Image = My.Resources.StopWatch_24x24
            cmdWatch.ToolTipText = "Stop Folder Watch"
            ' pbWatch is set last, so a failure earlier in this method leaves watching marked off.
            pbWatch = True

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub StopWatch()
        Try
            goLog.StartProc("frmMain_Watcher.StopWatch()")

            ' This method runs only while pbWatch is True, because cmdWatch_Click and the tray
            ' menu both check the flag, so poWatchFSW already exists. The downloads watcher keeps
            ' running for renames and deletions and loses at most its OnCreated handler.
            poWatchFSW.EnableRaisingEvents = False
            If goOptions.WatchDownloads Then
                poDownloadsFSW.EnableRaisingEvents = False
                RemoveHandler poDownloadsFSW.Created, AddressOf OnCreated
                poDownloadsFSW.EnableRaisingEvents = True
            End If
            cmdWatch.Image = My.Resources.StartWatch_24x24
            cmdWatch.ToolTipText = "Start Folder Watch"
            pbWatch = False

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Overloads Sub OnCreated(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        ' The last three characters of the name are checked against url,mp4, and names shorter
        ' than three characters are ignored. For example, clip.mp4 gives mp4 and passes.
        If e.Name.Length >= 3 AndAlso "url,mp4".Contains(e.Name.Substring(e.Name.Length - 3)) Then
            Try
                goLog.StartProc(String.Format("frmMain_Watcher.OnCreated(,{0})", e.FullPath))

                If e.FullPath.EndsWith(".url") Then
                    System.Threading.Thread.Sleep(250)
                    ' This runs on a watcher thread. AddControl moves to the UI thread before it
                    ' touches pnlDownloads.
                    AddControl(BuildControl(ParseURL(ParseShortcut(e.FullPath)), e.FullPath))
                ElseIf e.FullPath.EndsWith(".mp4") Then
                    ' A new .mp4 only clears the file cache, so the next LVItemsFileCheck lists
                    ' the folder again.
                    poLVItemsFileCheckCache = Nothing
                End If

                goLog.StopProc()
            Catch ex As Exception
                goLog.StopProc(, ex)
                If gbIsIDE Then Stop
            End Try
        End If
    End Sub

    <DebuggerStepThrough()> _
    Private Overloads Sub OnRenamed(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs)
        ' Only renames whose new name ends in .mp4 are handled.
        If e.Name.EndsWith(".mp4") Then
            Try
                goLog.StartProc(String.Format("frmMain_Watcher.OnRenamed(,{0})", e.OldFullPath))

                ' Only the first history entry whose Title equals the old file name is updated.
                For Each poResource As History In goHistory
                    If poResource.Title = e.OldName Then
                        goLog.Post(String.Format("Matched {0}", e.OldFullPath))
                        poResource.Title = e.Name
                        Exit For
                    End If
                Next
                ' A finished download renames its .part file to .mp4, which makes the
                ' missing-file cache stale.
                poLVItemsFileCheckCache = Nothing

                goLog.StopProc()
            Catch ex As Exception
                goLog.StopProc(, ex)
                If gbIsIDE Then Stop
            End Try
        End If
    End Sub

    <DebuggerStepThrough()> _
    Private Overloads Sub OnDeleted(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        If e.Name.EndsWith(".mp4") Then
            Try
                goLog.StartProc(String.Format("frmMain_Watcher.OnDeleted(,{0})", e.Name))

                ' e.Name is the file name relative to the download folder. The matching row is
                ' greyed or removed on the UI thread.
                CheckIfDeletedInLV(e.Name)
                poLVItemsFileCheckCache = Nothing

                goLog.StopProc()
            Catch ex As Exception
                goLog.StopProc(, ex)
                If gbIsIDE Then Stop
            End Try
        End If
    End Sub

    <DebuggerStepThrough()> _
    Public Sub AddControl(ByVal oDownload As ctlDownload)
        Dim oDelegate As AddControlDelegate
        Dim oArgs(0) As Object

        ' When called from another thread, the method calls itself again through Invoke on the UI
        ' thread, which blocks until that call finishes.
        If Me.InvokeRequired Then
            oDelegate = New AddControlDelegate(AddressOf AddControl)
            oArgs(0) = oDownload
            Me.Invoke(oDelegate, oArgs)
        Else
            Try
                goLog.StartProc(String.Format("frmMain_Watcher.AddControl({0})", If(oDownload Is Nothing, "Nothing", oDownload.ToString())))

                ' A Nothing control is only logged and then ignored.
                If Not oDownload Is Nothing Then
                    pnlDownloads.Controls.Add(oDownload)
                    ' Child index 0 puts the new download first in pnlDownloads.Controls.
                    pnlDownloads.Controls.SetChildIndex(oDownload, 0)
                    oDownload.Width = pnlDownloads.ClientSize.Width
                    ' The download starts as soon as the control is added. The status line then
                    ' shows the active and queued counts kept in Common.
                    oDownload.Download()
                    lblCount.Text = String.Format("Status: {0} Active, {1} Queued", Common.giControlsActive, Common.giControlsIdle)
                End If

                goLog.StopProc()
            Catch ex As Exception
                goLog.StopProc(, ex)
                If gbIsIDE Then Stop
            End Try
        End If
    End Sub

    <DebuggerStepThrough()> _
    Private Sub CheckIfDeletedInLV(ByVal sFile As String)
        Dim oDelegate As CheckIfDeletedInLVDelegate
        Dim oArgs(0) As Object

        If Me.InvokeRequired Then
            oDelegate = New CheckIfDeletedInLVDelegate(AddressOf CheckIfDeletedInLV)
            oArgs(0) = sFile
            Me.Invoke(oDelegate, oArgs)
        Else
            Try
                goLog.StartProc(String.Format("frmMain_Watcher.CheckIfDeletedInLV({0})", sFile))

                For Each lvi As ListViewItem In lvHistory.Items
                    ' A row matches when the deleted file's name contains its VideoID, ignoring
                    ' case, and only the first matching row is changed.
                    If sFile.ToLower.Contains(lvi.SubItems(1).Text.ToLower) Then
                        goLog.Post(String.Format("Matched {0}", lvi.SubItems(1).Text.ToLower))

                        If goOptions.FilterMissing Then
                            lvi.Remove()
                        Else
                            lvi.SubItems(0).ForeColor = Color.Gray
                            lvi.SubItems(1).ForeColor = Color.Gray
                            lvi.SubItems(2).ForeColor = Color.Gray
                        End If
                        Exit For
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
    Private Sub DisposeWatch()
        Try
            goLog.StartProc("frmMain_Watcher.DisposeWatch()")

            If Not poDownloadsFSW Is Nothing Then
                ' Events are turned off before the handlers are detached and the watcher is
                ' disposed, so no new events are raised during teardown.
                poDownloadsFSW.EnableRaisingEvents = False
                RemoveHandler poDownloadsFSW.Renamed, AddressOf OnRenamed
                RemoveHandler poDownloadsFSW.Deleted, AddressOf OnDeleted
                RemoveHandler poDownloadsFSW.Created, AddressOf OnCreated
                poDownloadsFSW.Dispose()
            End If

            If Not poWatchFSW Is Nothing Then
                poWatchFSW.EnableRaisingEvents = False
                RemoveHandler poWatchFSW.Created, AddressOf OnCreated
                poWatchFSW.Dispose()
            End If

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

#End Region

End Class
