' Drives the main window of a build tool: it scans configured folders for .sln files into the
' shared goSolutions collection, lists them, builds the chosen ones and then chains install and
' upload jobs. Every build button only sets the global gbBuildInstaller flag and hands a set of
' list items to BuildItems. BuildItems looks each item up in goSolutions by its text, so list text
' and collection keys must stay in step. After a build, three JobRunner instances run in a fixed
' order: installs, then installer uploads, then portable uploads. Each JobsCompleted handler
' starts the next non-empty stage until the status returns to Idle. An idle timer, configured from
' registry options, closes the form if no ping arrives within the set number of minutes and no
' other form is open.
Imports Normeto.Controls
Imports Normeto.Debugging
Imports Normeto.Graphics
Imports System.IO

Partial Public Class frmMain
    Inherits Normeto.[Inherits].Forms.FormBase

    ''' <summary>
    ''' Repeating countdown for idle shutdown; InitializeIdleShutdown sets its interval and whether
    ''' it runs, and each ping from the base form restarts it.
    ''' </summary>
    Private WithEvents poIdleShutdownTimer As New Timer
    Private pbIdleShutdown As Boolean = False
    ''' <summary>
    ''' Minutes of idleness before closing; 10 is the fallback passed to the registry read when
    ''' IdleTime is absent.
    ''' </summary>
    Private piIdleShutdownTime As Integer = 10


#Region "Idle Timer"

    <DebuggerStepThrough()>
    Private Sub InitializeIdleShutdown()
        goOptions.HasIdleShutdown = True

        ' Both settings are re-read on every call, so calling this again after the options dialog
        ' applies the changed values at once.
        pbIdleShutdown = Registry.GetKeyB("IdleShutdown", False, "", BaseKeys.Options)
        piIdleShutdownTime = Registry.GetKeyI("IdleTime", piIdleShutdownTime, "", BaseKeys.Options)
        ' Minutes to milliseconds: the default 10 gives 10 * 60 * 1000 = 600000. The product is
        ' Integer arithmetic, so values above 35791 minutes exceed the Integer range.
        poIdleShutdownTimer.Interval = piIdleShutdownTime * 60 * 1000
        ' When idle shutdown is off the timer is stopped, so a countdown started by an earlier
        ' call no longer fires.
        If pbIdleShutdown = True Then
            poIdleShutdownTimer.Start()
            Return
        End If
        poIdleShutdownTimer.Stop()

    End Sub

    <DebuggerStepThrough()>
    Private Sub IdleShutdownTimer_Ping(sender As Object, e As EventArgs) Handles MyBase.IdleShutdownPing
        ' Stop followed by Start restarts the full interval, so the form closes only after a whole
        ' interval passes with no ping. When idle shutdown is off the ping is ignored and the
        ' stopped timer stays stopped.
        If pbIdleShutdown = True Then
            poIdleShutdownTimer.Stop()
            poIdleShutdownTimer.Start()
        End If
    End Sub

    <DebuggerStepThrough()>
    Private Sub IdleShutdownTimer_Tick(ByVal o As Object, ByVal e As System.EventArgs) Handles poIdleShutdownTimer.Tick
        ' Closes only when this is the sole open form. With a dialog or the metadata window open
        ' the tick does nothing, and the repeating timer checks again one interval later.
        If Application.OpenForms.Count = 1 Then
            Try
                goLog.StartProc("frmMain.IdleShutdownTimer_Tick()")

                ' The timer is stopped and disposed before closing so no further tick can arrive
                ' while the form shuts down.
                poIdleShutdownTimer.Stop()
                poIdleShutdownTimer.Dispose()

                goLog.StopProc("", Nothing, ErrorState.None, True)
            Catch ex As Exception
                goLog.StopProc("", ex, ErrorState.None, True)
                If gbIsIDE Then Stop

            Finally
                ' In Finally so the form closes even if logging or disposing throws.
                Me.Close()
            End Try
        End If

    End Sub

#End Region

#Region "Toolbar Events"

    ''' <summary>
    ''' Acts only on a right-button release; a left click on this button does nothing here.
    ''' </summary>
    Private Sub cmdBuildAll_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdBuildAll.MouseUp
        Try
            goLog.StartProc("frmMain.cmdBuildAll_MouseUp()")

            lvSolutions.Focus()

            If e.Button = Windows.Forms.MouseButtons.Right Then cmdBuildAllMouseUp()

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop

        End Try

    End Sub

    ''' <summary>
    ''' Builds every listed item, not just the selection. LoadData never lists excluded solutions,
    ''' so they are skipped.
    ''' </summary>
    Private Sub cmdBuildAllMouseUp()
        Try
            goLog.StartProc("frmMain.cmdBuildAllMouseUp()")

            lvSolutions.Focus()

            ' gbBuildInstaller is global state read inside BuildItems, so it must be set before
            ' the call. False leaves installing to each solution's own Installers registry flag.
            gbBuildInstaller = False
            BuildItems(lvSolutions.Items)

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop

        End Try
    End Sub

    Private Sub cmdBuildOutOfDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBuildOutOfDate.Click
        Try
            goLog.StartProc("frmMain.cmdBuildOutOfDate_Click()")

            lvSolutions.Focus()

            ' Collects only listed items whose solution reports out of date. With none, BuildItems
            ' is not called at all, so the busy cursor and build status never appear.
            Dim olSolutions As New List(Of ListViewItem)

            For Each oItem As ListViewItem In lvSolutions.Items
                If goSolutions(oItem.Text).IsOutOfDate Then olSolutions.Add(oItem)
            Next

            If olSolutions.Count > 0 Then
                gbBuildInstaller = False
                BuildItems(olSolutions)
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Same selection as cmdBuildOutOfDate_Click, but gbBuildInstaller is True, so every solution
    ''' that builds is queued for installing unless installers are disabled globally.
    ''' </summary>
    Private Sub cmdBuildOutOfDateWithInstaller_Click(sender As Object, e As System.EventArgs) Handles cmdBuildOutOfDateInstaller.Click
        Try
            goLog.StartProc("frmMain.cmdBuildOutOfDateWithInstaller_Click()")

            lvSolutions.Focus()

            Dim olSolutions As New List(Of ListViewItem)

            For Each oItem As ListViewItem In lvSolutions.Items
                If goSolutions(oItem.Text).IsOutOfDate Then olSolutions.Add(oItem)
            Next

            If olSolutions.Count > 0 Then
                gbBuildInstaller = True
                BuildItems(olSolutions)
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub cmdBuildSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBuildSelected.Click
        Try
            goLog.StartProc("frmMain.cmdBuildSelected_Click()")

            lvSolutions.Focus()

            gbBuildInstaller = False
            ' BuildItems clears each item's selection as it goes; SelectedIndexChanged ignores
            ' those changes while pbIsBuilding is set.
            BuildItems(lvSolutions.SelectedItems)

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop

        End Try
    End Sub

    Private Sub cmdBuildSelectedInstaller_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBuildSelectedInstaller.Click
        Try
            goLog.StartProc("frmMain.cmdBuildSelectedInstaller_Click()")

            lvSolutions.Focus()

            gbBuildInstaller = True
            BuildItems(lvSolutions.SelectedItems)

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' As with cmdBuildAll_MouseUp, only a right-button release starts the build.
    ''' </summary>
    Private Sub cmdBuildAllInstaller_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdBuildAllInstaller.MouseUp
        Try
            goLog.StartProc("frmMain.cmdBuildAllInstaller_MouseUp()")

            lvSolutions.Focus()

            If e.Button = Windows.Forms.MouseButtons.Right Then cmdBuildAllInstallerMouseUp()

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop

        End Try
    End Sub

    Private Sub cmdBuildAllInstallerMouseUp()
        Try
            goLog.StartProc("frmMain.cmdBuildAllInstallerMouseUp()")

            lvSolutions.Focus()

            gbBuildInstaller = True
            BuildItems(lvSolutions.Items)

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop

        End Try
    End Sub

    Private Sub cmdOpenSolutionFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOpenSolutionFolder.Click
        Try
            goLog.StartProc("frmMain.cmdOpenSolutionFolder_Click()")

            lvSolutions.Focus()

            ' Only the first selected item is used. SelectedIndexChanged enables this button only
            ' when exactly one item is selected.
            If lvSolutions.SelectedItems.Count > 0 Then
                Dim oUtil As New Utility
                oUtil.OpenExplorerToPath(goSolutions(lvSolutions.SelectedItems(0).Text).SolutionPath)
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop

        End Try
    End Sub

    Private Sub cmdOpenSolution_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOpenSolution.Click
        Try
            goLog.StartProc("frmMain.cmdOpenSolution_Click()")

            lvSolutions.Focus()

            If lvSolutions.SelectedItems.Count > 0 Then
                Dim buffer As String = lvSolutions.SelectedItems(0).Tag.ToString()
                buffer = Path.GetDirectoryName(buffer)
                ' Tag holds the full .sln path stored by LoadData. OpenWithProgram opens it with the
                ' associated application.
                Utility.OpenWithProgram(lvSolutions.SelectedItems(0).Tag.ToString())
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop

        End Try
    End Sub

    Private Sub cmdOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOptions.Click
        Try
            goLog.StartProc("frmMain_UI.cmdOptions_Click()")

            ' Captured before the dialog so the upload checkbox is reset only when this option
            ' actually changed; otherwise a manual toggle of chkUpload is kept.
            Dim lbLastDisableUploads As Boolean = goOptions.DisableUploads

            lvSolutions.Focus()

            Using frm As New frmOptions
                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' The folders are rescanned only when the exclusions changed, before
                    ' LoadToolbar checks the new list for out-of-date solutions.
                    If frm.ExcludedItemsChanged Then LoadData()

                    ' LoadToolbar widens the left margin of only the first visible button, so all
                    ' margins are reset first. Without this, a button that was first before would
                    ' keep its extra margin.
                    ResetToolbar()
                    LoadToolbar()

                    ' Column 1 is the Version column added in Form_Load.
                    If goOptions.CenterVersion = True Then
                        lvSolutions.Columns(1).TextAlign = HorizontalAlignment.Center

                    Else
                        lvSolutions.Columns(1).TextAlign = HorizontalAlignment.Left

                    End If

                    If lbLastDisableUploads <> goOptions.DisableUploads Then chkUpload.Checked = Not goOptions.DisableUploads


                    LoadFormProperties()

                    ' Re-reads the idle settings, then starts or stops the timer to match the new
                    ' options.
                    InitializeIdleShutdown()

                End If
            End Using

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop

        End Try
    End Sub

    <DebuggerStepThrough()>
    Private Sub cmdBuildLogs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBuildLogs.Click
        lvSolutions.Focus()

        Dim oUtil As New Utility
        ' AppPath is built with "\", which the argument to explorer loses off Windows.
        oUtil.OpenExplorerToPath(goOptions.AppPath.Replace("\"c, Path.DirectorySeparatorChar))

    End Sub

    <DebuggerStepThrough()>
    Private Sub lvSolutions_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvSolutions.MouseDoubleClick
        ' Double-click and Enter both build the selection with installers. That handler uses
        ' neither sender nor event args, so Nothing is passed.
        If e.Button = Windows.Forms.MouseButtons.Left Then cmdBuildSelectedInstaller_Click(Nothing, Nothing)

    End Sub

    <DebuggerStepThrough()>
    Private Sub lvSolutions_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvSolutions.KeyUp
        If e.KeyCode = Keys.Enter Then cmdBuildSelectedInstaller_Click(Nothing, Nothing)

    End Sub

    <DebuggerStepThrough()>
    Private Sub lvSolutions_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lvSolutions.MouseUp
        ' Right-click opens the metadata window only when one item is selected and its solution
        ' has metadata files. The window's Metadata is assigned before it is shown.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If lvSolutions.SelectedItems.Count = 1 Then
                Dim oSolution As Solution = goSolutions(lvSolutions.SelectedItems(0).Text)
                If oSolution.Metadata.Files.Count > 0 Then
                    frmMetadata.Metadata = oSolution.Metadata
                    frmMetadata.Show()
                End If
            End If
        End If
    End Sub

    <DebuggerStepThrough()>
    Private Sub frmMain_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        ' Clicking the form background clears the selection, which raises SelectedIndexChanged.
        ' With nothing selected, clearing raises no event, so the handler is called directly to
        ' refresh the button states; BuildItems relies on this after a build.
        If lvSolutions.SelectedItems.Count > 0 Then
            lvSolutions.SelectedItems.Clear()

        Else
            lvSolutions_SelectedIndexChanged(Nothing, Nothing)

        End If
    End Sub

    <DebuggerStepThrough()>
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' pbFormLoading blocks resize events that arrive before Form_Load has created the columns;
        ' Form_Load clears it and then calls this once.
        If pbFormLoading = False Then
            Try
                ' Each column gets half the client width by integer division: a 501-pixel list
                ' gives two 250-pixel columns.
                lvSolutions.Columns(0).Width = lvSolutions.ClientSize.Width \ 2
                lvSolutions.Columns(1).Width = lvSolutions.ClientSize.Width \ 2

            Catch ex As Exception
                goLog.StartStopProc("frmMain.frmMain_Resize()", "", ex, ErrorState.None, True)
                If gbIsIDE Then Stop

            End Try
        End If

    End Sub

    <DebuggerStepThrough()>
    Private Sub frmMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This form created the image list for lvSolutions, so it is released here.
        poIL.Dispose()

    End Sub

    <DebuggerStepThrough()>
    Private Sub lvSolutions_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvSolutions.SelectedIndexChanged
        ' Skipped during a build: BuildItems deselects items, and the resulting events would
        ' otherwise re-enable the selection buttons it disabled.
        If pbIsBuilding = False Then
            Dim liCount As Integer = lvSolutions.SelectedItems.Count

            If liCount = 0 Then
                If lvSolutions.FocusedItem IsNot Nothing Then lvSolutions.FocusedItem.Focused = False
                cmdBuildSelected.Enabled = False
                cmdBuildSelectedInstaller.Enabled = False
                cmdOpenSolutionFolder.Enabled = False
                cmdOpenSolution.Enabled = False

            ElseIf liCount = 1 Then
                cmdBuildSelected.Enabled = True
                cmdBuildSelectedInstaller.Enabled = True
                cmdOpenSolutionFolder.Enabled = True
                cmdOpenSolution.Enabled = True

            ElseIf liCount > 1 Then
                cmdBuildSelected.Enabled = True
                cmdBuildSelectedInstaller.Enabled = True
                cmdOpenSolutionFolder.Enabled = False
                cmdOpenSolution.Enabled = False

            End If
        End If
    End Sub

    Private Sub frmMain_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F5 Then
            ' LoadData rebuilds the list but leaves the toolbar alone, so the out-of-date buttons
            ' are re-evaluated against the new data.
            LoadData()
            ToolbarCheckIsOutOfDate()

        End If
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' The three runners form a fixed chain: install, then installer upload, then portable upload.
    ''' Each JobsCompleted handler starts the next stage, reading the job lists filled by the last
    ''' BuildItems call.
    ''' </summary>
    Private WithEvents poInstallRunner As New JobRunner
    Private WithEvents poUploadRunner As New JobRunner
    Private WithEvents poUploadPortablesRunner As New JobRunner
    Private poInstallJobs As New List(Of Solution)
    Private poUploadJobs As New List(Of Solution)
    Private poUploadPortableJobs As New List(Of Solution)
    ''' <summary>
    ''' True while BuildItems runs; SelectedIndexChanged stops updating the buttons while it is set.
    ''' </summary>
    Private pbIsBuilding As Boolean = False

    Private poIL As New ImageList With {.ImageSize = New Size(24, 24), .ColorDepth = ColorDepth.Depth32Bit}

    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            goLog.StartProc("frmMain.Form_Load()")

            tsToolstrip.Renderer = New ToolStripDropDownRenderer With {.SelectedTextColor = Color.Black, .ToolstripBorderColor = Color.DimGray,
                .SeparatorBottomColor = Color.WhiteSmoke, .SeparatorTopColor = Color.DimGray}

            ' The only icon, added at index 0; LoadData adds every row with image index 0, so each
            ' row shows it.
            poIL.Images.Add("0", My.Resources.SolutionIcon_24x24)

            ' The columns must exist before LoadData, which adds the version as subitem 1 of each
            ' row.
            With lvSolutions
                .Columns.Add("Solutions")
                .Columns.Add("Version")
                If goOptions.CenterVersion = True Then .Columns(1).TextAlign = HorizontalAlignment.Center
                .SmallImageList = poIL
            End With

            LoadData()
            ' LoadToolbar runs after LoadData because it checks goSolutions for out-of-date
            ' entries to enable those buttons.
            LoadToolbar()
            InitializeIdleShutdown()

            chkUpload.Checked = Not goOptions.DisableUploads

            If lvSolutions.FocusedItem IsNot Nothing Then lvSolutions.FocusedItem.Focused = False
            lvSolutions.Focus()

            ' Cleared only now so the Resize handler can size the columns; it is then called once
            ' by hand.
            pbFormLoading = False
            frmMain_Resize(Nothing, Nothing)

            If gbIsIDE = True AndAlso gbSaveIO = True Then
                Dim oNotif As New NotificationManager()
                oNotif.Show(lvSolutions, "GetOutOfDate() Disabled in IDE", 3, 0)
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop

        End Try
    End Sub

    Private Sub LoadData()
        Try
            goLog.StartProc("frmMain.LoadData()")

            ' Both the list and goSolutions are emptied, so a reload from F5 or a changed
            ' exclusion list starts from nothing.
            lvSolutions.Items.Clear()
            goSolutions.Clear()

            ' Searches recursively for .sln files under every configured path; a Nothing result
            ' leaves the list empty.
            Dim saSolutions As String() =
                New Utility().SearchByExtensions(goOptions.SolutionPaths, "sln", SearchOption.AllDirectories)

            If saSolutions IsNot Nothing Then
                For Each sPath As String In saSolutions
                    Dim oSolution As New Solution(sPath, False)
                    With oSolution
                        Dim sKey As String = .Name
                        Dim sVersion As String = .Version
                        ' Excluded solutions still enter goSolutions but get no list row. Code
                        ' that walks goSolutions.Values, such as ToolbarCheckIsOutOfDate, must
                        ' therefore test Excluded itself.
                        goSolutions.Add(sKey, oSolution)

                        If .Excluded = False Then
                            Dim oItem As PKListViewItem = lvSolutions.Items.Add(sKey, 0)

                            ' A missing version gives an orange "Unavailable" row; otherwise gold
                            ' marks a solution that is out of date. Either branch adds subitem 1,
                            ' which BuildItems later overwrites.
                            If sVersion.Length > 0 Then
                                oItem.SubItems.Add(sVersion)

                                If .IsOutOfDate Then oItem.ForeColor = Color.Gold

                            Else
                                oItem.SubItems.Add("Unavailable")
                                oItem.ForeColor = Color.Orange

                            End If

                            ' Stores the full .sln path, which cmdOpenSolution_Click reads back.
                            oItem.Tag = sPath
                        End If
                    End With
                Next
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop

        End Try
    End Sub

    Private Sub LoadToolbar()
        Try
            goLog.StartProc("frmMain.LoadToolbar()")

            With goOptions.ToolbarItems
                cmdBuildAll.Visible = .BuildAll
                tsSep1.Visible = .BuildAll

                cmdBuildAllInstaller.Visible = .BuildAllInstaller
                ' This later assignment decides tsSep1: it is shown when either Build All button
                ' is visible. tsSep3 follows the same pattern below.
                tsSep1.Visible = .BuildAll OrElse .BuildAllInstaller

                cmdBuildOutOfDate.Visible = .BuildOutOfDate
                cmdBuildOutOfDateInstaller.Visible = .BuildOutOfDateInstaller

                ' The out-of-date check runs only when one of its buttons is shown.
                If .BuildOutOfDate OrElse .BuildOutOfDateInstaller Then
                    ToolbarCheckIsOutOfDate()
                    tsSep2.Visible = True
                Else
                    tsSep2.Visible = False
                End If

                cmdBuildSelected.Visible = .BuildSelected
                tsSep3.Visible = .BuildSelected

                cmdBuildSelectedInstaller.Visible = .BuildSelectedInstaller
                tsSep3.Visible = .BuildSelected OrElse .BuildSelectedInstaller

                ' Select Case True takes the first true case in order, so only the leftmost
                ' visible button gets a 6-pixel left margin. For example, with both Build All
                ' buttons hidden and BuildOutOfDate shown, cmdBuildOutOfDate gets it.
                Select Case True
                    Case .BuildAll
                        cmdBuildAll.Margin = New Padding(6, 1, 0, 2) ' left

                    Case .BuildAllInstaller
                        cmdBuildAllInstaller.Margin = New Padding(6, 1, 0, 2)

                    Case .BuildOutOfDate
                        cmdBuildOutOfDate.Margin = New Padding(6, 1, 0, 2)

                    Case .BuildOutOfDateInstaller
                        cmdBuildOutOfDateInstaller.Margin = New Padding(6, 1, 0, 2)

                    Case .BuildSelected
                        cmdBuildSelected.Margin = New Padding(6, 1, 0, 2)

                    Case .BuildSelectedInstaller
                        cmdBuildSelectedInstaller.Margin = New Padding(6, 1, 0, 2)

                End Select
            End With

            ' The minimum width keeps the whole toolbar visible: the right edge of cmdOptions,
            ' plus 14 pixels, plus both 3D borders. For example, 400 + 14 + 2 * 2 = 418. Only the
            ' width changes; the height is kept.
            Me.MinimumSize = New Size((cmdOptions.Bounds.Right + 14) + SystemInformation.Border3DSize.Width * 2, Me.MinimumSize.Height)

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop

        End Try
    End Sub

    Private Sub ResetToolbar()
        ' A plain margin with no left gap; LoadToolbar then adds the 6-pixel left margin to a
        ' single button.
        Dim goPad As New Padding(0, 1, 0, 2)

        cmdBuildAll.Margin = goPad
        cmdBuildAllInstaller.Margin = goPad
        cmdBuildOutOfDate.Margin = goPad
        cmdBuildOutOfDateInstaller.Margin = goPad
        cmdBuildSelected.Margin = goPad
        cmdBuildSelectedInstaller.Margin = goPad

    End Sub

    Private Sub ToolbarCheckIsOutOfDate()
        ' Stops at the first included out-of-date solution. With none, or with an empty
        ' goSolutions, both out-of-date buttons are disabled.
        For Each oItem As Solution In goSolutions.Values
            If oItem.IsOutOfDate AndAlso oItem.Excluded = False Then
                cmdBuildOutOfDate.Enabled = True
                cmdBuildOutOfDateInstaller.Enabled = True
                Return
            End If
        Next

        cmdBuildOutOfDate.Enabled = False
        cmdBuildOutOfDateInstaller.Enabled = False

    End Sub

#Region "BuildItems"

    ''' <summary>
    ''' Takes IEnumerable so that all list items, the selection or a List of items can be passed.
    ''' Each element must be a ListViewItem whose text is a key in goSolutions.
    ''' </summary>
    Private Sub BuildItems(ByVal oItems As IEnumerable)
        Try
            goLog.StartProc("frmMain.BuildItems()")

            Me.Cursor = Cursors.WaitCursor

            ' The out-of-date buttons are not disabled here; the Finally block recomputes them
            ' through ToolbarCheckIsOutOfDate.
            cmdBuildSelected.Enabled = False
            cmdBuildSelectedInstaller.Enabled = False

            cmdBuildAll.Enabled = False
            cmdBuildAllInstaller.Enabled = False

            lblStatus.Text = "Building Solutions..."

            pbIsBuilding = True

            ' Names are gathered per stage during the build loop and turned into Solution jobs
            ' after it.
            Dim oUploadInstallers As New List(Of String)
            Dim oPortables As New List(Of String)
            Dim oInstallers As New List(Of String)

            ' Fresh lists are created on each call. The completion handlers read these fields, so
            ' a later build replaces what they see.
            poInstallJobs = New List(Of Solution)
            poUploadJobs = New List(Of Solution)
            poUploadPortableJobs = New List(Of Solution)

            For Each oItem As ListViewItem In oItems
                With goSolutions(oItem.Text)
                    ' Because of AndAlso, Build runs only for a buildable solution. If either test
                    ' is False, the row keeps its color and is only deselected.
                    If .CanBuild = True AndAlso .Build() = True Then
                        ' A passing log triggers archiving, the portable build and the install and
                        ' upload decisions, and turns the row green with its new version; a
                        ' failing log turns it red.
                        If .CheckLog() = True Then
                            If goOptions.ArchiveCode = True Then .Archive()

                            If goOptions.ArchiveCodeDep = True Then .ArchiveDependencies()

                            .BuildPortable()

                            ' Installing needs the global option on, and either a "+ Installer"
                            ' button or the per-solution "Installers" flag, stored under the
                            ' solution name.
                            If goOptions.DisableInstallers = False AndAlso (gbBuildInstaller OrElse
                                Registry.GetKeyB(.Name, False, "Installers", BaseKeys.Solutions) = True) Then

                                goLog.Post($"Installing ""{oItem.Text}""", "", Nothing)
                                oInstallers.Add(oItem.Text)
                            End If

                            ' An installer upload needs the checkbox, the global option and the
                            ' solution's own Uploads flag. A portable upload needs the checkbox,
                            ' UploadPortables and the Portables flag.
                            If chkUpload.Checked = True Then
                                If goOptions.DisableUploads = False AndAlso
                                    Registry.GetKeyB(.Name, False, "Uploads", BaseKeys.Solutions) = True Then

                                    goLog.Post($"Uploading Installer ""{oItem.Text}""", "", Nothing)
                                    oUploadInstallers.Add(oItem.Text)
                                End If

                                If goOptions.UploadPortables = True AndAlso
                                    Registry.GetKeyB(.Name, False, "Portables", BaseKeys.Solutions) = True Then

                                    goLog.Post($"Uploading Portable ""{oItem.Text}""", "", Nothing)
                                    oPortables.Add(oItem.Text)
                                End If

                            End If

                            ' Subitem 1 always exists because LoadData adds either a version or
                            ' "Unavailable".
                            oItem.SubItems(1).Text = .Version
                            oItem.ForeColor = Color.ForestGreen
                        Else
                            oItem.ForeColor = Color.IndianRed

                        End If
                    End If

                    ' Deselected whether or not it built; SelectedIndexChanged ignores this while
                    ' pbIsBuilding is True.
                    oItem.Selected = False

                End With
            Next

            ' Shown after every pass, whatever the individual results were.
            Dim oNotif As New NotificationManager()
            oNotif.Show(lvSolutions, "All Solutions built", 5, 0)

            If oInstallers.Count > 0 Then
                For Each sItem As String In oInstallers
                    poInstallJobs.Add(goSolutions(sItem))
                Next
            End If

            If oUploadInstallers.Count > 0 Then
                For Each sItem As String In oUploadInstallers
                    poUploadJobs.Add(goSolutions(sItem))
                Next
            End If

            If oPortables.Count > 0 Then
                For Each sItem As String In oPortables
                    poUploadPortableJobs.Add(goSolutions(sItem))
                Next
            End If

            ' Only the first non-empty stage starts here; the JobsCompleted handlers start the
            ' later ones. With no jobs at all, the last handler is called directly to set the
            ' status to Idle.
            If poInstallJobs.Count > 0 Then
                lblStatus.Text = "Running Installers..."
                poInstallRunner.RunJobs(poInstallJobs, JobRunner.Actions.Install)

            ElseIf poUploadJobs.Count > 0 Then
                lblStatus.Text = "Uploading Installers..."
                poUploadRunner.RunJobs(poUploadJobs, JobRunner.Actions.Upload)

            ElseIf poUploadPortableJobs.Count > 0 Then
                lblStatus.Text = "Uploading Portables..."
                poUploadPortablesRunner.RunJobs(poUploadPortableJobs, JobRunner.Actions.UploadPortable)

            Else
                poUploadPortablesRunner_JobsCompleted()

            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop

            lvSolutions.SelectedItems.Clear()

        Finally
            Me.Cursor = Cursors.Default

            ' pbIsBuilding is cleared before the call so that SelectedIndexChanged, run through
            ' frmMain_MouseClick, updates the buttons again.
            pbIsBuilding = False
            frmMain_MouseClick(Nothing, Nothing)

            cmdBuildAll.Enabled = True
            cmdBuildAllInstaller.Enabled = True

            ToolbarCheckIsOutOfDate()

        End Try
    End Sub

    ''' <summary>
    ''' Notifies only if installs ran. It then starts installer uploads, or with none calls the next
    ''' handler directly so the chain still reaches Idle.
    ''' </summary>
    Private Sub InstallRunner_JobsCompleted() Handles poInstallRunner.JobsCompleted
        If poInstallJobs.Count > 0 Then
            Dim oNotif As New NotificationManager()
            oNotif.Show(lvSolutions, "Installs completed", 5, 0)

        End If

        If poUploadJobs.Count > 0 Then
            lblStatus.Text = "Uploading Installers..."
            poUploadRunner.RunJobs(poUploadJobs, JobRunner.Actions.Upload)

        Else
            UploadRunner_JobsCompleted()

        End If

    End Sub

    ''' <summary>
    ''' Notifies only if installer uploads ran. It then starts portable uploads, or with none calls
    ''' the final handler directly.
    ''' </summary>
    Private Sub UploadRunner_JobsCompleted() Handles poUploadRunner.JobsCompleted
        If poUploadJobs.Count > 0 Then
            Dim oNotif As New NotificationManager()
            oNotif.Show(lvSolutions, "Installer uploads completed", 5, 0)

        End If

        If poUploadPortableJobs.Count > 0 Then
            lblStatus.Text = "Uploading Portables..."
            poUploadPortablesRunner.RunJobs(poUploadPortableJobs, JobRunner.Actions.UploadPortable)

        Else
            poUploadPortablesRunner_JobsCompleted()

        End If
    End Sub

    ''' <summary>
    ''' End of the chain, reached whether or not any portable uploads ran; it always returns the
    ''' status to Idle.
    ''' </summary>
    Private Sub poUploadPortablesRunner_JobsCompleted() Handles poUploadPortablesRunner.JobsCompleted
        If poUploadPortableJobs.Count > 0 Then
            Dim oNotif As New NotificationManager()
            oNotif.Show(lvSolutions, "Portable uploads completed", 5, 0)

        End If

        lblStatus.Text = "Idle"
    End Sub

#End Region

#End Region

End Class
