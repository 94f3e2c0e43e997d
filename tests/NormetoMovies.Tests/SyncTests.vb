Imports System.Runtime.InteropServices

''' <summary>
''' The watched-sync file, which only the hosts HOSTALPHA, HOSTBRAVO and HOSTCHARLIE use: this
''' thread gets a UTS namespace of its own named HOSTALPHA (root only, as in CI).
''' </summary>
Public Class SyncTests
    Implements IClassFixture(Of MoviesFixture)

    <DllImport("libc", SetLastError:=True)>
    Private Shared Function unshare(iFlags As Integer) As Integer
    End Function

    <DllImport("libc", SetLastError:=True)>
    Private Shared Function sethostname(sName As String, iLength As IntPtr) As Integer
    End Function

    Public Sub New(oFix As MoviesFixture)
        Assert.Equal(0, unshare(&H4000000))
        Assert.Equal(0, sethostname("HOSTALPHA", New IntPtr(9)))
        Assert.Equal("HOSTALPHA", My.Computer.Name)
    End Sub

    Private Shared Sub Util(sName As String, ParamArray aArgs() As Object)
        GetType(frmMain).Assembly.GetType("Normeto.Movies.Utilities").GetMethod(sName).Invoke(Nothing, aArgs)
    End Sub

    <Fact>
    Public Sub ExportThenImport_MovesLinesBetweenSections()
        Dim sFile As String = goOptions.WatchedSyncFile
        File.Delete(sFile)
        goWatched.Clear()
        Util("goWatchedAdd", 1, "/m/a.mkv", #1/2/2024#)
        ' frmMain writes the pending lines when it closes.
        Using oMain As New frmMain
            Run(oMain, "frmMain_FormClosing", Nothing, New FormClosingEventArgs(CloseReason.UserClosing, False))
        End Using
        Assert.Equal({"[HOSTALPHA]", "1|01/02/2024|/m/a.mkv", "[HOSTBRAVO]", "[HOSTCHARLIE]"}, File.ReadAllLines(sFile))

        goDatabase.Execute("INSERT INTO movies (catalogid, title, uri) VALUES (0, 'b', '/m/b.mkv')")
        File.WriteAllLines(sFile, {"[HOSTALPHA]", "1|01/02/2024|/m/a.mkv", "[HOSTBRAVO]", "1|03/04/2024|/m/b.mkv", "[HOSTCHARLIE]"})
        Util("ImportWatchedList")
        Assert.Equal("2024-03-04", goDatabase.GetString("SELECT to_char(watchedon, 'YYYY-MM-DD') FROM movies WHERE uri = '/m/b.mkv' AND watched = 1"))
        Assert.Equal({"[HOSTALPHA]", "1|01/02/2024|/m/a.mkv", "[HOSTBRAVO]", "[HOSTCHARLIE]"}, File.ReadAllLines(sFile))

        ' The full export (Options, debug panel) adds every watched row of the database to this host's section.
        goWatched.Clear()
        Using oOptions As New frmOptions
            Run(oOptions, "cmdWatchedListExport_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Contains("1|03/04/2024|/m/b.mkv", File.ReadAllLines(sFile).TakeWhile(Function(l) l <> "[HOSTBRAVO]"))
        Assert.Empty(goWatched)
    End Sub

End Class
