' Runs the application's startup and shutdown. Startup reads the command line, sets up logging and
' the audio player, and then runs either first-run setup or an update check. It then opens the
' database through InitializeDatabase and does one-off registry setup, catalog selection and
' monthly maintenance. Any exception or a False result from InitializeDatabase sets Cancel, so the
' application does not start. Shutdown writes the Version and RunOnce values that the next startup
' reads, saves options, and releases the database, player and logs.
#Region "Option Statements"
Option Strict On
Option Explicit On
Option Infer Off

#End Region

Imports Normeto.Debugging

Namespace My

    Partial Friend Class MyApplication

#Region "Event Handlers"

        ''' <summary>
        ''' Handles <see cref="MyApplication"/> startup tasks.
        ''' </summary>
        ''' <param name="sender">
        ''' The Sender. Usually 'Me' unless called from the code.
        ''' </param>
        ''' <param name="oStartup">
        ''' An argument provided from the System's MyApplication Startup event handler.
        ''' </param>
        Private Sub Main(sender As Object, oStartup As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup

            Registry.ConfigFile = String.Concat(goOptions.AppPath, My.Application.Info.AssemblyName, ".settings")

            Try
                goOptions.CommandLineString(True) = Environment.CommandLine
                ' The IDE always counts as developer mode; otherwise a DEVELOPER switch on the
                ' command line turns it on.
                gbIsDeveloper = gbIsIDE OrElse goOptions.CommandLine.ContainsKey("DEVELOPER")

                If Registry.GetKeyB("ApplicationLog", True, "", BaseKeys.Application) Then

                    ' Version holds the value written at the previous shutdown, so a mismatch
                    ' archives the old log before a new one starts.
                    If Not Registry.GetKey("Version", "", "", BaseKeys.Application) = goOptions.Version.ToString() Then
                        goLog.ArchiveLog(LogArchiveContext.VersionChange)
                        End If

                    ' The value is upper-cased, so "html" and "1" select the same style; an
                    ' unrecognized value leaves the verbosity unchanged.
                    Select Case Registry.GetKey("ApplicationLogStyle", "Compact", "", BaseKeys.Application).ToUpper()

                        Case "1", "HTML"
                            goLog.LogVerbosity = LogVerbosity.Html
                        Case "2", "COMPACT"
                            goLog.LogVerbosity = LogVerbosity.Compact
                        Case "3", "FLAT"
                            goLog.LogVerbosity = LogVerbosity.Flat
                        End Select

                    goLog.StartLog("ApplicationEvents.Main()")

                    ' With merging on, the core library log and the player both receive goLog;
                    ' otherwise both get Nothing.
                    If Registry.GetKeyB("ApplicationLogMerge", False, "", BaseKeys.Application) Then
                        CoreDLL.LogFile.StartLog(gbIsDeveloper, LogVerbosity.Compact, False, "", goLog)
                        goPlayer = New Normeto.Audio.Player(goLog)
                    Else
                        CoreDLL.LogFile.StartLog(gbIsDeveloper, LogVerbosity.Compact, False, "", Nothing)
                        goPlayer = New Normeto.Audio.Player(Nothing)
                        End If
                    End If

                ' With the log off the player is still needed, without a log.
                If goPlayer Is Nothing Then goPlayer = New Normeto.Audio.Player(Nothing)

                goOptions.Load()

                ' First-run setup happens until TheEnd has written RunOnce as True, or when a
                ' RUNONCE switch forces it again. Otherwise this start checks for updates instead.
                If Not Registry.GetKeyB("RunOnce", False, "", BaseKeys.Application) OrElse goOptions.CommandLine.ContainsKey("RUNONCE") Then

                    ' Hides the DLL and PDB files in the executable folder and makes desktop.*
                    ' hidden, system and read-only. It waits for each attrib run before reusing
                    ' the same Process with the next arguments.
                    If Not gbIsIDE Then
                        Using oProcess As New Process()
                            oProcess.StartInfo.FileName = "attrib.exe"
                            oProcess.StartInfo.Arguments = String.Format("+h ""{0}*.dll""", goOptions.EXEPath)
                            oProcess.Start()
                            oProcess.WaitForExit()
                            oProcess.StartInfo.Arguments = String.Format("+h ""{0}*.pdb""", goOptions.EXEPath)
                            oProcess.Start()
                            oProcess.WaitForExit()
                            oProcess.StartInfo.Arguments = String.Format("+h +s +r ""{0}desktop.*""", goOptions.EXEPath)
                            oProcess.Start()
                            oProcess.WaitForExit()
                        End Using
                    End If

                    ' Only OK sets goOptions.RunOnce, but TheEnd writes the registry RunOnce value
                    ' regardless.
                    Using frmOptions As New frmOptions() With {.StartPanelDB = True, .ValidateUIOnInit = True}

                        frmOptions.ShowDialog()
                        If frmOptions.DialogResult = DialogResult.OK Then
                            goOptions.RunOnce = True
                            End If
                        End Using

                Else
                    Dim oUpdater As New Update(True)

                    ' An update that needs a restart cancels startup, yet InitializeDatabase below
                    ' still runs.
                    If oUpdater.CheckForUpdate(Update.Context.Login, gbIsDeveloper, True, False) = Update.Actions.RebootRequired Then
                        goLog.Post("Application Update pending; exiting.", "", Nothing)
                        oStartup.Cancel = True
                        End If
                    End If

                ' InitializeDatabase is always evaluated first; either its False result or an
                ' earlier update cancellation stops startup.
                oStartup.Cancel = Not InitializeDatabase() OrElse oStartup.Cancel

                If Not oStartup.Cancel Then

                    ' The .reg file acts as a marker: it is written and silently imported only
                    ' when absent, so the flac and ogg MCI mapping is applied once per install
                    ' folder. The regedit process is not waited for.
                    If Not gbIsIDE AndAlso Not System.IO.File.Exists(String.Concat(goOptions.AppPath, "FlacOgg.reg")) Then
                        System.IO.File.WriteAllText(String.Concat(goOptions.AppPath, "FlacOgg.reg"),
                                                    "Windows Registry Editor Version 5.00" & vbNewLine & "[HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows NT\CurrentVersion\MCI Extensions]" & vbNewLine & """flac""=""MPEGVideo""" & vbNewLine & """ogg""=""MPEGVideo""" & vbNewLine)
                        Using oRegedit As Process = System.Diagnostics.Process.Start("regedit.exe", String.Format("/s ""{0}FlacOgg.reg""", goOptions.AppPath))
                        End Using

                        End If

                    Dim sCatalog As String = ""
                    Dim dtMaint As Date
                    Dim iCatalog As Integer = 0

                    If goOptions.CommandLine.ContainsKey("C") Then
                        sCatalog = goOptions.CommandLine.Item("C")
                    ElseIf goOptions.CommandLine.ContainsKey("CATALOG") Then
                        sCatalog = goOptions.CommandLine.Item("CATALOG")
                        End If

                    If sCatalog.Length > 0 Then
                        ' A numeric value is matched against CatalogID and anything else against
                        ' the label, ignoring case and with single quotes doubled. For example,
                        ' C=Jazz becomes UCASE(Label) = 'JAZZ'. Deleted catalogs never match.
                        If Integer.TryParse(sCatalog, iCatalog) Then
                            goOptions.CatalogID = goDatabase.GetInt(String.Format("SELECT CatalogID FROM Catalogs WHERE CatalogID = {0} AND Deleted = 0", iCatalog), 0)
                        Else
                            goOptions.CatalogID = goDatabase.GetInt(String.Format("SELECT CatalogID FROM Catalogs WHERE UCASE(Label) = '{0}' AND Deleted = 0", sCatalog.ToUpper().Replace("'", "''")), 0)
                            End If
                        End If

                    ' A missing value defaults to 31 days ago, which passes the 30-day test. So
                    ' maintenance runs on the first start and then whenever more than 30 whole
                    ' days have passed.
                    dtMaint = Convert.ToDateTime(Registry.GetKey("LastMaintenanceDate", DateTime.Now.AddDays(-31).ToString(), "", BaseKeys.Application))

                    If Date.Now.Subtract(dtMaint).Days > 30 Then
                        goLog.Post("Executing Maintenance Plan", "", Nothing)
                        goDatabase.Execute("Utility.spTrackMetadataBackup")

                        Using oDT As DataTable = goDatabase.GetDataTable("spGetCatalogs", "DT")

                            If oDT IsNot Nothing AndAlso oDT.Rows.Count > 0 Then

                                ' Deletes per-user Catalogs keys that match no catalog. A key
                                ' matches a label with its spaces removed, ignoring case, so "Road
                                ' Trip" keeps "ROADTRIP". With no rows returned, nothing is
                                ' deleted.
                                For Each sKey As String In Registry.GetKeyItemList("Catalogs", BaseKeys.CurrentUser)
                                    Dim bFound As Boolean = False

                                    For Each dr As DataRow In oDT.Rows

                                        If sKey.ToUpper() = dr("Label").ToString().Replace(" ", "").ToUpper() Then
                                            bFound = True
                                            Exit For
                                            End If
                                        Next

                                    If Not bFound Then
                                        Registry.DeleteKey(sKey, "Catalogs", BaseKeys.CurrentUser)
                                        End If
                                    Next

                                End If

                            End Using

                        ' Saved only when maintenance completes without an exception, so a failed
                        ' run is retried at the next start.
                        Registry.SetKey("LastMaintenanceDate", Date.Now.ToString(), "", BaseKeys.Application)
                        End If

                    goOptions.Telemetry(False)
                    goLog.StopProc("Application Initialization Completed Successfully.", Nothing, ErrorState.None, True)

                Else
                    goLog.StopProc("Application Initialization Cancelled.", Nothing, ErrorState.None, True)
                    End If

            Catch ex As System.Exception

                ' Releases whatever was created so far, closes both logs and cancels startup.
                goLog.StopProc("", ex, ErrorState.Failed, True)
                If gbIsIDE Then
                    Stop
                    End If

                If Not goDatabase Is Nothing Then
                    goDatabase.Dispose()
                    End If

                If Not goPlayer Is Nothing Then
                    goPlayer.Dispose()
                    End If

                CoreDLL.LogFile.StopLog()
                goLog.StopLog("")
                goLog.Dispose()
                oStartup.Cancel = True

                End Try

            End Sub

        ''' <summary>
        ''' Handles application shutdown.
        ''' </summary>
        ''' <param name="sender">
        ''' The Sender. Usually 'Me' unless called from the code.
        ''' </param>
        ''' <param name="oShutdown">
        ''' Event parameters.
        ''' </param>
        <DebuggerStepThrough>
        Private Sub TheEnd(sender As Object, oShutdown As EventArgs) Handles Me.Shutdown

            Try
                goLog.StartProc("ApplicationEvents.TheEnd()")
                Registry.SetKey("LastRun", Date.Now().ToString, "", BaseKeys.Application)
                ' Written on every shutdown, so the next startup skips first-run setup unless
                ' RUNONCE is passed.
                Registry.SetKeyB("RunOnce", True, "", BaseKeys.Application)
                Registry.SetKey("Version", goOptions.Version, "", BaseKeys.Application)
                goOptions.Save()

                If Not goDatabase Is Nothing Then
                    goDatabase.Dispose()
                    End If

                If Not goPlayer Is Nothing Then
                    goPlayer.Dispose()
                    End If

                goLog.StopProc("", Nothing, ErrorState.None, True)

            Catch ex As System.Exception

                goLog.StopProc("", ex, ErrorState.Failed, True)

                If gbIsIDE Then
                    Stop
                    End If

            Finally
                ' Placed in Finally so the logs close even when saving or disposing fails, and
                ' goLog is stopped only after its last StopProc call.
                CoreDLL.LogFile.StopLog()
                goLog.StopLog("")
                goLog.Dispose()
                End Try

            End Sub

#End Region

        End Class

    End Namespace
