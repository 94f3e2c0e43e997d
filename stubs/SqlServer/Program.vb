' SQL Server stand-in: a small TDS server on 127.0.0.1 that stands in for Microsoft SQL Server for 002, 006 and 009
' (through 007's Database.SQLServer and System.Data.SqlClient). Each statement is handed to PostgreSQL (Npgsql); one
' PostgreSQL database per SQL Server database name, logins checked by PostgreSQL. See README.md.
' Usage: mono SqlServerStandIn.exe [port (1433)] [Npgsql connection string without Database/Username/Password]
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program

    Public PgConnectionString As String = "Host=127.0.0.1;Port=55433"
    Private miSessions As Integer = 0

    Sub Main(args As String())
        Dim iPort As Integer = If(args.Length > 0, CInt(args(0)), 1433)
        If args.Length > 1 Then PgConnectionString = args(1)
        Dim oListener As New TcpListener(IPAddress.Loopback, iPort)
        oListener.Start()
        Log(0, "Listening on 127.0.0.1:" & iPort & ", PostgreSQL " & PgConnectionString)
        Do
            Dim oClient As TcpClient = oListener.AcceptTcpClient()
            Dim oSession As New TdsSession(oClient, Interlocked.Increment(miSessions))
            Dim oThread As New Thread(AddressOf oSession.Run) With {.IsBackground = True}
            oThread.Start()
        Loop
    End Sub

    Public Sub Log(iSession As Integer, sText As String)
        SyncLock GetType(Program)
            Console.WriteLine("{0:HH:mm:ss.fff} [{1}] {2}", Date.Now, iSession, sText)
        End SyncLock
    End Sub

End Module
