Imports Normeto.Debugging
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Public Class Utility

#Region "Build Sproc files"

    Public Function BuildSprocClass(ByVal sReturnSproc As String, ByVal sClassName As String, ByVal sClassInsertSproc As String, ByVal sClassUpdateSproc As String) As String
        Dim dt As DataTable
        Dim sbClass As New System.Text.StringBuilder
        Dim sbProperties As New System.Text.StringBuilder
        Dim sPrefix As String

        ' The stored procedure runs against a fixed local server and database, whatever the
        ' caller's connection is. Only the schema of its result set is used here.
        dt = New Database.SQLServer(".", "Cuesports_dev", True, "", "").GetDataTable(sReturnSproc, "DT")
        sbClass.AppendFormat("Public Class {0} : Inherits CollectionItem" & Environment.NewLine & Environment.NewLine, sClassName)
        sbClass.Append("#Region ""-- General Declares -""" & Environment.NewLine & Environment.NewLine)
        sbProperties.Append("#Region ""-- Properties -""" & Environment.NewLine & Environment.NewLine)
        For Each dc As DataColumn In dt.Columns
            Dim sColumnName As String
            Dim sPropertyType As String
            sColumnName = dc.ColumnName
            ' The exclusion matches whole names in the list only, so a column such as "Lock" or
            ' "Mod" is kept.
            If dc.AutoIncrement = False And ",Locked,Deleted,Created,Modified,".Contains("," & sColumnName & ",") = False Then
                'define sPrefix and sPropertyType
                Select Case dc.DataType.ToString
                    Case "System.Int32", "System.Int16"
                        sPrefix = "i"
                        sPropertyType = "Integer"
                    Case "System.String"
                        sPrefix = "s"
                        sPropertyType = "String"
                    Case "System.DateTime"
                        sPrefix = "dt"
                        sPropertyType = "Date"
                    Case "System.Byte"  'tinyint must be cast as it is bad
                        sPrefix = "i"
                        sPropertyType = "Integer"
                    Case "System.Byte[]"
                        sPrefix = "o"
                        sPropertyType = "Object"

                    ' Types not listed, such as Decimal or Boolean, are generated as String with
                    ' the "s" prefix.
                    Case Else
                        sPrefix = "s"
                        sPropertyType = "String"
                End Select

                ' The field name joins "p", the prefix and the column name. For example, column
                ' Name of type String becomes psName.
                sbClass.AppendFormat("Private p{0}{1} as {2}" & Environment.NewLine, sPrefix, sColumnName, sPropertyType)
                sbProperties.AppendFormat("Public Property {0}() As {1}" & Environment.NewLine, sColumnName, sPropertyType)
                sbProperties.Append("<DebuggerStepThrough()> _" & Environment.NewLine)
                sbProperties.Append("Get" & Environment.NewLine)
                sbProperties.AppendFormat("Return p{0}{1}" & Environment.NewLine, sPrefix, sColumnName)
                sbProperties.Append("End Get" & Environment.NewLine)
                sbProperties.Append("<DebuggerStepThrough()> _" & Environment.NewLine)
                sbProperties.AppendFormat("Set( Value As {0})" & Environment.NewLine, sPropertyType)
                sbProperties.AppendFormat("p{0}{1} = Value" & Environment.NewLine, sPrefix, sColumnName)
                sbProperties.Append("End Set" & Environment.NewLine)
                sbProperties.Append("End Property" & Environment.NewLine & Environment.NewLine)
            End If
        Next
        ' The field region is closed before the properties are appended, so the generated class
        ' lists all fields first.
        sbClass.Append(Environment.NewLine & "#End Region " & Environment.NewLine & Environment.NewLine)
        sbProperties.Append("#End Region " & Environment.NewLine)
        sbClass.Append(sbProperties.ToString)
        sbClass.Append(Environment.NewLine & "End Class")
        Return sbClass.ToString
    End Function


#End Region

#Region "Explorer, File Search"

    ''' <summary>
    ''' Opens a file, folder or link with its associated program, as Process.Start does on Windows; Mono's
    ''' Process.Start can't, so on Unix xdg-open opens it and msiexec.exe /i runs an .msi.
    ''' </summary>
    Public Shared Sub OpenWithProgram(ByVal sPath As String)
        If Environment.OSVersion.Platform <> PlatformID.Unix Then
            Process.Start(sPath)
        ElseIf sPath.EndsWith(".msi", StringComparison.OrdinalIgnoreCase) Then
            Process.Start("msiexec.exe", $"/i ""{sPath.Replace("\"c, "/"c)}""")
        Else
            Process.Start("xdg-open", $"""{sPath.Replace("\"c, "/"c)}""")
        End If
    End Sub

    ''' <summary>
    ''' Calls an Explorer instance pointing to the specified file
    ''' </summary>
    ''' <param name="sFilename">path to file</param>
    Public Sub OpenExplorerToFile(ByVal sFilename As String)
        Try
            goLog.StartProc("Normeto.Utility.OpenExplorerToFile(" & sFilename & ")")
            ' Disposing the Process object releases only its handle. The Explorer window stays
            ' open.
            Using p As New Process
                With p
                    ' Explorer is launched through %windir%, so the call does not depend on PATH.
                    .StartInfo.FileName = Environment.GetEnvironmentVariable("windir") & "\explorer.exe"
                    ' /select opens the parent folder with the file highlighted.
                    .StartInfo.Arguments = String.Format("/select,{0}", sFilename)
                    .Start()
                End With
            End Using
            goLog.StopProc("", Nothing, ErrorState.Notification, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.Notification, True)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub
    ''' <summary>
    ''' Calls an Explorer instance pointing to the dir specified
    ''' </summary>
    ''' <param name="sPath">Path to open in explorer</param>
    Public Function OpenExplorerToPath(ByVal sPath As String) As Boolean
        Try
            goLog.StartProc("Normeto.Utility.OpenExplorerToPath(" & sPath & ")")
            Using p As New Process
                With p
                    .StartInfo.FileName = Environment.GetEnvironmentVariable("windir") & "\explorer.exe"
                    .StartInfo.Arguments = String.Format("/e,{0}", sPath)
                    .Start()
                End With
            End Using
            goLog.StopProc("", Nothing, ErrorState.Notification, True)
            Return True
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.Notification, True)
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Calls an Explorer instance pointing to the root of the machine requested i.e. \\machine
    ''' </summary>
    ''' <param name="sComputer">machine name as looked up in DNS/ARP/network explorer view</param>
    Public Sub OpenExplorerToMachineAsRoot(ByVal sComputer As String)
        Try
            goLog.StartProc("Normeto.Utility.OpenExplorerToMachineAsRoot(" & sComputer & ")")
            Using p As New Process
                With p
                    .StartInfo.FileName = Environment.GetEnvironmentVariable("windir") & "\explorer.exe"
                    ' /root makes the given target the top of the tree, so the user cannot
                    ' navigate above it.
                    .StartInfo.Arguments = String.Format("/e,/root,{0}", sComputer)
                    .Start()
                End With
            End Using
            goLog.StopProc("", Nothing, ErrorState.Notification, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.Notification, True)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub

    ''' <summary>
    ''' Returns an array of files found in the path specified by searching for blind extension name(s)
    ''' </summary>
    ''' <param name="sPaths">CSV or semi-colon delineated list of paths to search in</param>
    ''' <param name="sExtensions">CSV or semi-colon delineated list of extension names to search for</param>
    ''' <param name="eDepth">AllDirectories or TopDirectoryOnly</param>
    ''' <returns>Array of files matching search parameters specified</returns>
    Public Function SearchByExtensions(ByVal sPaths As String, ByVal sExtensions As String, Optional ByVal eDepth As System.IO.SearchOption = IO.SearchOption.AllDirectories) As String()
        Try
            goLog.StartProc(String.Format("Normeto.Utility.SearchByExtensions({0},{1})", sPaths, sExtensions))
            Dim sPathArray(0) As String
            Dim sExtArray(0) As String
            Dim slSources As New List(Of String)
            Dim sEntries() As String = Nothing

            ' A comma takes precedence over a semicolon. In "C:\a,C:\b;C:\c" only the comma
            ' splits, which leaves "C:\b;C:\c" as one path.
            If sPaths.Contains(",") Then
                sPathArray = sPaths.Split(","c)
            ElseIf sPaths.Contains(";") Then
                sPathArray = sPaths.Split(";"c)
            Else
                sPathArray(0) = sPaths
            End If
            If sExtensions.Contains(",") Then
                sExtArray = sExtensions.Split(","c)
            ElseIf sExtensions.Contains(";") Then
                sExtArray = sExtensions.Split(";"c)
            Else
                sExtArray(0) = sExtensions
            End If

            For Each sPath As String In sPathArray
                For Each sExtension As String In sExtArray
                    If eDepth = IO.SearchOption.TopDirectoryOnly Then 'if top only
                        Try
                            ' Each extension is given without the dot, so "txt" becomes "*.txt".
                            sEntries = IO.Directory.GetFiles(sPath, "*." & sExtension, eDepth)
                        Catch ex1 As Exception
                            goLog.Post("", "", ex1)
                            ' An unreadable path is logged and skipped, so the other paths and
                            ' extensions are still searched.
                            sEntries = Nothing
                        End Try
                        If sEntries IsNot Nothing Then slSources.AddRange(sEntries)
                    Else 'if allDirectories
                        'do manual recursion
                        Dim qForDirectories As New Generics.QueueT(Of String)
                        qForDirectories.Push(sPath)
                        While qForDirectories.Count > 0
                            Dim sTestingDir As String = qForDirectories.Pop()
                            Try
                                ' Subdirectories are queued before this folder's files are read.
                                ' If GetDirectories throws, the files of that folder are skipped
                                ' too, but the search continues with the rest of the queue.
                                qForDirectories.Push(IO.Directory.GetDirectories(sTestingDir))
                                sEntries = IO.Directory.GetFiles(sTestingDir, "*." & sExtension, IO.SearchOption.TopDirectoryOnly)
                            Catch ex2 As Exception
                                goLog.Post("", "", ex2)
                                ' The reset is needed because sEntries is shared across
                                ' iterations. Without it, the previous folder's files would be
                                ' added again after a failure.
                                sEntries = Nothing
                            End Try
                            If sEntries IsNot Nothing AndAlso sEntries.Length > 0 Then
                                slSources.AddRange(sEntries)
                            End If
                        End While
                    End If 'if deep scan
                Next
            Next
            goLog.StopProc("", Nothing, ErrorState.Notification, True)
            ' An empty result gives Nothing, not an empty array. A file matched by two extensions
            ' or two overlapping paths is listed twice.
            Return If(slSources.Count = 0, Nothing, slSources.ToArray)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.Notification, True)
            If gbIsIDE Then Debugger.Break()
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns an array of files found in the path specified by searching for regex filename(s)
    ''' </summary>
    ''' <param name="sPaths">CSV or semi-colon delineated list of paths to search in</param>
    ''' <param name="sPatterns">Semi-colon delineated list of regex patterns to search for</param>
    ''' <param name="eDepth">AllDirectories or TopDirectoryOnly</param>
    ''' <returns>Array of files matching search parameters specified</returns>
    Public Function SearchByFilenames(ByVal sPaths As String, ByVal sPatterns As String, Optional ByVal eDepth As System.IO.SearchOption = IO.SearchOption.AllDirectories) As String()
        Try
            goLog.StartProc(String.Format("Normeto.Utility.SearchByFilenames({0},{1})", sPaths, sPatterns))
            Dim sPathArray(0) As String
            Dim sPatternArray(0) As String
            Dim slSources As New List(Of String)
            Dim sEntries() As String = Nothing


            If sPaths.Contains(",") Then
                sPathArray = sPaths.Split(","c)
            ElseIf sPaths.Contains(";") Then
                sPathArray = sPaths.Split(";"c)
            Else
                sPathArray(0) = sPaths
            End If
            ' Patterns split only on semicolons, so a comma inside a regex such as a{1,3} is kept.
            If sPatterns.Contains(";") Then
                sPatternArray = sPatterns.Split(";"c)
            Else
                sPatternArray(0) = sPatterns
            End If

            For Each sPath As String In sPathArray
                ' The Regex is built outside the per-folder Try, so an invalid pattern ends the
                ' whole search through the outer Catch and Nothing is returned.
                For Each sPattern As String In sPatternArray
                    'setup new search pattern as we go along
                    Dim rgPattern As New Regex(String.Format("{0}", sPattern))

                    If eDepth = IO.SearchOption.TopDirectoryOnly Then 'if top only
                        Try
                            ' The pattern is tested against the path GetFiles returns, which
                            ' includes the directory, not just the file name. A pattern anchored
                            ' with ^ therefore has to match from the start of that path.
                            sEntries = IO.Directory.GetFiles(sPath, "*", eDepth).Where(Function(p) rgPattern.IsMatch(p)).ToArray()
                        Catch ex1 As Exception
                            goLog.Post("", "", ex1)
                            sEntries = Nothing
                        End Try
                        If sEntries IsNot Nothing Then slSources.AddRange(sEntries)
                    Else 'if allDirectories
                        'do manual recursion
                        Dim qForDirectories As New Generics.QueueT(Of String)
                        qForDirectories.Push(sPath)
                        While qForDirectories.Count > 0
                            Dim sTestingDir As String = qForDirectories.Pop()
                            Try
                                qForDirectories.Push(IO.Directory.GetDirectories(sTestingDir))
                                sEntries = IO.Directory.GetFiles(sTestingDir, "*", IO.SearchOption.TopDirectoryOnly).Where(Function(p) rgPattern.IsMatch(p)).ToArray()
                            Catch ex2 As Exception
                                goLog.Post("", "", ex2)
                                sEntries = Nothing
                            End Try
                            If sEntries IsNot Nothing AndAlso sEntries.Length > 0 Then
                                slSources.AddRange(sEntries)
                            End If
                        End While
                    End If 'if deep scan
                Next
            Next
            goLog.StopProc("", Nothing, ErrorState.Notification, True)
            Return If(slSources.Count = 0, Nothing, slSources.ToArray)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.Notification, True)
            If gbIsIDE Then Debugger.Break()
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Pauses execution until the file is released or the time runs out
    ''' </summary>
    ''' <param name="sFile">File path to test for lock</param>
    ''' <param name="iTimeout">Number of seconds to wait for the lock to clear</param>
    ''' <returns>True on success (unlocked), False on failure</returns>
    Public Function CheckFileLock(ByVal sFile As String, ByVal iTimeout As Integer) As Boolean
        Try
            goLog.StartProc(String.Format("Normeto.Utility.WaitForFileLockClosed({0},{1})", sFile, iTimeout))

            ' Do...Loop While always tries at least once. iTimeout = 5 allows up to five attempts
            ' about a second apart, and a timeout of zero or less gives one attempt plus one
            ' second of sleep.
            Do
                Try
                    ' An exclusive open succeeds only when no other handle is open on the file. A
                    ' missing file also fails and is retried until the timeout.
                    IO.File.Open(sFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None).Close()
                    goLog.StopProc("", Nothing, ErrorState.Notification, True)
                    Return True  ' We made it!
                Catch ex As Exception
                    System.Threading.Thread.Sleep(1000)
                    iTimeout -= 1
                End Try
            Loop While iTimeout > 0

            Return False

        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.Notification, True)
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try
    End Function

#End Region

#Region "SelectFileDialog, SelectFolderDialog"

    ''' <summary>
    ''' Prompts for a file by displaying a dialogue box limited by the filter passed.
    ''' Provides transparent registry persistence in terms of last used file and directory
    ''' </summary>
    ''' <param name="sMRU">registry entry to store last used file and path</param>
    ''' <param name="sFormName">Form name to associate with this dialog to extrapolate base path</param>
    ''' <param name="sFilter">Pipe delineated series of filters to use to filter valid file types. Default is All Files.</param>
    ''' <param name="sInitialDirectory">String denoting default/initial directory</param>
    ''' <param name="sFilename">String denoting default/suggested filename to start with</param>
    ''' <param name="bMultiSelect">Boolean denoting whether multiple files can be chosen at once/single the file list</param>
    Public Function SelectFileDialog(ByVal sMRU As String, _
                                     Optional ByVal sFormName As String = "Options", _
                                     Optional ByVal sFilter As String = "All Files|*.*", _
                                     Optional ByVal sInitialDirectory As String = "", _
                                     Optional ByVal sFilename As String = "", _
                                     Optional ByVal bMultiSelect As Boolean = False) As String
        Try
            goLog.StartProc(String.Format("Normeto.Utility.SelectFileDialog({0},{1},{2},{3},{4},{5})", sMRU, sFormName, sFilter, sInitialDirectory, sFilename, bMultiSelect))
            Dim sFile As String

            ' The "MRU" suffix is added when missing, so "Export" and "ExportMRU" read and write
            ' the same registry value.
            If sMRU.EndsWith("MRU") = False Then
                sMRU = sMRU & "MRU"
            End If

            If sInitialDirectory.Length = 0 Then 'no initial path sent
                ' The "frm" prefix is stripped only here, not in SelectFolderDialog, so the two
                ' dialogs store frmX under different form names.
                If sFormName.StartsWith("frm") Then sFormName = sFormName.Substring(3)
                sInitialDirectory = Registry.GetKey(sMRU, "", sFormName, BaseKeys.ApplicationForms)
                If sInitialDirectory.Length = 0 Then
                    sInitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                End If
            End If

            sFile = SelectFileDialogEx(sInitialDirectory, sFilter, sFilename, bMultiSelect)
            If sFile.Length > 0 Then 'get the non-filename part of the selected filepath if loading file. If saving get the full path
                If sFile.Contains(";") Then 'multiselect
                    Dim sFirstFile As String = sFile.Substring(0, sFile.IndexOf(";"c) - 1)
                    Registry.SetKey(sMRU, sFirstFile.Substring(0, sFirstFile.LastIndexOf("\"c) + 1), sFormName, BaseKeys.ApplicationForms)
                Else
                    ' Only the directory part, including its trailing backslash, is remembered. A
                    ' path with no backslash stores an empty string.
                    Registry.SetKey(sMRU, sFile.Substring(0, sFile.LastIndexOf("\"c) + 1), sFormName, BaseKeys.ApplicationForms)
                End If
            End If
            goLog.StopProc("", Nothing, ErrorState.Notification, True)
            Return sFile

        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.Notification, True)
            If gbIsIDE Then Debugger.Break()
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Provides an Open File Dialog Box for you
    ''' </summary>
    ''' <param name="sInitialDirectory">Start path for search</param>
    ''' <param name="sFilter">Filter for which files to show</param>
    ''' <returns>Selected file/s</returns>
    <DebuggerStepThrough()> _
    Public Function SelectFileDialogEx(Optional ByVal sInitialDirectory As String = "", _
                                       Optional ByVal sFilter As String = "All Files|*.*", _
                                       Optional ByVal sFilename As String = "", _
                                       Optional ByVal bMultiSelect As Boolean = False) As String
        Try
            goLog.StartProc(String.Format("Normeto.Utility.SelectFileDialogEx({0},{1},{2},{3})", sInitialDirectory, sFilter, sFilename, bMultiSelect))
            Dim sFile As String = ""

            If sInitialDirectory.Length > 0 Then
                sInitialDirectory = sInitialDirectory.TrimEnd("\"c)
                ' This walks up at most three levels to find an existing folder. For C:\a\b\c\d\e
                ' it tries ...\e, ...\d and ...\c, then passes C:\a\b on without checking it.
                For i As Integer = 1 To 3
                    If IO.Directory.Exists(sInitialDirectory) Then Exit For
                    If sInitialDirectory.LastIndexOf("\"c) < 0 Then Exit For
                    sInitialDirectory = sInitialDirectory.Substring(0, sInitialDirectory.LastIndexOf("\"c))
                Next
            End If

            Using dlgOFD As New OpenFileDialog
                With dlgOFD
                    ' Leaving CheckFileExists off lets a name that does not exist yet be typed, so
                    ' the same dialog serves as a save target.
                    .CheckFileExists = False
                    .CheckPathExists = True
                    .Multiselect = bMultiSelect
                    .FileName = sFilename
                    .Filter = sFilter
                    .InitialDirectory = sInitialDirectory
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        If bMultiSelect Then
                            ' Multiple selections come back as one string joined with semicolons,
                            ' and callers split it again.
                            sFile = String.Join(";", .FileNames)
                        Else
                            sFile = .FileName
                        End If
                    End If
                End With
            End Using
            goLog.StopProc("", Nothing, ErrorState.Notification, True)
            Return sFile
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.Notification, True)
            If gbIsIDE Then Debugger.Break()
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Prompts for a folder by displaying a dialogue box limiting to Folder paths.
    ''' Provides transparent registry persistence in terms of last used file and directory
    ''' </summary>
    ''' <param name="sMRU">registry entry to store last used file and path</param>
    ''' <param name="sFormName">Form name to associate with this dialog to extrapolate base path</param>
    ''' <param name="sInitialDirectory">String denoting default/initial directory</param>
    <DebuggerStepThrough()> _
    Public Function SelectFolderDialog(ByVal sMRU As String, _
                                       Optional ByVal sFormName As String = "Options", _
                                       Optional ByVal sInitialDirectory As String = "") As String
        Try
            goLog.StartProc(String.Format("Normeto.Utility.SelectFolderDialog({0},{1},{2})", sMRU, sFormName, sInitialDirectory))
            Dim sFolder As String

            If sMRU.EndsWith("MRU") = False Then
                sMRU = sMRU & "MRU"
            End If

            If sInitialDirectory.Length = 0 Then 'no initial path sent
                sInitialDirectory = Registry.GetKey(sMRU, "", sFormName, BaseKeys.ApplicationForms)
                If sInitialDirectory.Length = 0 Then
                    sInitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                End If
            End If

            sFolder = SelectFolderDialogEx(sInitialDirectory)
            If sFolder.Length > 0 Then 'get the path of the selected directory to be loading from the bottom or saving from the top
                Registry.SetKey(sMRU, sFolder, sFormName, BaseKeys.ApplicationForms)
            End If
            goLog.StopProc("", Nothing, ErrorState.Notification, True)
            Return sFolder

        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.Notification, True)
            If gbIsIDE Then Debugger.Break()
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Provides an Open Folder Dialog Box for you
    ''' </summary>
    ''' <param name="sInitialDirectory">Start path for search</param>
    ''' <returns>Selected folder</returns>
    <DebuggerStepThrough()> _
    Public Function SelectFolderDialogEx(Optional ByVal sInitialDirectory As String = "") As String
        Try
            goLog.StartProc(String.Format("Normeto.Utility.SelectFolderDialogEx({0})", sInitialDirectory))
            Dim sFolder As String = ""

            If sInitialDirectory.Length > 0 Then
                sInitialDirectory = sInitialDirectory.TrimEnd("\"c)
                For i As Integer = 1 To 3
                    If IO.Directory.Exists(sInitialDirectory) Then Exit For
                    If sInitialDirectory.LastIndexOf("\"c) < 0 Then Exit For
                    sInitialDirectory = sInitialDirectory.Substring(0, sInitialDirectory.LastIndexOf("\"c))
                Next
            End If

            Using dlgOFD As New OpenFileDialog
                With dlgOFD
                    .CheckFileExists = False
                    .CheckPathExists = True
                    ' An OpenFileDialog stands in for a folder picker. The placeholder name and
                    ' the "*." filter let the user confirm a folder without picking a real file.
                    .FileName = "Use this Folder"
                    .Filter = "Folders|*."
                    .InitialDirectory = sInitialDirectory
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' The typed name is discarded and only the folder is returned, with a
                        ' trailing backslash, e.g. "C:\Data\".
                        sFolder = .FileName.Substring(0, .FileName.LastIndexOfAny({"\"c, IO.Path.DirectorySeparatorChar}) + 1)
                    End If
                End With
            End Using
            goLog.StopProc("", Nothing, ErrorState.Notification, True)
            Return sFolder
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.Notification, True)
            If gbIsIDE Then Debugger.Break()
            Return ""
        End Try
    End Function

#End Region

#Region "Common"

    ''' <summary>
    ''' Nullsafe utility/cast replacement
    ''' </summary>
    ''' <param name="Item">Object to cast safely</param>
    ''' <param name="DefaultIfNull">Default value in the event of a null response. 
    ''' Optional. If omitted and object is null, nothing is returned</param>
    ''' <returns>object in a clean, usable state</returns>
    ''' <remarks>This function also operates as a cast for primitive types</remarks>
    Public Shared Function NullSafe(ByVal Item As Object, Optional ByVal DefaultIfNull As Object = Nothing) As Object
        'nullsafe : if the object is null, return the default null return item
        If Item Is Nothing OrElse Item Is DBNull.Value Then
            ' Both Nothing and DBNull.Value take the default.
            Return DefaultIfNull
        End If

        'the object is already appropriately typed then return it
        If IsDate(Item.GetType) Or IsDecimal(Item.GetType) Or IsNumber(Item.GetType) Or IsBoolean(Item.GetType) Then
            ' Dates, the numeric types IsNumber lists and Booleans keep their type. Everything
            ' else, including enums, Byte and Char, is returned as its ToString text.
            Return Item
        End If

        'string
        Return Item.ToString

    End Function


    ''' <summary>
    ''' Determines the identity of Date types
    ''' </summary>
    ''' <param name="type">reference  Type</param>
    ''' <returns>Boolean value</returns>
    ''' <remarks>instead of Type.GetType(Type), call Microsoft.VisualBasic.TypeOf(Type)</remarks>
    <DebuggerStepThrough()> _
    Public Shared Function IsDate(ByRef type As System.Type) As Boolean
        Dim b As Boolean = False
        If type Is GetType(Date) OrElse type Is GetType(DateTime) Then
            b = True
        End If
        Return b
    End Function
    ''' <summary>
    ''' Determines the identity of fixed point and floating point integer variable types
    ''' </summary>
    ''' <param name="type">reference  Type</param>
    ''' <returns>Boolean value</returns>
    ''' <remarks>instead of Type.GetType(Type), call Microsoft.VisualBasic.TypeOf(Type)</remarks>
    <DebuggerStepThrough()> _
    Public Shared Function IsNumber(ByRef type As System.Type) As Boolean
        Dim b As Boolean = False
        ' Byte and SByte are not in this list, so NullSafe turns them into strings and
        ' GetSystemType reports them as "Object".
        If type Is GetType(Decimal) OrElse type Is GetType(Double) OrElse type Is GetType(Int16) OrElse type Is GetType(Int32) OrElse _
        type Is GetType(Int64) OrElse type Is GetType(Integer) OrElse type Is GetType(Long) OrElse type Is GetType(Short) OrElse type Is GetType(Single) OrElse type Is GetType(UInt16) OrElse type Is GetType(UInt32) OrElse type Is GetType(UInt64) OrElse type Is GetType(UInteger) OrElse type Is GetType(ULong) OrElse type Is GetType(UShort) Then
            b = True
        End If
        Return b
    End Function
    ''' <summary>
    ''' Determines the identity of floating point integer variable types
    ''' </summary>
    ''' <param name="type">reference  Type</param>
    ''' <returns>Boolean value</returns>
    ''' <remarks>instead of Type.GetType(Type), call Microsoft.VisualBasic.TypeOf(Type)</remarks>
    <DebuggerStepThrough()> _
    Public Shared Function IsDecimal(ByRef type As System.Type) As Boolean
        Dim b As Boolean = False
        If type Is GetType(Decimal) OrElse type Is GetType(Double) Then
            b = True
        End If
        Return b
    End Function
    ''' <summary>
    ''' Determines the identity of Boolean variable types
    ''' </summary>
    ''' <param name="type">reference  Type</param>
    ''' <returns>Boolean value</returns>
    ''' <remarks>instead of Type.GetType(Type), call Microsoft.VisualBasic.TypeOf(Type)</remarks>
    <DebuggerStepThrough()> _
    Public Shared Function IsBoolean(ByRef type As Type) As Boolean
        Dim b As Boolean = False
        If type Is GetType(Boolean) Then
            b = True
        End If
        Return b
    End Function
    ''' <summary>
    ''' Determines if variable belongs to the group of members usually not expanded for display
    ''' </summary>
    ''' <param name="type">reference  Type</param>
    ''' <returns>Boolean value</returns>
    ''' <remarks>instead of Type.GetType(Type), call Microsoft.VisualBasic.TypeOf(Type)</remarks>
    <DebuggerStepThrough()> _
    Public Shared Function IsSystemType(ByRef type As System.Type) As Boolean
        ' This is the set of types that are shown as values rather than expanded into their
        ' members.
        Return Normeto.Utility.IsNumber(type) OrElse Normeto.Utility.IsDate(type) OrElse Normeto.Utility.IsBoolean(type) OrElse type Is GetType(String)
    End Function
    ''' <summary>
    ''' Determines the identity of String variable types
    ''' </summary>
    ''' <param name="type">reference  Type</param>
    ''' <returns>Boolean value</returns>
    ''' <remarks>instead of Type.GetType(Type), call Microsoft.VisualBasic.TypeOf(Type)</remarks>
    <DebuggerStepThrough()> _
    Public Shared Function IsString(ByRef type As System.Type) As Boolean
        Dim b As Boolean = False
        If type Is GetType(String) Then
            b = True
        End If
        Return b
    End Function
    ''' <summary>
    ''' Determines the identity of classed variables implementing ICollection
    ''' </summary>
    ''' <param name="type">reference  Type</param>
    ''' <returns>Boolean value</returns>
    ''' <remarks>instead of Type.GetType(Type), call Microsoft.VisualBasic.TypeOf(Type)</remarks>
    <DebuggerStepThrough()> _
    Public Shared Function IsCollection(ByRef type As System.Type) As Boolean
        Dim b As Boolean = False
        If type.IsGenericType Then
            ' The match is on the generic definition's name, so SortedList and LinkedList also
            ' count. Non-generic ArrayList does not.
            If type.GetGenericTypeDefinition.Name.Contains("List") Then
                b = True
            End If
        End If
        Return b
    End Function
    ''' <summary>
    ''' Determines the identity of variables implementing Dictionary
    ''' </summary>
    ''' <param name="type">reference Type</param>
    ''' <returns>Boolean value</returns>
    ''' <remarks>instead of Type.GetType(Type), call Microsoft.VisualBasic.TypeOf(Type)</remarks>
    <DebuggerStepThrough()> _
    Public Shared Function IsDictionary(ByRef type As System.Type) As Boolean
        Dim b As Boolean = False
        If type.IsGenericType Then
            ' Any generic definition whose name contains "Dictionary" matches, e.g.
            ' SortedDictionary.
            If type.GetGenericTypeDefinition.Name.Contains("Dictionary") Then
                b = True
            End If
        End If
        Return b
    End Function
    ''' <summary>
    ''' Determines the identity of variables implementing Nullable Type
    ''' </summary>
    ''' <param name="type">reference  Type</param>
    ''' <returns>Boolean value</returns>
    ''' <remarks>instead of Type.GetType(Type), call Microsoft.VisualBasic.TypeOf(Type)</remarks>
    <DebuggerStepThrough()> _
    Public Shared Function IsNullable(ByRef type As System.Type) As Boolean
        If type.IsGenericType Then
            If type.GetGenericTypeDefinition.Name.Contains("Nullable") Then
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Determines the identity of Array variable types
    ''' </summary>
    ''' <param name="type">reference  Type</param>
    ''' <returns>Boolean value</returns>
    ''' <remarks>instead of Type.GetType(Type), call Microsoft.VisualBasic.TypeOf(Type)</remarks>
    <DebuggerStepThrough()> _
    Public Shared Function IsArray(ByRef type As System.Type) As Boolean
        If type.IsArray Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Determines the identity of enumerated types
    ''' </summary>
    ''' <param name="type">reference Type</param>
    ''' <returns>Boolean value</returns>
    <DebuggerStepThrough()> _
    Public Shared Function IsEnum(ByRef type As System.Type) As Boolean
        Return type.IsEnum()
    End Function
    ''' <summary>
    ''' Returns the type of a defined type (or nullable type)
    ''' </summary>
    ''' <param name="type">reference  Type</param>
    ''' <returns>type string</returns>
    ''' <remarks>instead of TypeName(obj), call Microsoft.VisualBasic.TypeName(obj)</remarks>
    Public Shared Function GetSystemType(ByVal type As System.Type) As String
        Dim sType As String = "Object"

        ' A Nullable is unwrapped one level first, so Integer? reports "Integer".
        If IsNullable(type) Then type = type.GetGenericArguments()(0)
        ' IsDecimal is tested before IsNumber because Decimal and Double are in both. Checked the
        ' other way round they would report "Integer". Single is not in IsDecimal, so it reports
        ' "Integer".
        If IsDate(type) Then
            sType = "Date"
        ElseIf IsBoolean(type) Then
            sType = "Boolean"
        ElseIf IsDecimal(type) Then 'decimal before number
            sType = "Decimal"
        ElseIf IsNumber(type) Then
            sType = "Integer"
        ElseIf IsString(type) Then
            sType = "String"
        ElseIf IsArray(type) Then
            sType = "Array"
        ElseIf IsEnum(type) Then
            sType = "Enum"
        ElseIf IsDictionary(type) Then
            sType = "Dictionary"
        ElseIf IsCollection(type) Then
            ' The element type is resolved recursively. List(Of Date) gives "Collection(Of Date)",
            ' List(Of Object) gives "Collection", and List(Of List(Of Integer)) gives
            ' "Collection(Of Collection(Of Integer))".
            Dim sColType As String = GetSystemType(type.GetGenericArguments()(0))
            If sColType = "Object" Then
                sType = "Collection"
            Else
                sType = "Collection(Of " & sColType & ")"
            End If
        End If

        Return sType
    End Function

#End Region

#Region "Updates and Validation"
    ''' <summary>
    ''' Checks for the latest version of the current product
    ''' </summary>
    ''' <param name="iProductID">Current Product ID</param>
    ''' <param name="sVersion">Current Version of code</param>
    ''' <returns>Response of the upgrade check service</returns>
    Public Function UpgradeCheck(ByVal iProductID As Integer, _
                                        ByVal sVersion As String) As String
        ' Unlike the rest of this class, nothing is caught here. Network and HTTP errors reach the
        ' caller.
        Using resp As System.Net.WebResponse = System.Net.WebRequest.Create( _
            String.Format("http://www.normeto.example/upgradecheck.asp?productid={0}&version={1}", iProductID, sVersion)).GetResponse()
            Using sr As New IO.StreamReader(resp.GetResponseStream)
                Return sr.ReadToEnd()
            End Using
        End Using
    End Function

    Private Function ValidateWindowsUser(ByVal Domain As String, ByVal Username As String, ByVal Password As String) As Boolean
        Return True
    End Function
#End Region

#Region "Compression"
    ''' <summary>
    ''' zips specified file to a gz based file - will be locked until complete
    ''' </summary>
    ''' <param name="sFile">File to compress</param>
    ''' <param name="sZipFile">Target gz file</param>
    ''' <remarks>If requiring multiple files to be coagulated into a single zip, see supporting code in 3Express</remarks>
    <DebuggerStepThrough()> _
    Public Function Zip(ByVal sFile As String, _
                     ByVal sZipFile As String) As Boolean
        Try
            Dim iMaxChunk As Integer = 640000 '640k
            ' A VB array bound is the upper index, so byData has 640001 elements. Each Read asks
            ' for at most 640000 of them.
            Dim byData(iMaxChunk) As Byte
            Dim dtStartTime As Date = Date.Now
            Dim iMaxTime As Integer = 300 '300 seconds = 5 minutes

            'if the file exists prepare the streams and get to it..
            Using fsInput As New System.IO.FileStream(sFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                ' File.Create overwrites an existing target.
                Using fsOutput As System.IO.FileStream = IO.File.Create(sZipFile)
                    ' With leaveOpen False, closing gz also closes fsOutput. gz must close first
                    ' so the gzip trailer is flushed before the file is closed.
                    Using gz As New IO.Compression.GZipStream(fsOutput, System.IO.Compression.CompressionMode.Compress, False)
                        Dim iReadCount As Integer
                        Do
                            iReadCount = fsInput.Read(byData, 0, iMaxChunk)
                            If iReadCount = 0 Then Exit Do '-- finished successfully
                            gz.Write(byData, 0, iReadCount) 'write as many bytes as read in increment stream pointers forward
                            Dim dtTimer As Date = Date.Now
                            Dim tsElapsedTime As TimeSpan = dtTimer.Subtract(dtStartTime)
                            If tsElapsedTime.Seconds >= iMaxTime Then
                                '-- this might leave us hanging in errortown, user should do checks using the .Net fileinfo helper
                                Exit Do
                            End If
                        Loop
                        gz.Close()
                    End Using
                    fsOutput.Close()
                End Using
                fsInput.Close()
            End Using
            Return True

        Catch ex As Exception
            goLog.StartStopProc("Normeto.Utility.WinZip()", "", ex, ErrorState.Notification, True)
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try
    End Function
    <DebuggerStepThrough()> _
    Public Function UnZip(ByVal sZipFile As String, _
                         ByVal sTargetFile As String) As Boolean
        Try
            Dim iMaxChunk As Integer = 640000 '640k
            Dim byData(iMaxChunk) As Byte
            Dim dtStartTime As Date = Date.Now
            Dim iMaxTime As Integer = 300 '300 seconds = 5 minutes

            'if the file exists prepare the streams and get to it..
            Using fsInput As System.IO.FileStream = New IO.FileStream(sZipFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                ' The input is read as gzip, and a file that is not valid gzip throws here or on
                ' the first Read. In that case False is returned, and a partly written target may
                ' remain.
                Using gz As New IO.Compression.GZipStream(fsInput, IO.Compression.CompressionMode.Decompress, False)
                    Using fsOutput As System.IO.FileStream = IO.File.Create(sTargetFile)
                        Dim iReadCount As Integer
                        Do
                            iReadCount = gz.Read(byData, 0, iMaxChunk)
                            If iReadCount = 0 Then Exit Do '-- finished successfully
                            fsOutput.Write(byData, 0, iReadCount) 'write as many bytes as read in increment stream pointers forward
                            Dim dtTimer As Date = Date.Now
                            Dim tsElapsedTime As TimeSpan = dtTimer.Subtract(dtStartTime)
                            If tsElapsedTime.Seconds >= iMaxTime Then
                                '-- this might leave us hanging in errortown, user should do checks using the .Net fileinfo helper
                                Exit Do
                            End If
                        Loop
                        fsOutput.Close()
                    End Using
                    gz.Close()
                End Using
                fsInput.Close()
            End Using
            Return True

        Catch ex As Exception
            goLog.StartStopProc("Normeto.Utility.WinZip()", "", ex, ErrorState.Notification, True)
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try
    End Function

#End Region

#Region "Utility Pages - HexGen, FolderCompare"

    <DebuggerStepThrough()> _
    Public Function GenerateHex2DecPage() As String
        Dim sb As New Text.StringBuilder

        sb.Append("<table cellpadding=15 cellspacing=0 border=1 border-color=gainsboro>")

        ' Values are grouped 16 to an inner table, with four groups per outer row. At i = 16 the
        ' previous group closes and a new one opens with the headers "16-31" and "10-1F".
        For i As Integer = 0 To 255
            If i Mod 16 = 0 Then  'starting new line
                If i <> 0 Then sb.Append("</table cellpadding=4 cellspacing=0></td>")
                If i Mod 64 = 0 Then
                    If i <> 0 Then sb.Append("</tr>")
                    sb.Append("<tr>")
                End If
                sb.Append("<td align=center><table>")
                sb.Append("<tr><td colspan=2><B>D: </b>" & i.ToString & "-" & (i + 15).ToString & "</td></tr>")
                sb.Append("<tr><td colspan=2><b>X: </b>" & i.ToString("X") & "-" & (i + 15).ToString("X") & "</td></tr>")
                sb.Append("<tr><td align=center><b>Dec</b></td><td><b>Hex</b></td></tr>")
            End If
            ' Row colours alternate by parity.
            If i Mod 2 = 0 Then
                sb.Append("<tr><td align=center style='font-weight:bold;background-color:black;color:white;'>" & i.ToString & "</td><td align=center style='font-weight:bold;background-color:white;color:black;'>" & i.ToString("X") & "</td></tr>")
            Else
                sb.Append("<tr><td align=center style='font-weight:bold;background-color:dimgray;color:white;'>" & i.ToString & "</td><td align=center style='font-weight:bold;background-color:gainsboro;color:black;'>" & i.ToString("X") & "</td></tr>")
            End If
        Next
        sb.Append("</table></td></tr>")
        sb.Append("</table>")
        Return sb.ToString

    End Function

    <DebuggerStepThrough()> _
    Public Function CompareFolders(ByVal sSourcePath As String, _
                                   ByVal sTargetPath As String) As DataTable
        Dim sLine As String = ""
        Dim sPath As String = ""
        Dim sFilename As String = ""
        Dim sSize As String = ""
        Dim dtLastModified As Date = Nothing
        Dim sProcessing As String = ""
        Dim dba As New Database.SQLServer(".", "Utility", True, "", "")


        ' Both tables are emptied first so the comparison reflects only the two listings passed
        ' in. Every call shares these same two tables.
        dba.Execute("truncate table CFSource;Truncate TABLE CFTarget")

        For i As Integer = 1 To 2
            If i = 1 Then
                sProcessing = sSourcePath
            Else
                sProcessing = sTargetPath
            End If

            ' sSourcePath and sTargetPath are text files, not folders. They hold saved listings
            ' laid out like cmd dir /s output.
            Using sr As New IO.StreamReader(sProcessing)
                sLine = sr.ReadLine() 'get past <-- switch -->
                sLine = sr.ReadLine() 'get past Media in Drive
                sLine = sr.ReadLine() 'get past blank
                ' The fourth line is the first " Directory of " header. Its 14-character prefix is
                ' dropped and a trailing backslash is ensured, so "C:\Data" becomes "C:\Data\".
                sPath = sr.ReadLine.Substring(14)  'container
                sPath += If(sPath.EndsWith("\"), "", "\")
                While sr.EndOfStream = False
                    sLine = sr.ReadLine
                    If sLine = "" Then Continue While
                    If sLine.Contains("<DIR>") Then Continue While
                    If sLine.Contains("#recycle") Then Continue While
                    ' Every later directory header replaces sPath, and the blank line after it is
                    ' consumed here.
                    If sLine.Contains("Directory of") Then
                        sPath = sLine.Substring(14)  'container
                        sPath += If(sPath.EndsWith("\"), "", "\")
                        sLine = sr.ReadLine 'get past blank
                        Continue While
                    End If
                    ' The per-directory summary line is skipped, and so is the line that follows
                    ' it.
                    If sLine.Contains("File(s)") Then
                        sLine = sr.ReadLine 'read value into bit bucket
                        Continue While
                    End If
                    ' The grand total marks the end of the listing. Anything after it is ignored.
                    If sLine.Contains("Total Files") Then Exit While
                    ' The parse relies on fixed columns: the date in characters 0-19, the size in
                    ' 22-37 and the name from 39 on. Any line shorter than 39 characters throws,
                    ' and because nothing catches it here the exception reaches the caller.
                    sFilename = sLine.Substring(39)
                    sSize = sLine.Substring(22, 16).Trim
                    ' Date.Parse uses the current culture, so the listing must have been produced
                    ' under a matching date format.
                    dtLastModified = Date.Parse(sLine.Substring(0, 20))
                    ' Each file row goes into CFSource on the first pass and CFTarget on the
                    ' second. Single quotes are doubled so names like O'Brien.txt stay inside the
                    ' SQL string literals. Modified is written with the current culture's
                    ' Date.ToString format.
                    dba.Execute(String.Format("INSERT INTO {0} (URI, Path, [File], Size, Modified) VALUES ('{1}','{2}','{3}','{4}','{5}')", If(i = 1, "CFSource", "CFTarget"), (sPath & sFilename).Replace("'", "''"), sPath.Replace("'", "''"), sFilename.Replace("'", "''"), sSize.Replace("'", "''"), dtLastModified.ToString))
                End While
            End Using
        Next

        Using dt As DataTable = dba.GetDataTable("spCFGetDifferentFiles", "DT")
            Return dt
        End Using

    End Function
    <DebuggerStepThrough()> _
    Public Function FormatDataSize(ByVal iByteCount As Long) As String
        Dim sSize As String = ""
        ' Sizes truncate to whole units. 1536 gives "1 KB", and 5,000,000 gives 4882 KB and then
        ' "4 MB".
        If iByteCount < 1024 Then
            sSize = String.Format("{0} bytes", iByteCount)
        Else
            If iByteCount \ 1024 < 1024 Then 'kb
                sSize = String.Format("{0} KB", iByteCount \ 1024)
            Else
                If iByteCount \ 1024 \ 1024 < 1024 Then 'mb
                    sSize = String.Format("{0} MB", iByteCount \ 1024 \ 1024)
                Else
                    ' At 1024 GB or more none of the branches apply and an empty string is
                    ' returned.
                    If iByteCount \ 1024 \ 1024 \ 1024 < 1024 Then  'gb
                        sSize = String.Format("{0} GB", iByteCount \ 1024 \ 1024 \ 1024) 'tera not supported
                    End If
                End If
            End If
        End If
        Return sSize
    End Function
    <DebuggerStepThrough()> _
    Private Function FormatDataSpeed(ByVal iByteSpeed As Double) As String
        Dim sSpeed As String = ""

        ' Speeds keep their fractions, so 1536 gives "1.5 KB/s". At 1024 GB/s or more an empty
        ' string is returned.
        If iByteSpeed < 1024 Then 'bps
            sSpeed = String.Format("{0} bytes/s", iByteSpeed)
        Else
            If iByteSpeed / 1024 < 1024 Then 'kbps
                sSpeed = String.Format("{0} KB/s", iByteSpeed / 1024)
            Else
                If (iByteSpeed / 1024) / 1024 < 1024 Then 'mbps
                    sSpeed = String.Format("{0} MB/s", (iByteSpeed / 1024) / 1024)
                Else
                    If ((iByteSpeed / 1024) / 1024) / 1024 < 1024 Then 'gbps
                        sSpeed = String.Format("{0} GB/s", ((iByteSpeed / 1024) / 1024) / 1024)
                    End If
                End If
            End If
        End If
        Return sSpeed
    End Function

#End Region

End Class
