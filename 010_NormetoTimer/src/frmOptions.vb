Imports System.IO
Imports Normeto.Debugging
Imports Normeto.Inherits.Forms

''' <summary>
''' The Timer's options on the General panel, and the base's Application panel.
''' </summary>
Public Class frmOptions
    Inherits frmOptionsBase

    ''' <summary>
    ''' Fills the General controls from goOptions before AddApplicationPanel adds the base's panel.
    ''' An exception from either step is logged and pauses only under a debugger. The rest of the
    ''' load is then skipped, but the form still opens.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            goLog.StartProc("frmOptions.Form_Load()")

            'Load Application settings
            LoadData()

            'Load the Application Panel controls
            AddApplicationPanel(goOptions.HasTrayIcon, goOptions.HasIdleShutdown)

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop
        Finally
            'Setting this owner again after loading the form
            Owner = Owner
        End Try
    End Sub

    ''' <summary>
    ''' Loads form with current settings
    ''' </summary>
    Private Sub LoadData()
        ' lo is the shared goOptions instance, so Save reads back into the same object these
        ' controls were filled from. Each control here pairs with one assignment in Save.
        Dim lo As Options = goOptions

        chkNotifications.Checked = lo.Notifications
        txtNotificationURI.Text = lo.NotificationURI
        ' Assigning a stored value outside a TrackBar's or NumericUpDown's Minimum..Maximum throws
        ' ArgumentOutOfRangeException, which Form_Load's Catch logs. The controls after it then
        ' keep their designer values, and the Application panel is not added.
        trkNotificationVolume.Value = lo.NotificationVolume
        chkNotificationTimeout.Checked = lo.NotificationTimeout
        numNotificationTimeoutTime.Value = lo.NotificationTimeoutTime
        chkOverlay.Checked = lo.Overlay
        chkShowTime.Checked = lo.ShowTime
        chkShowTimeMin.Checked = lo.ShowTimeMin
        chkSlickRick.Checked = lo.SlickRick
        numSlickRickTime.Value = lo.SlickRickTime
        txtSlickRickURI.Text = lo.SlickRickURI
    End Sub

    ''' <summary>
    ''' Saves the base controls, then the options, which flushes the settings file.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Try
            goLog.StartProc("frmOptions.Save()")

            ' Nothing is copied or saved unless ValidateUI passes. Otherwise the user gets a
            ' notification and the method returns False, which keeps the dialog open in
            ' cmdSave_Click.
            Dim lbSuccess As Boolean = ValidateUI()
            If lbSuccess Then
                ' The base panel's settings are saved first and its return value is ignored, so
                ' lbSuccess ends up as the result of lo.Save() alone.
                MyBase.Save()

                Dim lo As Options = goOptions
                lo.Notifications = chkNotifications.Checked
                lo.NotificationURI = txtNotificationURI.Text
                lo.NotificationVolume = trkNotificationVolume.Value
                lo.NotificationTimeout = chkNotificationTimeout.Checked
                ' CInt rounds the Decimal to the nearest integer, with halves going to even (2.5
                ' gives 2). This only matters if the control allows decimal places.
                lo.NotificationTimeoutTime = CInt(numNotificationTimeoutTime.Value)
                lo.Overlay = chkOverlay.Checked
                lo.ShowTime = chkShowTime.Checked
                lo.ShowTimeMin = chkShowTimeMin.Checked
                lo.SlickRick = chkSlickRick.Checked
                lo.SlickRickTime = CInt(numSlickRickTime.Value)
                lo.SlickRickURI = txtSlickRickURI.Text
                lbSuccess = lo.Save()
            Else
                ' The notification is the only feedback on a failed validation; no option has been
                ' changed at this point.
                Dim loNotifyManager As New Controls.NotificationManager
                loNotifyManager.Show(Me, "One or more options are invalid", 5, Color.WhiteSmoke, Color.DarkRed, 0)
            End If

            goLog.StopProc(lbSuccess.ToString, Nothing, ErrorState.None, True)
            Return lbSuccess
        Catch ex As Exception
            ' Any exception, including one from lo.Save(), is logged and reported as a failed
            ' save, so the dialog stays open. Options already copied into goOptions before the
            ' exception stay changed there.
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop
            Return False
        End Try
    End Function

    <DebuggerStepThrough()> _
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' The dialog closes with OK only after a successful save.
        If Save() Then
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    <DebuggerStepThrough()> _
    Private Sub cmdSoundURI_Click(sender As Object, e As EventArgs) Handles cmdNotificationURI.Click, cmdSlickRickURI.Click
        ' One handler serves both browse buttons: the sender picks the text box, and Substring(3)
        ' drops its three-letter prefix. For example, txtSlickRickURI gives "SlickRickURI" as the
        ' dialog's first argument.
        Dim loText As TextBox = If(sender Is cmdNotificationURI, txtNotificationURI, txtSlickRickURI)
        Dim lsFile As String = New Utility().SelectFileDialog(loText.Name.Substring(3), "Options", "MP3 Files|*.mp3|All Files|*.*")
        ' An empty result means the dialog was cancelled, so the text stays unchanged.
        If lsFile.Length > 0 Then loText.Text = lsFile
    End Sub

    <DebuggerStepThrough()> _
    Private Sub lnkViewSettings_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkViewSettings.LinkClicked
        ' Both view links go through OpenDocument, so a missing settings or log file is only
        ' logged and nothing opens.
        OpenDocument(Registry.ConfigFile)
    End Sub

    <DebuggerStepThrough()> _
    Private Sub lnkViewLog_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkViewLog.LinkClicked
        OpenDocument(goLog.LogUNC)
    End Sub

    ''' <summary>
    ''' Opens a file with the application the system associates with it.
    ''' </summary>
    Private Sub OpenDocument(sFile As String)
        Try
            goLog.StartProc("frmOptions.OpenDocument(" & sFile & ")")
            ' The explicit check turns a missing file into a FileNotFoundException that the Catch
            ' below logs, instead of handing a bad path to OpenWithProgram.
            If Not File.Exists(sFile) Then Throw New FileNotFoundException("Could not open: " & sFile)
            Utility.OpenWithProgram(sFile)
            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub lnkAbout_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAbout.LinkClicked
        ' The about form gets its details from the assembly and the environment. Using disposes it
        ' once the modal ShowDialog returns.
        Using frmNew As New frmAbout(New frmAbout.Application With {.Icon = Me.Icon,
                                                                    .Name = My.Application.Info.AssemblyName,
                                                                    .Description = My.Application.Info.Description,
                                                                    .Version = goOptions.Version,
                                                                    .Copyright = My.Application.Info.Copyright,
                                                                    .User = Environment.UserName,
                                                                    .DotNETVersion = Environment.Version.ToString(),
                                                                    .Assemblies = My.Application.Info.LoadedAssemblies})
            frmNew.ShowDialog()
        End Using
    End Sub

    <DebuggerStepThrough()> _
    Private Sub lnkBackupSettings_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkBackupSettings.LinkClicked
        ' Writes the current settings as XML. An empty result means the dialog was cancelled.
        Dim lsBackupFile As String = New Utility().SelectFileDialog("BackupSettingsMRU", "Options", "All Files|*.*", goOptions.AppPath, Registry.ConfigFileName & "." & goOptions.Version & ".backup", False)
        ' The suggested name is the settings file name plus the version and ".backup".
        ' WriteAllText replaces any existing file, and an exception here is not caught in this
        ' handler.
        If lsBackupFile.Length > 0 Then File.WriteAllText(lsBackupFile, Registry.ToXMLString)
    End Sub

End Class
