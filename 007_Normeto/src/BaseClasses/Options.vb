' Sets up shared application settings and compares version numbers. OptionsBase works out per-user
' and machine-wide data folders and a version string as soon as it is built, holds command-line
' switches parsed into a dictionary, and moves the database connection settings between the
' registry and its ConnectionProperties. It encrypts them on Save and decrypts them on Load,
' passing the current Windows user name both times. Version parses a four-part dotted string into
' year, major, minor and revision and reports whether another version is newer, older or equal.
Imports Normeto.BaseClasses
Imports Normeto.Database

Namespace BaseClasses

    ' Note: paths should end in \ to sure calls to this don't break it by not using it

    Public Class OptionsBase

        <DebuggerStepThrough>
        Sub New()
            ' Paths and Version are filled here, before the body of any inheriting constructor or
            ' Load runs, so they are ready for later use.
            LoadGlobals()
        End Sub

        Private Function LoadGlobals() As Boolean
            Try
                ' IDE runs use a separate folder name, so their files stay apart from an installed
                ' build's. Every path ends in "\", for example LocalApplicationData & "\Normeto\"
                ' & ProductName & "\", so file names can be appended directly.
                Dim sAppDir As String = If(gbIsIDE, "\NormetoIDE\", "\Normeto\") & My.Application.Info.ProductName & "\"
                ' LocalApplicationData is per user and CommonApplicationData is shared by all
                ' users of the machine; both get the same app folder suffix.
                psAppPath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & sAppDir
                psDesktopPath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\"
                psEXEPath = My.Application.Info.DirectoryPath & "\"
                psProgramDataPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & sAppDir

                ' Make sure the app folder exists
                Try
                    If Not IO.Directory.Exists(psAppPath) Then
                        IO.Directory.CreateDirectory(psAppPath)
                    End If
                Catch ex As Exception
                    ' If the folder cannot be created, the path falls back to the executable's
                    ' folder, which also ends in "\".
                    psAppPath = psEXEPath
                End Try

                ' Make sure the app data folder exists
                Try
                    If Not IO.Directory.Exists(psProgramDataPath) Then
                        IO.Directory.CreateDirectory(psProgramDataPath)
                    End If
                Catch ex As Exception
                    psProgramDataPath = psEXEPath
                End Try

                With My.Application.Info.Version
                    Me.Version = $"{ .Major.ToString("00")}.{ .Minor.ToString("00")}.{ .Build.ToString("00")}.{ .Revision.ToString}"
                End With

                Return True
            Catch ex As Exception
                ' Failures here are not passed to goLog, only broken into under the IDE, and the
                ' constructor ignores the False result.
                If gbIsIDE Then Debugger.Break()
                Return False
            End Try
        End Function

#Region "Base properties, usually set in inheriting class"

        Protected peConfigType As ConfigTypes = ConfigTypes.XML

        Protected psCommandLine As String = ""
        ''' <summary>
        ''' Keys are switch names in upper case and values are the text after them; the whole
        ''' dictionary is replaced each time CommandLineString is set.
        ''' </summary>
        Protected paCommandLine As New Dictionary(Of String, String)

        Protected psAppPath As String = ""
        Protected psDesktopPath As String = ""
        Protected psEXEPath As String = ""
        Protected psProgramDataPath As String = ""

        Protected pbHasTrayIcon As Boolean = False
        Protected pbHasIdleShutdown As Boolean = False

#End Region

#Region "Standard, internals"

        Protected poSQL As New ConnectionProperties

#End Region

#Region "Version checking"

        Protected pbUpdateCheck As Boolean = True
        Protected piUpdateCheckFrequency As Integer = 30
        Protected psUpdatePath As String = "http://updates.example/software/?s={0}&v={1}"

        Public Property Version() As String = ""
        Public Property RunOnce() As Boolean = False
        Public Property LastRun() As DateTime = DateTime.MinValue

#End Region

        Protected pbDirty As Boolean = False

#Region "Sub-collections"
#End Region

#Region "Properties"

        Public ReadOnly Property CommandLine() As Dictionary(Of String, String)
            <DebuggerStepThrough>
            Get
                Return paCommandLine
            End Get
        End Property
        ''' <summary>
        ''' The getter returns the raw string and ignores bStripQuotes; setting the property
        ''' reparses it, so the quote option only matters on assignment.
        ''' </summary>
        Public Property CommandLineString(Optional bStripQuotes As Boolean = False) As String
            <DebuggerStepThrough>
            Get
                Return psCommandLine
            End Get
            <DebuggerStepThrough>
            Set(ByVal Value As String)
                Me.psCommandLine = Value
                Me.paCommandLine = ParseCommandLine(psCommandLine, bStripQuotes)
            End Set
        End Property

        Public Property AppPath() As String
            <DebuggerStepThrough>
            Get
                Return Me.psAppPath
            End Get
            <DebuggerStepThrough>
            Set(ByVal Value As String)
                Me.psAppPath = Value
            End Set
        End Property
        Public Property DesktopPath() As String
            <DebuggerStepThrough>
            Get
                Return Me.psDesktopPath
            End Get
            <DebuggerStepThrough>
            Set(ByVal Value As String)
                Me.psDesktopPath = Value
            End Set
        End Property
        Public Property EXEPath() As String
            <DebuggerStepThrough>
            Get
                Return Me.psEXEPath
            End Get
            <DebuggerStepThrough>
            Set(ByVal Value As String)
                Me.psEXEPath = Value
            End Set
        End Property
        Public Property ProgramDataPath() As String
            <DebuggerStepThrough>
            Get
                Return Me.psProgramDataPath
            End Get
            <DebuggerStepThrough>
            Set(ByVal Value As String)
                Me.psProgramDataPath = Value
            End Set
        End Property

        Public Property HasIdleShutdown() As Boolean
            <DebuggerStepThrough>
            Get
                Return Me.pbHasIdleShutdown
            End Get
            <DebuggerStepThrough>
            Set(ByVal Value As Boolean)
                Me.pbHasIdleShutdown = Value
            End Set
        End Property
        Public Property HasTrayIcon() As Boolean
            <DebuggerStepThrough>
            Get
                Return Me.pbHasTrayIcon
            End Get
            <DebuggerStepThrough>
            Set(ByVal Value As Boolean)
                Me.pbHasTrayIcon = Value
            End Set
        End Property

        Public Property SQL() As ConnectionProperties
            Get
                Return Me.poSQL
            End Get
            Set(ByVal Value As ConnectionProperties)
                Me.poSQL = Value
            End Set
        End Property

#End Region

#Region "Load settings"

        <DebuggerStepThrough>
        Public Overridable Function Load() As Boolean
            Try

                With poSQL
                    ' The stored Server value decides whether a database is configured at all;
                    ' when it is empty the other connection fields keep their current values. The
                    ' check runs on the stored, still encrypted text.
                    .Server = Registry.GetKey("Server", .Server, "Database", BaseKeys.System)

                    If .Server.Length > 0 Then

                        .Database = Registry.GetKey("Database", .Database, "Database", BaseKeys.System)
                        .WinAuth = Registry.GetKeyB("WinAuth", .WinAuth, "Database", BaseKeys.System)

                        .User = Registry.GetKey("User", .User, "Database", BaseKeys.System)
                        .Password = Registry.GetKey("Password", .Password, "Database", BaseKeys.System)

                        ' Decrypt

                        Try

                            Using oEncrypt As New Encryption()
                                ' Each value is decrypted with the Windows user name, the same
                                ' argument Save passes to Encrypt, so settings are read back with
                                ' the name they were written under.
                                .Server = oEncrypt.Decrypt(.Server, Environment.UserName, True)
                                .Database = oEncrypt.Decrypt(.Database, Environment.UserName, True)
                                .User = oEncrypt.Decrypt(.User, Environment.UserName, True)
                                .Password = oEncrypt.Decrypt(.Password, Environment.UserName, True)
                            End Using

                        Catch ex As Exception
                            ' One failed decryption blanks all four text fields and turns off
                            ' Windows authentication, so no half-decrypted connection is kept.
                            .Server = ""
                            .Database = ""
                            .User = ""
                            .Password = ""
                            .WinAuth = False
                        End Try

                    End If
                End With

                ' LastRun is read after the connection block, also when no server is stored.
                Me.LastRun = Registry.GetKeyDT("LastRun", "", "", BaseKeys.System)

                Return True
            Catch ex As Exception
                goLog.StartStopProc("OptionsBase.Load()", "", ex, Debugging.ErrorState.Notification, True)
                If gbIsIDE Then Debugger.Break()
                ' Any other failure discards the loaded connection settings entirely and returns
                ' False.
                poSQL = New ConnectionProperties
                Return False
            End Try

        End Function

#End Region

#Region "Save settings"

        <DebuggerStepThrough>
        Public Overridable Function Save() As Boolean
            Try

                Try
                    ' Values are trimmed before encryption, and blank ones are stored as empty
                    ' strings without encrypting; WinAuth is stored as a plain Boolean.
                    Using oEncrypt As New Encryption()

                        ' It will throw an error using these values
                        ' System.Security.Cryptography.CryptographicException: The specified data could not be decrypted.

                        Registry.SetKey("Server", If(poSQL.Server.Trim.Length > 0, oEncrypt.Encrypt(poSQL.Server.Trim, Environment.UserName), ""), "Database", BaseKeys.System)
                        Registry.SetKey("Database", If(poSQL.Database.Trim.Length > 0, oEncrypt.Encrypt(poSQL.Database.Trim, Environment.UserName), ""), "Database", BaseKeys.System)
                        Registry.SetKeyB("WinAuth", poSQL.WinAuth, "Database", BaseKeys.System)
                        Registry.SetKey("User", If(poSQL.User.Trim.Length > 0, oEncrypt.Encrypt(poSQL.User.Trim, Environment.UserName), ""), "Database", BaseKeys.System)
                        Registry.SetKey("Password", If(poSQL.Password.Trim.Length > 0, oEncrypt.Encrypt(poSQL.Password.Trim, Environment.UserName), ""), "Database", BaseKeys.System)

                    End Using

                Catch ex As Exception

                    ' On failure the connection is wiped both in memory and in the registry, so
                    ' the next Load finds an empty Server and skips the rest.
                    goLog.Post("", "", ex)

                    poSQL = New ConnectionProperties

                    Registry.SetKey("Server", "", "Database", BaseKeys.System)
                    Registry.SetKey("Database", "", "Database", BaseKeys.System)
                    Registry.SetKeyB("WinAuth", False, "Database", BaseKeys.System)
                    Registry.SetKey("User", "", "Database", BaseKeys.System)
                    Registry.SetKey("Password", "", "Database", BaseKeys.System)

                    Return False

                End Try

                ' A failed save returns False after the clearing. An exception during the clearing
                ' itself reaches the outer handler and also returns False.
                Return True
            Catch ex As Exception
                goLog.StartStopProc("OptionsBase.Save()", "", ex, Debugging.ErrorState.Notification, True)
                If gbIsIDE Then Debugger.Break()
                poSQL = New ConnectionProperties
                Return False
            End Try
        End Function

#End Region

#Region "Private functions"

        <DebuggerStepThrough>
        Private Function ParseCommandLine(sCommandLine As String, Optional bStripQuotes As Boolean = False) As Dictionary(Of String, String)
            Try
                Dim oCommandLine As New Dictionary(Of String, String)

                ' An empty command line gives an empty dictionary.
                If sCommandLine.Length > 0 Then

                    ' Strip the filename
                    Dim iExe As Integer = sCommandLine.IndexOf(".exe", StringComparison.OrdinalIgnoreCase)
                    ' Everything up to and including ".exe" plus one more character is dropped,
                    ' which removes a closing quote or the space after the program path. Example:
                    ' "C:\app.exe" -v leaves -v.
                    If iExe >= 0 Then sCommandLine = sCommandLine.Substring(iExe + 5).Trim

                    Dim bIsQuoted As Boolean = False
                    Dim oCMD As New System.Text.StringBuilder

                    ' Replace any switch indicator within quotes before replacing the switch indicators
                    For Each sChar As String In sCommandLine

                        ' The quote state flips on every double quote, so dashes and slashes
                        ' between a pair of quotes are swapped for the placeholders ¥ and ƒ and
                        ' survive the separator step.
                        If sChar = """" Then bIsQuoted = Not bIsQuoted

                        If sChar = "-" Then If bIsQuoted Then sChar = "¥"
                        If sChar = "/" Then If bIsQuoted Then sChar = "ƒ"

                        oCMD.Append(sChar)
                    Next

                    ' Could maybe do all this with RegEx but ehhh
                    sCommandLine = oCMD.ToString.Replace("--", "·").Replace("-", "·").Replace("/", "·").Replace("¥", "-").Replace("ƒ", "/")

                    ' Before this split, "--", "-" and "/" outside quotes were all turned into the
                    ' "·" separator and the placeholders turned back; replacing "--" first keeps a
                    ' double dash from yielding an empty switch. Element 0 is any text before the
                    ' first switch and is skipped by starting at 1.
                    Dim aCommandLine As String() = sCommandLine.Split(New Char() {"·"c})

                    For i As Integer = 1 To aCommandLine.GetUpperBound(0)
                        Dim sCmd As String = aCommandLine(i).Trim

                        With sCmd
                            ' A switch and its value are split at "=" if there is one, otherwise
                            ' at the first space; a bare switch gets the value " ", a single
                            ' space, since the segment was already trimmed. With several "=" only
                            ' the text up to the second is kept. Example: -Mode=fast /v "x" gives
                            ' MODE -> fast and V -> "x".
                            If .Contains("=") Then

                                sCmd = .Replace("=", "·")

                            ElseIf .Contains(" ") Then

                                sCmd = .Substring(0, .IndexOf(" "c)) & "·" & .Substring(.IndexOf(" "c) + 1)

                            Else

                                ' Always end with an empty string
                                sCmd = sCmd & "· "

                            End If
                        End With

                        Dim aCommand As String() = sCmd.Split(New Char() {"·"c})

                        If bStripQuotes Then

                            ' Strip the quotes off the value IF quoted
                            Dim sVal As String = aCommand(1)

                            If sVal.Length > 0 Then

                                If sVal.Substring(0, 1) = """" Then
                                    ' The value is cut from after the opening quote up to the last
                                    ' quote, so "x y" becomes x y; the check only runs on a
                                    ' non-empty value.
                                    aCommand(1) = sVal.Substring(1, sVal.LastIndexOf(""""c) - 1)
                                End If

                            End If

                        End If

                        ' A switch given twice makes Add throw; the catch below then returns an
                        ' empty dictionary, so all switches are lost, not just the repeat. Keys
                        ' are upper-cased, so -v and /V count as the same switch.
                        oCommandLine.Add(aCommand(0).ToUpper, aCommand(1))

                    Next

                End If

                Return oCommandLine
            Catch ex As Exception
                goLog.StartStopProc("OptionsBase.ParseCommandLine()", "", ex, Debugging.ErrorState.Notification, True)
                If gbIsIDE Then Debugger.Break()
                Return New Dictionary(Of String, String)
            End Try
        End Function


#End Region

    End Class

    ''' <summary>
    ''' Holds four integer parts compared in the order Year, Major, Minor, Revision; an instance
    ''' built with the empty constructor has all parts 0.
    ''' </summary>
    Public Class Version
        Private psVersion As String = ""
        Private piYear As Integer = 0
        Private piMajor As Integer = 0
        Private piMinor As Integer = 0
        Private piRevision As Integer = 0
        Private peResult As CheckVersionResults = CheckVersionResults.None

        Public ReadOnly Property Version As String
            <DebuggerStepThrough>
            Get
                Return psVersion
            End Get
        End Property

        Public ReadOnly Property Year As Integer
            <DebuggerStepThrough>
            Get
                Return piYear
            End Get
        End Property

        Public ReadOnly Property Major As Integer
            <DebuggerStepThrough>
            Get
                Return piMajor
            End Get
        End Property

        Public ReadOnly Property Minor As Integer
            <DebuggerStepThrough>
            Get
                Return piMinor
            End Get
        End Property

        Public ReadOnly Property Revision As Integer
            <DebuggerStepThrough>
            Get
                Return piRevision
            End Get
        End Property

        <DebuggerStepThrough>
        Sub New()
        End Sub

        <DebuggerStepThrough>
        Sub New(sVersion As String)
            psVersion = sVersion

            Dim aVersion As String() = sVersion.Split("."c)

            Dim aIntVersion As Integer() = aVersion.Select(Function(x) Integer.Parse(x)).ToArray()
            piYear = aIntVersion(0)
            piMajor = aIntVersion(1)
            piMinor = aIntVersion(2)
            piRevision = aIntVersion(3)

        End Sub

#Region "Methods"

        <DebuggerStepThrough>
        Public Function CheckVersion(iYear As Integer, iMajor As Integer, iMinor As Integer, iRevision As Integer) As CheckVersionResults
            Try
                goLog.StartProc($"Version.CheckVersion({iYear},{iMajor},{iMinor},{iRevision})")

                ' The first part that differs decides the result, and Newer means the argument is
                ' higher than this instance. Example: this 2023.1.5.0 against 2023.2.0.0 gives
                ' Newer at Major, and Minor and Revision are never looked at. Equal needs all four
                ' parts to match.
                Dim eResult As CheckVersionResults = CheckVersionResults.None

                ' Current allows 0.0.0.0 all the time
                If piYear > 0 Then

                    ' Year
                    If piYear = iYear Then

                        ' Same year, check major
                        If piMajor = iMajor Then

                            ' Same major, check minor
                            If piMinor = iMinor Then

                                ' Same minor, check revision
                                If piRevision = iRevision Then

                                    eResult = CheckVersionResults.Equal

                                Else

                                    eResult = CType(If(iRevision > piRevision, CheckVersionResults.Newer, CheckVersionResults.Older), CheckVersionResults)

                                End If

                            Else

                                eResult = CType(If(iMinor > piMinor, CheckVersionResults.Newer, CheckVersionResults.Older), CheckVersionResults)

                            End If

                        Else

                            eResult = CType(If(iMajor > piMajor, CheckVersionResults.Newer, CheckVersionResults.Older), CheckVersionResults)

                        End If

                    Else

                        eResult = CType(If(iYear > piYear, CheckVersionResults.Newer, CheckVersionResults.Older), CheckVersionResults)

                    End If


                Else

                    ' A Year of 0 or less, as after the empty constructor, makes any argument
                    ' count as Newer, even 0.0.0.0.
                    eResult = CheckVersionResults.Newer

                End If

                ' Each call is framed by StartProc and StopProc in the log, with the result
                ' written on the way out.
                goLog.StopProc("eResult = " & eResult.ToString, Nothing, Debugging.ErrorState.Notification, True)

                Return eResult
            Catch ex As Exception
                goLog.StopProc("", ex, Debugging.ErrorState.Notification, False)
                If gbIsIDE Then Debugger.Break()
                ' Error is only returned when something inside the comparison or logging throws.
                Return CheckVersionResults.Error
            End Try

        End Function

        <DebuggerStepThrough>
        Public Function CheckVersion(oVersion As Version) As CheckVersionResults
            With oVersion
                ' Compares against another Version by its parts; a Nothing argument throws here,
                ' outside any handler.
                Return CheckVersion(.Year, .Major, .Minor, .Revision)
            End With
        End Function

        <DebuggerStepThrough>
        Public Function CheckVersion(sVersion As String) As CheckVersionResults

            Dim aVersion As String() = sVersion.Split("."c)

            ' Parsing happens before the handled overload is called, so a string with fewer than
            ' four numeric parts throws to the caller instead of returning Error.
            Dim aIntVersion As Integer() = aVersion.Select(Function(x) Integer.Parse(x)).ToArray()

            Return CheckVersion(aIntVersion(0), aIntVersion(1), aIntVersion(2), aIntVersion(3))
        End Function

        <DebuggerStepThrough>
        Public Overrides Function ToString() As String
            ' Year is padded to two digits like Major and Minor, so a four-digit year prints
            ' unchanged, for example 2023.01.05.0; the result parses back through Version(String).
            Return $"{Me.Year.ToString("00")}.{piMajor.ToString("00")}.{piMinor.ToString("00")}.{piRevision.ToString}"
        End Function

#End Region

    End Class

End Namespace
