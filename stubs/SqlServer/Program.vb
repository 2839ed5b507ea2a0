' Stand-in for SQL Server: reads --port/--data/--sql/--seed, listens on 127.0.0.1 and serves each client on its own thread.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    Sub Main(args As String())
        ' Default port is 14333, not SQL Server's 1433, and only loopback is listened on.
        Dim port = 14333
        For i = 0 To args.Length - 2
            Select Case args(i)
                Case "--port" : port = CInt(args(i + 1))
                Case "--data" : Database.DataDir = args(i + 1)
                Case "--sql" : Database.SqlDir = args(i + 1)
                Case "--seed" : Database.SeedDir = args(i + 1)
            End Select
        Next
        IO.Directory.CreateDirectory(Database.DataDir)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("listening " & port)
        Console.Out.Flush()
        Do
            Dim conn As New TdsConnection(listener.AcceptTcpClient())
            Dim t As New Thread(AddressOf conn.Run) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub
End Module
