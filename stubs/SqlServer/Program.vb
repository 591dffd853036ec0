' SQL Server stand-in for this project: listens for TDS clients on 127.0.0.1:1433 and hands their SQL
' on to MariaDB, one MariaDB connection and one thread per client. Runs until killed.
' Build: dotnet build stubs/SqlServer
' Run:   dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll [MariaDB server or socket path, default localhost]
'        (SQLSTANDIN_LOG=1 logs each batch and its rewritten statements to stderr); stop it with kill <pid>.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    Function Main(args As String()) As Integer
        Text.Encoding.RegisterProvider(Text.CodePagesEncodingProvider.Instance) ' code page 932 for VARCHAR parameters
        If args.Length > 0 Then Session.Backend = args(0)
        Dim listener As New TcpListener(IPAddress.Loopback, 1433)
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:1433")
        Do
            Dim client = listener.AcceptTcpClient()
            client.NoDelay = True
            Dim t As New Thread(AddressOf New Session(client).Run) With {.IsBackground = True}
            t.Start()
        Loop
    End Function
End Module
