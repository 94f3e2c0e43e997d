Option Infer Off
Option Strict On
Option Explicit On
Imports System.IO
Imports Normeto.Debugging
Imports Normeto.Controls

''' <summary>
''' Edits every setting in Options. General holds the paths, programs and queue limits; History
''' Filter holds the views offered in the main window's view list.
''' </summary>
Public Class frmOptions

  ''' <summary>
  ''' The paths as they were when the form was created. The main window compares them after OK to
  ''' repoint its watchers.
  ''' </summary>
  Public Property WatchPathOld As String = Common.goOptions.WatchPath
  ''' <summary>
  ''' Like WatchPathOld, this is read from Common.goOptions when the form is constructed, before
  ''' Save can overwrite it.
  ''' </summary>
  Public Property DownloadPathOld As String = Common.goOptions.DownloadPath

  <DebuggerStepThrough>
  Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Try
      ' Each method brackets its work in StartProc and StopProc. The Catch also calls StopProc, so
      ' the log stays paired when an exception is swallowed.
      Common.goLog.StartProc("frmOptions.Form_Load()")
      LoadPanels()
      ' The fields are filled before the optional ValidateUI below, so validation checks the
      ' stored values.
      LoadData()

      ' When the caller asks for it, invalid fields are marked as soon as the form opens.
      If ValidateUIOnInit Then
        ValidateUI()
      End If
      Common.goLog.StopProc()
    Catch ex As Exception
      Common.goLog.StopProc("", ex)
      ' Exceptions are logged and not rethrown, and the debugger breaks only when gbIsIDE is set.
      If Common.gbIsIDE Then Debugger.Break()
    End Try
  End Sub

  <DebuggerStepThrough>
  Public Sub LoadPanels()
    Try
      Common.goLog.StartProc("frmOptions.LoadPanels()")

      ' History Filter
      Me.AddToolbarItem("History Filter", pnlHistoryFilter, My.Resources.Resources.frmOptions_History_Filter_48)

      ' Application
      Me.AddApplicationPanel(Common.goOptions.HasTrayIcon, Common.goOptions.HasIdleShutdown)

      ' Debug
      If Common.gbIsDeveloper Then
        ' The debug panel is added only when Common.gbIsDeveloper is set.
        Me.AddDebugPanel()
      End If

      Common.goLog.StopProc()
    Catch ex As Exception
      Common.goLog.StopProc("", ex)
      If Common.gbIsIDE Then Debugger.Break()
    End Try
  End Sub

  <DebuggerStepThrough>
  Private Sub LoadData()
    Try
      Common.goLog.StartProc("frmOptions.LoadData()")

      With Common.goOptions
        txtDownloadPath.Text = .DownloadPath
        txtWatchPath.Text = .WatchPath
        txtYTDLPath.Text = .YTDLPath
        txtYTDLCommandLine.Text = .YTDLCommandLine
        txtYTDLCommandLineR.Text = .YTDLCommandLineR
        txtMPCPath.Text = .MPCPath
        txtMPCCommandLine.Text = .MPCCommandLine
        txtYouTubeURL.Text = .YoutubeURL
        txtYouTubeURLOpen.Text = .YoutubeURLOpen
        ' The numbers are shown as text; ValidateUI and Save parse them back from the same fields.
        txtDownloadDelay.Text = .DownloadDelay.ToString
        txtDownloadLimit.Text = .DownloadLimit.ToString
        chkAutoStartWatch.Checked = .AutoStartWatch
        chkWatchDownloads.Checked = .WatchDownloads
        chkDebugYTDLOutput.Checked = .DebugYTDLOutput

        chkHFToday.Checked = .HFToday
        chkHFYesterday.Checked = .HFYesterday
        chkHFLast7Days.Checked = .HFLast7Days
        chkHFLast14Days.Checked = .HFLast14Days
        chkHFThisWeek.Checked = .HFThisWeek
        chkHFThisMonth.Checked = .HFThisMonth
        chkHFLastWeek.Checked = .HFLastWeek
        chkHFLastMonth.Checked = .HFLastMonth
        chkHFLast3Months.Checked = .HFLast3Months
        chkHFLast6Months.Checked = .HFLast6Months
        chkHFThisYear.Checked = .HFThisYear
        chkHFLastYear.Checked = .HFLastYear
      End With

      Common.goLog.StopProc()
    Catch ex As Exception
      Common.goLog.StopProc("", ex)
      If Common.gbIsIDE Then Debugger.Break()
    End Try
  End Sub

  ''' <summary>
  ''' Nothing is written unless every field passes. Both paths are stored with a trailing separator,
  ''' as Options.Load leaves them.
  ''' </summary>
  <DebuggerStepThrough>
  Public Overrides Function Save() As Boolean
    Try
      Common.goLog.StartProc("frmOptions.Save()")

      ' This starts True and is cleared only when validation fails.
      Dim b As Boolean = True
      ' Validation runs before any assignment, so a failing field leaves every option unchanged.
      If ValidateUI() Then
        With Common.goOptions
          ' For example, "C:\dl" is stored as "C:\dl\" on Windows, and an empty path stays empty.
          .DownloadPath = WithSeparator(txtDownloadPath.Text)
          .WatchPath = WithSeparator(txtWatchPath.Text)
          .YTDLPath = txtYTDLPath.Text
          .YTDLCommandLine = txtYTDLCommandLine.Text
          .YTDLCommandLineR = txtYTDLCommandLineR.Text
          .MPCPath = txtMPCPath.Text
          .MPCCommandLine = txtMPCCommandLine.Text
          .YoutubeURL = txtYouTubeURL.Text
          .YoutubeURLOpen = txtYouTubeURLOpen.Text
          ' ValidateUI has just accepted this same text with Integer.TryParse, so Parse reads a
          ' value that has already been checked.
          .DownloadDelay = Integer.Parse(txtDownloadDelay.Text)
          .DownloadLimit = Integer.Parse(txtDownloadLimit.Text)
          .AutoStartWatch = chkAutoStartWatch.Checked
          .WatchDownloads = chkWatchDownloads.Checked
          .DebugYTDLOutput = chkDebugYTDLOutput.Checked

          .HFToday = chkHFToday.Checked
          .HFYesterday = chkHFYesterday.Checked
          .HFLast7Days = chkHFLast7Days.Checked
          .HFLast14Days = chkHFLast14Days.Checked
          .HFThisWeek = chkHFThisWeek.Checked
          .HFThisMonth = chkHFThisMonth.Checked
          .HFLastWeek = chkHFLastWeek.Checked
          .HFLastMonth = chkHFLastMonth.Checked
          .HFLast3Months = chkHFLast3Months.Checked
          .HFLast6Months = chkHFLast6Months.Checked
          .HFThisYear = chkHFThisYear.Checked
          .HFLastYear = chkHFLastYear.Checked

          ' The options are written before the base Save runs.
          .Save()
        End With

        MyBase.Save()
      Else
        ' The invalid fields keep the DarkRed marks that ValidateUI set; this only adds a notice.
        Call New NotificationManager().Show(Me, "One or more options are invalid", 5, Color.WhiteSmoke, Color.DarkRed, 0)
        b = False
      End If

      Common.goLog.StopProc(b.ToString)
      Return b
    Catch ex As Exception
      Common.goLog.StopProc("", ex)
      If Common.gbIsIDE Then Debugger.Break()
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Marks every failing field DarkRed in one pass: the download folder and the downloader must
  ''' exist, the watch folder and the media player must exist when given, the watch folder must
  ''' differ from the download folder while both are watched, and the delay and limit are whole
  ''' numbers.
  ''' </summary>
  <DebuggerStepThrough>
  Public Overrides Function ValidateUI() As Boolean
    Try
      Common.goLog.StartProc("frmOptions.ValidateUI()")

      ' The checks do not stop at the first failure, so every bad field is marked in one pass.
      Dim b As Boolean = True
      Dim i As Integer

      ' Directory.Exists returns False for an empty string, so an empty download folder always
      ' fails.
      If Not Directory.Exists(txtDownloadPath.Text) Then
        txtDownloadPath.BackColor = Color.DarkRed
        b = False
      End If

      ' An empty watch folder passes unless AutoStartWatch is checked.
      If (txtWatchPath.Text.Length > 0 OrElse chkAutoStartWatch.Checked) AndAlso Not Directory.Exists(txtWatchPath.Text) Then
        txtWatchPath.BackColor = Color.DarkRed
        b = False
      End If

      ' Both sides go through WithSeparator, so "C:\a" and "C:\a\" count as the same folder. The =
      ' comparison is case-sensitive under the default Option Compare Binary.
      If chkWatchDownloads.Checked AndAlso WithSeparator(txtWatchPath.Text) = WithSeparator(txtDownloadPath.Text) Then
        txtWatchPath.BackColor = Color.DarkRed
        txtDownloadPath.BackColor = Color.DarkRed
        b = False
      End If

      If Not File.Exists(txtYTDLPath.Text) Then
        txtYTDLPath.BackColor = Color.DarkRed
        b = False
      End If

      ' An empty media player path is allowed; only a path that is given must exist.
      If txtMPCPath.Text.Length > 0 AndAlso Not File.Exists(txtMPCPath.Text) Then
        txtMPCPath.BackColor = Color.DarkRed
        b = False
      End If

      ' The parsed number is thrown away; only the format is checked, so "-5" passes.
      If Not Integer.TryParse(txtDownloadDelay.Text, i) Then
        txtDownloadDelay.BackColor = Color.DarkRed
        b = False
      End If

      If Not Integer.TryParse(txtDownloadLimit.Text, i) Then
        txtDownloadLimit.BackColor = Color.DarkRed
        b = False
      End If

      ' The non-short-circuit And makes the base ValidateUI run even when b is already False, so
      ' it can mark its own fields too.
      b = MyBase.ValidateUI() And b

      Common.goLog.StopProc(b.ToString)
      Return b
    Catch ex As Exception
      Common.goLog.StopProc("", ex)
      If Common.gbIsIDE Then Debugger.Break()
      ' A thrown check counts as invalid, so Save writes nothing.
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Adds a trailing separator only when one is missing and the path is not empty, so an unset path
  ''' never becomes a lone separator.
  ''' </summary>
  Private Shared Function WithSeparator(sPath As String) As String
    If sPath.Length > 0 AndAlso Not sPath.EndsWith(Path.DirectorySeparatorChar) Then sPath &= Path.DirectorySeparatorChar
    Return sPath
  End Function

  ''' <summary>
  ''' Editing a field clears the mark that validation left on it.
  ''' </summary>
  Private Sub Fields_TextChanged(sender As Object, e As EventArgs) Handles txtDownloadPath.TextChanged, txtWatchPath.TextChanged, txtYTDLPath.TextChanged,
    txtMPCPath.TextChanged, txtDownloadDelay.TextChanged, txtDownloadLimit.TextChanged, txtYouTubeURL.TextChanged
    ' Resets the field to DimGray, the colour used for an unmarked field. The DirectCast holds
    ' because each handled sender is a TextBox.
    DirectCast(sender, Control).BackColor = Color.DimGray
  End Sub

  <DebuggerStepThrough>
  Private Sub cmdDownloadPathBrowse_Click(sender As Object, e As EventArgs) Handles cmdDownloadPathBrowse.Click, cmdWatchPathBrowse.Click
    Try
      Common.goLog.StartProc("frmOptions.cmdPathBrowse_Click()")

      ' One handler serves both browse buttons and picks the target field by comparing the sender.
      Dim oText As System.Windows.Forms.TextBox = If(sender Is cmdDownloadPathBrowse, txtDownloadPath, txtWatchPath)
      ' The MRU key comes from the field's Name, for example "txtDownloadPathMRU", so each field
      ' keeps its own list under "Options".
      Dim sFolder As String = New Utility().SelectFolderDialog(oText.Name & "MRU", "Options", oText.Text)
      ' A cancelled dialog returns "" and leaves the field unchanged.
      If sFolder.Length > 0 Then oText.Text = sFolder

      Common.goLog.StopProc(sFolder)
    Catch ex As Exception
      Common.goLog.StopProc("", ex)
      If Common.gbIsIDE Then Debugger.Break()
    End Try
  End Sub

  <DebuggerStepThrough>
  Private Sub cmdExeBrowse_Click(sender As Object, e As EventArgs) Handles cmdYTDLPathBrowse.Click, cmdMPCPathBrowse.Click
    Try
      Common.goLog.StartProc("frmOptions.cmdExeBrowse_Click()")

      Dim oText As System.Windows.Forms.TextBox = If(sender Is cmdYTDLPathBrowse, txtYTDLPath, txtMPCPath)
      ' Any file can be picked; File.Exists in ValidateUI is the only check on the result.
      Dim sFile As String = New Utility().SelectFileDialog(oText.Name & "MRU", "Options", "All Files|*.*", "", "", False)
      ' An empty result means the dialog was cancelled, and the field is left unchanged.
      If sFile.Length > 0 Then oText.Text = sFile

      Common.goLog.StopProc(sFile)
    Catch ex As Exception
      Common.goLog.StopProc("", ex)
      If Common.gbIsIDE Then Debugger.Break()
    End Try
  End Sub

  <DebuggerStepThrough>
  Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
    Try
      Common.goLog.StartProc("frmOptions.cmdSave_Click()")

      ' When Save returns False, the form stays open with the bad fields marked.
      If Save() Then
        ' DialogResult is set to OK only after a successful Save, so the caller can then compare
        ' the new paths with WatchPathOld and DownloadPathOld.
        DialogResult = DialogResult.OK
        Me.Close()
      End If

      Common.goLog.StopProc()
    Catch ex As Exception
      Common.goLog.StopProc("", ex)
      If Common.gbIsIDE Then Debugger.Break()
    End Try
  End Sub

End Class
