' Stand-in for Microsoft SQL Server: listens on 127.0.0.1 (port 1433 unless told otherwise) and serves each
' client connection on a thread of its own.
'   dotnet SqlServerStandIn.dll [--puerto N] [--datos CARPETA]
' or the environment variables SQLSERVER_PUERTO and SQLSERVER_DATOS. Databases are SQLite files in the data folder.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    Function Main(args As String()) As Integer
        Dim puerto = 1433
        Dim datos = If(Environment.GetEnvironmentVariable("SQLSERVER_DATOS"), Path.Combine(Directory.GetCurrentDirectory(), "datos", "sqlserver"))
        Dim p = Environment.GetEnvironmentVariable("SQLSERVER_PUERTO")
        If p IsNot Nothing Then Integer.TryParse(p, puerto)
        For i = 0 To args.Length - 1
            Select Case args(i)
                Case "--puerto", "-p" : puerto = CInt(args(i + 1))
                Case "--datos", "-d" : datos = args(i + 1)
            End Select
        Next
        Dim motor As New Motor(datos)
        Dim oyente As New TcpListener(IPAddress.Loopback, puerto)
        oyente.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & puerto & ", databases in " & motor.Carpeta)
        Dim spid = 50
        Do
            Dim cliente = oyente.AcceptTcpClient()
            spid += 1
            If spid > 32000 Then spid = 51
            Dim conexion As New TdsConexion(cliente, motor, spid)
            Dim hilo As New Thread(AddressOf conexion.Atiende) With {.IsBackground = True}
            hilo.Start()
        Loop
    End Function
End Module
