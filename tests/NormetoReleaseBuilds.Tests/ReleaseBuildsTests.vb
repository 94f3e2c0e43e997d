Imports System.Reflection
Imports Normeto
Imports Normeto.ReleaseBuilds

' Settings, options and forms are shared state: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit makes a new instance for each fact, so every test gets its own empty solutions root, while
''' the shared constructor sets up the settings file and PATH once.
''' </summary>
Public Class ReleaseBuildsTests
	Private Shared ReadOnly psStubs As String

	Shared Sub New()
		' A settings file with a new GUID in its name keeps the registry keys these tests write
		' out of any other run.
		Registry.ConfigFile = goOptions.AppPath & $"releasebuilds-{Guid.NewGuid()}.settings"
		' The stand-ins for devenv, msiexec and upload are in the repository's stubs folder.
		Dim sFolder As String = AppDomain.CurrentDomain.BaseDirectory
		' Climbs from the output folder, one parent at a time, until the folder holding
		' stubs\devenv is found.
		Do Until Directory.Exists(Path.Combine(sFolder, "stubs", "devenv"))
			sFolder = Path.GetDirectoryName(sFolder.TrimEnd(Path.DirectorySeparatorChar))
		Loop
		psStubs = Path.Combine(sFolder, "stubs")
		' Putting stubs first on PATH means programs started by name resolve to the files there
		' before any others.
		Environment.SetEnvironmentVariable("PATH", psStubs & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
	End Sub

	Private ReadOnly psRoot As String = Path.Combine(Path.GetTempPath(), $"releasebuilds-{Guid.NewGuid()}")

	''' <summary>
	''' Options the tests change, such as ArchiveCode, start again from these values in each test.
	''' </summary>
	Public Sub New()
		Directory.CreateDirectory(psRoot)
		goOptions.SolutionPaths = psRoot
		goOptions.DevEnvExe = Path.Combine(psStubs, "devenv.exe")
		goOptions.ZipExe = "/usr/bin/7z"
		goOptions.ArchiveCode = False
	End Sub

	' A solution folder sName\ with sName.sln and one Visual Basic project of that version.
	Private Function MakeSolution(sName As String, sVersion As String, Optional sCode As String = "Public Class C : End Class") As String
		' Makes an .sln with a single project entry and a Release|Any CPU configuration, plus an
		' SDK-style vbproj carrying sVersion. sCode lets a test plant source that fails to
		' compile.
		Dim sFolder As String = Path.Combine(psRoot, sName)
		Directory.CreateDirectory(Path.Combine(sFolder, sName))
		' The "B" format wraps the GUID in braces and ToUpper matches the case solution files use;
		' the same value links the project entry to its configuration lines.
		Dim sGuid As String = Guid.NewGuid().ToString("B").ToUpper()
		File.WriteAllText(Path.Combine(sFolder, sName & ".sln"), String.Join(vbCrLf,
			"Microsoft Visual Studio Solution File, Format Version 12.00",
			$"Project(""{{F184B08F-C81C-45F6-A57F-5ABD9991F28F}}"") = ""{sName}"", ""{sName}\{sName}.vbproj"", ""{sGuid}""", "EndProject",
			"Global", vbTab & "GlobalSection(SolutionConfigurationPlatforms) = preSolution", vbTab & vbTab & "Release|Any CPU = Release|Any CPU", vbTab & "EndGlobalSection",
			vbTab & "GlobalSection(ProjectConfigurationPlatforms) = postSolution", vbTab & vbTab & $"{sGuid}.Release|Any CPU.ActiveCfg = Release|Any CPU",
			vbTab & vbTab & $"{sGuid}.Release|Any CPU.Build.0 = Release|Any CPU", vbTab & "EndGlobalSection", "EndGlobal"))
		File.WriteAllText(Path.Combine(sFolder, sName, sName & ".vbproj"),
			$"<Project Sdk=""Microsoft.NET.Sdk""><PropertyGroup><TargetFramework>net48</TargetFramework><Version>{sVersion}</Version></PropertyGroup>" &
			"<ItemGroup><PackageReference Include=""Microsoft.NETFramework.ReferenceAssemblies.net48"" Version=""1.0.3"" PrivateAssets=""all"" /></ItemGroup></Project>")
		File.WriteAllText(Path.Combine(sFolder, sName, "C.vb"), sCode)
		Return sFolder
	End Function

	Private Shared Sub Click(oForm As Form, sHandler As String)
		' Looks the handler up by name alone and calls it with a Nothing sender and
		' EventArgs.Empty, so the name must match a single non-public method.
		oForm.GetType().GetMethod(sHandler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oForm, {Nothing, EventArgs.Empty})
	End Sub

	Private Shared Sub SelectOnly(frm As frmMain, sName As String)
		For Each oItem As ListViewItem In frm.lvSolutions.Items
			' Selects the named row and deselects every other, so the build handlers act on that
			' solution alone.
			oItem.Selected = (oItem.Text = sName)
		Next
	End Sub

	<Fact>
	Public Sub LoadData_ListsSolutionsWithVersions()
		MakeSolution("Alpha", "1.2.0")
		MakeSolution("Beta", "2.5.1")
		Using frm As New frmMain()
			frm.Show()
			Dim oItems = frm.lvSolutions.Items.Cast(Of ListViewItem)().ToDictionary(Function(o) o.Text, Function(o) o.SubItems(1).Text)
			Assert.Equal(2, oItems.Count)
			Assert.Equal("2.5.1", oItems("Beta"))
			' Without a built release yet, the solution counts as out of date.
			Assert.True(goSolutions("Beta").IsOutOfDate)
			frm.Close()
		End Using
	End Sub

	<Fact>
	Public Sub BuildSelected_WritesAndJudgesLogs_ArchivesTheGoodOne()
		MakeSolution("Good", "1.4.0")
		' This class has a syntax error, so its build fails and its log must report the failure.
		MakeSolution("Broken", "1.0.0", "Public Class D : Sub X( : End Class")
		goOptions.ArchiveCode = True
		Using frm As New frmMain()
			frm.Show()
			For Each oItem As ListViewItem In frm.lvSolutions.Items
				oItem.Selected = True
			Next
			' The colour and log asserts follow at once, so this handler has finished building by
			' the time it returns.
			Click(frm, "cmdBuildSelected_Click")
			Dim oColours = frm.lvSolutions.Items.Cast(Of ListViewItem)().ToDictionary(Function(o) o.Text, Function(o) o.ForeColor)
			Assert.Equal(Color.ForestGreen, oColours("Good"))
			Assert.Equal(Color.IndianRed, oColours("Broken"))
			Assert.True(goSolutions("Good").CheckLog())
			Assert.Contains("1 failed", File.ReadAllText(goSolutions("Broken").LogFile))
			' The successful build clears the out-of-date state that the test above found on a new
			' solution.
			Assert.False(goSolutions("Good").IsOutOfDate)
			frm.Close()
		End Using
		' The release folder for version 1.4.0 is "01.4.0", its first part widened to two digits.
		Dim sZip As String = Path.Combine(psRoot, "Good", "_Releases", "01.4.0", "Good_Source.zip")
		Dim oList As Process = Process.Start(New ProcessStartInfo("/usr/bin/7z", $"l ""{sZip}""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
		Dim sListing As String = oList.StandardOutput.ReadToEnd()
		oList.WaitForExit()
		Assert.Contains("Good.sln", sListing)
		' The listing must have no bin entry: build output is kept out of the source archive.
		Assert.DoesNotContain("bin", sListing)
	End Sub

	<Fact>
	Public Sub BuildWithInstaller_RunsInstallerThenUploads_OnJobRunner()
		Dim sFolder As String = MakeSolution("Setup", "3.0.0")
		' An installer package the build left: a compound file, as msiexec wants.
		Dim sMsi As String = Path.Combine(sFolder, "Setup.msi")
		File.WriteAllBytes(sMsi, {&HD0, &HCF, &H11, &HE0, &HA1, &HB1, &H1A, &HE1, 0, 0})
		Dim sInstalled As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "msiexec", "installed.log")
		' A log left by an earlier run is deleted so that it cannot satisfy the asserts.
		If File.Exists(sInstalled) Then File.Delete(sInstalled)
		Using frm As New frmMain()
			frm.Show()
			SelectOnly(frm, "Setup")
			Click(frm, "cmdBuildSelected_Click")
			' A plain build must not run the installer.
			Assert.False(File.Exists(sInstalled))
			' The per-solution flags the options dialog sets: upload the installer, make and upload
			' a portable.
			Dim sUploads As String = Path.Combine(psRoot, "uploads")
			Environment.SetEnvironmentVariable("NORMETO_UPLOADS", sUploads)
			Registry.SetKeyB("Setup", True, "Uploads")
			Registry.SetKeyB("Setup", True, "Portables")
			goOptions.UploadPortables = True
			SelectOnly(frm, "Setup")
			Click(frm, "cmdBuildSelectedInstaller_Click")
			' The handler returns while the installers are still running. The loop pumps messages
			' for up to 30 s until the status reads Idle, and only then are the uploads checked.
			Assert.Equal("Running Installers...", frm.lblStatus.Text)
			Dim dtEnd As Date = Date.Now.AddSeconds(30)
			Do While frm.lblStatus.Text <> "Idle" AndAlso Date.Now < dtEnd
				Application.DoEvents()
				Threading.Thread.Sleep(50)
			Loop
			Assert.Equal("Idle", frm.lblStatus.Text)
			Assert.True(File.Exists(Path.Combine(sUploads, "Setup.msi")))
			Assert.True(File.Exists(Path.Combine(sUploads, "Setup_Portable.zip")))
			frm.Close()
		End Using
		' UploadPortables is global, so it is turned off again for later tests.
		goOptions.UploadPortables = False
		Assert.Contains(sMsi, File.ReadAllText(sInstalled))
	End Sub

	<Fact>
	Public Sub Options_ExclusionSurvivesReload_InstallerFlagReachesBuild()
		MakeSolution("Keep", "1.0.0")
		MakeSolution("Drop", "1.0.0")
		Using frm As New frmMain()
			frm.Show()
			Using frmOpt As New frmOptions()
				frmOpt.Show()
				frmOpt.lvExcluded.Items.Cast(Of ListViewItem)().First(Function(o) o.Text = "Drop").Checked = True
				frmOpt.lvInstallers.Items.Cast(Of ListViewItem)().First(Function(o) o.Text = "Keep").Checked = True
				' Ticking an exclusion must mark the dialog's excluded items as changed.
				Assert.True(frmOpt.ExcludedItemsChanged)
				Assert.True(frmOpt.Save())
				frmOpt.Close()
			End Using
			' The flag is read where BuildItems reads it.
			Assert.True(Registry.GetKeyB("Keep", False, "Installers", BaseKeys.Solutions))
			' F5 through frmMain_KeyUp reloads the list, and the excluded solution must no longer
			' appear.
			frm.GetType().GetMethod("frmMain_KeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {frm, New KeyEventArgs(Keys.F5)})
			Assert.Equal({"Keep"}, frm.lvSolutions.Items.Cast(Of ListViewItem)().Select(Function(o) o.Text).ToArray())
			frm.Close()
		End Using
		' A Solution built anew from the .sln reads the exclusion back from the settings, so it
		' outlives the reload.
		Assert.True(New Solution(Path.Combine(psRoot, "Drop", "Drop.sln"), False).Excluded)
		' The flag is reset so later tests see the solution again.
		goSolutions("Drop").Excluded = False
	End Sub

	<Fact>
	Public Sub OptionsDialog_FailedSaveStaysOpen_SaveEnablesBuildOutOfDate()
		MakeSolution("Fresh", "1.0.0")
		Dim sPaths As String = goOptions.SolutionPaths
		' With no solution paths there is nothing to build, so the button starts disabled.
		goOptions.SolutionPaths = ""
		Dim bStayedOpen As Boolean
		Using frm As New frmMain()
			frm.Show()
			Assert.False(frm.cmdBuildOutOfDate.Enabled)
			' Runs inside the modal dialog's loop: a save with a wrong devenv path, then a good one, which
			' needs no 7-Zip path while source archiving is off.
			frm.BeginInvoke(Sub()
								Dim frmOpt As frmOptions = Application.OpenForms.OfType(Of frmOptions)().First()
								' cmdSave is non-public, so it is read through reflection from the
								' form's property.
								Dim cmdSave As Button = CType(GetType(frmOptions).GetProperty("cmdSave", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frmOpt), Button)
								frmOpt.txtSolutionPaths.Text = sPaths
								frmOpt.txtDevEnvExe.Text = "/nonexistent/devenv.exe"
								cmdSave.PerformClick()
								' A modal dialog closes once its DialogResult is set.
								bStayedOpen = frmOpt.DialogResult = DialogResult.None
								frmOpt.txtDevEnvExe.Text = goOptions.DevEnvExe
								frmOpt.txtZipExe.Text = ""
								cmdSave.PerformClick()
								' A dialog that refused the good save is closed, so the asserts below report it.
								If frmOpt.DialogResult = DialogResult.None Then frmOpt.Close()
							End Sub)
			' The handler shows the dialog modally, so the call returns only after the queued
			' lambda has closed the dialog.
			Click(frm, "cmdOptions_Click")
			Assert.True(bStayedOpen)
			' After the good save restores the paths, the out-of-date build button is enabled.
			Assert.True(frm.cmdBuildOutOfDate.Enabled)
			frm.Close()
		End Using
	End Sub

	<Fact>
	Public Sub MetadataPopup_ListsFileNames_ClosesOnce()
		Dim oSolution As New Solution(Path.Combine(MakeSolution("Popup", "1.0.0"), "Popup.sln"), False)
		Using frm As New frmMetadata()
			frm.Metadata = oSolution.Metadata
			frm.Show()
			' The metadata panel must list the solution file's name among its controls' texts.
			Assert.Contains("Popup.sln", frm.pnlMain.Controls.Cast(Of Control)().Select(Function(o) o.Text))
			Click(frm, "Clicked")
			' Closing a form shown with Show disposes it, so IsDisposed proves the Clicked handler
			' closed it.
			Assert.True(frm.IsDisposed)
		End Using
	End Sub

	<Fact>
	Public Sub CleanReleases_KeepsNewest_ArchivesOlderSeries_DeletesTheRest()
		' For version 2.2 the asserts below require 02.2 to be kept, 01.2 (the newest of the 01
		' series) to move to _Archive, and 01.1 and 02.1 to be deleted.
		Dim sReleases As String = Path.Combine(MakeSolution("Old", "2.2"), "_Releases")
		For Each sRelease As String In {"01.1", "01.2", "02.1", "02.2"}
			Directory.CreateDirectory(Path.Combine(sReleases, sRelease))
		Next
		' The /CLEAN argument is restored in Finally so that no later test sees it, even if
		' CleanReleases throws.
		goOptions.CommandLineString(True) = "NormetoReleaseBuilds.exe /CLEAN"
		Try
			Assert.True(CleanReleases())
		Finally
			goOptions.CommandLineString(True) = "NormetoReleaseBuilds.exe"
		End Try
		' The ordinal sort puts "02.2" before "_Archive" because '0' sorts below '_'.
		Assert.Equal({"02.2", "_Archive"}, Directory.GetDirectories(sReleases).Select(Function(s) Path.GetFileName(s)).OrderBy(Function(s) s, StringComparer.Ordinal).ToArray())
		Assert.Equal({"01.2"}, Directory.GetDirectories(Path.Combine(sReleases, "_Archive")).Select(Function(s) Path.GetFileName(s)).ToArray())
	End Sub
End Class
