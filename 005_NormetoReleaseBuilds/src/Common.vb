''' <summary>
''' Holds the program-wide state shared by other code, such as the metadata and solution
''' dictionaries, the options, the log and the IDE flags, plus a few helpers. CleanReleases acts
''' only when the command line holds CLEAN or CLEANRELEASES. It tidies the _Releases folder beside
''' every solution file found under the solution paths. ToInt and ToBoolean turn text into values
''' and return the type's default instead of throwing.
''' </summary>
Module Common

	' The password used for encryption operations
	Public Const gcPassword As String = "YOUR_PASSWORD_HERE"

	' Meta Data Information
	Public goMetaData As Dictionary(Of String, MetaData) = New Dictionary(Of String, MetaData)

	' The currently opened solutions
	Public goSolutions As Dictionary(Of String, Solution) = New Dictionary(Of String, Solution)

	' Build installer or not
	Public gbBuildInstaller As Boolean = False

	' Flag indicating whether or not to save the input/output directory
	Public gbSaveIO As Boolean = False

	' Options for process
	Public goOptions As New Options

	' The Log File Object
	Public goLog As New Debugging.LogFile(Debugging.LogVerbosity.Extreme, False, False, True)

	' Flag indicating whether or not this is the IDE
	Public gbIsIDE As Boolean = Debugger.IsAttached

	' The apps instance, to determine if we are doing a release or debug version(s)
	Public gbIsDeveloper As Boolean = gbIsIDE


	' Cleans the _Releases folders
	Public Function CleanReleases() As Boolean
		If goOptions.CommandLine.ContainsKey("CLEAN") OrElse goOptions.CommandLine.ContainsKey("CLEANRELEASES") Then
			Try
				goLog.StartProc("Common.CleanReleases()")
				Dim loUtility As New Utility
				Dim lcReleasePath As String
				Dim loReleases As New List(Of String)
				Dim lcDirectory As String

				Dim laSolutions As String() = loUtility.SearchByExtensions(goOptions.SolutionPaths, "sln", IO.SearchOption.AllDirectories)
				If laSolutions IsNot Nothing Then
					For Each lcSolutionPath As String In laSolutions
						lcReleasePath = IO.Path.Combine(IO.Path.GetDirectoryName(lcSolutionPath), "_Releases")
						If IO.Directory.Exists(lcReleasePath) Then
							Dim laReleases As String() = IO.Directory.GetDirectories(lcReleasePath, "??.*", IO.SearchOption.TopDirectoryOnly)
							If laReleases.Length > 0 Then
								loReleases = New List(Of String)
								For Each lcRelease As String In laReleases
									' Folders whose names begin with an underscore are ignored, as
									' are folders whose first two characters are not an integer.
									If Not IO.Path.GetFileName(lcRelease).StartsWith("_") Then
										Dim lcTemp As String = IO.Path.GetFileName(lcRelease).Substring(0, 2)
										Dim lnNumber As Integer = 0
										If Integer.TryParse(lcTemp, lnNumber) Then
											loReleases.Add(lcRelease)
										End If
									End If
								Next

								' Releases are grouped by their path up to the last dot and walked
								' from highest to lowest after the string sort. For 01.2.1, 01.2.3
								' and 01.3.0, the top entry 01.3.0 is kept, 01.2.3 starts a new
								' group and is archived, and 01.2.1 shares that group and is
								' deleted. A lone release is left alone.
								If loReleases.Count > 1 Then
									loReleases.Sort()
									lcDirectory = loReleases(loReleases.Count - 1)
									lcDirectory = lcDirectory.Substring(0, lcDirectory.LastIndexOf("."c))
									For lnCntr As Integer = loReleases.Count - 2 To 0 Step -1
										Dim lcCurrent As String = loReleases(lnCntr).Substring(0, loReleases(lnCntr).LastIndexOf("."c))
										If lcCurrent = lcDirectory Then
											goLog.Post("Removing: " & loReleases(lnCntr))
											My.Computer.FileSystem.DeleteDirectory(loReleases(lnCntr), FileIO.UIOption.OnlyErrorDialogs,
																				   FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)
										Else
											lcDirectory = lcCurrent
											Dim lcArchive As String = IO.Path.Combine(lcReleasePath, "_Archive", IO.Path.GetFileName(loReleases(lnCntr)))
											' If _Archive already holds a folder of that name, the
											' release is deleted instead of moved.
											If IO.Directory.Exists(lcArchive) Then
												goLog.Post("Removing because target path exists: " & loReleases(lnCntr))
												My.Computer.FileSystem.DeleteDirectory(loReleases(lnCntr), FileIO.UIOption.OnlyErrorDialogs,
																					   FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)
											Else
												goLog.Post("Moving: " & loReleases(lnCntr) & " - to - " & lcArchive)
												IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(lcArchive))
												IO.Directory.Move(loReleases(lnCntr), lcArchive)
											End If
										End If
									Next
								End If
							End If
						End If
					Next
				End If
				goLog.StopProc()
			Catch ex As Exception
				goLog.StopProc(, ex)
				If gbIsIDE Then Stop
			End Try
			' True means cleaning was requested, even when an exception was logged on the way.
			Return True
		Else
			Return False
		End If
	End Function

	<DebuggerStepThrough()> _
	Public Function ToInt(ByVal s As String) As Integer
		Try
			' Prefixing "0" makes an empty or Nothing string give 0. Text that still fails, such
			' as "-5" becoming "0-5", is caught and also yields 0.
			Return Convert.ToInt32("0" & s)
		Catch ex As Exception
			Return Nothing
		End Try
	End Function

	<DebuggerStepThrough()> _
	Public Function ToBoolean(ByVal s As String) As Boolean
		Try
			' Contains is a substring test, so an empty string also lands here and gives False.
			' Nothing throws on ToUpper and ends as False.
			If "YES,NO".Contains(s.ToUpper()) Then
				Return (s.ToUpper() = "YES")
			End If
			If "TRUE,FALSE".Contains(s.ToUpper()) Then
				Return (s.ToUpper() = "TRUE")
			End If
			' Any other text is read as a number, so "2" gives True and "0" gives False.
			Return Convert.ToBoolean(Convert.ToInt32("0" & s))
		Catch ex As Exception
			Return Nothing
		End Try
	End Function

End Module
