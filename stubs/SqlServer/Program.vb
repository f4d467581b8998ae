' Stand-in for SQL Server, not the real thing: a TDS listener on 127.0.0.1 that keeps each
' catalog in a SQLite file. Usage: SqlServer <dataFolder> [port]   (port 1433 by default)
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    Function Main(args As String()) As Integer
        If args.Length < 1 Then
            Console.Error.WriteLine("usage: SqlServer <dataFolder> [port]")
            Return 2
        End If
        SQLitePCL.Batteries_V2.Init()
        Session.Folder = Path.GetFullPath(args(0))
        Directory.CreateDirectory(Session.Folder)
        If Not Session.Exists("master") Then Session.CreateFile("master")
        Dim port = If(args.Length > 1, CInt(args(1)), 1433)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & port & ", data in " & Session.Folder)
        Do
            Dim client = listener.AcceptTcpClient()
            client.NoDelay = True
            Dim t As New Thread(AddressOf New TdsConnection(client).Run) With {.IsBackground = True}
            t.Start()
        Loop
    End Function
End Module
