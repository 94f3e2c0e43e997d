' Presents and edits the application's build options. Global settings live on Common.goOptions,
' per-solution exclusion flags live on Common.goSolutions, and per-solution installer, portable
' and upload flags are kept through the Registry helper under sections named "Installers",
' "Portables" and "Uploads". On load the form builds its panels first, then fills the controls
' from that shared state, then syncs the dependent controls and the toolbar images. Save runs
' ValidateUI before writing anything back, so an invalid field leaves every stored setting
' untouched. The six toolbar icons keep their on/off state as the strings "1" and "0" in their
' Tag, which LoadData seeds and Save reads back.
Option Infer Off
Option Strict On
Option Explicit On
Imports System.IO
Imports System.Security.Principal
Imports System.Reflection
Imports Normeto.Debugging
Imports Normeto.IO.File
Imports Normeto.[Inherits].Forms
Imports Normeto.Controls

Public Class frmOptions


  ''' <summary>
  ''' Becomes True when the user toggles an exclusion checkbox after loading, or when Save finds
  ''' that the solution path text differs from the stored value. cmdCancel_Click resets it to False,
  ''' so a form closed without either event reports no change.
  ''' </summary>
  Public Property ExcludedItemsChanged As Boolean = False

  Private psSolutionPaths As String = Common.goOptions.SolutionPaths

  '************************************************************************************************************
  '* Form_Load
  '************************************************************************************************************
  <DebuggerStepThrough>
  Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Try
      ' Each procedure pairs StartProc on entry with StopProc either on the success path or in the
      ' catch, so every exit path shown closes its log entry.
      Common.goLog.StartProc("frmOptions.Form_Load()")
      ' LoadPanels must run before LoadData, because the list views get their single column in
      ' LoadPanels and LoadData then adds rows to them.
      LoadPanels()
      LoadData()

      ' Setting chkArchiveCode.Checked in LoadData raises CheckedChanged only when the value
      ' actually changes, so the handler is called directly here. This makes the dependent
      ' controls match the loaded value even when it equals the designer value; the handler
      ' ignores sender and e, so Nothing is fine.
      chkArchiveCode_CheckedChanged(Nothing, Nothing)

      ' One ToolTip instance serves all seven icons. The delays are in milliseconds, so a tip
      ' appears after one second and stays for five.
      Dim oToolTip1 As New ToolTip With {.AutoPopDelay = 5000, .InitialDelay = 1000, .ReshowDelay = 500, .ShowAlways = False}
      oToolTip1.SetToolTip(imgToolbarBuildAll, "Build All")
      oToolTip1.SetToolTip(imgToolbarBuildAllInstaller, "Build All + Installer")
      oToolTip1.SetToolTip(imgToolbarBuildOutOfDate, "Build Out Of Date")
      oToolTip1.SetToolTip(imgToolbarBuildOutOfDateInstaller, "Build Out Of Date + Installer")
      oToolTip1.SetToolTip(imgToolbarBuildSelected, "Build Selected")
      oToolTip1.SetToolTip(imgToolbarBuildSelectedInstaller, "Build Selected + Installer")
      oToolTip1.SetToolTip(imgToolbarRight, "These Icons are always displayed")

      ' When ValidateUIOnInit is set, the fields are checked straight away, so invalid saved paths
      ' show up red before the user edits anything.
      If ValidateUIOnInit Then
        ValidateUI()
      End If
      Common.goLog.StopProc()
    Catch ex As Exception
      ' Errors are logged through StopProc with the exception rather than rethrown, so a failed
      ' load still shows the form; inside the IDE the debugger breaks here.
      Common.goLog.StopProc("", ex)
      If Common.gbIsIDE Then Debugger.Break()
    Finally
      Me.Parent = Me.Parent
    End Try
  End Sub

  '************************************************************************************************************
  '* LoadPanels
  '************************************************************************************************************
  <DebuggerStepThrough>
  Public Sub LoadPanels()
    Try
      Common.goLog.StartProc("frmOptions.LoadPanels()")

      ' Exclusions - Folders
      lvExcludedFolders.Columns.Add("")
      ' The single column has an empty caption and is sized to the list's client width, so each
      ' solution name can use the full row.
      lvExcludedFolders.Columns(0).Width = lvExcludedFolders.ClientSize.Width
      ' Each panel is registered with the base form under a caption and a 48-pixel icon. Both
      ' exclusion panels share the caption "Exclusions" and differ only in their image.
      Me.AddToolbarItem("Exclusions", pnlExcludedFolders, My.Resources.Resources.frmOptions_Exclusions2_48)

      ' Exclusions - Solutions
      lvExcluded.Columns.Add("")
      lvExcluded.Columns(0).Width = lvExcluded.ClientSize.Width
      Me.AddToolbarItem("Exclusions", pnlExclusions, My.Resources.Resources.frmOptions_Exclusions_48)

      ' Installers
      lvInstallers.Columns.Add("")
      lvInstallers.Columns(0).Width = lvInstallers.ClientSize.Width
      Me.AddToolbarItem("Installers", pnlInstallers, My.Resources.Resources.box_software_48)

      ' Portables
      lvPortables.Columns.Add("")
      lvPortables.Columns(0).Width = lvPortables.ClientSize.Width
      Me.AddToolbarItem("Portables", pnlPortable, My.Resources.Resources.frmOptions_Portables_48)

      ' Uploads
      lvUploads.Columns.Add("")
      lvUploads.Columns(0).Width = lvUploads.ClientSize.Width
      Me.AddToolbarItem("Uploads", pnlUploads, My.Resources.Resources.frmOptions_Uploads_48)

      ' Toolbar
      Me.AddToolbarItem("Toolbar", pnlToolbarButtons, My.Resources.Resources.frmOptions_Toolbar_48)

      ' Application
      Me.AddApplicationPanel(Common.goOptions.HasTrayIcon, Common.goOptions.HasIdleShutdown)

      ' Debug
      If Common.gbIsDeveloper Then
        ' The debug panel is added only when gbIsDeveloper is set, so the number of panels differs
        ' between developer and normal runs.
        Me.AddDebugPanel()
      End If

      Common.goLog.StopProc()
    Catch ex As Exception
      Common.goLog.StopProc("", ex)
      If Common.gbIsIDE Then Debugger.Break()
    End Try
  End Sub

  '************************************************************************************************************
  '* LoadData
  '************************************************************************************************************
  <DebuggerStepThrough>
  Private Sub LoadData()
    Try
      Common.goLog.StartProc("frmOptions.LoadData()")

      With Common.goOptions
        ' Global flags and paths are copied straight from goOptions, and Save copies them back the
        ' same way, so a field added here needs a matching line in Save.
        chkArchiveCode.Checked = .ArchiveCode
        chkArchiveCodeDep.Checked = .ArchiveCodeDep
        chkCenterVersion.Checked = .CenterVersion

        txtSolutionPaths.Text = .SolutionPaths
        txtDevEnvExe.Text = .DevEnvExe
        txtZipExe.Text = .ZipExe

        chkDisableInstallers.Checked = .DisableInstallers
        chkDisablePortables.Checked = .DisablePortables
        chkDisableUploads.Checked = .DisableUploads
        chkUploadPortables.Checked = .UploadPortables
      End With

      ' Exclusions
      lvExcluded.Items.Clear()
      ' All four lists are emptied first, so calling LoadData again does not duplicate rows.
      lvInstallers.Items.Clear()
      lvPortables.Items.Clear()
      lvUploads.Items.Clear()

      ' BeginUpdate suspends repainting until the matching EndUpdate, so each list draws once
      ' after all solutions are added instead of once per row.
      lvExcluded.BeginUpdate()
      lvInstallers.BeginUpdate()
      lvPortables.BeginUpdate()
      lvUploads.BeginUpdate()

      ' Every solution appears in lvExcluded, but only non-excluded solutions appear in the
      ' installer, portable and upload lists. For example, with solutions A (excluded) and B,
      ' lvExcluded shows A and B while the other three show only B. Setting Checked raises
      ' lvExcluded.ItemCheck, which colours the row.
      For Each oSolution As Solution In Common.goSolutions.Values
        lvExcluded.Items.Add(oSolution.Name).Checked = oSolution.Excluded

        If Not oSolution.Excluded Then
          ' Each checkbox reads back the flag that Save writes with SetKeyB, keyed by the solution
          ' name within the named section.
          lvInstallers.Items.Add(oSolution.Name).Checked = Registry.GetKeyB(oSolution.Name, False, "Installers")
          lvPortables.Items.Add(oSolution.Name).Checked = Registry.GetKeyB(oSolution.Name, False, "Portables")
          lvUploads.Items.Add(oSolution.Name).Checked = Registry.GetKeyB(oSolution.Name, False, "Uploads")
        End If
      Next

      lvExcluded.EndUpdate()
      lvInstallers.EndUpdate()
      lvPortables.EndUpdate()
      lvUploads.EndUpdate()

      ' Toolbar
      With Common.goOptions.ToolbarItems

        ' The Tag is seeded with the inverse of the saved flag, because the click handlers called
        ' below flip it. For BuildAll = True, (True = False) is False and Convert.ToByte gives 0,
        ' so the Tag becomes "0"; the click call then turns it into "1" and shows the full-colour
        ' icon.
        imgToolbarBuildAll.Tag = Convert.ToByte(.BuildAll = False).ToString
        imgToolbarBuildAllInstaller.Tag = Convert.ToByte(.BuildAllInstaller = False).ToString
        imgToolbarBuildOutOfDate.Tag = Convert.ToByte(.BuildOutOfDate = False).ToString
        imgToolbarBuildOutOfDateInstaller.Tag = Convert.ToByte(.BuildOutOfDateInstaller = False).ToString
        imgToolbarBuildSelected.Tag = Convert.ToByte(.BuildSelected = False).ToString
        imgToolbarBuildSelectedInstaller.Tag = Convert.ToByte(.BuildSelectedInstaller = False).ToString

      End With

      ' Calling each click handler once completes the toggle started above and picks the normal or
      ' greyed image, so each Tag ends up equal to its saved flag.
      imgToolbarBuildAll_Click(Nothing, Nothing)
      imgToolbarBuildAllInstaller_Click(Nothing, Nothing)
      imgToolbarBuildOutOfDate_Click(Nothing, Nothing)
      imgToolbarBuildOutOfDateInstaller_Click(Nothing, Nothing)
      imgToolbarBuildSelected_Click(Nothing, Nothing)
      imgToolbarBuildSelectedInstaller_Click(Nothing, Nothing)


      Common.goLog.StopProc()
    Catch ex As Exception
      Common.goLog.StopProc("", ex)
      If Common.gbIsIDE Then Debugger.Break()
    End Try
  End Sub

  '************************************************************************************************************
  ' overRide Function Save
  '************************************************************************************************************
  <DebuggerStepThrough>
  Public Overrides Function Save() As Boolean
    Try
      Common.goLog.StartProc("frmOptions.Save()")

      ' b carries the outcome; it is both logged and returned.
      Dim b As Boolean = True
      ' Validation comes first and may append a trailing backslash to the solution path text, so
      ' nothing below is written unless every field passes.
      If ValidateUI() Then
        With Common.goOptions

          .ArchiveCode = chkArchiveCode.Checked
          .ArchiveCodeDep = chkArchiveCodeDep.Checked
          .CenterVersion = chkCenterVersion.Checked

          ' The comparison uses the text as left by ValidateUI. If the stored value is "C:\Src\"
          ' and the user typed "C:\Src", the appended backslash makes them equal, so the flag is
          ' not raised.
          If Not txtSolutionPaths.Text = .SolutionPaths Then ExcludedItemsChanged = True
          .SolutionPaths = txtSolutionPaths.Text

          .DevEnvExe = txtDevEnvExe.Text
          .ZipExe = txtZipExe.Text

          ' Save Excluded
          For Each oItem As ListViewItem In lvExcluded.Items
            ' The row text, taken from Solution.Name in LoadData, is used as the key into
            ' goSolutions.
            Common.goSolutions(oItem.Text).Excluded = oItem.Checked
          Next

          ' Save Installers
          For Each oItem As ListViewItem In lvInstallers.Items
            ' Only solutions listed at load time get an entry written here. A solution that was
            ' excluded when the form opened keeps whatever value it already had.
            Registry.SetKeyB(oItem.Text, oItem.Checked, "Installers")
          Next

          .DisableInstallers = chkDisableInstallers.Checked

          ' Save Portables
          For Each oItem As ListViewItem In lvPortables.Items
            Registry.SetKeyB(oItem.Text, oItem.Checked, "Portables")
          Next

          .DisablePortables = chkDisablePortables.Checked

          ' Save Uploads
          For Each oItem As ListViewItem In lvUploads.Items
            Registry.SetKeyB(oItem.Text, oItem.Checked, "Uploads")
          Next

          .DisableUploads = chkDisableUploads.Checked
          .UploadPortables = chkUploadPortables.Checked

          ' Toolbar
          With .ToolbarItems
            .BuildAll = Convert.ToBoolean(Convert.ToInt32(imgToolbarBuildAll.Tag))
            .BuildAllInstaller = Convert.ToBoolean(Convert.ToInt32(imgToolbarBuildAllInstaller.Tag))
            .BuildOutOfDate = Convert.ToBoolean(Convert.ToInt32(imgToolbarBuildOutOfDate.Tag))
            .BuildOutOfDateInstaller = Convert.ToBoolean(Convert.ToInt32(imgToolbarBuildOutOfDateInstaller.Tag))
            .BuildSelected = Convert.ToBoolean(Convert.ToInt32(imgToolbarBuildSelected.Tag))
            .BuildSelectedInstaller = Convert.ToBoolean(Convert.ToInt32(imgToolbarBuildSelectedInstaller.Tag))
          End With

          ' goOptions.Save persists the global settings once every field above has been assigned;
          ' the base form's Save runs afterwards.
          .Save()
        End With

        MyBase.Save()
      Else
        ' On failure a notification appears, and the fields coloured by ValidateUI show which
        ' entries are at fault. b becomes False, so cmdSave_Click keeps the form open.
        Call New NotificationManager().Show(Me, "One or more options are invalid", 5, Color.WhiteSmoke, Color.DarkRed, 0)
        b = False
      End If

      ' The result is logged as its text, "True" or "False", before returning.
      Common.goLog.StopProc(b.ToString)
      Return b
    Catch ex As Exception
      Common.goLog.StopProc("", ex)
      If Common.gbIsIDE Then Debugger.Break()
      ' An exception while saving counts as a failed save, so cmdSave_Click keeps the form open
      ' just as it does for invalid input.
      Return False
    End Try
  End Function

  '************************************************************************************************************
  '* overRide Function ValidateUI
  '************************************************************************************************************
  <DebuggerStepThrough>
  Public Overrides Function ValidateUI() As Boolean
    Try
      Common.goLog.StartProc("frmOptions.ValidateUI()")

      ' b starts True, and each failing check sets it False without returning, so every field is
      ' checked and every bad one is marked. The only exception is the path loop, which stops at
      ' the first missing folder.
      Dim b As Boolean = True
      Dim sSolutionPaths As String = txtSolutionPaths.Text
      If sSolutionPaths.Length > 0 Then
        Dim sCodePath() As String
        If sSolutionPaths.Contains(";") Then
          ' The text is split on semicolons if any are present, otherwise on commas, otherwise
          ' taken as one path. "C:\A;C:\B" gives two entries, and a trailing separator as in
          ' "C:\A;" gives an empty entry, which Directory.Exists reports as missing.
          sCodePath = sSolutionPaths.Split(CChar(";"))
        ElseIf sSolutionPaths.Contains(",") Then
          sCodePath = sSolutionPaths.Split(CChar(","))
        Else
          sCodePath = {sSolutionPaths}
        End If

        For Each sPath As String In sCodePath
          If Not Directory.Exists(sPath) Then
            txtSolutionPaths.BackColor = Color.DarkRed
            b = False
            Exit For
          End If
        Next

        If b Then ' passed existence check
          ' The backslash is appended to the whole text, so with several paths only the last one
          ' gains it: "C:\A;C:\B" becomes "C:\A;C:\B\".
          If Not txtSolutionPaths.Text.EndsWith("\") Then
            txtSolutionPaths.Text &= "\"
          End If
        End If
      Else
        ' An empty solution path field always fails validation.
        txtSolutionPaths.BackColor = Color.DarkRed
        b = False
      End If

      ' The DevEnv executable path is required in every case and must name an existing file.
      If (txtDevEnvExe.Text.Length = 0) OrElse Not File.Exists(txtDevEnvExe.Text) Then
        txtDevEnvExe.BackColor = Color.DarkRed
        b = False
      End If

      ' The 7-Zip path is only required when source archiving is checked and its field is
      ' enabled.
      If chkArchiveCode.Checked AndAlso ((txtZipExe.Text.Length = 0) OrElse Not File.Exists(txtZipExe.Text)) Then
        txtZipExe.BackColor = Color.DarkRed
        b = False
      End If

      ' And is used rather than AndAlso, so the base validation always runs and can mark its own
      ' fields even when a check above has already failed.
      b = MyBase.ValidateUI() And b

      Common.goLog.StopProc(b.ToString)
      Return b
    Catch ex As Exception
      Common.goLog.StopProc("", ex)
      If Common.gbIsIDE Then Debugger.Break()
      ' An exception during validation is treated as invalid input.
      Return False
    End Try
  End Function

  '************************************************************************************************************
  '* lvExcluded_ItemCheck
  '************************************************************************************************************
  <DebuggerStepThrough>
  Private Sub lvExcluded_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lvExcluded.ItemCheck
    ' The flag is raised only when pbFormLoading is False, so checks applied by LoadData while
    ' filling the list do not count as user changes.
    If Not pbFormLoading Then
      ' Yes we are checking an Item State
      ExcludedItemsChanged = True
    End If
    ' ItemCheck fires before the check state changes, so e.NewValue rather than the item's Checked
    ' property decides the colour: excluded rows turn gray and included rows WhiteSmoke. This also
    ' runs while loading, which gives loaded rows their colour.
    lvExcluded.Items(e.Index).ForeColor = If(e.NewValue = CheckState.Checked, Color.Gray, Color.WhiteSmoke)
  End Sub

  '************************************************************************************************************
  '* chkArchiveCode_CheckedChanged
  '************************************************************************************************************
  <DebuggerStepThrough>
  Private Sub chkArchiveCode_CheckedChanged(sender As Object, e As EventArgs) Handles chkArchiveCode.CheckedChanged
    ' The dependency checkbox and the 7-Zip label, text box and browse button are all enabled only
    ' while archiving is checked.
    chkArchiveCodeDep.Enabled = chkArchiveCode.Checked
    lblZipExe.Enabled = chkArchiveCode.Checked
    txtZipExe.Enabled = chkArchiveCode.Checked
    cmd7ZipBrowse.Enabled = chkArchiveCode.Checked
  End Sub

  '************************************************************************************************************
  '* cmdSolutionPathsBrowse_Click
  '************************************************************************************************************
  <DebuggerStepThrough>
  Private Sub cmdSolutionPathsBrowse_Click(sender As Object, e As EventArgs) Handles cmdSolutionPathsBrowse.Click
    Try
      Common.goLog.StartProc("frmOptions.cmdSolutionPathsBrowse_Click()")

      ' An empty result leaves the field unchanged. Choosing a folder replaces the whole field, so
      ' a list of several paths becomes that single folder.
      Dim sFolder As String = New Utility().SelectFolderDialog("SolutionPathsMRU", "Options", "")
      If sFolder.Length > 0 Then
        txtSolutionPaths.Text = sFolder
      End If

      Common.goLog.StopProc(sFolder)
    Catch ex As Exception
      Common.goLog.StopProc("", ex)
      If Common.gbIsIDE Then Debugger.Break()
    End Try
  End Sub

  '************************************************************************************************************
  '* cmdDevEnvBrowse_Click
  '************************************************************************************************************
  <DebuggerStepThrough>
  Private Sub cmdDevEnvBrowse_Click(sender As Object, e As EventArgs) Handles cmdDevEnvBrowse.Click
    Try
      Common.goLog.StartProc("frmOptions.cmdDevEnvBrowse_Click()")

      ' Each browse button stores its own key under "Options" and filters to .exe files; the
      ' chosen path is only checked later, by ValidateUI.
      Dim sFile As String = New Utility().SelectFileDialog("DevEnvMRU", "Options", "exe|*.exe", "", "", False)
      If sFile.Length > 0 Then
        txtDevEnvExe.Text = sFile
      End If

      Common.goLog.StopProc(sFile)
    Catch ex As Exception
      Common.goLog.StopProc("", ex)
      If Common.gbIsIDE Then Debugger.Break()
    End Try
  End Sub

  '************************************************************************************************************
  '* cmd7ZipBrowse_Click
  '************************************************************************************************************
  <DebuggerStepThrough>
  Private Sub cmd7ZipBrowse_Click(sender As Object, e As EventArgs) Handles cmd7ZipBrowse.Click
    Try
      Common.goLog.StartProc("frmOptions.cmd7ZipBrowse_Click()")

      ' Same pattern as the DevEnv browse, with its own key; the chosen file fills txtZipExe.
      Dim sFile As String = New Utility().SelectFileDialog("SevenZipMRU", "Options", "exe|*.exe", "", "", False)
      If sFile.Length > 0 Then
        txtZipExe.Text = sFile
      End If

      Common.goLog.StopProc(sFile)
    Catch ex As Exception
      Common.goLog.StopProc("", ex)
      If Common.gbIsIDE Then Debugger.Break()
    End Try
  End Sub


#Region " Toolbar Buttons "

  ' Build All
  <DebuggerStepThrough>
  Private Sub imgToolbarBuildAll_Click(sender As Object, e As EventArgs) Handles imgToolbarBuildAll.Click
    ' Toggles the Tag between "1" and "0" and shows either the normal icon or a greyed copy from
    ' ToolStripRenderer.CreateDisabledImage. The Tag must already hold a value before the first
    ' call, which LoadData ensures.
    If imgToolbarBuildAll.Tag.ToString = "1" Then
      imgToolbarBuildAll.Tag = "0"
      imgToolbarBuildAll.Image = ToolStripRenderer.CreateDisabledImage(My.Resources.Resources.Toolbar_Icon_01_52x56)
    Else
      imgToolbarBuildAll.Tag = "1"
      imgToolbarBuildAll.Image = My.Resources.Resources.Toolbar_Icon_01_52x56
    End If
  End Sub

  <DebuggerStepThrough>
  Private Sub imgToolbarBuildAll_MouseEnter(sender As Object, e As EventArgs) Handles imgToolbarBuildAll.MouseEnter
    ' Hovering always shows the highlighted icon, whatever the state; MouseLeave restores the
    ' image from the Tag.
    imgToolbarBuildAll.Image = My.Resources.Resources.Toolbar_Selected_Icon_01_52x56
  End Sub

  <DebuggerStepThrough>
  Private Sub imgToolbarBuildAll_MouseLeave(sender As Object, e As EventArgs) Handles imgToolbarBuildAll.MouseLeave
    ' Follows the same rule as the click handler: "1" shows the normal icon, anything else the
    ' greyed one.
    If imgToolbarBuildAll.Tag.ToString = "1" Then
      imgToolbarBuildAll.Image = My.Resources.Resources.Toolbar_Icon_01_52x56
    Else
      imgToolbarBuildAll.Image = ToolStripRenderer.CreateDisabledImage(My.Resources.Resources.Toolbar_Icon_01_52x56)
    End If
  End Sub


  ' BuildAllInstaller
  <DebuggerStepThrough>
  Private Sub imgToolbarBuildAllInstaller_Click(sender As Object, e As EventArgs) Handles imgToolbarBuildAllInstaller.Click
    ' Same toggle as Build All, using icon 02.
    If imgToolbarBuildAllInstaller.Tag.ToString = "1" Then
      imgToolbarBuildAllInstaller.Tag = "0"
      imgToolbarBuildAllInstaller.Image = ToolStripRenderer.CreateDisabledImage(My.Resources.Resources.Toolbar_Icon_02_52x56)
    Else
      imgToolbarBuildAllInstaller.Tag = "1"
      imgToolbarBuildAllInstaller.Image = My.Resources.Resources.Toolbar_Icon_02_52x56
    End If
  End Sub

  <DebuggerStepThrough>
  Private Sub imgToolbarBuildAllInstaller_MouseEnter(sender As Object, e As EventArgs) Handles imgToolbarBuildAllInstaller.MouseEnter
    imgToolbarBuildAllInstaller.Image = My.Resources.Resources.Toolbar_Selected_Icon_02_52x56
  End Sub

  <DebuggerStepThrough>
  Private Sub imgToolbarBuildAllInstaller_MouseLeave(sender As Object, e As EventArgs) Handles imgToolbarBuildAllInstaller.MouseLeave
    ' Restores icon 02 by the same Tag rule after hovering.
    If imgToolbarBuildAllInstaller.Tag.ToString = "1" Then
      imgToolbarBuildAllInstaller.Image = My.Resources.Resources.Toolbar_Icon_02_52x56
    Else
      imgToolbarBuildAllInstaller.Image = ToolStripRenderer.CreateDisabledImage(My.Resources.Resources.Toolbar_Icon_02_52x56)
    End If
  End Sub

  ' BuildOutOfDate
  <DebuggerStepThrough>
  Private Sub imgToolbarBuildOutOfDate_Click(sender As Object, e As EventArgs) Handles imgToolbarBuildOutOfDate.Click
    ' Same toggle as Build All, using icon 03.
    If imgToolbarBuildOutOfDate.Tag.ToString = "1" Then
      imgToolbarBuildOutOfDate.Tag = "0"
      imgToolbarBuildOutOfDate.Image = ToolStripRenderer.CreateDisabledImage(My.Resources.Resources.Toolbar_Icon_03_52x56)
    Else
      imgToolbarBuildOutOfDate.Tag = "1"
      imgToolbarBuildOutOfDate.Image = My.Resources.Resources.Toolbar_Icon_03_52x56
    End If
  End Sub

  <DebuggerStepThrough>
  Private Sub imgToolbarBuildOutOfDate_MouseEnter(sender As Object, e As EventArgs) Handles imgToolbarBuildOutOfDate.MouseEnter
    imgToolbarBuildOutOfDate.Image = My.Resources.Resources.Toolbar_Selected_Icon_03_52x56
  End Sub

  <DebuggerStepThrough>
  Private Sub imgToolbarBuildOutOfDate_MouseLeave(sender As Object, e As EventArgs) Handles imgToolbarBuildOutOfDate.MouseLeave
    ' Restores icon 03 by the same Tag rule after hovering.
    If imgToolbarBuildOutOfDate.Tag.ToString = "1" Then
      imgToolbarBuildOutOfDate.Image = My.Resources.Resources.Toolbar_Icon_03_52x56
    Else
      imgToolbarBuildOutOfDate.Image = ToolStripRenderer.CreateDisabledImage(My.Resources.Resources.Toolbar_Icon_03_52x56)
    End If
  End Sub

  ' BuildOutOfDateInstaller
  <DebuggerStepThrough>
  Private Sub imgToolbarBuildOutOfDateInstaller_Click(sender As Object, e As EventArgs) Handles imgToolbarBuildOutOfDateInstaller.Click
    ' Same toggle as Build All, using icon 04.
    If imgToolbarBuildOutOfDateInstaller.Tag.ToString = "1" Then
      imgToolbarBuildOutOfDateInstaller.Tag = "0"
      imgToolbarBuildOutOfDateInstaller.Image = ToolStripRenderer.CreateDisabledImage(My.Resources.Resources.Toolbar_Icon_04_52x56)
    Else
      imgToolbarBuildOutOfDateInstaller.Tag = "1"
      imgToolbarBuildOutOfDateInstaller.Image = My.Resources.Resources.Toolbar_Icon_04_52x56
    End If
  End Sub

  <DebuggerStepThrough>
  Private Sub imgToolbarBuildOutOfDateInstaller_MouseEnter(sender As Object, e As EventArgs) Handles imgToolbarBuildOutOfDateInstaller.MouseEnter
    imgToolbarBuildOutOfDateInstaller.Image = My.Resources.Resources.Toolbar_Selected_Icon_04_52x56
  End Sub

  <DebuggerStepThrough>
  Private Sub imgToolbarBuildOutOfDateInstaller_MouseLeave(sender As Object, e As EventArgs) Handles imgToolbarBuildOutOfDateInstaller.MouseLeave
    ' Restores icon 04 by the same Tag rule after hovering.
    If imgToolbarBuildOutOfDateInstaller.Tag.ToString = "1" Then
      imgToolbarBuildOutOfDateInstaller.Image = My.Resources.Resources.Toolbar_Icon_04_52x56
    Else
      imgToolbarBuildOutOfDateInstaller.Image = ToolStripRenderer.CreateDisabledImage(My.Resources.Resources.Toolbar_Icon_04_52x56)
    End If
  End Sub

  ' BuildSelected
  <DebuggerStepThrough>
  Private Sub imgToolbarBuildSelected_Click(sender As Object, e As EventArgs) Handles imgToolbarBuildSelected.Click
    ' Same toggle as Build All, using icon 05.
    If imgToolbarBuildSelected.Tag.ToString = "1" Then
      imgToolbarBuildSelected.Tag = "0"
      imgToolbarBuildSelected.Image = ToolStripRenderer.CreateDisabledImage(My.Resources.Resources.Toolbar_Icon_05_52x56)
    Else
      imgToolbarBuildSelected.Tag = "1"
      imgToolbarBuildSelected.Image = My.Resources.Resources.Toolbar_Icon_05_52x56
    End If
  End Sub

  <DebuggerStepThrough>
  Private Sub imgToolbarBuildSelected_MouseEnter(sender As Object, e As EventArgs) Handles imgToolbarBuildSelected.MouseEnter
    imgToolbarBuildSelected.Image = My.Resources.Resources.Toolbar_Selected_Icon_05_52x56
  End Sub

  <DebuggerStepThrough>
  Private Sub imgToolbarBuildSelected_MouseLeave(sender As Object, e As EventArgs) Handles imgToolbarBuildSelected.MouseLeave
    ' Restores icon 05 by the same Tag rule after hovering.
    If imgToolbarBuildSelected.Tag.ToString = "1" Then
      imgToolbarBuildSelected.Image = My.Resources.Resources.Toolbar_Icon_05_52x56
    Else
      imgToolbarBuildSelected.Image = ToolStripRenderer.CreateDisabledImage(My.Resources.Resources.Toolbar_Icon_05_52x56)
    End If
  End Sub

  ' BuildSelectedInstaller
  <DebuggerStepThrough>
  Private Sub imgToolbarBuildSelectedInstaller_Click(sender As Object, e As EventArgs) Handles imgToolbarBuildSelectedInstaller.Click
    ' Same toggle as Build All, using icon 06.
    If imgToolbarBuildSelectedInstaller.Tag.ToString = "1" Then
      imgToolbarBuildSelectedInstaller.Tag = "0"
      imgToolbarBuildSelectedInstaller.Image = ToolStripRenderer.CreateDisabledImage(My.Resources.Resources.Toolbar_Icon_06_52x56)
    Else
      imgToolbarBuildSelectedInstaller.Tag = "1"
      imgToolbarBuildSelectedInstaller.Image = My.Resources.Resources.Toolbar_Icon_06_52x56
    End If
  End Sub

  <DebuggerStepThrough>
  Private Sub imgToolbarBuildSelectedInstaller_MouseEnter(sender As Object, e As EventArgs) Handles imgToolbarBuildSelectedInstaller.MouseEnter
    imgToolbarBuildSelectedInstaller.Image = My.Resources.Resources.Toolbar_Selected_Icon_06_52x56
  End Sub

  <DebuggerStepThrough>
  Private Sub imgToolbarBuildSelectedInstaller_MouseLeave(sender As Object, e As EventArgs) Handles imgToolbarBuildSelectedInstaller.MouseLeave
    ' Restores icon 06 by the same Tag rule after hovering.
    If imgToolbarBuildSelectedInstaller.Tag.ToString = "1" Then
      imgToolbarBuildSelectedInstaller.Image = My.Resources.Resources.Toolbar_Icon_06_52x56
    Else
      imgToolbarBuildSelectedInstaller.Image = ToolStripRenderer.CreateDisabledImage(My.Resources.Resources.Toolbar_Icon_06_52x56)
    End If
  End Sub

#End Region

  '************************************************************************************************************
  '* Save Settings
  '************************************************************************************************************
  <DebuggerStepThrough>
  Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
    Try
      Common.goLog.StartProc("frmOptions.cmdSave_Click()")

      ' Only a successful Save sets DialogResult to OK and closes the form. After a failed save
      ' the form stays open so the user can correct the red fields.
      If Save() Then
        DialogResult = DialogResult.OK
        Me.Close()
      End If

      Common.goLog.StopProc()
    Catch ex As Exception
      Common.goLog.StopProc("", ex)
      If Common.gbIsIDE Then Debugger.Break()
    End Try
  End Sub

  '************************************************************************************************************
  '* Cancel Settings
  '************************************************************************************************************
  <DebuggerStepThrough>
  Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
    Try
      Common.goLog.StartProc("frmOptions.cmdCancel_Click()")

      ' Clears the change flag so that a cancelled session reports no exclusion changes. Save is
      ' not called, so none of the edits are written.
      ExcludedItemsChanged = False

      Common.goLog.StopProc()
    Catch ex As Exception
      Common.goLog.StopProc("", ex)
      If Common.gbIsIDE Then Debugger.Break()
    End Try
  End Sub


  <DebuggerStepThrough>
  Private Sub lnkViewSettings_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkViewSettings.LinkClicked
    Try
      Common.goLog.StartProc($"frmOptions.lnkViewSettings_LinkClicked({Registry.ConfigFile}")
      ' OpenWithProgram opens the file with its associated program.
      Utility.OpenWithProgram(Registry.ConfigFile)
      Common.goLog.StopProc()
    Catch ex As Exception
      Common.goLog.StopProc("", ex)
      If Common.gbIsIDE Then Debugger.Break()
    End Try
  End Sub

  <DebuggerStepThrough>
  Private Sub lnkViewLog_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkViewLog.LinkClicked
    Try
      Common.goLog.StartProc("frmOptions.lnkViewLog_LinkClicked(" & Common.goLog.LogUNC & ")")
      ' A missing log file is turned into an exception, so the catch records it through StopProc
      ' rather than the click doing nothing.
      If File.Exists(Common.goLog.LogUNC) Then
        Utility.OpenWithProgram(Common.goLog.LogUNC)
      Else
        Throw New Exception("Could not open log: " & Common.goLog.LogUNC)
      End If
      Common.goLog.StopProc()
    Catch ex As Exception
      Common.goLog.StopProc("", ex)
      If Common.gbIsIDE Then Debugger.Break()
    End Try
  End Sub

  <DebuggerStepThrough>
  Private Sub lnkAbout_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAbout.LinkClicked
    Try
      Common.goLog.StartProc("frmOptions.lnkAbout_LinkClicked()")
      ' Using disposes the About dialog once its modal ShowDialog returns. The details passed in
      ' come from the assembly info, the running executable's icon, the current Windows account
      ' name and the runtime version.
      Using oAbout As New frmAbout(New frmAbout.Application With {
                .Icon = Icon.ExtractAssociatedIcon(Application.ExecutablePath),
                .Name = My.Application.Info.AssemblyName,
                .Description = My.Application.Info.Description,
                .Version = Common.goOptions.Version,
                .Copyright = My.Application.Info.Copyright,
                .User = WindowsIdentity.GetCurrent.Name,
                .License = Assembly.GetExecutingAssembly.GetType.GUID.ToString,
                .DotNETVersion = Environment.Version.ToString,
                .Assemblies = My.Application.Info.LoadedAssemblies
                })
        oAbout.ShowDialog()
      End Using

      Common.goLog.StopProc()
    Catch ex As Exception
      Common.goLog.StopProc("", ex)
      If Common.gbIsIDE Then Debugger.Break()
    End Try
  End Sub

  <DebuggerStepThrough>
  Private Sub lnkBackupSettings_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkBackupSettings.LinkClicked
    Try
      Common.goLog.StartProc("frmOptions.lnkBackupSettings_LinkClicked()")

      ' The save dialog starts in the application path and suggests a name built from the config
      ' file name, the version and ".backup". For example, a config file named "X" at version
      ' "1.2" suggests "X.1.2.backup".
      Dim sFileName As String = New Utility().SelectFileDialog("BackupSettingsMRU", "Options", "All Files|*.*", Common.goOptions.AppPath, Registry.ConfigFileName & "." & Common.goOptions.Version & ".backup", False)
      If sFileName.Length > 0 Then
        ' WriteAllText creates or overwrites the chosen file with the XML text from
        ' Registry.ToXMLString; an empty dialog result writes nothing.
        File.WriteAllText(sFileName, Registry.ToXMLString)
      End If

      Common.goLog.StopProc()
    Catch ex As Exception
      Common.goLog.StopProc("", ex)
      If Common.gbIsIDE Then Debugger.Break()
    End Try
  End Sub

End Class
