' Collects files, lists each one's folder, current name and proposed new name in three parallel
' text boxes, and renames the files whose proposed name differs. Files arrive by drag and drop, a
' file picker or a folder picker, and every route ends in AddFiles, which sorts, filters and
' splits each path and then cleans the name. Line i of txtPaths, txtOriginal and txtNew describe
' the same file, so cmdConvert_Click depends on the three boxes staying aligned. A timer closes
' the form after a set idle period, but only while no other form is open.
Imports System.ComponentModel
Imports System.IO
Imports System.Math
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports Normeto.Controls
Imports Normeto.Debugging
Imports Normeto.Graphics

Partial Public Class frmMain

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#Region "Idle shutdown"

    ''' <summary>
    ''' Counts down the idle period. Its Tick closes the form, and each IdleShutdownPing restarts
    ''' it.
    ''' </summary>
    Private WithEvents poIdleShutdownTimer As New System.Windows.Forms.Timer
    Private pbIdleShutdown As Boolean = False
    Private piIdleShutdownTime As Integer = 10

    <DebuggerStepThrough()>
    Private Sub InitializeIdleShutdown()

        ' This form has idle shutdown capability.

        goOptions.HasIdleShutdown = True

        pbIdleShutdown = Registry.GetKeyB("IdleShutdown", False, "", BaseKeys.CurrentUser)
        piIdleShutdownTime = Registry.GetKeyI("IdleTime", piIdleShutdownTime, "", BaseKeys.CurrentUser) ' 10 minutes

        ' IdleTime is held in minutes and turned into milliseconds here, so the default of 10
        ' gives 600000.
        poIdleShutdownTimer.Interval = piIdleShutdownTime * 60 * 1000

        ' The timer runs only when idle shutdown is turned on. Calling this again, as
        ' cmdOptions_Click does, applies a changed setting.
        If (pbIdleShutdown) Then

            poIdleShutdownTimer.Start()

        Else

            poIdleShutdownTimer.Stop()

        End If

    End Sub

    <DebuggerStepThrough()>
    Private Sub IdleShutdownTimer_Ping(sender As Object, e As EventArgs) Handles Me.IdleShutdownPing

        ' Any control on this form calls our IdleShutdownPing code, which reset
        ' our time-out timer.

        If (pbIdleShutdown) Then

            ' Stopping and then starting a Windows Forms timer starts the full interval again, so
            ' the form closes only after a whole idle period with no pings.
            poIdleShutdownTimer.Stop()
            poIdleShutdownTimer.Start()

        End If

    End Sub

    ''' <summary>
    ''' A count of one means this form is the only one open.
    ''' </summary>
    <DebuggerStepThrough()>
    Private Sub IdleShutdownTimer_Tick(o As Object, e As EventArgs) Handles poIdleShutdownTimer.Tick

        ' Application has idled long enough.

        If (Application.OpenForms.Count = 1) Then

            ' There are no child forms / dialogs open, so close down.

            Try

                goLog.StartProc("frmMain.IdleShutdownTimer_Tick()")

                poIdleShutdownTimer.Stop()
                ' Disposing the timer keeps it from ticking again while the form closes.
                poIdleShutdownTimer.Dispose()

                goLog.StopProc("", Nothing, ErrorState.None, True)

                Exit Try

            Catch ex As Exception

                goLog.StopProc("", ex, ErrorState.None, True)

                If (gbIsIDE) Then

                    Stop

                End If

            Finally

                ' The form closes in Finally, so a failure in the logging calls does not keep it
                ' open.
                Me.Close()

            End Try

        Else

            ' One or more child windows or dialogs are open, so don't attempt to close.

        End If

    End Sub

#End Region

    <DebuggerStepThrough()>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try

            goLog.StartProc("frmMain.Form_Load()")

            ' The custom renderer draws the toolstrip.
            Me.tsToolstrip.Renderer = New Normeto.Graphics.ToolStripDropDownRenderer()

            ' Reads the idle settings before the form is used, so the countdown starts when the
            ' form loads.
            Me.InitializeIdleShutdown()

            ' All delays are in milliseconds: the tip appears after 1 second and stays for 5.
            Dim oToolTip As New ToolTip
            With oToolTip
                .AutoPopDelay = 5000
                .InitialDelay = 1000
                .ReshowDelay = 500
                .ShowAlways = False
            End With

            ' Set up the ToolTip text for the Object.
            oToolTip.SetToolTip(Me.chkStripPeriods, "The.Movie.Name.1973.mp4 = The Movie Name 1973.mp4")
            oToolTip.SetToolTip(Me.chkFixYear, "The Movie Name 1973.mp4 = The Movie Name (1973).mp4")

            goLog.StopProc("", Nothing, ErrorState.None, True)

            Exit Try

        Catch ex As Exception

            goLog.StopProc("", ex, ErrorState.None, True)

            If (gbIsIDE) Then

                Stop

            End If

        End Try

    End Sub

    ''' <summary>
    ''' Appends each usable file as one new line in all three boxes. The proposed name is cleaned in
    ''' a fixed order: strip list, then periods, then years, then title case. The order matters
    ''' because brackets added for a year survive the later title-casing.
    ''' </summary>
    Public Sub AddFiles(ByVal saFiles() As String)

        Try

            goLog.StartProc(String.Format("frmMain.AddFiles({0})", saFiles.Length))

            ' Sorting the full paths lists files alphabetically by folder and then by name,
            ' whatever order the caller passed them in.
            Dim alFiles As New List(Of String)
            alFiles.AddRange(saFiles)
            alFiles.Sort()
            saFiles = alFiles.ToArray

            Dim i As Integer
            Dim sLine As String
            Dim iIndexOfSlash As Integer
            Dim iIndexOfPeriod As Integer
            Dim sPath, sFilename, sExtension As String

            For Each sLine In saFiles

                ' The extension is compared without its period. For a name with no period it is
                ' empty, and the check below skips that file anyway.
                If goOptions.ExcludedExtensions.Contains(Path.GetExtension(sLine).TrimStart("."c)) Then
                    Continue For
                End If

                ' A file already listed is skipped: line j of txtPaths and txtOriginal together make
                ' its full path.
                Dim saPaths() As String = Me.txtPaths.Lines
                If Me.txtOriginal.Lines.Where(Function(sName, j) j < saPaths.Length AndAlso saPaths(j) & sName = sLine).Any() Then
                    Continue For
                End If

                ' For "C:\Films\The.Movie.1973.mp4" the last slash is at 8, so sPath is
                ' "C:\Films\", sFilename is "The.Movie.1973" and sExtension is ".mp4".
                iIndexOfSlash = sLine.LastIndexOf(Path.DirectorySeparatorChar)
                iIndexOfPeriod = sLine.LastIndexOf("."c)

                ' A file whose name has no period (one only in its folders, or none) is skipped.
                If (iIndexOfPeriod <= iIndexOfSlash) Then
                    Continue For
                End If

                sPath = sLine.Substring(0, iIndexOfSlash + 1)
                sFilename = sLine.Substring(iIndexOfSlash + 1, iIndexOfPeriod - iIndexOfSlash - 1)
                sExtension = sLine.Substring(iIndexOfPeriod)

                ' A newline is added only after existing text. This leaves no blank first line and
                ' keeps the line counts of the three boxes equal.
                Me.txtPaths.Text &= If(Me.txtPaths.Text.Length > 0, Environment.NewLine, "") & sPath
                ' The original name keeps its extension because cmdConvert_Click joins it straight
                ' onto the folder.
                Me.txtOriginal.Text &= If(Me.txtOriginal.Text.Length > 0, Environment.NewLine, "") & sFilename & sExtension

                ' Every occurrence of each entry is removed, in list order. Empty entries are
                ' skipped because String.Replace throws when the value to replace is empty.
                If goOptions.StripList.Count > 0 Then

                    For Each sString As String In goOptions.StripList

                        If (sString.Length > 0 AndAlso sFilename.Contains(sString)) Then

                            sFilename = sFilename.Replace(sString, "")

                        End If

                    Next

                End If

                If (Me.chkStripPeriods.Checked) Then

                    ' For example, "The.Movie.Name.1973" becomes "The Movie Name 1973". A single
                    ' pass turns each double space into one, and trailing spaces are trimmed.
                    sFilename = sFilename.Replace(".", " ").Replace("  ", " ").TrimEnd

                End If

                If (Me.chkFixYear.Checked) Then

                    ' Every number from 1900 to 2100 found in the name is bracketed, so "The Movie
                    ' Name 1973" becomes "The Movie Name (1973)"; a year already in brackets stays.
                    For i = 2100 To 1900 Step -1

                        If (sFilename.Contains(i.ToString)) Then

                            ' The second Replace undoes the doubling when the year was already in
                            ' brackets: "(1973)" becomes "((1973))" and then "(1973)" again.
                            sFilename = sFilename.Replace(i.ToString, "(" & i.ToString & ")").Replace("((" & i.ToString & "))", "(" & i.ToString & ")")

                        End If

                    Next

                End If

                If (Me.chkTitleCase.Checked) Then

                    ' "the movie name (1973)" becomes "The Movie Name (1973)".
                    sFilename = Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(sFilename)

                End If

                ' Spaces left at either end by stripping are trimmed. The extension is added back
                ' unchanged.
                Me.txtNew.Text &= If(Me.txtNew.Text.Length > 0, Environment.NewLine, "") & sFilename.Trim(" "c) & sExtension

            Next

            Me.txtNew.Focus()

            ' When the NotePad option is on, the proposed names are also opened in an external
            ' editor.
            If goOptions.NotePad AndAlso Me.txtNew.Text.Length > 0 Then


                Dim sFile As String = ""
                Dim sCommand As String = ""

                If goOptions.NotepadCmd.Length > 0 Then

                    ' For a quoted command such as "C:\Ed\ed.exe" -n, the program path is taken
                    ' from between the quotes and the arguments start after the closing quote.
                    ' Unquoted, the path ends right after ".exe". If ".exe" is not found after the
                    ' start, sFile stays empty.
                    Dim iExeIndex As Integer = goOptions.NotepadCmd.IndexOf(".exe")

                    ' get the filename
                    If iExeIndex > 0 Then

                        If goOptions.NotepadCmd.StartsWith("""") Then
                            sFile = goOptions.NotepadCmd.Substring(1, iExeIndex + 3)
                            sCommand = goOptions.NotepadCmd.Substring(iExeIndex + 5)
                        Else
                            sFile = goOptions.NotepadCmd.Substring(0, iExeIndex + 4)
                            sCommand = goOptions.NotepadCmd.Substring(iExeIndex + 4)
                        End If

                    End If

                    Dim sTempFile As String = Path.GetTempFileName
                    File.WriteAllText(sTempFile, Me.txtNew.Text)

                    ' %1 marks where the temporary file goes. If it is missing, it is added quoted
                    ' at the end.
                    If (Not sCommand.Contains("%1")) Then
                        sCommand = sCommand & " ""%1"""
                    End If


                    sCommand = sCommand.Replace("%1", sTempFile)

                    Dim oProcess As New Process

                    With oProcess
                        .StartInfo.Arguments = sCommand
                        .StartInfo.FileName = sFile
                        .Start()
                    End With

                    ' The editor gets one second to open the temporary file before it is deleted.
                    Thread.Sleep(1000)

                    File.Delete(sTempFile)

                End If

            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)


        Catch ex As Exception

            goLog.StopProc("", ex, ErrorState.None, True)

            If (gbIsIDE) Then

                Stop

            End If

        End Try

    End Sub

    ''' <summary>
    ''' Renames each file whose original and new names differ and are both non-empty. The folder
    ''' comes from the same line of txtPaths.
    ''' </summary>
    Private Sub cmdConvert_Click(sender As Object, e As EventArgs) Handles cmdConvert.Click

        Dim i As Integer = 0

        Try

            For i = 0 To Me.txtOriginal.Lines.Count - 1

                If Me.txtOriginal.Lines(i) <> Me.txtNew.Lines(i) AndAlso
                     Me.txtOriginal.Lines(i).Length > 0 AndAlso
                     Me.txtNew.Lines(i).Length > 0 Then

                    File.Move(Me.txtPaths.Lines(i) & Me.txtOriginal.Lines(i), Me.txtPaths.Lines(i) & Me.txtNew.Lines(i))

                End If

            Next

            ' After the renames, the original names match the new ones, so clicking again renames
            ' nothing.
            Me.txtOriginal.Lines = Me.txtNew.Lines

        Catch ex As Exception

            ' i still holds the line that failed. Renames on earlier lines have already happened,
            ' and later lines are not attempted.
            MessageBox.Show("Error updating: " & Me.txtOriginal.Lines(i) & Environment.NewLine & Environment.NewLine & ex.ToString,
                            "",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub txtItems_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNew.KeyUp

        ' Ctrl+A selects all the new names.
        If e.Control AndAlso e.KeyCode = Keys.A Then

            Me.txtNew.SelectAll()
            e.Handled = True

        End If

    End Sub

    Private Sub Form_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Only file drops show the copy cursor. Anything else is refused.
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub Form_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            ' Assign files from from drag operation

            Dim saFiles() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
            Dim sa2Files() As String
            Dim alFiles As New List(Of String)

            For Each sFile As String In saFiles

                ' A dropped folder adds every file in it and in all its subfolders.
                If (File.GetAttributes(sFile) And FileAttributes.Directory) = FileAttributes.Directory Then

                    ' This is a folder

                    sa2Files = Directory.GetFiles(sFile, "*.*", SearchOption.AllDirectories)
                    alFiles.AddRange(sa2Files)

                Else

                    ' This is a single file.

                    alFiles.Add(sFile)

                End If

            Next

            If alFiles.Count > 0 Then

                AddFiles(alFiles.ToArray)

            End If

        End If

    End Sub

    Private Sub chkTitleCase_CheckedChanged(sender As Object, e As EventArgs) Handles chkTitleCase.CheckedChanged

    End Sub

    Private Sub Form_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        If Me.WindowState = FormWindowState.Normal Then

            ' In a normal window the two panes stay equal in width after each resize.
            Me.pnlSplitter.SplitterDistance = Me.pnlSplitter.ClientSize.Width \ 2
        End If

    End Sub

    Private Sub cmdAddFiles_Click(sender As Object, e As EventArgs) Handles cmdAddFiles.Click

        Try

            goLog.StartProc("frmMain.cmdAddFiles_Click()")

            Dim oUti As New Utility
            Dim sFiles As String = oUti.SelectFileDialog("AddFilesMRU", "Main", "All Files|*.*", "", "", True)
            ' An empty selection reaches AddFiles as one empty name. That name has no period, so
            ' AddFiles skips it.
            Dim saFiles() As String = sFiles.Split(";")

            If saFiles.Length > 0 Then

                Me.AddFiles(saFiles)

            End If

            goLog.StopProc()

        Catch ex As Exception

            goLog.StopProc(, ex)

            If (gbIsIDE) Then

                Stop

            End If

        End Try

    End Sub

    Private Sub cmdAddFolder_Click(sender As Object, e As EventArgs) Handles cmdAddFolder.Click

        Try

            goLog.StartProc("frmMain.cmdAddFolder_Click()")

            Dim oUti As New Utility
            Dim sFolder As String = oUti.SelectFolderDialog("AddFolderMRU", "Main")

            If sFolder.Length > 0 Then

                ' Files in all subfolders are included, as with a dropped folder.
                Dim saFiles() As String = IO.Directory.GetFiles(sFolder, "*.*", SearchOption.AllDirectories)

                AddFiles(saFiles)

            End If

            goLog.StopProc()

        Catch ex As Exception

            goLog.StopProc(, ex)

            If (gbIsIDE) Then

                Stop

            End If

        End Try

    End Sub

    ''' <summary>
    ''' All three boxes are cleared together so their lines stay aligned.
    ''' </summary>
    Private Sub cmdClearAll_Click(sender As Object, e As EventArgs) Handles cmdClearAll.Click

        Me.txtPaths.Text = ""
        Me.txtOriginal.Text = ""
        Me.txtNew.Text = ""

    End Sub

    Private Sub cmdAddToStripList_Click(sender As Object, e As EventArgs) Handles cmdAddToStripList.Click

        ' Find selected word in the NEW textbox
        Dim sWord As String = Me.txtNew.SelectedText.Trim

        ' The selected text is added to the strip list only once. It then applies to files added
        ' later and is removed at once from the names already shown.
        If sWord.Length > 0 AndAlso Not goOptions.StripList.Contains(sWord) Then

            goOptions.StripList.Add(sWord)

            Me.txtNew.SelectionStart = 0
            ' For example, stripping "XviD" from "The Movie XviD.mp4" leaves "The Movie .mp4", and
            ' removing the space before the period gives "The Movie.mp4".
            Me.txtNew.Text = Me.txtNew.Text.Replace(sWord, "").Replace("  ", " ").Replace(" .", ".")

        End If

    End Sub

    Private Sub cmdEditStripList_Click(sender As Object, e As EventArgs) Handles cmdEditStripList.Click

        Using frm As New frmStripList

            frm.ShowDialog()

        End Using

    End Sub

    Private Sub cmdOptions_Click(sender As Object, e As EventArgs) Handles cmdOptions.Click

        Try

            goLog.StartProc("frmMain.cmdOptions_Click()")

            Using frm As New frmOptions

                ' Settings are reloaded only when the dialog closes with OK. The idle timer is set
                ' up again so that a new interval or on/off setting takes effect.
                If frm.ShowDialog(Me) = DialogResult.OK Then

                    LoadFormProperties()

                    Me.InitializeIdleShutdown()

                End If

            End Using

            goLog.StopProc("", Nothing, ErrorState.None, True)

            Exit Try

        Catch ex As Exception

            goLog.StopProc("", ex, ErrorState.None, True)

            If (gbIsIDE) Then

                Stop

            End If

        End Try

    End Sub

End Class
