Imports System.IO
Imports Normeto.Debugging
Imports Normeto.Inherits.Forms
Public Class frmOptions
    Inherits frmOptionsBase

    ''' <summary>
    ''' Form load event - representing entry point of form
    ''' </summary>
    ''' <param name="sender">Specified object running method</param>
    ''' <param name="e">Specified EventArgs passed in from vs</param>
    ''' <remarks>Called automatically when form's Show() or ShowDialog(), etc is called</remarks>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try

            ' Each StartProc is matched by a StopProc on both the normal and the error path; keep
            ' that pairing when adding exits.
            Common.goLog.StartProc("frmOptions.Form_Load()")

            'Load default lvExcluded column
            lvExcluded.Columns.Add("", lvExcluded.ClientSize.Width)
            ' Both columns must exist before LoadData and the Resize handlers, which index
            ' Columns(0).
            lvSplitList.Columns.Add("SplitList", lvSplitList.ClientSize.Width)

            'Load Application settings
            LoadData()

            'Load the Application Panel controls
            AddApplicationPanel(Common.goOptions.HasTrayIcon, Common.goOptions.HasIdleShutdown)

            'Load the Debug Panel controls
            If Common.gbIsDeveloper Then AddDebugPanel()

            'Validate the UI
            If ValidateUIOnInit Then ValidateUI()

            Common.goLog.StopProc()

        Catch ex As Exception

            Common.goLog.StopProc("", ex, New ErrorState())
            ' Breaks into the debugger only when running under the IDE; otherwise the error is
            ' just logged.
            If Common.gbIsIDE Then Stop

        Finally

            'Setting this owner again after loading the form
            Owner = Owner

        End Try

    End Sub

    ''' <summary>
    ''' Loads form with current settings
    ''' </summary>
    ''' <remarks>None</remarks>
    Private Sub LoadData()

        Try

            Common.goLog.StartProc("frmOptions.LoadData()")

            'Simplifying var names
            Dim lo As Options = Common.goOptions

            ' The checkbox and the text are loaded independently; a command is kept even while
            ' unchecked.
            chkNotepad.Checked = lo.NotePad
            txtNotepad.Text = lo.NotepadCmd

            'Add exclusion list values
            For Each loExclusion As String In lo.ExcludedExtensions
                lvExcluded.Items.Add(loExclusion)
            Next
            ' Sized after the items are added, because a vertical scrollbar can shrink ClientSize.
            ' The single column then fills the view without horizontal scrolling.
            lvExcluded.Columns(0).Width = lvExcluded.ClientSize.Width

            For Each loSplitApp As String In Common.goOptions.StripList
                lvSplitList.Items.Add(loSplitApp)
            Next

            lo = Nothing
            Common.goLog.StopProc()


        Catch ex As Exception

            Common.goLog.StopProc("", ex, New ErrorState())
            If Common.gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' Saves and returns data typed into Control
    ''' </summary>
    ''' <returns>True if saved - False if not saved and sets applications lastObjectID and lastError properties</returns>
    ''' <remarks>ValidateUI, cmdSave_Click</remarks>
    Public Overrides Function Save() As Boolean

        Try

            Common.goLog.StartProc("frmOptions.Save()")

            Dim lbSuccess As Boolean = True

            'Validate the UI
            If ValidateUI() Then
                'Making var names to object easier
                Dim lo As Options = Common.goOptions

                'Set the options parameters
                lo.NotePad = chkNotepad.Checked
                lo.NotepadCmd = txtNotepad.Text

                'Get the exclusion list values
                lo.ExcludedExtensions.Clear()
                For Each loItem As Windows.Forms.ListViewItem In lvExcluded.Items
                    lo.ExcludedExtensions.Add(loItem.Text)
                Next

                'Save the options
                lo.Save()
                lo = Nothing

                'Save the base controls too!
                MyBase.Save()
                Registry.Flush()

            Else
                'issue an error - in a messagebox or popup like this
                Dim loNotifyManager As New Controls.NotificationManager
                loNotifyManager.Show(Me, "One or more options are invalid", 5, Color.WhiteSmoke, Color.DarkRed, 0)

                ' The options are not saved at all when validation fails.
                lbSuccess = False
            End If

            Common.goLog.StopProc(lbSuccess.ToString)
            Return lbSuccess

        Catch ex As Exception

            Common.goLog.StopProc("", ex, New ErrorState())
            If Common.gbIsIDE Then Stop

            ' Any exception is reported as a failed save, so cmdSave_Click keeps the dialog open.
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Validates the Data typed in to form Controls
    ''' </summary>
    ''' <returns>True if validated - False if not validated and sets formName.lastObjectId and formName.lastError properties</returns>
    ''' <remarks>Form.Save</remarks>
    Public Overrides Function ValidateUI() As Boolean

        Try

            Common.goLog.StartProc("frmOptions.ValidateUI()")

            Dim lbSuccess As Boolean = True

            'Test the Notepad CMD
            If chkNotepad.Checked Then
                If txtNotepad.Text.Length > 0 Then
                    ' IndexOf is case-sensitive, so ".EXE" is not found. A match at index 0 counts
                    ' as no path at all.
                    Dim lnIndex As Integer = txtNotepad.Text.IndexOf(".exe")
                    If lnIndex > 0 Then
                        Dim lsPath As String = ""
                        If txtNotepad.Text.StartsWith("""") Then
                            ' Skips the opening quote. For "C:\n.exe" %1 the index is 5, and
                            ' Substring(1, 8) gives C:\n.exe.
                            lsPath = txtNotepad.Text.Substring(1, lnIndex + 3)
                        Else
                            ' For C:\n.exe %1 the index is 4, and Substring(0, 8) gives C:\n.exe,
                            ' dropping any arguments.
                            lsPath = txtNotepad.Text.Substring(0, lnIndex + 4)
                        End If

                        ' Only the executable part is checked on disk; arguments after it are
                        ' never validated.
                        If Not File.Exists(lsPath) Then
                            txtNotepad.BackColor = Color.DarkRed
                            lbSuccess = False
                        End If

                    Else
                        txtNotepad.BackColor = Color.DarkRed
                        lbSuccess = False
                    End If

                Else
                    txtNotepad.BackColor = Color.DarkRed
                    lbSuccess = False
                End If
            End If

            'Call the base validate - gets shutdown option validated
            'No short-circuiting because always evaluating the base.ValidateUI()
            lbSuccess = MyBase.ValidateUI() And lbSuccess

            Common.goLog.StopProc(lbSuccess.ToString)
            Return lbSuccess

        Catch ex As Exception

            Common.goLog.StopProc("", ex, New ErrorState())
            If Common.gbIsIDE Then Stop

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Adds an extension to the lvExcluded ListView
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>None</remarks>
    <DebuggerStepThrough()> _
    Private Sub cmdAddExcluded_Click(sender As Object, e As EventArgs) Handles cmdAddExcluded.Click
        ' TrimStart removes every leading dot, so "..txt" is stored as "txt". Empty input or a
        ' repeat is still added as an item.
        lvExcluded.Items.Add(txtExcluded.Text.TrimStart("."))
        ' Re-fits the column in case the new item brought in a scrollbar.
        lvExcluded.Columns(0).Width = lvExcluded.ClientSize.Width
        txtExcluded.Text = ""
        txtExcluded.Focus()
    End Sub

    ''' <summary>
    ''' Removes extensions from lvExcluded ListView on KeyUp="Delete" key press
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>None</remarks>
    <DebuggerStepThrough()> _
    Private Sub lvExcluded_KeyUp(sender As Object, e As KeyEventArgs) Handles lvExcluded.KeyUp
        If e.KeyCode = Keys.Delete AndAlso lvExcluded.SelectedItems.Count > 0 Then
            ' Only the first selected item is removed per key press.
            lvExcluded.SelectedItems(0).Remove()
        End If
    End Sub

    ''' <summary>
    ''' Opens a file dialog to select the notepad app
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>None</remarks>
    <DebuggerStepThrough()> _
    Private Sub cmdNotepad_Click(sender As Object, e As EventArgs) Handles cmdNotepad.Click

        Dim lsPath As String = ""
        If txtNotepad.Text.Length > 0 Then
            ' Keeps whatever follows the executable so that picking a new editor preserves its
            ' arguments.
            Dim lnIndex As Integer = txtNotepad.Text.IndexOf(".exe")
            If lnIndex > 0 Then
                If txtNotepad.Text.StartsWith("""") Then
                    ' Skips ".exe" plus the closing quote. For "C:\n.exe" %1 the index is 5, and
                    ' Substring(10) gives " %1".
                    lsPath = txtNotepad.Text.Substring(lnIndex + 5)
                Else
                    lsPath = txtNotepad.Text.Substring(lnIndex + 4)
                End If
            End If
        End If
        Dim lsApp As New Utility()

        Dim lsNotepadApp As String = lsApp.SelectFileDialog("Notepad", "Options", "Executables|*.exe", "C:\Program Files\", "", False)
        ' An empty result means the dialog was cancelled, so the text stays unchanged.
        If lsNotepadApp.Length > 0 Then
            ' The new path is always quoted. For D:\e.exe with " %1" kept, the result is
            ' "D:\e.exe" %1.
            txtNotepad.Text = String.Format("""{0}""{1}", lsNotepadApp, lsPath).Trim
        End If


    End Sub

    <DebuggerStepThrough()> _
    Private Sub lvExcluded_Resize(sender As Object, e As EventArgs) Handles lvExcluded.Resize
        ' Columns(0) is only added in Form_Load; this guard keeps resizes during setup from
        ' indexing it early.
        If Not pbFormLoading Then lvExcluded.Columns(0).Width = lvExcluded.ClientSize.Width
    End Sub

    <DebuggerStepThrough()> _
    Private Sub lvSplitList_Resize(sender As Object, e As EventArgs) Handles lvSplitList.Resize
        ' Same guard as lvExcluded_Resize, for the same reason.
        If Not pbFormLoading Then lvSplitList.Columns(0).Width = lvSplitList.ClientSize.Width
    End Sub

    ''' <summary>
    ''' Overrides the cmdSave.Click event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>None</remarks>
    <DebuggerStepThrough()> _
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try

            Common.goLog.StartProc("frmOptions.cmdSave_Click()")

            ' The dialog closes with OK only after a successful save.
            If Save() Then
                DialogResult = DialogResult.OK
                Close()
            End If

            Common.goLog.StopProc()

        Catch ex As Exception

            Common.goLog.StopProc("", ex, New ErrorState())
            If Common.gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' Calls process to open Application settings file
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>None</remarks>
    <DebuggerStepThrough()> _
    Private Sub lnkViewSettings_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkViewSettings.LinkClicked

        Try

            Common.goLog.StartProc("frmOptions.lnkViewSettings_LinkClicked(" & Registry.ConfigFile)

            ' Opens the file with whatever application Windows associates with it.
            Utility.OpenWithProgram(Registry.ConfigFile)

            Common.goLog.StopProc()

        Catch ex As Exception

            Common.goLog.StopProc("", ex, New ErrorState())
            If Common.gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' Calls process to open Application Log file
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>None</remarks>
    <DebuggerStepThrough()> _
    Private Sub lnkViewLog_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkViewLog.LinkClicked

        Try

            Common.goLog.StartProc("frmOptions.lnkViewLog_LinkClicked(" & Common.goLog.LogUNC & ")")

            If File.Exists(Common.goLog.LogUNC) Then
                Utility.OpenWithProgram(Common.goLog.LogUNC)
            Else
                ' Throwing sends a missing log through the same Catch logging as any other
                ' failure.
                Throw New Exception("Could not open log: " & Common.goLog.LogUNC)
            End If

            Common.goLog.StopProc()

        Catch ex As Exception

            Common.goLog.StopProc("", ex, New ErrorState())
            If Common.gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' Calls frmAbout
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>None</remarks>
    <DebuggerStepThrough()> _
    Private Sub lnkAbout_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAbout.LinkClicked

        Try

            Common.goLog.StartProc("frmOptions.lnkAbout_LinkClicked()")

            Using frmNew As New frmAbout(New frmAbout.Application With {.Icon = Icon.ExtractAssociatedIcon(Application.ExecutablePath),
                                                                        .Name = My.Application.Info.AssemblyName,
                                                                        .Description = My.Application.Info.Description,
                                                                        .Version = Common.goOptions.Version,
                                                                        .Copyright = My.Application.Info.Copyright,
                                                                        .User = Security.Principal.WindowsIdentity.GetCurrent().Name,
                                                                        .License = Reflection.Assembly.GetExecutingAssembly().GetType().GUID.ToString(),
                                                                        .DotNETVersion = Environment.Version.ToString(),
                                                                        .Assemblies = My.Application.Info.LoadedAssemblies}
                                            )
                ' The Using block disposes the About form once its modal dialog closes.
                frmNew.ShowDialog()
            End Using

            Common.goLog.StopProc()

        Catch ex As Exception

            Common.goLog.StopProc("", ex, New ErrorState())
            If Common.gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' Creates a backup of the appSettings file based on current file info
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>None</remarks>
    <DebuggerStepThrough()> _
    Private Sub lnkBackupSettings_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkBackupSettings.LinkClicked

        Try

            Common.goLog.StartProc("frmOptions.lnkBackupSettings_LinkClicked()")

            ' Suggests a name built from the settings file name and version. For a ConfigFileName
            ' of app.config and a version of 1.2, this is app.config.1.2.backup.
            Dim lsBackupFile As String = New Utility().SelectFileDialog("BackupSettingsMRU", "Options", "All Files|*.*", Common.goOptions.AppPath, Registry.ConfigFileName & "." & Common.goOptions.Version & ".backup", False)
            ' Writes the current settings as XML, not a copy of the file on disk. An empty result
            ' means the dialog was cancelled, so nothing is written.
            If lsBackupFile.Length > 0 Then File.WriteAllText(lsBackupFile, Registry.ToXMLString)

            Common.goLog.StopProc()

        Catch ex As Exception

            Common.goLog.StopProc("", ex, New ErrorState())
            If Common.gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' Enables notepad command controls based on whether chkNotepad is Checked
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>None</remarks>
    Private Sub chkNotepad_CheckedChanged(sender As Object, e As EventArgs) Handles chkNotepad.CheckedChanged
        ' The editor controls are usable only while the checkbox is ticked.
        If chkNotepad.Checked Then
            lblNotepad.Enabled = True
            txtNotepad.Enabled = True
            cmdNotepad.Enabled = True
        Else
            lblNotepad.Enabled = False
            txtNotepad.Enabled = False
            cmdNotepad.Enabled = False
        End If
    End Sub


End Class
