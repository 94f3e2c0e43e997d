Imports Normeto.BaseClasses
Imports Normeto.Database
Imports Normeto.Debugging

' 007's SQLServer as 002, 006 and 009 call it, against the SQL Server stand-in (stubs/SqlServer) and PostgreSQL.
' stubs/SqlServer/start.sh starts both (.ci/run does; it does nothing when they run); each run reloads schema.sql.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The tests share one database and do not run in parallel; each uses its own label prefix so its
''' counts are not affected by the rows other tests add.
''' </summary>
Public Class SqlServerTests
	Private Shared ReadOnly psLog As String
	Private Shared ReadOnly poLog As LogFile

	Shared Sub New()
		Dim sRoot As String = AppDomain.CurrentDomain.BaseDirectory
		' The loop walks up from the output folder until it finds the folder that holds
		' stubs/SqlServer; trimming "/" makes GetDirectoryName return the parent instead of the
		' same folder.
		While Not File.Exists(Path.Combine(sRoot, "stubs", "SqlServer", "load-schema.sh")) : sRoot = Path.GetDirectoryName(sRoot.TrimEnd("/"c)) : End While
		Dim sStubs As String = Path.Combine(sRoot, "stubs", "SqlServer")
		RunScript(Path.Combine(sStubs, "start.sh"))
		' schema.sql is taken from the output folder and loaded into the StandInTests database.
		RunScript(Path.Combine(sStubs, "load-schema.sh") & " StandInTests " & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql"))
		' A GUID in the application name gives each run a fresh log file, which psLog points to
		' for the failure test.
		poLog = New LogFile(LogVerbosity.Compact, False, False, True, New OptionsBase().AppPath, sApplicationName:=$"standin-{Guid.NewGuid()}")
		poLog.StartLog("SqlServerTests")
		' The core library's log is started with poLog as its parent, and the failure test reads
		' database errors back from psLog.
		Normeto.Debugging.CoreDLL.LogFile.StartLog(True, oParentLog:=poLog)
		psLog = poLog.LogPath & poLog.LogFileName
	End Sub

	Private Shared Sub RunScript(sCommand As String)
		' sh -c runs the whole command string, and a non-zero exit code throws, which makes the
		' shared constructor fail and with it every test.
		Using oProcess As Process = Process.Start(New ProcessStartInfo("sh", "-c '" & sCommand & "'") With {.UseShellExecute = False})
			oProcess.WaitForExit()
			If oProcess.ExitCode <> 0 Then Throw New Exception(sCommand & " failed")
		End Using
	End Sub

	Private Shared Function Connect(Optional sDatabase As String = "StandInTests") As SQLServer
		' The server is given in "host,port" form, and the port is taken from NORMETO_SQLPORT or
		' is 1433 when that is not set.
		Return New SQLServer("127.0.0.1," & If(Environment.GetEnvironmentVariable("NORMETO_SQLPORT"), "1433"), sDatabase, False, "normeto", "normeto")
	End Function

	Private Shared Function Count(oDB As SQLServer, sLabelLike As String) As Integer
		' GetInt returns -1 when the query fails; the LIKE pattern is put straight into the SQL.
		Return oDB.GetInt("SELECT COUNT(*) FROM Items WHERE Label LIKE '" & sLabelLike & "'", -1)
	End Function

	<Fact>
	Public Sub Procedure_WithParameters_ReturnsRowsAndClearsParameters()
		Using oDB As SQLServer = Connect()
			oDB.Parameters.Add("@Label", "proc-a")
			' GetInt with only a procedure name runs spSaveItem with the added parameters and
			' returns the new ItemID.
			Dim iID As Integer = oDB.GetInt("spSaveItem")
			Assert.True(iID > 0)
			' Parameters are cleared after every call, so each call below adds its own again.
			Assert.Equal(0, oDB.Parameters.Count)
			oDB.Parameters.Add("@Filter", "proc-*")
			oDB.Parameters.Add("@Flag", 0)
			Using dt As DataTable = oDB.GetDataTable("spGetItems")
				Assert.Equal(iID, CInt(dt.Rows(0)("ItemID")))
				Assert.Equal("proc-a", dt.Rows(0)("Label"))
			End Using
			oDB.Parameters.Add("@Filter", "proc-*")
			oDB.Parameters.Add("@Flag", 0)
			Using oReader As SqlClient.SqlDataReader = oDB.GetDataReader("spGetItems")
				Assert.True(oReader.Read())
				Assert.Equal(iID, oReader.GetInt32(oReader.GetOrdinal("ItemID")))
			End Using
			oDB.Parameters.Add("@Label", "proc-a")
			' The schema-qualified procedure returns its count, read here as the string "1".
			Assert.Equal("1", oDB.GetString("Utility.spCountItems"))
		End Using
	End Sub

	<Fact>
	Public Sub Procedure_SeveralResultSets_FillOneTableEach()
		Using oDB As SQLServer = Connect()
			' The '|' character splits one Execute into several statements.
			Assert.True(oDB.Execute("INSERT INTO Items (Label) VALUES ('sets-a')|INSERT INTO Items (Label) VALUES ('sets-b')"))
			oDB.Parameters.Add("@Filter", "sets-%")
			' Each result set from the procedure fills one DataTable: the rows go to the first
			' table and the count to the second.
			Using ds As DataSet = oDB.GetDataSet("spGetItemSets")
				Assert.Equal(2, ds.Tables.Count)
				Assert.Equal({"sets-a", "sets-b"}, ds.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r("Label").ToString))
				Assert.Equal(2, CInt(ds.Tables(1).Rows(0)("Items")))
			End Using
		End Using
	End Sub

	<Fact>
	Public Sub Procedure_TableValuedParameter_ReachesTheFunctionAsRows()
		Using oDB As SQLServer = Connect()
			' RETURNING ItemID is PostgreSQL syntax, and GetInt reads the new ID from it.
			Dim iA As Integer = oDB.GetInt("INSERT INTO Items (Label) VALUES ('tvp-a') RETURNING ItemID")
			Dim iB As Integer = oDB.GetInt("INSERT INTO Items (Label) VALUES ('tvp-b') RETURNING ItemID")
			Using dt As New DataTable
				dt.Columns.Add("ItemID", GetType(Integer)) : dt.Columns.Add("Flag", GetType(Integer))
				dt.Rows.Add(iA, 7) : dt.Rows.Add(iB, DBNull.Value)
				' The DataTable is sent as a table-valued parameter of type ttItemFlag; the row
				' with DBNull ends with Flag set to -1, as the check below shows.
				oDB.Parameters.Add("@T", dt, "ttItemFlag")
				Assert.True(oDB.Execute("spSetFlags"))
			End Using
			Assert.Equal(7, oDB.GetInt("SELECT Flag FROM Items WHERE ItemID = " & iA))
			Assert.Equal(-1, oDB.GetInt("SELECT Flag FROM Items WHERE ItemID = " & iB))
		End Using
	End Sub

	<Fact>
	Public Sub Values_NullLongTextAndDate_RoundTrip()
		' A leap day with whole seconds checks that the date comes back unchanged.
		Dim dtCreated As New Date(2024, 2, 29, 13, 45, 30)
		' 600 copies of a 23-character phrase joined by spaces make 14,399 characters.
		Dim sNotes As String = String.Join(" ", Enumerable.Repeat("ünïcode and a long line", 600))
		Using oDB As SQLServer = Connect()
			oDB.Parameters.Add("@Label", "values-a")
			' Passing Nothing must store NULL, which comes back as DBNull.
			oDB.Parameters.Add("@Amount", Nothing)
			oDB.Parameters.Add("@Created", dtCreated)
			oDB.Parameters.Add("@Notes", sNotes)
			oDB.GetInt("spSaveItem")
			oDB.Parameters.Add("@Filter", "values-a")
			Using dt As DataTable = oDB.GetDataTable("spGetItems")
				Assert.Equal(DBNull.Value, dt.Rows(0)("Amount"))
				Assert.Equal(dtCreated, dt.Rows(0)("Created"))
				Assert.Equal(sNotes, dt.Rows(0)("Notes"))
			End Using
		End Using
	End Sub

	<Fact>
	Public Sub TextForms_ExecTopBracketsUCaseAndDates_AreTranslated()
		Using oDB As SQLServer = Connect()
			' A ';' separator is accepted as well as '|'.
			Assert.True(oDB.Execute("INSERT INTO Items (Label) VALUES ('text-a');INSERT INTO Items (Label) VALUES ('text-b')"))
			Assert.Equal(2, oDB.GetDataTable("EXEC spGetItems 'text-*'").Rows.Count)
			Assert.Equal("text-b", oDB.GetString("SELECT TOP 1 [Label] FROM Items WHERE Label LIKE 'text-%' ORDER BY ItemID DESC"))
			' UCASE and the SQLDate format must both work against the server.
			Assert.True(oDB.Execute("UPDATE Items SET Modified=" & oDB.SQLDate(Date.Now.ToString) & " WHERE UCASE(Label) = 'TEXT-A'"))
			Assert.Equal(1, oDB.GetInt("SELECT COUNT(*) FROM Items WHERE Label = 'text-a' AND Modified IS NOT NULL"))
		End Using
	End Sub

	<Fact>
	Public Sub TextWithParameters_BindsThem()
		Using oDB As SQLServer = Connect()
			oDB.Execute("INSERT INTO Items (Label) VALUES ('param-a')")
			oDB.Parameters.Add("@Label", "param-a")
			' DELETE without FROM, a bracketed column name and the bound @Label must all work.
			Assert.True(oDB.Execute("DELETE Items WHERE [Label] = @Label"))
			Assert.Equal(0, Count(oDB, "param-a"))
		End Using
	End Sub

	<Fact>
	Public Sub DeleteRow_HardAndSoft()
		Using oDB As SQLServer = Connect()
			Dim iA As Integer = oDB.GetInt("INSERT INTO Items (Label) VALUES ('delete-a') RETURNING ItemID")
			Dim iB As Integer = oDB.GetInt("INSERT INTO Items (Label) VALUES ('delete-b') RETURNING ItemID")
			' With a trailing comma in the ID list and False, the row is removed; with the
			' defaults, the row stays and Deleted is set to 1.
			oDB.DeleteRow("Items", "ItemID", iA & ",", "", False)
			oDB.DeleteRow("Items", "ItemID", iB.ToString)
			Assert.Equal(0, Count(oDB, "delete-a"))
			Assert.Equal(1, oDB.GetInt("SELECT Deleted FROM Items WHERE ItemID = " & iB))
		End Using
	End Sub

	<Fact>
	Public Sub Transacted_FailureRollsBackTheWholeBatch()
		Using oDB As SQLServer = Connect()
			oDB.TransactionMode = TransactionModes.Transacted
			' The second statement fails, so the first insert must be rolled back too.
			Assert.False(oDB.Execute("INSERT INTO Items (Label) VALUES ('tx-a')|INSERT INTO NoSuchTable VALUES (1)"))
			Assert.True(oDB.Execute("INSERT INTO Items (Label) VALUES ('tx-b')|INSERT INTO Items (Label) VALUES ('tx-c')"))
			oDB.TransactionMode = TransactionModes.Normal
			Assert.Equal(0, Count(oDB, "tx-a"))
			' The pattern "tx-_" matches tx-b and tx-c, one character after the dash.
			Assert.Equal(2, Count(oDB, "tx-_"))
		End Using
	End Sub

	<Fact>
	Public Sub Failures_ReturnFalseOrNothing_AndAreLogged()
		Using oDB As SQLServer = Connect()
			Assert.False(oDB.Execute("UPDATE NoSuchTable SET X = 1"))
			Assert.Null(oDB.GetDataTable("spNoSuchProcedure"))
			' When no row is found, GetBoolean returns the default it was given.
			Assert.True(oDB.GetBoolean("SELECT Flag FROM Items WHERE ItemID = -1", True))
		End Using
		Dim sLog As String = File.ReadAllText(psLog)
		' The table name shows up in lower case in the logged error.
		Assert.Contains("nosuchtable", sLog)
		Assert.Contains("spNoSuchProcedure", sLog)
	End Sub

	<Fact>
	Public Sub ClassFromProcedure_TypesBigintDecimalAndBitColumns()
		Using oDB As SQLServer = Connect()
			' The class is built from the query's columns, and the checks below cover how bigint,
			' numeric and boolean columns are typed.
			Dim sClass As String = oDB.CreateNETClassFromSproc("SELECT 1 AS itemid, CAST(2 AS bigint) AS big, CAST(1.5 AS numeric(5,2)) AS price, true AS ok", "Item", "itemid")
			Assert.Contains("Public Property big() As Long", sClass)
			Assert.Contains("Public Property price() As Decimal", sClass)
			Assert.Contains("Public Property ok() As Boolean", sClass)
		End Using
	End Sub

	<Fact>
	Public Sub Open_WrongDatabaseOrPassword_Fails()
		' A missing database makes both Open and Execute return False rather than throw.
		Assert.False(Connect("NoSuchDatabase").Open())
		Assert.False(Connect("NoSuchDatabase").Execute("UPDATE Items SET Flag = 0"))
		Assert.False(New SQLServer("127.0.0.1," & If(Environment.GetEnvironmentVariable("NORMETO_SQLPORT"), "1433"), "StandInTests", False, "normeto", "wrong").Open())
		Assert.True(Connect().Open())
	End Sub
End Class
