Imports System.Reflection
Imports System.Threading
Imports System.Threading.Tasks

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One settings file, database and media folder for all the tests: the program keeps its state in
''' globals. The database is the NormetoMovies schema on the SQL Server stand-in, emptied here; the
''' TMDB settings point at the TMDB stand-in, and the media player setting at the player stand-in.
''' </summary>
Public Class MoviesFixture
    Implements IDisposable

    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "NormetoMovies.Tests." & Guid.NewGuid().ToString("N"))
    Public ReadOnly Cache As String
    Public ReadOnly PlayerLog As String
    Public ReadOnly Stubs As String

    Public Sub New()
        Directory.CreateDirectory(Root)
        Cache = Path.Combine(Root, "cache") & Path.DirectorySeparatorChar
        Directory.CreateDirectory(Cache)
        PlayerLog = Path.Combine(Root, "player.log")
        Environment.SetEnvironmentVariable("NORMETO_PLAYER_LOG", PlayerLog)
        Environment.SetEnvironmentVariable("NORMETO_PLAYER_SECONDS", "1")
        Dim sDir As String = AppContext.BaseDirectory
        Do Until Directory.Exists(Path.Combine(sDir, "stubs", "TMDB"))
            sDir = Path.GetDirectoryName(sDir.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Stubs = Path.Combine(sDir, "stubs")
        ' The README's setup step: the schema is loaded (again; it keeps existing data) into the
        ' stand-in's PostgreSQL.
        Dim sSchema As String = Path.Combine(sDir, "009_NormetoMovies", "src", "Database", "NormetoMovies.sql")
        Using oLoad As Process = Process.Start(New ProcessStartInfo("sh", $"""{Path.Combine(Stubs, "SqlServer", "load-schema.sh")}"" NormetoMovies ""{sSchema}""") With {.UseShellExecute = False})
            oLoad.WaitForExit()
        End Using

        Normeto.Registry.ConfigFile = Root & "\NormetoMovies.settings"
        ' The stand-in's port, when its start.sh was given another one.
        Dim sPort As String = Environment.GetEnvironmentVariable("NORMETO_SQLPORT")
        goOptions.SQL = New Normeto.Database.ConnectionProperties With {.Server = "127.0.0.1" & If(sPort Is Nothing, "", "," & sPort), .Database = "NormetoMovies", .WinAuth = False, .User = "normeto", .Password = "normeto"}
        goDatabase = New Normeto.Database.SQLServer(goOptions.SQL)
        goDatabase.Execute("TRUNCATE catalogs, movies, series, seasons, episodes, seriesextras, utility.metadatabackup, tmdb.movies, tmdb.moviecast RESTART IDENTITY")
        With goOptions
            .TMDBAPIKey = "k123"
            .TMDBAPISearchRoot = "http://127.0.0.1:18765/3/search/movie?"
            .TMDBAPIMovieRoot = "http://127.0.0.1:18765/3/movie/"
            .TMDBImageRoot = "http://127.0.0.1:18765/t/p/original/"
            .TMDBDataPath = Cache
            .MediaPlayer = Path.Combine(Stubs, "MediaPlayer", "bin", "Debug", "net48", "MediaPlayerStandIn.exe")
            .WatchedSyncFile = Path.Combine(Root, "sync.csv")
            .MovieSearchURL = "https://search.example/?q=[MOVIE] [YEAR]"
            .Save()
        End With
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
    End Sub

    ''' <summary>
    ''' Makes empty video files under Root, e.g. Files("m", "A (1999).mkv").
    ''' </summary>
    Public Function Files(sFolder As String, ParamArray aNames() As String) As String
        Dim sPath As String = Path.Combine(Root, sFolder)
        For Each sName As String In aNames
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(sPath, sName)))
            File.WriteAllText(Path.Combine(sPath, sName), "")
        Next
        Return sPath
    End Function

    ''' <summary>
    ''' Puts an explorer.exe script where Utility looks for it (%windir%) that logs its arguments,
    ''' and returns the log's path.
    ''' </summary>
    Public Function ExplorerLog() As String
        Dim sLog As String = Path.Combine(Root, "explorer.log")
        File.Delete(sLog)
        File.WriteAllText(Path.Combine(Root, "explorer.exe"), "#!/bin/sh" & vbLf & "echo ""$@"" >> '" & sLog & "'" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(Root, "explorer.exe")).WaitForExit()
        Environment.SetEnvironmentVariable("windir", Root)
        Return sLog
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Root, True)
    End Sub

End Class

''' <summary>
''' Reaches the forms' own handlers and controls, as their events would.
''' </summary>
Public Module UI

    Public Function Run(o As Object, sName As String, ParamArray aArgs() As Object) As Object
        Dim oMethod As MethodInfo = o.GetType().GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).First(
            Function(m) m.Name = sName AndAlso m.GetParameters().Length = aArgs.Length AndAlso
                        m.GetParameters().Select(Function(p, i) aArgs(i) Is Nothing OrElse p.ParameterType.IsInstanceOfType(aArgs(i))).All(Function(b) b))
        Return oMethod.Invoke(o, aArgs)
    End Function

    Public Function Ctl(Of T As Control)(oForm As Control, sName As String) As T
        Return oForm.Controls.Find(sName, True).OfType(Of T)().First()
    End Function

    Public Function Prop(o As Object, sName As String) As Object
        Return o.GetType().GetProperty(sName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(o)
    End Function

    Public ReadOnly RightClick As New MouseEventArgs(MouseButtons.Right, 1, 1, 1, 0)

    ''' <summary>
    ''' Pumps messages until the condition holds (at most 10 s).
    ''' </summary>
    Public Function WaitFor(bDone As Func(Of Boolean)) As Boolean
        Dim dEnd As Date = Date.Now.AddSeconds(10)
        Do Until bDone() OrElse Date.Now > dEnd
            Application.DoEvents()
            Thread.Sleep(50)
        Loop
        Return bDone()
    End Function

    ''' <summary>
    ''' The result of an async call, pumping messages for its continuations meanwhile.
    ''' </summary>
    Public Function Done(Of T)(oTask As Task(Of T)) As T
        WaitFor(Function() oTask.IsCompleted)
        Return oTask.Result
    End Function

    ''' <summary>
    ''' Runs the action on each dialog of type T as soon as it is shown, then closes it.
    ''' </summary>
    Public Function OnDialog(Of T As Form)(aAction As Action(Of T)) As System.Windows.Forms.Timer
        Dim oTimer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oForm As T In Application.OpenForms.OfType(Of T)().ToList
                                        If oForm.Visible AndAlso Not oForm.IsDisposed Then
                                            aAction(oForm)
                                            oForm.Close()
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    ''' <summary>
    ''' Creates a catalog through frmCatalog's OK button and returns its ID.
    ''' </summary>
    Public Function NewCatalog(sName As String, sURI As String, eType As CatalogTypes) As Integer
        Using oForm As New frmCatalog
            oForm.Show()
            Ctl(Of TextBox)(oForm, "txtName").Text = sName
            Ctl(Of TextBox)(oForm, "txtURI").Text = sURI
            Ctl(Of ComboBox)(oForm, "lstTypes").SelectedIndex = eType - 1
            Run(oForm, "cmdOK_Click", Nothing, EventArgs.Empty)
            ' Without a catalog the main window would wait in the catalog chooser.
            Assert.True(oForm.Catalog.ID > 0, "spSaveCatalog gave no ID")
            Return oForm.Catalog.ID
        End Using
    End Function

    ''' <summary>
    ''' Starts the main window on a catalog, as the saved CatalogID does at start.
    ''' </summary>
    Public Function OpenMain(iCatalogID As Integer, Optional bRescan As Boolean = True) As frmMain
        goOptions.Catalog = New Catalog With {.ID = iCatalogID}
        Dim oMain As New frmMain
        oMain.Show()
        If bRescan Then Run(oMain, "btnRescan_MouseUp", Nothing, RightClick)
        Return oMain
    End Function

End Module
