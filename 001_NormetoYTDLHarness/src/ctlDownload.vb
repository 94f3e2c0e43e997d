' Shows and drives one download entry, from queueing through running an external downloader to the
' final result. Download counts the entry as idle and starts a timer whose first tick is staggered
' by the configured delay. The tick handler Start waits while the shared active count is at the
' limit, then launches the executable with redirected output. Output and error lines arrive on
' background threads, are parsed for progress, file name and errors, and reach the labels through
' UpdateStats, which marshals to the UI thread. The process's Exited event calls Finish, which
' settles the state, records history, deletes the shortcut and lowers the active count. The shared
' Common counters stay right only while each Download is followed by one Start and each Start by
' one Finish.
Imports System.Runtime.InteropServices
Imports Normeto.Debugging

Public Class ctlDownload
#Region "Constants and API Calls"
    'Constants for CreateProcess
    Private Const CTRL_C_EVENT = 0
    Private Const CTRL_BREAK_EVENT = 1

    'API Calls for CreateProcess
    <DllImport("kernel32.dll", SetLastError:=True)>
    Private Shared Function GenerateConsoleCtrlEvent(ByVal dwCtrlEvent As Integer, dwProcessGroupId As Integer) As Boolean
    End Function

    <DllImport("kernel32.dll", SetLastError:=True)>
    Private Shared Function AttachConsole(ByVal dwProcessId As Integer) As Boolean
    End Function

    <DllImport("kernel32.dll", SetLastError:=True)>
    Private Shared Function FreeConsole() As Boolean
    End Function

    <DllImport("kernel32.dll", SetLastError:=True)>
    Private Shared Function SetConsoleCtrlHandler(handlerRoutine As IntPtr, add As Boolean) As Boolean
    End Function
#End Region

#Region "Public Structures"
    ''' <summary>
    ''' Lifecycle of one entry: Idle while queued, Active while the process runs, then Finished,
    ''' Failed or Cancelled; Finish picks its UI from this value and cmdX_Click picks cancel or
    ''' retry from it.
    ''' </summary>
    Public Enum States
        [Idle] = 0
        [Active] = 1
        [Finished] = 2
        [Failed] = 3
        [Cancelled] = 4
    End Enum
#End Region

#Region "Private Member Variables"
    ''' <summary>
    ''' The child process for the current run. Start creates it only when Nothing, and Finish sets
    ''' it back to Nothing, so a retry builds a fresh process with its own handlers.
    ''' </summary>
    Private poProcess As Process = Nothing
    ''' <summary>
    ''' Staggers the start of queued downloads; its Tick event runs Start, which also uses it to
    ''' poll while the download limit is reached.
    ''' </summary>
    Private WithEvents poTimer As New Timer
    ''' <summary>
    ''' File name taken from the downloader output; Finish joins it to DownloadPath, and the
    ''' playlist branch of UpdateStats reads the ID out of it.
    ''' </summary>
    Private psFile As String = ""
    Private psID As String = ""
    Private psShortcut As String = ""
    Private peState As States = States.Idle
    Private psURL As String = ""
    ''' <summary>
    ''' Each non-empty standard error line is appended here with no separator; a double-click on a
    ''' failed entry shows it.
    ''' </summary>
    Private psErrorText As String = ""
#End Region

#Region "Public Properties"
    Public Property Label As String = ""
    Public Property IsPlaylist As Boolean = False

    Public Property File() As String
        <DebuggerStepThrough()>
        Get
            Return psFile
        End Get
        <DebuggerStepThrough()>
        Set
            psFile = Value
        End Set
    End Property

    Public Property ID() As String
        <DebuggerStepThrough()>
        Get
            Return psID
        End Get
        <DebuggerStepThrough()>
        Set
            psID = Value
        End Set
    End Property

    Public ReadOnly Property ErrorText() As String
        <DebuggerStepThrough()>
        Get
            Return psErrorText
        End Get
    End Property

    ''' <summary>
    ''' Reads the bar's current value; UpdateStats sets the bar only for percentages above zero.
    ''' </summary>
    Public ReadOnly Property Percentage() As Integer
        <DebuggerStepThrough()>
        Get
            Return oProgressBar.Value
        End Get
    End Property

    Public Property Shortcut() As String
        <DebuggerStepThrough()>
        Get
            Return psShortcut
        End Get
        <DebuggerStepThrough()>
        Set
            psShortcut = Value
        End Set
    End Property

    Public Property State() As States
        <DebuggerStepThrough()>
        Get
            Return peState
        End Get
        <DebuggerStepThrough()>
        Set
            peState = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored in the label, not in a field; Download fills it with the URL when it is empty, and
    ''' output parsing may replace it with a file name or an error message.
    ''' </summary>
    Public Property Title() As String
        <DebuggerStepThrough()>
        Get
            Return lblTitle.Text
        End Get
        <DebuggerStepThrough()>
        Set
            lblTitle.Text = Value
        End Set
    End Property

    Public Property URL() As String
        <DebuggerStepThrough()>
        Get
            Return psURL
        End Get
        <DebuggerStepThrough()>
        Set
            psURL = Value
        End Set
    End Property

    ''' <summary>
    ''' Shadows, not Overrides: this summary is used only when the call goes through a ctlDownload
    ''' reference, and a call through Object or Control runs the base ToString.
    ''' </summary>
    Public Shadows Function ToString() As String
        Return String.Format("ID: {0}, Label: {1}, Shortcut: {2}, URL: {3}, File: {4}, State: {5}, ErrorText: {6}, IsPlaylist: {7}",
            psID, Label, psShortcut, psURL, psFile, peState, psErrorText, IsPlaylist)
    End Function
#End Region

#Region "Public Methods"
    <DebuggerStepThrough()>
    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' Queues the entry by setting the first timer interval, counting it as idle and starting the
    ''' timer; cmdX_Click also calls it to retry a failed entry.
    ''' </summary>
    Public Sub Download()
        Try
            Common.goLog.StartProc(String.Format("ctlDownload[{0}].Queue()", psID))

            'Update UI
            If lblTitle.Text.Length = 0 Then lblTitle.Text = psURL
            lblStats.Text = "Queued"

            'Setup polling for detecting that the total active downloads is below the max limit
            If Common.goOptions.DownloadDelay > 0 Then
                Dim iQueue = Common.giControlsIdle - Common.giControlsActive

                If Common.goOptions.DownloadLimit > 0 Then
                    If Common.giControlsActive >= Common.goOptions.DownloadLimit Then
                        ' At the limit the wait is DownloadDelay + 1 seconds; a delay of 3 gives
                        ' 4000 ms, after which Start keeps polling every 2 s.
                        poTimer.Interval = ((Common.goOptions.DownloadDelay + 1) * 1000)
                    Else
                        ' Below the limit both idle and active entries count: with 2 idle, 1
                        ' active and a delay of 3 the interval is ((3 * 3) + 1) * 1000 = 10000 ms.
                        poTimer.Interval = (((Common.giControlsIdle + Common.giControlsActive) * Common.goOptions.DownloadDelay) + 1) * 1000
                    End If
                Else
                    ' Without a limit only the idle entries count: 2 idle with a delay of 3 gives
                    ' ((2 * 3) + 1) * 1000 = 7000 ms.
                    poTimer.Interval = ((Common.giControlsIdle * Common.goOptions.DownloadDelay) + 1) * 1000
                End If
            Else
                'No Delay setup, start immediately sans stagger
                poTimer.Interval = 1000
            End If

            ' Incremented after the interval is computed, so this entry does not count itself.
            Common.giControlsIdle += 1
            poTimer.Start()

            Common.goLog.StopProc("", Nothing, Nothing, True)
        Catch ex As Exception
            Common.goLog.StopProc("", ex, Nothing, True)
            If Common.gbIsIDE Then Stop
            lblStats.Text = "Initialization Failed"
            peState = States.Failed
            Finish()
        End Try
    End Sub
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' While the shared active count is at DownloadLimit, the handler only sets a 2 s interval and
    ''' returns, so the timer keeps running and polls. Once under the limit, it moves the entry from
    ''' idle to active, stops the timer and launches the process.
    ''' </summary>
    Private Sub Start() Handles poTimer.Tick
        'Silly little solution to poll the total downloads active and not downloading more if we are at the max documented.
        If Common.goOptions.DownloadLimit > 0 Then
            If Common.giControlsActive >= Common.goOptions.DownloadLimit Then
                poTimer.Interval = 2000
                Exit Sub
            End If
        End If

        'Hide the Timers
        Try
            Common.goLog.StartProc(String.Format("ctlDownload[{0}].Download()", psID))
            'Update Application Globals and hide the timers as necessary
            Common.giControlsIdle -= 1
            Common.giControlsActive += 1
            ' Stopping here keeps later ticks from launching the same entry again.
            poTimer.Stop()

            'Check to see if we have a URL to deal with
            If psURL.Length > 0 Then
                'Make sure that youtube-dl is on our system or show options page
                If Not IO.File.Exists(Common.goOptions.YTDLPath) Then
                    Using oFrm As New frmOptions
                        oFrm.ValidateUIOnInit = True
                        oFrm.ShowDialog()
                    End Using
                End If

                'Create a new process if necessary
                If poProcess Is Nothing Then
                    'Setup our YoutubeDL Callbacks
                    poProcess = New Process
                    'Pass the URL as a single quoted argument
                    Dim sQuotedURL As String = """" & psURL.Replace("""", "%22") & """"
                    With poProcess.StartInfo
                        'Define the commandline options to send
                        .FileName = Common.goOptions.YTDLPath
                        ' The host in the URL picks the options: one command line for the first
                        ' host, a second for the other, and for any other URL only the URL itself
                        ' is passed.
                        If psURL.Contains("youtube.com") Then
                            .Arguments = String.Format("{0} {1}", Common.goOptions.YTDLCommandLine, sQuotedURL)
                        ElseIf psURL.Contains("v.redd.it") Then
                            .Arguments = String.Format("{0} {1}", Common.goOptions.YTDLCommandLineR, sQuotedURL)
                        Else
                            .Arguments = sQuotedURL
                        End If
                        ' The process runs in DownloadPath, the same folder that Finish joins to
                        ' psFile and searches.
                        .WorkingDirectory = Common.goOptions.DownloadPath

                        ' Redirect the output stream of the child process.
                        .UseShellExecute = False
                        .WindowStyle = ProcessWindowStyle.Hidden
                        .CreateNoWindow = True
                        ' Standard input is redirected so cmdX_Click can write to it while
                        ' cancelling.
                        .RedirectStandardInput = True
                        .RedirectStandardOutput = True
                        .RedirectStandardError = True
                        Common.goLog.Post(.FileName & " " & .Arguments, "", Nothing)
                    End With

                    ' Without EnableRaisingEvents, Exited would not fire, so Finish would never
                    ' run for this process.
                    poProcess.EnableRaisingEvents = True
                    AddHandler poProcess.OutputDataReceived, AddressOf Me.YTDLOutput
                    AddHandler poProcess.ErrorDataReceived, AddressOf Me.YTDLOutputError
                    AddHandler poProcess.Exited, AddressOf Me.YTDLClosed
                End If

                'Start the YoutubeDL Process
                poProcess.Start()
                ' Asynchronous reads can begin only after Start; they deliver each line to
                ' YTDLOutput and YTDLOutputError on thread-pool threads.
                poProcess.BeginOutputReadLine()
                poProcess.BeginErrorReadLine()

                'Update UI and State information
                peState = States.Active
            Else
                ' With an empty URL no process is launched and the entry goes straight to Failed
                ' through Finish.
                lblTitle.Text = "Invalid URL extracted from: " & psShortcut
                peState = States.Failed
                Finish()
            End If

            'Starting the Downloading - we are now actively downloading
            StartedDownload()

            Common.goLog.StopProc("", Nothing, Nothing, True)
        Catch ex As Exception
            Common.goLog.StopProc("", ex, Nothing, True)
            If Common.gbIsIDE Then Stop
            lblStats.Text = "Initialization Failed"
            peState = States.Failed
            Finish()
        End Try
    End Sub

    ''' <summary>
    ''' Handles each standard output line. A line with % updates progress, a line with Destination
    ''' sets psFile and the title, and an "already been downloaded" line sets psFile and reports
    ''' 100. If parsing throws, the Catch logs the exception and the line is skipped.
    ''' </summary>
    Private Sub YTDLOutput(ByVal oProc As Object, ByVal oData As DataReceivedEventArgs)
        Try
            If Not String.IsNullOrEmpty(oData.Data) Then
                'Log all of the output received from youtube-dl
                If Common.gbIsIDE OrElse Common.goOptions.DebugYTDLOutput Then
                    Common.goLog.Post(String.Format("YTDLOutput[{0}] {1}", psID, oData.Data), "", Nothing)
                End If

                If oData.Data.Contains("%") Then
                    'Update the Progress indicators for our download
                    Dim sProgress As String = oData.Data.Substring(11).Trim
                    Dim iPos As Integer = sProgress.IndexOf("%")
                    Dim sPercent = sProgress.Substring(0, iPos)
                    iPos = sPercent.IndexOf(".")
                    If iPos > 0 Then sPercent = sPercent.Substring(0, iPos)
                    Dim iPercentage As Integer = Convert.ToInt32(sPercent)
                    UpdateStats(sProgress, iPercentage, "")
                ElseIf oData.Data.Contains("Destination") Then
                    'This tells us the output filename
                    psFile = oData.Data.Substring(24)
                    If Common.gbIsIDE OrElse Common.goOptions.DebugYTDLOutput Then
                        Common.goLog.Post("(1)Data.Length: " & psFile.Length.ToString & " | Data: " & psFile, "", Nothing)
                    End If
                    UpdateStats("", 0, psFile)
                Else
                    Dim sTemp As String = oData.Data
                    If sTemp.Contains("already been downloaded") Then
                        ' Keeps the text between the first 11 and the last 27 characters; for a
                        ' 60-character line that is 22 characters starting at index 11.
                        psFile = sTemp.Substring(11, sTemp.Length - 11 - 27).Trim()
                        UpdateStats("", 100, psFile)
                    End If
                End If
            End If
        Catch oEx As Exception
            Common.goLog.StartStopProc("ctlDownload.YTDLOutput()", "", oEx, Nothing, True)
            If Common.gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Appends each error line to psErrorText. An ERROR line marks the entry Failed and shows its
    ''' message, except the interruption message, which is skipped so that a user cancel keeps the
    ''' Cancelled state for Finish.
    ''' </summary>
    Private Sub YTDLOutputError(ByVal oProc As Object, ByVal oData As DataReceivedEventArgs)
        Try
            If Not String.IsNullOrEmpty(oData.Data) Then
                'Collate all output to a full buffer
                psErrorText &= oData.Data

                'Update the corresponding label
                If oData.Data.StartsWith("ERROR") AndAlso Not oData.Data.Contains("ERROR: Interrupted by user") Then
                    ' The search starts at index 7 to skip the colon after ERROR; for "ERROR: foo:
                    ' bar" the next colon is at 10, iStart is 12, and "bar" is shown.
                    Dim iStart As Integer = oData.Data.IndexOf(":"c, 7) + 2
                    UpdateStats("", 0, oData.Data.Substring(iStart))
                    Common.goLog.Post(String.Format("YTDLOutputError[{0}] {1}", psID, oData.Data), "", Nothing)
                    peState = States.Failed
                End If
            End If
        Catch oEx As Exception
            Common.goLog.StartStopProc("ctlDownload.YTDLOutput()", "", oEx, Nothing, True)
            If Common.gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Exited fires on a background thread; Finish marshals itself to the UI thread.
    ''' </summary>
    Private Sub YTDLClosed(ByVal oProc As Object, ByVal oData As EventArgs)
        Finish()
    End Sub
#End Region

#Region "UI Updating Delegates"
    Private Delegate Sub StartedDownloadDelegate()

    ''' <summary>
    ''' Refreshes the main form's count label on the UI thread once Start has moved this entry to
    ''' active.
    ''' </summary>
    Private Sub StartedDownload()
        If Me.InvokeRequired Then
            Me.Invoke(New StartedDownloadDelegate(AddressOf Me.StartedDownload), New Object() {})
        Else
            Try
                frmMain.lblCount.Text = String.Format("Status: {0} Active, {1} Queued", Common.giControlsActive, Common.giControlsIdle)
            Catch oEx As Exception
                Common.goLog.StartStopProc("ctlDownload.StartedDownload()", "", oEx, Nothing, True)
                If Common.gbIsIDE Then Stop
            End Try
        End If
    End Sub

    Private Delegate Sub UpdateStatsDelegate(ByVal sProgress As String, ByVal iPercentage As Integer, ByVal sTitle As String)

    ''' <summary>
    ''' Runs on the UI thread, invoking itself when called from an output thread. An empty string or
    ''' zero percentage leaves that part unchanged. At 100, a single download is marked Finished; a
    ''' playlist records the item just completed and stays Active.
    ''' </summary>
    Private Sub UpdateStats(ByVal sProgress As String, ByVal iPercentage As Integer, ByVal sTitle As String)
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateStatsDelegate(AddressOf Me.UpdateStats), New Object() {sProgress, iPercentage, sTitle})
        Else
            Try
                If sProgress.Length > 0 Then lblStats.Text = sProgress
                If iPercentage > 0 Then oProgressBar.Value = iPercentage
                If sTitle.Length > 0 Then lblTitle.Text = sTitle

                If iPercentage = 100 Then
                    If IsPlaylist Then
                        ' The history ID is the 11 characters after the first '[' in psFile; for
                        ' "Clip [abcdefghijk].mp4" the '[' is at 5 and "abcdefghijk" is taken.
                        Dim sID As String = psFile.Substring(psFile.IndexOf("["c) + 1, 11)
                        ' Only IDs not yet in goHistory are added, and the new row is inserted at
                        ' the top of the history list.
                        If Common.goHistory.Find(Function(x) x.VideoID = sID) Is Nothing Then
                            Common.goHistory.Add(New History With {.VideoID = sID, .URL = Common.ParseURL(sID), .Title = psFile, .Created = Date.Now})
                            Dim oListItem = frmMain.lvHistory.Items.Insert(0, sID, Date.Now.ToString("MM/dd/yyyy"), 0)
                            oListItem.SubItems.Add(sID)
                            oListItem.SubItems.Add(psFile)
                            oListItem.Tag = sID
                        End If
                    Else
                        peState = States.Finished
                    End If
                End If
            Catch oEx As Exception
                Common.goLog.StartStopProc("ctlDownload.YTDLOutput()", "", oEx, Nothing, True)
                If Common.gbIsIDE Then Stop
            End Try
        End If
    End Sub
#End Region

#Region "Control Events"
    ''' <summary>
    ''' Settles the UI for peState on the UI thread and deletes the shortcut file. Its Finally block
    ''' then lowers the shared active count and drops the process, so a retry starts fresh.
    ''' </summary>
    Private Sub Finish()
        If Me.InvokeRequired Then
            Me.Invoke(New FinishDelegate(AddressOf Me.Finish), New Object() {})
        Else
            Try
                Common.goLog.StartProc("ctlDownload.Finish(peState=" & peState.ToString & ")")

                'Update the UI depending on the result of the download
                Select Case peState
                    ' Active counts as success: a process that exits without an ERROR line, a
                    ' cancel or a 100 (a playlist never reaches Finished in UpdateStats) is set
                    ' Finished here, which also lets Clear Downloads remove it.
                    Case States.Active, States.Finished
                        peState = States.Finished
                        oProgressBar.Color = Color.DarkGreen
                        If Not IsPlaylist Then
                            cmdX.Visible = False
                            ' A new ID is added to history and its file times are set to now; an
                            ' ID already in history only has its existing row greyed.
                            If Common.goHistory.Find(Function(x) x.VideoID = psID) Is Nothing Then
                                Common.goHistory.Add(New History With {.VideoID = psID, .URL = psURL, .Title = psFile, .Created = Date.Now})
                                Dim oListItem = frmMain.lvHistory.Items.Insert(0, psID, Date.Now.ToString("MM/dd/yyyy"), 0)
                                oListItem.SubItems.Add(psID)
                                oListItem.SubItems.Add(psFile)
                                oListItem.Tag = psID

                                'We also need to set the stamp for sorting purposes
                                Try
                                    ' The path is built by plain concatenation, so DownloadPath
                                    ' needs its trailing separator for this check to find the
                                    ' file.
                                    If IO.File.Exists(Common.goOptions.DownloadPath & psFile) Then
                                        Common.goLog.Post("Setting LastWriteTime for psFile: " & Common.goOptions.DownloadPath & psFile, "", Nothing)
                                        IO.File.SetCreationTime(Common.goOptions.DownloadPath & psFile, Date.Now)
                                        IO.File.SetLastWriteTime(Common.goOptions.DownloadPath & psFile, Date.Now)
                                        IO.File.SetLastAccessTime(Common.goOptions.DownloadPath & psFile, Date.Now)
                                    Else
                                        Common.goLog.Post("Could not find psfile: " & psFile, "", Nothing)
                                        ' Fallback: the first mp4 anywhere under DownloadPath
                                        ' whose path contains the ID gets the new times, and
                                        ' psFile becomes that file's name.
                                        Dim asFiles = New Utility().SearchByExtensions(Common.goOptions.DownloadPath, "mp4", IO.SearchOption.AllDirectories)
                                        For Each sFile In asFiles
                                            If sFile.Contains(psID) Then
                                                Common.goLog.Post("Setting LastWriteTime for sFile: " & sFile, "", Nothing)
                                                IO.File.SetCreationTime(sFile, Date.Now)
                                                IO.File.SetLastWriteTime(sFile, Date.Now)
                                                IO.File.SetLastAccessTime(sFile, Date.Now)
                                                psFile = IO.Path.GetFileName(sFile)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Catch oEx As Exception
                                    ' A timestamp failure is only logged; the entry still counts
                                    ' as finished.
                                    Common.goLog.Post("Failed Setting LastWriteTime", "", oEx)
                                End Try
                            Else
                                For Each oListItem As ListViewItem In frmMain.lvHistory.Items
                                    If oListItem.SubItems(1).Text = psID Then
                                        oListItem.SubItems(0).ForeColor = Color.WhiteSmoke
                                        oListItem.SubItems(1).ForeColor = Color.WhiteSmoke
                                        oListItem.SubItems(2).ForeColor = Color.WhiteSmoke
                                        Exit For
                                    End If
                                Next
                            End If
                        End If

                    ' A cancel empties the bar and hides the button, so the entry cannot be
                    ' retried.
                    Case States.Cancelled
                        lblStats.Text = "Cancelled"
                        oProgressBar.Value = 0
                        cmdX.Visible = False

                    ' A failure keeps the button but switches it to the refresh image; clicking it
                    ' then retries through cmdX_Click.
                    Case States.Failed
                        lblStats.Text = "Failed"
                        oProgressBar.Color = Color.Crimson
                        oProgressBar.Value = 100
                        cmdX.Image = My.Resources.refresh_16x16
                    Case Else
                        oProgressBar.Color = Color.Yellow
                        Common.goLog.Post(peState.ToString, "", Nothing)
                        cmdX.Visible = False
                End Select

                'Delete the URL shortcut
                If psShortcut.Length > 0 Then
                    If IO.File.Exists(psShortcut) Then
                        IO.File.Delete(psShortcut)
                        Common.goLog.Post("Deleted: " & psShortcut, "", Nothing)
                    Else
                        Common.goLog.Post(psShortcut & " was not found.", "", Nothing)
                    End If
                End If
                Common.goLog.StopProc("", Nothing, Nothing, True)
            Catch oEx As Exception
                Common.goLog.StopProc("", oEx, Nothing, True)
                If Common.gbIsIDE Then Stop
            Finally
                'Update Application Globals and show the timers as necessary
                Common.giControlsActive -= 1
                poProcess = Nothing

                'Update the frmMain UI
                If (Common.giControlsActive + Common.giControlsIdle) = 0 Then
                    frmMain.lblCount.Text = "Status: Idle"
                Else
                    frmMain.lblCount.Text = String.Format("Status: {0} Active, {1} Queued", Common.giControlsActive, Common.giControlsIdle)
                End If
            End Try
        End If
    End Sub

    Private Delegate Sub FinishDelegate()

    <DebuggerStepThrough()>
    Private Sub cmdX_Click(sender As Object, e As EventArgs) Handles cmdX.Click
        Try
            Common.goLog.StartProc("ctlDownload.cmdX_Click()")
            If peState = States.Active Then
                'Send the Ctrl-C to the correctly attached console so the download halts and cleans up
                peState = States.Cancelled
                If poProcess IsNot Nothing Then
                    If Not poProcess.HasExited Then
                        If Environment.OSVersion.Platform <> PlatformID.Win32NT Then
                            ' There is no console to attach to here, so the process is ended and
                            ' Exited shows Cancelled.
                            poProcess.Kill()
                        ElseIf AttachConsole(poProcess.Id) Then
                            ' Order: attach to the child's console, make this process ignore
                            ' Ctrl-C, send Ctrl-C to every process on that console, wait 2 s on
                            ' this thread, write Y to the child's input, then restore Ctrl-C
                            ' handling and detach.
                            SetConsoleCtrlHandler(IntPtr.Zero, True)
                            GenerateConsoleCtrlEvent(CTRL_C_EVENT, 0)
                            System.Threading.Thread.Sleep(2000)
                            poProcess.StandardInput.WriteLine("Y")
                            SetConsoleCtrlHandler(IntPtr.Zero, False)
                            FreeConsole()
                        Else
                            peState = States.Failed
                            lblStats.Text = "Failed to access console"
                            ' The child runs on, so its exit must not finish this entry a second time.
                            RemoveHandler poProcess.Exited, AddressOf Me.YTDLClosed
                            Finish()
                        End If
                    End If
                End If
            ElseIf peState = States.Failed Then
                'Queue up the download again
                lblStats.Text = "Initializing..."
                cmdX.Image = My.Resources.Delete_16x16
                oProgressBar.Value = 0
                oProgressBar.Color = Color.DodgerBlue
                Download()
            End If
            Common.goLog.StopProc("", Nothing, Nothing, True)
        Catch oEx As Exception
            Common.goLog.StopProc("", oEx, Nothing, True)
            If Common.gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()>
    Private Sub OpenFile(sender As Object, e As EventArgs) Handles lblTitle.DoubleClick, oProgressBar.DoubleClick, lblStats.DoubleClick
        Try
            Common.goLog.StartProc("ctlDownload.OpenFile(" & Common.goOptions.DownloadPath & psFile & ")")
            'Open the File that just downloaded - or play the thing if it's finished.
            Select Case peState
                Case States.Active
                    Dim oUtil As New Utility
                    oUtil.OpenExplorerToPath(Common.goOptions.DownloadPath)

                Case States.Finished
                    Dim oUtil As New Utility
                    Dim asFiles = oUtil.SearchByExtensions(Common.goOptions.DownloadPath, "mp4", IO.SearchOption.AllDirectories)
                    For Each sFile In asFiles
                        If sFile.Contains(psID) Then
                            Common.goLog.Post("Playing: " & sFile, "", Nothing)
                            ' Disposing the Process object only releases its handle; the player
                            ' keeps running.
                            Using oProc As New Process()
                                oProc.StartInfo.FileName = Common.goOptions.MPCPath
                                oProc.StartInfo.Arguments = String.Format("""{0}"" {1}", sFile, Common.goOptions.MPCCommandLine)
                                oProc.Start()
                            End Using
                        End If
                    Next
            End Select
            Common.goLog.StopProc("", Nothing, Nothing, True)
        Catch oEx As Exception
            Common.goLog.StopProc("", oEx, Nothing, True)
            If Common.gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' A failed entry shows the collected error text; a finished one plays its file only when the
    ''' control's own surface is double-clicked.
    ''' </summary>
    Private Sub Controls_MouseDoubleClick(sender As Object, e As EventArgs) Handles lblTitle.MouseDoubleClick, oProgressBar.MouseDoubleClick, lblStats.MouseDoubleClick, MyBase.MouseDoubleClick
        Select Case peState
            Case States.Finished
                ' On the title, bar and stats, DoubleClick has already run OpenFile.
                If sender Is Me Then OpenFile(Nothing, Nothing)
            Case States.Failed
                MessageBox.Show(psErrorText)
        End Select
    End Sub

    Private Sub Controls_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lblTitle.MouseDoubleClick, oProgressBar.MouseDoubleClick, lblStats.MouseDoubleClick, MyBase.MouseDoubleClick
    End Sub
#End Region
End Class
