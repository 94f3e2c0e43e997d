''' <summary>
''' A dialog that compares a product's installed version with the latest release and lets the user
''' install, download or skip the update, while editing the update schedule and auto-update
''' preferences kept in the system registry. The caller passes the product name, both version
''' strings and the MSI URL to the constructor, shows the form, then reads Action after it closes.
''' Loading fills the labels, shows either the new-release or already-latest controls, and reads the
''' saved preferences. Closing writes the preferences back.
''' </summary>
Public Class frmUpdate
    Inherits Normeto.Inherits.Forms.FormBase

    Private psProduct As String = ""
    Private psVersion As String = ""
    Private psRelease As String = ""
    Private psMSIURL As String = ""
    ''' <summary>
    ''' Stays None if the form is closed without pressing Install, Download or Skip.
    ''' </summary>
    Private peAction As Normeto.Update.Actions = Normeto.Update.Actions.None

    Public ReadOnly Property Action() As Normeto.Update.Actions
        Get
            Action = peAction
        End Get
    End Property

    Public Sub New(ByVal sProduct As String, ByVal sVersion As String, ByVal sRelease As String, ByVal sMSIURL As String)
        InitializeComponent()

        pbFadeMode = False
        psProduct = sProduct
        psVersion = sVersion
        psRelease = sRelease
        psMSIURL = sMSIURL
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            goLog.StartProc("frmUpdate.Form_Load()")

            lblName.Text = psProduct
            lblCurrent.Text = psVersion
            lblRelease.Text = psRelease

            ' This is an exact string comparison, so any difference in the text, even formatting
            ' alone, is treated as a new release.
            If psVersion = psRelease Then
                pnlStatusNew.Visible = False
                cmdDLInstall.Visible = False
                cmdDownload.Visible = False
                cmdSkip.Visible = False
            Else
                pnlStatusLatest.Visible = False
            End If

            ' The selected index, not the text, is what gets saved under UpdateSchedule, so 0 is
            ' Off and 4 is On Exit. Reordering these items would change the meaning of stored
            ' values.
            lstSchedule.Items.Add("Off")
            lstSchedule.Items.Add("Monthly")
            lstSchedule.Items.Add("Weekly")
            lstSchedule.Items.Add("On Launch")
            lstSchedule.Items.Add("On Exit")

            ' The default of 1 selects Monthly when nothing is stored. A stored index outside 0 to
            ' 4 would throw here and be logged by the catch.
            lstSchedule.SelectedIndex = Registry.GetKeyI("UpdateSchedule", 1, "", BaseKeys.System)
            chkAutoUpdate.Checked = Registry.GetKeyB("UpdateAutomatically", False, "", BaseKeys.System)

            goLog.StopProc("", Nothing, Debugging.ErrorState.Notification, True)
        Catch ex As Exception
            goLog.StopProc("", ex, Debugging.ErrorState.Notification, False)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub

    Private Sub cmdDLInstall_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDLInstall.Click
        Try
            goLog.StartProc("frmUpdate.cmdDLInstall_Click()")

            ' Set before Close so Action already holds Install when the caller reads it.
            peAction = Normeto.Update.Actions.Install
            Me.Close()

            goLog.StopProc("", Nothing, Debugging.ErrorState.Notification, True)
        Catch ex As Exception
            goLog.StopProc("", ex, Debugging.ErrorState.Notification, False)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub

    Private Sub cmdDownload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDownload.Click
        Dim oDLInstallColor As Color = cmdDLInstall.BackColor
        Try
            goLog.StartProc("frmUpdate.cmdDownload_Click()")

            ' The button caption doubles as state. The first click downloads, and later clicks
            ' open the folder of the downloaded file.
            If cmdDownload.Text = "Open Location" Then
                Dim oUtility As New Utility
                ' Tag holds the path returned by DownloadUpdate. Backslashes are mapped to the
                ' platform's separator.
                oUtility.OpenExplorerToFile(cmdDownload.Tag.ToString.Replace("\"c, IO.Path.DirectorySeparatorChar))
                Me.Close()
            Else
                Me.Cursor = Cursors.WaitCursor
                ' Install and Skip are disabled during the download so no other action can start
                ' meanwhile.
                cmdDLInstall.Enabled = False
                cmdDLInstall.BackColor = Color.FromArgb(64, 64, 64)
                cmdSkip.Enabled = False

                Dim oUpdate As New Update(False)
                cmdDownload.Tag = oUpdate.DownloadUpdate(psMSIURL, False)
                oUpdate = Nothing

                cmdDownload.Text = "Open Location"
                ' After a download the result is Skip, so the caller does not install
                ' automatically.
                peAction = Normeto.Update.Actions.Skip
            End If

            goLog.StopProc("", Nothing, Debugging.ErrorState.Notification, True)
        Catch ex As Exception
            goLog.StopProc("", ex, Debugging.ErrorState.Notification, False)
            If gbIsIDE Then Debugger.Break()
            ' If the caption never switched, the download failed, so the disabled buttons and the
            ' original colour are restored. Otherwise they stay disabled.
            If cmdDownload.Text <> "Open Location" Then
                cmdDLInstall.Enabled = True
                cmdDLInstall.BackColor = oDLInstallColor
                cmdSkip.Enabled = True
            End If
        Finally
            ' Runs on both success and failure, so the wait cursor never stays on.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSkip_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSkip.Click
        Try
            goLog.StartProc("frmUpdate.cmdSkip_Click()")

            peAction = Normeto.Update.Actions.Skip
            Me.Close()

            goLog.StopProc("", Nothing, Debugging.ErrorState.Notification, True)
        Catch ex As Exception
            goLog.StopProc("", ex, Debugging.ErrorState.Notification, False)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub

    Private Sub frmUpdate_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs however the form closes, including through the window's close box, so preferences
        ' are saved even when Action is still None.
        Registry.SetKeyI("UpdateSchedule", lstSchedule.SelectedIndex, "", BaseKeys.System)
        Registry.SetKeyB("UpdateAutomatically", chkAutoUpdate.Checked, "", BaseKeys.System)
    End Sub

End Class
