' Stand-in for SQL Server: listens for TDS on 127.0.0.1 and hands each login, SQL batch and
' sp_executesql call on to MariaDB (see Session.vb). Usage: mono SqlServer.exe [tdsPort=1433] [mariadbPort=3307]
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    Public MariaDbPort As Integer = 3307

    Sub Main(args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 1433)
        If args.Length > 1 Then MariaDbPort = CInt(args(1))
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1," & port & " (MariaDB on 127.0.0.1:" & MariaDbPort & ")")
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim t As New Thread(Sub() Call New Session(client).Run())
            t.IsBackground = True
            t.Start()
        Loop
    End Sub
End Module
