' Handles the right-click menu on the history list. Each menu item carries a ContextMenuItems
' value in its Tag, and ContextMenu_Click reads it back and passes control to a worker that acts
' on the selected rows. Each row's Tag is a VideoID, which the workers look up in goHistory to get
' the URL to copy, open or download again.
#Region "Namespaces' Imports"

Imports System.Windows.Forms
Imports System.Drawing
Imports Normeto.Debugging
Imports Normeto.Controls
Imports Normeto.Graphics

#End Region

'*****************************************************************************************************************************************************************************************************************************'
'   Enums
'*****************************************************************************************************************************************************************************************************************************'
Partial Public Class frmMain
    ''' <summary>
    ''' lvHistory_MouseUp stores these values in each menu item's Tag, and ContextMenu_Click casts
    ''' them back.
    ''' </summary>
    Private Enum ContextMenuItems
        CopyURL = 1
        OpenURL = 2
        Redownload = 3
    End Enum

    '*****************************************************************************************************************************************************************************************************************************'
    '   Methods
    '*****************************************************************************************************************************************************************************************************************************'
#Region "Context Menu"

    ''' <summary>
    ''' Use a common handler for all context menu items
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub ContextMenu_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            goLog.StartProc("frmMain_ContextMenu.ContextMenu_Click()")

            ' The sender is the clicked ToolStripItem, and its Tag holds the enum value set when
            ' the menu was built.
            Dim iItem As ContextMenuItems = CType(CType(sender, ToolStripItem).Tag, ContextMenuItems)
            System.Windows.Forms.Application.DoEvents()
            ' Each worker reads lvHistory.SelectedItems, so nothing runs when no row is selected.
            If lvHistory.SelectedItems.Count > 0 Then
                Select Case iItem
                    Case ContextMenuItems.CopyURL
                        ContextMenuItems_CopyURL()

                    Case ContextMenuItems.OpenURL
                        ContextMenuItems_OpenURL()

                    Case ContextMenuItems.Redownload
                        ContextMenuItems_Redownload()
                End Select
            End If

            goLog.StopProc()

        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Copies selected tags to clipboard
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub ContextMenuItems_CopyURL()
        Try
            goLog.StartProc("frmMain_ContextMenu.ContextMenuItems_CopyURL()")

            Dim sURL As String = ""
            For Each lviActual As ListViewItem In lvHistory.SelectedItems
                ' Each selected row adds its URL and a newline, so two rows give url1, newline,
                ' url2, newline. Find returns the first entry with that VideoID. If a row has no
                ' entry, .URL throws and control ends in the catch below with the clipboard
                ' untouched.
                sURL &= goHistory.Find(Function(x As History) x.VideoID = lviActual.Tag.ToString).URL & Environment.NewLine
            Next

            Clipboard.Clear()
            Clipboard.SetText(sURL)

            Dim oNM As New NotificationManager()
            oNM.Show(Me, "Item(s) copied to clipboard")

            goLog.StopProc()

        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Opens the selected URLs in browser
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub ContextMenuItems_OpenURL()
        Try
            goLog.StartProc("frmMain_ContextMenu.ContextMenuItems_OpenURL()")

            Using poProc As New Process()
                With poProc.StartInfo
                    .FileName = goOptions.YoutubeURLOpen
                    ' Only the first selected row is opened. Quotes are stripped from its URL and
                    ' one pair is put around the result, so YoutubeURLOpen receives it as a single
                    ' argument.
                    .Arguments = """" & goHistory.Find(Function(x As History) x.VideoID = lvHistory.SelectedItems.Item(0).Tag.ToString).URL.Replace("""", "") & """"
                    ' With the shell off, FileName must name an executable, which is started
                    ' directly.
                    .UseShellExecute = False
                End With
                poProc.Start()
            End Using
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Deletes each selected video's downloaded or partial files, then queues a new download of its
    ''' URL.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub ContextMenuItems_Redownload()
        Try
            goLog.StartProc("frmMain_ContextMenu.ContextMenuItems_Redownload()")

            If IO.Directory.Exists(goOptions.DownloadPath) Then
                Dim oUtil As New Utility()

                ' The folder is listed once, before the loop, so every selected row is checked
                ' against the same set of .mp4 and .part paths.
                Dim saFiles() As String = oUtil.SearchByExtensions(goOptions.DownloadPath, "mp4,part", IO.SearchOption.TopDirectoryOnly)
                For Each lviActual As ListViewItem In lvHistory.SelectedItems
                    For Each sFile As String In saFiles
                        ' Every file whose path contains the VideoID, ignoring case, is deleted.
                        If sFile.ToLower.Contains(lviActual.Tag.ToString.ToLower) Then IO.File.Delete(sFile)
                    Next
                    ' A new control is queued even when no file matched.
                    AddControl(BuildControl(goHistory.Find(Function(x As History) x.VideoID = lviActual.Tag.ToString).URL))
                Next
            Else
                ' Without a download folder, nothing is deleted or queued and the path is only
                ' logged.
                goLog.Post("Path Not Found: " & goOptions.DownloadPath)
            End If

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub
#End Region
End Class
