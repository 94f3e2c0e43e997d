' Prepares the options dialog when it loads: it fills the sort and retention lists, builds list
' view columns and the catalog image list, registers the toolbar panels, then calls LoadData to
' copy the saved settings in goOptions into the controls. LoadData also fills the color samples
' and color panel, loads backups, copies the TMDB settings, and lists the goWatched entries
' followed by the lines of the watched sync file. Both routines bracket their work with
' goLog.StartProc and StopProc and log any exception rather than passing it on, breaking into the
' debugger when gbIsIDE is set.
Option Explicit On

Imports Normeto.Inherits

Partial Public Class frmOptions
  Inherits Normeto.Inherits.Forms.frmOptionsBase

  Private WithEvents cmdTMDBCache As Button
  Private WithEvents lblTMDBCache As System.Windows.Forms.Label
  Private WithEvents txtTMDBCache As System.Windows.Forms.TextBox
  Private WithEvents lblTMDBAPIKey As System.Windows.Forms.Label
  Private WithEvents txtTMDBAPIKey As System.Windows.Forms.TextBox
  Private WithEvents cmdTMDBExportTable As Button
  Private WithEvents cmdTMDBImportTable As Button
  Private WithEvents cmdTMDBClearCache As Button
  Private WithEvents Label4 As Label
  Private WithEvents txtTMDBSearchRoot As TextBox
  Private WithEvents Label6 As Label
  Private WithEvents txtTMDBImageRoot As TextBox
  Private WithEvents Label5 As Label
  Private WithEvents txtTMDBMovieRoot As TextBox
  Private WithEvents lblTMDBImportLimit As Label
  Private WithEvents Label7 As Label

  <DebuggerStepThrough()> Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles MyBase.Load
    Try
      goLog.StartProc("frmOptions.Form_Load()")


      With lstCatalogSortType
        .Items.Clear()
        ' ToString("d") gives the enum's numeric value as text, and Convert.ToInt32 turns it back
        ' into the number kept with the item. LoadData selects an item by index using that same
        ' numeric value, so each item's position must equal its enum value.
        .Items.Add(New Controls.ListItem("Type then Name", Convert.ToInt32(CatalogSortTypes.TypeLabel.ToString("d"))))
        .Items.Add(New Controls.ListItem("Type", Convert.ToInt32(CatalogSortTypes.Type.ToString("d"))))
        .Items.Add(New Controls.ListItem("Name", Convert.ToInt32(CatalogSortTypes.Label.ToString("d"))))
        .Items.Add(New Controls.ListItem("Manual", Convert.ToInt32(CatalogSortTypes.Manual.ToString("d"))))
      End With

      With lvCatalogs
        ' The single column is as wide as the list's client area.
        .Columns.Add("Drag and Drop to sort.", .ClientSize.Width)
        .SmallImageList = New ImageList() With {
            .ImageSize = New Size(24, 24),
            .ColorDepth = ColorDepth.Depth32Bit
        }
        ' Images take indexes 0 to 5 in the order added: the three colors, then the same three
        ' colors as restricted versions.
        .SmallImageList.Images.Add(My.Resources.Catalog_Blue_24x24)
        .SmallImageList.Images.Add(My.Resources.Catalog_Green_24x24)
        .SmallImageList.Images.Add(My.Resources.Catalog_Yellow_24x24)
        .SmallImageList.Images.Add(My.Resources.Catalog_Blue_Restricted_24x24)
        .SmallImageList.Images.Add(My.Resources.Catalog_Green_Restricted_24x24)
        .SmallImageList.Images.Add(My.Resources.Catalog_Yellow_Restricted_24x24)
      End With

      With lvColorSample
        .Columns.Add("")
      End With

      AddToolbarItem("Catalogs", pnlCatalogs, My.Resources.frmOptions_Catalogs_48x48)
      AddToolbarItem("Movies", pnlMovies, My.Resources.frmOptions_book_blue_48x48)
      AddToolbarItem("Series", pnlSeries, My.Resources.frmOptions_book_green_48x48)
      AddToolbarItem("Backups", pnlBackupRestore, My.Resources.server_from_client_48)

      lvBackups.Columns.Add("Backups", 100)
      ' The leading space pads the one-digit months so they line up with "12 Months".
      lstMetadataRetention.Items.Add(New Controls.ListItem(" 3 Months", Convert.ToInt32(MetadataRetentionTypes.Three)))
      lstMetadataRetention.Items.Add(New Controls.ListItem(" 6 Months", Convert.ToInt32(MetadataRetentionTypes.Six)))
      lstMetadataRetention.Items.Add(New Controls.ListItem(" 9 Months", Convert.ToInt32(MetadataRetentionTypes.Nine)))
      lstMetadataRetention.Items.Add(New Controls.ListItem("12 Months", Convert.ToInt32(MetadataRetentionTypes.Twelve)))

      AddSavedListview(lvBackups)

      AddToolbarItem("TMDB", pnlTMDB, My.Resources.Search_24x24)

      With lvTMDBMissing
        .Columns.Add("Title", 250)
        .Columns.Add("Year", 40)
      End With
      AddSavedListview(lvTMDBMissing)
      ' Row IDs are shown only when running in the IDE.
      lvTMDBMissing.ShowID = gbIsIDE

      With lvgoWatched
        ' This leaves equal margins on both sides of the panel. For example, a panel client width
        ' of 600 with Left at 8 gives a width of 584.
        .Width = pnlDebug.ClientSize.Width - (.Left * 2)
        ' Type and Date are twice as wide as their measured header text. Title takes whatever
        ' client width is left, so all three columns fill the list.
        .Columns.Add("Type", TextRenderer.MeasureText("TYPE", lvgoWatched.Font).Width * 2)
        .Columns.Add("Date", TextRenderer.MeasureText("DATE", lvgoWatched.Font).Width * 2)
        .Columns.Add("Title", .ClientSize.Width - .Columns(0).Width - .Columns(1).Width)
      End With
      AddSavedListview(lvgoWatched)

      ' LoadData runs after the lists above are filled, because it selects sort items by index and
      ' adds rows to these list views.
      LoadData()
      ' Delays are in milliseconds: a tip stays 5 seconds, appears after 1 second, and reappears
      ' after half a second when moving between controls.
      Dim toolTip As New ToolTip With {
        .AutoPopDelay = 5000,
        .InitialDelay = 1000,
        .ReshowDelay = 500,
        .ShowAlways = False
      }
      toolTip.SetToolTip(cmdTMDBExportTable, "Outputs to [Cache Path]\TableExport.json")
      toolTip.SetToolTip(chkTMDBCacheOnly, "Restrict queries to local cache files only.")

      toolTip.SetToolTip(imgDefaults, "Right-click to reset.")

      AddApplicationPanel(goOptions.HasTrayIcon, goOptions.HasIdleShutdown)
      If gbIsDeveloper Then AddDebugPanel()
      AddDatabasePanel(goOptions.SQL)

      ' The handler is added each time Form_Load runs.
      AddHandler SQLTested, AddressOf SQLTested_Event

      If ValidateUIOnInit Then ValidateUI()

      goLog.StopProc()
    Catch ex As Exception
      goLog.StopProc("", ex)
      If gbIsIDE Then Stop
    Finally
      Owner = Owner
    End Try
  End Sub
  <DebuggerStepThrough()> Private Sub LoadData()
    Try
      goLog.StartProc("frmOptions.LoadData()")
      With goOptions
        txtMediaPlayer.Text = .MediaPlayer
        chkWatchedSync.Checked = .WatchedSync
        txtWatchedSyncFile.Text = .WatchedSyncFile

        txtSearchURL.Text = .MovieSearchURL

        lstCatalogSortType.SelectedIndex = Convert.ToInt32(.CatalogSortType)
        chkAlwaysChooseCatalog.Checked = .AlwaysChooseCatalog
        chkShowRestricted.Checked = .ShowRestricted
        ' The box is checked only for values above None. Recent and RecentCheck share the third
        ' option, and any other value leaves every option unchecked.
        If .HighlightNew > HighLightNewTypes.None Then
          chkHighlightNew.Checked = True
          Select Case .HighlightNew
            Case HighLightNewTypes.Year
              rdoHighlightNew1.Checked = True
            Case HighLightNewTypes.Decade
              rdoHighlightNew2.Checked = True
            Case HighLightNewTypes.Recent, HighLightNewTypes.RecentCheck
              rdoHighlightNew3.Checked = True
          End Select
        End If


        chkMarkAsWatched.Checked = .MarkAsWatched
        txtMarkAsWatchedDuration.Text = .MarkAsWatchedDuration.ToString()
        ' A QueueMax of 0 means the whole series is queued, so the count box is disabled and left
        ' empty.
        If .QueueMax = 0 Then
          rdoSeriesQueueAll.Checked = True
          txtQueueMax.Enabled = False
        Else
          rdoSeriesQueue.Checked = True
          txtQueueMax.Enabled = True
          txtQueueMax.Text = .QueueMax.ToString()
        End If
      End With
      With lvColorSample
        With .Items
          ' Seven sample rows are added, and then the single column is widened to the client
          ' width.
          .Add(" Default")
          .Add(" Default")
          .Add(" New")
          .Add(" Played")
          .Add(" Playing")
          .Add(" Played")
          .Add(" Default")
        End With
        .Columns(0).Width = .ClientSize.Width
      End With

      ' The colors are copied into poColorPanel before BuildColorPanel runs.
      poColorPanel.TrackColor = goOptions.TrackColor
      poColorPanel.PlayedColor = goOptions.PlayedColor
      poColorPanel.PlayingColor = goOptions.PlayingColor
      poColorPanel.NewColor = goOptions.NewColor
      BuildColorPanel()

      LoadBackups()

      chkEnableTMDB.Checked = goOptions.TMDBEnabled
      chkTMDBCacheOnly.Checked = goOptions.TMDBCacheOnly
      txtTMDBCache.Text = goOptions.TMDBDataPath
      txtTMDBAPIKey.Text = goOptions.TMDBAPIKey
      txtTMDBImageRoot.Text = goOptions.TMDBImageRoot
      txtTMDBMovieRoot.Text = goOptions.TMDBAPIMovieRoot
      txtTMDBSearchRoot.Text = goOptions.TMDBAPISearchRoot

      ' Each entry is read by position: character 0 is the type code, characters 2 to 11 are a
      ' 10-character date, and the title runs from character 13 to the end. An unknown code is
      ' shown as the raw character. Entries must be at least 13 characters long, the same limit
      ' the sync-file loop checks.
      For Each w As String In goWatched
        Dim sType As String = w.Substring(0, 1)
        Select Case sType
          Case "1"
            sType = "Movie"
          Case "2"
            sType = "Series"
          Case "3"
            sType = "Extra"
        End Select
        Dim pItem As ListViewItem = lvgoWatched.Items.Add(sType)
        pItem.SubItems.Add(w.Substring(2, 10))
        pItem.SubItems.Add(w.Substring(13))
      Next

      ' This blue "Sync File" heading row is added even when no sync file is set.
      Dim pItems As ListViewItem = lvgoWatched.Items.Add("")
      pItems.SubItems.Add("")
      pItems.SubItems.Add("Sync File")
      ' Sub items follow the item's style only with this setting, so the blue color covers the
      ' whole row.
      pItems.UseItemStyleForSubItems = True
      pItems.ForeColor = Color.CornflowerBlue

      ' When a path is set, the file is read even when watched sync is unchecked. If it cannot be
      ' opened, the Catch logs the error. Since this is the last step, only the sync rows are lost.
      If Not String.IsNullOrEmpty(goOptions.WatchedSyncFile) Then
      ' Using closes the reader even when an exception leaves the loop early.
      Using oSR As New IO.StreamReader(goOptions.WatchedSyncFile)
        While Not oSR.EndOfStream
          Dim sLine As String = oSR.ReadLine()
          ' Lines starting with "[" become blue heading rows. Other lines of at least 13 characters
          ' are parsed like goWatched entries; shorter lines are skipped.
          If sLine.StartsWith("[") Then
            pItems = lvgoWatched.Items.Add("")
            pItems.SubItems.Add("")
            pItems.SubItems.Add(sLine)
            pItems.UseItemStyleForSubItems = True
            pItems.ForeColor = Color.CornflowerBlue
          ElseIf sLine.Length >= 13 Then
            Dim sType As String = sLine.Substring(0, 1)
            Select Case sType
              Case "1"
                sType = "Movie"
              Case "2"
                sType = "Series"
              Case "3"
                sType = "Extra"
            End Select
            Dim pItem As ListViewItem = lvgoWatched.Items.Add(sType)
            ' Sync lines use the same layout as goWatched entries: date at 2 to 11, title from 13.
            pItem.SubItems.Add(sLine.Substring(2, 10))
            pItem.SubItems.Add(sLine.Substring(13))
          End If
        End While
      End Using
      End If

      goLog.StopProc()
    Catch ex As Exception
      goLog.StopProc("", ex)
      If gbIsIDE Then Stop
    End Try
  End Sub
End Class
