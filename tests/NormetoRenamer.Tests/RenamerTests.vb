Imports System.Reflection
Imports Normeto
Imports Normeto.Renamer

' Settings and forms are shared state: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class RenamerTests
	Shared Sub New()
		' The settings file gets a new GUID in its name on each run, so what these tests save
		' never lands in a file an earlier run wrote.
		Registry.ConfigFile = goOptions.AppPath & $"renamer-{Guid.NewGuid()}.settings"
	End Sub

	' The folder's name holds a period, so a file with none (README) shows the extension is read from the file's name.
	Private ReadOnly psDir As String = Path.Combine(Path.GetTempPath(), $"renamer.{Guid.NewGuid()}") & Path.DirectorySeparatorChar

	' Makes the named empty files in a new folder and returns their full paths.
	Private Function MakeFiles(ParamArray saNames() As String) As String()
		Directory.CreateDirectory(psDir)
		For Each sName As String In saNames
			File.WriteAllText(psDir & sName, "")
		Next
		' The paths come back in the order the names were given.
		Return saNames.Select(Function(s) psDir & s).ToArray()
	End Function

	' The form's private controls and handlers, as its own events reach them.
	Private Shared Function Member(Of T)(oForm As Form, sName As String) As T
		' Reads a non-public instance property, which is how a form exposes its private controls
		' here (txtPaths, txtStripList, txtNotepad); a wrong name makes GetProperty return
		' Nothing, and the call throws.
		Return CType(oForm.GetType().GetProperty(sName, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(oForm), T)
	End Function

	Private Shared Sub Click(oForm As Form, sHandler As String)
		' The form is passed as the sender, with empty event args, as a button click would pass
		' them.
		oForm.GetType().GetMethod(sHandler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oForm, {oForm, EventArgs.Empty})
	End Sub

	<Fact>
	Public Sub AddFiles_AppliesRulesInOrder_KeepsBoxesAligned_SkipsRepeats()
		' The blank entry between two real ones must remove nothing from any name.
		goOptions.StripList = New List(Of String) From {"GROUP", "", "720p"}
		goOptions.ExcludedExtensions = New List(Of String) From {"txt"}
		' Only three rows are expected: notes.txt, whose extension is excluded, and README, which
		' has no extension, add none, and "Old Movie (1950).avi" already fits and maps to itself.
		Dim saFiles() As String = MakeFiles("The.Movie.Name.1973.GROUP.mp4", "another.film.2001.720p.mkv", "Old Movie (1950).avi", "notes.txt", "README")
		Dim oExpected As New Dictionary(Of String, String) From {
			{"The.Movie.Name.1973.GROUP.mp4", "The Movie Name (1973).mp4"},
			{"another.film.2001.720p.mkv", "Another Film (2001).mkv"},
			{"Old Movie (1950).avi", "Old Movie (1950).avi"}}
		Using frm As New frmMain()
			frm.AddFiles(saFiles)
			' Adding the same files again must still leave three rows, not six.
			frm.AddFiles(saFiles)
			Dim saPaths() As String = Member(Of TextBox)(frm, "txtPaths").Lines
			Assert.Equal(3, frm.txtOriginal.Lines.Length)
			Assert.Equal(3, frm.txtNew.Lines.Length)
			For i As Integer = 0 To 2
				' Each txtPaths line holds only the folder, on the same row as its name in
				' txtOriginal and txtNew.
				Assert.Equal(psDir, saPaths(i))
				' The expected new name is looked up by the original name, so the check holds in
				' any row order.
				Assert.Equal(oExpected(frm.txtOriginal.Lines(i)), frm.txtNew.Lines(i))
			Next
		End Using
	End Sub

	<Fact>
	Public Sub AddFiles_OneFile_BoxesStayInLineWithoutAnError()
		Using frm As New frmMain()
			' The form is shown first, so the text boxes are live windows when their scroll
			' positions are synced and read.
			frm.Show()
			frm.AddFiles(MakeFiles("the.quick.fox.2001.avi"))
			' With a single line there is nothing to scroll; the sync must not throw, and
			' txtOriginal stays on its first line.
			frm.txtNew.SyncBuddy()
			Assert.Equal(0, Normeto.Controls.SyncTextBox.FirstVisibleLine(frm.txtOriginal))
		End Using
	End Sub

	<Fact>
	Public Sub Convert_RenamesOnDisk_AndCopiesNewNamesToOriginal()
		' With an empty strip list only the dotted-name rule applies: "a.film.1999.mkv" becomes "A
		' Film (1999).mkv".
		goOptions.StripList = New List(Of String)
		Using frm As New frmMain()
			frm.AddFiles(MakeFiles("a.film.1999.mkv", "b.film.2003.avi"))
			Click(frm, "cmdConvert_Click")
			Assert.True(File.Exists(psDir & "A Film (1999).mkv"))
			Assert.True(File.Exists(psDir & "B Film (2003).avi"))
			Assert.False(File.Exists(psDir & "a.film.1999.mkv"))
			' After the rename, the new names become the originals, matching what is now on disk.
			Assert.Equal(frm.txtNew.Lines, frm.txtOriginal.Lines)
		End Using
	End Sub

	<Fact>
	Public Sub StripListEditor_ReordersLongerFirst_AndSaves()
		Using frm As New frmStripList()
			' Longest first gives GROUP (5 characters), 720p (4), then 72 (2), so 720p is tried
			' before its own prefix.
			Member(Of TextBox)(frm, "txtStripList").Text = "GROUP" & Environment.NewLine & "72" & Environment.NewLine & "720p"
			Click(frm, "cmdReorder_Click")
			Click(frm, "cmdSave_Click")
			' Save writes into goOptions.StripList, the list that frmMain reads.
			Assert.Equal({"GROUP", "720p", "72"}, goOptions.StripList.ToArray())
		End Using
	End Sub

	<Fact>
	Public Sub AddToStripList_RemovesSelectionFromEveryName()
		goOptions.StripList = New List(Of String)
		Using frm As New frmMain()
			frm.txtNew.Text = "Movie GROUP.mp4" & Environment.NewLine & "Film GROUP.mkv"
			' Characters 6 to 10 of "Movie GROUP.mp4" are "GROUP".
			frm.txtNew.Select(6, 5)
			Click(frm, "cmdAddToStripList_Click")
			' The selection is removed from every line, along with the space before it.
			Assert.Equal({"Movie.mp4", "Film.mkv"}, frm.txtNew.Lines)
			Assert.Equal({"GROUP"}, goOptions.StripList.ToArray())
		End Using
	End Sub

	<Fact>
	Public Sub Editor_IsStartedWithTheNewNames()
		' A stand-in editor with a run bit: it copies the list file it is given.
		Dim sCopy As String = psDir & "list.copy"
		Directory.CreateDirectory(psDir)
		' A shell script saved under a .exe name; $1 is the list file it is handed.
		File.WriteAllText(psDir & "editor.exe", $"#!/bin/sh{vbLf}cp ""$1"" ""{sCopy}""{vbLf}")
		' Waiting for chmod to finish means the script can run before frmMain starts it.
		Process.Start("chmod", $"+x ""{psDir}editor.exe""").WaitForExit()
		goOptions.StripList = New List(Of String)
		goOptions.NotePad = True
		' %1 marks where the list file's path goes in the command.
		goOptions.NotepadCmd = psDir & "editor.exe %1"
		Try
			Using frm As New frmMain()
				frm.AddFiles(MakeFiles("x.2010.mkv"))
				Assert.Equal("X (2010).mkv", File.ReadAllText(sCopy))
			End Using
		Finally
			' The reset sits in Finally, so a failed assert does not leave the editor on for later
			' tests that share goOptions.
			goOptions.NotePad = False
		End Try
	End Sub

	<Fact>
	Public Sub Options_ValidatesEditorCommand_AndSavesWhatMainReads()
		Directory.CreateDirectory(psDir)
		Using frm As New frmOptions()
			frm.Show()
			frm.chkNotepad.Checked = True
			Dim txtNotepad As TextBox = Member(Of TextBox)(frm, "txtNotepad")
			' A quoted path to a file that does not exist, which both ValidateUI and Save must
			' refuse.
			txtNotepad.Text = $"""{psDir}missing.exe"" %1"
			Assert.False(frm.ValidateUI())
			Assert.False(frm.Save())
			File.WriteAllText(psDir & "ed.exe", "")
			' The file now exists, and the arguments after the quoted path must be saved as typed.
			txtNotepad.Text = $"""{psDir}ed.exe"" -n"
			frm.lvExcluded.Items.Add("nfo")
			Assert.True(frm.Save())
			frm.Close()
		End Using
		Assert.True(goOptions.NotePad)
		Assert.Equal($"""{psDir}ed.exe"" -n", goOptions.NotepadCmd)
		' Cleared in memory, so the Load below has to read the values back from the settings file.
		goOptions.NotePad = False
		goOptions.NotepadCmd = ""
		goOptions.Load()
		Assert.True(goOptions.NotePad)
		Assert.Contains("nfo", goOptions.ExcludedExtensions)
		goOptions.NotePad = False
	End Sub

	<Fact>
	Public Sub Options_ViewSettings_OpensTheFileWithXdgOpen()
		Directory.CreateDirectory(psDir)
		' A script named xdg-open that appends its first argument to open.log.
		File.WriteAllText(psDir & "xdg-open", $"#!/bin/sh{vbLf}echo ""$1"" >> '{psDir}open.log'{vbLf}")
		Process.Start("chmod", $"+x '{psDir}xdg-open'").WaitForExit()
		Dim sPath As String = Environment.GetEnvironmentVariable("PATH")
		' Put first on PATH, so this script is found before any other xdg-open.
		Environment.SetEnvironmentVariable("PATH", psDir & ":" & sPath)
		Try
			Using frm As New frmOptions()
				frm.GetType().GetMethod("lnkViewSettings_LinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {frm, Nothing})
			End Using
			' The opener can run after the handler returns, so the log is polled for up to ten
			' seconds.
			Dim dEnd As Date = Date.Now.AddSeconds(10)
			Do Until File.Exists(psDir & "open.log") OrElse Date.Now > dEnd
				Threading.Thread.Sleep(100)
			Loop
			' Backslashes in the settings path are compared as forward slashes.
			Assert.Equal(Registry.ConfigFile.Replace("\"c, "/"c), File.ReadAllText(psDir & "open.log").Trim())
		Finally
			' PATH is restored even on failure, since later tests run in the same process.
			Environment.SetEnvironmentVariable("PATH", sPath)
		End Try
	End Sub
End Class
