#Region "-- Imports ------------------------------------------------------------------------------------------------------------------------------------------"

Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Transactions

#End Region

Namespace Database
Partial Public Class SQLServer : Inherits IDatabase : Implements IDisposable

#Region "-- Fields and Properties ' 33.1.214.1018s --------------------------------------------------------------------------------------------------"

    ''' <summary>
    ''' The one connection object that every command in this class runs on. SQLConnection or Open
    ''' creates it on first use. Assigning ConnectionString sets it back to Nothing, so the next use
    ''' builds a new one from the current string.
    ''' </summary>
    Private poSQLConnection As SqlClient.SqlConnection = Nothing

    ''' <summary>
    ''' Creates the connection from psConnectionString on first access but does not open it. Opening
    ''' is left to Open, which BuildCommand relies on, because commands are bound to this same
    ''' field.
    ''' </summary>
    Public ReadOnly Property SQLConnection() As SqlClient.SqlConnection
        <DebuggerStepThrough()> _
        Get
            If poSQLConnection Is Nothing Then
                poSQLConnection = New SqlClient.SqlConnection(psConnectionString)
            End If
            Return poSQLConnection
        End Get
    End Property

    ''' <summary>
    ''' Converts a ConnectionProperties object to text through its ToString. The result goes through
    ''' the ConnectionString setter, so the same close, reset and Available steps apply. Passing
    ''' Nothing stores a blank string.
    ''' </summary>
    Public WriteOnly Property Connection() As ConnectionProperties
        <DebuggerStepThrough()> _
        Set(value As ConnectionProperties)
            If value Is Nothing Then
                ConnectionString = ""
            Else
                ConnectionString = value.ToString
            End If
        End Set
    End Property

    Private psConnectionString As String = ""
    ''' <summary>
    ''' Holds the text the connection is built from. Only the setter resets the cached connection;
    ''' the constructors write the backing field directly.
    ''' </summary>
    Public Property ConnectionString() As String
        <DebuggerStepThrough()> _
        Get
            Return psConnectionString
        End Get
        <DebuggerStepThrough()> _
        Set(value As String)
            ' Close without the override follows pbKeepAlive. With keep-alive on, the old
            ' connection is not closed here. Its reference is only dropped at the end of this
            ' setter.
            Me.Close()
            ' The value must not be Nothing, because Trim is called on it. A blank or
            ' whitespace-only string is stored as empty and leaves Available as it was.
            If value.Trim.Length = 0 Then
                psConnectionString = ""
            Else
                psConnectionString = value
                ' Only a non-blank string sets Available back to True. This re-enables Open after
                ' a failed Open has cleared the flag.
                Me.Available = True
            End If
            ' Clearing the cached connection forces Open or SQLConnection to build a new one with
            ' the new string, instead of reusing one built from the old text.
            poSQLConnection = Nothing
        End Set
    End Property

    Private psErrorText As String = ""
    Public ReadOnly Property ErrorText() As String
        <DebuggerStepThrough()> _
        Get
            Return psErrorText
        End Get
    End Property

    ''' <summary>
    ''' Parameters shared by every command BuildCommand creates. When AutoClear is set, each query
    ''' method empties the collection in its Finally block. Parameters added just before a call then
    ''' apply to that call only, even when it fails or returns early.
    ''' </summary>
    Private poParameters As New SQLParameters
    Public Property Parameters() As SQLParameters
        <DebuggerStepThrough()> _
        Get
            Return poParameters
        End Get
        <DebuggerStepThrough()> _
        Set(value As SQLParameters)
            poParameters = value
        End Set
    End Property

    Private peTransactionMode As TransactionModes = TransactionModes.Normal
    ''' <summary>
    ''' The mode decides whether Execute and GetIntReturn wrap their work in a TransactionScope.
    ''' </summary>
    Public Property TransactionMode() As TransactionModes
        <DebuggerStepThrough()> _
        Get
            Return peTransactionMode
        End Get
        <DebuggerStepThrough()> _
        Set(peValue As TransactionModes)
            If peTransactionMode <> peValue Then
                ' Any mode change force-closes the connection. A connection opened under the old
                ' mode is therefore not carried into the new one.
                Me.Close(True)
                peTransactionMode = peValue
                ' Switching to Transacted turns keep-alive on. Because of the Or, switching back
                ' never turns it off. Example: pbKeepAlive False, set Transacted gives True, then
                ' set Normal leaves it True.
                pbKeepAlive = pbKeepAlive Or (peTransactionMode = TransactionModes.Transacted)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Applied as CommandTimeout to every command BuildCommand creates, so it is in seconds; the
    ''' default of 300 is five minutes.
    ''' </summary>
    Private piTimeout As Integer = 300
    Public Property Timeout() As Integer
        <DebuggerStepThrough()> _
        Get
            Return piTimeout
        End Get
        <DebuggerStepThrough()> _
        Set(value As Integer)
            piTimeout = value
        End Set
    End Property

    ''' <summary>
    ''' When True, Close() without the override leaves the connection open, so later calls reuse it.
    ''' Only Close(True), the transacted paths, the error paths and Dispose actually close it then.
    ''' </summary>
    Private pbKeepAlive As Boolean = True
    ''' <summary>
    ''' Defaults to SQLServer; the file-attach constructor switches it to LocalDB.
    ''' </summary>
    Private peProvider As Providers = Providers.SQLServer

#End Region
#Region "-- Constructors ' 33.1.214.1018s ----------------------------------------------------------------------------------------------------------------"

    ''' <summary>
    ''' Leaves the connection string blank. Assign ConnectionString or Connection before querying,
    ''' since Open returns False while Available is False.
    ''' </summary>
    <DebuggerStepThrough()> _
    Sub New()
    End Sub

    ''' <summary>
    ''' Copies the ConnectionProperties text straight into the field, bypassing the setter, so
    ''' Available is not touched. A Nothing argument fails inside the Try, is logged as a
    ''' Notification, and leaves the string blank.
    ''' </summary>
    <DebuggerStepThrough()> _
    Sub New(oConnection As ConnectionProperties)
        Try ' -----------------------------------
            psConnectionString = oConnection.ToString
            ' -----------------------------------
        Catch oError As Exception : goLog.StartStopProc("Normeto.Database.SQLServer.New()", "", oError, Debugging.ErrorState.Notification, True) : If gbIsIDE Then Stop
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Builds a server and database string. With bWinAuth it uses integrated Windows authentication
    ''' through Trusted_Connection, otherwise a SQL login through UID and PWD. Example: New("srv",
    ''' "Db") yields "Server=srv;Database=Db;Trusted_Connection=True". The values are inserted as
    ''' given, with no quoting.
    ''' </summary>
    <DebuggerStepThrough()> _
    Sub New(sServer As String, sDatabase As String, Optional bWinAuth As Boolean = True, Optional sUser As String = "", Optional sPassword As String = "")
        Try ' -----------------------------------
            If bWinAuth Then psConnectionString = String.Format("Server={0};Database={1};Trusted_Connection=True", sServer, sDatabase) _
            Else psConnectionString = String.Format("Server={0};Database={1};UID={2};PWD={3}", sServer, sDatabase, sUser, sPassword)
            ' -----------------------------------
        Catch oError As Exception : goLog.StartStopProc("Normeto.Database.SQLServer.New()", "", oError, Debugging.ErrorState.Notification, True) : If gbIsIDE Then Stop
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' This overload differs from the one above by its required Boolean second argument. sDatabase
    ''' is a database file that the SQL Server LocalDB default instance attaches through
    ''' AttachDBFileName. The authentication choice mirrors the server constructor, using Integrated
    ''' Security or User ID and Password.
    ''' </summary>
    <DebuggerStepThrough()> _
    Sub New(sDatabase As String, bWinAuth As Boolean, Optional sUser As String = "", Optional sPassword As String = "")
        Try ' -----------------------------------
            peProvider = Providers.LocalDB
            If bWinAuth Then psConnectionString = String.Format("Data Source=(localdb)\MSSQLLocalDB;AttachDBFileName={0};Integrated Security=true;", sDatabase) _
            Else psConnectionString = String.Format("Data Source=(localdb)\MSSQLLocalDB;AttachDbFileName={0};User ID={1};Password={2};", sDatabase, sUser, sPassword)
            ' Keep-alive is forced on for the file-attach form, so Close() without the override
            ' leaves this connection open between calls.
            pbKeepAlive = True
            ' -----------------------------------
        Catch oError As Exception : goLog.StartStopProc("Normeto.Database.SQLServer.New()", "", oError, Debugging.ErrorState.Notification, True) : If gbIsIDE Then Stop
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Guards Dispose, so a second call does not close or dispose the connection again.
    ''' </summary>
    Private pbDisposed As Boolean

#End Region

#Region "-- Execute SQL Methods-----------------------------------------------------------------------------------------------------------------------------"

    <DebuggerStepThrough()> _
    Public Sub Dispose() Implements System.IDisposable.Dispose
        Me.Dispose(True)
    End Sub

    ''' <summary>
    ''' With bDisposing set, it force-closes and then disposes the connection. The flag is set on
    ''' every call, even when bDisposing is False, so a later Dispose(True) will not release the
    ''' connection.
    ''' </summary>
    <DebuggerStepThrough()> _
    Protected Overridable Sub Dispose(bDisposing As Boolean)
        If Not pbDisposed Then
            If bDisposing Then
                Me.Close(True)
                If poSQLConnection IsNot Nothing Then poSQLConnection.Dispose()
            End If
        End If
        pbDisposed = True
    End Sub

    ''' <summary>
    ''' Only calls that pass at least one extra argument bind here. A single-argument call resolves
    ''' to the non-ParamArray overload below, so String.Format is not applied to plain SQL. Example:
    ''' Execute("DELETE T WHERE ID={0}", "5") runs "DELETE T WHERE ID=5". Literal braces in sSQL
    ''' must be doubled when this overload is used.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Overloads Function Execute(sSQL As String, ParamArray aStringFormatValues() As String) As Boolean ' 33.1.1030.2108
        Try ' -----------------------------------
            If aStringFormatValues Is Nothing Then Return Me.Execute(sSQL) _
            Else Return Me.Execute(String.Format(sSQL, aStringFormatValues))
            ' -----------------------------------
        Catch oError As Exception : goLog.StartStopProc("Normeto.Database.SQLServer.Execute(" & If(gbIsDeveloper, sSQL, "").ToString & ")", "", oError, Debugging.ErrorState.Notification, True) : If gbIsIDE Then Stop
            ' A format error, such as a {1} placeholder with one value, is logged as a
            ' Notification and reported as False without running anything.
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Runs sSQL as one or more non-query statements. A "|" in the text takes precedence as the
    ''' separator. Otherwise a GO followed by a line break selects batch splitting. Otherwise the
    ''' text runs as one command. It returns True for empty input or when no exception occurs, and
    ''' row counts are ignored.
    ''' </summary>
    Public Overrides Function Execute(sSQL As String) As Boolean
        Try ' -----------------------------------
            ' An empty string skips all database work and falls through to Return True.
            If sSQL.Length > 0 Then
                ' ----------------------------------------------------------- TRANSACTED QUERIES
                If Me.TransactionMode = TransactionModes.Transacted Then
                    ' Force-closing first means Open creates or reopens the connection inside the
                    ' new TransactionScope. The connection then enlists in that ambient
                    ' transaction; a connection already open before the scope began would not join
                    ' it.
                    Me.Close(True)
                    ' If any statement throws, Complete is never reached. Disposing the scope then
                    ' rolls back every statement run in it.
                    Using oScope As New TransactionScope
                        If Me.Open Then

                            If sSQL.Contains("|") Then
                                ' Trailing pipes are removed before splitting, so "UPDATE A SET
                                ' x=1|UPDATE B SET y=2|" yields exactly two commands. Each command
                                ' runs on the same connection inside the scope.
                                Dim sSQLs() As String = sSQL.TrimEnd("|"c).Split("|"c)
                                For Each sTemp As String In sSQLs : Using oCmd As SqlCommand = BuildCommand(sTemp) : oCmd.ExecuteNonQuery() : End Using : Next
                            ElseIf sSQL.Contains("GO" & Convert.ToChar(10)) OrElse sSQL.Contains("GO" & Environment.NewLine) Then
                                ' The batch split is triggered only by an upper-case GO followed
                                ' by a line break. Once triggered, the regex splits at every
                                ' whole-word GO anywhere in the text. Example: "CREATE
                                ' ...\nGO\nINSERT ...\nGO\n" gives two non-blank pieces; the blank
                                ' ones are skipped.
                                Dim oRegEx As New Regex("\bGO\b") ' All new recordsets are indicated in DM Select Case by GO on a line by itself.
                                Dim sSQLs() As String = oRegEx.Split(sSQL)
                                For Each sTemp As String In sSQLs
                                    If sTemp.Trim.Length > 0 Then
                                        Using oCmd As SqlCommand = BuildCommand(sTemp.Trim) : oCmd.ExecuteNonQuery() : End Using
                                    End If
                                Next
                            Else ' Run ONE SQL query
                                Using oCmd As SqlCommand = BuildCommand(sSQL) : oCmd.ExecuteNonQuery() : End Using
                            End If
                            ' Only if the SQL all succeeds will the Complete() function be called
                            oScope.Complete()
                        Else
                            ' Returning inside the Using still disposes the scope without
                            ' Complete. Nothing has run at this point, because Open failed and
                            ' logged the failure.
                            Return False
                        End If
                    End Using
                    ' Force-closes after the scope has ended, so the next call opens a connection
                    ' outside the finished transaction.
                    Me.Close(True)
                    ' ----------------------------------------------------------- NORMAL QUERIES
                ElseIf Me.Open Then
                    If sSQL.Contains("|") Then
                        Dim sSQLs() As String = sSQL.TrimEnd("|"c).Split("|"c)
                        For Each sTemp As String In sSQLs : Using oCmd As SqlCommand = BuildCommand(sTemp) : oCmd.ExecuteNonQuery() : End Using : Next
                    ElseIf sSQL.Contains("GO" & Convert.ToChar(10)) OrElse sSQL.Contains("GO" & Environment.NewLine) Then
                        Dim oRegEx As New Regex("\bGO\b") ' All new recordsets are indicated in DM Select Case by GO on a line by itself.
                        Dim sSQLs() As String = oRegEx.Split(sSQL)
                        For Each sTemp As String In sSQLs
                            If sTemp.Trim.Length > 0 Then
                                Using oCmd As SqlCommand = BuildCommand(sTemp.Trim) : oCmd.ExecuteNonQuery() : End Using
                            End If
                        Next
                    Else ' Run ONE SQL query
                        Using oCmd As SqlCommand = BuildCommand(sSQL) : oCmd.ExecuteNonQuery() : End Using
                    End If
                    ' Close(False) follows keep-alive, so with the default setting the connection
                    ' stays open for the next call.
                    Me.Close(False)
                Else
                    Return False
                End If
            End If
            ' Also reached for an empty sSQL, which counts as success.
            Return True
            ' -----------------------------------
        Catch oError As Exception : goLog.StartStopProc("Normeto.Database.SQLServer.Execute(" & If(gbIsDeveloper, sSQL, "").ToString & ")", "", oError, Debugging.ErrorState.High, False) : If gbIsIDE Then Stop
            ' Any failure in either mode force-closes the connection and reports False. In
            ' transacted mode, the scope's Dispose has already rolled back the work by the time
            ' this runs.
            Close(True) : Return False
        Finally
            ' Finally runs on every path, including the early Return False, so AutoClear
            ' parameters never carry over to the next call.
            If poParameters IsNot Nothing AndAlso poParameters.AutoClear Then poParameters.Clear()
        End Try
    End Function

    ''' <summary>
    ''' Fills a DataSet named sName with every result set the command returns. The adapter names
    ''' those tables Table, Table1 and so on. When Open fails, the set comes back with no tables
    ''' rather than Nothing.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Overrides Function GetDataSet(sSQL As String, Optional sName As String = "DS") As DataSet
        Try ' -----------------------------------
            Using dsTemp As New DataSet(sName)
                If Open() Then
                    Using oCmd As SqlCommand = BuildCommand(sSQL)
                        Using adpTemp As New SqlDataAdapter
                            adpTemp.SelectCommand = oCmd
                            adpTemp.Fill(dsTemp)
                        End Using
                    End Using
                End If
                Return dsTemp

            End Using
            ' -----------------------------------
        Catch oError As Exception : goLog.StartStopProc(String.Format("Normeto.Database.SQLServer.GetDataSet({0}, {1})", If(gbIsDeveloper, sSQL, "").ToString, sName), "", oError, Debugging.ErrorState.High, False) : If gbIsIDE Then Stop
            ' A query error force-closes the connection and returns Nothing. Callers must tell
            ' this apart from an empty DataSet.
            Close(True) : Return Nothing
        Finally
            If poParameters IsNot Nothing AndAlso poParameters.AutoClear Then poParameters.Clear()
            ' This Close follows keep-alive and runs after the Catch's Close(True), so on success
            ' the connection stays open by default.
            Close()
        End Try
    End Function

    ''' <summary>
    ''' Keeps only the first result set and renames it sName. When Open fails, or the query returns
    ''' no result set, the caller gets an empty table. When the query throws, the caller gets
    ''' Nothing, which is why the scalar helpers below test for Nothing before reading rows.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Overrides Function GetDataTable(sSQL As String, Optional sName As String = "DT") As DataTable
        Dim dtTemp As New DataTable
        Try ' -----------------------------------
            If Me.Open Then
                Using oCmd As SqlCommand = BuildCommand(sSQL)
                    Using adpTemp As New SqlDataAdapter
                        Using dsTemp As New DataSet
                            adpTemp.SelectCommand = oCmd
                            adpTemp.Fill(dsTemp)
                            If dsTemp.Tables.Count > 0 Then
                                dtTemp = dsTemp.Tables(0)
                                dtTemp.TableName = sName
                            End If
                        End Using
                    End Using
                End Using
                ' Close(False) follows keep-alive, so the connection remains open for the next
                ' query by default.
                Me.Close(False)
            End If
            ' -----------------------------------
            Return dtTemp
        Catch oError As Exception : goLog.StartStopProc(String.Format("Normeto.Database.SQLServer.GetDataTable({0}, {1})", If(gbIsDeveloper, sSQL, "").ToString, sName), "", oError, Debugging.ErrorState.High, False) : If gbIsIDE Then Stop
            Close(True) : Return Nothing
        Finally
            If poParameters IsNot Nothing AndAlso poParameters.AutoClear Then poParameters.Clear()
            dtTemp.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing when Open fails or the command throws. The caller is then expected to check
    ''' for Nothing before reading.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Function GetDataReader(sSQL As String) As SqlDataReader
        Try ' -----------------------------------
            Dim dtReader As SqlDataReader = Nothing
            If Me.Open Then
                Using oCmd As SqlCommand = BuildCommand(sSQL)
                    dtReader = oCmd.ExecuteReader(CommandBehavior.Default)
                End Using
                Me.Close()
            End If
            Return dtReader
            ' -----------------------------------
        Catch oError As Exception : goLog.StartStopProc(String.Format("Normeto.Database.SQLServer.GetDataReader({0})", If(gbIsDeveloper, sSQL, "").ToString), "", oError, Debugging.ErrorState.Notification, True) : If gbIsIDE Then Stop
            Close(True) : Return Nothing
        Finally
            If poParameters IsNot Nothing AndAlso poParameters.AutoClear Then poParameters.Clear()
        End Try
    End Function

    ''' <summary>
    ''' Reads the first column of the first row of GetDataTable's result as an Integer. A missing
    ''' row or a query error returns iDefault. Text that does not parse, such as "4.5" or the empty
    ''' string a DBNull gives, is thrown into the Catch, logged as a Notification, and also yields
    ''' iDefault. Example: "42" returns 42.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Function GetInt(sSQL As String, Optional iDefault As Integer = 0) As Integer
        Try ' -----------------------------------
            Using dtTemp As DataTable = GetDataTable(sSQL)
                If dtTemp IsNot Nothing AndAlso dtTemp.Rows.Count > 0 Then
                    Dim sResult As String = If(dtTemp.Rows(0)(0).ToString, "")
                    Dim iTemp As Integer = 0
                    If Integer.TryParse(sResult, iTemp) Then iDefault = Convert.ToInt32(sResult) _
                    Else Throw New Exception("Unable to convert '" & sResult & "' to an Integer.")
                End If
            End Using
            ' -----------------------------------
        Catch oError As Exception : goLog.StartStopProc(String.Format("Normeto.Database.SQLServer.GetInt({0})", If(gbIsDeveloper, sSQL, "").ToString), "", oError, Debugging.ErrorState.Notification, True) : If gbIsIDE Then Stop
        Finally
            If poParameters IsNot Nothing AndAlso poParameters.AutoClear Then poParameters.Clear()
        End Try
        ' iDefault is only overwritten after a successful parse, so every failing path returns the
        ' caller's default.
        Return iDefault
    End Function

    <DebuggerStepThrough()> _
    Public Function GetIntReturn(sSQL As String, Optional iDefault As Integer? = Nothing) As Integer? ' 33.1.1030.10506, 33.1.1108.1007
        Dim iReturn As Integer? = Nothing
        Try ' -----------------------------------
            If Me.TransactionMode = TransactionModes.Transacted Then
                ' Same scope pattern as Execute: force-close, then open inside the
                ' TransactionScope so the call enlists, then force-close afterwards.
                Me.Close(True)
                Using oScope As New TransactionScope
                    If Me.Open Then
                        Me.Parameters.Add("@Return", iReturn, ParameterDirection.ReturnValue, SqlDbType.Int) ' Odd code. What connection will the parameter be added to?
                        Using oCmd As SqlCommand = BuildCommand(sSQL)
                            oCmd.ExecuteScalar() ' Replacing this line in order to return a null value on a SELECT query that returns NO value breaks the return
                            ' Val reads the leading number of the text, so "17" gives 17 and an
                            ' empty value gives 0 rather than iDefault.
                            iReturn = CInt(Val(oCmd.Parameters("@Return").Value.ToString))
                        End Using
                        oScope.Complete()
                    End If
                End Using
                Me.Close(True)
            ElseIf Me.Open Then
                Me.Parameters.Add("@Return", iReturn, ParameterDirection.ReturnValue, SqlDbType.Int)
                Using oCmd As SqlCommand = BuildCommand(sSQL)
                    oCmd.ExecuteScalar() ' See above
                    iReturn = CInt(Val(oCmd.Parameters("@Return").Value.ToString))
                End Using
                Me.Close(False)
            End If
            Return iReturn
            ' -----------------------------------
        Catch oError As Exception : goLog.StartStopProc(String.Format("Normeto.Database.SQLServer.GetIntReturn({0})", If(gbIsDeveloper, sSQL, "")), "", oError, Debugging.ErrorState.Notification, True) : If gbIsIDE Then Stop
            ' Only an exception returns iDefault, after force-closing the connection.
            Close(True) : Return iDefault
        Finally
            If poParameters IsNot Nothing AndAlso poParameters.AutoClear Then poParameters.Clear()
        End Try
    End Function

    ''' <summary>
    ''' Returns the first cell of the first row as text, so a DBNull value comes back as an empty
    ''' string rather than sDefault. No rows or a query error return sDefault unchanged.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Function GetString(sSQL As String, Optional sDefault As String = "") As String
        Try ' -----------------------------------
            Using dtTemp As DataTable = GetDataTable(sSQL)
                If dtTemp IsNot Nothing AndAlso dtTemp.Rows.Count > 0 Then sDefault = If(dtTemp.Rows(0)(0).ToString, "")
            End Using
            ' -----------------------------------
        Catch oError As Exception : goLog.StartStopProc(String.Format("Normeto.Database.SQLServer.GetString({0})", If(gbIsDeveloper, sSQL, "").ToString), "", oError, Debugging.ErrorState.Notification, True) : If gbIsIDE Then Stop
        Finally
            If poParameters IsNot Nothing AndAlso poParameters.AutoClear Then poParameters.Clear()
        End Try
        Return sDefault
    End Function

    ''' <summary>
    ''' Interprets the first cell as a Boolean. A bit column arrives as a .NET Boolean whose text is
    ''' "True" or "False", and the case-sensitive Contains checks catch that directly. Other text
    ''' falls to Boolean.TryParse: "true" becomes True, while "1" or an empty DBNull value throws.
    ''' The Catch then returns bDefault.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Function GetBoolean(sSQL As String, Optional bDefault As Boolean = False) As Boolean
        Try ' -----------------------------------
            ' bResult starts at the default, so the no-row case returns bDefault without reaching
            ' the checks below.
            Dim bResult As Boolean = bDefault
            Using dtTemp As DataTable = GetDataTable(sSQL)
                If dtTemp IsNot Nothing AndAlso dtTemp.Rows.Count > 0 Then
                    Dim sResult As String = If(dtTemp.Rows(0)(0).ToString, "")
                    If sResult.Contains("True") Then
                        bResult = True
                    ElseIf sResult.Contains("False") Then
                        bResult = False
                    ElseIf Not Boolean.TryParse(sResult, bResult) Then
                        Throw New Exception("Unable to convert '" & sResult & "' to a Boolean.")
                    End If
                End If
            End Using
            ' -----------------------------------
            Return bResult
        Catch oError As Exception : goLog.StartStopProc(String.Format("Normeto.Database.SQLServer.GetBoolean({0})", If(gbIsDeveloper, sSQL, "").ToString), "", oError, Debugging.ErrorState.Notification, True) : If gbIsIDE Then Stop
            Return bDefault
        Finally
            If poParameters IsNot Nothing AndAlso poParameters.AutoClear Then poParameters.Clear()
        End Try
    End Function

    ''' <summary>
    ''' Parses the first cell with the current culture, which matches how the Decimal's own ToString
    ''' wrote it. Example: 12.50 in the database gives 12.5. A DBNull gives "", which fails the
    ''' parse, is logged, and returns iDefault.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Function GetDecimal(sSQL As String, Optional iDefault As Decimal = 0) As Decimal
        Try ' -----------------------------------
            Using dtTemp As DataTable = GetDataTable(sSQL)
                If dtTemp IsNot Nothing AndAlso dtTemp.Rows.Count > 0 Then
                    Dim sResult As String = If(dtTemp.Rows(0)(0).ToString, "")
                    Dim iTemp As Decimal = 0
                    If Decimal.TryParse(sResult, iTemp) Then iDefault = Convert.ToDecimal(sResult) _
                    Else Throw New Exception("Unable to convert '" & sResult & "' to a Decimal.")
                End If
            End Using
            ' -----------------------------------
        Catch oError As Exception : goLog.StartStopProc(String.Format("Normeto.Database.SQLServer.GetDecimal({0})", If(gbIsDeveloper, sSQL, "").ToString), "", oError, Debugging.ErrorState.Notification, True) : If gbIsIDE Then Stop
        Finally
            If poParameters IsNot Nothing AndAlso poParameters.AutoClear Then poParameters.Clear()
        End Try
        Return iDefault
    End Function

    ''' <summary>
    ''' Generates VB source text for an entity class from the column schema of a query result. A
    ''' name starting with "sp" is prefixed with EXEC, so it runs as text. Other names run as given:
    ''' a bare name becomes a stored-procedure call, and text with spaces runs as a query. The
    ''' result needs at least one row, otherwise an empty string is returned.
    ''' </summary>
    Public Function CreateNETClassFromSproc(sSproc As String, sClassName As String, sPK As String, Optional bBaseClass As Boolean = True) As String ' 33.2.1011.2002
        Dim oSB As New StringBuilder
        Using dtItem As DataTable = GetDataTable(If(sSproc.StartsWith("sp"), "EXEC ", "") & sSproc)
            If dtItem.Rows.Count > 0 Then
                ' Declarations
                Dim osbDeclares As New StringBuilder
                Dim osbProperties As New StringBuilder
                Dim osbLoad As New StringBuilder
                ' Declarations
                With osbDeclares
                    ' The key column always becomes an Integer ID held in piID, whatever its
                    ' database type, and the loop below skips it by name.
                    .AppendLine("Private piID As Integer = 0 '[Table].[PrimaryKey]")
                    ' The Index field, its property, the constructors, Load and Save are emitted
                    ' only when bBaseClass is True. Otherwise the output is declarations and
                    ' properties only.
                    If bBaseClass Then .AppendLine("Private piIndex As Integer = -1 ' Optional: Listbox/Combobox's .Item.Index value. Use if you want to traverse the collection in the same order as you entered it in the control.")
                    .AppendLine("Private pbDirty As Boolean = False")
                    .AppendLine("")
                End With
                ' Properties
                With osbProperties
                    .AppendLine("Public Property ID() As Integer")
                    .AppendLine("<DebuggerStepThrough()> _")
                    .AppendLine("Get")
                    .AppendLine("Return piID")
                    .AppendLine("End Get")
                    .AppendLine("<DebuggerStepThrough()> _")
                    .AppendLine("Set(value As Integer)")
                    .AppendLine("' Based on a collection design for this class as a Dictionary, with the ID being TKey, ID is only writable when 0, and when the value passed is negative.")
                    .AppendLine("' Example: oObject.ID = -(poObjects.Count + 1)")
                    .AppendLine("'")
                    .AppendLine("' Two rules:")
                    .AppendLine("' 1. You cannot change an ID once committed to the database")
                    .AppendLine("' 2. You cannot change an ID already assigned to a collection Dictionary's TKey. It can only be reorganized internally.")
                    .AppendLine("'")
                    .AppendLine("' What this does allow is to have multiple objects with negative sequential numbering without having to touch the ")
                    .AppendLine("' database for a new Primary Key each time. When the collection is saved, all objects with an ID < 0 are inserted")
                    .AppendLine("' into the database, and a PK assigned, while all objects with an ID > 0 are updated.")
                    .AppendLine("")
                    ' In the generated setter, an unassigned ID of 0 accepts any value, and a
                    ' negative ID accepts another value below 1. Example: piID -3 set to -5 is
                    ' accepted, while piID 12 set to 20 or -1 is ignored.
                    .AppendLine("If piID = 0 OrElse (value < 1 AndAlso piID < 1) Then")
                    .AppendLine("piID = value")
                    .AppendLine("pbDirty = True")
                    .AppendLine("End If")
                    .AppendLine("End Set")
                    .AppendLine("End Property")
                    .AppendLine("")
                End With
                ' Get Declares and Properties
                For Each dcItem As DataColumn In dtItem.Columns
                    ' Matched case-sensitively against the column name, so sPK must be spelled as
                    ' the query returns it or the key also becomes an ordinary property.
                    If dcItem.ColumnName = sPK Then Continue For
                    Dim sType As String = dcItem.DataType.ToString
                    Dim sProp As String = ""
                    ' Maps each .NET column type to a VB type and a field prefix: pi, pl, pd, ps,
                    ' pdt or pb. A type outside these cases leaves sProp empty and sType as the
                    ' full .NET name. It adds no declaration or load line, though the property
                    ' below is still written.
                    Select Case sType
                        ' Byte and Int16 columns are widened to Integer, so TINYINT and SMALLINT
                        ' share the pi prefix with INT.
                        Case "System.Int32", "System.Int16", "System.Byte" : sProp = "pi" & dcItem.ColumnName : sType = "Integer" ' TINYINT, SMALLINT, INT 
                            osbDeclares.AppendLine("Private " & sProp & " As " & sType & " = 0")
                            ' Val of a DBNull's empty text is 0, so null integer columns load as 0
                            ' in the generated Load.
                            osbLoad.AppendLine(sProp & " = CInt(Val(drItem(""" & dcItem.ColumnName & """).ToString))")
                        Case "System.Int64" : sProp = "pl" & dcItem.ColumnName : sType = "Long" ' BIGINT
                            osbDeclares.AppendLine("Private " & sProp & " As " & sType & " = 0")
                            osbLoad.AppendLine(sProp & " = CLng(Val(drItem(""" & dcItem.ColumnName & """).ToString))")
                        Case "System.Decimal" : sProp = "pd" & dcItem.ColumnName : sType = "Decimal" ' DECIMAL, NUMERIC, MONEY
                            osbDeclares.AppendLine("Private " & sProp & " As " & sType & " = 0")
                            ' Decimal and DateTime columns get an explicit IsDBNull test, because
                            ' converting DBNull would throw. Nulls load as 0D or
                            ' DateTime.MinValue.
                            osbLoad.AppendLine(sProp & " = If(IsDBNull(drItem(""" & dcItem.ColumnName & """)), 0D, Convert.ToDecimal(drItem(""" & dcItem.ColumnName & """)))")
                        Case "System.String" : sProp = "ps" & dcItem.ColumnName : sType = "String" ' NCHAR, NVARCHAR, VARCHAR
                            osbDeclares.AppendLine("Private " & sProp & " As " & sType & " = """"")
                            ' Concatenating onto "" turns a DBNull into an empty string in the
                            ' generated code.
                            osbLoad.AppendLine(sProp & " = """" & drItem(""" & dcItem.ColumnName & """).ToString")
                        Case "System.DateTime" : sProp = "pdt" & dcItem.ColumnName : sType = "Date" ' SMALLDATETIME, DATETIME
                            osbDeclares.AppendLine("Private " & sProp & " As " & sType & " = DateTime.MinValue")
                            osbLoad.AppendLine(sProp & " = If(IsDBNull(drItem(""" & dcItem.ColumnName & """)), DateTime.MinValue, Convert.ToDateTime(drItem(""" & dcItem.ColumnName & """)))")
                        Case "System.Boolean" : sProp = "pb" & dcItem.ColumnName : sType = "Boolean" ' BIT
                            osbDeclares.AppendLine("Private " & sProp & " As " & sType & " = False")
                            ' Equals(True) is False for DBNull as well as for a stored False, so
                            ' null bit columns load as False.
                            osbLoad.AppendLine(sProp & " = drItem(""" & dcItem.ColumnName & """).Equals(True)")
                    End Select
                    With osbProperties
                        .AppendLine("Public Property " & dcItem.ColumnName & "() As " & sType)
                        .AppendLine("<DebuggerStepThrough()> _")
                        .AppendLine("Get")
                        .AppendLine("Return " & sProp)
                        .AppendLine("End Get")
                        .AppendLine("<DebuggerStepThrough()> _")
                        .AppendLine("Set( value As " & sType & ")")
                        .AppendLine(sProp & " = value")
                        .AppendLine("End Set")
                        .AppendLine("End Property")
                        .AppendLine("")
                    End With
                Next
                ' The final text is assembled in a fixed order: optional Imports region, class
                ' header, declarations, optional constructors, properties, optional Load and Save,
                ' then End Class.
                With oSB
                    If bBaseClass Then
                        .AppendLine("#Region ""-- Imports -""")
                        .AppendLine("")
                        .AppendLine("")
                        .AppendLine("#End Region")
                        .AppendLine("")
                    End If
                    ' The apostrophe makes ": Inherits" a comment in the emitted source, so the
                    ' generated class compiles without a base type.
                    .AppendLine("Public Class " & sClassName & "': Inherits ")
                    .AppendLine("")
                    .AppendLine("#Region ""-- General Declares -""")
                    .AppendLine("")
                    .Append(osbDeclares.ToString)
                    .AppendLine("")
                    ' Constructors
                    If bBaseClass Then
                        .AppendLine("#Region ""-- Constructors -""")
                        .AppendLine("")
                        .AppendLine("<DebuggerStepThrough()> _")
                        .AppendLine("Sub New()")
                        .AppendLine("End Sub")
                        .AppendLine("")
                        .AppendLine("<DebuggerStepThrough()> _")
                        .AppendLine("Sub New(oDatabase As Normeto.Database.SQLServer, drItem As DataRow)")
                        .AppendLine("Load(drItem)")
                        .AppendLine("End Sub")
                        .AppendLine("")
                        .AppendLine("<DebuggerStepThrough()> _")
                        .AppendLine("Sub New(oDatabase As Normeto.Database.SQLServer, iItemPrimaryKey As Integer)")
                        .AppendLine("Try	' --------------------------------------------------")
                        .AppendLine("If iItemPrimaryKey > 0 Then")
                        ' The generated constructor queries a table named after sClassName, keyed
                        ' by sPK. It does so only for a positive key, leaving new objects with ID
                        ' 0 untouched.
                        .AppendLine("Dim sSQL As String = String.Format(""SELECT * FROM " & sClassName & " WHERE " & sPK & " = {0}"", iItemPrimaryKey.ToString)")
                        .AppendLine("Using dtItems As DataTable = oDatabase.GetDataTable(sSQL, ""Item"")")
                        .AppendLine("If dtItems IsNot Nothing AndAlso dtItems.Rows.Count > 0 Then Load(dtItems.Rows(0))")
                        .AppendLine("End Using")
                        .AppendLine("End If")
                        .AppendLine("' --------------------------------------------------")
                        .AppendLine("Catch oError As Exception ': goLog.StartProc(""Normeto." & sClassName & ".New()"",, oError) : If gbIsIDE Then Stop")
                        .AppendLine("Finally")
                        .AppendLine("End Try")
                        .AppendLine("End Sub")
                        .AppendLine("")
                        .AppendLine("#End Region")
                        .AppendLine("")
                    End If
                    ' End public sub new()

                    ' Properties
                    .AppendLine("#Region ""-- Properties -""")
                    .AppendLine("")
                    .Append(osbProperties.ToString)
                    If bBaseClass Then
                        .AppendLine("Public Property Index() As Integer")
                        .AppendLine("<DebuggerStepThrough()> _")
                        .AppendLine("Get")
                        .AppendLine("Return piIndex")
                        .AppendLine("End Get")
                        .AppendLine("<DebuggerStepThrough()> _")
                        .AppendLine("Set(value As Integer)")
                        .AppendLine("piIndex = value")
                        .AppendLine("pbDirty = True")
                        .AppendLine("End Set")
                        .AppendLine("End Property")
                        .AppendLine("")
                    End If
                    .AppendLine("Public ReadOnly Property Dirty() As Boolean")
                    .AppendLine("<DebuggerStepThrough()> _")
                    .AppendLine("Get")
                    .AppendLine("Return pbDirty")
                    .AppendLine("End Get")
                    .AppendLine("End Property")
                    .AppendLine("")
                    ' The next #End Region closes the General Declares region opened before the
                    ' declarations. The Constructors and Properties regions are therefore nested
                    ' inside it.
                    .AppendLine("#End Region")
                    .AppendLine("")

                    ' Start the Load()
                    .AppendLine("#End Region")
                    .AppendLine("")
                    ' The generated Load reads the key by prefixing "0" to its text, so a null key
                    ' becomes 0 and "15" becomes "015", which is 15. Load then clears pbDirty, so
                    ' a freshly loaded object is not saved.
                    If bBaseClass Then
                        .AppendLine("''' <summary>")
                        .AppendLine("''' Load the passed Datarow into the class.")
                        .AppendLine("''' </summary>")
                        .AppendLine("''' <param name=""drItem"">DataRow that contains (at least) all the columns that match the properties of this object</param>")
                        .AppendLine("''' <param name=""oDatabase"">Passed as nothing by default. Pass this as an object if you need to retrieve more information from the contents of the record.</param>")
                        .AppendLine("''' <returns></returns>")
                        .AppendLine("''' <remarks>Database is optional if you require other data from the database in context.</remarks>")
                        .AppendLine("<DebuggerStepThrough()> _")
                        .AppendLine("Public Function Load(drItem As System.Data.DataRow, Optional oDatabase As Normeto.Database.SQLServer = Nothing) As Boolean")
                        .AppendLine("Try	' --------------------------------------------------")
                        .AppendLine("")
                        ' Load() [Primary Key]
                        .AppendLine("piID = Convert.ToInt32(""0"" & drItem(""" & sPK & """).ToString)")
                        ' Load() Additional Columns
                        .Append(osbLoad.ToString)
                        .AppendLine("")
                        ' Finish Load()
                        .AppendLine("pbDirty = False")
                        .AppendLine("")
                        .AppendLine("Return True")
                        .AppendLine("' --------------------------------------------------")
                        .AppendLine("Catch oError As Exception ': goLog.StartProc(""Normeto." & sClassName & ".Load()"",, oError) : If gbIsIDE Then Stop")
                        .AppendLine("Return False")
                        .AppendLine("Finally")
                        .AppendLine("End Try")
                        .AppendLine("")
                        .AppendLine("End Function")
                        .AppendLine("")

                        ' Start the Save()
                        .AppendLine("<DebuggerStepThrough()> _")
                        .AppendLine("Public Function Save(oDatabase As Normeto.Database.SQLServer) As Boolean")
                        .AppendLine("Try	' --------------------------------------------------")
                        ' In the generated Save, a positive ID runs the update call. Any other ID
                        ' runs the insert call through GetInt and stores the returned key. Both
                        ' calls name spSaveItem with an empty second argument for every class.
                        .AppendLine("If pbDirty Then")
                        .AppendLine("If piID > 0 Then")
                        .AppendLine("oDatabase.Execute(String.Format(""EXEC spSaveItem {0}, {1}"", piID, """"))	' UPDATE QUERY")
                        .AppendLine("Else")
                        .AppendLine("piID = oDatabase.GetInt(String.Format(""EXEC spSaveItem 0, {0}"", """"))	' INSERT QUERY")
                        .AppendLine("End If")
                        .AppendLine("pbDirty = False")
                        .AppendLine("End If")
                        .AppendLine("")
                        .AppendLine("Return True")
                        .AppendLine("' --------------------------------------------------")
                        .AppendLine("Catch oError As Exception ': goLog.StartProc(""Normeto." & sClassName & ".Save()"",, oError) : If gbIsIDE Then Stop")
                        .AppendLine("Return False")
                        .AppendLine("Finally")
                        .AppendLine("End Try")
                        .AppendLine("End Function")
                        .AppendLine("")
                    End If
                    .AppendLine("End Class")
                End With
            End If
        End Using
        ' An empty result set skips all building, so the caller receives an empty string.
        Return oSB.ToString
    End Function

    ''' <summary>
    ''' Opens or repairs the shared connection. It returns False at once while Available is False.
    ''' It creates and opens a connection when none exists, and reopens a closed one. A broken one
    ''' is force-closed and rebuilt. Any other state, such as already open, is left alone and
    ''' reported as True.
    ''' </summary>
    Public Overrides Function Open() As Boolean
        If Not Me.Available Then Return False
        Try ' -----------------------------------
            If poSQLConnection Is Nothing Then
                poSQLConnection = New SqlClient.SqlConnection(psConnectionString)
                poSQLConnection.Open()
            ElseIf poSQLConnection.State = ConnectionState.Closed Then
                poSQLConnection.Open()
            ElseIf poSQLConnection.State = ConnectionState.Broken Then
                ' Posts a log note before rebuilding the broken connection.
                goLog.Post("Connection is Broken, creating new Connection", "", Nothing)
                Me.Close(True)
                poSQLConnection = New SqlClient.SqlConnection(psConnectionString)
                poSQLConnection.Open()
            End If
            ' -----------------------------------
            Return True ' This is the normal @True closer from a successful Open.
        Catch oError As Exception : goLog.StartStopProc(String.Format("Normeto.Database.SQLServer.Open({0})", If(gbIsDeveloper, psConnectionString, "").ToString), "", oError, Debugging.ErrorState.Critical, True) : If gbIsIDE Then Stop
            ' A failed open clears Available, so every later query returns its failure value
            ' without retrying. This lasts until a non-blank ConnectionString is assigned again.
            Available = False : Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Closes the connection only when keep-alive is off or the caller overrides it, and only if a
    ''' connection exists and is not already closed. The object itself is kept, so Open can reopen
    ''' it through its Closed branch.
    ''' </summary>
    Public Overrides Function Close(Optional bOverrideKeepAlive As Boolean = False) As Boolean
        Try ' -----------------------------------
            If pbKeepAlive = False Or bOverrideKeepAlive Then If poSQLConnection IsNot Nothing Then If poSQLConnection.State <> ConnectionState.Closed Then poSQLConnection.Close()
            Return True
            ' -----------------------------------
        Catch oError As Exception : goLog.StartStopProc("Normeto.Database.SQLServer.Close()", "", oError, Debugging.ErrorState.Notification, True) : If gbIsIDE Then Stop
            Return False
        Finally
        End Try
    End Function

#End Region
#Region "-- Data Methods-------------------------------------------------------------------------------------------------------------------------------------"

    <DebuggerStepThrough()> _
    Public Overrides Sub DeleteRow(sTable As String, sPKField As String, ByVal sID As String, Optional sExtraWhereClause As String = "", Optional bSoftDelete As Boolean = True)
        Try ' -----------------------------------
            ' An empty list does nothing, which avoids emitting an empty IN ().
            If sID.Length > 0 Then
                If bSoftDelete Then Execute("UPDATE " & sTable & " SET Deleted=1, Modified=" & SQLDate(DateTime.Now) & " WHERE " & sPKField & " IN (" & sID.TrimEnd(","c) & ") " & sExtraWhereClause) _
                Else Execute("DELETE " & sTable & " WHERE " & sPKField & " IN (" & sID.TrimEnd(","c) & ") " & sExtraWhereClause)
            End If
            ' -----------------------------------
        Catch oError As Exception : goLog.StartStopProc(String.Format("Database.DeleteRow({0},{1},{2})", sTable, sPKField, sID), "", oError, Debugging.ErrorState.Notification, True) : If gbIsIDE Then Stop
        Finally
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Public Overrides Sub LockRow(sTable As String, sPKField As String, sID As String)
        Try ' -----------------------------------
            If sID.Length > 0 Then
                ' Only one trailing comma is removed here, unlike DeleteRow. "3,7," becomes "3,7",
                ' but "3,7,," keeps a comma.
                If sID.LastIndexOf(","c) = sID.Length - 1 Then sID = sID.Remove(sID.Length - 1, 1)
                ' Sets Locked and stamps Modified with the current time as formatted by SQLDate,
                ' for every key in the list.
                Execute("UPDATE " & sTable & " SET Locked = 1, Modified = " & SQLDate(DateTime.Now) & " WHERE " & sPKField & " IN (" & sID & ")")
            End If
            ' -----------------------------------
        Catch oError As Exception : goLog.StartStopProc(String.Format("Normeto.Database.SQLServer.LockRow({0},{1},{2})", sTable, sPKField, sID), "", oError, Debugging.ErrorState.Notification, True) : If gbIsIDE Then Stop
        Finally
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Public Overrides Sub UnDeleteRow(sTable As String, sPKField As String, sID As String)
        Try ' -----------------------------------
            If sID.Length > 0 Then
                If sID.LastIndexOf(","c) = sID.Length - 1 Then sID = sID.Remove(sID.Length - 1, 1)
                ' Reverses a soft delete by clearing Deleted. It uses the same single-comma trim
                ' and Modified stamp as LockRow.
                Execute("UPDATE " & sTable & " SET Deleted=0, Modified=" & SQLDate(DateTime.Now) & " WHERE " & sPKField & " IN (" & sID & ")")
            End If
            ' -----------------------------------
        Catch oError As Exception : goLog.StartStopProc(String.Format("Normeto.Database.UnDeleteRow({0},{1},{2})", sTable, sPKField, sID), "", oError, Debugging.ErrorState.Notification, True) : If gbIsIDE Then Stop
        Finally
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Public Overrides Sub UnLockRow(sTable As String, sPKField As String, sID As String)
        Try ' -----------------------------------
            If sID.Length > 0 Then
                If sID.LastIndexOf(","c) = sID.Length - 1 Then sID = sID.Remove(sID.Length - 1, 1)
                ' Clears Locked and stamps Modified, mirroring LockRow for the same key list.
                Execute("UPDATE " & sTable & " SET Locked = 0, Modified = " & SQLDate(DateTime.Now) & " WHERE " & sPKField & " IN (" & sID & ")")
            End If
            ' -----------------------------------
        Catch oError As Exception : goLog.StartStopProc(String.Format("Database.UnLockRow({0},{1},{2})", sTable, sPKField, sID), "", oError, Debugging.ErrorState.Notification, True) : If gbIsIDE Then Stop
        Finally
        End Try
    End Sub

#End Region
#Region "-- Methods -----------------------------------------------------------------------------------------------------------------------------------------"

    ''' <summary>
    ''' Writes a DataTable to a file as an HTML table and returns the same text. The first row shows
    ''' the table name across all columns, the next the column names, then one row per DataRow. Cell
    ''' values are inserted with ToString as they are.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Function DumpDataTable(dtTable As DataTable, _
                                    Optional sFilename As String = "", _
                                    Optional bAppend As Boolean = True) As String
        Try ' -----------------------------------
            Dim sHtml As New StringBuilder("<html><body>")
            sHtml.Append("<table border='1'><tr><td colspan='" & dtTable.Columns.Count.ToString & "'>" & dtTable.TableName & "</td></tr>")
            sHtml.Append("<tr>")
            For Each dcTemp As DataColumn In dtTable.Columns
                sHtml.Append("<td nowrap>" & dcTemp.ColumnName & "</td>")
            Next
            sHtml.Append("</tr>")
            For Each drTemp As DataRow In dtTable.Rows
                sHtml.Append("<tr>")
                For Each dcTemp As DataColumn In dtTable.Columns
                    sHtml.Append("<td nowrap>" & drTemp(dcTemp.ColumnName).ToString & "</td>")
                Next
                sHtml.Append("</tr>")
            Next
            sHtml.AppendLine("</table></body></html>")
            ' Only when appending is the current time prepended, separating successive dumps in
            ' the same file. The returned string includes that timestamp.
            If bAppend Then sHtml.Insert(0, DateTime.Now.ToString)
            If sFilename.Length = 0 Then
                ' A blank file name falls back to DumpDataTable.html under the path that
                ' OptionsBase reports.
                sFilename = New BaseClasses.OptionsBase().AppPath & "DumpDataTable.html"
            End If
            ' StreamWriter's append flag adds to an existing file or creates it, while False
            ' overwrites it. Each call writes a complete html document.
            Using sw As New StreamWriter(sFilename, bAppend)
                sw.Write(sHtml.ToString)
            End Using
            Return sHtml.ToString
            ' -----------------------------------
        Catch oError As Exception : goLog.StartStopProc("Normeto.Database.SQLServer.DumpDataTable()", "", oError, Debugging.ErrorState.Notification, True) : If gbIsIDE Then Stop
            ' Any failure, such as an unwritable path or a Nothing table, is logged and reported
            ' as an empty string.
            Return ""
        Finally
        End Try
    End Function

#End Region
#Region "-- Private and Helper Methods --------------------------------------------------------------------------------------------------------------------"

    <DebuggerStepThrough()> _
    Private Function BuildCommand(sSQL As String) As SqlClient.SqlCommand
        Try	' --------------------------------------------------
            Using oCommand As New SqlClient.SqlCommand(sSQL, poSQLConnection)
                oCommand.CommandTimeout = piTimeout
                oCommand.CommandType = GetCommandType(sSQL)
                If Parameters.Count > 0 Then
                    For Each oParameter As SqlParameter In Parameters : oCommand.Parameters.Add(oParameter) : Next
                End If
                Return oCommand
            End Using ' -----------------------------------
        Catch oError As Exception : goLog.StartStopProc("Normeto.Database.SQLServer.BuildCommand(" & If(gbIsDeveloper, sSQL, "").ToString & ")", "", oError, Debugging.ErrorState.High, False) : Return Nothing
        Finally
        End Try
    End Function

    <DebuggerStepThrough()> _
    Private Function GetCommandType(sSQL As String) As CommandType
        Try	' --------------------------------------------------
            If sSQL.Trim.Contains(" ") Then Return CommandType.Text Else Return CommandType.StoredProcedure
        Catch oError As Exception : goLog.StartStopProc("Normeto.Database.SQLServer.GetCommandType()", "", oError, Debugging.ErrorState.Notification, True) : If gbIsIDE Then Stop
            ' Falls back to Text when the test throws, as it does for a Nothing string.
            Return CommandType.Text
        Finally
        End Try
    End Function

#End Region

End Class
End Namespace
#Region " -- DATA TIPS -------------------------------------------------------------------------------------------------------------------------------------"
'   NAME                | TYPE          | BYTES         | RANGE
'-----------------------|---------------|---------------|------------------------------------------------------------------------------
'   - BIT               - System.Int32  - 1 byte        - 1=TRUE, NULL=FALSE
'   - TINYINT           - System.Int32  - 1 byte        - 0 - 255
'   - SMALLINT          - System.Int32  - 2 byte        - -32,768 to 32,767
'   - INT               - System.Int32  - 4 byte        - -2,147,483,648 to 2,147,483,647
'   - DECIMAL           - System.Double - 5-17 byte     - -38 to 10^38-1
'   - SMALLMONEY        - System.Double - 4 byte        - -214,748.3648 to 214,748.3647
'   - MONEY             - System.Double - 8 byte        - -922,337,203,685,477.5808 to +922,337,203,685,477.5807
'   - REAL              - System.Double - 4 byte        - -3.40E+38 to 3.40E+38
'   - FLOAT             - System.Double - 8 byte        - -1.79E+308 to 1.79E+308
'   - NCHAR             - System.String - Unicode       - Up to 4,000 characters (Only use if extended characters, like Cyrillic, are expected)
'   - NVARCHAR          - System.String - Unicode       - Up to 4,000 characters (Only use if extended characters, like Cyrillic, are expected)
'   - VARCHAR           - System.String - ANSI          - Up to 8000 characters
'   - DATE              - System.String - ANSI          - 1901-01-01 to 2099-12-31
'   - TIME              - System.String - N/A           - 00:00:00.00000000 to 23:59:59.9999999
'   - SMALLDATETIME     - System.String - ANSI          - 1901-01-01 to 2079-06-06 (Accurate to a minute;If time is not required it is set to midnight (00:00:00))
'   - DATETIME          - System.String - ANSI          - 1753-01-01 00:00:00.000 to 9999-12-31 23:59:59.997 (Accurate to three milliseconds)
'   - TIMESTAMP         - System.String - System.Byte[] - Database row version; Only latest version accessible in code
'   - TEXT              - System.String                 - Strongly discouraged; Avoid using the now-depreciated Text and Image datatypes whenever possible. If you must use them, declare as CLOB (Character Large OBject
'   - VARBINARY         - System.Byte[] -               - Store binary data in its rawest form (Either fixed (BINARY) or variable length (VARBINARY); Commonly stores media files like delimited text, photos, XML, and Office documents
'   - BLOB              - System.Byte[] - N/A           - Binary Large OBject (Represent and store the new age of data: large volumes of multimedia; You can define a column as BLOB data type or create a variable.)
'   - IMAGE             - System.Byte[] -               - Strongly discouraged; Avoid using the now-depreciated Text and Image datatypes whenever possible.
#End Region
