' Options form handlers that keep dependent controls in step with their check boxes and radio
' buttons, manage the backup list buttons, and run TMDB upkeep: choosing, opening and clearing the
' cache folder, exporting and importing the TMDB table as JSON, and finding and matching movies
' that have no TMDB record. The TMDB actions walk the shared goMovies dictionary and read each
' Movie's TMDB property to decide what to list, export or search. Every handler with a Try calls
' goLog.StartProc on entry and StopProc on exit, passing the exception on failure, and breaks into
' the debugger only when gbIsIDE is set. SQLTested_Event copies a connection test result into
' goDatabase.Available, and that handler is detached when the form closes.
Imports Normeto.Core
Imports Normeto.Inherits

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOptions
    Inherits Normeto.Inherits.Forms.frmOptionsBase

#Region "  Declarations  "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkClearActorImageCache As System.Windows.Forms.CheckBox
    Friend WithEvents cmdTMDBOpenCache As System.Windows.Forms.Button
    Friend WithEvents chkClearImageCache As System.Windows.Forms.CheckBox
    Friend WithEvents chkClearJsonCache As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableTMDB As System.Windows.Forms.CheckBox
    Friend WithEvents cmdTMDBMissing As System.Windows.Forms.Button
    Friend WithEvents lblTMDBMissing As System.Windows.Forms.Label
    Friend WithEvents lvTMDBMissing As Controls.PKListView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkTMDBCacheOnly As System.Windows.Forms.CheckBox
    Friend WithEvents lvCatalogs As Controls.PKListViewDnD
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkWatchedSync As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Each form instance gets its own ColorPanel, starting from the default colours declared
    ''' below.
    ''' </summary>
    Private poColorPanel As New ColorPanel

#End Region

#Region "  Form Events  "

    ''' <summary>
    ''' Row colours being edited; Save copies them into the options. New gives frmMain's defaults.
    ''' </summary>
    Private Class ColorPanel
        ''' <summary>
        ''' Colours are parsed from HTML hex strings with ColorTranslator, so each property starts
        ''' as a fully opaque Color.
        ''' </summary>
        Public Property TrackColor As Color = ColorTranslator.FromHtml("#F5F5F5")
        Public Property PlayedColor As Color = ColorTranslator.FromHtml("#696969")
        Public Property PlayingColor As Color = ColorTranslator.FromHtml("#FFFF00")
        Public Property NewColor As Color = ColorTranslator.FromHtml("#00FF00")
    End Class

    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over this handler rather than into it.
    ''' </summary>
    <DebuggerStepThrough()>
    Private Sub SQLTested_Event(sender As Object, e As SQLTestResultEventArgs)
        Try
            goLog.StartProc($"frmOptions.SQLTested_Event({e.Result})")
            ' Available follows the most recent reported test result, whether True or False.
            goDatabase.Available = e.Result
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()>
    Private Sub SQLTested_RemoveHandler(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            goLog.StartProc("frmOptions.SQLTested_RemoveHandler()")
            RemoveHandler SQLTested, AddressOf SQLTested_Event
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub chkHighlightNew_CheckedChanged(sender As Object, e As EventArgs) Handles chkHighlightNew.CheckedChanged
        ' The three period choices can only be changed while highlighting of new items is on.
        rdoHighlightNew1.Enabled = chkHighlightNew.Checked
        rdoHighlightNew2.Enabled = chkHighlightNew.Checked
        rdoHighlightNew3.Enabled = chkHighlightNew.Checked
        ' Save keeps the old value when no period is picked, so the first one is taken.
        If chkHighlightNew.Checked AndAlso Not (rdoHighlightNew1.Checked OrElse rdoHighlightNew2.Checked OrElse rdoHighlightNew3.Checked) Then rdoHighlightNew1.Checked = True
    End Sub

    Private Sub rdoSeriesQueue_CheckedChanged(sender As Object, e As EventArgs) Handles rdoSeriesQueue.CheckedChanged, rdoSeriesQueueAll.CheckedChanged
        ' Handles both radio buttons; the maximum box is usable only for the limited queue choice,
        ' and focus moves there only once pbFormLoading is False, so setting the option during
        ' load takes no focus.
        txtQueueMax.Enabled = rdoSeriesQueue.Checked
        If rdoSeriesQueue.Checked AndAlso Not pbFormLoading Then txtQueueMax.Focus()
    End Sub

    Private Sub lvBackups_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvBackups.SelectedIndexChanged
        ' Restore and Export act on the first selected backup, so they need one.
        cmdMetadataRestore.Enabled = lvBackups.SelectedItems.Count > 0
        cmdMetadataExport.Enabled = lvBackups.SelectedItems.Count > 0
        ' Delete is gated on a selection the same way as Restore and Export.
        cmdMetadataDelete.Enabled = lvBackups.SelectedItems.Count > 0
    End Sub

    Private Sub lvBackups_KeyUp(sender As Object, e As KeyEventArgs) Handles lvBackups.KeyUp
        ' The Delete key goes through the same click handler as the Delete button, passing the key
        ' event as its EventArgs.
        If e.KeyCode = Keys.Delete Then cmdMetadataDelete_Click(sender, e)
    End Sub

    Private Sub pnlBackupRestore_Resize(sender As Object, e As EventArgs) Handles pnlBackupRestore.Resize
        ' Keeps the first column as wide as the list's client area; the guard skips resizes that
        ' happen before any column exists.
        If lvBackups.Columns.Count > 0 Then lvBackups.Columns(0).Width = lvBackups.ClientSize.Width
    End Sub

    Private Sub cmdTMDBCache_Click(sender As Object, e As EventArgs) Handles cmdTMDBCache.Click
        ' An empty result leaves the text box unchanged; for example a chosen "C:\Cache" is stored
        ' as "C:\Cache\", while "C:\Cache\" is kept as it is.
        Dim sFolder As String = New Utility().SelectFolderDialog("TMDBCacheMRU", "Options", txtTMDBCache.Text)
        ' TMDB appends file names directly, so the folder must end with a separator.
        If sFolder.Length > 0 Then txtTMDBCache.Text = sFolder & If(sFolder.EndsWith(IO.Path.DirectorySeparatorChar), "", IO.Path.DirectorySeparatorChar)
    End Sub

    Private Sub cmdTMDBOpenCache_Click(sender As Object, e As EventArgs) Handles cmdTMDBOpenCache.Click
        Try
            goLog.StartProc("frmOptions.cmdTMDBOpenCache_Click()")
            ' Opens whatever path is currently typed in the cache box, saved or not.
            Call New Utility().OpenExplorerToPath(txtTMDBCache.Text)
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub cmdTMDBClearCache_Click(sender As Object, e As EventArgs) Handles cmdTMDBClearCache.Click
        Try
            goLog.StartProc("frmOptions.cmdTMDBClearCache_Click()")
            ' Patterns come from the three check boxes; with none checked no file is touched and
            ' the notice reports 0.
            Dim aPatterns As New List(Of String)
            If chkClearJsonCache.Checked Then aPatterns.Add("*.json")
            If chkClearImageCache.Checked Then aPatterns.AddRange({"*_Poster.jpg", "*_Backdrop.jpg"})
            If chkClearActorImageCache.Checked Then aPatterns.Add("*_Actor.jpg")
            Dim iCount As Integer = 0
            For Each sPattern As String In aPatterns
                ' Only the top level of the cache folder is searched; the patterns do not overlap,
                ' so no file is counted twice, and a missing folder throws and is logged through
                ' the Catch.
                For Each sFile As String In IO.Directory.GetFiles(txtTMDBCache.Text, sPattern)
                    ' The last search and the table export are not cached details.
                    Select Case IO.Path.GetFileName(sFile)
                        Case "Search.json", "TableExport.json"
                        Case Else
                            IO.File.Delete(sFile)
                            ' Counts only files actually deleted; five JSON files including
                            ' Search.json give 4.
                            iCount += 1
                    End Select
                Next
            Next
            CType(New Controls.NotificationManager, Controls.NotificationManager).Show(Me, $"{iCount} cache files deleted", 3)
            goLog.StopProc(iCount.ToString)
        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub cmdTMDBExportTable_Click(sender As Object, e As EventArgs) Handles cmdTMDBExportTable.Click
        Try
            goLog.StartProc("frmOptions.cmdTMDBExportTable_Click()")
            ' Movies without TMDB data are skipped; when goMovies is Nothing an empty root is
            ' still exported and the notice reports 0.
            Dim oRoot As New jsonMovieSyncRoot
            If goMovies IsNot Nothing Then
                For Each oMovie As Movie In goMovies.Values
                    If oMovie.TMDB IsNot Nothing Then oRoot.items.Add(New jsonMovieSync(oMovie.TMDB, oMovie.URI))
                Next
            End If
            Call New TMDB().ExportJSONSync(oRoot)
            CType(New Controls.NotificationManager, Controls.NotificationManager).Show(Me, $"{oRoot.items.Count} movies exported", 3)
            goLog.StopProc(oRoot.items.Count.ToString)
        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub cmdTMDBImportTable_Click(sender As Object, e As EventArgs) Handles cmdTMDBImportTable.Click
        Try
            goLog.StartProc("frmOptions.cmdTMDBImportTable_Click()")
            Dim oTMDB As New TMDB
            ' Items are saved one by one in the order returned; an exception partway stops the
            ' loop with the earlier items already saved and no notice shown.
            Dim aItems As List(Of jsonMovieSync) = oTMDB.ImportJSONSync()
            For Each oItem As jsonMovieSync In aItems
                oTMDB.SaveTMDBMetadata(oItem)
            Next
            CType(New Controls.NotificationManager, Controls.NotificationManager).Show(Me, $"{aItems.Count} movies imported", 3)
            goLog.StopProc(aItems.Count.ToString)
        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub cmdTMDBMissing_Click(sender As Object, e As EventArgs) Handles cmdTMDBMissing.Click
        Try
            goLog.StartProc("frmOptions.cmdTMDBMissing_Click()")
            ' The list is rebuilt on each click, so movies matched since the last click drop out.
            lvTMDBMissing.Items.Clear()
            If goMovies IsNot Nothing Then
                For Each oMovie As Movie In goMovies.Values
                    If oMovie.TMDB Is Nothing Then
                        ' Rows are keyed by movie ID, show the title, and carry the year as a
                        ' subitem, left blank when Year is 0 or less.
                        lvTMDBMissing.Items.Add(oMovie.ID, oMovie.Title).SubItems.Add(If(oMovie.Year > 0, oMovie.Year.ToString, ""))
                    End If
                Next
            End If
            lblTMDBMissing.Text = $"Missing TMDB: {lvTMDBMissing.Items.Count}"
            goLog.StopProc(lvTMDBMissing.Items.Count.ToString)
        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub cmdTMDBSearch_Click(sender As Object, e As EventArgs) Handles cmdTMDBSearch.Click
        Try
            goLog.StartProc("frmOptions.cmdTMDBSearch_Click()")
            ' Only the first selected row is searched; with nothing selected the click only logs.
            If lvTMDBMissing.SelectedItems.Count > 0 Then
                Dim oItem As Controls.PKListViewItem = lvTMDBMissing.SelectedItems(0)
                Using oUI As New frmTMDBSearch(oItem.ID, oItem.Text, ToInt(oItem.SubItems(1).Text))
                    oUI.ShowDialog()
                End Using
                ' After the dialog closes the movie is looked up again by the row's sID, and the
                ' row is removed only if it now has TMDB data, so a cancelled search leaves it
                ' listed.
                If goMovies(oItem.sID).TMDB IsNot Nothing Then oItem.Remove()
            End If
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub cmdTMDBImport_Click(sender As Object, e As EventArgs) Handles cmdTMDBImport.Click
        Try
            goLog.StartProc("frmOptions.cmdTMDBImport_Click()")
            Dim iPrompts As Integer = 0
            If goMovies IsNot Nothing Then
                For Each oMovie As Movie In goMovies.Values
                    ' Each movie without data first gets a GetTMDBMovie lookup by ID before any
                    ' window is considered.
                    If oMovie.TMDB Is Nothing Then oMovie.TMDB = GetTMDBMovie(oMovie.ID)
                    ' With TMDBCacheOnly set, movies still unmatched after the lookup are left
                    ' alone and no window opens.
                    If oMovie.TMDB Is Nothing AndAlso Not goOptions.TMDBCacheOnly Then
                        ' At most 20 search windows per click.
                        If iPrompts = 20 Then Exit For
                        Using oUI As New frmTMDBSearch(oMovie.ID, oMovie.Title, oMovie.Year)
                            oUI.ShowDialog()
                        End Using
                        ' The count rises after every window, whatever its outcome; with 25
                        ' unmatched movies, 20 windows open, the loop exits at the 21st, and the
                        ' rest wait for a later click.
                        iPrompts += 1
                    End If
                Next
            End If
            ' Logs how many search windows were shown.
            goLog.StopProc(iPrompts.ToString)
        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

#End Region

#Region "  Constructors  "

    ' Purpose : Constructor procedure
    '  Created: 7/21/2010
    ' Modified: 2/22/2018

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit Dispose; the Finally makes sure the base
            ' Dispose runs even if that throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

End Class
