Imports System.Reflection
Imports Normeto
Imports Normeto.Lameframe

' The program keeps its profiles and settings in shared globals: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Lameframe's jobs through its own windows and job runner, with the real encoders (lame and ffmpeg)
''' on WAV files the tests write.
''' </summary>
Public Class LameframeTests
	Implements IDisposable

	''' <summary>
	''' Each test instance gets its own temp folder, made in the constructor and deleted in Dispose;
	''' xUnit builds a new instance per test, so WAVs and encoder outputs never carry over from one
	''' test to the next.
	''' </summary>
	Private ReadOnly psDir As String = Path.Combine(Path.GetTempPath, $"lameframe-{Guid.NewGuid():N}")

	''' <summary>
	''' Runs once before the first instance, so every test in the class writes to the same fresh
	''' settings file named with a new GUID under goOptions.AppPath; profiles seeded or saved by one
	''' test are still there for later ones, which is why tests reuse keys like FFMpegFlac only with
	''' identical values.
	''' </summary>
	Shared Sub New()
		Registry.ConfigFile = goOptions.AppPath & $"lameframe-{Guid.NewGuid()}.settings"
	End Sub

	Public Sub New()
		Directory.CreateDirectory(psDir)
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		' The delete is recursive, so it also removes the "out" subfolder and any mp3 or flac
		' files the encoders wrote.
		Directory.Delete(psDir, True)
	End Sub

#Region "Helpers"
	''' <summary>Writes half a second of silence as a 16-bit mono WAV file.</summary>
	Private Function Wav(sName As String) As String
		Dim sFile As String = Path.Combine(psDir, sName)
		' 22050 data bytes at 44100 bytes per second (22050 samples of 2 bytes, one channel) give
		' the half second.
		Dim iData As Integer = 22050
		Using oWriter As New BinaryWriter(File.Create(sFile))
			' The RIFF size counts everything after its own 8-byte header: 4 for "WAVE", 8 + 16
			' for the fmt chunk, 8 for the data header, plus the data, hence 36 + iData. Each char
			' is ASCII, so each writes one byte.
			oWriter.Write("RIFF".ToCharArray) : oWriter.Write(36 + iData) : oWriter.Write("WAVEfmt ".ToCharArray)
			' The fmt chunk holds its size 16, format 1 (PCM), 1 channel, a 22050 Hz sample rate
			' and 44100 bytes per second.
			oWriter.Write(16) : oWriter.Write(CShort(1)) : oWriter.Write(CShort(1)) : oWriter.Write(22050) : oWriter.Write(44100)
			' Block align 2 is one 16-bit mono sample per frame, followed by the data chunk header
			' with its byte count.
			oWriter.Write(CShort(2)) : oWriter.Write(CShort(16)) : oWriter.Write("data".ToCharArray) : oWriter.Write(iData)
			' A new byte array is all zeros, which is silence in 16-bit PCM.
			oWriter.Write(New Byte(iData - 1) {})
		End Using
		Return sFile
	End Function

	''' <summary>Stores a profile where the options dialog saves it.</summary>
	Private Shared Sub SeedProfile(sKey As String, sEncoder As String, sCommandLine As String, sTargetExt As String, Optional sOutputPath As String = "")
		' The key names both the registry path and the profile.
		Dim sPath As String = "Profiles/" & sKey
		Registry.SetKey("Name", sKey, sPath, BaseKeys.CurrentUser)
		Registry.SetKey("EncoderPath", sEncoder, sPath, BaseKeys.CurrentUser)
		Registry.SetKey("CommandLine", sCommandLine, sPath, BaseKeys.CurrentUser)
		Registry.SetKey("SourceExt", "wav", sPath, BaseKeys.CurrentUser)
		Registry.SetKey("TargetExt", sTargetExt, sPath, BaseKeys.CurrentUser)
		Registry.SetKey("OutputPath", sOutputPath, sPath, BaseKeys.CurrentUser)
		' OutputToSourcePath is set exactly when no output path is given, so the ffmpeg tests find
		' a.flac beside a.wav in psDir.
		Registry.SetKeyB("OutputToSourcePath", sOutputPath.Length = 0, sPath, BaseKeys.CurrentUser)
	End Sub

	''' <summary>Opens the main window on the profile, adds the files and clicks Encode; waits for the run.</summary>
	Private Shared Function Encode(sKey As String, ParamArray aFiles() As String) As frmMain
		' This must be stored before frmMain is constructed, because the window is opened on it.
		Registry.SetKey("CurrentProfileKey", sKey, , BaseKeys.CurrentUser)
		Dim oMain As New frmMain
		oMain.Show()
		oMain.AddFiles(aFiles)
		' The handler is invoked directly with the button as sender, as a real click would do; the
		' encoding then runs while this method polls below.
		Run(oMain, "cmdEncode_Click", oMain.cmdEncode, EventArgs.Empty)
		' This polls for up to 60 seconds while frmMain's private pbEncoding is True. DoEvents
		' lets queued window messages run on this thread so the form can finish its jobs, and the
		' Sleep keeps the loop from spinning.
		Dim dtEnd As Date = Date.Now.AddSeconds(60)
		Do While Field(Of Boolean)(oMain, "pbEncoding") AndAlso Date.Now < dtEnd
			Application.DoEvents()
			Threading.Thread.Sleep(20)
		Loop
		' If the deadline passed with encoding still running, the test fails here instead of
		' reading half-finished item colors.
		Assert.False(Field(Of Boolean)(oMain, "pbEncoding"))
		Return oMain
	End Function

	''' <summary>
	''' Item colors are returned in list order; the tests read DarkGray as done, Yellow as skipped
	''' and IndianRed as failed.
	''' </summary>
	Private Shared Function Colors(oMain As frmMain) As Color()
		Return Enumerable.Range(0, oMain.lvItems.Items.Count).Select(Function(i) oMain.lvItems.Items(i).ForeColor).ToArray
	End Function

	''' <summary>Calls a handler of a window as its event would.</summary>
	Private Shared Sub Run(o As Object, sName As String, ParamArray aArgs() As Object)
		' The lookup is by name alone, so an overloaded handler would make GetMethod throw, and a
		' misspelled one makes Invoke fail on Nothing.
		o.GetType.GetMethod(sName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(o, aArgs)
	End Sub

	Private Shared Function Field(Of T)(o As Object, sName As String) As T
		' Only non-public instance fields are searched; a public field of that name is not found.
		Return CType(o.GetType.GetField(sName, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(o), T)
	End Function

	''' <summary>Acts on the next dialog of type T once it shows (modal dialogs block their opener).</summary>
	Private Shared Sub OnDialog(Of T As Form)(oAct As Action(Of T))
		' This is a Windows Forms timer, whose Tick runs on the UI thread. The modal loop of
		' ShowDialog keeps pumping messages, so the timer must be started before the call that
		' opens the dialog, and it still fires while that call blocks.
		Dim oTimer As New Timer With {.Interval = 50}
		AddHandler oTimer.Tick, Sub()
									Dim oForm As T = Application.OpenForms.OfType(Of T).FirstOrDefault
									' The form can be in OpenForms before it is shown, so the
									' action waits for it to become visible.
									If oForm Is Nothing OrElse Not oForm.Visible Then Return
									' The timer is stopped before acting so that message loops
									' nested inside oAct cannot deliver a second tick and act on
									' the same dialog twice.
									oTimer.Stop()
									Try
										oAct(oForm)
									Finally
										' Closing in Finally ends the modal loop even when an
										' assertion inside oAct throws, so the opener's call
										' returns instead of hanging.
										oForm.Close()
									End Try
								End Sub
		oTimer.Start()
	End Sub

	''' <summary>Opens the options on the Profiles panel, lets oAct work there, and saves.</summary>
	Private Shared Sub InOptions(oAct As Action(Of frmOptions))
		' The options form is shown modelessly so the test keeps control. If oAct opens frmProfile
		' modally, that dialog must already be armed with OnDialog.
		Using oOptions As New frmOptions With {.StartPanelIndex = 1}
			oOptions.Show()
			oAct(oOptions)
			Run(oOptions, "cmdSave_Click", oOptions, EventArgs.Empty)
			Assert.Equal(DialogResult.OK, oOptions.DialogResult)
			Assert.True(oOptions.ProfilesModified)
		End Using
	End Sub
#End Region

	<Fact>
	Public Sub LameProfile_EncodesFilesIntoTheOutputFolder_MarksThemDone()
		' The trailing separator lets sOut & "a.mp3" form a path, and the profile stores the
		' folder in that form.
		Dim sOut As String = Path.Combine(psDir, "out") & Path.DirectorySeparatorChar
		Directory.CreateDirectory(sOut)
		' "b c.wav" checks that a name with a space survives the %SOURCE%/%TARGET% substitution.
		SeedProfile("LameV2", "/usr/bin/lame", "-V2 %SOURCE% %TARGET%", "mp3", sOut)
		Using oMain As frmMain = Encode("LameV2", Wav("a.wav"), Wav("b c.wav"))
			Assert.True(File.Exists(sOut & "a.mp3"))
			Assert.True(File.Exists(sOut & "b c.mp3"))
			Assert.Equal({Color.DarkGray, Color.DarkGray}, Colors(oMain))
			' The Path column shows the folder.
			Assert.Equal(psDir & Path.DirectorySeparatorChar, oMain.lvItems.Items(0).SubItems(1).Text)
		End Using
	End Sub

	<Fact>
	Public Sub FFMpegProfile_GetsTheInputPrefix_AndEncodes()
		SeedProfile("FFMpegFlac", "/usr/bin/ffmpeg", "%TARGET%", "flac")
		Dim sSource As String = Wav("a.wav")
		Dim oJob As New Job(1, sSource, Profile.Load("FFMpegFlac"))
		' For ffmpeg the job puts "-hide_banner -i" and the quoted source in front, and %TARGET%
		' becomes the quoted target beside the source with the flac extension, because OutputPath
		' is empty.
		Assert.Equal($"-hide_banner -i ""{sSource}"" ""{Path.Combine(psDir, "a.flac")}""", oJob.CommandLine)
		Using oMain As frmMain = Encode("FFMpegFlac", sSource)
			Assert.True(File.Exists(Path.Combine(psDir, "a.flac")))
			Assert.Equal({Color.DarkGray}, Colors(oMain))
		End Using
	End Sub

	<Fact>
	Public Sub ExistingTarget_IsMarkedSkipped_AndKept()
		' ffmpeg asks before overwriting; the closed input answers no.
		SeedProfile("FFMpegFlac", "/usr/bin/ffmpeg", "%TARGET%", "flac")
		' A target already exists before the run, with the known contents "old".
		File.WriteAllText(Path.Combine(psDir, "a.flac"), "old")
		Using oMain As frmMain = Encode("FFMpegFlac", Wav("a.wav"))
			Assert.Equal({Color.Yellow}, Colors(oMain))
			Assert.Contains("already exists", oMain.lvItems.Items(0).ToolTipText)
			Assert.Equal(0, Field(Of Integer)(oMain, "piJobCount"))
		End Using
		' This is checked after the window is disposed: the skipped job left the existing file's
		' contents untouched.
		Assert.Equal("old", File.ReadAllText(Path.Combine(psDir, "a.flac")))
	End Sub

	<Fact>
	Public Sub EncoderExitingNonZero_IsMarkedFailed()
		' lame rejects the unknown option and exits non-zero. The failure of the first job does
		' not keep the second from running and failing on its own.
		SeedProfile("LameBad", "/usr/bin/lame", "--no-such-option %SOURCE% %TARGET%", "mp3")
		Using oMain As frmMain = Encode("LameBad", Wav("a.wav"), Wav("b.wav"))
			Assert.Equal({Color.IndianRed, Color.IndianRed}, Colors(oMain))
			Assert.Contains("exited with code", oMain.lvItems.Items(0).ToolTipText)
		End Using
	End Sub

	<Fact>
	Public Sub ProfileSavedInOptions_IsListedByLoadProfiles_RenameDropsTheOldKey()
		' This is armed before InOptions, because clicking New Profile opens frmProfile modally
		' and blocks until the dialog closes.
		OnDialog(Of frmProfile)(Sub(oProfile)
									oProfile.txtName.Text = "2 Pass"
									oProfile.txtSourceExtension.Text = "wav"
									oProfile.txtTargetExtension.Text = "mp3"
									oProfile.txtEncoderPath.Text = "/usr/bin/lame"
									oProfile.txtCommandLine.Text = "%SOURCE% %TARGET%"
									' Clicking the red image chooses it; it is stored as
									' ImageIndex 2, as asserted below.
									Run(oProfile, "imgRed_Click", oProfile.imgRed, EventArgs.Empty)
									Run(oProfile, "cmdSave_Click", oProfile.cmdSave, EventArgs.Empty)
								End Sub)
		InOptions(Sub(oOptions) Run(oOptions, "cmdNewProfile_Click", oOptions.cmdNewProfile, EventArgs.Empty))
		' A new frmMain reloads goProfiles from the settings: "2 Pass" loses its space and gains
		' an X, giving the key "X2Pass".
		Using oMain As New frmMain
			oMain.Show()
			' A key may not start with a digit.
			Assert.Equal("2 Pass", goProfiles("X2Pass").Name)
			Assert.Equal(2, goProfiles("X2Pass").ImageIndex)
			Assert.Contains("2 Pass", oMain.lstProfiles.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))
		End Using

		' Edited again, red is shown as chosen, and the new name gives a new key.
		Dim bRed As Boolean
		OnDialog(Of frmProfile)(Sub(oProfile)
									' SteelBlue is the back color of the chosen image. It is read
									' inside the dialog because the dialog is closed by the time
									' Edit returns.
									bRed = oProfile.imgRed.BackColor = Color.SteelBlue
									oProfile.txtName.Text = "Two Pass"
									Run(oProfile, "cmdSave_Click", oProfile.cmdSave, EventArgs.Empty)
								End Sub)
		InOptions(Sub(oOptions)
					  ' Profile list items are looked up by the profile key, not by the displayed
					  ' name.
					  oOptions.lvProfiles.Items("X2Pass").Selected = True
					  Run(oOptions, "cmdEditProfile_Click", oOptions.cmdEditProfile, EventArgs.Empty)
				  End Sub)
		Assert.True(bRed)
		Using oMain As New frmMain
			oMain.Show()
			' "Two Pass" starts with a letter, so its key is just the name without its space;
			' saving under a new key also removes the old one.
			Assert.True(goProfiles.ContainsKey("TwoPass"))
			Assert.False(goProfiles.ContainsKey("X2Pass"))
		End Using
	End Sub

	<Fact>
	Public Sub ExportAsXmlAndJson_ImportBack_GivesEqualProfiles()
		' The second name holds &, < and > to exercise escaping in both formats, and a fixed
		' output path to test that OutputPath and OutputToSourcePath round-trip.
		Dim aProfiles As Profile() = {
			New Profile With {.Key = "LameV2", .Name = "Lame V2", .EncoderPath = "/usr/bin/lame", .CommandLine = "-V2 %SOURCE% %TARGET%", .SourceExt = "wav", .TargetExt = "mp3", .ImageIndex = 1},
			New Profile With {.Key = "Flac", .Name = "Flac & <Co>", .EncoderPath = "/usr/bin/ffmpeg", .CommandLine = "%TARGET%", .SourceExt = "wav", .TargetExt = "flac", .OutputToSourcePath = False, .OutputPath = "/out/"}}
		Dim aTexts As New List(Of String)
		' The format is stored before frmProfilePort is created, so the export opens in XML and
		' cmdSwitch then produces JSON.
		Registry.SetKeyI("PortFormat", ProfilePortFormat.XML, "ProfilePort", BaseKeys.CurrentUser)
		Using oExport As New frmProfilePort(ProfilePortMode.Export)
			oExport.Show()
			Array.ForEach(aProfiles, AddressOf oExport.Add)
			aTexts.Add(oExport.txtData.Text)
			Run(oExport, "cmdSwitch_Click", oExport.cmdSwitch, EventArgs.Empty)
			aTexts.Add(oExport.txtData.Text)
		End Using
		Assert.StartsWith("<Profile>", aTexts(0))
		Assert.StartsWith("{", aTexts(1))

		For Each sText As String In aTexts
			' A dropped file gives the format by its first character.
			Dim sFile As String = Path.Combine(psDir, "Profiles.txt")
			File.WriteAllText(sFile, sText)
			Using oImport As New frmProfilePort(ProfilePortMode.Import)
				oImport.Show()
				' The drop handler is called directly with file-drop data naming the one file; the
				' arguments after the data are key state, x, y, allowed effects and effect.
				Run(oImport, "Form_DragDrop", oImport, New DragEventArgs(New DataObject(DataFormats.FileDrop, {sFile}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
				Run(oImport, "cmdImportSave_Click", oImport.cmdImportSave, EventArgs.Empty)
				' Comparing the ToXML text compares every serialized field at once, so both
				' formats must round-trip all fields, including the escaped characters.
				Assert.Equal(aProfiles.Select(Function(p) p.ToXML), oImport.Profiles.Select(Function(p) p.ToXML))
				' The imported profile reports FFMpeg although no encoder was set on the exported
				' one, so the encoder comes from the imported data.
				Assert.Equal(Lameframe.Encoder.FFMpeg, oImport.Profiles(1).Encoder)
			End Using
		Next
	End Sub

	<Fact>
	Public Sub CommandLineEncode_WritesTheTarget()
		Dim sHome As String = Path.Combine(psDir, "home")
		' The child process runs with HOME set to sHome, so it reads this file. RunOnce 1 takes it
		' past the first-run setup, and the one profile writes beside its source.
		Dim sSettings As String = Path.Combine(sHome, ".local/share/Normeto/NormetoLameframe/NormetoLameframe.settings")
		Directory.CreateDirectory(Path.GetDirectoryName(sSettings))
		File.WriteAllText(sSettings, "<Normeto><Application><RunOnce>1</RunOnce></Application><User /><System><Profiles><LameV2>" &
						  "<Name>Lame V2</Name><EncoderPath>/usr/bin/lame</EncoderPath><CommandLine>-V2 %SOURCE% %TARGET%</CommandLine>" &
						  "<OutputToSourcePath>1</OutputToSourcePath><SourceExt>wav</SourceExt><TargetExt>mp3</TargetExt></LameV2></Profiles></System><Forms /></Normeto>")
		Dim sSource As String = Wav("a.wav")
		' The path reaches the program in quotes, as its switch parser needs.
		Dim oStart As New ProcessStartInfo("mono", $"""{Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NormetoLameframe.exe")}"" -PROFILE=LameV2 -FILE \""{sSource}\""") With {.UseShellExecute = False}
		' Pointing HOME at the temp folder keeps the child away from the user's own settings.
		oStart.EnvironmentVariables("HOME") = sHome
		' MONO_IOMAP=all makes Mono match file names without regard to case.
		oStart.EnvironmentVariables("MONO_IOMAP") = "all"
		Using oProcess As Process = Process.Start(oStart)
			' The wait is capped at 60 seconds; a hung child fails the test instead of blocking
			' the run.
			Assert.True(oProcess.WaitForExit(60000))
		End Using
		Assert.True(File.Exists(Path.Combine(psDir, "a.mp3")))
	End Sub

End Class
