' Stand-in for Microsoft SQL Server: one client session. Runs batches, RPCs and stored procedures: the control
' flow (IF/ELSE/WHILE/BEGIN/END/RETURN/EXEC, variables) is interpreted here; every query and expression goes to
' SQLite through the translator, with the variables bound as parameters.

Public Class Variable
    Public Tipo As TipoSql
    Public Valor As Object
End Class

''' <summary>A batch or procedure call: its variables and the values SQL Server keeps per scope.</summary>
Public Class Ambito
    Public ReadOnly Variables As New Dictionary(Of String, Variable)(StringComparer.OrdinalIgnoreCase)
    Public Filas As Long
    Public Identidad As Object
    Public EnProc As Boolean
    Public Retorno As Integer
End Class

Public Class ColumnaResultado
    Public Nombre As String
    Public Tipo As TipoSql
End Class

Public Class ArgValor
    Public Nombre As String
    Public Valor As Object
    Public Tipo As TipoSql
    Public Salida As Boolean
    Public PorDefecto As Boolean
    Public Final As Object
End Class

Public Class Sesion
    Implements IDisposable

    Private Enum Flujo
        Normal
        Retorno
        Rompe
        Continua
    End Enum

    Public ReadOnly Motor As Motor
    Public BaseDatos As String
    Public ReadOnly BaseLogin As String
    Public ReadOnly Usuario As String
    Public ReadOnly Spid As Integer
    Public Conexion As SqliteConnection
    Public NoCount As Boolean
    Public IdentidadSesion As Object
    Public NivelTran As Integer
    Public UltimoError As SqlError
    Private ReadOnly _adjuntas As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Private _salida As SalidaTds
    Private _profundidad As Integer
    Private ReadOnly _traductor As Traductor

    Public Sub New(motor As Motor, bd As String, usuario As String, spid As Integer)
        Me.Motor = motor : Me.Usuario = usuario : Me.Spid = spid
        _traductor = New Traductor(Me)
        Abre(bd)
        BaseLogin = BaseDatos
    End Sub

    Private Sub Abre(bd As String)
        Dim f = Motor.Archivo(bd)
        If f Is Nothing Then Throw New SqlError(911, "Database '" & bd & "' does not exist. Make sure that the name is entered correctly.")
        Dim c = Motor.Abre(f)
        Funciones.Registra(c, Me)
        If Conexion IsNot Nothing Then Conexion.Dispose()
        Conexion = c
        BaseDatos = Path.GetFileNameWithoutExtension(f)
        _adjuntas.Clear()
        NivelTran = 0
    End Sub

    Public Sub Reinicia()
        Try
            If NivelTran > 0 Then Ejecuta("ROLLBACK")
        Catch
        End Try
        NivelTran = 0
        NoCount = False
        If Not BaseDatos.Equals(BaseLogin, StringComparison.OrdinalIgnoreCase) Then Abre(BaseLogin)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Conexion IsNot Nothing Then Conexion.Dispose()
    End Sub

    ' ================================================================ entry points
    Public Sub EjecutaLote(texto As String, salida As SalidaTds)
        _salida = salida
        _profundidad = 0
        Dim amb As New Ambito()
        ' Any error, whatever its severity, ends the whole batch here; in SQL Server a
        ' statement-level error such as a key violation ends only that statement, and the batch
        ' goes on with the next one.
        Try
            Dim b = Analizador.Lote(texto)
            Ejecuta(b, amb)
        Catch ex As Exception
            Dim e = AError(ex)
            UltimoError = e
            Registro(e, texto)
            salida.Error(e.Numero, e.Message, e.Clase, "", False)
        End Try
    End Sub

    Public Sub EjecutaRpc(nombre As String, parametros As List(Of ParametroRpc), salida As SalidaTds)
        _salida = salida
        _profundidad = 0
        Try
            Dim estado As Integer
            Dim finales As New Dictionary(Of ParametroRpc, Object)
            Dim simple = NombreSimple(nombre)
            If simple.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                Dim args = parametros.Select(Function(p) New ArgValor With {.Nombre = p.Nombre, .Valor = p.Valor, .Tipo = p.Tipo, .Salida = p.Salida}).ToList()
                estado = EjecutaSpExecutesql(args, True)
                For i = 0 To parametros.Count - 1
                    If parametros(i).Salida Then finales(parametros(i)) = args(i).Final
                Next
            Else
                Dim args = parametros.Select(Function(p) New ArgValor With {.Nombre = If(p.Nombre = "", Nothing, p.Nombre), .Valor = p.Valor, .Tipo = p.Tipo, .Salida = p.Salida, .PorDefecto = p.PorDefecto}).ToList()
                estado = LlamaProc(nombre, args, True)
                For i = 0 To parametros.Count - 1
                    If parametros(i).Salida Then finales(parametros(i)) = args(i).Final
                Next
            End If
            salida.Estado(estado)
            For i = 0 To parametros.Count - 1
                Dim p = parametros(i)
                If p.Salida Then
                    Dim v As Object
                    Try
                        v = p.Tipo.Convierte(finales(p))
                    Catch ex As SqlError
                        v = Nothing
                    End Try
                    salida.ValorSalida(i, p, v)
                End If
            Next
            salida.FinProc(False)
        Catch ex As Exception
            Dim e = AError(ex)
            UltimoError = e
            Registro(e, "RPC " & nombre & "(" & String.Join(", ", parametros.Select(Function(p) p.Nombre & "=" & If(ATexto(p.Valor), "NULL"))) & ")")
            salida.Error(e.Numero, e.Message, e.Clase, nombre, True)
            salida.FinProc(True)
        End Try
    End Sub

    ''' <summary>Each error sent to a client also goes to the server's output (the log of arranca.sh).</summary>
    Private Sub Registro(e As SqlError, que As String)
        Dim t = If(que, "").Replace(vbCr, " ").Replace(vbLf, " ")
        If t.Length > 300 Then t = t.Substring(0, 300) & "..."
        Console.WriteLine(DateTime.Now.ToString("HH:mm:ss") & " [" & Spid & " " & BaseDatos & "] error " & e.Numero & ": " & e.Message & " <= " & t)
        If Environment.GetEnvironmentVariable("SQLSERVER_TRAZA") IsNot Nothing Then Console.WriteLine("    SQLite: " & _ultimoSql)
    End Sub

    Private Function AError(ex As Exception) As SqlError
        If TypeOf ex Is SqlError Then Return CType(ex, SqlError)
        If TypeOf ex Is SqliteException Then Return DeSqlite(CType(ex, SqliteException))
        If ex.InnerException IsNot Nothing AndAlso (TypeOf ex.InnerException Is SqlError OrElse TypeOf ex.InnerException Is SqliteException) Then Return AError(ex.InnerException)
        Console.Error.WriteLine(ex.ToString())
        Return New SqlError(50000, ex.Message)
    End Function

    ''' <summary>SQLite errors as SQL Server reports them.</summary>
    Private Function DeSqlite(ex As SqliteException) As SqlError
        Dim m = ex.Message
        Dim i = m.IndexOf("SQLite Error ", StringComparison.Ordinal)
        If i >= 0 Then
            Dim j = m.IndexOf(": ", i, StringComparison.Ordinal)
            If j > 0 Then m = m.Substring(j + 2)
        End If
        m = m.Trim().TrimEnd("."c).Trim("'"c)
        Dim rx = System.Text.RegularExpressions.Regex.Match(m, "^no such table: (?:\w+\.)?(.+)$")
        If rx.Success Then Return New SqlError(208, "Invalid object name '" & rx.Groups(1).Value & "'.")
        rx = System.Text.RegularExpressions.Regex.Match(m, "^no such column: (.+)$")
        If rx.Success Then Return New SqlError(207, "Invalid column name '" & rx.Groups(1).Value.Split("."c).Last() & "'.")
        rx = System.Text.RegularExpressions.Regex.Match(m, "^(?:table|index|view) (.+) already exists$")
        If rx.Success Then Return New SqlError(2714, "There is already an object named '" & rx.Groups(1).Value.Trim("["c, "]"c, """"c) & "' in the database.")
        rx = System.Text.RegularExpressions.Regex.Match(m, "^(?:UNIQUE|PRIMARY KEY) constraint failed: (\w+)\.")
        ' Every UNIQUE or PRIMARY KEY failure, unique indexes included, becomes 2627 with the
        ' PRIMARY KEY wording and no constraint name; SQL Server says UNIQUE KEY for a unique
        ' constraint and raises 2601 for a unique index.
        If rx.Success Then Return New SqlError(2627, "Violation of PRIMARY KEY constraint. Cannot insert duplicate key in object 'dbo." & rx.Groups(1).Value & "'. The statement has been terminated.", 14)
        rx = System.Text.RegularExpressions.Regex.Match(m, "^NOT NULL constraint failed: (\w+)\.(.+)$")
        If rx.Success Then Return New SqlError(515, "Cannot insert the value NULL into column '" & rx.Groups(2).Value & "', table '" & BaseDatos & ".dbo." & rx.Groups(1).Value & "'; column does not allow nulls. The statement has been terminated.")
        rx = System.Text.RegularExpressions.Regex.Match(m, "^near ""(.+)"": syntax error$")
        If rx.Success Then Return New SqlError(102, "Incorrect syntax near '" & rx.Groups(1).Value & "'.", 15)
        If m.StartsWith("no such function") Then Return New SqlError(195, "'" & m.Substring(m.IndexOf(":"c) + 1).Trim() & "' is not a recognized built-in function name.", 15)
        If m.Contains("has no column named") Then Return New SqlError(207, "Invalid column name '" & m.Substring(m.LastIndexOf(" "c) + 1) & "'.")
        If m.Contains("values for") AndAlso m.Contains("columns") Then Return New SqlError(110, "There are fewer columns in the INSERT statement than values specified in the VALUES clause.", 15)
        ' Any SQLite message not matched above reaches the client as error 50000 with SQLite's own
        ' text, where SQL Server would report its own error number for the failure.
        Return New SqlError(50000, m)
    End Function

    ' ================================================================ statements
    Private Function Ejecuta(s As Sentencia, amb As Ambito) As Flujo
        Select Case True
            Case TypeOf s Is SentBloque
                For Each x In CType(s, SentBloque).Lista
                    Dim f = Ejecuta(x, amb)
                    If f <> Flujo.Normal Then Return f
                Next
            Case TypeOf s Is SentSql
                EjecutaSql(s.Tokens, amb)
            Case TypeOf s Is SentIf
                Dim si = CType(s, SentIf)
                If Condicion(si.Condicion, amb) Then
                    Return Ejecuta(si.Entonces, amb)
                ElseIf si.SiNo IsNot Nothing Then
                    Return Ejecuta(si.SiNo, amb)
                End If
            Case TypeOf s Is SentWhile
                Dim w = CType(s, SentWhile)
                While Condicion(w.Condicion, amb)
                    Dim f = Ejecuta(w.Cuerpo, amb)
                    If f = Flujo.Rompe Then Exit While
                    If f = Flujo.Retorno Then Return f
                End While
            Case TypeOf s Is SentDeclare
                For Each v In CType(s, SentDeclare).Variables
                    Dim var As New Variable With {.Tipo = v.Tipo}
                    ' Declaring a name that the scope already has just replaces the variable,
                    ' while SQL Server fails the batch with error 134.
                    amb.Variables(v.Nombre) = var
                    If v.Inicial IsNot Nothing Then
                        var.Valor = v.Tipo.Convierte(Evalua(v.Inicial, amb))
                        amb.Filas = 1
                    End If
                Next
            Case TypeOf s Is SentSet
                Dim st = CType(s, SentSet)
                Dim var = Busca(st.Variable, amb)
                Dim expr = st.Expr
                If st.Operador <> "=" Then
                    expr = New List(Of Token) From {
                        New Token With {.Clase = ClaseToken.Variable, .Texto = st.Variable, .Mayus = st.Variable.ToUpperInvariant()},
                        New Token With {.Clase = ClaseToken.Simbolo, .Texto = st.Operador.Substring(0, 1)},
                        New Token With {.Clase = ClaseToken.Simbolo, .Texto = "("}}
                    expr.AddRange(st.Expr)
                    expr.Add(New Token With {.Clase = ClaseToken.Simbolo, .Texto = ")"})
                End If
                var.Valor = var.Tipo.Convierte(Evalua(expr, amb))
                amb.Filas = 1
            Case TypeOf s Is SentOpcion
                Opcion(s.Tokens)
                amb.Filas = 0
            Case TypeOf s Is SentReturn
                Dim r = CType(s, SentReturn)
                If r.Expr IsNot Nothing Then
                    Dim v = Evalua(r.Expr, amb)
                    ' Values outside the int range are clamped, so RETURN 3000000000 gives
                    ' 2147483647 here, while SQL Server raises an arithmetic overflow error.
                    amb.Retorno = If(v Is Nothing, 0, CInt(Math.Max(Integer.MinValue, Math.Min(Integer.MaxValue, Math.Truncate(ANumero(v, "int"))))))
                End If
                Return Flujo.Retorno
            Case TypeOf s Is SentExec
                Exec(CType(s, SentExec), amb)
            Case TypeOf s Is SentCreaProc
                Dim c = CType(s, SentCreaProc)
                CreaProcedimiento(c.Texto, c.Alter)
            Case TypeOf s Is SentBreak
                Return Flujo.Rompe
            Case TypeOf s Is SentContinue
                Return Flujo.Continua
            Case TypeOf s Is SentTran
                Transaccion(CType(s, SentTran).Accion)
                amb.Filas = 0
            Case TypeOf s Is SentUse
                If _profundidad > 0 Then Throw New SqlError(154, "a USE database statement is not allowed in a procedure, function or trigger.", 15)
                Dim antes = BaseDatos
                Abre(CType(s, SentUse).BaseDatos)
                _salida.CambioBaseDatos(BaseDatos, antes)
                amb.Filas = 0
            Case TypeOf s Is SentPrint
                _salida.Info(ATexto(Evalua(s.Tokens, amb)))
                amb.Filas = 0
            Case TypeOf s Is SentRaiserror
                Raiserror(CType(s, SentRaiserror), amb)
            Case TypeOf s Is SentTry
                Dim tr = CType(s, SentTry)
                Try
                    Return Ejecuta(tr.Intento, amb)
                Catch ex As Exception When TypeOf ex Is SqlError OrElse TypeOf ex Is SqliteException
                    UltimoError = AError(ex)
                    Return Ejecuta(tr.Captura, amb)
                End Try
        End Select
        Return Flujo.Normal
    End Function

    Private Function Busca(nombre As String, amb As Ambito) As Variable
        Dim v As Variable = Nothing
        If amb.Variables.TryGetValue(nombre, v) Then Return v
        Throw New SqlError(137, "Must declare the scalar variable """ & nombre & """.", 15)
    End Function

    Private Sub Opcion(t As List(Of Token))
        If t.Count = 0 Then Return
        ' Only NOCOUNT is honoured; any other SET option that reaches here is accepted and has no
        ' effect, while SQL Server applies it.
        Select Case t(0).Mayus
            Case "NOCOUNT"
                NoCount = t.Count > 1 AndAlso t(1).Es("ON")
        End Select
    End Sub

    Private Sub Transaccion(accion As String)
        Select Case accion
            Case "BEGIN"
                If NivelTran = 0 Then Ejecuta("BEGIN")
                NivelTran += 1
            Case "COMMIT"
                If NivelTran = 0 Then Throw New SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
                NivelTran -= 1
                If NivelTran = 0 Then Ejecuta("COMMIT")
            Case "ROLLBACK"
                If NivelTran = 0 Then Throw New SqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.")
                Ejecuta("ROLLBACK")
                NivelTran = 0
        End Select
    End Sub

    Private Sub Raiserror(r As SentRaiserror, amb As Ambito)
        Dim args = r.Argumentos
        If args.Count = 0 OrElse (args.Count = 1 AndAlso args(0).Count = 0) Then
            ' A bare THROW rethrows the session's last error even outside a CATCH block, even one
            ' left from an earlier batch, and does nothing if there was none; SQL Server rejects a
            ' bare THROW outside CATCH with error 10704.
            If UltimoError IsNot Nothing Then Throw UltimoError
            Return
        End If
        Dim v = args.Select(Function(a) Evalua(a, amb)).ToList()
        ' THROW number, message, state  /  RAISERROR (message, severity, state, args...)
        Dim mensaje As String, clase As Integer, numero As Integer = 50000
        If TypeOf v(0) Is Long AndAlso v.Count = 3 AndAlso TypeOf v(1) Is String Then
            numero = CInt(CLng(v(0))) : mensaje = CStr(v(1)) : clase = 16
        Else
            mensaje = ATexto(v(0))
            ' A numeric first argument gives the text Error N instead of the message stored for N
            ' in sys.messages, which SQL Server would use.
            If TypeOf v(0) Is Long Then numero = CInt(CLng(v(0))) : mensaje = "Error " & numero
            clase = If(v.Count > 1, CInt(ANumero(v(1))), 16)
            Dim k = 3
            ' Flags, width and precision in a format such as %5d or %.3s are matched but not
            ' applied, so each argument goes in as plain text; SQL Server pads or cuts it as the
            ' format says.
            mensaje = System.Text.RegularExpressions.Regex.Replace(mensaje, "%[-+ 0#]*\d*(?:\.\d+)?[hl]?[sdiuoxX]", Function(m)
                                                                                                                    If k < v.Count Then k += 1 : Return ATexto(v(k - 1))
                                                                                                                    Return "(null)"
                                                                                                                End Function)
        End If
        If clase >= 11 Then Throw New SqlError(numero, mensaje, clase)
        _salida.Info(mensaje)
    End Sub

    ' ================================================================ evaluation
    Private Function Condicion(t As List(Of Token), amb As Ambito) As Boolean
        Dim tr = _traductor.Traduce(t)
        Dim v = Escalar("SELECT CASE WHEN " & tr.Sql & " THEN 1 ELSE 0 END", tr, amb)
        Return v IsNot Nothing AndAlso ANumero(v) = 1
    End Function

    Public Function Evalua(t As List(Of Token), amb As Ambito) As Object
        If t.Count = 1 Then
            ' Plain values without a round trip to SQLite
            Dim k = t(0)
            Select Case k.Clase
                Case ClaseToken.Variable
                    Return Busca(k.Texto, amb).Valor
                Case ClaseToken.Cadena
                    Return k.Texto
                Case ClaseToken.Numero
                    Dim l As Long
                    If Long.TryParse(k.Texto, l) Then Return l
                Case ClaseToken.Sistema
                    Return Sistema(k.Mayus, amb)
            End Select
            If k.Es("NULL") Then Return Nothing
        End If
        Dim tr = _traductor.Traduce(t)
        Return Escalar("SELECT " & tr.Sql, tr, amb)
    End Function

    Private Function Sistema(nombre As String, amb As Ambito) As Object
        Select Case nombre
            Case "@@ROWCOUNT" : Return amb.Filas
            Case "SCOPE_IDENTITY()" : Return amb.Identidad
            Case "@@IDENTITY" : Return IdentidadSesion
            ' @@ERROR is always 0 here; SQL Server returns the number of the error raised by the
            ' statement just before.
            Case "@@ERROR" : Return 0L
            Case "@@TRANCOUNT" : Return CLng(NivelTran)
            Case "@@SPID" : Return CLng(Spid)
            Case "@@VERSION" : Return "Microsoft SQL Server 2014 - 12.0.2000.8 (stand-in over SQLite)"
            ' Fixed as localhost, while SQL Server returns the name of the server and instance.
            Case "@@SERVERNAME" : Return "localhost"
            Case "@@SERVICENAME" : Return "MSSQLSERVER"
            ' There are no cursors, so this is always -1.
            Case "@@FETCH_STATUS" : Return -1L
            Case "@@DATEFIRST" : Return 7L
            Case "@@LANGUAGE" : Return "us_english"
            Case "@@LANGID" : Return 0L
            Case "@@MAX_PRECISION" : Return 38L
            Case "@@NESTLEVEL" : Return CLng(_profundidad)
            ' Always 0, where SQL Server gives the object id of the module that is running.
            Case "@@PROCID" : Return 0L
            ' Only the NOCOUNT bit, 512, is ever set; SQL Server also sets the bits of the other
            ' session options that are on, such as ANSI_NULLS.
            Case "@@OPTIONS" : Return If(NoCount, 512L, 0L)
            Case "@@DBTS" : Return New Byte(7) {}
            Case "@@MAX_CONNECTIONS" : Return 32767L
            Case "@@TEXTSIZE" : Return 2147483647L
        End Select
        Throw New SqlError(137, "Must declare the scalar variable """ & nombre & """.", 15)
    End Function

    ''' <summary>A command for translated SQL with its parameters bound.</summary>
    Private Function Comando(sql As String, tr As Traduccion, amb As Ambito) As SqliteCommand
        If tr.Vistas.Count > 0 Then RellenaVistas(tr.Vistas)
        Dim cmd = Conexion.CreateCommand()
        cmd.CommandText = sql
        _ultimoSql = sql
        For Each par In tr.Parametros
            Dim v As Object
            If par.Value.StartsWith("@@") OrElse par.Value = "SCOPE_IDENTITY()" Then
                v = Sistema(par.Value, amb)
            Else
                Dim var = Busca(par.Value, amb)
                v = var.Valor
                If TypeOf v Is String AndAlso (var.Tipo.Nombre = "char" OrElse var.Tipo.Nombre = "nchar") Then v = CStr(v).TrimEnd(" "c)
            End If
            cmd.Parameters.AddWithValue(par.Key, If(v Is Nothing, DBNull.Value, v))
        Next
        Return cmd
    End Function

    Private Function Escalar(sql As String, tr As Traduccion, amb As Ambito) As Object
        Using cmd = Comando(sql, tr, amb)
            Using rd = cmd.ExecuteReader()
                If rd.Read() Then Return Normaliza(rd.GetValue(0))
                Return Nothing
            End Using
        End Using
    End Function

    ''' <summary>Plain SQLite statements of the engine itself.</summary>
    Public Function Ejecuta(sql As String, ParamArray valores As Object()) As Integer
        Using cmd = Conexion.CreateCommand()
            cmd.CommandText = sql
            For i = 0 To valores.Length - 1
                cmd.Parameters.AddWithValue("@a" & i, If(valores(i) Is Nothing, DBNull.Value, valores(i)))
            Next
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Public Function Consulta(sql As String, ParamArray valores As Object()) As List(Of Object())
        Dim r As New List(Of Object())
        Using cmd = Conexion.CreateCommand()
            cmd.CommandText = sql
            For i = 0 To valores.Length - 1
                cmd.Parameters.AddWithValue("@a" & i, If(valores(i) Is Nothing, DBNull.Value, valores(i)))
            Next
            Using rd = cmd.ExecuteReader()
                While rd.Read()
                    Dim fila(rd.FieldCount - 1) As Object
                    For i = 0 To rd.FieldCount - 1
                        fila(i) = Normaliza(rd.GetValue(i))
                    Next
                    r.Add(fila)
                End While
            End Using
        End Using
        Return r
    End Function

    ' ================================================================ SQL statements
    Private Shared Function Tk(clase As ClaseToken, texto As String) As Token
        Return New Token With {.Clase = clase, .Texto = texto, .Mayus = texto.ToUpperInvariant()}
    End Function

    Private Sub EjecutaSql(t As List(Of Token), amb As Ambito)
        Dim primera = t(0)
        Select Case If(primera.Clase = ClaseToken.Palabra, primera.Mayus, primera.Texto)
            Case "SELECT", "("
                EjecutaSelect(t, amb)
            Case "WITH"
                Dim verbo = VerboCte(t)
                If verbo = "SELECT" Then EjecutaSelect(t, amb) Else EjecutaDml(t, amb, verbo)
            Case "INSERT", "UPDATE", "DELETE", "MERGE"
                EjecutaDml(t, amb, primera.Mayus)
            Case "CREATE"
                Dim i = 1
                While i < t.Count AndAlso (t(i).Es("UNIQUE") OrElse t(i).Es("CLUSTERED") OrElse t(i).Es("NONCLUSTERED")) : i += 1 : End While
                Select Case t(i).Mayus
                    Case "TABLE" : CreaTabla(t)
                    Case "INDEX" : CreaIndice(t)
                    Case "DATABASE"
                        Motor.Crea(t(i + 1).Texto)
                    Case "VIEW" : CreaVista(t)
                    ' These CREATE statements are accepted and create nothing, while SQL Server
                    ' creates the schema, login, user or other object.
                    Case "SCHEMA", "LOGIN", "USER", "ROLE", "STATISTICS", "TYPE", "SYNONYM"
                    Case Else
                        Throw New SqlError(50000, "CREATE " & t(i).Texto & " is not supported by this SQL Server stand-in.")
                End Select
                amb.Filas = 0
            Case "DROP"
                Borra(t)
                amb.Filas = 0
            Case "ALTER"
                ' Only ALTER TABLE changes anything; any other ALTER statement handled here is
                ' accepted silently, while SQL Server carries it out.
                If t.Count > 1 AndAlso t(1).Es("TABLE") Then AlteraTabla(t)
                amb.Filas = 0
            Case "TRUNCATE"
                Dim nombre = NombreTabla(t, 2)
                Ejecuta("DELETE FROM " & Traductor.Corchetes(nombre))
                Ejecuta("UPDATE __identidad SET actual = NULL WHERE tabla = @a0", nombre)
                amb.Filas = 0
            Case "DBCC"
                ' Only a RESEED with a value takes effect and no informational message is sent;
                ' SQL Server also reports the current identity value and, for RESEED without a
                ' value, can reset it from the column's maximum.
                If t.Count > 3 AndAlso t(1).Es("CHECKIDENT") Then
                    Dim partes = Analizador.Divide(t.GetRange(3, Analizador.Cierre(t, 2) - 3))
                    Dim tabla = NombreDe(partes(0))
                    If partes.Count > 2 Then
                        Ejecuta("UPDATE __identidad SET actual = @a1 WHERE tabla = @a0", tabla, ANumero(Evalua(partes(2), amb)))
                    End If
                End If
            ' GRANT, DENY and REVOKE change nothing, and WAITFOR returns at once instead of
            ' pausing as SQL Server does.
            Case "GRANT", "DENY", "REVOKE", "WAITFOR"
            Case Else
                Throw New SqlError(102, "Incorrect syntax near '" & primera.Texto & "'.", 15)
        End Select
    End Sub

    Private Shared Function VerboCte(t As List(Of Token)) As String
        Dim nivel = 0
        For i = 1 To t.Count - 1
            If t(i).EsSimbolo("(") Then nivel += 1
            If t(i).EsSimbolo(")") Then nivel -= 1
            If nivel = 0 AndAlso t(i).Clase = ClaseToken.Palabra AndAlso (t(i).Mayus = "SELECT" OrElse t(i).Mayus = "INSERT" OrElse t(i).Mayus = "UPDATE" OrElse t(i).Mayus = "DELETE") Then Return t(i).Mayus
        Next
        Return "SELECT"
    End Function

    ''' <summary>Simple name of a (qualified) name in tokens.</summary>
    Private Shared Function NombreDe(t As List(Of Token)) As String
        Dim n As String = Nothing
        For Each k In t
            If k.EsNombre OrElse k.Clase = ClaseToken.Cadena Then n = k.Texto
        Next
        If n IsNot Nothing AndAlso n.Contains("."c) AndAlso t.Count = 1 AndAlso t(0).Clase = ClaseToken.Cadena Then n = NombreSimple(n)
        Return n
    End Function

    ''' <summary>'dbo.x', '[dbo].[x]', 'db..x' → x.</summary>
    Public Shared Function NombreSimple(n As String) As String
        If n Is Nothing Then Return Nothing
        Dim partes = Tokeniza(n).Where(Function(k) k.EsNombre).Select(Function(k) k.Texto).ToList()
        Return If(partes.Count = 0, n.Trim(), partes.Last())
    End Function

    ''' <summary>Name of the table after position i (qualified names accepted).</summary>
    Private Shared Function NombreTabla(t As List(Of Token), i As Integer, Optional ByRef fin As Integer = 0) As String
        Dim n As String = Nothing
        While i < t.Count
            If t(i).EsNombre Then n = t(i).Texto : i += 1
            If i < t.Count AndAlso t(i).EsSimbolo(".") Then i += 1 : Continue While
            Exit While
        End While
        fin = i
        Return n
    End Function

    ' ---------------------------------------------------------------- SELECT
    Private Shared ReadOnly FinLista As New HashSet(Of String) From {"FROM", "WHERE", "GROUP", "HAVING", "ORDER", "UNION", "INTO", "EXCEPT", "INTERSECT", "FOR", "OPTION"}

    Private Sub EjecutaSelect(t As List(Of Token), amb As Ambito)
        ' Select list bounds
        Dim inicio = 1
        If t(0).Es("SELECT") Then
            While inicio < t.Count AndAlso (t(inicio).Es("DISTINCT") OrElse t(inicio).Es("ALL"))
                inicio += 1
            End While
            If inicio < t.Count AndAlso t(inicio).Es("TOP") Then
                inicio += 1
                If inicio < t.Count AndAlso t(inicio).EsSimbolo("(") Then inicio = Analizador.Cierre(t, inicio) + 1 Else inicio += 1
                If inicio < t.Count AndAlso t(inicio).Es("PERCENT") Then inicio += 1
                If inicio + 1 < t.Count AndAlso t(inicio).Es("WITH") AndAlso t(inicio + 1).Es("TIES") Then inicio += 2
            End If
        Else
            Dim tr0 = _traductor.Traduce(t)
            Resultado(tr0.Sql, tr0, amb, Nothing)
            Return
        End If
        Dim fin = inicio, nivel = 0
        While fin < t.Count
            If t(fin).EsSimbolo("(") Then nivel += 1
            If t(fin).EsSimbolo(")") Then nivel -= 1
            If nivel = 0 AndAlso t(fin).Clase = ClaseToken.Palabra AndAlso FinLista.Contains(t(fin).Mayus) Then Exit While
            fin += 1
        End While
        Dim items = Analizador.Divide(t.GetRange(inicio, fin - inicio))
        Dim cabeza = t.GetRange(0, inicio)
        Dim cola = t.GetRange(fin, t.Count - fin)

        ' SELECT @v = expr, ... : assignment
        If items.Count > 0 AndAlso items(0).Count >= 2 AndAlso items(0)(0).Clase = ClaseToken.Variable AndAlso items(0)(1).Clase = ClaseToken.Simbolo AndAlso items(0)(1).Texto.EndsWith("=") AndAlso items(0)(1).Texto <> "==" Then
            Dim nuevos As New List(Of Token)(cabeza)
            Dim destinos As New List(Of (Var As Variable, Op As String))
            For Each it In items
                If it.Count < 3 OrElse it(0).Clase <> ClaseToken.Variable OrElse Not it(1).Texto.EndsWith("=") Then
                    Throw New SqlError(141, "A SELECT statement that assigns a value to a variable must not be combined with data-retrieval operations.", 15)
                End If
                destinos.Add((Busca(it(0).Texto, amb), it(1).Texto))
                If nuevos.Count > cabeza.Count Then nuevos.Add(Tk(ClaseToken.Simbolo, ","))
                nuevos.Add(Tk(ClaseToken.Simbolo, "("))
                nuevos.AddRange(it.GetRange(2, it.Count - 2))
                nuevos.Add(Tk(ClaseToken.Simbolo, ")"))
            Next
            nuevos.AddRange(cola)
            Dim tr = _traductor.Traduce(nuevos)
            Dim filas As Long = 0
            Using cmd = Comando(tr.Sql, tr, amb)
                Using rd = cmd.ExecuteReader()
                    While rd.Read()
                        filas += 1
                        For i = 0 To destinos.Count - 1
                            Dim v = Normaliza(rd.GetValue(i))
                            Dim d = destinos(i)
                            If d.Op <> "=" Then v = Combina(d.Var.Valor, d.Op.Substring(0, 1), v)
                            d.Var.Valor = d.Var.Tipo.Convierte(v)
                        Next
                    End While
                End Using
            End Using
            amb.Filas = filas
            Return
        End If

        ' T-SQL column aliases "name = expr" and the types of plain variables
        Dim tiposVar As New Dictionary(Of Integer, TipoSql)
        Dim nuevaLista As New List(Of Token)(cabeza)
        Dim estrella = False
        For i = 0 To items.Count - 1
            Dim it = items(i)
            If i > 0 Then nuevaLista.Add(Tk(ClaseToken.Simbolo, ","))
            If it.Any(Function(k) k.EsSimbolo("*")) AndAlso it.Count <= 3 Then estrella = True
            If it.Count >= 3 AndAlso (it(0).Clase = ClaseToken.Delimitado OrElse it(0).Clase = ClaseToken.Cadena OrElse (it(0).Clase = ClaseToken.Palabra AndAlso Not Traductor.Claves.Contains(it(0).Texto))) AndAlso it(1).EsSimbolo("=") Then
                nuevaLista.AddRange(it.GetRange(2, it.Count - 2))
                nuevaLista.Add(Tk(ClaseToken.Palabra, "AS"))
                nuevaLista.Add(Tk(ClaseToken.Delimitado, it(0).Texto))
            Else
                nuevaLista.AddRange(it)
                If Not estrella Then
                    Dim v = If(it.Count >= 1 AndAlso it(0).Clase = ClaseToken.Variable AndAlso (it.Count = 1 OrElse (it.Count = 2 AndAlso it(1).EsNombre) OrElse (it.Count = 3 AndAlso it(1).Es("AS"))), it(0), Nothing)
                    If v IsNot Nothing Then tiposVar(i) = Busca(v.Texto, amb).Tipo
                End If
            End If
        Next

        ' SELECT ... INTO table FROM ...
        If cola.Count > 1 AndAlso cola(0).Es("INTO") Then
            Dim finNombre As Integer
            Dim destino = NombreTabla(cola, 1, finNombre)
            Dim resto = cola.GetRange(finNombre, cola.Count - finNombre)
            nuevaLista.AddRange(resto)
            Dim trI = _traductor.Traduce(nuevaLista)
            ' The new table gets no row in __identidad and no identity or date triggers, so an
            ' identity column of the source becomes an ordinary column; SQL Server's SELECT ...
            ' INTO keeps the IDENTITY property.
            Using cmd = Comando("CREATE " & If(destino.StartsWith("#"), "TEMP ", "") & "TABLE " & Traductor.Corchetes(destino) & " AS " & trI.Sql, trI, amb)
                cmd.ExecuteNonQuery()
            End Using
            amb.Filas = CLng(Consulta("SELECT count(*) FROM " & Traductor.Corchetes(destino))(0)(0))
            If Not NoCount Then _salida.Cuenta(amb.Filas, &HC1, amb.EnProc OrElse _profundidad > 0)
            Return
        End If
        nuevaLista.AddRange(cola)
        Dim tr2 = _traductor.Traduce(nuevaLista)
        Dim pistas = If(estrella, Nothing, TiposDeColumnas(items, cola))
        amb.Filas = Resultado(tr2.Sql, tr2, amb, tiposVar, pistas)
    End Sub

    ' For computed select items (SUM(importe), precio * cantidad, ...) SQLite keeps no declared type: the type of
    ' the first column of the FROM tables that the item names stands in, when it is money or decimal.
    Private Function TiposDeColumnas(items As List(Of List(Of Token)), cola As List(Of Token)) As Dictionary(Of Integer, TipoSql)
        Dim r As New Dictionary(Of Integer, TipoSql)
        Dim columnas As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim vistas As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For Each k In cola
            If Not k.EsNombre OrElse vistas.Contains(k.Texto) Then Continue For
            vistas.Add(k.Texto)
            If k.Clase = ClaseToken.Palabra AndAlso Traductor.Claves.Contains(k.Texto) Then Continue For
            Try
                For Each f In Consulta("SELECT name, type FROM pragma_table_info(@a0)", k.Texto)
                    If Not columnas.ContainsKey(CStr(f(0))) Then columnas(CStr(f(0))) = CStr(If(f(1), ""))
                Next
            Catch ex As SqliteException
            End Try
        Next
        If columnas.Count = 0 Then Return r
        For i = 0 To items.Count - 1
            For j = 0 To items(i).Count - 1
                Dim k = items(i)(j)
                If Not k.EsNombre OrElse (j + 1 < items(i).Count AndAlso (items(i)(j + 1).EsSimbolo("(") OrElse items(i)(j + 1).EsSimbolo("."))) Then Continue For
                If k.Clase = ClaseToken.Palabra AndAlso Traductor.Claves.Contains(k.Texto) Then Continue For
                Dim d As String = Nothing
                If columnas.TryGetValue(k.Texto, d) Then
                    Dim t = TipoSql.Parse(d)
                    If t.Nombre = "money" OrElse t.Nombre = "smallmoney" OrElse TipoSql.EsDecimal(t.Nombre) Then
                        r(i) = If(TipoSql.EsDecimal(t.Nombre), New TipoSql("decimal", 0, 38, t.Escala), New TipoSql("money"))
                    End If
                    Exit For
                End If
            Next
        Next
        Return r
    End Function

    Private Shared Function Combina(actual As Object, op As String, v As Object) As Object
        If actual Is Nothing OrElse v Is Nothing Then Return Nothing
        Select Case op
            Case "+"
                If TypeOf actual Is String AndAlso TypeOf v Is String Then Return CStr(actual) & CStr(v)
                Return ANumero(actual) + ANumero(v)
            Case "-" : Return ANumero(actual) - ANumero(v)
            Case "*" : Return ANumero(actual) * ANumero(v)
            Case "/" : Return ANumero(actual) / ANumero(v)
        End Select
        Return v
    End Function

    ''' <summary>Runs a query and sends its rows to the client. Returns the row count.</summary>
    Private Function Resultado(sql As String, tr As Traduccion, amb As Ambito, tiposVar As Dictionary(Of Integer, TipoSql), Optional pistas As Dictionary(Of Integer, TipoSql) = Nothing) As Long
        Dim columnas As New List(Of ColumnaResultado)
        Dim filas As New List(Of Object())
        Dim declarados As String() = Nothing
        Using cmd = Comando(sql, tr, amb)
            Using rd = cmd.ExecuteReader()
                Dim n = rd.FieldCount
                ReDim declarados(n - 1)
                Dim primera = True
                While rd.Read()
                    If primera Then
                        For i = 0 To n - 1
                            Try
                                declarados(i) = rd.GetDataTypeName(i)
                            Catch
                            End Try
                        Next
                        primera = False
                    End If
                    Dim f(n - 1) As Object
                    For i = 0 To n - 1
                        f(i) = Normaliza(rd.GetValue(i))
                    Next
                    filas.Add(f)
                End While
                If primera Then
                    For i = 0 To n - 1
                        Try
                            declarados(i) = rd.GetDataTypeName(i)
                        Catch
                        End Try
                    Next
                End If
                For i = 0 To n - 1
                    Dim nombre = rd.GetName(i)
                    ' An alias such as [Total-IVA] or [1st] fails this pattern and is sent with an
                    ' empty name, whereas SQL Server returns every alias as written.
                    If Not System.Text.RegularExpressions.Regex.IsMatch(nombre, "^[\p{L}_#@$][\p{L}\p{N}_#@$ ]*$") OrElse nombre.StartsWith("__") Then nombre = ""
                    columnas.Add(New ColumnaResultado With {.Nombre = nombre})
                Next
            End Using
        End Using
        For i = 0 To columnas.Count - 1
            Dim tipo As TipoSql = Nothing
            If tiposVar IsNot Nothing AndAlso tiposVar.ContainsKey(i) Then tipo = tiposVar(i)
            Dim d = declarados(i)
            If tipo Is Nothing AndAlso d IsNot Nothing AndAlso d <> "" AndAlso d <> "INTEGER" AndAlso d <> "REAL" AndAlso d <> "TEXT" AndAlso d <> "BLOB" AndAlso d <> "NULL" Then
                tipo = TipoSql.Parse(d)
            End If
            If tipo Is Nothing Then
                ' Without a usable declared type the column type is guessed from the fetched
                ' values: text becomes nvarchar of the longest value, or datetime when every value
                ' looks like a date, and an empty result reports int; SQL Server types each column
                ' from its expression, whatever the rows hold.
                tipo = Infiere(filas, i)
                If pistas IsNot Nothing AndAlso pistas.ContainsKey(i) AndAlso (tipo.Nombre = "float" OrElse tipo.Nombre = "int" OrElse tipo.Nombre = "bigint") Then tipo = pistas(i)
            End If
            columnas(i).Tipo = tipo
        Next
        _salida.Resultado(columnas, filas, amb.EnProc OrElse _profundidad > 0)
        Return filas.Count
    End Function

    Private Shared Function Infiere(filas As List(Of Object()), i As Integer) As TipoSql
        Dim enteros = 0, reales = 0, textos = 0, binarios = 0, fechas = 0, grande = False, largo = 1
        For Each f In filas
            Dim v = f(i)
            If v Is Nothing Then Continue For
            If TypeOf v Is Long Then
                enteros += 1
                If CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue Then grande = True
            ElseIf TypeOf v Is Double Then
                reales += 1
            ElseIf TypeOf v Is String Then
                textos += 1
                If PareceFecha(CStr(v)) Then fechas += 1
                largo = Math.Max(largo, CStr(v).Length)
            ElseIf TypeOf v Is Byte() Then
                binarios += 1
            End If
        Next
        If textos > 0 Then
            If fechas = textos AndAlso enteros + reales + binarios = 0 Then Return New TipoSql("datetime")
            Return New TipoSql("nvarchar", If(largo > 4000, -1, Math.Max(largo, 1)))
        End If
        If binarios > 0 Then Return New TipoSql("varbinary", -1)
        If reales > 0 Then Return New TipoSql("float")
        If enteros > 0 Then Return New TipoSql(If(grande, "bigint", "int"))
        Return New TipoSql("int")
    End Function

    ' ---------------------------------------------------------------- INSERT / UPDATE / DELETE
    Private Sub EjecutaDml(t As List(Of Token), amb As Ambito, verbo As String)
        Dim lista As New List(Of Token)(t)
        Dim tabla As String = Nothing
        Dim posVerbo = lista.FindIndex(Function(k) k.Es(verbo))
        If verbo = "INSERT" Then
            Dim i = posVerbo + 1
            If i < lista.Count AndAlso lista(i).Es("TOP") Then Throw New SqlError(50000, "INSERT TOP is not supported by this SQL Server stand-in.")
            If i < lista.Count AndAlso Not lista(i).Es("INTO") Then lista.Insert(i, Tk(ClaseToken.Palabra, "INTO"))
            Dim finNombre As Integer
            tabla = NombreTabla(lista, i + 1, finNombre)
            If lista.Skip(finNombre).Any(Function(k) k.Es("EXEC") OrElse k.Es("EXECUTE")) Then
                Throw New SqlError(50000, "INSERT ... EXEC is not supported by this SQL Server stand-in.")
            End If
            ' Without a column list the identity column is left out, as SQL Server does
            If finNombre < lista.Count AndAlso (lista(finNombre).Es("VALUES") OrElse lista(finNombre).Es("SELECT")) AndAlso Not tabla.StartsWith("#") Then
                Dim ident = Consulta("SELECT columna FROM __identidad WHERE tabla = @a0", tabla)
                If ident.Count > 0 Then
                    Dim columnas = Consulta("SELECT name FROM pragma_table_info(@a0) ORDER BY cid", tabla).Select(Function(f) CStr(f(0))).Where(Function(cn) Not cn.Equals(CStr(ident(0)(0)), StringComparison.OrdinalIgnoreCase)).ToList()
                    Dim nuevos As New List(Of Token) From {Tk(ClaseToken.Simbolo, "(")}
                    For k = 0 To columnas.Count - 1
                        If k > 0 Then nuevos.Add(Tk(ClaseToken.Simbolo, ","))
                        nuevos.Add(Tk(ClaseToken.Delimitado, columnas(k)))
                    Next
                    nuevos.Add(Tk(ClaseToken.Simbolo, ")"))
                    lista.InsertRange(finNombre, nuevos)
                End If
            End If
        ElseIf verbo = "DELETE" AndAlso posVerbo = 0 Then
            lista = ReescribeDelete(lista)
        ElseIf verbo = "UPDATE" AndAlso posVerbo = 0 Then
            lista = ReescribeUpdate(lista)
        End If
        Dim tr = _traductor.Traduce(lista)
        Dim n As Long
        Using cmd = Comando(tr.Sql, tr, amb)
            n = cmd.ExecuteNonQuery()
        End Using
        amb.Filas = n
        If verbo = "INSERT" AndAlso n > 0 AndAlso tabla IsNot Nothing Then
            Dim col = Consulta("SELECT columna FROM __identidad WHERE tabla = @a0", tabla)
            If col.Count > 0 Then
                Dim v = Consulta("SELECT " & Traductor.Corchetes(CStr(col(0)(0))) & " FROM " & Traductor.Corchetes(tabla) & " WHERE rowid = last_insert_rowid()")
                If v.Count > 0 Then
                    amb.Identidad = v(0)(0)
                    IdentidadSesion = v(0)(0)
                End If
            End If
        End If
        If Not NoCount Then _salida.Cuenta(n, If(verbo = "INSERT", &HC3, If(verbo = "DELETE", &HC4, &HC5)), amb.EnProc OrElse _profundidad > 0)
    End Sub

    Private Shared Function Nivel0(t As List(Of Token), desde As Integer, palabra As String) As Integer
        Dim prof = 0
        For i = desde To t.Count - 1
            If t(i).EsSimbolo("(") Then prof += 1
            If t(i).EsSimbolo(")") Then prof -= 1
            If prof = 0 AndAlso t(i).Es(palabra) Then Return i
        Next
        Return -1
    End Function

    ' The table an UPDATE/DELETE target names, through the aliases of its FROM clause.
    Private Shared Function TablaDeAlias(t As List(Of Token), desdeFrom As Integer, hasta As Integer, objetivo As String) As String
        Dim prof = 0
        For i = desdeFrom + 1 To hasta - 1
            If t(i).EsSimbolo("(") Then prof += 1
            If t(i).EsSimbolo(")") Then prof -= 1
            If prof <> 0 OrElse Not t(i).EsNombre Then Continue For
            If i > 0 AndAlso t(i - 1).EsSimbolo(".") Then Continue For
            If t(i).Clase = ClaseToken.Palabra AndAlso Traductor.Claves.Contains(t(i).Texto) Then Continue For
            Dim fin As Integer
            Dim nombre = NombreTabla(t, i, fin)
            Dim j = fin
            If j < hasta AndAlso t(j).Es("AS") Then j += 1
            If j < hasta AndAlso t(j).EsNombre AndAlso Not Traductor.Claves.Contains(t(j).Texto) AndAlso t(j).Texto.Equals(objetivo, StringComparison.OrdinalIgnoreCase) Then Return nombre
        Next
        Return objetivo
    End Function

    ' DELETE t WHERE ... becomes DELETE FROM t WHERE ...; DELETE t FROM t JOIN ... goes by rowid.
    Private Function ReescribeDelete(t As List(Of Token)) As List(Of Token)
        If t.Count > 1 AndAlso t(1).Es("FROM") Then
            Dim fin As Integer
            NombreTabla(t, 2, fin)
            If fin < t.Count AndAlso t(fin).Es("FROM") Then t.RemoveAt(1) : Return ReescribeDelete(t)
            Return t
        End If
        Dim finNombre As Integer
        Dim objetivo = NombreTabla(t, 1, finNombre)
        If finNombre >= t.Count OrElse Not t(finNombre).Es("FROM") Then
            t.Insert(1, Tk(ClaseToken.Palabra, "FROM"))
            Return t
        End If
        Dim pFrom = finNombre
        Dim tabla = TablaDeAlias(t, pFrom, t.Count, objetivo)
        Dim r As New List(Of Token) From {Tk(ClaseToken.Palabra, "DELETE"), Tk(ClaseToken.Palabra, "FROM"), Tk(ClaseToken.Delimitado, tabla),
            Tk(ClaseToken.Palabra, "WHERE"), Tk(ClaseToken.Palabra, "rowid"), Tk(ClaseToken.Palabra, "IN"), Tk(ClaseToken.Simbolo, "("),
            Tk(ClaseToken.Palabra, "SELECT"), Tk(ClaseToken.Delimitado, objetivo), Tk(ClaseToken.Simbolo, "."), Tk(ClaseToken.Palabra, "rowid")}
        r.AddRange(t.GetRange(pFrom, t.Count - pFrom))
        r.Add(Tk(ClaseToken.Simbolo, ")"))
        Return r
    End Function

    ' UPDATE: SET targets lose their qualifier, col += x becomes col = col + (x), and
    ' UPDATE t SET ... FROM ... JOIN ... becomes one subquery a column, matched by rowid.
    Private Function ReescribeUpdate(t As List(Of Token)) As List(Of Token)
        Dim pSet = Nivel0(t, 1, "SET")
        If pSet < 0 Then Return t
        Dim objetivo = NombreTabla(t, 1, Nothing)
        Dim pFrom = Nivel0(t, pSet + 1, "FROM")
        Dim pWhere = Nivel0(t, If(pFrom < 0, pSet + 1, pFrom + 1), "WHERE")
        Dim pOption = Nivel0(t, pSet + 1, "OPTION")
        Dim finSet = If(pFrom >= 0, pFrom, If(pWhere >= 0, pWhere, If(pOption >= 0, pOption, t.Count)))
        Dim asignaciones As New List(Of (Columna As String, Expr As List(Of Token)))
        For Each it In Analizador.Divide(t.GetRange(pSet + 1, finSet - pSet - 1))
            Dim k = it.FindIndex(Function(x) x.Clase = ClaseToken.Simbolo AndAlso x.Texto.EndsWith("=") AndAlso x.Texto <> "<=" AndAlso x.Texto <> ">=" AndAlso x.Texto <> "!=")
            If k <= 0 Then Throw New SqlError(102, "Incorrect syntax near 'SET'.", 15)
            If it(0).Clase = ClaseToken.Variable Then Throw New SqlError(50000, "UPDATE ... SET @variable = ... is not supported by this SQL Server stand-in.")
            Dim columna = it(k - 1).Texto
            Dim expr = it.GetRange(k + 1, it.Count - k - 1)
            If it(k).Texto <> "=" Then
                Dim e As New List(Of Token) From {Tk(ClaseToken.Delimitado, columna), Tk(ClaseToken.Simbolo, it(k).Texto.Substring(0, 1)), Tk(ClaseToken.Simbolo, "(")}
                e.AddRange(expr) : e.Add(Tk(ClaseToken.Simbolo, ")"))
                expr = e
            End If
            asignaciones.Add((columna, expr))
        Next
        Dim r As New List(Of Token)
        If pFrom < 0 Then
            r.AddRange(t.GetRange(0, pSet + 1))
            For i = 0 To asignaciones.Count - 1
                If i > 0 Then r.Add(Tk(ClaseToken.Simbolo, ","))
                r.Add(Tk(ClaseToken.Delimitado, asignaciones(i).Columna))
                r.Add(Tk(ClaseToken.Simbolo, "="))
                r.AddRange(asignaciones(i).Expr)
            Next
            r.AddRange(t.GetRange(finSet, t.Count - finSet))
            Return r
        End If
        Dim finFrom = If(pOption >= 0, pOption, t.Count)
        Dim tabla = TablaDeAlias(t, pFrom, finFrom, objetivo)
        ' FROM ... WHERE (condition) AND <the row being updated>
        Dim origen = t.GetRange(pFrom, If(pWhere >= 0, pWhere, finFrom) - pFrom)
        origen.Add(Tk(ClaseToken.Palabra, "WHERE"))
        If pWhere >= 0 Then
            origen.Add(Tk(ClaseToken.Simbolo, "("))
            origen.AddRange(t.GetRange(pWhere + 1, finFrom - pWhere - 1))
            origen.Add(Tk(ClaseToken.Simbolo, ")"))
            origen.Add(Tk(ClaseToken.Palabra, "AND"))
        End If
        Dim enlace As New List(Of Token) From {Tk(ClaseToken.Delimitado, objetivo), Tk(ClaseToken.Simbolo, "."), Tk(ClaseToken.Palabra, "rowid"),
            Tk(ClaseToken.Simbolo, "="), Tk(ClaseToken.Palabra, "__destino"), Tk(ClaseToken.Simbolo, "."), Tk(ClaseToken.Palabra, "rowid")}
        r.Add(Tk(ClaseToken.Palabra, "UPDATE")) : r.Add(Tk(ClaseToken.Delimitado, tabla)) : r.Add(Tk(ClaseToken.Palabra, "AS")) : r.Add(Tk(ClaseToken.Palabra, "__destino"))
        r.Add(Tk(ClaseToken.Palabra, "SET"))
        For i = 0 To asignaciones.Count - 1
            If i > 0 Then r.Add(Tk(ClaseToken.Simbolo, ","))
            r.Add(Tk(ClaseToken.Delimitado, asignaciones(i).Columna))
            r.Add(Tk(ClaseToken.Simbolo, "="))
            r.Add(Tk(ClaseToken.Simbolo, "(")) : r.Add(Tk(ClaseToken.Palabra, "SELECT"))
            r.AddRange(asignaciones(i).Expr)
            r.AddRange(origen)
            r.AddRange(enlace)
            r.Add(Tk(ClaseToken.Palabra, "LIMIT")) : r.Add(Tk(ClaseToken.Numero, "1"))
            r.Add(Tk(ClaseToken.Simbolo, ")"))
        Next
        r.Add(Tk(ClaseToken.Palabra, "WHERE")) : r.Add(Tk(ClaseToken.Palabra, "rowid")) : r.Add(Tk(ClaseToken.Palabra, "IN"))
        r.Add(Tk(ClaseToken.Simbolo, "(")) : r.Add(Tk(ClaseToken.Palabra, "SELECT")) : r.Add(Tk(ClaseToken.Delimitado, objetivo)) : r.Add(Tk(ClaseToken.Simbolo, ".")) : r.Add(Tk(ClaseToken.Palabra, "rowid"))
        r.AddRange(origen.GetRange(0, origen.Count - If(pWhere >= 0, 1, 0)))
        If pWhere < 0 Then r.Add(Tk(ClaseToken.Numero, "1"))
        r.Add(Tk(ClaseToken.Simbolo, ")"))
        Return r
    End Function

    ' ---------------------------------------------------------------- DDL
    Private Shared ReadOnly AtributosColumna As New HashSet(Of String) From {
        "COLLATE", "IDENTITY", "NOT", "NULL", "CONSTRAINT", "DEFAULT", "PRIMARY", "UNIQUE", "CHECK", "REFERENCES",
        "ROWGUIDCOL", "FOREIGN", "SPARSE", "FILESTREAM", "AS"}

    Private Class DefColumna
        Public Sql As String
        Public Nombre As String
        Public Identidad As Boolean
        Public Semilla As Long = 1
        Public Incremento As Long = 1
        Public Fecha As Boolean
    End Class

    ''' <summary>A column definition in SQLite terms (tokens of one element of CREATE TABLE / ADD).</summary>
    Private Function Columna(d As List(Of Token), pk As List(Of String), indices As List(Of Object()), tabla As String) As DefColumna
        Dim r As New DefColumna With {.Nombre = d(0).Texto}
        Dim i = 1
        Dim tipo = ""
        While i < d.Count AndAlso Not (d(i).Clase = ClaseToken.Palabra AndAlso AtributosColumna.Contains(d(i).Mayus))
            tipo &= d(i).Texto & If(d(i).EsNombre AndAlso i + 1 < d.Count AndAlso d(i + 1).EsNombre, " ", "")
            i += 1
        End While
        Dim t = TipoSql.Parse(If(tipo = "", "sql_variant", tipo))
        r.Fecha = t.EsFecha
        Dim sb As New StringBuilder(Traductor.Corchetes(r.Nombre) & " " & t.DeclaradoSqlite())
        Dim colacion = If(t.EsTexto, "TSQL_CI", If(t.EsFecha, "TSQL_FECHA", Nothing))
        Dim noNulo = False
        Dim defecto As String = Nothing
        Dim nombreRestriccion As String = Nothing
        While i < d.Count
            Dim k = d(i)
            Select Case k.Mayus
                Case "COLLATE" : colacion = Traductor.Colacion(d(i + 1).Texto) : i += 2
                Case "IDENTITY"
                    r.Identidad = True : i += 1
                    If i < d.Count AndAlso d(i).EsSimbolo("(") Then
                        Dim c = Analizador.Cierre(d, i)
                        Dim args = Analizador.Divide(d.GetRange(i + 1, c - i - 1))
                        If args.Count > 0 Then r.Semilla = CLng(ANumero(String.Join("", args(0).Select(Function(x) x.Texto))))
                        If args.Count > 1 Then r.Incremento = CLng(ANumero(String.Join("", args(1).Select(Function(x) x.Texto))))
                        i = c + 1
                    End If
                Case "NOT" : noNulo = True : i += 2
                Case "NULL" : i += 1
                Case "CONSTRAINT" : nombreRestriccion = d(i + 1).Texto : i += 2
                Case "DEFAULT"
                    i += 1
                    Dim desde = i
                    If d(i).EsSimbolo("(") Then
                        i = Analizador.Cierre(d, i) + 1
                    Else
                        If d(i).EsSimbolo("-") OrElse d(i).EsSimbolo("+") Then i += 1
                        i += 1
                        If i < d.Count AndAlso d(i).EsSimbolo("(") Then i = Analizador.Cierre(d, i) + 1
                    End If
                    defecto = _traductor.Traduce(d.GetRange(desde, i - desde)).Sql
                Case "PRIMARY"
                    i += 2
                    Dim tipoIdx = 1
                    If i < d.Count AndAlso d(i).Es("NONCLUSTERED") Then tipoIdx = 2
                    If i < d.Count AndAlso (d(i).Es("CLUSTERED") OrElse d(i).Es("NONCLUSTERED")) Then i += 1
                    pk.Add(r.Nombre)
                    indices.Add({If(nombreRestriccion, "PK__" & tabla), Nothing, tipoIdx, 1, 1, r.Nombre})
                Case "UNIQUE"
                    i += 1
                    If i < d.Count AndAlso (d(i).Es("CLUSTERED") OrElse d(i).Es("NONCLUSTERED")) Then i += 1
                    sb.Append(" UNIQUE")
                    indices.Add({If(nombreRestriccion, "UQ__" & tabla & "__" & r.Nombre), Nothing, 2, 1, 0, r.Nombre})
                ' The CHECK expression is skipped, so it is never enforced, unlike in SQL Server.
                Case "CHECK"
                    i = Analizador.Cierre(d, i + 1) + 1
                ' REFERENCES and its ON DELETE / ON UPDATE actions are skipped, so no foreign key
                ' is enforced, unlike in SQL Server.
                Case "REFERENCES"
                    i += 1
                    While i < d.Count AndAlso (d(i).EsNombre OrElse d(i).EsSimbolo(".")) AndAlso Not d(i).Es("ON") : i += 1 : End While
                    If i < d.Count AndAlso d(i).EsSimbolo("(") Then i = Analizador.Cierre(d, i) + 1
                    While i + 2 < d.Count AndAlso d(i).Es("ON")
                        i += 3
                        If i < d.Count AndAlso (d(i).Es("ACTION") OrElse d(i).Es("NULL") OrElse d(i).Es("DEFAULT")) Then i += 1
                    End While
                Case "AS"
                    ' computed column
                    Dim expr = _traductor.Traduce(d.GetRange(i + 1, d.Count - i - 1).TakeWhile(Function(x) Not x.Es("PERSISTED")).ToList())
                    Return New DefColumna With {.Nombre = r.Nombre, .Sql = Traductor.Corchetes(r.Nombre) & " GENERATED ALWAYS AS (" & expr.Sql & ") VIRTUAL"}
                Case Else
                    i += 1
            End Select
        End While
        If colacion IsNot Nothing AndAlso (t.EsTexto OrElse t.EsFecha) Then sb.Append(" COLLATE " & colacion)
        If noNulo AndAlso Not r.Identidad Then sb.Append(" NOT NULL")
        If defecto IsNot Nothing Then sb.Append(" DEFAULT (" & defecto & ")")
        r.Sql = sb.ToString()
        Return r
    End Function

    Private Shared Function ListaColumnas(t As List(Of Token), abre As Integer, ByRef cierre As Integer) As List(Of String)
        cierre = Analizador.Cierre(t, abre)
        Dim r As New List(Of String)
        For Each parte In Analizador.Divide(t.GetRange(abre + 1, cierre - abre - 1))
            Dim n = parte.FirstOrDefault(Function(k) k.EsNombre)
            If n IsNot Nothing Then r.Add(n.Texto)
        Next
        Return r
    End Function

    Private Sub CreaTabla(t As List(Of Token))
        Dim p = t.FindIndex(Function(k) k.Es("TABLE")) + 1
        Dim finNombre As Integer
        Dim tabla = NombreTabla(t, p, finNombre)
        Dim temporal = tabla.StartsWith("#")
        If finNombre >= t.Count OrElse Not t(finNombre).EsSimbolo("(") Then Throw New SqlError(102, "Incorrect syntax near '" & tabla & "'.", 15)
        Dim cierre = Analizador.Cierre(t, finNombre)
        Dim partes = Analizador.Divide(t.GetRange(finNombre + 1, cierre - finNombre - 1))
        Dim defs As New List(Of String)
        Dim pk As New List(Of String)
        Dim indices As New List(Of Object())
        Dim identidad As DefColumna = Nothing
        Dim unicos As New List(Of String)
        Dim fechas As New List(Of String)
        For Each d In partes
            If d.Count = 0 Then Continue For
            Dim i = 0
            Dim restriccion As String = Nothing
            If d(0).Es("CONSTRAINT") Then restriccion = d(1).Texto : i = 2
            If d(i).Clase = ClaseToken.Palabra AndAlso (d(i).Es("PRIMARY") OrElse d(i).Es("UNIQUE") OrElse d(i).Es("FOREIGN") OrElse d(i).Es("CHECK") OrElse d(i).Es("INDEX")) Then
                Dim clase = d(i).Mayus
                Dim tipoIdx = If(clase = "PRIMARY", 1, 2)
                Dim j = i + 1
                If clase = "PRIMARY" Then j += 1
                If clase = "INDEX" Then restriccion = d(j).Texto : j += 1
                If j < d.Count AndAlso d(j).Es("NONCLUSTERED") Then tipoIdx = 2
                If j < d.Count AndAlso d(j).Es("CLUSTERED") Then tipoIdx = 1
                If j < d.Count AndAlso (d(j).Es("CLUSTERED") OrElse d(j).Es("NONCLUSTERED")) Then j += 1
                ' Table-level FOREIGN KEY and CHECK constraints are dropped here too, so neither
                ' is enforced.
                If clase = "FOREIGN" OrElse clase = "CHECK" Then Continue For
                Dim c As Integer
                Dim cols = ListaColumnas(d, j, c)
                Select Case clase
                    Case "PRIMARY"
                        pk.AddRange(cols)
                        indices.Add({If(restriccion, "PK__" & tabla), Nothing, tipoIdx, 1, 1, String.Join(",", cols)})
                    Case "UNIQUE"
                        unicos.Add("UNIQUE (" & String.Join(", ", cols.Select(AddressOf Traductor.Corchetes)) & ")")
                        indices.Add({If(restriccion, "UQ__" & tabla), Nothing, tipoIdx, 1, 0, String.Join(",", cols)})
                    Case "INDEX"
                        indices.Add({restriccion, tabla & "$" & restriccion, tipoIdx, 0, 0, String.Join(",", cols)})
                End Select
                Continue For
            End If
            Dim col = Columna(d, pk, indices, tabla)
            defs.Add(col.Sql)
            If col.Identidad Then identidad = col
            If col.Fecha Then fechas.Add(col.Nombre)
        Next
        If pk.Count > 0 Then defs.Add("PRIMARY KEY (" & String.Join(", ", pk.Select(AddressOf Traductor.Corchetes)) & ")")
        defs.AddRange(unicos)
        Dim nombreSql = Traductor.Corchetes(tabla)
        Ejecuta("CREATE " & If(temporal, "TEMP ", "") & "TABLE " & nombreSql & " (" & String.Join(", ", defs) & ")")
        ' Temporary tables return before the catalogue is written, so identity and date columns of
        ' a # table get neither the identity triggers nor the date triggers, while SQL Server
        ' handles them as in any other table.
        If temporal Then Return
        Ejecuta("DELETE FROM __identidad WHERE tabla = @a0", tabla)
        Ejecuta("DELETE FROM __indices WHERE tabla = @a0", tabla)
        If identidad IsNot Nothing Then
            Ejecuta("INSERT INTO __identidad (tabla, columna, semilla, incremento, actual) VALUES (@a0, @a1, @a2, @a3, NULL)", tabla, identidad.Nombre, identidad.Semilla, identidad.Incremento)
            Dim c = Traductor.Corchetes(identidad.Nombre)
            Dim lit = Traductor.Literal(tabla)
            Ejecuta("CREATE TRIGGER " & Traductor.Corchetes("__id_" & tabla) & " AFTER INSERT ON " & nombreSql & " FOR EACH ROW WHEN NEW." & c & " IS NULL BEGIN " &
                    "UPDATE __identidad SET actual = CASE WHEN actual IS NULL THEN semilla ELSE actual + incremento END WHERE tabla = " & lit & "; " &
                    "UPDATE " & nombreSql & " SET " & c & " = (SELECT actual FROM __identidad WHERE tabla = " & lit & ") WHERE rowid = NEW.rowid; END")
            Ejecuta("CREATE TRIGGER " & Traductor.Corchetes("__idx_" & tabla) & " AFTER INSERT ON " & nombreSql & " FOR EACH ROW WHEN NEW." & c & " IS NOT NULL BEGIN " &
                    "UPDATE __identidad SET actual = NEW." & c & " WHERE tabla = " & lit & " AND (actual IS NULL OR (incremento > 0 AND NEW." & c & " > actual) OR (incremento < 0 AND NEW." & c & " < actual)); END")
        End If
        ' Dates are kept as yyyy-MM-dd HH:mm:ss.fff whatever form they came in (SQL Server converts them on the way in)
        For Each fecha In fechas
            DisparadoresFecha(tabla, fecha)
        Next
        For Each ix In indices
            If ix(1) IsNot Nothing Then
                Ejecuta("CREATE INDEX " & Traductor.Corchetes(CStr(ix(1))) & " ON " & nombreSql & " (" & String.Join(", ", CStr(ix(5)).Split(","c).Select(AddressOf Traductor.Corchetes)) & ")")
            End If
            Ejecuta("INSERT OR REPLACE INTO __indices (tabla, nombre, sqlite, tipo, unico, pk, columnas) VALUES (@a0, @a1, @a2, @a3, @a4, @a5, @a6)", tabla, ix(0), ix(1), ix(2), ix(3), ix(4), ix(5))
        Next
    End Sub

    Private Sub DisparadoresFecha(tabla As String, fecha As String)
        Dim c = Traductor.Corchetes(fecha), nombreSql = Traductor.Corchetes(tabla)
        Dim cuando = " FOR EACH ROW WHEN NEW." & c & " IS NOT NULL AND (typeof(NEW." & c & ") <> 'text' OR length(NEW." & c & ") <> 23) BEGIN UPDATE " & nombreSql & " SET " & c & " = __fecha(NEW." & c & ") WHERE rowid = NEW.rowid; END"
        Ejecuta("CREATE TRIGGER " & Traductor.Corchetes("__fi_" & tabla & "_" & fecha) & " AFTER INSERT ON " & nombreSql & cuando)
        Ejecuta("CREATE TRIGGER " & Traductor.Corchetes("__fu_" & tabla & "_" & fecha) & " AFTER UPDATE OF " & c & " ON " & nombreSql & cuando)
    End Sub

    Private Sub CreaIndice(t As List(Of Token))
        Dim unico = t.Take(4).Any(Function(k) k.Es("UNIQUE"))
        Dim tipoIdx = If(t.Take(4).Any(Function(k) k.Es("CLUSTERED")), 1, 2)
        Dim p = t.FindIndex(Function(k) k.Es("INDEX")) + 1
        Dim nombre = t(p).Texto
        Dim pOn = t.FindIndex(p, Function(k) k.Es("ON"))
        Dim abre As Integer
        Dim tabla = NombreTabla(t, pOn + 1, abre)
        Dim cierre = Analizador.Cierre(t, abre)
        Dim cols As New List(Of String)
        For Each parte In Analizador.Divide(t.GetRange(abre + 1, cierre - abre - 1))
            Dim n = parte.FirstOrDefault(Function(k) k.EsNombre)
            If n IsNot Nothing Then cols.Add(Traductor.Corchetes(n.Texto) & If(parte.Any(Function(k) k.Es("DESC")), " DESC", ""))
        Next
        If Consulta("SELECT 1 FROM __indices WHERE tabla = @a0 AND nombre = @a1", tabla, nombre).Count > 0 Then
            Throw New SqlError(1913, "The operation failed because an index or statistics with name '" & nombre & "' already exists on table 'dbo." & tabla & "'.")
        End If
        If Not ExisteTabla(tabla) Then Throw New SqlError(1088, "Cannot find the object """ & tabla & """ because it does not exist or you do not have permissions.")
        Dim sqliteNombre = tabla & "$" & nombre
        Ejecuta("CREATE " & If(unico, "UNIQUE ", "") & "INDEX " & Traductor.Corchetes(sqliteNombre) & " ON " & Traductor.Corchetes(tabla) & " (" & String.Join(", ", cols) & ")")
        Ejecuta("INSERT INTO __indices (tabla, nombre, sqlite, tipo, unico, pk, columnas) VALUES (@a0, @a1, @a2, @a3, @a4, 0, @a5)", tabla, nombre, sqliteNombre, tipoIdx, If(unico, 1, 0), String.Join(",", cols))
    End Sub

    Private Sub CreaVista(t As List(Of Token))
        Dim p = t.FindIndex(Function(k) k.Es("VIEW")) + 1
        Dim finNombre As Integer
        Dim nombre = NombreTabla(t, p, finNombre)
        Dim pAs = t.FindIndex(finNombre, Function(k) k.Es("AS"))
        Dim cols = ""
        If t(finNombre).EsSimbolo("(") Then
            Dim c As Integer
            cols = " (" & String.Join(", ", ListaColumnas(t, finNombre, c).Select(AddressOf Traductor.Corchetes)) & ")"
        End If
        Dim tr = _traductor.Traduce(t.GetRange(pAs + 1, t.Count - pAs - 1))
        If tr.Parametros.Count > 0 Then Throw New SqlError(50000, "A view cannot use variables.")
        Ejecuta(If(t(0).Es("ALTER"), "DROP VIEW IF EXISTS " & Traductor.Corchetes(nombre) & "; ", "") & "CREATE VIEW " & Traductor.Corchetes(nombre) & cols & " AS " & tr.Sql)
    End Sub

    Private Sub Borra(t As List(Of Token))
        Dim clase = t(1).Mayus
        Dim i = 2
        If clase = "PROC" Then clase = "PROCEDURE"
        Dim siExiste = False
        If i + 1 < t.Count AndAlso t(i).Es("IF") AndAlso t(i + 1).Es("EXISTS") Then siExiste = True : i += 2
        For Each parte In Analizador.Divide(t.GetRange(i, t.Count - i))
            If parte.Count = 0 Then Continue For
            Select Case clase
                Case "TABLE"
                    Dim tabla = NombreDe(parte)
                    If Not ExisteTabla(tabla) Then
                        If siExiste Then Continue For
                        Throw New SqlError(3701, "Cannot drop the table '" & tabla & "', because it does not exist or you do not have permission.")
                    End If
                    Ejecuta("DROP TABLE " & Traductor.Corchetes(tabla))
                    Ejecuta("DELETE FROM __identidad WHERE tabla = @a0", tabla)
                    Ejecuta("DELETE FROM __indices WHERE tabla = @a0", tabla)
                Case "PROCEDURE"
                    Dim nombre = NombreDe(parte)
                    If Ejecuta("DELETE FROM __procedimientos WHERE nombre = @a0", nombre) = 0 AndAlso Not siExiste Then
                        Throw New SqlError(3701, "Cannot drop the procedure '" & nombre & "', because it does not exist or you do not have permission.")
                    End If
                Case "VIEW"
                    Dim nombre = NombreDe(parte)
                    If Consulta("SELECT 1 FROM sqlite_master WHERE type = 'view' AND name = @a0 COLLATE NOCASE", nombre).Count = 0 Then
                        If siExiste Then Continue For
                        Throw New SqlError(3701, "Cannot drop the view '" & nombre & "', because it does not exist or you do not have permission.")
                    End If
                    Ejecuta("DROP VIEW " & Traductor.Corchetes(nombre))
                Case "INDEX"
                    Dim tabla As String, nombre As String
                    Dim pOn = parte.FindIndex(Function(k) k.Es("ON"))
                    If pOn > 0 Then
                        nombre = parte(0).Texto : tabla = NombreDe(parte.GetRange(pOn + 1, parte.Count - pOn - 1))
                    Else
                        Dim nombres = parte.Where(Function(k) k.EsNombre).Select(Function(k) k.Texto).ToList()
                        nombre = nombres.Last() : tabla = nombres(nombres.Count - 2)
                    End If
                    Dim f = Consulta("SELECT sqlite FROM __indices WHERE tabla = @a0 AND nombre = @a1", tabla, nombre)
                    If f.Count = 0 Then
                        If siExiste Then Continue For
                        Throw New SqlError(3701, "Cannot drop the index '" & tabla & "." & nombre & "', because it does not exist or you do not have permission.")
                    End If
                    If f(0)(0) IsNot Nothing Then Ejecuta("DROP INDEX IF EXISTS " & Traductor.Corchetes(CStr(f(0)(0))))
                    Ejecuta("DELETE FROM __indices WHERE tabla = @a0 AND nombre = @a1", tabla, nombre)
                Case "DATABASE"
                    Dim nombre = NombreDe(parte)
                    If nombre.Equals(BaseDatos, StringComparison.OrdinalIgnoreCase) Then
                        Throw New SqlError(3702, "Cannot drop database """ & nombre & """ because it is currently in use.")
                    End If
                    If siExiste AndAlso Motor.Archivo(nombre) Is Nothing Then Continue For
                    If _adjuntas.ContainsKey(nombre) Then Ejecuta("DETACH DATABASE " & Traductor.Corchetes(_adjuntas(nombre))) : _adjuntas.Remove(nombre)
                    Motor.Borra(nombre)
                ' These DROP statements are accepted and remove nothing, and raise no error for a
                ' missing object, while SQL Server drops the object or reports that it does not
                ' exist.
                Case "TRIGGER", "FUNCTION", "STATISTICS", "LOGIN", "USER", "SCHEMA", "TYPE", "SYNONYM", "ROLE"
                Case Else
                    Throw New SqlError(102, "Incorrect syntax near '" & t(1).Texto & "'.", 15)
            End Select
        Next
    End Sub

    Private Sub AlteraTabla(t As List(Of Token))
        Dim finNombre As Integer
        Dim tabla = NombreTabla(t, 2, finNombre)
        If finNombre >= t.Count Then Return
        Dim accion = t(finNombre).Mayus
        Dim resto = t.GetRange(finNombre + 1, t.Count - finNombre - 1)
        If accion = "WITH" OrElse accion = "NOCHECK" OrElse accion = "CHECK" Then
            Dim k = resto.FindIndex(Function(x) x.Es("ADD") OrElse x.Es("DROP"))
            If k < 0 Then Return
            accion = resto(k).Mayus : resto = resto.GetRange(k + 1, resto.Count - k - 1)
        End If
        Select Case accion
            Case "ADD"
                For Each d In Analizador.Divide(resto)
                    If d.Count = 0 Then Continue For
                    Dim i = 0
                    Dim restriccion As String = Nothing
                    If d(0).Es("CONSTRAINT") Then restriccion = d(1).Texto : i = 2
                    If d(i).Es("PRIMARY") OrElse d(i).Es("UNIQUE") Then
                        Dim j = d.FindIndex(i, Function(x) x.EsSimbolo("("))
                        Dim c As Integer
                        Dim cols = ListaColumnas(d, j, c)
                        Dim sqliteNombre = tabla & "$" & If(restriccion, "PK")
                        Ejecuta("CREATE UNIQUE INDEX " & Traductor.Corchetes(sqliteNombre) & " ON " & Traductor.Corchetes(tabla) & " (" & String.Join(", ", cols.Select(AddressOf Traductor.Corchetes)) & ")")
                        Ejecuta("INSERT OR REPLACE INTO __indices (tabla, nombre, sqlite, tipo, unico, pk, columnas) VALUES (@a0, @a1, @a2, @a3, 1, @a4, @a5)", tabla, If(restriccion, "PK__" & tabla), sqliteNombre, If(d.Any(Function(x) x.Es("NONCLUSTERED")), 2, 1), If(d(i).Es("PRIMARY"), 1, 0), String.Join(",", cols))
                        Continue For
                    End If
                    ' ADD DEFAULT, FOREIGN KEY and CHECK constraints are ignored, so the default
                    ' is never applied and the others never enforced, unlike in SQL Server.
                    If d(i).Es("DEFAULT") OrElse d(i).Es("FOREIGN") OrElse d(i).Es("CHECK") Then Continue For
                    Dim pk As New List(Of String), ix As New List(Of Object())
                    Dim col = Columna(d.GetRange(i, d.Count - i), pk, ix, tabla)
                    Dim sql = col.Sql
                    ' A NOT NULL column added without a default becomes nullable here; SQL Server
                    ' keeps NOT NULL and accepts such a column only on an empty table.
                    If sql.Contains(" NOT NULL") AndAlso Not sql.Contains(" DEFAULT ") Then sql = sql.Replace(" NOT NULL", "")
                    Ejecuta("ALTER TABLE " & Traductor.Corchetes(tabla) & " ADD COLUMN " & sql)
                    If col.Fecha Then DisparadoresFecha(tabla, col.Nombre)
                Next
            Case "DROP"
                If resto.Count > 0 AndAlso resto(0).Es("COLUMN") Then
                    For Each d In Analizador.Divide(resto.GetRange(1, resto.Count - 1))
                        Ejecuta("ALTER TABLE " & Traductor.Corchetes(tabla) & " DROP COLUMN " & Traductor.Corchetes(NombreDe(d)))
                    Next
                ElseIf resto.Count > 1 AndAlso resto(0).Es("CONSTRAINT") Then
                    Dim nombre = resto(1).Texto
                    Dim f = Consulta("SELECT sqlite FROM __indices WHERE tabla = @a0 AND nombre = @a1", tabla, nombre)
                    If f.Count > 0 AndAlso f(0)(0) IsNot Nothing Then Ejecuta("DROP INDEX IF EXISTS " & Traductor.Corchetes(CStr(f(0)(0))))
                    Ejecuta("DELETE FROM __indices WHERE tabla = @a0 AND nombre = @a1", tabla, nombre)
                End If
            ' ALTER COLUMN leaves the declared type and nullability as they were, so the catalogue
            ' views keep reporting the old definition, unlike SQL Server.
            Case "ALTER", "SET", "ENABLE", "DISABLE"
                ' Column types are not enforced by SQLite; nothing to change.
        End Select
    End Sub

    ' ---------------------------------------------------------------- procedures
    Private Sub CreaProcedimiento(texto As String, alter As Boolean)
        Dim proc = Procedimiento.Analiza(texto)
        Dim existe = Consulta("SELECT nombre FROM __procedimientos WHERE nombre = @a0", proc.Nombre).Count > 0
        If existe AndAlso Not alter Then Throw New SqlError(2714, "There is already an object named '" & proc.Nombre & "' in the database.")
        If Not existe AndAlso alter Then Throw New SqlError(208, "Invalid object name '" & proc.Nombre & "'.")
        Dim ahora = TextoFecha(DateTime.Now)
        Ejecuta("INSERT OR REPLACE INTO __procedimientos (nombre, texto, creado, modificado) VALUES (@a0, @a1, COALESCE((SELECT creado FROM __procedimientos WHERE nombre = @a0), @a2), @a2)", proc.Nombre, texto, ahora)
        Motor.Procedimientos(texto) = proc
    End Sub

    Private Function CargaProc(nombre As String) As Procedimiento
        Dim f = Consulta("SELECT texto FROM __procedimientos WHERE nombre = @a0", nombre)
        If f.Count = 0 Then Return Nothing
        Dim texto = CStr(f(0)(0))
        Return Motor.Procedimientos.GetOrAdd(texto, Function(x) Procedimiento.Analiza(x))
    End Function

    ''' <summary>Calls a stored procedure; returns its status. Output values end in each argument's Final.</summary>
    Private Function LlamaProc(nombreCompleto As String, args As List(Of ArgValor), enRpc As Boolean) As Integer
        Dim nombre = NombreSimple(nombreCompleto)
        Select Case nombre.ToLowerInvariant()
            Case "sp_executesql"
                Return EjecutaSpExecutesql(args, enRpc)
            Case "sp_attach_db", "sp_attach_single_file_db"
                ' The file arguments are not read: an empty database is created under the name
                ' when none exists, while SQL Server attaches the given files.
                Dim bd = ATexto(If(args.FirstOrDefault(Function(a) a.Nombre IsNot Nothing AndAlso a.Nombre.Equals("@dbname", StringComparison.OrdinalIgnoreCase)), args.FirstOrDefault())?.Valor)
                If bd IsNot Nothing AndAlso Motor.Archivo(bd) Is Nothing Then Motor.Crea(bd)
                Return 0
            ' These return 0 and do nothing, so sp_detach_db leaves the database in place and
            ' sp_configure changes no setting, while SQL Server carries each of them out.
            Case "sp_detach_db", "sp_reset_connection", "sp_addlogin", "sp_grantdbaccess", "sp_addrolemember", "sp_grantlogin", "sp_dboption", "sp_configure"
                Return 0
            Case "sp_rename"
                ' The object type argument is not read, so a call for a column such as ('t.c',
                ' 'c2', 'COLUMN') tries to rename a table named c; SQL Server renames the column,
                ' index or object that the type names.
                Dim viejo = NombreSimple(ATexto(args(0).Valor)), nuevo = ATexto(args(1).Valor)
                Ejecuta("ALTER TABLE " & Traductor.Corchetes(viejo) & " RENAME TO " & Traductor.Corchetes(nuevo))
                Ejecuta("UPDATE __identidad SET tabla = @a1 WHERE tabla = @a0", viejo, nuevo)
                Ejecuta("UPDATE __indices SET tabla = @a1 WHERE tabla = @a0", viejo, nuevo)
                Return 0
        End Select
        Dim proc = CargaProc(nombre)
        If proc Is Nothing Then Throw New SqlError(2812, "Could not find stored procedure '" & nombre & "'.")
        If _profundidad >= 32 Then Throw New SqlError(217, "Maximum stored procedure, function, trigger, or view nesting level exceeded (limit 32).")
        Dim amb As New Ambito With {.EnProc = True}
        Dim usados As New HashSet(Of ArgValor)
        For i = 0 To proc.Parametros.Count - 1
            Dim pp = proc.Parametros(i)
            Dim a As ArgValor = args.FirstOrDefault(Function(x) x.Nombre IsNot Nothing AndAlso x.Nombre.Equals(pp.Nombre, StringComparison.OrdinalIgnoreCase))
            If a Is Nothing AndAlso i < args.Count AndAlso args(i).Nombre Is Nothing Then a = args(i)
            Dim v As Object
            If a Is Nothing OrElse a.PorDefecto Then
                If Not pp.TieneDefecto Then Throw New SqlError(201, "Procedure or function '" & proc.Nombre & "' expects parameter '" & pp.Nombre & "', which was not supplied.")
                v = pp.Defecto
            Else
                v = a.Valor
            End If
            If a IsNot Nothing Then usados.Add(a)
            amb.Variables(pp.Nombre) = New Variable With {.Tipo = pp.Tipo, .Valor = pp.Tipo.Convierte(v)}
        Next
        For Each a In args
            If Not usados.Contains(a) Then
                If a.Nombre Is Nothing Then Throw New SqlError(8144, "Procedure or function " & proc.Nombre & " has too many arguments specified.")
                Throw New SqlError(8145, a.Nombre & " is not a parameter for procedure " & proc.Nombre & ".")
            End If
        Next
        _profundidad += 1
        Dim noCountAntes = NoCount
        Try
            Ejecuta(proc.Cuerpo, amb)
        Finally
            _profundidad -= 1
            NoCount = noCountAntes
        End Try
        For Each a In args
            If a.Salida Then
                Dim pp = proc.Parametros.FirstOrDefault(Function(x) (a.Nombre IsNot Nothing AndAlso x.Nombre.Equals(a.Nombre, StringComparison.OrdinalIgnoreCase)))
                If pp Is Nothing AndAlso a.Nombre Is Nothing Then
                    Dim k = args.IndexOf(a)
                    If k < proc.Parametros.Count Then pp = proc.Parametros(k)
                End If
                a.Final = If(pp Is Nothing, a.Valor, amb.Variables(pp.Nombre).Valor)
            End If
        Next
        _ultimasFilas = amb.Filas
        Return amb.Retorno
    End Function

    Private _ultimasFilas As Long
    Private _ultimoSql As String

    ''' <summary>sp_executesql: args(0) statement, args(1) parameter declarations, the rest values.</summary>
    Private Function EjecutaSpExecutesql(args As List(Of ArgValor), enRpc As Boolean) As Integer
        If args.Count = 0 Then Throw New SqlError(201, "Procedure or function 'sp_executesql' expects parameter '@statement', which was not supplied.")
        Dim texto = ATexto(args(0).Valor)
        Dim amb As New Ambito With {.EnProc = True}
        If args.Count > 1 AndAlso args(1).Valor IsNot Nothing Then
            Dim t = Tokeniza(ATexto(args(1).Valor))
            Dim p = 0
            While p < t.Count
                If t(p).Clase <> ClaseToken.Variable Then p += 1 : Continue While
                Dim nombre = t(p).Texto
                p += 1
                If p < t.Count AndAlso t(p).Es("AS") Then p += 1
                Dim tipo = t(p).Texto : p += 1
                If p < t.Count AndAlso t(p).EsSimbolo("(") Then
                    Dim c = Analizador.Cierre(t, p)
                    For k = p To c : tipo &= t(k).Texto : Next
                    p = c + 1
                End If
                While p < t.Count AndAlso Not t(p).EsSimbolo(",") : p += 1 : End While
                ' Declared parameters start as NULL and one given no value keeps it, while SQL
                ' Server fails such a call with error 8178.
                amb.Variables(nombre) = New Variable With {.Tipo = TipoSql.Parse(tipo)}
            End While
        End If
        For i = 2 To args.Count - 1
            Dim a = args(i)
            Dim nombre = If(a.Nombre, amb.Variables.Keys.ElementAtOrDefault(i - 2))
            If nombre Is Nothing Then Throw New SqlError(8144, "Procedure or function sp_executesql has too many arguments specified.")
            Dim var As Variable = Nothing
            If Not amb.Variables.TryGetValue(nombre, var) Then
                ' A value for a parameter that the declarations do not list gets a new sql_variant
                ' variable here, while SQL Server rejects it.
                var = New Variable With {.Tipo = If(a.Tipo, New TipoSql("sql_variant"))}
                amb.Variables(nombre) = var
            End If
            var.Valor = If(var.Tipo.Nombre = "sql_variant", a.Valor, var.Tipo.Convierte(a.Valor))
        Next
        Dim b = Analizador.Lote(texto)
        _profundidad += 1
        Dim noCountAntes = NoCount
        Try
            Ejecuta(b, amb)
        Finally
            _profundidad -= 1
            NoCount = noCountAntes
        End Try
        For i = 2 To args.Count - 1
            Dim a = args(i)
            If a.Salida Then
                Dim nombre = If(a.Nombre, amb.Variables.Keys.ElementAtOrDefault(i - 2))
                a.Final = amb.Variables(nombre).Valor
            End If
        Next
        _ultimasFilas = amb.Filas
        Return amb.Retorno
    End Function

    Private Sub Exec(e As SentExec, amb As Ambito)
        If e.Dinamico IsNot Nothing Then
            Dim texto = ATexto(Evalua(e.Dinamico, amb))
            Dim b = Analizador.Lote(If(texto, ""))
            Dim amb2 As New Ambito With {.EnProc = amb.EnProc}
            _profundidad += 1
            Dim noCountAntes = NoCount
            Try
                Ejecuta(b, amb2)
            Finally
                _profundidad -= 1
                NoCount = noCountAntes
            End Try
            amb.Filas = amb2.Filas
            Return
        End If
        Dim nombre As String
        If e.Procedimiento.Count = 1 AndAlso e.Procedimiento(0).Clase = ClaseToken.Variable Then
            nombre = ATexto(Busca(e.Procedimiento(0).Texto, amb).Valor)
        Else
            nombre = String.Join(".", e.Procedimiento.Where(Function(k) Not k.EsSimbolo(".")).Select(Function(k) k.Texto))
            If e.Procedimiento.Count > 1 AndAlso e.Procedimiento(0).EsNombre AndAlso Not e.Procedimiento(0).Texto.Equals(BaseDatos, StringComparison.OrdinalIgnoreCase) AndAlso
               Not e.Procedimiento(0).Texto.Equals("master", StringComparison.OrdinalIgnoreCase) AndAlso Not e.Procedimiento(0).Texto.Equals("dbo", StringComparison.OrdinalIgnoreCase) AndAlso
               e.Procedimiento.Where(Function(k) k.EsSimbolo(".")).Count() >= 2 Then
                Throw New SqlError(50000, "EXEC of a procedure in another database (" & nombre & ") is not supported by this SQL Server stand-in.")
            End If
        End If
        Dim args As New List(Of ArgValor)
        For Each a In e.Argumentos
            Dim av As New ArgValor With {.Nombre = a.Nombre, .Salida = a.Salida, .PorDefecto = a.PorDefecto}
            If Not a.PorDefecto Then av.Valor = Evalua(a.Expr, amb)
            If a.Salida AndAlso (a.Expr.Count <> 1 OrElse a.Expr(0).Clase <> ClaseToken.Variable) Then
                Throw New SqlError(179, "Cannot use the OUTPUT option when passing a constant to a stored procedure.", 15)
            End If
            If a.Salida Then av.Tipo = Busca(a.Expr(0).Texto, amb).Tipo
            args.Add(av)
        Next
        Dim estado = LlamaProc(nombre, args, False)
        For i = 0 To e.Argumentos.Count - 1
            If e.Argumentos(i).Salida Then
                Dim var = Busca(e.Argumentos(i).Expr(0).Texto, amb)
                var.Valor = var.Tipo.Convierte(args(i).Final)
            End If
        Next
        If e.VariableRetorno IsNot Nothing Then
            Dim var = Busca(e.VariableRetorno, amb)
            var.Valor = var.Tipo.Convierte(CLng(estado))
        End If
        amb.Filas = _ultimasFilas
    End Sub

    ' ================================================================ catalogue
    Public Function Adjunta(bd As String) As String
        Dim a As String = Nothing
        If _adjuntas.TryGetValue(bd, a) Then Return a
        Dim f = Motor.Archivo(bd)
        If f Is Nothing Then Throw New SqlError(911, "Database '" & bd & "' does not exist. Make sure that the name is entered correctly.")
        a = "adj" & _adjuntas.Count & "_" & Path.GetFileNameWithoutExtension(f)
        Ejecuta("ATTACH DATABASE @a0 AS " & Traductor.Corchetes(a), f)
        _adjuntas(bd) = a
        Return a
    End Function

    Public Function ExisteTabla(nombre As String) As Boolean
        If nombre Is Nothing Then Return False
        If nombre.StartsWith("#") Then Return Consulta("SELECT 1 FROM sqlite_temp_master WHERE type = 'table' AND name = @a0 COLLATE NOCASE", nombre).Count > 0
        Return Consulta("SELECT 1 FROM sqlite_master WHERE type = 'table' AND name = @a0 COLLATE NOCASE", nombre).Count > 0
    End Function

    Public Shared Function IdDe(nombre As String) As Long
        ' Ids are a hash of the lowercased name cut to 31 bits, with results below 1000 moved up
        ' by 1000, so a name gives the same id in every database and after a drop and re-create,
        ' and a rename changes it; SQL Server assigns a new id at each creation and keeps it
        ' across a rename.
        Dim h As UInteger = 2166136261UI
        For Each ch In nombre.ToLowerInvariant()
            h = CUInt(((CULng(h Xor CUInt(AscW(ch)))) * 16777619UL) And &HFFFFFFFFUL)
        Next
        Dim r = CLng(h And &H7FFFFFFFUI)
        Return If(r < 1000, r + 1000, r)
    End Function

    ''' <summary>Objects of the current database: (name, type code, parent table).</summary>
    Private Function Objetos() As List(Of (Nombre As String, Tipo As String, Padre As String))
        Dim r As New List(Of (String, String, String))
        For Each f In Consulta("SELECT name, type FROM sqlite_master WHERE type IN ('table', 'view') AND name NOT LIKE '\_\_%' ESCAPE '\' AND name NOT LIKE 'sqlite\_%' ESCAPE '\'")
            r.Add((CStr(f(0)), If(CStr(f(1)) = "view", "V", "U"), Nothing))
        Next
        For Each f In Consulta("SELECT nombre FROM __procedimientos")
            r.Add((CStr(f(0)), "P", Nothing))
        Next
        For Each f In Consulta("SELECT nombre, tabla, pk, unico, sqlite FROM __indices WHERE sqlite IS NULL")
            r.Add((CStr(f(0)), If(CLng(f(2)) = 1, "PK", "UQ"), CStr(f(1))))
        Next
        Return r
    End Function

    Public Function ObjetoId(nombre As String, tipo As String) As Object
        Dim n = NombreSimple(nombre)
        If n Is Nothing Then Return Nothing
        If n.StartsWith("#") Then Return If(ExisteTabla(n), CObj(IdDe("tempdb." & n)), Nothing)
        Dim partes = Tokeniza(nombre).Where(Function(k) k.EsNombre).Select(Function(k) k.Texto).ToList()
        ' A three-part name for another database gives no id here, while SQL Server's OBJECT_ID
        ' looks the object up in that database.
        If partes.Count >= 3 AndAlso Not partes(0).Equals(BaseDatos, StringComparison.OrdinalIgnoreCase) Then Return Nothing
        For Each o In Objetos()
            If o.Nombre.Equals(n, StringComparison.OrdinalIgnoreCase) AndAlso (tipo Is Nothing OrElse o.Tipo.Equals(tipo.Trim(), StringComparison.OrdinalIgnoreCase)) Then Return IdDe(o.Nombre)
        Next
        Return Nothing
    End Function

    Public Function ObjetoNombre(id As Long) As String
        For Each o In Objetos()
            If IdDe(o.Nombre) = id Then Return o.Nombre
        Next
        Return Nothing
    End Function

    Public Function IdentidadActual(tabla As String) As Object
        Dim f = Consulta("SELECT COALESCE(actual, semilla) FROM __identidad WHERE tabla = @a0", NombreSimple(tabla))
        Return If(f.Count = 0, Nothing, f(0)(0))
    End Function

    Public Function Identidad(tabla As String, campo As Integer) As Object
        Dim f = Consulta("SELECT semilla, incremento FROM __identidad WHERE tabla = @a0", NombreSimple(tabla))
        Return If(f.Count = 0, Nothing, f(0)(campo - 1))
    End Function

    Public Function LongitudColumna(tabla As String, columna As String) As Object
        Dim t = NombreSimple(tabla)
        If Not ExisteTabla(t) Then Return Nothing
        For Each f In Consulta("SELECT name, type FROM pragma_table_info(@a0)", t)
            If CStr(f(0)).Equals(columna, StringComparison.OrdinalIgnoreCase) Then Return CLng(Longitud(TipoSql.Parse(CStr(f(1)))))
        Next
        Return Nothing
    End Function

    Private Shared Function Longitud(t As TipoSql) As Integer
        Select Case t.Nombre
            Case "int", "real", "smallmoney", "smalldatetime" : Return 4
            Case "bigint", "money", "float", "datetime" : Return 8
            Case "smallint" : Return 2
            Case "tinyint", "bit" : Return 1
            Case "decimal", "numeric" : Return If(t.Precision <= 9, 5, If(t.Precision <= 19, 9, If(t.Precision <= 28, 13, 17)))
            Case "nchar", "nvarchar" : Return If(t.Longitud = -1, -1, t.Longitud * 2)
            Case "text", "ntext", "image" : Return 16
            Case "uniqueidentifier" : Return 16
        End Select
        Return If(t.Longitud = 0, 1, t.Longitud)
    End Function

    ''' <summary>Fills the temporary tables that stand for the INFORMATION_SCHEMA and sys views a statement reads.</summary>
    Private Sub RellenaVistas(vistas As HashSet(Of String))
        For Each v In vistas
            Dim tabla = "temp." & Traductor.Corchetes("__" & v.Replace(".", "_"))
            Dim cols As String, filas As New List(Of Object())
            Select Case v
                Case "information_schema.schemata"
                    cols = "CATALOG_NAME nvarchar(128) COLLATE TSQL_CI, SCHEMA_NAME nvarchar(128) COLLATE TSQL_CI, SCHEMA_OWNER nvarchar(128) COLLATE TSQL_CI, DEFAULT_CHARACTER_SET_CATALOG varchar(6), DEFAULT_CHARACTER_SET_SCHEMA varchar(3), DEFAULT_CHARACTER_SET_NAME nvarchar(128)"
                    For Each bd In Motor.Lista()
                        filas.Add({bd, "dbo", "dbo", Nothing, Nothing, "iso_1"})
                    Next
                Case "information_schema.routines"
                    cols = "SPECIFIC_CATALOG nvarchar(128) COLLATE TSQL_CI, SPECIFIC_SCHEMA nvarchar(128) COLLATE TSQL_CI, SPECIFIC_NAME nvarchar(128) COLLATE TSQL_CI, ROUTINE_CATALOG nvarchar(128) COLLATE TSQL_CI, ROUTINE_SCHEMA nvarchar(128) COLLATE TSQL_CI, ROUTINE_NAME nvarchar(128) COLLATE TSQL_CI, ROUTINE_TYPE nvarchar(20), ROUTINE_BODY nvarchar(30), ROUTINE_DEFINITION nvarchar(4000), CREATED datetime, LAST_ALTERED datetime"
                    For Each f In Consulta("SELECT nombre, creado, modificado FROM __procedimientos ORDER BY nombre")
                        ' ROUTINE_DEFINITION is always NULL, where SQL Server gives the start of
                        ' the procedure's text.
                        filas.Add({BaseDatos, "dbo", f(0), BaseDatos, "dbo", f(0), "PROCEDURE", "SQL", Nothing, f(1), f(2)})
                    Next
                Case "information_schema.tables", "information_schema.views"
                    If v.EndsWith("tables") Then
                        cols = "TABLE_CATALOG nvarchar(128) COLLATE TSQL_CI, TABLE_SCHEMA nvarchar(128) COLLATE TSQL_CI, TABLE_NAME nvarchar(128) COLLATE TSQL_CI, TABLE_TYPE varchar(10)"
                    Else
                        cols = "TABLE_CATALOG nvarchar(128) COLLATE TSQL_CI, TABLE_SCHEMA nvarchar(128) COLLATE TSQL_CI, TABLE_NAME nvarchar(128) COLLATE TSQL_CI, VIEW_DEFINITION nvarchar(4000), CHECK_OPTION varchar(7), IS_UPDATABLE varchar(2)"
                    End If
                    For Each o In Objetos()
                        If o.Tipo = "U" AndAlso v.EndsWith("tables") Then filas.Add({BaseDatos, "dbo", o.Nombre, "BASE TABLE"})
                        If o.Tipo = "V" Then filas.Add(If(v.EndsWith("tables"), {BaseDatos, "dbo", o.Nombre, "VIEW"}, New Object() {BaseDatos, "dbo", o.Nombre, Nothing, "NONE", "NO"}))
                    Next
                Case "information_schema.columns", "sys.columns", "syscolumns"
                    If v = "information_schema.columns" Then
                        cols = "TABLE_CATALOG nvarchar(128) COLLATE TSQL_CI, TABLE_SCHEMA nvarchar(128) COLLATE TSQL_CI, TABLE_NAME nvarchar(128) COLLATE TSQL_CI, COLUMN_NAME nvarchar(128) COLLATE TSQL_CI, ORDINAL_POSITION int, COLUMN_DEFAULT nvarchar(4000), IS_NULLABLE varchar(3), DATA_TYPE nvarchar(128), CHARACTER_MAXIMUM_LENGTH int, NUMERIC_PRECISION tinyint, NUMERIC_SCALE int, DATETIME_PRECISION smallint, COLLATION_NAME nvarchar(128)"
                    ElseIf v = "sys.columns" Then
                        cols = "object_id int, name nvarchar(128) COLLATE TSQL_CI, column_id int, system_type_id tinyint, user_type_id int, max_length smallint, precision tinyint, scale tinyint, is_nullable bit, is_identity bit, is_computed bit"
                    Else
                        cols = "id int, name nvarchar(128) COLLATE TSQL_CI, colid smallint, xtype tinyint, length smallint, prec smallint, scale int, isnullable int"
                    End If
                    For Each o In Objetos()
                        If o.Tipo <> "U" AndAlso o.Tipo <> "V" Then Continue For
                        Dim ident = Consulta("SELECT columna FROM __identidad WHERE tabla = @a0", o.Nombre)
                        For Each f In Consulta("SELECT cid, name, type, [notnull], dflt_value FROM pragma_table_info(@a0)", o.Nombre)
                            Dim ts = TipoSql.Parse(CStr(If(f(2), "sql_variant")))
                            Dim esIdent = ident.Count > 0 AndAlso CStr(ident(0)(0)).Equals(CStr(f(1)), StringComparison.OrdinalIgnoreCase)
                            Dim nulo = CLng(f(3)) = 0 AndAlso Not esIdent
                            Dim pos = CLng(f(0)) + 1
                            If v = "information_schema.columns" Then
                                filas.Add({BaseDatos, "dbo", o.Nombre, f(1), pos, f(4), If(nulo, "YES", "NO"), ts.Nombre,
                                           If(ts.EsTexto OrElse ts.EsBinario, CObj(CLng(If(ts.Longitud = 0, 1, ts.Longitud))), Nothing),
                                           If(ts.EsNumerico, CObj(CLng(If(TipoSql.EsDecimal(ts.Nombre), ts.Precision, Longitud(ts) * 2))), Nothing),
                                           If(ts.EsNumerico, CObj(CLng(ts.Escala)), Nothing), If(ts.EsFecha, CObj(3L), Nothing),
                                           If(ts.EsTexto, "Modern_Spanish_CI_AS", Nothing)})
                            ElseIf v = "sys.columns" Then
                                ' system_type_id and user_type_id are 0 for every column, as is
                                ' xtype in syscolumns, where SQL Server gives the id of each
                                ' column's type.
                                filas.Add({IdDe(o.Nombre), f(1), pos, 0L, 0L, CLng(Longitud(ts)), CLng(If(TipoSql.EsDecimal(ts.Nombre), ts.Precision, 0)), CLng(ts.Escala), If(nulo, 1L, 0L), If(esIdent, 1L, 0L), 0L})
                            Else
                                filas.Add({IdDe(o.Nombre), f(1), pos, 0L, CLng(Longitud(ts)), CLng(If(TipoSql.EsDecimal(ts.Nombre), ts.Precision, 0)), CLng(ts.Escala), If(nulo, 1L, 0L)})
                            End If
                        Next
                    Next
                Case "information_schema.parameters"
                    cols = "SPECIFIC_CATALOG nvarchar(128), SPECIFIC_SCHEMA nvarchar(128), SPECIFIC_NAME nvarchar(128) COLLATE TSQL_CI, ORDINAL_POSITION int, PARAMETER_MODE nvarchar(10), IS_RESULT nvarchar(10), PARAMETER_NAME nvarchar(128) COLLATE TSQL_CI, DATA_TYPE nvarchar(128), CHARACTER_MAXIMUM_LENGTH int"
                    For Each f In Consulta("SELECT nombre, texto FROM __procedimientos")
                        Dim pr As Procedimiento = Nothing
                        Try
                            pr = Motor.Procedimientos.GetOrAdd(CStr(f(1)), Function(x) Procedimiento.Analiza(x))
                        Catch
                        End Try
                        If pr Is Nothing Then Continue For
                        For k = 0 To pr.Parametros.Count - 1
                            Dim pp = pr.Parametros(k)
                            filas.Add({BaseDatos, "dbo", f(0), CLng(k + 1), If(pp.Salida, "INOUT", "IN"), "NO", pp.Nombre, pp.Tipo.Nombre, If(pp.Tipo.EsTexto, CObj(CLng(pp.Tipo.Longitud)), Nothing)})
                        Next
                    Next
                Case "sys.objects", "sys.tables", "sys.procedures", "sys.views", "sysobjects"
                    If v = "sysobjects" Then
                        cols = "name nvarchar(128) COLLATE TSQL_CI, id int, xtype char(2), uid smallint, type char(2), parent_obj int, crdate datetime, category int"
                    Else
                        cols = "name nvarchar(128) COLLATE TSQL_CI, object_id int, principal_id int, schema_id int, parent_object_id int, type char(2) COLLATE TSQL_CI, type_desc nvarchar(60), create_date datetime, modify_date datetime, is_ms_shipped bit"
                    End If
                    ' Creation and modification dates are the time of this query for every object,
                    ' while SQL Server reports when each object was created and last changed.
                    Dim ahora = TextoFecha(DateTime.Now)
                    For Each o In Objetos()
                        If v = "sys.tables" AndAlso o.Tipo <> "U" Then Continue For
                        If v = "sys.procedures" AndAlso o.Tipo <> "P" Then Continue For
                        If v = "sys.views" AndAlso o.Tipo <> "V" Then Continue For
                        Dim desc = If(o.Tipo = "U", "USER_TABLE", If(o.Tipo = "V", "VIEW", If(o.Tipo = "P", "SQL_STORED_PROCEDURE", If(o.Tipo = "PK", "PRIMARY_KEY_CONSTRAINT", "UNIQUE_CONSTRAINT"))))
                        Dim padre = If(o.Padre Is Nothing, 0L, IdDe(o.Padre))
                        If v = "sysobjects" Then
                            filas.Add({o.Nombre, IdDe(o.Nombre), o.Tipo, 1L, o.Tipo, padre, ahora, 0L})
                        Else
                            filas.Add({o.Nombre, IdDe(o.Nombre), Nothing, 1L, padre, o.Tipo, desc, ahora, ahora, 0L})
                        End If
                    Next
                Case "sys.indexes", "sysindexes"
                    If v = "sys.indexes" Then
                        cols = "object_id int, name nvarchar(128) COLLATE TSQL_CI, index_id int, type tinyint, type_desc nvarchar(60), is_unique bit, data_space_id int, ignore_dup_key bit, is_primary_key bit, is_unique_constraint bit, fill_factor tinyint, is_padded bit, is_disabled bit, is_hypothetical bit, allow_row_locks bit, allow_page_locks bit, has_filter bit"
                    Else
                        cols = "id int, status int, indid smallint, name nvarchar(128) COLLATE TSQL_CI, keycnt smallint, rows int"
                    End If
                    For Each o In Objetos()
                        If o.Tipo <> "U" Then Continue For
                        Dim ixs = Consulta("SELECT nombre, tipo, unico, pk, columnas FROM __indices WHERE tabla = @a0 ORDER BY tipo, rowid", o.Nombre)
                        Dim siguiente = 2
                        If Not ixs.Any(Function(x) CLng(x(1)) = 1) Then
                            If v = "sys.indexes" Then
                                filas.Add({IdDe(o.Nombre), Nothing, 0L, 0L, "HEAP", 0L, 1L, 0L, 0L, 0L, 0L, 0L, 0L, 0L, 1L, 1L, 0L})
                            Else
                                filas.Add({IdDe(o.Nombre), 0L, 0L, o.Nombre, 0L, 0L})
                            End If
                        End If
                        For Each x In ixs
                            Dim clustered = CLng(x(1)) = 1
                            Dim id = If(clustered, 1, siguiente)
                            If Not clustered Then siguiente += 1
                            If v = "sys.indexes" Then
                                filas.Add({IdDe(o.Nombre), x(0), CLng(id), If(clustered, 1L, 2L), If(clustered, "CLUSTERED", "NONCLUSTERED"), x(2), 1L, 0L, x(3), If(CLng(x(3)) = 0 AndAlso CLng(x(2)) = 1, 1L, 0L), 0L, 0L, 0L, 0L, 1L, 1L, 0L})
                            Else
                                filas.Add({IdDe(o.Nombre), If(CLng(x(2)) = 1, 2L, 0L), CLng(id), x(0), CLng(CStr(x(4)).Split(","c).Length), 0L})
                            End If
                        Next
                    Next
                Case "sys.databases", "sysdatabases"
                    If v = "sys.databases" Then
                        cols = "name nvarchar(128) COLLATE TSQL_CI, database_id int, create_date datetime, compatibility_level tinyint, collation_name nvarchar(128), state tinyint, state_desc nvarchar(60)"
                        For Each bd In Motor.Lista()
                            filas.Add({bd, CLng(Motor.IdBase(bd)), TextoFecha(File.GetCreationTime(Motor.Archivo(bd))), 120L, "Modern_Spanish_CI_AS", 0L, "ONLINE"})
                        Next
                    Else
                        cols = "name nvarchar(128) COLLATE TSQL_CI, dbid smallint, sid varbinary(85), mode smallint, status int, crdate datetime, filename nvarchar(260)"
                        For Each bd In Motor.Lista()
                            filas.Add({bd, CLng(Motor.IdBase(bd)), Nothing, 0L, 0L, TextoFecha(File.GetCreationTime(Motor.Archivo(bd))), Motor.Archivo(bd)})
                        Next
                    End If
                Case "sys.schemas"
                    cols = "name nvarchar(128) COLLATE TSQL_CI, schema_id int, principal_id int"
                    filas.Add({"dbo", 1L, 1L})
                    filas.Add({"sys", 4L, 4L})
                    filas.Add({"INFORMATION_SCHEMA", 3L, 3L})
                Case "sys.identity_columns"
                    cols = "object_id int, name nvarchar(128) COLLATE TSQL_CI, seed_value sql_variant, increment_value sql_variant, last_value sql_variant"
                    For Each f In Consulta("SELECT tabla, columna, semilla, incremento, actual FROM __identidad")
                        filas.Add({IdDe(CStr(f(0))), f(1), f(2), f(3), f(4)})
                    Next
                Case "sys.sql_modules"
                    cols = "object_id int, definition nvarchar(4000)"
                    For Each f In Consulta("SELECT nombre FROM __procedimientos")
                        ' definition is always NULL, where SQL Server gives the procedure's text.
                        filas.Add({IdDe(CStr(f(0))), Nothing})
                    Next
                Case Else
                    ' Any other view name reaching here becomes an empty table of just name and
                    ' object_id, whereas SQL Server's view has its own columns and rows.
                    cols = "name nvarchar(128) COLLATE TSQL_CI, object_id int"
            End Select
            Ejecuta("DROP TABLE IF EXISTS " & tabla)
            cols = System.Text.RegularExpressions.Regex.Replace(cols, "\((\d+|max)\)", "__$1")
            Ejecuta("CREATE TEMP TABLE " & Traductor.Corchetes("__" & v.Replace(".", "_")) & " (" & cols & ")")
            If filas.Count > 0 Then
                Dim n = filas(0).Length
                Dim marcas = String.Join(", ", Enumerable.Range(0, n).Select(Function(k) "@a" & k))
                For Each f In filas
                    Ejecuta("INSERT INTO " & tabla & " VALUES (" & marcas & ")", f)
                Next
            End If
        Next
    End Sub
End Class
