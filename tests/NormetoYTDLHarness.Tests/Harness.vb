Imports System.Net
Imports System.Reflection
Imports System.Threading
Imports Normeto.YTDLHarness

' The main window, the settings and the download counters are shared state: the tests run one at a
' time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The Harness as it runs for the tests: its main window (the default instance, as ctlDownload reaches
''' it) on a UI thread of its own, the local video site on 127.0.0.1 serving the folder Media, the
''' yt-dlp stand-in as the downloader, and history.data seeded with four entries.
''' </summary>
Friend Module Harness
    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "NormetoYTDLHarness.Tests")
    Public ReadOnly Media As String = Path.Combine(Root, "media")
    Public ReadOnly Downloads As String = Path.Combine(Root, "dl") & Path.DirectorySeparatorChar
    Public ReadOnly Watch As String = Path.Combine(Root, "watch") & Path.DirectorySeparatorChar
    Public ReadOnly AppPath As String = Path.Combine(Root, "app") & Path.DirectorySeparatorChar
    Public ReadOnly HistoryLines As String() = {
        Date.Today.ToString("MM/dd/yyyy") & "|hist0000001|https://www.youtube.com/watch?v=hist0000001|today clip [hist0000001].mp4",
        Date.Today.AddDays(-5).ToString("MM/dd/yyyy") & "|hist0000002|https://www.youtube.com/watch?v=hist0000002|older clip [hist0000002].mp4",
        Date.Today.AddDays(-100).ToString("MM/dd/yyyy") & "|hist0000003|https://www.youtube.com/watch?v=hist0000003|oldest | clip [hist0000003].mp4",
        Date.Today.ToString("MM/dd/yyyy") & "|hist0000004|https://v.redd.it/hist0000004|again [hist0000004].mp4"}
    Public Main As frmMain
    Private poSite As HttpListener

    Sub New()
        ' What the last run left is cleared first.
        If Directory.Exists(Root) Then Directory.Delete(Root, True)
        For Each sFolder As String In {Media, Downloads, Watch, AppPath}
            Directory.CreateDirectory(sFolder)
        Next
        For Each sID As String In {"addurlvid01", "addurlvid02", "playlistv01", "playlistv02", "83939194", "hist0000004", "droppedclip", "pastedvid01", "pastedvid02", "doubleclick"}
            File.WriteAllBytes(Path.Combine(Media, sID & ".mp4"), New Byte(200000) {})
        Next
        File.WriteAllBytes(Path.Combine(Media, "slowvideo01.mp4"), New Byte(16000000) {})
        File.WriteAllText(Path.Combine(Media, "PLtest.txt"), "playlistv01" & vbLf & "playlistv02" & vbLf)
        File.WriteAllLines(AppPath & "history.data", HistoryLines)
        File.WriteAllText(Downloads & "today clip [hist0000001].mp4", "")
        File.WriteAllText(Downloads & "again [hist0000004].mp4", "")
        Environment.SetEnvironmentVariable("NORMETO_PLAYER_LOG", Path.Combine(Root, "player.log"))
        Environment.SetEnvironmentVariable("NORMETO_PLAYER_SECONDS", "0")

        Dim oPort As New Sockets.TcpListener(IPAddress.Loopback, 0)
        oPort.Start()
        Dim iPort As Integer = CType(oPort.LocalEndpoint, IPEndPoint).Port
        oPort.Stop()
        poSite = VideoSite.Server.Start(Media, iPort)
        Environment.SetEnvironmentVariable("YTDL_LOCAL_BASE", "http://127.0.0.1:" & iPort)

        ' The folders are stored without a trailing separator, as a person types them.
        Dim sBin As String = AppDomain.CurrentDomain.BaseDirectory
        File.WriteAllText(AppPath & "NormetoYTDLHarness.settings", String.Format(
            "<?xml version=""1.0"" encoding=""UTF-8""?><Normeto Application=""NormetoYTDLHarness""><Application>" &
            "<DownloadPath>{0}</DownloadPath><WatchPath>{1}</WatchPath><YTDLPath>{2}</YTDLPath><MPCPath>{3}</MPCPath>" &
            "<DownloadDelay>0</DownloadDelay></Application><System><RunOnce>1</RunOnce></System></Normeto>",
            Downloads.TrimEnd(Path.DirectorySeparatorChar), Watch.TrimEnd(Path.DirectorySeparatorChar),
            Path.Combine(sBin, "yt-dlp.exe"), Path.Combine(sBin, "MediaPlayerStandIn.exe")))
        Normeto.Registry.ConfigFile = AppPath & "NormetoYTDLHarness.settings"
        Global.Normeto.YTDLHarness.Common.goOptions.AppPath = AppPath
        Global.Normeto.YTDLHarness.Common.goOptions.Load()

        ' The UI thread must not touch this module's fields while this constructor runs.
        Dim oShown As New ManualResetEvent(False)
        Dim oForm As frmMain = Nothing
        Dim oError As Exception = Nothing
        Dim oThread As New Thread(Sub()
                                      Try
                                          oForm = Global.Normeto.YTDLHarness.My.MyProject.Forms.frmMain
                                          AddHandler oForm.Shown, Sub() oShown.Set()
                                          Application.Run(oForm)
                                      Catch ex As Exception
                                          oError = ex
                                          oShown.Set()
                                      End Try
                                  End Sub) With {.IsBackground = True}
        oThread.SetApartmentState(ApartmentState.STA)
        oThread.Start()
        If Not oShown.WaitOne(120000) OrElse oForm Is Nothing Then Throw New Exception("The main window did not open", oError)
        Main = oForm
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() poSite.Stop()
    End Sub

    ''' <summary>Runs on the main window's thread.</summary>
    Public Function UI(Of T)(f As Func(Of T)) As T
        Return CType(Main.Invoke(f), T)
    End Function

    Public Sub UI(a As Action)
        Main.Invoke(a)
    End Sub

    ''' <summary>Polls f on the UI thread until it holds or the time is up.</summary>
    Public Function WaitFor(f As Func(Of Boolean), Optional iSeconds As Integer = 40) As Boolean
        Dim dtEnd As Date = Date.Now.AddSeconds(iSeconds)
        While Date.Now < dtEnd
            If UI(f) Then Return True
            Thread.Sleep(200)
        End While
        Return False
    End Function

    Public Function CallPrivate(oTarget As Object, sName As String, ParamArray aoArgs() As Object) As Object
        Return oTarget.GetType().GetMethod(sName, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oTarget, aoArgs)
    End Function

    Public Function DownloadControls() As List(Of ctlDownload)
        Return UI(Function() Main.pnlDownloads.Controls.OfType(Of ctlDownload)().ToList())
    End Function

    Public Function DownloadOf(sID As String) As ctlDownload
        Return DownloadControls().FirstOrDefault(Function(c) c.ID = sID)
    End Function

    ''' <summary>True once the download of sID is in eState and its downloader has exited.</summary>
    Public Function HasEnded(sID As String, eState As ctlDownload.States) As Boolean
        Dim oDownload As ctlDownload = DownloadOf(sID)
        Return oDownload IsNot Nothing AndAlso oDownload.State = eState AndAlso Not HasProcess(oDownload)
    End Function

    Public Function HasProcess(oDownload As ctlDownload) As Boolean
        Return GetType(ctlDownload).GetField("poProcess", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(oDownload) IsNot Nothing
    End Function

    ''' <summary>Video IDs of the rows the history list shows, top first.</summary>
    Public Function HistoryRows() As List(Of String)
        Return UI(Function() Main.lvHistory.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToList())
    End Function

    ''' <summary>Selects the history row of sID alone.</summary>
    Public Sub SelectRow(sID As String)
        UI(Sub()
               Main.lvHistory.SelectedItems.Clear()
               Main.lvHistory.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(1).Text = sID).Selected = True
           End Sub)
    End Sub

    ''' <summary>Opens the Add URL dialog with oOpen, types sText into it unless it is Nothing, and
    ''' clicks Download.</summary>
    Public Sub AddThroughDialog(oOpen As Action, sText As String)
        Main.BeginInvoke(oOpen)
        Dim oDialog As frmAddURL = Nothing
        Assert.True(WaitFor(Function()
                                oDialog = Application.OpenForms.OfType(Of frmAddURL)().FirstOrDefault()
                                Return oDialog IsNot Nothing AndAlso oDialog.Visible
                            End Function, 20))
        UI(Sub()
               If sText IsNot Nothing Then oDialog.txtAddURL.Text = sText
               oDialog.cmdDownload.PerformClick()
           End Sub)
    End Sub
End Module
