' Drives the notification-area icon. Its right-click menu is rebuilt on every right-button
' release, so it reflects the current watch state and whether the YouTube button is enabled. Each
' item's Tag carries a TrayIconMenuItems value, which TrayIcon_ContextMenuClick maps onto the same
' methods the toolbar buttons use. Double-clicking the icon brings the form back to the front.
#Region "Namespaces' Imports"

Imports System.Windows.Forms
Imports System.Drawing
Imports Normeto.Debugging
Imports Normeto.Controls
Imports Normeto.Graphics

#End Region

Partial Public Class frmMain

    ''' <summary>
    ''' Each tray menu item stores one of these values in its Tag, and TrayIcon_ContextMenuClick
    ''' casts it back.
    ''' </summary>
    Private Enum TrayIconMenuItems
        [Exit] = 0
        Options = 1
        StartWatch = 2
        StopWatch = 3
        OpenOutputFolder = 4
        YouTube = 5
        AddURL = 6
    End Enum

#Region "TrayIcon"

    <DebuggerStepThrough()> _
    Private Sub InitializeTrayIcon()
        Try
            goLog.StartProc("frmMain_TrayIcon.InitializeTrayIcon()")

            ' Records in the shared options that a tray icon exists. Form_Load calls this, and
            ' cmdOptions_Click calls it again after the options are saved.
            goOptions.HasTrayIcon = True
            ' Visibility follows the value Registry.GetKeyB returns for MinimizeToTray, so a
            ' change to that setting shows or hides the icon the next time this runs.
            poTray.Visible = Registry.GetKeyB("MinimizeToTray", pbMinimizeToTray, "Main", BaseKeys.ApplicationForms)

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Public Sub BuildTrayIconMenu()
        Try
            goLog.StartProc("frmMain_TrayIcon.BuildTrayIconMenu()")

            Dim poContextMenuStrip As New ContextMenuStrip With {
                .ImageScalingSize = New Size(24, 24),
                .RenderMode = ToolStripRenderMode.Professional,
                .Renderer = New ToolStripDropDownRenderer()
            }
            With poContextMenuStrip.Items
                .Add("Exit", My.Resources.power_button_grey_24, AddressOf TrayIcon_ContextMenuClick).Tag = TrayIconMenuItems.Exit
                .Add("Options", My.Resources.gear_24x24, AddressOf TrayIcon_ContextMenuClick).Tag = TrayIconMenuItems.Options
                ' pbWatch decides which one of Start Watch and Stop Watch is offered.
                If pbWatch Then
                    .Add("Stop Watch", My.Resources.StopWatch_24x24, AddressOf TrayIcon_ContextMenuClick).Tag = TrayIconMenuItems.StopWatch
                Else
                    .Add("Start Watch", My.Resources.StartWatch_24x24, AddressOf TrayIcon_ContextMenuClick).Tag = TrayIconMenuItems.StartWatch
                End If
                .Add("-")
                ' The YouTube item appears only when cmdYouTube is enabled, which Form_Load and
                ' cmdOptions_Click tie to a non-empty YoutubeURL.
                If cmdYouTube.Enabled Then .Add("Open YouTube", My.Resources.environment_24x24, AddressOf TrayIcon_ContextMenuClick).Tag = TrayIconMenuItems.YouTube
                .Add("Open Output Folder", My.Resources.YouTube_Folder_24x24, AddressOf TrayIcon_ContextMenuClick).Tag = TrayIconMenuItems.OpenOutputFolder
                .Add("Add URL", My.Resources.Add_24x24, AddressOf TrayIcon_ContextMenuClick).Tag = TrayIconMenuItems.AddURL
            End With

            ' The new strip is attached before the old one is disposed, so the icon never points
            ' at a disposed menu.
            Dim poOldContextMenuStrip As ContextMenuStrip = poTray.ContextMenuStrip
            poTray.ContextMenuStrip = poContextMenuStrip
            If poOldContextMenuStrip IsNot Nothing Then poOldContextMenuStrip.Dispose()

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub TrayIcon_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles poTray.MouseUp
        Try
            goLog.StartProc("frmMain_TrayIcon.TrayIcon_MouseUp()")

            ' Only the right button rebuilds the menu. Other buttons leave it as it is.
            If e.Button = MouseButtons.Right Then BuildTrayIconMenu()

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub TrayIcon_ContextMenuClick(ByVal sender As Object, ByVal e As EventArgs)
        Try
            goLog.StartProc("frmMain.TrayIcon_ContextMenuClick()")

            ' Menu actions reuse the toolbar handlers with Nothing arguments, since none of those
            ' handlers reads sender or e.
            Select Case CType(CType(sender, ToolStripItem).Tag, TrayIconMenuItems)
                ' Closing the form raises FormClosed, which saves the history and shuts down the
                ' watchers.
                Case TrayIconMenuItems.Exit : Me.Close()
                Case TrayIconMenuItems.Options : cmdOptions_Click(Nothing, Nothing)
                Case TrayIconMenuItems.OpenOutputFolder : cmdOpenFolder_Click(Nothing, Nothing)
                Case TrayIconMenuItems.YouTube : cmdYouTube_Click(Nothing, Nothing)
                Case TrayIconMenuItems.StartWatch : StartWatch()
                Case TrayIconMenuItems.StopWatch : StopWatch()
                Case TrayIconMenuItems.AddURL : cmdAdd_Click(Nothing, Nothing)
            End Select

            goLog.StopProc()

        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub TrayIcon_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles poTray.MouseDoubleClick
        Me.FadeIn(.999!)
        Me.BringToFront()
        Me.Activate()
    End Sub

#End Region

End Class
