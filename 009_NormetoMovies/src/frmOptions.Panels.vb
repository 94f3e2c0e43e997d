' Copies the options dialog's controls into the shared goOptions settings and saves them, and runs
' the dialog's panels: catalog sort order, list colours, media player and sync file paths, and
' metadata backups. Save calls ValidateUI first and writes nothing while any field is invalid; a
' manual catalog order goes to the database separately, through spSaveCatalogzOrder. Colour edits
' are held in poColorPanel until Save copies them into the options. LoadBackups keeps each
' backup's raw key in the list item's Tag, and the restore, export and delete handlers read it
' from there. Most handlers wrap their work in goLog.StartProc/StopProc; on an exception they log
' it, and when gbIsIDE is set they also break into the debugger.
Imports normeto.Framework
Imports System.IO
Imports System.Text
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports Normeto.Framework.Forms.Options
Imports Normeto.Controls

Partial Public Class frmOptions

    Inherits Normeto.[Inherits].Forms.frmOptionsBase

#Region "Base Overrides"

    ''' <summary>
    ''' Returns True only when validation passes and every step completes. An invalid form shows a
    ''' notification and returns False with no settings changed. Any exception is logged and also
    ''' returns False, so cmdSave_Click leaves the dialog open.
    ''' </summary>
    Public Overrides Function Save() As Boolean

        Try

            goLog.StartProc("frmOptions.Save()")

            Dim oOptions As Options
            Dim brReturn As Boolean = True

            If ValidateUI() = True Then

                oOptions = goOptions

                oOptions.MediaPlayer = txtMediaPlayer.Text
                oOptions.WatchedSync = chkWatchedSync.Checked
                oOptions.WatchedSyncFile = txtWatchedSyncFile.Text
                oOptions.MovieSearchURL = txtSearchURL.Text

                oOptions.AlwaysChooseCatalog = chkAlwaysChooseCatalog.Checked
                ' The selected ListItem's Value is cast to CatalogSortTypes. With no selection,
                ' the Value access throws and the catch makes Save return False.
                oOptions.CatalogSortType = CType(CType(lstCatalogSortType.SelectedItem, ListItem).Value, CatalogSortTypes)

                oOptions.ShowRestricted = chkShowRestricted.Checked

                ' The manual order is written to the database here, before the options themselves
                ' are saved. A later failure in this method therefore still leaves the new order
                ' stored.
                If oOptions.CatalogSortType = CatalogSortTypes.Manual Then

                    Dim lsZOrder As String = ""
                    Dim loItem As PKListViewItem

                    ' Builds a flat list of ID,position pairs from each row's current display
                    ' index. Rows with IDs 7 and 3 shown first and second give "7,0,3,1,", and the
                    ' TrimEnd below removes the trailing comma.
                    For Each loItem In CType(CType(lvCatalogs, PKListView).Items, ListView.ListViewItemCollection)

                        lsZOrder += String.Format("{0},{1},", loItem.ID, loItem.Index)

                    Next

                    goLog.Post(lsZOrder)
                    goDatabase.Parameters.Add("@zOrderCSV", lsZOrder.TrimEnd(","c))
                    goDatabase.Execute("spSaveCatalogzOrder")

                End If

                If chkHighlightNew.Checked = True Then
                    ' Select Case True takes the first checked radio button. If Highlight New is
                    ' checked but no radio button is, HighlightNew keeps its earlier value.
                    Select Case True
                        Case rdoHighlightNew1.Checked : oOptions.HighlightNew = HighlightNew.Day
                        Case rdoHighlightNew2.Checked : oOptions.HighlightNew = HighlightNew.Week
                        Case rdoHighlightNew3.Checked : oOptions.HighlightNew = HighlightNew.Month
                    End Select
                Else
                    oOptions.HighlightNew = HighlightNew.None
                End If
                oOptions.MarkAsWatched = chkMarkAsWatched.Checked
                ' ValidateUI checks the duration only when Mark As Watched is checked; otherwise the
                ' stored duration is kept.
                If chkMarkAsWatched.Checked Then oOptions.MarkAsWatchedDuration = Convert.ToInt32(txtMarkAsWatchedDuration.Text)

                ' A queue limit is stored only in series-queue mode, and 0 otherwise. ValidateUI
                ' does not look at txtQueueMax, so non-numeric text makes Convert.ToInt32 throw
                ' here and Save returns False.
                If rdoSeriesQueue.Checked = True Then
                    oOptions.QueueMax = Convert.ToInt32(txtQueueMax.Text)
                Else
                    oOptions.QueueMax = 0
                End If

                ' These colours are the ones edited in ColorBoxes_Click or reset by
                ' imgDefaults_MouseClick. They reach the options only at this point.
                oOptions.TrackColor = poColorPanel.TrackColor
                oOptions.PlayedColor = poColorPanel.PlayedColor
                oOptions.PlayingColor = poColorPanel.PlayingColor
                oOptions.NewColor = poColorPanel.NewColor

                oOptions.MetadataRetention = CType(CType(lstMetadataRetention.SelectedItem, ListItem).Value, MetadataRetention)

                ' The TMDB settings are written through goOptions directly; the other settings
                ' above go through oOptions.
                goOptions.TMDBEnabled = chkEnableTMDB.Checked
                goOptions.TMDBCacheOnly = chkTMDBCacheOnly.Checked
                goOptions.TMDBDataPath = txtTMDBCache.Text
                goOptions.TMDBAPIKey = txtTMDBAPIKey.Text
                goOptions.TMDBImageRoot = txtTMDBImageRoot.Text
                goOptions.TMDBAPIMovieRoot = txtTMDBMovieRoot.Text
                goOptions.TMDBAPISearchRoot = txtTMDBSearchRoot.Text

                ' The base form's SQL settings are stored with the options and also applied to the
                ' shared database connection, before the options are saved.
                oOptions.SQL = MyBase.SQL

                goDatabase.Connection = MyBase.SQL

                oOptions.Save()
                oOptions = Nothing

                ' The base class saves its own part only after the options save has returned.
                MyBase.Save()

            Else
                CType(New NotificationManager, NotificationManager).Show(Me, "One Or more options are invalid", 5, Color.WhiteSmoke, Color.DarkRed)
                brReturn = False
            End If

            ' The result is logged as "True" or "False" when the method ends.
            goLog.StopProc(brReturn.ToString)
            Return brReturn

        Catch oEx As Exception
            goLog.StopProc("", oEx)
            If gbIsIDE = True Then Stop
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The dialog closes with OK only after a successful save. On failure it stays open, with the
    ''' invalid fields coloured by ValidateUI.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If Save() Then
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    <DebuggerStepThrough()>
    Public Overrides Function ValidateUI() As Boolean

        Try

            goLog.StartProc("frmOptions.ValidateUI()")
            Dim brReturn As Boolean = True

            ' The duration is checked only while its checkbox is on. Empty text fails, and so does
            ' text that is not a whole number, such as "90m". A negative value such as "-5" passes
            ' TryParse.
            If chkMarkAsWatched.Checked = True Then
                If txtMarkAsWatchedDuration.Text.Length <= 0 Then
                    txtMarkAsWatchedDuration.BackColor = Color.DarkRed
                    brReturn = False
                Else
                    Dim lsDuration As String = txtMarkAsWatchedDuration.Text
                    Dim lnDuration As Integer = 0
                    If Integer.TryParse(lsDuration, lnDuration) = False Then
                        txtMarkAsWatchedDuration.BackColor = Color.DarkRed
                        brReturn = False
                    End If
                End If
            End If

            ' The media player path must name an existing file whatever the other settings are.
            If File.Exists(txtMediaPlayer.Text) = False Then
                txtMediaPlayer.BackColor = Color.DarkRed
                brReturn = False
            End If

            ' The sync file must exist for Save to proceed when sync is turned on.
            If chkWatchedSync.Checked AndAlso File.Exists(txtWatchedSyncFile.Text) = False Then
                txtWatchedSyncFile.BackColor = Color.DarkRed
                brReturn = False
            End If

            ' And, unlike AndAlso, always runs the base validation, even after a local check has
            ' failed, so the base fields are marked too.
            brReturn = MyBase.ValidateUI() And brReturn

            goLog.StopProc(brReturn.ToString)

            Return brReturn

        Catch oEx As Exception
            goLog.StopProc("", oEx)
            If gbIsIDE = True Then Stop
            Return False
        End Try

    End Function

#End Region

#Region "Backups"

    <DebuggerStepThrough()>
    Private Sub LoadBackups()

        Try

            goLog.StartProc("frmOptions.LoadBackups()")

            ' The enum value is used directly as the list index, so MetadataRetention's numbering
            ' must match the order of the list items.
            lstMetadataRetention.SelectedIndex = goOptions.MetadataRetention

            lvBackups.Items.Clear()

            ' Backups are listed only when StartPanelDB is False and a SQL user name is set.
            ' Otherwise the whole backup panel is disabled, and nothing in this code enables it
            ' again.
            If StartPanelDB = False AndAlso goOptions.SQL.User.Length > 0 Then

                goDatabase.Parameters.Clear()

                ' Parameters are cleared first so that parameters left over from an earlier call
                ' are not sent with this query. The keys come back distinct and sorted as text.
                Using loTable As DataTable = goDatabase.GetDataTable("Select distinct [Key] from Utility.MetadataBackup order by [key]", "DT")
                    If Not loTable Is Nothing AndAlso loTable.Rows.Count > 0 Then

                        lvBackups.BeginUpdate()

                        For Each loRow As DataRow In loTable.Rows
                            Dim lsKey As String = loRow("Key").ToString
                            ' Each key must begin with at least eight characters laid out as four,
                            ' two and two. They are shown as the second pair, then the third, then
                            ' the first four, so "ABCDEFGH" displays as "EF/GH/ABCD". A shorter
                            ' key throws, and the catch ends the load. The raw key stays in Tag
                            ' for restore, export and delete.
                            lvBackups.Items.Add($"{lsKey.Substring(4, 2)}/{lsKey.Substring(6, 2)}/{lsKey.Substring(0, 4)}").Tag = lsKey
                        Next

                        ' BeginUpdate/EndUpdate stop the list redrawing once per added row. If an
                        ' Add throws, the catch is reached before EndUpdate runs.
                        lvBackups.EndUpdate()

                    End If
                End Using
            Else
                pnlBackupRestore.Enabled = False
            End If

            goLog.StopProc()

        Catch oEx As Exception
            goLog.StopProc("", oEx)
            If gbIsIDE = True Then Stop
        End Try

    End Sub

#End Region

#Region "Look & Feel"

    <DebuggerStepThrough()>
    Private Sub BuildColorPanel()

        Try

            goLog.StartProc("frmOptions.BuildColorPanel()")

            ' Each swatch is 48x48. It is filled black, then filled with the colour in a 42x42
            ' square at (2,2). That leaves a 2-pixel border on the left and top edges and a
            ' 4-pixel border on the right and bottom (48 - 2 - 42 = 4).
            Dim roBrush As SolidBrush = New SolidBrush(Color.Black)
            Dim roBrush2 As SolidBrush = New SolidBrush(Color.Black)
            Dim loColorPanel As ColorPanel = Me.poColorPanel

            Dim roBMP As Bitmap

            roBMP = New Bitmap(48, 48)
            roBrush2 = New SolidBrush(CType(loColorPanel, ColorPanel).TrackColor)
            Dim roGraphics1 As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(roBMP)
            roGraphics1.FillRectangle(roBrush, 0, 0, 48, 48)
            roGraphics1.FillRectangle(roBrush2, 2, 2, 42, 42)
            imgDefault.Image = roBMP

            roBMP = New Bitmap(48, 48)
            roBrush2 = New SolidBrush(CType(loColorPanel, ColorPanel).PlayedColor)
            Dim roGraphics2 As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(roBMP)
            roGraphics2.FillRectangle(roBrush, 0, 0, 48, 48)
            roGraphics2.FillRectangle(roBrush2, 2, 2, 42, 42)
            imgPlayed.Image = roBMP

            roBMP = New Bitmap(48, 48)
            roBrush2 = New SolidBrush(CType(loColorPanel, ColorPanel).PlayingColor)
            Dim roGraphics3 As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(roBMP)
            roGraphics3.FillRectangle(roBrush, 0, 0, 48, 48)
            roGraphics3.FillRectangle(roBrush2, 2, 2, 42, 42)
            imgPlaying.Image = roBMP

            roBMP = New Bitmap(48, 48)
            roBrush2 = New SolidBrush(CType(loColorPanel, ColorPanel).NewColor)
            Dim roGraphics4 As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(roBMP)
            roGraphics4.FillRectangle(roBrush, 0, 0, 48, 48)
            roGraphics4.FillRectangle(roBrush2, 2, 2, 42, 42)
            imgNew.Image = roBMP

            ' Sample rows 0, 1 and 6 show the track colour, row 2 the new colour, rows 3 and 5 the
            ' played colour, and row 4 the playing colour. ColorBoxes_Click uses the same mapping.
            ' The list needs at least seven rows, or this throws and the catch ends the method.
            lvColorSample.Items(0).ForeColor = CType(loColorPanel, ColorPanel).TrackColor
            lvColorSample.Items(1).ForeColor = CType(loColorPanel, ColorPanel).TrackColor
            lvColorSample.Items(2).ForeColor = CType(loColorPanel, ColorPanel).NewColor
            lvColorSample.Items(3).ForeColor = CType(loColorPanel, ColorPanel).PlayedColor
            lvColorSample.Items(4).ForeColor = CType(loColorPanel, ColorPanel).PlayingColor
            lvColorSample.Items(5).ForeColor = CType(loColorPanel, ColorPanel).PlayedColor
            lvColorSample.Items(6).ForeColor = CType(loColorPanel, ColorPanel).TrackColor

            loColorPanel = Nothing
            roBrush.Dispose()
            roBrush2.Dispose()
            roGraphics4.Dispose()

            goLog.StopProc()

        Catch oEx As Exception
            goLog.StopProc("", oEx)
            If gbIsIDE = True Then Stop
        End Try

    End Sub

    <DebuggerStepThrough()>
    Private Sub ColorBoxes_Click(sender As Object, e As EventArgs) Handles imgPlaying.Click, imgPlayed.Click, imgDefault.Click, imgNew.Click
        Dim loColor As Color = goOptions.TrackColor
        Using loDialog As New ColorDialog
            If loDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dim lcSourceColor As Color = loDialog.Color
                ' Rebuilding the colour from its ARGB value gives a plain colour with no
                ' known-colour name. For example, a picked Red is stored as the value FF FF 00 00
                ' rather than as the named colour Red.
                Dim lcColor As Color = Color.FromArgb(lcSourceColor.ToArgb())
                Dim roBrush As SolidBrush = New SolidBrush(Color.Black)
                Dim roBMP As Bitmap
                Dim roBrush2 As SolidBrush

                roBMP = New Bitmap(48, 48)
                roBrush2 = New SolidBrush(lcColor)
                Dim roGraphics1 As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(roBMP)
                roGraphics1.FillRectangle(roBrush, 0, 0, 48, 48)
                roGraphics1.FillRectangle(roBrush2, 2, 2, 42, 42)

                ' The swatch is redrawn with the same border layout that BuildColorPanel uses. The
                ' matching sample rows are recoloured right away, but the options change only when
                ' Save runs.
                With CType(sender, PictureBox)
                    .Image = roBMP
                    Select Case .Name
                        Case "imgDefault" : poColorPanel.TrackColor = lcColor : lvColorSample.Items(0).ForeColor = lcColor : lvColorSample.Items(1).ForeColor = lcColor : lvColorSample.Items(6).ForeColor = lcColor
                        Case "imgPlayed" : poColorPanel.PlayedColor = lcColor : lvColorSample.Items(3).ForeColor = lcColor : lvColorSample.Items(5).ForeColor = lcColor
                        Case "imgPlaying" : poColorPanel.PlayingColor = lcColor : lvColorSample.Items(4).ForeColor = lcColor
                        Case "imgNew" : poColorPanel.NewColor = lcColor : lvColorSample.Items(2).ForeColor = lcColor
                    End Select
                End With

            End If
        End Using

    End Sub

    <DebuggerStepThrough()>
    Private Sub imgDefaults_MouseClick(sender As Object, e As MouseEventArgs) Handles imgDefaults.MouseClick
        ' The edited colours are replaced by those of a fresh ColorPanel, and all swatches and
        ' sample rows are redrawn. Like other colour edits, this reaches the options only on Save.
        poColorPanel = New ColorPanel
        BuildColorPanel()
    End Sub

    <DebuggerStepThrough()>
    Private Sub imgDefaults_MouseEnter(sender As Object, e As EventArgs) Handles imgDefaults.MouseEnter
        ' Hover highlight for the reset image; MouseLeave restores the transparent background.
        imgDefaults.BackColor = Color.SteelBlue
    End Sub

    <DebuggerStepThrough()>
    Private Sub imgDefaults_MouseLeave(sender As Object, e As EventArgs) Handles imgDefaults.MouseLeave
        imgDefaults.BackColor = Color.Transparent
    End Sub

#End Region

#Region "Catalogs"

    <DebuggerStepThrough()>
    Private Sub cmdCatalogs_Click(sender As Object, e As EventArgs) Handles cmdCatalogs.Click

        Try

            goLog.StartProc("frmOptions.cmdCatalogs_Click()")
            ' The catalog editor is shown modally and disposed when it closes.
            Using loCatalogs As New frmCatalogs

                loCatalogs.ShowDialog()

            End Using

            goLog.StopProc()

        Catch oEx As Exception
            goLog.StopProc("", oEx)
            If gbIsIDE = True Then Stop
        End Try

    End Sub

#End Region

#Region "Media Player"

    <DebuggerStepThrough()>
    Private Sub cmdMediaPlayer_Click(sender As Object, e As EventArgs) Handles cmdMediaPlayerBrowse.Click

        Try

            goLog.StartProc("frmOptions.cmdMediaPlayer_Click()")

            Dim lsTempFile As String = New Utility().SelectFileDialog("MediaPlayerMRU", "Options", "Executables|*.exe", "", "")

            ' An empty result, as when the dialog is cancelled, leaves the current path unchanged.
            If lsTempFile.Length > 0 Then txtMediaPlayer.Text = lsTempFile

            goLog.StopProc()

        Catch oEx As Exception
            goLog.StopProc("", oEx)
            If gbIsIDE = True Then Stop
        End Try

    End Sub

    <DebuggerStepThrough()>
    Private Sub cmdWatchedSyncFileBrowse_Click(sender As Object, e As EventArgs) Handles cmdWatchedSyncFileBrowse.Click

        Try

            goLog.StartProc("frmOptions.cmdWatchedSyncFileBrowse_Click()")

            ' Uses its own MRU key, so this dialog remembers its folders apart from the media
            ' player picker.
            Dim lsTempFile As String = New Utility().SelectFileDialog("WatchedSyncFileMRU", "Options", "CSV|*.csv", "", "")

            If lsTempFile.Length > 0 Then txtWatchedSyncFile.Text = lsTempFile

            goLog.StopProc()

        Catch oEx As Exception
            goLog.StopProc("", oEx)
            If gbIsIDE = True Then Stop
        End Try

    End Sub

#End Region

#Region "Miscellaneous"

#Region "Auto Watched"

    <DebuggerStepThrough()>
    Private Sub chkMarkAsWatched_CheckedChanged(sender As Object, e As EventArgs) Handles chkMarkAsWatched.CheckedChanged

        Try

            goLog.StartProc("frmOptions.chkMarkAsWatched_CheckedChanged()")

            ' The duration box is enabled only while Mark As Watched is checked. ValidateUI checks
            ' the duration under the same condition.
            txtMarkAsWatchedDuration.Enabled = chkMarkAsWatched.Checked

            ' pbFormLoading stops focus from jumping to the duration box when the checkbox is set
            ' during form load.
            If Me.pbFormLoading = False Then txtMarkAsWatchedDuration.Focus()

            goLog.StopProc()

        Catch oEx As Exception
            goLog.StopProc("", oEx)
            If gbIsIDE = True Then Stop
        End Try

    End Sub

#End Region

#Region "Catalog Sort"

    Private Sub lstCatalogSortType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstCatalogSortType.SelectedIndexChanged

        Try

            goLog.StartProc("frmOptions.lstCatalogSortType_SelectedIndexChanged()")

            ' Index 3 is taken as the manual mode, so it must stay in step with where the Manual
            ' item sits in the list. Catalogs are loaded only while the list is empty, so choosing
            ' manual again keeps the order the user has arranged.
            If lstCatalogSortType.SelectedIndex = 3 Then

                If lvCatalogs.Items.Count = 0 Then

                    goDatabase.Parameters.Add("@SortMode", CatalogSortTypes.Manual)

                    Using loTable As DataTable = goDatabase.GetDataTable("spGetCatalogs", "DT")

                        If Not loTable Is Nothing AndAlso loTable.Rows.Count > 0 Then
                            For Each loRow As DataRow In loTable.Rows
                                ' Each row's key is the catalog ID, and its image index is Type -
                                ' 1; for example, Type 1 uses image 0.
                                lvCatalogs.Items.Add(loRow("CatalogID").ToString, loRow("Label").ToString, Common.ToInt(loRow("Type").ToString) - 1)
                            Next
                        End If

                    End Using

                End If

                lvCatalogs.Enabled = True
                ' The single column fills the list while manual sorting is on, and is set to zero
                ' width to hide the rows otherwise.
                lvCatalogs.Columns(0).Width = lvCatalogs.ClientSize.Width

            Else

                lvCatalogs.Enabled = False
                lvCatalogs.Columns(0).Width = 0

            End If

            goLog.StopProc()

        Catch oEx As Exception
            goLog.StopProc("", oEx)
            If gbIsIDE = True Then Stop
        End Try

    End Sub

    <DebuggerStepThrough()>
    Private Sub lstCatalogSortType_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles lstCatalogSortType.DrawItem
        Try

            ' An index below zero has no item to draw.
            If e.Index < 0 Then Return

            Dim lcForeColor As Color = e.ForeColor

            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            e.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit

            ' The focus highlight is drawn only for rows in the open drop-down and never for the
            ' closed edit area. The closed box is filled with the control's own back colour
            ' instead.
            If e.State.HasFlag(DrawItemState.Focus) = True AndAlso e.State.HasFlag(DrawItemState.ComboBoxEdit) = False Then

                e.DrawBackground()
                e.DrawFocusRectangle()

            Else

                Using oBackColorBrush As Brush = New SolidBrush(lstCatalogSortType.BackColor)
                    e.Graphics.FillRectangle(oBackColorBrush, e.Bounds)
                End Using

            End If

            Using oForeColorBrush As Brush = New SolidBrush(lstCatalogSortType.ForeColor)
                ' The item text is drawn with the typographic format, 2 pixels in from the left
                ' edge of the row.
                e.Graphics.DrawString(lstCatalogSortType.Items(e.Index).ToString(), e.Font, oForeColorBrush, e.Bounds.Left + 2, CType(e.Bounds.Y, Single), StringFormat.GenericTypographic)
            End Using

        Catch oEx As Exception
            ' This handler runs on every item paint and has no StartProc, so an exception is
            ' logged as a single combined start/stop entry.
            goLog.StartStopProc("frmOptions.lstCatalogSortType_DrawItem()", "", oEx)
            If gbIsIDE = True Then Stop
        End Try
    End Sub

#End Region

    <DebuggerStepThrough()>
    Private Sub cmdWatchedListExport_Click(sender As Object, e As EventArgs) Handles cmdWatchedListExport.Click
        Try
            goLog.StartProc("frmOptions.cmdWatchedListExport()")
            Utilities.ExportWatchedList(True)
            goLog.StopProc()
        Catch oEx As Exception
            goLog.StopProc("", oEx)
            If gbIsIDE = True Then Stop
        End Try
    End Sub

#End Region

#Region "Backup"

    <DebuggerStepThrough()>
    Private Sub cmdMetadataBackup_Click(sender As Object, e As EventArgs) Handles cmdMetadataBackup.Click

        Try

            goLog.StartProc("frmOptions.cmdMetadataBackup_Click()")

            goDatabase.Parameters.Clear()
            ' With no parameters, the procedure is run to take a backup; the restore handler calls
            ' the same procedure with @Key and @Restore = 1. LoadBackups then refreshes the list
            ' so the new key appears.
            goDatabase.Execute("Utility.spMetadataBackup")

            LoadBackups()

            CType(New NotificationManager, NotificationManager).Show(Me, "Metadata backup complete", 3)

            goLog.StopProc()

        Catch oEx As Exception
            goLog.StopProc("", oEx)
            If gbIsIDE = True Then Stop
        End Try

    End Sub

    <DebuggerStepThrough()>
    Private Sub cmdMetadataRestore_Click(sender As Object, e As EventArgs) Handles cmdMetadataRestore.Click

        Try

            goLog.StartProc("frmOptions.cmdMetadataRestore_Click()")

            goDatabase.Parameters.Clear()
            ' The first selected row's Tag holds the raw key. With no row selected,
            ' SelectedItems(0) throws, and the catch only logs it.
            goDatabase.Parameters.Add("@Key", lvBackups.SelectedItems(0).Tag.ToString)
            goDatabase.Parameters.Add("@Restore", 1)
            goDatabase.Execute("Utility.spMetadataBackup")

            CType(New NotificationManager, NotificationManager).Show(Me, $"Metadata For {lvBackups.SelectedItems(0).Text} Restored", 3)

            goLog.StopProc()

        Catch oEx As Exception
            goLog.StopProc("", oEx)
            If gbIsIDE = True Then Stop
        End Try

    End Sub

    <DebuggerStepThrough()>
    Private Sub cmdMetadataExport_Click(sender As Object, e As EventArgs) Handles cmdMetadataExport.Click

        Try

            goLog.StartProc("frmOptions.cmdMetadataExport_Click()")

            Dim loUtility As Utility = New Utility
            ' The file filter allows .csv, .txt and .data files. An empty result from a cancelled
            ' dialog skips the export.
            Dim lsFile As String = loUtility.SelectFileDialog("MetadataExportMRU", "Options", "CSV Files|*.csv;*.txt;*.data", "", "")

            If lsFile.Length > 0 Then

                goDatabase.Parameters.Clear()
                goDatabase.Parameters.Add("@Key", lvBackups.SelectedItems(0).Tag.ToString)

                Using loTable As DataTable = goDatabase.GetDataTable("Select * from Utility.MetadataBackup where [Key]=@Key order by watchedon", "DT")
                    If Not loTable Is Nothing AndAlso loTable.Rows.Count > 0 Then

                        Dim loSB As StringBuilder = New StringBuilder

                        For Each loRow As DataRow In loTable.Rows
                            ' Each row of the chosen backup becomes one pipe-separated line of
                            ' Key|WatchedOn|URI, in WatchedOn order. WriteAllText replaces any
                            ' existing file. When the key has no rows, no file is written.
                            loSB.AppendLine($"{loRow("Key").ToString}|{loRow("WatchedOn").ToString}|{loRow("URI").ToString}")
                        Next

                        File.WriteAllText(lsFile, loSB.ToString)

                    End If
                End Using

            End If

            goLog.StopProc()

        Catch oEx As Exception
            goLog.StopProc("", oEx)
            If gbIsIDE = True Then Stop
        End Try

    End Sub

    <DebuggerStepThrough()>
    Private Sub cmdMetadataDelete_Click(sender As Object, e As EventArgs) Handles cmdMetadataDelete.Click

        Try

            goLog.StartProc("frmOptions.cmdMetadataDelete_Click()")

            ' Every selected key is deleted from the database and its row is removed from the
            ' list. Parameters are cleared on each pass so that only that row's @Key is sent.
            For Each loItem As ListViewItem In lvBackups.SelectedItems

                goDatabase.Parameters.Clear()
                goDatabase.Parameters.Add("@Key", loItem.Tag.ToString)
                goDatabase.Execute("DELETE Utility.MetadataBackup WHERE [Key] = @Key")
                loItem.Remove()

            Next

            goLog.StopProc()

        Catch oEx As Exception
            goLog.StopProc("", oEx)
            If gbIsIDE = True Then Stop
        End Try

    End Sub

#End Region

#Region "Form"
    <DebuggerStepThrough()>
    Private Sub frmOptions_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' The third column takes whatever width the first two leave. With a client width of 600
        ' and columns of 200 and 150, it becomes 250. Any columns at all means at least three are
        ' expected.
        If lvgoWatched.Columns.Count > 0 Then
            lvgoWatched.Columns(2).Width = lvgoWatched.ClientSize.Width - lvgoWatched.Columns(0).Width - lvgoWatched.Columns(1).Width
        End If
    End Sub
#End Region

End Class
