' Shows profiles as editable XML or JSON text, to export them to a file or import them from pasted
' or dropped text. In export mode Add fills the list and text, Form_Load and cmdSwitch rebuild the
' text from the list in the chosen format, and a save button writes it out. In import mode dropped
' files are appended to the text, and cmdImportSave picks the format from the first character,
' replaces the list with the parsed profiles and closes with OK for the caller to read Profiles.
' The format is kept in the registry between openings.
Imports System.IO

Imports Normeto.Controls
Imports Normeto.Debugging

Public Class frmProfilePort

  Private poProfiles As New List(Of Profile)
  Private peMode As ProfilePortMode = ProfilePortMode.Import
  Private peFormat As ProfilePortFormat = ProfilePortFormat.XML

  ''' <summary>
  ''' Hands out the live list, not a copy; read it after the dialog closes with OK, because
  ''' cmdImportSave swaps in a new list instance.
  ''' </summary>
  Public ReadOnly Property Profiles As List(Of Profile)
    Get
      Return poProfiles
    End Get
  End Property


  Public Sub New()
    Me.New(ProfilePortMode.Import)
  End Sub

  Public Sub New(eMode As ProfilePortMode)
    Me.InitializeComponent()
    Me.peMode = eMode
  End Sub

  Private Sub Form_Load(ByVal sender As Object, e As EventArgs) Handles Me.Load
    ' The format saved when the form last closed overrides the XML default.
    peFormat = Registry.GetKeyI("PortFormat", peFormat, "ProfilePort", BaseKeys.CurrentUser)
    Me.SetFormTitle(peMode.ToString & " Profiles", False)

    Select Case peMode
      Case ProfilePortMode.Export
        Me.Icon = My.Resources.Export2
        Me.AllowDrop = False
        cmdImportSave.Visible = False
        lblDragDrop.Visible = False
        cmdExportSaveToDesktop.Visible = True
        cmdSwitch.Visible = True
        ' Profiles added before loading were written in the XML default; this rewrites them in the
        ' format just read from the registry.
        FormatProfiles()
      Case ProfilePortMode.Import
        Me.Icon = My.Resources.Import2
        Me.AllowDrop = True
        cmdImportSave.Visible = True
        lblDragDrop.Visible = True
        cmdExportSaveToDesktop.Visible = False
        cmdSwitch.Visible = False
    End Select

    Select Case peFormat
      ' The button shows the format it switches to, not the current one.
      Case ProfilePortFormat.XML
        Me.cmdSwitch.Text = "JSON"
      Case ProfilePortFormat.JSON
        Me.cmdSwitch.Text = "XML"
    End Select

  End Sub

  ''' <summary>
  ''' Appends to the list and the text without clearing either. XML entries are terse documents, one
  ''' per line; JSON entries are joined by a comma and line break with no enclosing brackets, so two
  ''' profiles give {…}, then {…} on the next line.
  ''' </summary>
  Public Sub Add(oProfile As Profile)

    Me.poProfiles.Add(oProfile)

    Select Case peFormat
      Case ProfilePortFormat.XML
        Me.txtData.Text &= oProfile.ToXML(True) & Environment.NewLine
      Case ProfilePortFormat.JSON
        If Me.txtData.Text.Length = 0 Then
          Me.txtData.Text = oProfile.ToJSON
        Else
          Me.txtData.Text &= "," & Environment.NewLine & oProfile.ToJSON
        End If
    End Select

  End Sub

  Private Sub Form_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter
    ' Only file drops, and only in import mode, are accepted, so a drop never changes export text.
    If e.Data.GetDataPresent(DataFormats.FileDrop) AndAlso (peMode = ProfilePortMode.Import) Then
      e.Effect = DragDropEffects.Copy
    Else
      e.Effect = DragDropEffects.None
    End If
  End Sub

  Private Sub Form_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
    If peMode = ProfilePortMode.Import Then
      Try
        goLog.StartProc("frmProfilePort.Form_DragDrop()")

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
          Dim asFiles() As String = e.Data.GetData(DataFormats.FileDrop)
          ' Each file's content is appended with no separator after whatever the box already
          ' holds.
          For Each sFile In asFiles
            Me.txtData.Text &= File.ReadAllText(sFile)
          Next
          Me.txtData.Select(0, 0)
          ' The very first character decides, with no trimming: {, [ or a comma means JSON,
          ' anything else XML. Empty text makes Substring throw, which the catch logs, leaving the
          ' format unchanged.
          If "{,[".Contains(Me.txtData.Text.Substring(0, 1)) Then
            peFormat = ProfilePortFormat.JSON
          Else
            peFormat = ProfilePortFormat.XML
          End If
        End If

        goLog.StopProc("", Nothing, ErrorState.None, True)
      Catch ex As Exception
        goLog.StopProc("", ex, ErrorState.None, True)
        If gbIsIDE Then
          Stop
        End If
      End Try
    End If
  End Sub

  Private Sub cmdExportSaveToDesktop_ButtonClick(sender As Object, e As EventArgs) Handles cmdExportSaveToDesktop.ButtonClick
    Select Case peFormat
      Case ProfilePortFormat.XML
        ' DesktopPath is joined to the name by plain concatenation, so it must end with a
        ' separator; an existing file of that name is overwritten.
        File.WriteAllText(goOptions.DesktopPath & "Profiles.xml", Me.txtData.Text)
      Case ProfilePortFormat.JSON
        File.WriteAllText(goOptions.DesktopPath & "Profiles.json", Me.txtData.Text)
    End Select
    Dim oNotice As New Normeto.Controls.NotificationManager
    oNotice.Show(Me, "Profile Export saved", 2, 0)

  End Sub

  Private Sub cmdExportSaveTo_Click(sender As Object, e As EventArgs) Handles cmdExportSaveTo.Click
    Dim oUtil As New Utility
    Dim sPath As String
    sPath = oUtil.SelectFolderDialog("Export", "ProfilePort", "")
    ' An empty path means no folder was chosen, so nothing is written.
    If sPath.Length > 0 Then
      Select Case peFormat
        Case ProfilePortFormat.XML
          File.WriteAllText(sPath & "Profiles.xml", Me.txtData.Text)
        Case ProfilePortFormat.JSON
          File.WriteAllText(sPath & "Profiles.json", Me.txtData.Text)
      End Select
      Dim oNotice As New Normeto.Controls.NotificationManager
      oNotice.Show(Me, "Profile Export saved", 2, 0)
    End If
  End Sub

  Private Sub cmdImportSave_Click(sender As Object, e As EventArgs) Handles cmdImportSave.Click
    ' Here leading whitespace is trimmed, but only detection uses the trimmed copy; for empty text
    ' the previous format is kept.
    Dim sText As String = Me.txtData.Text.TrimStart
    If sText.Length > 0 Then
      If "{,[".Contains(sText.Substring(0, 1)) Then
        peFormat = ProfilePortFormat.JSON
      Else
        peFormat = ProfilePortFormat.XML
      End If
    End If
    Select Case peFormat
      Case ProfilePortFormat.XML
        ' The parsed list replaces poProfiles, so profiles added earlier with Add are dropped.
        poProfiles = New Normeto.Core.Serializer.Serializer(Nothing).FromXMLList(Of Profile)(Me.txtData.Text)
      Case ProfilePortFormat.JSON
        poProfiles = New Normeto.Core.Serializer.Serializer(Nothing).FromJSONList(Of Profile)(Me.txtData.Text)
    End Select
    Me.DialogResult = DialogResult.OK
    Me.Close()
  End Sub

  Private Sub cmdSwitch_Click(sender As Object, e As EventArgs) Handles cmdSwitch.Click
    Select Case peFormat
      Case ProfilePortFormat.XML
        peFormat = ProfilePortFormat.JSON
        Me.cmdSwitch.Text = "XML"
      Case ProfilePortFormat.JSON
        peFormat = ProfilePortFormat.XML
        Me.cmdSwitch.Text = "JSON"
    End Select

    ' Rebuilding from poProfiles discards any edits typed into the text box.
    FormatProfiles()
  End Sub
  ''' <summary>
  ''' Same layout as Add, but built from an emptied box; the length test puts a comma before every
  ''' JSON object except the first.
  ''' </summary>
  Private Sub FormatProfiles()
    Me.txtData.Text = ""
    For Each oProfile In poProfiles
      Select Case peFormat
        Case ProfilePortFormat.XML
          Me.txtData.Text &= oProfile.ToXML(True) & Environment.NewLine
        Case ProfilePortFormat.JSON
          If Me.txtData.Text.Length = 0 Then
            Me.txtData.Text = oProfile.ToJSON
          Else
            Me.txtData.Text &= "," & Environment.NewLine & oProfile.ToJSON
          End If
      End Select
    Next
  End Sub

  Private Sub frmProfilePort_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    ' Saves the format in use, including one detected on import, so the next opening starts with
    ' it.
    Registry.SetKeyI("PortFormat", peFormat, "ProfilePort", BaseKeys.CurrentUser)
  End Sub

End Class
