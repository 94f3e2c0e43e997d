Imports Normeto
Imports Normeto.BaseClasses
Imports Normeto.Controls
Imports Normeto.Debugging
Imports Normeto.Inherits.Forms

' Settings and forms are shared state: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class LibraryTests
	Shared Sub New()
		Registry.ConfigFile = New OptionsBase().AppPath & $"library-{Guid.NewGuid()}.settings"
	End Sub

	<Fact>
	Public Sub XmlStore_SetFlushReloadDelete()
		Dim sFile As String = New BaseClasses.OptionsBase().AppPath & $"settings-{Guid.NewGuid()}.settings"
		Registry.ConfigFile = sFile
		Assert.True(Registry.SetKey("Name", "Value", "Sub", BaseKeys.System))
		Assert.True(Registry.SetKeyI("Count", 7, "", BaseKeys.Application))
		Registry.Flush()
		Registry.ConfigFile = sFile
		Assert.Equal("Value", Registry.GetKey("Name", "", "Sub", BaseKeys.System))
		Assert.Equal(7, Registry.GetKeyI("Count", 0))
		Registry.DeleteKey("Name", "Sub", BaseKeys.System)
		Assert.Equal("gone", Registry.GetKey("Name", "gone", "Sub", BaseKeys.System))
	End Sub

	<Fact>
	Public Sub LogFile_WritesProceduresAndPosts()
		Dim sPath As String = New OptionsBase().AppPath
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
		oOptions.CommandLineString(True) = "prog.exe -Mode=Test /File ""a b/c-d"" --Quiet"
		Assert.Equal("Test", oOptions.CommandLine("MODE"))
		Assert.Equal("a b/c-d", oOptions.CommandLine("FILE"))
		Assert.True(oOptions.CommandLine.ContainsKey("QUIET"))
	End Sub

	<Fact>
	Public Sub Encryption_RoundTripsAndRefusesOtherKey()
		Using oEncryption As New Encryption()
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
		Registry.SetKeyB("LockWindowOpen", False, "Main", BaseKeys.ApplicationForms)
	End Sub

	<Fact>
	Public Sub FormBase_AppliesTheMainWindowOptions()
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
			Registry.SetKeyB("LockWindowOpen", False, "Main", BaseKeys.ApplicationForms)
			Registry.SetKeyB("PinToLocation", False, "Main", BaseKeys.ApplicationForms)
		End Try
	End Sub

	<Fact>
	Public Sub LibraryForms_OpenWithTheirResources()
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
				Registry.SetKey("UpdatePath", "http://127.0.0.1:18461/software/?s={0}&v={1}", "", BaseKeys.System)
				Registry.SetKeyI("UpdateSchedule", 0, "", BaseKeys.System)
				Dim oUpdate As New Normeto.Update(True)
				' Schedule off: nothing is asked.
				Assert.Equal(Normeto.Update.Actions.None, oUpdate.CheckForUpdate(Normeto.Update.Context.Startup, False))
				Assert.Equal(Date.MinValue, Registry.GetKeyDT("LastUpdateCheck", "", "", BaseKeys.System))
				' On launch, automatic: the newer installer is fetched and handed to the system to start.
				Registry.SetKeyI("UpdateSchedule", 3, "", BaseKeys.System)
				Registry.SetKeyB("UpdateAutomatically", True, "", BaseKeys.System)
				oUpdate.CheckForUpdate(Normeto.Update.Context.Startup, False)
				Assert.NotEqual(Date.MinValue, Registry.GetKeyDT("LastUpdateCheck", "", "", BaseKeys.System))
				Assert.Equal("installer", File.ReadAllText(oUpdate.AppPath & "Setup-2.msi"))
			Finally
				oServer.Kill()
			End Try
		End Using
	End Sub
End Class
