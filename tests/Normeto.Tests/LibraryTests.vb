Imports Normeto
Imports Normeto.BaseClasses
Imports Normeto.Controls
Imports Normeto.Debugging
Imports Normeto.Inherits.Forms

' Settings and forms are shared state: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class LibraryTests
	''' <summary>
	''' Runs once before any test in this class and points the settings at a new file named with a
	''' GUID, so no test reads settings left from an earlier run. A test that sets ConfigFile itself
	''' leaves it there, and the tests that run after it share that file.
	''' </summary>
	Shared Sub New()
		Registry.ConfigFile = New OptionsBase().AppPath & $"library-{Guid.NewGuid()}.settings"
	End Sub

	<Fact>
	Public Sub XmlStore_SetFlushReloadDelete()
		' Writes one value under a subkey of System and one under Application, and flushes both.
		' It then sets ConfigFile again to the same path, and the asserts that follow expect to
		' read back what was flushed.
		Dim sFile As String = New BaseClasses.OptionsBase().AppPath & $"settings-{Guid.NewGuid()}.settings"
		Registry.ConfigFile = sFile
		Assert.True(Registry.SetKey("Name", "Value", "Sub", BaseKeys.System))
		Assert.True(Registry.SetKeyI("Count", 7, "", BaseKeys.Application))
		Registry.Flush()
		Registry.ConfigFile = sFile
		Assert.Equal("Value", Registry.GetKey("Name", "", "Sub", BaseKeys.System))
		' The two-argument GetKeyI is expected to find the key written with an empty subkey under
		' Application.
		Assert.Equal(7, Registry.GetKeyI("Count", 0))
		Registry.DeleteKey("Name", "Sub", BaseKeys.System)
		' After DeleteKey, the given default comes back, which shows the key is gone rather than
		' empty.
		Assert.Equal("gone", Registry.GetKey("Name", "gone", "Sub", BaseKeys.System))
	End Sub

	<Fact>
	Public Sub LogFile_WritesProceduresAndPosts()
		Dim sPath As String = New OptionsBase().AppPath
		' The application name carries a new GUID, so this test writes a log file of its own. The
		' file is read back from LogPath & LogFileName after StopLog, so the name given to
		' StartProc and the posted text must both be on disk by then.
		Dim oLog As New LogFile(LogVerbosity.Compact, False, False, True, sPath, sApplicationName:=$"test-{Guid.NewGuid()}")
		oLog.StartLog("Tests.Start()")
		oLog.StartProc("Tests.Work()")
		oLog.Post("Posted", "Value")
		oLog.StopProc()
		oLog.StopLog()
		Dim sText As String = File.ReadAllText(oLog.LogPath & oLog.LogFileName)
		Assert.Contains("Tests.Work()", sText)
		Assert.Contains("Posted", sText)
	End Sub

	<Fact>
	Public Sub CommandLine_ParsesEachSwitchForm()
		Dim oOptions As New OptionsBase()
		' Three switch forms are given: -Name=Value, /Name followed by a quoted value, and --Name
		' with no value. Keys are looked up in upper case. The quoted value keeps its space, slash
		' and dash, so none of these may be read as the start of a new switch.
		oOptions.CommandLineString(True) = "prog.exe -Mode=Test /File ""a b/c-d"" --Quiet"
		Assert.Equal("Test", oOptions.CommandLine("MODE"))
		Assert.Equal("a b/c-d", oOptions.CommandLine("FILE"))
		Assert.True(oOptions.CommandLine.ContainsKey("QUIET"))
	End Sub

	<Fact>
	Public Sub Encryption_RoundTripsAndRefusesOtherKey()
		Using oEncryption As New Encryption()
			' With the right key, Decrypt returns the plain text. With another key and False as
			' the third argument, it returns an empty string instead.
			Dim sCipher As String = oEncryption.Encrypt("secret", "alice")
			Assert.NotEqual("secret", sCipher)
			Assert.Equal("secret", oEncryption.Decrypt(sCipher, "alice", True))
			Assert.Equal("", oEncryption.Decrypt(sCipher, "bob", False))
		End Using
	End Sub

	<Fact>
	Public Sub Options_SaveAndLoadTheSqlLogin()
		Dim oSaved As New OptionsBase()
		With oSaved.SQL
			.Server = "127.0.0.1" : .Database = "Db" : .User = "sa" : .Password = "pw"
		End With
		' Save and Load go through the shared settings. The last assert reads the raw Password key
		' under Database in System and expects it to differ from pw, so the password is not stored
		' as typed.
		oSaved.Save()
		Dim oLoaded As New OptionsBase()
		oLoaded.Load()
		Assert.Equal("Db", oLoaded.SQL.Database)
		Assert.Equal("pw", oLoaded.SQL.Password)
		Assert.NotEqual("pw", Registry.GetKey("Password", "", "Database", BaseKeys.System))
	End Sub

	<Fact>
	Public Sub PKListView_ItemsAreTypedAndKeyed()
		Using oList As New PKListView()
			' Items can be added by an integer ID, as a PKListViewItem, or inserted with a string
			' ID. The string index and ContainsKey use the ID as text, so "5" finds the item added
			' with 5. Inserting ID 3 at index 0 moves five to index 1, which is the item the Clone
			' checks copy.
			oList.Items.Add(5, "five")
			oList.Items.Add(New PKListViewItem(7, "seven"))
			oList.Items.Insert(0, "3", "three")
			Assert.Equal(3, oList.Items.Count)
			Assert.Equal(5, oList.Items("5").ID)
			Assert.True(oList.Items.ContainsKey("7"))
			Assert.Equal(3, oList.Items(0).ID)
			Dim oClone As PKListViewItem = CType(oList.Items(1).Clone, PKListViewItem)
			Assert.Equal(5, oClone.ID)
			Assert.Equal("five", oClone.Text)
		End Using
	End Sub

	''' <summary>
	''' A subclass so the test can build the application and debug panels. The test calls Prepare
	''' after Show, and it reads controls such as txtIdleTime only after that.
	''' </summary>
	Private Class OptionsForm
		Inherits frmOptionsBase
		Public Sub Prepare()
			AddApplicationPanel(True, True)
			AddDebugPanel()
		End Sub
	End Class

	<Fact>
	Public Sub OptionsDialog_SavesTheKeysThePartsRead()
		Using oOwner As New Form, oForm As New OptionsForm With {.Owner = oOwner}
			oForm.Show()
			oForm.Prepare()
			oForm.chkIdleShutdown.Checked = True
			oForm.txtIdleTime.Text = "25"
			oForm.chkLockWindowOpen.Checked = True
			oForm.chkPinToLocation.Checked = True
			oForm.txtPinToLocation.Text = "10,20,300,200"
			oForm.Save()
			oForm.Close()
		End Using
		Assert.Equal(25, Registry.GetKeyI("IdleTime", 0, "", BaseKeys.System))
		Assert.True(Registry.GetKeyB("PinToLocation", False, "Main", BaseKeys.ApplicationForms))
		Assert.Equal("10,20,300,200", Registry.GetKey("PinLocation", "", "Main", BaseKeys.ApplicationForms))
		Using oForm As New OptionsForm With {.Owner = New Form}
			oForm.Show()
			oForm.Prepare()
			Assert.Equal("25", oForm.txtIdleTime.Text)
			oForm.Close()
		End Using
		' LockWindowOpen was checked above. It is cleared because, as
		' FormBase_AppliesTheMainWindowOptions shows, a form stays visible after Close while this
		' key is True.
		Registry.SetKeyB("LockWindowOpen", False, "Main", BaseKeys.ApplicationForms)
	End Sub

	<Fact>
	Public Sub FormBase_AppliesTheMainWindowOptions()
		' With LockWindowOpen and a pinned location stored, Show places the form at the stored
		' rectangle and Close leaves it open. After the key is cleared, LoadFormProperties must be
		' called before Close takes effect, so the form applies the options when it loads them,
		' not when it closes.
		Registry.SetKeyB("LockWindowOpen", True, "Main", BaseKeys.ApplicationForms)
		Registry.SetKeyB("PinToLocation", True, "Main", BaseKeys.ApplicationForms)
		Registry.SetKey("PinLocation", "40,50,320,240", "Main", BaseKeys.ApplicationForms)
		Try
			Using oForm As New FormBase
				oForm.Show()
				Assert.Equal(New Rectangle(40, 50, 320, 240), oForm.Bounds)
				oForm.Close()
				Assert.True(oForm.Visible)
				Registry.SetKeyB("LockWindowOpen", False, "Main", BaseKeys.ApplicationForms)
				oForm.LoadFormProperties()
				oForm.Close()
				Assert.False(oForm.Visible)
			End Using
		Finally
			' Cleared in Finally so that a failing assert does not leave later forms locked open
			' or pinned.
			Registry.SetKeyB("LockWindowOpen", False, "Main", BaseKeys.ApplicationForms)
			Registry.SetKeyB("PinToLocation", False, "Main", BaseKeys.ApplicationForms)
		End Try
	End Sub

	''' <summary>
	''' Puts a script named sName first on PATH that writes its arguments to the file returned.
	''' </summary>
	Private Shared Function Recorder(sName As String) As String
		' Creates a new temp folder and writes a sh script into it that appends its arguments to
		' run.log in the same folder. The folder goes in front of PATH for the rest of the test
		' process, and each call puts another folder in front.
		Dim sBin As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), $"library-{Guid.NewGuid()}")).FullName
		File.WriteAllText(Path.Combine(sBin, sName), $"#!/bin/sh{vbLf}echo ""$@"" >> '{sBin}/run.log'{vbLf}")
		' Waits for chmod so the script is executable before anything tries to start it.
		Process.Start("chmod", $"+x '{Path.Combine(sBin, sName)}'").WaitForExit()
		Environment.SetEnvironmentVariable("PATH", sBin & ":" & Environment.GetEnvironmentVariable("PATH"))
		Return Path.Combine(sBin, "run.log")
	End Function

	Private Shared Function Recorded(sLog As String) As String
		' Polls every 100 ms for up to 100 tries, about ten seconds, because the program under
		' test starts the recorded program without waiting for it. An empty string means the
		' script never ran.
		For i As Integer = 1 To 100
			If File.Exists(sLog) Then Return File.ReadAllText(sLog).Trim()
			Threading.Thread.Sleep(100)
		Next
		Return ""
	End Function

	<Fact>
	Public Sub ErrorDialog_ViewLog_OpensTheLogWithXdgOpen()
		Dim sRun As String = Recorder("xdg-open")
		Using oForm As New frmErrorDialog With {.LogUNC = "/tmp/logs\App.log"}
			' cmdViewLog_Click is not public, so it is invoked through reflection with the form as
			' sender. LogUNC mixes / and \, and xdg-open must receive the path with forward
			' slashes only.
			oForm.GetType().GetMethod("cmdViewLog_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(oForm, {oForm, EventArgs.Empty})
		End Using
		Assert.Equal("/tmp/logs/App.log", Recorded(sRun))
	End Sub

	<Fact>
	Public Sub About_ListsEveryAssembly()
		Dim aoAssemblies As Reflection.Assembly() = AppDomain.CurrentDomain.GetAssemblies()
		Using oForm As New frmAbout(New frmAbout.Application With {.Icon = SystemIcons.Application, .Assemblies = Array.AsReadOnly(aoAssemblies)})
			oForm.Show()
			Dim oList As System.Windows.Forms.ListView = CType(oForm.Controls.Find("lvAssemblies", True)(0), System.Windows.Forms.ListView)
			' The expected count leaves out assemblies whose name contains VisualBasic,
			' EnterpriseServices or Remoting, so the list must skip those. Column 2 of every row
			' must hold at least eight characters.
			Assert.Equal(aoAssemblies.Count(Function(a) Not {"VisualBasic", "EnterpriseServices", "Remoting"}.Any(Function(s) a.GetName.Name.Contains(s))), oList.Items.Count)
			Assert.All(oList.Items.Cast(Of ListViewItem), Sub(i) Assert.True(i.SubItems(2).Text.Length >= 8))
			oForm.Close()
		End Using
	End Sub

	<Fact>
	Public Sub ShowError_ShowsTheDialogForEveryErrorWhileAWindowIsOpen()
		' Mono's message loop reads as ended once the first dialog has closed; the second error
		' must show its dialog too.
		Dim iShown As Integer = 0
		' The work runs on its own STA thread with a message loop from Application.Run, as in a
		' running WinForms program. oAsk fires once and raises two errors one after the other, and
		' oClose closes each error dialog it finds every 200 ms and counts it. If the second
		' ShowError returned without a dialog, iShown would stay at 1. Join gives up after 30
		' seconds, so the test fails instead of hanging.
		Dim oThread As New Threading.Thread(
			Sub()
				Using oForm As New Form, oAsk As New Timer With {.Interval = 200}, oClose As New Timer With {.Interval = 200}
					AddHandler oClose.Tick, Sub()
												 Dim oDialog As frmErrorDialog = Application.OpenForms.OfType(Of frmErrorDialog)().FirstOrDefault()
												 If oDialog IsNot Nothing Then iShown += 1 : oDialog.Close()
											 End Sub
					AddHandler oAsk.Tick, Sub()
											   ' Stopped first so the errors are raised only once.
											   ' oClose is started before ShowError is called so
											   ' that it can close a dialog while ShowError is
											   ' still showing it.
											   oAsk.Stop()
											   oClose.Start()
											   For i As Integer = 1 To 2
												   Try
													   Throw New Exception("Failed")
												   Catch ex As Exception
													   Call New LogFile(bLogToFile:=False).ShowError("Tests.Work()", ex)
												   End Try
											   Next
											   oForm.Close()
										   End Sub
					oAsk.Start()
					Application.Run(oForm)
				End Using
			End Sub) With {.IsBackground = True}
		oThread.SetApartmentState(Threading.ApartmentState.STA)
		oThread.Start()
		Assert.True(oThread.Join(30000))
		Assert.Equal(2, iShown)
	End Sub

	<Fact>
	Public Sub ArchiveLog_RequestFollowsTheVersionChangeOption()
		Dim oLog As New LogFile(LogVerbosity.Compact, False, False, True, New OptionsBase().AppPath, sApplicationName:=$"archive-{Guid.NewGuid()}")
		oLog.StartLog("Tests.Start()")
		oLog.StopLog()
		' With ApplicationLogArchiveOnVersionChange False, a requested archive leaves the file at
		' LogUNC. With it True, the same request moves the file away from there.
		Registry.SetKeyB("ApplicationLogArchiveOnVersionChange", False, "", BaseKeys.System)
		oLog.ArchiveLog(LogArchiveContext.Request)
		Assert.True(File.Exists(oLog.LogUNC))
		Registry.SetKeyB("ApplicationLogArchiveOnVersionChange", True, "", BaseKeys.System)
		oLog.ArchiveLog(LogArchiveContext.Request)
		Assert.False(File.Exists(oLog.LogUNC))
	End Sub

	<Fact>
	Public Sub Placeholders_AreImagesLibgdiplusCanDraw()
		' The images are loaded straight from the Normeto.Resources table of FormBase's assembly,
		' so a bad entry fails here rather than when a form draws it.
		Dim oResources As New Resources.ResourceManager("Normeto.Resources", GetType(FormBase).Assembly)
		For Each sName As String In {"TileGray_7x7", "TileBlue_8x8", "frmOptions_General_48x48"}
			Assert.Equal(Imaging.PixelFormat.Format32bppArgb, CType(oResources.GetObject(sName), Bitmap).PixelFormat)
			' Captions of both colours read on a tile only when it is opaque.
			If sName.StartsWith("Tile") Then Assert.Equal(255, CType(oResources.GetObject(sName), Bitmap).GetPixel(0, 0).A)
		Next
	End Sub

	<Fact>
	Public Sub LibraryForms_OpenWithTheirResources()
		' Each library form is shown, closed and disposed in turn. The test passes if none of them
		' throws while loading its resources.
		For Each oForm As Form In {New frmAbout(), New frmErrorDialog(), New frmPrivacy(), New frmUpdate("P", "1", "2", "")}
			oForm.Show()
			oForm.Close()
			oForm.Dispose()
		Next
	End Sub

	<Fact>
	Public Sub Update_AsksTheServerAndDownloadsTheInstaller()
		Dim sInstaller As String = Path.Combine(Path.GetTempPath(), "Setup-2.msi")
		File.WriteAllText(sInstaller, "installer")
		Dim sServer As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/bin/UpdateServer.exe"))
		Using oServer As Process = Process.Start(New ProcessStartInfo("mono", $"""{sServer}"" 18461 99.0.0.0 ""{sInstaller}""") With {.UseShellExecute = False})
			Try
				Threading.Thread.Sleep(1500)
				' UpdatePath is a format string whose two placeholders are filled in by Update
				' when it asks the server.
				Registry.SetKey("UpdatePath", "http://127.0.0.1:18461/software/?s={0}&v={1}", "", BaseKeys.System)
				Registry.SetKeyI("UpdateSchedule", 0, "", BaseKeys.System)
				Dim oUpdate As New Normeto.Update(True)
				' Schedule off: nothing is asked.
				Assert.Equal(Normeto.Update.Actions.None, oUpdate.CheckForUpdate(Normeto.Update.Context.Startup, False))
				Assert.Equal(Date.MinValue, Registry.GetKeyDT("LastUpdateCheck", "", "", BaseKeys.System))
				' On launch, automatic: the newer installer is fetched and started, as Windows does an .msi, by msiexec /i.
				Registry.SetKeyI("UpdateSchedule", 3, "", BaseKeys.System)
				Registry.SetKeyB("UpdateAutomatically", True, "", BaseKeys.System)
				Dim sRun As String = Recorder("msiexec.exe")
				' With schedule 3 and UpdateAutomatically, a startup check sets LastUpdateCheck,
				' copies the installer into AppPath and starts msiexec.exe. The recorder then
				' receives /i and the installer's path with forward slashes.
				Assert.Equal(Normeto.Update.Actions.UpdatePending, oUpdate.CheckForUpdate(Normeto.Update.Context.Startup, False))
				Assert.NotEqual(Date.MinValue, Registry.GetKeyDT("LastUpdateCheck", "", "", BaseKeys.System))
				Assert.Equal("installer", File.ReadAllText(oUpdate.AppPath & "Setup-2.msi"))
				Assert.Equal("/i " & (oUpdate.AppPath & "Setup-2.msi").Replace("\"c, "/"c), Recorded(sRun))
			Finally
				oServer.Kill()
			End Try
		End Using
	End Sub
End Class
