' Stands in for Microsoft SQL Server: listens on a loopback port for the programs' System.Data.SqlClient
' (TDS 7.4) and hands every statement on to MariaDB through MySqlConnector, connected as the SQL login
' the client gave. Usage: mono SqlServerStandIn.exe [port]   (or env SQLSERVER_PORT; default 14330).
' MariaDB is found at env MARIADB_HOST (127.0.0.1) and MARIADB_PORT (13306); SQLSERVER_TRACE=1 logs each statement.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    Public MariaHost As String = If(Environment.GetEnvironmentVariable("MARIADB_HOST"), "127.0.0.1")
    Public MariaPort As String = If(Environment.GetEnvironmentVariable("MARIADB_PORT"), "13306")

    Sub Main(args As String())
        Dim port As Integer = 14330
        If args.Length > 0 Then
            port = CInt(args(0))
        ElseIf Environment.GetEnvironmentVariable("SQLSERVER_PORT") <> "" Then
            port = CInt(Environment.GetEnvironmentVariable("SQLSERVER_PORT"))
        End If
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SQL Server stand-in on 127.0.0.1:" & port & " -> MariaDB " & MariaHost & ":" & MariaPort)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim session As New TdsSession(client)
            Dim t As New Thread(AddressOf session.Run)
            t.IsBackground = True
            t.Start()
        Loop
    End Sub
End Module
