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
        If puerto = 1433 Then
            Dim navegador As New Thread(Sub() Navegador_(puerto)) With {.IsBackground = True}
            navegador.Start()
        End If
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

    ' The SQL Server Browser (UDP 1434 on loopback): a client given localhost\INSTANCE asks it for the port;
    ' every instance name is answered with this server's port.
    Sub Navegador_(puerto As Integer)
        Try
            Using udp As New UdpClient(New IPEndPoint(IPAddress.Loopback, 1434))
                Do
                    Dim remoto As New IPEndPoint(IPAddress.Any, 0)
                    Dim pedido = udp.Receive(remoto)
                    If pedido.Length = 0 OrElse pedido(0) < 2 OrElse pedido(0) > 4 Then Continue Do
                    Dim instancia = If(pedido(0) = 4 AndAlso pedido.Length > 1, Encoding.ASCII.GetString(pedido, 1, pedido.Length - 1).TrimEnd(ChrW(0)), "MSSQLSERVER")
                    Dim texto = "ServerName;" & Environment.MachineName & ";InstanceName;" & instancia & ";IsClustered;No;Version;12.0.2000.8;tcp;" & puerto & ";;"
                    Dim datos = Encoding.ASCII.GetBytes(texto)
                    Dim r(datos.Length + 2) As Byte
                    r(0) = 5 : r(1) = CByte(datos.Length And &HFF) : r(2) = CByte(datos.Length >> 8)
                    Array.Copy(datos, 0, r, 3, datos.Length)
                    udp.Send(r, r.Length, remoto)
                Loop
            End Using
        Catch ex As SocketException
            Console.WriteLine("SQL Server Browser stand-in not started: " & ex.Message)
        End Try
    End Sub
End Module
