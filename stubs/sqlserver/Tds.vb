' Stand-in for Microsoft SQL Server: the TDS 7.4 side (packets, PRELOGIN, LOGIN7, SQL batch, RPC, attention,
' transaction requests) as Mono's managed System.Data.SqlClient speaks it. The work itself is done by Sesion.
Imports System.Net.Sockets

''' <summary>Bytes of one TDS response, cut into packets when sent.</summary>
Public Class TdsEscritor
    Public ReadOnly Buffer As New MemoryStream()

    Public Sub Byte1(b As Integer)
        Buffer.WriteByte(CByte(b And &HFF))
    End Sub
    Public Sub UShort2(v As Integer)
        Byte1(v) : Byte1(v >> 8)
    End Sub
    Public Sub Int4(v As Integer)
        Dim b = BitConverter.GetBytes(v) : Buffer.Write(b, 0, 4)
    End Sub
    Public Sub UInt4(v As UInteger)
        Dim b = BitConverter.GetBytes(v) : Buffer.Write(b, 0, 4)
    End Sub
    Public Sub Int8(v As Long)
        Dim b = BitConverter.GetBytes(v) : Buffer.Write(b, 0, 8)
    End Sub
    Public Sub Bytes(b As Byte())
        Buffer.Write(b, 0, b.Length)
    End Sub
    Public Sub Unicode(s As String)
        Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    ''' <summary>B_VARCHAR: one byte of length in characters, then UCS-2.</summary>
    Public Sub BVarchar(s As String)
        If s Is Nothing Then s = ""
        If s.Length > 255 Then s = s.Substring(0, 255)
        Byte1(s.Length) : Unicode(s)
    End Sub
    ''' <summary>US_VARCHAR: two bytes of length in characters, then UCS-2.</summary>
    Public Sub UsVarchar(s As String)
        If s Is Nothing Then s = ""
        If s.Length > 32767 Then s = s.Substring(0, 32767)
        UShort2(s.Length) : Unicode(s)
    End Sub
    Public ReadOnly Property Longitud As Long
        Get
            Return Buffer.Length
        End Get
    End Property
    Public Sub Limpia()
        Buffer.SetLength(0)
    End Sub
End Class

''' <summary>Reads the payload of a request.</summary>
Public Class TdsLector
    Public ReadOnly Datos As Byte()
    Public Pos As Integer
    Public Sub New(d As Byte(), Optional inicio As Integer = 0)
        Datos = d : Pos = inicio
    End Sub
    Public Function Byte1() As Integer
        Dim b = Datos(Pos) : Pos += 1 : Return b
    End Function
    Public Function UShort2() As Integer
        Dim v = Datos(Pos) Or (CInt(Datos(Pos + 1)) << 8) : Pos += 2 : Return v
    End Function
    Public Function Int4() As Integer
        Dim v = BitConverter.ToInt32(Datos, Pos) : Pos += 4 : Return v
    End Function
    Public Function UInt4() As UInteger
        Dim v = BitConverter.ToUInt32(Datos, Pos) : Pos += 4 : Return v
    End Function
    Public Function Int8() As Long
        Dim v = BitConverter.ToInt64(Datos, Pos) : Pos += 8 : Return v
    End Function
    Public Function ULong8() As ULong
        Dim v = BitConverter.ToUInt64(Datos, Pos) : Pos += 8 : Return v
    End Function
    Public Function Bytes(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Array.Copy(Datos, Pos, b, 0, n) : Pos += n : Return b
    End Function
    Public Function Unicode(caracteres As Integer) As String
        Dim s = Encoding.Unicode.GetString(Datos, Pos, caracteres * 2) : Pos += caracteres * 2 : Return s
    End Function
    Public Function BVarchar() As String
        Return Unicode(Byte1())
    End Function
    Public ReadOnly Property Fin As Boolean
        Get
            Return Pos >= Datos.Length
        End Get
    End Property
End Class

''' <summary>One client connection.</summary>
Public Class TdsConexion
    Private Const TipoLote = 1, TipoRpc = 3, TipoRespuesta = 4, TipoAtencion = 6, TipoTransaccion = 14,
                  TipoLogin = 16, TipoSspi = 17, TipoPrelogin = 18

    Private ReadOnly _cliente As TcpClient
    Private ReadOnly _red As NetworkStream
    Private ReadOnly _motor As Motor
    Private _tamPaquete As Integer = 4096
    Private _sesion As Sesion
    Private _idPaquete As Integer = 1
    Private ReadOnly _spid As Integer

    Public Sub New(cliente As TcpClient, motor As Motor, spid As Integer)
        _cliente = cliente : _red = cliente.GetStream() : _motor = motor : _spid = spid
        _cliente.NoDelay = True
    End Sub

    Public Sub Atiende()
        Try
            Do
                Dim tipo As Integer, estado As Integer
                Dim datos = LeeMensaje(tipo, estado)
                If datos Is Nothing Then Exit Do
                If (estado And &H18) <> 0 AndAlso _sesion IsNot Nothing Then _sesion.Reinicia()
                Select Case tipo
                    Case TipoPrelogin : Prelogin(datos)
                    Case TipoLogin : Login(datos)
                    ' SQL Server continues an SSPI exchange with a token of its own; here an empty
                    ' response goes back and nothing is verified.
                    Case TipoSspi : Envia(Nothing)      ' nothing more to verify
                    Case TipoLote : Lote(datos)
                    Case TipoRpc : Rpc(datos)
                    Case TipoAtencion : Atencion()
                    Case TipoTransaccion : Transaccion(datos)
                    Case Else
                        Dim w As New TdsEscritor()
                        EscribeError(w, 50000, "Unsupported TDS request type " & tipo, 16)
                        EscribeDone(w, &HFD, 2, 0, 0)
                        Envia(w)
                End Select
            Loop
        Catch ex As IOException
        Catch ex As SocketException
        Catch ex As ObjectDisposedException
        Catch ex As Exception
            Console.Error.WriteLine("Connection " & _spid & ": " & ex.ToString())
        Finally
            If _sesion IsNot Nothing Then _sesion.Dispose()
            _cliente.Close()
        End Try
    End Sub

    ' ---------------------------------------------------------------- packets
    Private Function LeeExacto(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Dim leido = 0
        While leido < n
            Dim r = _red.Read(b, leido, n - leido)
            If r = 0 Then Return Nothing
            leido += r
        End While
        Return b
    End Function

    Private Function LeeMensaje(ByRef tipo As Integer, ByRef estado As Integer) As Byte()
        Dim total As New MemoryStream()
        Dim primero = True
        Do
            Dim cab = LeeExacto(8)
            If cab Is Nothing Then Return Nothing
            If primero Then tipo = cab(0) : estado = cab(1) : primero = False
            Dim largo = (CInt(cab(2)) << 8) Or cab(3)
            If largo > 8 Then
                Dim cuerpo = LeeExacto(largo - 8)
                If cuerpo Is Nothing Then Return Nothing
                total.Write(cuerpo, 0, cuerpo.Length)
            End If
            If (cab(1) And 1) <> 0 Then Exit Do
        Loop
        Return total.ToArray()
    End Function

    Private Sub Envia(w As TdsEscritor)
        Dim datos = If(w Is Nothing, New Byte() {}, w.Buffer.ToArray())
        Dim maximo = _tamPaquete - 8
        Dim pos = 0
        Do
            Dim n = Math.Min(maximo, datos.Length - pos)
            Dim ultimo = (pos + n >= datos.Length)
            Dim paquete(n + 7) As Byte
            paquete(0) = TipoRespuesta
            paquete(1) = CByte(If(ultimo, 1, 0))
            paquete(2) = CByte((n + 8) >> 8) : paquete(3) = CByte((n + 8) And &HFF)
            paquete(4) = CByte(_spid >> 8) : paquete(5) = CByte(_spid And &HFF)
            paquete(6) = CByte(_idPaquete And &HFF) : paquete(7) = 0
            _idPaquete += 1
            Array.Copy(datos, pos, paquete, 8, n)
            _red.Write(paquete, 0, paquete.Length)
            pos += n
            If ultimo Then Exit Do
        Loop
        _red.Flush()
    End Sub

    ' ---------------------------------------------------------------- handshake
    Private Sub Prelogin(datos As Byte())
        ' Options: VERSION, ENCRYPTION (not supported: the stream stays plain), INSTOPT, THREADID, MARS.
        Dim opciones As New List(Of (Token As Integer, Valor As Byte()))
        opciones.Add((0, New Byte() {12, 0, 7, &HD0, 0, 0}))
        opciones.Add((1, New Byte() {2}))
        opciones.Add((2, New Byte() {0}))
        opciones.Add((3, BitConverter.GetBytes(_spid)))
        opciones.Add((4, New Byte() {0}))
        Dim w As New TdsEscritor()
        Dim desplaz = opciones.Count * 5 + 1
        For Each o In opciones
            w.Byte1(o.Token)
            w.Byte1(desplaz >> 8) : w.Byte1(desplaz And &HFF)
            w.Byte1(o.Valor.Length >> 8) : w.Byte1(o.Valor.Length And &HFF)
            desplaz += o.Valor.Length
        Next
        w.Byte1(&HFF)
        For Each o In opciones
            w.Bytes(o.Valor)
        Next
        Envia(w)
    End Sub

    ''' <summary>
    ''' The password in the LOGIN7 record is never read, so any user name and password are accepted;
    ''' SQL Server rejects a login whose credentials do not match.
    ''' </summary>
    Private Sub Login(datos As Byte())
        Dim Cadena = Function(desp As Integer) As String
                         Dim ib = BitConverter.ToUInt16(datos, desp)
                         Dim cch = BitConverter.ToUInt16(datos, desp + 2)
                         If cch = 0 OrElse ib + cch * 2 > datos.Length Then Return ""
                         Return Encoding.Unicode.GetString(datos, ib, cch * 2)
                     End Function
        Dim paquete = BitConverter.ToInt32(datos, 8)
        Dim usuario = Cadena(40)
        Dim aplicacion = Cadena(48)
        Dim bd = Cadena(68)
        If paquete >= 512 AndAlso paquete <= 32767 Then _tamPaquete = paquete
        If paquete = 0 Then _tamPaquete = 4096
        If usuario = "" Then usuario = Environment.UserName

        Dim w As New TdsEscritor()
        Dim nombreBd = If(bd = "", "master", bd)
        Try
            _sesion = New Sesion(_motor, nombreBd, usuario, _spid)
        Catch ex As SqlError
            EscribeError(w, 4060, "Cannot open database """ & nombreBd & """ requested by the login. The login failed.", 11)
            EscribeError(w, 18456, "Login failed for user '" & usuario & "'.", 14)
            EscribeDone(w, &HFD, 2, 0, 0)
            Envia(w)
            Return
        End Try
        EscribeEnvChange(w, 1, _sesion.BaseDatos, "master")
        EscribeInfo(w, 5701, "Changed database context to '" & _sesion.BaseDatos & "'.", 0)
        ' Collation Modern_Spanish_CI_AS (LCID 0x0C0A, ignore case, kana and width), code page 1252.
        Dim colEnv As New TdsEscritor()
        colEnv.Byte1(7) : colEnv.Byte1(5) : colEnv.Bytes(Tipos.Colacion) : colEnv.Byte1(0)
        w.Byte1(&HE3) : w.UShort2(CInt(colEnv.Longitud)) : w.Bytes(colEnv.Buffer.ToArray())
        EscribeEnvChange(w, 2, "us_english", "")
        EscribeInfo(w, 5703, "Changed language setting to us_english.", 0)
        ' LOGINACK
        Dim ack As New TdsEscritor()
        ack.Byte1(1)
        ack.Bytes(New Byte() {&H74, 0, 0, 4})
        ack.BVarchar("Microsoft SQL Server")
        ack.Bytes(New Byte() {12, 0, 7, &HD0})
        w.Byte1(&HAD) : w.UShort2(CInt(ack.Longitud)) : w.Bytes(ack.Buffer.ToArray())
        EscribeEnvChange(w, 4, _tamPaquete.ToString(), "4096")
        EscribeDone(w, &HFD, 0, 0, 0)
        Envia(w)
    End Sub

    ' ---------------------------------------------------------------- requests
    Private Shared Sub SaltaCabeceras(r As TdsLector)
        ' ALL_HEADERS (TDS 7.2+): total length first, the headers themselves are not needed here.
        If r.Datos.Length >= 4 Then
            Dim total = BitConverter.ToInt32(r.Datos, 0)
            If total >= 4 AndAlso total <= r.Datos.Length Then r.Pos = total
        End If
    End Sub

    Private Sub Lote(datos As Byte())
        Dim r As New TdsLector(datos)
        SaltaCabeceras(r)
        Dim texto = Encoding.Unicode.GetString(datos, r.Pos, datos.Length - r.Pos)
        If _sesion Is Nothing Then Return
        Dim salida As New SalidaTds(Me)
        _sesion.EjecutaLote(texto, salida)
        salida.Final(False)
        Envia(salida.W)
    End Sub

    Private Sub Rpc(datos As Byte())
        Dim r As New TdsLector(datos)
        SaltaCabeceras(r)
        Dim salida As New SalidaTds(Me)
        Do While Not r.Fin
            Dim nombre As String
            Dim largo = r.UShort2()
            If largo = &HFFFF Then
                Dim id = r.UShort2()
                nombre = NombreProcPorId(id)
            Else
                nombre = r.Unicode(largo)
            End If
            ' Flags such as recompile or no-metadata are read and dropped here, whereas SQL Server
            ' acts on them.
            r.UShort2() ' option flags
            Dim parametros As New List(Of ParametroRpc)
            Do While Not r.Fin
                Dim b = r.Datos(r.Pos)
                If b = &HFF OrElse b = &H80 OrElse b = &HFE Then r.Pos += 1 : Exit Do
                Dim p As New ParametroRpc()
                p.Nombre = r.BVarchar()
                Dim estado = r.Byte1()
                p.Salida = (estado And 1) <> 0
                p.PorDefecto = (estado And 2) <> 0
                Tipos.LeeParametro(r, p)
                parametros.Add(p)
            Loop
            _sesion.EjecutaRpc(nombre, parametros, salida)
        Loop
        salida.Final(True)
        Envia(salida.W)
    End Sub

    Private Shared Function NombreProcPorId(id As Integer) As String
        Select Case id
            Case 1 : Return "sp_cursor"
            Case 2 : Return "sp_cursoropen"
            Case 3 : Return "sp_cursorprepare"
            Case 4 : Return "sp_cursorexecute"
            Case 5 : Return "sp_cursorprepexec"
            Case 6 : Return "sp_cursorunprepare"
            Case 7 : Return "sp_cursorfetch"
            Case 8 : Return "sp_cursoroption"
            Case 9 : Return "sp_cursorclose"
            Case 10 : Return "sp_executesql"
            Case 11 : Return "sp_prepare"
            Case 12 : Return "sp_execute"
            Case 13 : Return "sp_prepexec"
            Case 14 : Return "sp_prepexecrpc"
            Case 15 : Return "sp_unprepare"
            Case Else : Return "sp_procid" & id
        End Select
    End Function

    Private Sub Atencion()
        Dim w As New TdsEscritor()
        ' The attention is acknowledged at once with DONE status 0x20 and nothing is cancelled,
        ' since Atiende reads it only after the previous request has been answered in full; SQL
        ' Server cancels the running request.
        EscribeDone(w, &HFD, &H20, 0, 0)
        Envia(w)
    End Sub

    Private Sub Transaccion(datos As Byte())
        Dim r As New TdsLector(datos)
        SaltaCabeceras(r)
        Dim tipo = r.UShort2()
        Dim w As New TdsEscritor()
        Try
            Select Case tipo
                Case 5 ' TM_BEGIN_XACT
                    _sesion.EjecutaLote("BEGIN TRANSACTION", New SalidaTds(Me))
                    Dim env As New TdsEscritor()
                    env.Byte1(8) : env.Byte1(8) : env.Int8(_spid) : env.Byte1(0)
                    w.Byte1(&HE3) : w.UShort2(CInt(env.Longitud)) : w.Bytes(env.Buffer.ToArray())
                Case 7, 8 ' TM_COMMIT_XACT, TM_ROLLBACK_XACT
                    _sesion.EjecutaLote(If(tipo = 7, "COMMIT TRANSACTION", "ROLLBACK TRANSACTION"), New SalidaTds(Me))
                    Dim env As New TdsEscritor()
                    env.Byte1(If(tipo = 7, 9, 10)) : env.Byte1(0) : env.Byte1(8) : env.Int8(_spid)
                    w.Byte1(&HE3) : w.UShort2(CInt(env.Longitud)) : w.Bytes(env.Buffer.ToArray())
                ' Other transaction manager requests, such as a save point, get a plain DONE and
                ' change nothing, unlike SQL Server.
                Case Else
            End Select
            EscribeDone(w, &HFD, 0, 0, 0)
        Catch ex As Exception
            ' Every failure goes out as error 3902 with the exception's text, whatever its cause;
            ' SQL Server reports the error that fits the failure.
            EscribeError(w, 3902, ex.Message, 16)
            EscribeDone(w, &HFD, 2, 0, 0)
        End Try
        Envia(w)
    End Sub

    ' ---------------------------------------------------------------- tokens
    Public Shared Sub EscribeEnvChange(w As TdsEscritor, tipo As Integer, nuevo As String, viejo As String)
        Dim e As New TdsEscritor()
        e.Byte1(tipo) : e.BVarchar(nuevo) : e.BVarchar(viejo)
        w.Byte1(&HE3) : w.UShort2(CInt(e.Longitud)) : w.Bytes(e.Buffer.ToArray())
    End Sub

    Public Shared Sub EscribeInfo(w As TdsEscritor, numero As Integer, mensaje As String, clase As Integer)
        EscribeMensaje(w, &HAB, numero, mensaje, clase, "", 1)
    End Sub

    Public Shared Sub EscribeError(w As TdsEscritor, numero As Integer, mensaje As String, clase As Integer, Optional proc As String = "", Optional linea As Integer = 1)
        EscribeMensaje(w, &HAA, numero, mensaje, clase, proc, linea)
    End Sub

    Private Shared Sub EscribeMensaje(w As TdsEscritor, token As Integer, numero As Integer, mensaje As String, clase As Integer, proc As String, linea As Integer)
        Dim e As New TdsEscritor()
        e.Int4(numero) : e.Byte1(1) : e.Byte1(clase)
        ' The server name in each message is always localhost, not the instance name that SQL
        ' Server sends.
        e.UsVarchar(mensaje) : e.BVarchar("localhost") : e.BVarchar(proc) : e.Int4(linea)
        w.Byte1(token) : w.UShort2(CInt(e.Longitud)) : w.Bytes(e.Buffer.ToArray())
    End Sub

    Public Shared Sub EscribeDone(w As TdsEscritor, token As Integer, estado As Integer, orden As Integer, filas As Long)
        w.Byte1(token) : w.UShort2(estado) : w.UShort2(orden) : w.Int8(filas)
    End Sub
End Class

''' <summary>An RPC parameter as the client sent it.</summary>
Public Class ParametroRpc
    Public Nombre As String
    Public Salida As Boolean
    Public PorDefecto As Boolean
    Public Tipo As TipoSql
    Public Valor As Object
    Public TipoTds As Byte()       ' TYPE_INFO as received, sent back in RETURNVALUE
End Class

''' <summary>Where the engine writes what a request returns: results, counts, messages, return values.</summary>
Public Class SalidaTds
    Public ReadOnly W As New TdsEscritor()
    Private ReadOnly _conexion As TdsConexion
    Private _hayError As Boolean
    Private _ultimaFilas As Long

    Public Sub New(conexion As TdsConexion)
        _conexion = conexion
    End Sub

    Public Sub Resultado(columnas As List(Of ColumnaResultado), filas As List(Of Object()), enProc As Boolean)
        ' Written apart first, so that a value that cannot be encoded leaves no half result in the stream
        Dim todo As New TdsEscritor()
        EscribeResultado(todo, columnas, filas, enProc)
        W.Bytes(todo.Buffer.ToArray())
    End Sub

    Private Shared Sub EscribeResultado(W As TdsEscritor, columnas As List(Of ColumnaResultado), filas As List(Of Object()), enProc As Boolean)
        W.Byte1(&H81)
        W.UShort2(columnas.Count)
        For Each c In columnas
            W.Int4(0)                ' user type
            W.UShort2(&H9)           ' nullable, updateable unknown
            Tipos.EscribeTipo(W, c.Tipo)
            W.BVarchar(c.Nombre)
        Next
        For Each f In filas
            W.Byte1(&HD1)
            For i = 0 To columnas.Count - 1
                Tipos.EscribeValor(W, columnas(i).Tipo, f(i))
            Next
        Next
        TdsConexion.EscribeDone(W, If(enProc, &HFF, &HFD), &H11, &HC1, filas.Count)
    End Sub

    Public Sub Cuenta(filas As Long, orden As Integer, enProc As Boolean)
        TdsConexion.EscribeDone(W, If(enProc, &HFF, &HFD), &H11, orden, filas)
    End Sub

    Public Sub Hecho(enProc As Boolean)
        TdsConexion.EscribeDone(W, If(enProc, &HFF, &HFD), &H1, 0, 0)
    End Sub

    Public Sub [Error](numero As Integer, mensaje As String, clase As Integer, proc As String, enProc As Boolean)
        _hayError = True
        TdsConexion.EscribeError(W, numero, mensaje, clase, proc)
        TdsConexion.EscribeDone(W, If(enProc, &HFF, &HFD), &H3, 0, 0)
    End Sub

    Public Sub Info(mensaje As String)
        TdsConexion.EscribeInfo(W, 0, mensaje, 0)
    End Sub

    Public Sub CambioBaseDatos(nueva As String, vieja As String)
        TdsConexion.EscribeEnvChange(W, 1, nueva, vieja)
        TdsConexion.EscribeInfo(W, 5701, "Changed database context to '" & nueva & "'.", 0)
    End Sub

    Public Sub Estado(valor As Integer)
        W.Byte1(&H79) : W.Int4(valor)
    End Sub

    Public Sub ValorSalida(ordinal As Integer, p As ParametroRpc, valor As Object)
        W.Byte1(&HAC)
        W.UShort2(ordinal)
        W.BVarchar(p.Nombre)
        W.Byte1(1)
        W.Int4(0)
        W.UShort2(&H9)
        Tipos.EscribeTipo(W, p.Tipo)
        Tipos.EscribeValor(W, p.Tipo, valor)
    End Sub

    Public Sub FinProc(conError As Boolean)
        TdsConexion.EscribeDone(W, &HFE, If(conError, 2, 0), &HE0, 0)
    End Sub

    Public Sub Final(rpc As Boolean)
        If Not rpc Then TdsConexion.EscribeDone(W, &HFD, If(_hayError, 2, 0), 0, 0)
    End Sub
End Class
