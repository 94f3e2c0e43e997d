' SQL Server stand-in: one client connection. Reads TDS messages (PRELOGIN, LOGIN7, SQL batch, RPC, transaction manager
' requests), runs them on a PostgreSQL connection opened with the login's database, user and password, and answers with
' TDS tokens (LOGINACK, ENVCHANGE, COLMETADATA, ROW, DONE/DONEINPROC/DONEPROC, RETURNSTATUS, ERROR).
Imports System.IO
Imports System.Net.Sockets
Imports System.Numerics
Imports Npgsql

Public Class TdsSession

    Private Const DONE_FINAL As Integer = 0, DONE_MORE As Integer = 1, DONE_ERROR As Integer = 2, DONE_COUNT As Integer = &H10, DONE_ATTN As Integer = &H20
    Private Const TOKEN_DONE As Byte = &HFD, TOKEN_DONEPROC As Byte = &HFE, TOKEN_DONEINPROC As Byte = &HFF
    ''' <summary>
    ''' This one fixed collation is reported for the session and for every text column, whatever
    ''' collation the PostgreSQL database uses. SQL Server reports the real database and column
    ''' collations.
    ''' </summary>
    Private Shared ReadOnly maCollation As Byte() = {&H9, &H4, &HD0, &H0, &H34} ' Latin1_General, case-insensitive

    Private ReadOnly moClient As TcpClient
    Private ReadOnly miId As Integer
    Private moStream As NetworkStream
    Private miPacketSize As Integer = 4096
    Private ReadOnly moOut As New MemoryStream
    Private ReadOnly W As New BinaryWriter(moOut)
    Private moPg As NpgsqlConnection
    Private moTx As NpgsqlTransaction
    Private mlTxId As Long = 0

    Public Sub New(oClient As TcpClient, iId As Integer)
        moClient = oClient : miId = iId
    End Sub

    Public Sub Run()
        Try
            moClient.NoDelay = True
            moStream = moClient.GetStream()
            Do
                Dim iType, iStatus As Integer
                Dim aMessage As Byte() = ReadMessage(iType, iStatus)
                If aMessage Is Nothing Then Exit Do
                ' On a reset-connection flag, only an open transaction is rolled back here. SQL
                ' Server resets the whole session state, such as temporary tables and SET options.
                If (iStatus And &H8) <> 0 AndAlso moTx IsNot Nothing Then moTx.Rollback() : moTx = Nothing ' pooled connection reset
                Select Case iType
                    Case &H12 : PreLogin()
                    Case &H10 : If Not Login(aMessage) Then Exit Do
                    Case &H1 : SqlBatch(aMessage)
                    Case &H3 : Rpc(aMessage)
                    Case &HE : TransactionRequest(aMessage)
                    Case &H6 : Done(TOKEN_DONE, DONE_ATTN, 0) : Send()
                    Case Else : Log("packet type " & iType & " not supported") : Exit Do
                End Select
            Loop
        Catch oError As Exception
            Log("connection ended: " & oError.Message)
        Finally
            If moPg IsNot Nothing Then moPg.Dispose()
            moClient.Close()
        End Try
    End Sub

    Private Sub Log(sText As String)
        Program.Log(miId, sText)
    End Sub

#Region "Messages"

    Private Sub PreLogin()
        ' Options VERSION, ENCRYPTION (2 = not supported: the login and all else go unencrypted), INSTOPT, MARS (off).
        Dim aData As Byte() = {15, 0, 7, &HD0, 0, 0, 2, 0, 0}
        Dim aOptions As Byte()() = {New Byte() {0, 0, 6}, New Byte() {1, 6, 1}, New Byte() {2, 7, 1}, New Byte() {4, 8, 1}}
        Dim iBase As Integer = aOptions.Length * 5 + 1
        For Each aOption As Byte() In aOptions
            W.Write(aOption(0)) : WriteBE(iBase + aOption(1)) : WriteBE(aOption(2))
        Next
        W.Write(CByte(&HFF)) : W.Write(aData)
        Send()
    End Sub

    Private Function Login(a As Byte()) As Boolean
        miPacketSize = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(a, 8)))
        Dim sUser As String = LoginText(a, 40), sDatabase As String = LoginText(a, 68)
        Dim aPassword(BitConverter.ToUInt16(a, 46) * 2 - 1) As Byte
        For i As Integer = 0 To aPassword.Length - 1
            Dim b As Integer = a(BitConverter.ToUInt16(a, 44) + i) Xor &HA5
            aPassword(i) = CByte(((b << 4) And &HF0) Or (b >> 4))
        Next
        Try
            If (a(25) And &H80) <> 0 Then Throw New ApplicationException("Windows authentication is not supported: use a SQL Server login.")
            Dim oBuilder As New NpgsqlConnectionStringBuilder(PgConnectionString) With {
                .Database = sDatabase, .Username = sUser, .Password = Encoding.Unicode.GetString(aPassword)}
            moPg = New NpgsqlConnection(oBuilder.ConnectionString)
            moPg.Open()
        Catch oError As Exception
            Dim oPg As PostgresException = TryCast(oError, PostgresException)
            If oPg IsNot Nothing AndAlso oPg.SqlState = "3D000" Then
                ErrorToken(4060, String.Format("Cannot open database ""{0}"" requested by the login. The login failed.", sDatabase))
            Else
                ErrorToken(18456, String.Format("Login failed for user '{0}'. {1}", sUser, oError.Message))
            End If
            Log("login refused: " & sUser & "@" & sDatabase & ": " & oError.Message)
            Done(TOKEN_DONE, DONE_ERROR, 0) : Send()
            Return False
        End Try
        Log("login " & sUser & "@" & sDatabase)
        EnvChange(1, Text(sDatabase), Text("master"))
        EnvChange(7, Bytes(maCollation), {0})
        EnvChange(2, Text("us_english"), {0})
        Dim oAck As New MemoryStream
        Using b As New BinaryWriter(oAck)
            b.Write(CByte(1)) : b.Write(New Byte() {&H74, 0, 0, 4}) : b.Write(Text("SqlServerStandIn")) : b.Write(New Byte() {15, 0, 7, &HD0})
        End Using
        W.Write(CByte(&HAD)) : W.Write(CUShort(oAck.ToArray.Length)) : W.Write(oAck.ToArray)
        EnvChange(4, Text(miPacketSize.ToString), Text("4096"))
        Done(TOKEN_DONE, DONE_FINAL, 0) : Send()
        Return True
    End Function

    Private Sub SqlBatch(a As Byte())
        Dim iHeaders As Integer = BitConverter.ToInt32(a, 0)
        RunBatch(Encoding.Unicode.GetString(a, iHeaders, a.Length - iHeaders), New List(Of TdsParam))
        Send()
    End Sub

    Private Sub Rpc(a As Byte())
        Try
            Dim p As Integer = BitConverter.ToInt32(a, 0)
            Dim sName As String
            Dim iNameLength As Integer = BitConverter.ToUInt16(a, p) : p += 2
            If iNameLength = &HFFFF Then
                sName = If(BitConverter.ToUInt16(a, p) = 10, "sp_executesql", "#" & BitConverter.ToUInt16(a, p)) : p += 2
            Else
                sName = Encoding.Unicode.GetString(a, p, iNameLength * 2) : p += iNameLength * 2
            End If
            p += 2 ' option flags
            Dim oParams As New List(Of TdsParam)
            While p < a.Length AndAlso a(p) <> &HFF AndAlso a(p) <> &H80
                Dim oParam As New TdsParam With {.Name = Encoding.Unicode.GetString(a, p + 1, a(p) * 2).TrimStart("@"c)}
                p += 1 + a(p) * 2
                oParam.IsDefault = (a(p) And 2) <> 0 : p += 1
                Dim oType As TypeInfo = ReadTypeInfo(a, p)
                If oType.Type = &HF3 Then oParam.TvpRows = ReadTvp(a, p) Else oParam.Value = ReadValue(a, p, oType)
                oParams.Add(oParam)
            End While
            If sName.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                ' Only the statement (the first argument) is used, and the parameter declaration
                ' string (the second) is skipped. The remaining values are bound by name with
                ' types inferred by Npgsql, not the types SQL Server would take from that
                ' declaration.
                RunBatch(oParams(0).Value.ToString, oParams.Skip(2).ToList)
            Else
                Log("RPC " & sName & "(" & String.Join(", ", oParams.Select(Function(o) "@" & o.Name & "=" & If(o.TvpRows IsNot Nothing, "<" & o.TvpRows.Count & " rows>", If(o.IsDefault, "DEFAULT", Left(o.Value.ToString, 80))))) & ")")
                CallProcedure(sName, oParams, DONE_FINAL)
            End If
        Catch oError As Exception
            Failed(oError)
        End Try
        Send()
    End Sub

    ''' <summary>Begin, commit and roll back (what TransactionScope makes SqlClient send).</summary>
    Private Sub TransactionRequest(a As Byte())
        Dim p As Integer = BitConverter.ToInt32(a, 0)
        Try
            Select Case BitConverter.ToUInt16(a, p)
                Case 5 ' TM_BEGIN_XACT
                    If moTx IsNot Nothing Then moTx.Rollback()
                    moTx = moPg.BeginTransaction() : mlTxId += 1
                    EnvChange(8, Bytes(BitConverter.GetBytes(mlTxId)), {0})
                Case 7, 8 ' TM_COMMIT_XACT, TM_ROLLBACK_XACT
                    Dim bCommit As Boolean = BitConverter.ToUInt16(a, p) = 7
                    If moTx IsNot Nothing Then
                        If bCommit Then moTx.Commit() Else moTx.Rollback()
                        moTx = Nothing
                    End If
                    EnvChange(If(bCommit, 9, 10), {0}, Bytes(BitConverter.GetBytes(mlTxId)))
                Case Else
                    ' Only begin, commit and roll back are handled. Other transaction manager
                    ' requests that SQL Server accepts, such as saving a transaction or
                    ' distributed transactions, end in an error token.
                    Throw New NotSupportedException("Transaction manager request " & BitConverter.ToUInt16(a, p) & " is not supported.")
            End Select
            Log("transaction " & BitConverter.ToUInt16(a, p))
            Done(TOKEN_DONE, DONE_FINAL, 0)
        Catch oError As Exception
            moTx = Nothing
            Failed(oError)
        End Try
        Send()
    End Sub

#End Region
#Region "Running statements on PostgreSQL"

    ''' <summary>Runs each statement of a T-SQL batch; stops at the first error.</summary>
    Private Sub RunBatch(sBatch As String, oParams As List(Of TdsParam))
        Dim oPieces As New List(Of String)
        Dim oStatements As List(Of String) = TSql.SplitStatements(sBatch, oPieces)
        If oStatements.Count = 0 Then Done(TOKEN_DONE, DONE_FINAL, 0)
        Try
            For i As Integer = 0 To oStatements.Count - 1
                Dim iMore As Integer = If(i < oStatements.Count - 1, DONE_MORE, DONE_FINAL)
                Dim oExec As ExecCall = TSql.ParseExec(oStatements(i), oPieces)
                If oExec IsNot Nothing Then
                    Log("EXEC " & oExec.Name & "(" & String.Join(", ", oExec.Args.Select(Function(o) If(o.Value Is DBNull.Value, "NULL", Left(o.Value.ToString, 80)))) & ")")
                    CallProcedure(oExec.Name, oExec.Args, iMore)
                    Continue For
                End If
                Dim sSQL As String = TSql.Translate(oStatements(i), oPieces).Trim
                Log(Left(sSQL, 500))
                Using oCmd As New NpgsqlCommand(sSQL, moPg, moTx)
                    For Each oParam As TdsParam In oParams : oCmd.Parameters.AddWithValue(oParam.Name, oParam.Value) : Next
                    Using oReader As NpgsqlDataReader = oCmd.ExecuteReader()
                        If oReader.FieldCount > 0 Then
                            Done(TOKEN_DONE, DONE_COUNT Or iMore, WriteResultSet(oReader))
                        Else
                            Done(TOKEN_DONE, If(oReader.RecordsAffected >= 0, DONE_COUNT, 0) Or iMore, Math.Max(0, oReader.RecordsAffected))
                        End If
                    End Using
                End Using
            Next
        Catch oError As Exception
            Failed(oError)
        End Try
    End Sub

    ''' <summary>A stored procedure call → SELECT * FROM schema.function("Name" => value::type, ...).</summary>
    Private Sub CallProcedure(sName As String, oArgs As List(Of TdsParam), iMore As Integer)
        Dim aParts As String() = sName.Replace("[", "").Replace("]", "").Split("."c)
        Dim sSchema As String = If(aParts.Length > 1, aParts(aParts.Length - 2), "")
        If sSchema.Equals("dbo", StringComparison.OrdinalIgnoreCase) Then sSchema = ""
        Dim sSchemaName As String = "", sFunction As String = "", sReturns As String = ""
        Dim oInNames As New List(Of String), oInTypes As New List(Of String)
        Using oCmd As New NpgsqlCommand("SELECT n.nspname, p.proname, p.prorettype::regtype::text, coalesce(p.proargnames, '{}'), " &
                "coalesce(p.proargmodes::text[], '{}'), array(SELECT format_type(p.proargtypes[i], NULL) FROM generate_series(0, p.pronargs - 1) i) " &
                "FROM pg_proc p JOIN pg_namespace n ON n.oid = p.pronamespace WHERE lower(p.proname) = lower(@name) AND " &
                "CASE WHEN @schema = '' THEN n.nspname = ANY (current_schemas(false)) ELSE lower(n.nspname) = lower(@schema) END ORDER BY p.pronargs DESC", moPg, moTx)
            oCmd.Parameters.AddWithValue("name", aParts(aParts.Length - 1)) : oCmd.Parameters.AddWithValue("schema", sSchema)
            Using oReader As NpgsqlDataReader = oCmd.ExecuteReader()
                While oReader.Read
                    Dim aNames As String() = CType(oReader(3), String()), aModes As String() = CType(oReader(4), String())
                    Dim oNames As New List(Of String)
                    For i As Integer = 0 To aNames.Length - 1
                        If aModes.Length = 0 OrElse "ibv".Contains(aModes(i)) Then oNames.Add(aNames(i))
                    Next
                    If oArgs.Any(Function(o) o.Name <> "" AndAlso Not oNames.Contains(o.Name, StringComparer.OrdinalIgnoreCase)) AndAlso sFunction <> "" Then Continue While
                    sSchemaName = oReader.GetString(0) : sFunction = oReader.GetString(1) : sReturns = oReader.GetString(2)
                    oInNames = oNames : oInTypes = CType(oReader(5), String()).ToList
                End While
            End Using
        End Using
        If sFunction = "" Then Throw New ApplicationException(String.Format("Could not find stored procedure '{0}'.", sName))

        Using oCmd As New NpgsqlCommand("", moPg, moTx)
            Dim oCall As New List(Of String)
            Dim iPosition As Integer = 0
            For Each oArg As TdsParam In oArgs.Where(Function(o) Not o.IsDefault)
                Dim iIndex As Integer = If(oArg.Name = "", iPosition, oInNames.FindIndex(Function(s) s.Equals(oArg.Name, StringComparison.OrdinalIgnoreCase)))
                iPosition += 1
                If iIndex < 0 OrElse iIndex >= oInTypes.Count Then Throw New ApplicationException(
                    String.Format("Procedure or function {0} has no parameter named @{1}, or too many arguments were given.", sName, oArg.Name))
                Dim sValue As String
                If oArg.TvpRows IsNot Nothing Then
                    sValue = TvpArray(oCmd, oArg.TvpRows, oInTypes(iIndex))
                Else
                    oCmd.Parameters.AddWithValue("p" & oCmd.Parameters.Count, oArg.Value)
                    sValue = "@p" & (oCmd.Parameters.Count - 1) & "::" & oInTypes(iIndex)
                End If
                oCall.Add(If(oArg.Name = "", sValue, Quote(oInNames(iIndex)) & " => " & sValue))
            Next
            oCmd.CommandText = String.Format("SELECT * FROM {0}.{1}({2})", Quote(sSchemaName), Quote(sFunction), String.Join(", ", oCall))
            Log(oCmd.CommandText)
            If sReturns = "void" Then
                oCmd.ExecuteNonQuery()
            ElseIf sReturns = "refcursor" Then ' several result sets: one cursor each, read within a transaction
                Dim oTx As NpgsqlTransaction = If(moTx, moPg.BeginTransaction())
                Try
                    Dim oCursors As New List(Of String)
                    Using oReader As NpgsqlDataReader = oCmd.ExecuteReader()
                        While oReader.Read : oCursors.Add(oReader.GetString(0)) : End While
                    End Using
                    For Each sCursor As String In oCursors
                        Using oFetch As New NpgsqlCommand("FETCH ALL FROM " & Quote(sCursor), moPg, oTx)
                            Using oReader As NpgsqlDataReader = oFetch.ExecuteReader()
                                Done(TOKEN_DONEINPROC, DONE_COUNT Or DONE_MORE, WriteResultSet(oReader))
                            End Using
                        End Using
                    Next
                    If moTx Is Nothing Then oTx.Commit()
                Finally
                    If moTx Is Nothing Then oTx.Dispose() ' rolls back what was not committed
                End Try
            Else
                Using oReader As NpgsqlDataReader = oCmd.ExecuteReader()
                    Done(TOKEN_DONEINPROC, DONE_COUNT Or DONE_MORE, WriteResultSet(oReader))
                End Using
            End If
        End Using
        ' The return status is always 0 in this stub; SQL Server returns the value of the
        ' procedure's RETURN statement.
        W.Write(CByte(&H79)) : W.Write(0) ' RETURNSTATUS 0
        Done(TOKEN_DONEPROC, iMore, 0)
    End Sub

    ''' <summary>A table-valued parameter → ARRAY[ROW(@a::t1, ...)::element, ...]::element[] (columns in order: TDS sends no names).</summary>
    Private Function TvpArray(oCmd As NpgsqlCommand, oRows As List(Of Object()), sArrayType As String) As String
        Dim sElement As String = "", oColumnTypes As New List(Of String)
        Using oType As New NpgsqlCommand("SELECT format_type(t.typelem, NULL), array(SELECT format_type(a.atttypid, a.atttypmod) FROM pg_attribute a " &
                "WHERE a.attrelid = e.typrelid AND a.attnum > 0 AND NOT a.attisdropped ORDER BY a.attnum) " &
                "FROM pg_type t JOIN pg_type e ON e.oid = t.typelem WHERE t.oid = @type::regtype", moPg, moTx)
            oType.Parameters.AddWithValue("type", sArrayType)
            Using oReader As NpgsqlDataReader = oType.ExecuteReader()
                If Not oReader.Read Then Throw New ApplicationException("A table-valued parameter needs an array of a composite type, not " & sArrayType)
                sElement = oReader.GetString(0) : oColumnTypes = CType(oReader(1), String()).ToList
            End Using
        End Using
        Dim oItems As New List(Of String)
        For Each aRow As Object() In oRows
            Dim oCells As New List(Of String)
            For i As Integer = 0 To aRow.Length - 1
                oCmd.Parameters.AddWithValue("p" & oCmd.Parameters.Count, aRow(i))
                oCells.Add("@p" & (oCmd.Parameters.Count - 1) & "::" & oColumnTypes(i))
            Next
            oItems.Add("ROW(" & String.Join(", ", oCells) & ")::" & sElement)
        Next
        Return "ARRAY[" & String.Join(", ", oItems) & "]::" & sArrayType
    End Function

    Private Sub Failed(oError As Exception)
        Log("ERROR " & oError.Message)
        Dim oPg As PostgresException = TryCast(oError, PostgresException)
        ' Every failure is reported as error 50000, severity 16, whereas SQL Server sends the real
        ' error number and severity, such as 2627 for a duplicate key. Client code that tests
        ' SqlException.Number sees only 50000.
        ErrorToken(50000, If(oPg IsNot Nothing, oPg.MessageText & If(oPg.Detail <> "", " " & oPg.Detail, ""), oError.Message))
        Done(TOKEN_DONE, DONE_ERROR, 0)
    End Sub

#End Region
#Region "Result sets"

    ' Column kinds: the TDS type that carries each .NET type that Npgsql gives.
    Private Enum Kind
        Int1 = 1 : Int2 = 2 : Int4 = 4 : Int8 = 8 : Bit : Float : [Decimal] : [Date] : Text : Binary : Guid
    End Enum

    ''' <summary>COLMETADATA and a ROW per row; returns the row count.</summary>
    Private Function WriteResultSet(oReader As NpgsqlDataReader) As Long
        Dim iColumns As Integer = oReader.FieldCount
        Dim aKinds(iColumns - 1) As Kind, aScales(iColumns - 1) As Integer
        For i As Integer = 0 To iColumns - 1
            Select Case Type.GetTypeCode(oReader.GetFieldType(i))
                Case TypeCode.Byte : aKinds(i) = Kind.Int1
                Case TypeCode.Int16 : aKinds(i) = Kind.Int2
                Case TypeCode.Int32 : aKinds(i) = Kind.Int4
                Case TypeCode.Int64 : aKinds(i) = Kind.Int8
                Case TypeCode.Boolean : aKinds(i) = Kind.Bit
                Case TypeCode.Double, TypeCode.Single : aKinds(i) = Kind.Float
                Case TypeCode.Decimal : aKinds(i) = Kind.Decimal
                Case TypeCode.DateTime : aKinds(i) = Kind.Date
                Case Else
                    aKinds(i) = If(oReader.GetFieldType(i) Is GetType(Byte()), Kind.Binary, If(oReader.GetFieldType(i) Is GetType(Guid), Kind.Guid, Kind.Text))
            End Select
        Next
        Dim oRows As New List(Of Object())
        While oReader.Read
            Dim aRow(iColumns - 1) As Object
            For i As Integer = 0 To iColumns - 1
                aRow(i) = If(oReader.IsDBNull(i), Nothing, If(aKinds(i) = Kind.Text, Convert.ToString(oReader.GetValue(i), Globalization.CultureInfo.InvariantCulture), oReader.GetValue(i)))
                ' Decimal scale comes from the data, not the column: values 1.5 and 2.25 give
                ' scale 2, so 1.5 is later sent as unscaled 150.
                If aKinds(i) = Kind.Decimal AndAlso aRow(i) IsNot Nothing Then aScales(i) = Math.Max(aScales(i), (Decimal.GetBits(CDec(aRow(i)))(3) >> 16) And &HFF)
            Next
            oRows.Add(aRow)
        End While
        ' Column metadata follows the .NET values rather than the declared columns. All text goes
        ' out as nvarchar(max), all binary as varbinary(max), dates as datetime, and decimals as
        ' precision 38, so the metadata differs from what SQL Server would send.
        W.Write(CByte(&H81)) : W.Write(CUShort(iColumns))
        For i As Integer = 0 To iColumns - 1
            W.Write(0) : W.Write(CUShort(1)) ' user type, flags: nullable
            Select Case aKinds(i)
                Case Kind.Int1, Kind.Int2, Kind.Int4, Kind.Int8 : W.Write(CByte(&H26)) : W.Write(CByte(aKinds(i)))
                Case Kind.Bit : W.Write(New Byte() {&H68, 1})
                Case Kind.Float : W.Write(New Byte() {&H6D, 8})
                Case Kind.Decimal : W.Write(New Byte() {&H6A, 17, 38, CByte(aScales(i))})
                Case Kind.Date : W.Write(New Byte() {&H6F, 8})
                Case Kind.Guid : W.Write(New Byte() {&H24, 16})
                Case Kind.Text : W.Write(CByte(&HE7)) : W.Write(UShort.MaxValue) : W.Write(maCollation)
                Case Kind.Binary : W.Write(CByte(&HA5)) : W.Write(UShort.MaxValue)
            End Select
            W.Write(Text(oReader.GetName(i)))
        Next
        For Each aRow As Object() In oRows
            W.Write(CByte(&HD1))
            For i As Integer = 0 To iColumns - 1
                Dim v As Object = aRow(i)
                If v Is Nothing Then
                    If aKinds(i) = Kind.Text OrElse aKinds(i) = Kind.Binary Then W.Write(ULong.MaxValue) Else W.Write(CByte(0))
                    Continue For
                End If
                Select Case aKinds(i)
                    Case Kind.Int1 : W.Write(CByte(1)) : W.Write(CByte(v))
                    Case Kind.Int2 : W.Write(CByte(2)) : W.Write(CShort(v))
                    Case Kind.Int4 : W.Write(CByte(4)) : W.Write(CInt(v))
                    Case Kind.Int8 : W.Write(CByte(8)) : W.Write(CLng(v))
                    Case Kind.Bit : W.Write(CByte(1)) : W.Write(CByte(If(CBool(v), 1, 0)))
                    Case Kind.Float : W.Write(CByte(8)) : W.Write(CDbl(v))
                    Case Kind.Decimal
                        Dim aBits As Integer() = Decimal.GetBits(CDec(v))
                        Dim oUnscaled As BigInteger = (New BigInteger(CUInt(aBits(2))) << 64) + (New BigInteger(CUInt(aBits(1))) << 32) + New BigInteger(CUInt(aBits(0)))
                        oUnscaled *= BigInteger.Pow(10, aScales(i) - ((aBits(3) >> 16) And &HFF))
                        Dim aMantissa(15) As Byte
                        Array.Copy(oUnscaled.ToByteArray, aMantissa, Math.Min(16, oUnscaled.ToByteArray.Length))
                        W.Write(CByte(17)) : W.Write(CByte(If(aBits(3) < 0, 0, 1))) : W.Write(aMantissa)
                    Case Kind.Date
                        Dim d As Date = CDate(v)
                        Dim iTicks As Long = CLng(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3))
                        Dim iDays As Integer = CInt((d.Date - New Date(1900, 1, 1)).TotalDays)
                        If iTicks >= 25920000 Then iDays += 1 : iTicks = 0
                        W.Write(CByte(8)) : W.Write(iDays) : W.Write(CUInt(iTicks))
                    Case Kind.Guid : W.Write(CByte(16)) : W.Write(CType(v, Guid).ToByteArray)
                    Case Kind.Text, Kind.Binary ' PLP: total length, one chunk, terminator
                        Dim aData As Byte() = If(aKinds(i) = Kind.Text, Encoding.Unicode.GetBytes(CStr(v)), CType(v, Byte()))
                        W.Write(CULng(aData.Length))
                        If aData.Length > 0 Then W.Write(aData.Length) : W.Write(aData)
                        W.Write(0)
                End Select
            Next
        Next
        Return oRows.Count
    End Function

#End Region
#Region "Reading parameter values"

    Private Structure TypeInfo
        Public Type As Integer, Length As Integer, Scale As Integer
    End Structure

    Private Function ReadTypeInfo(a As Byte(), ByRef p As Integer) As TypeInfo
        Dim t As New TypeInfo With {.Type = a(p)} : p += 1
        Select Case t.Type
            Case &H30 : t.Length = 1
            Case &H32 : t.Length = 1
            Case &H34 : t.Length = 2
            Case &H38 : t.Length = 4
            Case &H3B : t.Length = 4
            Case &H3D, &H3E, &H7F : t.Length = 8
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24 : t.Length = a(p) : p += 1
            Case &H6A, &H6C : t.Length = a(p) : t.Scale = a(p + 2) : p += 3
            Case &H28
            Case &H29, &H2A, &H2B : t.Scale = a(p) : p += 1
            Case &HA7, &HAF, &HE7, &HEF : t.Length = BitConverter.ToUInt16(a, p) : p += 7 ' + collation
            Case &HA5, &HAD : t.Length = BitConverter.ToUInt16(a, p) : p += 2
            Case &HF3
            Case Else : Throw New NotSupportedException("Parameter type 0x" & t.Type.ToString("X2") & " is not supported.")
        End Select
        Return t
    End Function

    Private Function ReadValue(a As Byte(), ByRef p As Integer, t As TypeInfo) As Object
        Dim iLength As Integer
        Dim aData As Byte()
        Select Case t.Type
            Case &H30, &H32, &H34, &H38, &H3B, &H3D, &H3E, &H7F : iLength = t.Length
            Case &HA7, &HAF, &HE7, &HEF, &HA5, &HAD
                If t.Length = &HFFFF Then ' PLP: total length, chunks, 0
                    If BitConverter.ToUInt64(a, p) = ULong.MaxValue Then p += 8 : Return DBNull.Value
                    p += 8
                    Dim oData As New MemoryStream
                    Do
                        Dim iChunk As Integer = BitConverter.ToInt32(a, p) : p += 4
                        If iChunk = 0 Then Exit Do
                        oData.Write(a, p, iChunk) : p += iChunk
                    Loop
                    aData = oData.ToArray
                Else
                    iLength = BitConverter.ToUInt16(a, p) : p += 2
                    If iLength = &HFFFF Then Return DBNull.Value
                    aData = Bytes(a, p, iLength) : p += iLength
                End If
                Select Case t.Type
                    Case &HE7, &HEF : Return Encoding.Unicode.GetString(aData)
                    ' varchar parameters are always decoded as code page 1252, whatever collation
                    ' the client sent with them; SQL Server uses that collation.
                    Case &HA7, &HAF : Return Encoding.GetEncoding(1252).GetString(aData)
                    Case Else : Return aData
                End Select
            Case Else : iLength = a(p) : p += 1
        End Select
        If iLength = 0 AndAlso t.Type <> &H28 Then Return DBNull.Value
        aData = Bytes(a, p, iLength) : p += iLength
        Select Case t.Type
            Case &H30, &H32, &H34, &H38, &H7F, &H26
                Select Case iLength
                    Case 1 : Return CInt(aData(0))
                    Case 2 : Return BitConverter.ToInt16(aData, 0)
                    Case 4 : Return BitConverter.ToInt32(aData, 0)
                    Case Else : Return BitConverter.ToInt64(aData, 0)
                End Select
            Case &H68 : Return aData(0) <> 0
            Case &H3B, &H3E, &H6D : Return If(iLength = 4, CDbl(BitConverter.ToSingle(aData, 0)), BitConverter.ToDouble(aData, 0))
            Case &H6E : Return If(iLength = 4, BitConverter.ToInt32(aData, 0), (CLng(BitConverter.ToInt32(aData, 0)) << 32) + BitConverter.ToUInt32(aData, 4)) / 10000D
            Case &H3D, &H6F
                If iLength = 4 Then Return New Date(1900, 1, 1).AddDays(BitConverter.ToUInt16(aData, 0)).AddMinutes(BitConverter.ToUInt16(aData, 2))
                Return New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(aData, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(aData, 4) / 0.3))
            Case &H24 : Return New Guid(aData)
            Case &H6A, &H6C
                Dim oValue As Decimal = CDec(New BigInteger(Bytes(aData, 1, iLength - 1).Concat({CByte(0)}).ToArray)) / CDec(Math.Pow(10, t.Scale))
                Return If(aData(0) = 0, -oValue, oValue)
            Case &H28 : Return DateOf(aData, 0)
            Case &H2A, &H2B, &H29
                Dim lTime As Long = 0
                For i As Integer = If(t.Type = &H29, iLength, iLength - If(t.Type = &H2B, 5, 3)) - 1 To 0 Step -1 : lTime = lTime * 256 + aData(i) : Next
                Dim oTime As TimeSpan = TimeSpan.FromTicks(CLng(lTime * Math.Pow(10, 7 - t.Scale)))
                If t.Type = &H29 Then Return oTime
                Return DateOf(aData, iLength - If(t.Type = &H2B, 5, 3)).Add(oTime)
        End Select
        Throw New NotSupportedException("Parameter type 0x" & t.Type.ToString("X2") & " is not supported.")
    End Function

    Private Shared Function DateOf(a As Byte(), p As Integer) As Date
        Return New Date(1, 1, 1).AddDays(a(p) + a(p + 1) * 256 + a(p + 2) * 65536)
    End Function

    ''' <summary>A table-valued parameter: type name, column types, then rows (TVP_ROW_TOKEN … TVP_END_TOKEN).</summary>
    Private Function ReadTvp(a As Byte(), ByRef p As Integer) As List(Of Object())
        For i As Integer = 1 To 3 : p += 1 + a(p) * 2 : Next ' database, schema, type name
        Dim oTypes As New List(Of TypeInfo)
        Dim iColumns As Integer = BitConverter.ToUInt16(a, p) : p += 2
        If iColumns = &HFFFF Then iColumns = 0
        For i As Integer = 1 To iColumns
            p += 6 ' user type, flags
            oTypes.Add(ReadTypeInfo(a, p))
            p += 1 + a(p) * 2 ' column name
        Next
        While a(p) = &H10 OrElse a(p) = &H11 ' ORDER_UNIQUE, COLUMN_ORDERING
            p += 3 + BitConverter.ToUInt16(a, p + 1) * If(a(p) = &H10, 3, 2)
        End While
        p += 1 ' TVP_END_TOKEN
        Dim oRows As New List(Of Object())
        While a(p) = &H1
            p += 1
            Dim aRow(oTypes.Count - 1) As Object
            For i As Integer = 0 To oTypes.Count - 1 : aRow(i) = ReadValue(a, p, oTypes(i)) : Next
            oRows.Add(aRow)
        End While
        p += 1
        Return oRows
    End Function

#End Region
#Region "TDS plumbing"

    Private Function ReadMessage(ByRef iType As Integer, ByRef iStatus As Integer) As Byte()
        Dim oMessage As New MemoryStream
        Dim aHeader(7) As Byte
        iStatus = 0
        Do
            If Not ReadFull(aHeader) Then Return Nothing
            iType = aHeader(0) : iStatus = iStatus Or aHeader(1)
            Dim aBody(aHeader(2) * 256 + aHeader(3) - 9) As Byte
            If Not ReadFull(aBody) Then Return Nothing
            oMessage.Write(aBody, 0, aBody.Length)
        Loop Until (aHeader(1) And 1) = 1
        Return oMessage.ToArray
    End Function

    Private Function ReadFull(aBuffer As Byte()) As Boolean
        Dim iRead As Integer = 0
        While iRead < aBuffer.Length
            Dim n As Integer = moStream.Read(aBuffer, iRead, aBuffer.Length - iRead)
            If n <= 0 Then Return False
            iRead += n
        End While
        Return True
    End Function

    ''' <summary>Sends the tokens written so far as one tabular-result message, in packets of the agreed size.</summary>
    Private Sub Send()
        W.Flush()
        Dim aData As Byte() = moOut.ToArray
        moOut.SetLength(0)
        Dim iOffset As Integer = 0, iPacket As Integer = 1
        Do
            Dim iLength As Integer = Math.Min(miPacketSize - 8, aData.Length - iOffset)
            Dim bLast As Boolean = iOffset + iLength >= aData.Length
            ' The SPID bytes of the header are always 0 here; SQL Server puts the session's id in
            ' them.
            Dim aHeader As Byte() = {4, CByte(If(bLast, 1, 0)), CByte((iLength + 8) >> 8), CByte((iLength + 8) And &HFF), 0, 0, CByte(iPacket And &HFF), 0}
            moStream.Write(aHeader, 0, 8) : moStream.Write(aData, iOffset, iLength)
            iOffset += iLength : iPacket += 1
            If bLast Then Exit Do
        Loop
    End Sub

    Private Sub Done(iToken As Byte, iStatus As Integer, lCount As Long)
        W.Write(iToken) : W.Write(CUShort(iStatus)) : W.Write(CUShort(0)) : W.Write(lCount)
    End Sub

    Private Sub ErrorToken(iNumber As Integer, sMessage As String)
        Dim oBody As New MemoryStream
        Using b As New BinaryWriter(oBody)
            b.Write(iNumber) : b.Write(CByte(1)) : b.Write(CByte(16))
            b.Write(CUShort(sMessage.Length)) : b.Write(Encoding.Unicode.GetBytes(sMessage))
            b.Write(Text("SqlServerStandIn")) : b.Write(CByte(0)) : b.Write(1)
        End Using
        W.Write(CByte(&HAA)) : W.Write(CUShort(oBody.ToArray.Length)) : W.Write(oBody.ToArray)
    End Sub

    Private Sub EnvChange(iType As Integer, aNew As Byte(), aOld As Byte())
        W.Write(CByte(&HE3)) : W.Write(CUShort(1 + aNew.Length + aOld.Length)) : W.Write(CByte(iType)) : W.Write(aNew) : W.Write(aOld)
    End Sub

    ''' <summary>B_VARCHAR: length in characters, then UTF-16.</summary>
    Private Shared Function Text(s As String) As Byte()
        Return {CByte(s.Length)}.Concat(Encoding.Unicode.GetBytes(s)).ToArray
    End Function

    ''' <summary>B_VARBYTE: length in bytes, then the bytes.</summary>
    Private Shared Function Bytes(a As Byte()) As Byte()
        Return {CByte(a.Length)}.Concat(a).ToArray
    End Function

    Private Shared Function Bytes(a As Byte(), p As Integer, n As Integer) As Byte()
        Dim aPart(n - 1) As Byte
        Array.Copy(a, p, aPart, 0, n)
        Return aPart
    End Function

    Private Function LoginText(a As Byte(), iField As Integer) As String
        Return Encoding.Unicode.GetString(a, BitConverter.ToUInt16(a, iField), BitConverter.ToUInt16(a, iField + 2) * 2)
    End Function

    Private Sub WriteBE(iValue As Integer)
        W.Write(CByte(iValue >> 8)) : W.Write(CByte(iValue And &HFF))
    End Sub

#End Region

End Class
