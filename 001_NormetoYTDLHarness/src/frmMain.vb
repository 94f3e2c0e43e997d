' Declares the state that the frmMain partial files share: the cache of downloaded file paths, the
' tray icon, the two folder watchers with the watch flag, and the delegate types that move watcher
' callbacks onto the UI thread.
#Region "Namespaces' Imports"

Option Strict On

Imports System.Windows.Forms
Imports System.Drawing
Imports Normeto.Debugging

#End Region

'*****************************************************************************************************************************************************************************************************************************'
'   Form
'*****************************************************************************************************************************************************************************************************************************'
Partial Public Class frmMain
    Inherits Normeto.[Inherits].Forms.FormBase

#Region "Vars"

    Private poLVItemsFileCheckCache() As String ' Used to prevent lots of file reads when re-populating the LV items while scrolling. Not perfect, but it works for now
    ''' <summary>
    ''' AddControl and CheckIfDeletedInLV use these delegate types to call themselves again through
    ''' Invoke when a watcher thread calls them.
    ''' </summary>
    Private Delegate Sub AddControlDelegate(ByVal d As ctlDownload)
    Private Delegate Sub CheckIfDeletedInLVDelegate(ByVal sFile As String)
    Private WithEvents poTray As New System.Windows.Forms.NotifyIcon() With {.Icon = My.Resources.YTDLHarness, .Text = "YTDL Harness"}
    Private poWatchFSW As IO.FileSystemWatcher
    Private poDownloadsFSW As IO.FileSystemWatcher
    ''' <summary>
    ''' True while folder watching is on. StartWatch sets it and StopWatch clears it.
    ''' </summary>
    Private pbWatch As Boolean = False

#End Region

End Class
