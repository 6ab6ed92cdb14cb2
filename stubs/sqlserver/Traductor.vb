' Stand-in for Microsoft SQL Server: translates T-SQL expressions and DML into SQLite. Names lose their dbo.
' schema and become [bracketed]; @variables become SQLite parameters; "+" becomes __add() (which concatenates
' strings and adds numbers, as T-SQL does); TOP n becomes LIMIT n; CAST/CONVERT/DATEPART... get their type or
' part as a string argument; INFORMATION_SCHEMA and sys views become temporary tables filled before use.

Public Class Traduccion
    Public Sql As String
    ''' <summary>SQLite parameter name → T-SQL variable (@x) or system value (@@ROWCOUNT, SCOPE_IDENTITY).</summary>
    Public ReadOnly Parametros As New Dictionary(Of String, String)
    Public ReadOnly Vistas As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly Adjuntas As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
End Class

Public Class Traductor
    Private Enum ClasePieza
        Operando
        Operador
        Otro
    End Enum

    Private Class Pieza
        Public Texto As String
        Public Clase As ClasePieza
        Public Sub New(t As String, c As ClasePieza)
            Texto = t : Clase = c
        End Sub
    End Class

    ''' <summary>Words that are T-SQL keywords (never names) when written without brackets.</summary>
    Public Shared ReadOnly Claves As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SELECT", "FROM", "WHERE", "AND", "OR", "NOT", "AS", "ON", "JOIN", "INNER", "LEFT", "RIGHT", "OUTER", "FULL",
        "CROSS", "GROUP", "BY", "ORDER", "HAVING", "UNION", "ALL", "DISTINCT", "TOP", "INTO", "VALUES", "INSERT",
        "UPDATE", "DELETE", "SET", "IS", "NULL", "LIKE", "IN", "BETWEEN", "EXISTS", "CASE", "WHEN", "THEN", "ELSE",
        "END", "ASC", "DESC", "ESCAPE", "COLLATE", "WITH", "OVER", "PARTITION", "CREATE", "TABLE", "INDEX", "VIEW",
        "DROP", "DEFAULT", "EXCEPT", "INTERSECT", "ANY", "SOME", "PERCENT", "TIES", "UNIQUE", "PRIMARY", "KEY",
        "FOREIGN", "REFERENCES", "CONSTRAINT", "CHECK", "IF", "APPLY", "FOR", "TRUNCATE", "RETURN", "BEGIN",
        "DECLARE", "EXEC", "EXECUTE", "CLUSTERED", "NONCLUSTERED", "LIMIT", "ALTER"}

    ''' <summary>Function names: a word in this set followed by "(" is a call.</summary>
    Public Shared ReadOnly Funciones As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "COUNT", "COUNT_BIG", "SUM", "AVG", "MIN", "MAX", "ISNULL", "COALESCE", "NULLIF", "IIF", "CAST", "CONVERT",
        "TRY_CAST", "TRY_CONVERT", "LEN", "DATALENGTH", "LEFT", "RIGHT", "SUBSTRING", "LTRIM", "RTRIM", "TRIM",
        "UPPER", "LOWER", "REPLACE", "CHARINDEX", "PATINDEX", "SPACE", "REPLICATE", "STUFF", "REVERSE", "STR",
        "QUOTENAME", "CHAR", "NCHAR", "ASCII", "UNICODE", "CONCAT", "FORMAT", "GETDATE", "GETUTCDATE",
        "SYSDATETIME", "CURRENT_TIMESTAMP", "DATEPART", "DATENAME", "DATEADD", "DATEDIFF", "YEAR", "MONTH", "DAY",
        "EOMONTH", "ISDATE", "ISNUMERIC", "ABS", "ROUND", "CEILING", "FLOOR", "POWER", "SQRT", "SQUARE", "SIGN",
        "PI", "LOG", "LOG10", "EXP", "RAND", "NEWID", "OBJECT_ID", "OBJECT_NAME", "OBJECT_SCHEMA_NAME", "DB_NAME",
        "DB_ID", "USER_NAME", "SUSER_SNAME", "SUSER_NAME", "HOST_NAME", "APP_NAME", "IDENT_CURRENT", "IDENT_SEED",
        "IDENT_INCR", "SCOPE_IDENTITY", "ERROR_MESSAGE", "ERROR_NUMBER", "ERROR_SEVERITY", "ERROR_STATE",
        "ERROR_LINE", "ERROR_PROCEDURE", "ROW_NUMBER", "RANK", "DENSE_RANK", "NTILE", "LAG", "LEAD",
        "FIRST_VALUE", "LAST_VALUE", "SUSER_ID", "USER_ID", "SCHEMA_NAME", "SCHEMA_ID", "COL_LENGTH", "INDEXPROPERTY",
        "OBJECTPROPERTY", "COLUMNPROPERTY", "DATEFROMPARTS", "CHOOSE", "STRING_AGG", "GROUP_CONCAT", "TYPE_NAME",
        "ISJSON", "SIN", "COS", "TAN", "ATAN", "DEGREES", "RADIANS", "SOUNDEX", "DIFFERENCE", "CHECKSUM",
        "BINARY_CHECKSUM", "STDEV", "VAR", "GETANSINULL", "DB_NAME", "FILE_NAME", "SYSUTCDATETIME",
        "SYSDATETIMEOFFSET", "INSTR", "SUBSTR", "IFNULL", "LENGTH", "TOTAL", "PRINTF", "TYPEOF", "HEX", "ZEROBLOB"}

    Private Shared ReadOnly Pistas As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "NOLOCK", "ROWLOCK", "UPDLOCK", "HOLDLOCK", "READPAST", "TABLOCK", "TABLOCKX", "XLOCK", "PAGLOCK",
        "READUNCOMMITTED", "READCOMMITTED", "REPEATABLEREAD", "SERIALIZABLE", "NOWAIT", "INDEX", "FASTFIRSTROW",
        "FORCESEEK", "NOEXPAND"}

    Public Shared ReadOnly VistasSistema As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "information_schema.schemata", "information_schema.routines", "information_schema.tables",
        "information_schema.columns", "information_schema.views", "information_schema.parameters",
        "sys.indexes", "sys.objects", "sys.tables", "sys.procedures", "sys.views", "sys.columns", "sys.databases",
        "sys.schemas", "sys.index_columns", "sys.sql_modules", "sysindexes", "sysobjects", "syscolumns",
        "sysdatabases", "sys.sysindexes", "sys.sysobjects", "sys.syscolumns", "sys.sysdatabases", "sys.types",
        "sys.identity_columns", "sys.key_constraints", "sys.default_constraints", "systypes", "sys.systypes"}

    Private ReadOnly _s As Sesion
    Private _r As Traduccion
    Private ReadOnly _vars As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(s As Sesion)
        _s = s
    End Sub

    Public Function Traduce(tokens As List(Of Token)) As Traduccion
        _r = New Traduccion()
        _vars.Clear()
        _r.Sql = Nivel(tokens, 0, tokens.Count)
        Return _r
    End Function

    ''' <summary>Translates further pieces into the same result (same parameter names).</summary>
    Public Function Mas(tokens As List(Of Token)) As String
        Return Nivel(tokens, 0, tokens.Count)
    End Function

    Public Function Resultado() As Traduccion
        Return _r
    End Function

    Public Function Empieza() As Traduccion
        _r = New Traduccion()
        _vars.Clear()
        Return _r
    End Function

    Private Function Parametro(nombre As String) As String
        Dim p As String = Nothing
        If _vars.TryGetValue(nombre, p) Then Return p
        p = "@p" & _vars.Count
        _vars(nombre) = p
        _r.Parametros(p) = nombre
        Return p
    End Function

    Public Shared Function Corchetes(n As String) As String
        If n.Contains("]"c) Then Return """" & n.Replace("""", """""") & """"
        Return "[" & n & "]"
    End Function

    Public Shared Function Literal(s As String) As String
        Return "'" & s.Replace("'", "''") & "'"
    End Function

    ''' <summary>Tokens [desde, hasta) at one parenthesis level.</summary>
    Private Function Nivel(t As List(Of Token), desde As Integer, hasta As Integer) As String
        Dim piezas As New List(Of Pieza)
        Dim limite As String = Nothing
        Dim i = desde
        While i < hasta
            Dim k = t(i)
            Select Case k.Clase
                Case ClaseToken.Simbolo
                    Select Case k.Texto
                        Case "("
                            Dim c = Analizador.Cierre(t, i)
                            piezas.Add(New Pieza("(" & Nivel(t, i + 1, c) & ")", ClasePieza.Operando))
                            i = c + 1 : Continue While
                        Case "+", "-", "*", "/", "%"
                            piezas.Add(New Pieza(k.Texto, ClasePieza.Operador))
                        Case "!<" : piezas.Add(New Pieza(">=", ClasePieza.Otro))
                        Case "!>" : piezas.Add(New Pieza("<=", ClasePieza.Otro))
                        Case "&", "|", "^", "~"
                            piezas.Add(New Pieza(k.Texto, ClasePieza.Otro))
                        Case Else
                            piezas.Add(New Pieza(k.Texto, ClasePieza.Otro))
                    End Select
                Case ClaseToken.Cadena
                    piezas.Add(New Pieza(Literal(k.Texto), ClasePieza.Operando))
                Case ClaseToken.Numero
                    piezas.Add(New Pieza(k.Texto, ClasePieza.Operando))
                Case ClaseToken.Binario
                    Dim h = k.Texto
                    If h.Length Mod 2 = 1 Then h = "0" & h
                    piezas.Add(New Pieza("X'" & h & "'", ClasePieza.Operando))
                Case ClaseToken.Variable
                    piezas.Add(New Pieza(Parametro(k.Texto), ClasePieza.Operando))
                Case ClaseToken.Sistema
                    piezas.Add(New Pieza(Parametro(k.Mayus), ClasePieza.Operando))
                Case Else
                    i = Palabra(t, i, hasta, piezas, limite) : Continue While
            End Select
            i += 1
        End While
        Dim sql = Cadenas(piezas)
        If limite IsNot Nothing Then sql &= " LIMIT " & limite
        Return sql
    End Function

    ''' <summary>A word or delimited name at t(i); returns the next index.</summary>
    Private Function Palabra(t As List(Of Token), i As Integer, hasta As Integer, piezas As List(Of Pieza), ByRef limite As String) As Integer
        Dim k = t(i)
        Dim siguiente = If(i + 1 < hasta, t(i + 1), Nothing)
        If k.Clase = ClaseToken.Palabra Then
            Dim m = k.Mayus
            ' Function call
            If siguiente IsNot Nothing AndAlso siguiente.EsSimbolo("(") AndAlso Funciones.Contains(m) Then
                Dim c = Analizador.Cierre(t, i + 1)
                piezas.Add(New Pieza(Funcion(m, t, i + 2, c), ClasePieza.Operando))
                Return c + 1
            End If
            Select Case m
                Case "CASE"
                    Dim nivelCase = 0, j = i
                    Dim prof = 0
                    While j < hasta
                        If t(j).EsSimbolo("(") Then prof += 1
                        If t(j).EsSimbolo(")") Then prof -= 1
                        If prof = 0 Then
                            If t(j).Es("CASE") Then nivelCase += 1
                            If t(j).Es("END") Then
                                nivelCase -= 1
                                If nivelCase = 0 Then Exit While
                            End If
                        End If
                        j += 1
                    End While
                    piezas.Add(New Pieza("CASE " & Nivel(t, i + 1, j) & " END", ClasePieza.Operando))
                    Return j + 1
                Case "NULL"
                    piezas.Add(New Pieza("NULL", ClasePieza.Operando)) : Return i + 1
                Case "CURRENT_TIMESTAMP"
                    piezas.Add(New Pieza("getdate()", ClasePieza.Operando)) : Return i + 1
                Case "CURRENT_USER", "SESSION_USER", "SYSTEM_USER", "USER"
                    ' CURRENT_USER, SESSION_USER and USER always give 'dbo' in this stub, while
                    ' SQL Server returns the current database user's name, which is dbo only for
                    ' the database owner; SYSTEM_USER gives the session's Usuario instead.
                    piezas.Add(New Pieza(Literal(If(m = "SYSTEM_USER", _s.Usuario, "dbo")), ClasePieza.Operando)) : Return i + 1
                Case "TOP"
                    ' TOP n [PERCENT] [WITH TIES] → LIMIT n at the end of this level
                    Dim j = i + 1
                    If j < hasta AndAlso t(j).EsSimbolo("(") Then
                        Dim c = Analizador.Cierre(t, j)
                        limite = "(" & Nivel(t, j + 1, c) & ")"
                        j = c + 1
                    ElseIf j < hasta Then
                        limite = If(t(j).Clase = ClaseToken.Variable, Parametro(t(j).Texto), t(j).Texto)
                        j += 1
                    End If
                    ' TOP n PERCENT is skipped here, so the query keeps at most n rows, whereas
                    ' SQL Server returns n percent of the rows; e.g. TOP 10 PERCENT over 200 rows
                    ' gives 10 rows here, not 20.
                    If j < hasta AndAlso t(j).Es("PERCENT") Then j += 1
                    ' WITH TIES is dropped as well: SQL Server then also returns the rows that tie
                    ' with the last one on the ORDER BY columns, but the LIMIT built here always
                    ' stops at exactly n rows.
                    If j + 1 < hasta AndAlso t(j).Es("WITH") AndAlso t(j + 1).Es("TIES") Then j += 2
                    Return j
                Case "WITH"
                    ' Table hints WITH (NOLOCK, ...)
                    If siguiente IsNot Nothing AndAlso siguiente.EsSimbolo("(") AndAlso i + 2 < hasta AndAlso t(i + 2).Clase = ClaseToken.Palabra AndAlso Pistas.Contains(t(i + 2).Texto) Then
                        Return Analizador.Cierre(t, i + 1) + 1
                    End If
                Case "COLLATE"
                    If siguiente IsNot Nothing Then
                        piezas.Add(New Pieza("COLLATE " & Colacion(siguiente.Texto), ClasePieza.Otro))
                        Return i + 2
                    End If
            End Select
            If Claves.Contains(m) Then
                piezas.Add(New Pieza(m, ClasePieza.Otro))
                Return i + 1
            End If
        End If
        ' A name, maybe qualified: a.b, db..t, db.dbo.t, t.*
        Dim partes As New List(Of String)
        Dim j2 = i
        partes.Add(t(j2).Texto)
        j2 += 1
        While j2 < hasta AndAlso t(j2).EsSimbolo(".")
            j2 += 1
            If j2 < hasta AndAlso t(j2).EsSimbolo(".") Then
                partes.Add("") : Continue While
            End If
            If j2 < hasta AndAlso t(j2).EsNombre Then
                partes.Add(t(j2).Texto) : j2 += 1
            ElseIf j2 < hasta AndAlso t(j2).EsSimbolo("*") Then
                partes.Add("*") : j2 += 1 : Exit While
            Else
                Exit While
            End If
        End While
        piezas.Add(New Pieza(Nombre(partes), ClasePieza.Operando))
        ' (NOLOCK) right after a table name
        If j2 + 2 < hasta AndAlso t(j2).EsSimbolo("(") AndAlso t(j2 + 1).Clase = ClaseToken.Palabra AndAlso Pistas.Contains(t(j2 + 1).Texto) AndAlso t(j2 + 2).EsSimbolo(")") Then
            j2 += 3
        End If
        Return j2
    End Function

    Public Shared Function Colacion(nombre As String) As String
        ' Only case sensitivity and binary ordering survive. Any name containing _CS maps to
        ' TSQL_CS, and BINARY or a _BIN or _BIN2 suffix maps to BINARY. Every other collation,
        ' whatever its language or accent setting, becomes TSQL_CI. SQL Server gives each named
        ' collation its own rules.
        Return If(nombre.ToUpperInvariant().Contains("_CS"), "TSQL_CS", If(nombre.ToUpperInvariant() = "BINARY" OrElse nombre.ToUpperInvariant().EndsWith("_BIN") OrElse nombre.ToUpperInvariant().EndsWith("_BIN2"), "BINARY", "TSQL_CI"))
    End Function

    ''' <summary>A (qualified) name as SQLite sees it.</summary>
    Private Function Nombre(partes As List(Of String)) As String
        Dim p As New List(Of String)(partes)
        ' System views
        Dim vista = VistaDe(p)
        If vista IsNot Nothing Then
            _r.Vistas.Add(vista)
            Return "temp." & Corchetes("__" & vista.Replace(".", "_"))
        End If
        ' db.schema.object / db..object
        If p.Count >= 3 Then
            Dim bd = p(0)
            ' For the current database, tempdb or db..object, both the database part and the
            ' schema part are dropped. So db.sales.t and db.dbo.t both become [t], whereas in SQL
            ' Server a schema other than dbo names a different object.
            If bd.Equals(_s.BaseDatos, StringComparison.OrdinalIgnoreCase) OrElse bd.Equals("tempdb", StringComparison.OrdinalIgnoreCase) OrElse bd = "" Then
                p.RemoveRange(0, 2)
            Else
                Dim alias_ = _s.Adjunta(bd)
                ' For any other database the schema part is dropped just the same, whatever it is.
                p.RemoveAt(1)
                p(0) = alias_
            End If
        ElseIf p.Count = 2 AndAlso (p(0).Equals("dbo", StringComparison.OrdinalIgnoreCase) OrElse p(0) = "") Then
            p.RemoveAt(0)
        End If
        Return String.Join(".", p.Select(Function(x) If(x = "*", "*", Corchetes(x))))
    End Function

    Private Function VistaDe(p As List(Of String)) As String
        Dim q As New List(Of String)(p)
        If q.Count >= 3 AndAlso (q(1) = "" OrElse q(1).Equals("dbo", StringComparison.OrdinalIgnoreCase) OrElse q(1).Equals("sys", StringComparison.OrdinalIgnoreCase) OrElse q(1).Equals("information_schema", StringComparison.OrdinalIgnoreCase)) Then
            ' master..sysdatabases, db.INFORMATION_SCHEMA.ROUTINES
            If q(1) = "" OrElse q(1).Equals("dbo", StringComparison.OrdinalIgnoreCase) Then q.RemoveRange(0, 2) Else q.RemoveAt(0)
        End If
        Dim nombre As String = Nothing
        If q.Count >= 2 Then
            nombre = (q(0) & "." & q(1)).ToLowerInvariant()
        ElseIf q.Count = 1 Then
            nombre = q(0).ToLowerInvariant()
        End If
        If nombre Is Nothing OrElse Not VistasSistema.Contains(nombre) Then Return Nothing
        If nombre.StartsWith("sys.sys") Then nombre = nombre.Substring(4)
        If q.Count = 1 AndAlso _s.ExisteTabla(nombre) Then Return Nothing
        If q.Count > 2 Then Return Nothing
        Return nombre
    End Function

    ''' <summary>A function call; args are tokens [desde, hasta).</summary>
    Private Function Funcion(m As String, t As List(Of Token), desde As Integer, hasta As Integer) As String
        Dim dentro = t.GetRange(desde, hasta - desde)
        Select Case m
            Case "CAST", "TRY_CAST"
                Dim prof = 0, pos = -1
                For j = dentro.Count - 1 To 0 Step -1
                    If dentro(j).EsSimbolo(")") Then prof += 1
                    If dentro(j).EsSimbolo("(") Then prof -= 1
                    If prof = 0 AndAlso dentro(j).Es("AS") Then pos = j : Exit For
                Next
                If pos < 0 Then Throw New SqlError(102, "Incorrect syntax near 'CAST'.", 15)
                Dim tipo = String.Join("", dentro.Skip(pos + 1).Select(Function(x) x.Texto & If(x.Clase = ClaseToken.Palabra, " ", "")))
                Return "__cast(" & Nivel(dentro, 0, pos) & ", " & Literal(tipo.Trim()) & If(m = "TRY_CAST", ", 1", ", 0") & ")"
            Case "CONVERT", "TRY_CONVERT"
                Dim args = Analizador.Divide(dentro)
                If args.Count < 2 Then Throw New SqlError(102, "Incorrect syntax near 'CONVERT'.", 15)
                Dim tipo = String.Join("", args(0).Select(Function(x) x.Texto & If(x.Clase = ClaseToken.Palabra, " ", "")))
                Dim estilo = If(args.Count > 2, Nivel(args(2), 0, args(2).Count), "NULL")
                Return "__convert(" & Literal(tipo.Trim()) & ", " & Nivel(args(1), 0, args(1).Count) & ", " & estilo & If(m = "TRY_CONVERT", ", 1", ", 0") & ")"
            Case "DATEPART", "DATENAME", "DATEADD", "DATEDIFF"
                Dim args = Analizador.Divide(dentro)
                Dim parte = If(args.Count > 0 AndAlso args(0).Count > 0, If(args(0)(0).Clase = ClaseToken.Cadena, args(0)(0).Texto, args(0)(0).Texto), "")
                Dim resto = args.Skip(1).Select(Function(a) Nivel(a, 0, a.Count))
                Return "__" & m.ToLowerInvariant() & "(" & Literal(parte.ToLowerInvariant()) & If(resto.Any(), ", " & String.Join(", ", resto), "") & ")"
            Case "LEFT", "RIGHT"
                Return "__" & m.ToLowerInvariant() & "(" & Nivel(dentro, 0, dentro.Count) & ")"
            Case "ISNULL"
                Return "ifnull(" & Nivel(dentro, 0, dentro.Count) & ")"
            Case "SCOPE_IDENTITY"
                Return Parametro("SCOPE_IDENTITY()")
            Case "COUNT_BIG"
                Return "count(" & Nivel(dentro, 0, dentro.Count) & ")"
            Case "CURRENT_TIMESTAMP"
                Return "getdate()"
        End Select
        Return m.ToLowerInvariant() & "(" & Nivel(dentro, 0, dentro.Count) & ")"
    End Function


    ''' <summary>Joins the pieces of one level, turning additive chains that contain "+" into __add().</summary>
    Private Shared Function Cadenas(p As List(Of Pieza)) As String
        Dim sb As New StringBuilder()
        Dim i = 0
        While i < p.Count
            If EmpiezaTermino(p, i) Then
                Dim terminos As New List(Of String)
                Dim ops As New List(Of String)
                Dim j As Integer
                terminos.Add(Termino(p, i, j))
                i = j
                While i < p.Count AndAlso p(i).Clase = ClasePieza.Operador AndAlso (p(i).Texto = "+" OrElse p(i).Texto = "-") AndAlso EmpiezaTermino(p, i + 1)
                    ops.Add(p(i).Texto)
                    terminos.Add(Termino(p, i + 1, j))
                    i = j
                End While
                Dim texto As String
                If ops.Contains("+") Then
                    texto = terminos(0)
                    For k = 0 To ops.Count - 1
                        If ops(k) = "+" Then
                            texto = "__add(" & texto & ", " & terminos(k + 1) & ")"
                        Else
                            texto = "(" & texto & " - " & terminos(k + 1) & ")"
                        End If
                    Next
                Else
                    texto = terminos(0)
                    For k = 0 To ops.Count - 1
                        texto &= " " & ops(k) & " " & terminos(k + 1)
                    Next
                End If
                If sb.Length > 0 Then sb.Append(" "c)
                sb.Append(texto)
            Else
                If sb.Length > 0 Then sb.Append(" "c)
                sb.Append(p(i).Texto)
                i += 1
            End If
        End While
        Return sb.ToString()
    End Function

    Private Shared Function EmpiezaTermino(p As List(Of Pieza), i As Integer) As Boolean
        If i >= p.Count Then Return False
        If p(i).Clase = ClasePieza.Operando Then Return True
        If p(i).Clase = ClasePieza.Operador AndAlso (p(i).Texto = "-" OrElse p(i).Texto = "+") Then Return EmpiezaTermino(p, i + 1)
        Return False
    End Function

    ''' <summary>A term: [unary] operand {(*|/|%) [unary] operand}.</summary>
    Private Shared Function Termino(p As List(Of Pieza), i As Integer, ByRef fin As Integer) As String
        Dim sb As New StringBuilder()
        Dim j = i
        While p(j).Clase = ClasePieza.Operador
            If p(j).Texto = "-" Then sb.Append("-")
            j += 1
        End While
        sb.Append(p(j).Texto)
        j += 1
        While j + 1 < p.Count AndAlso p(j).Clase = ClasePieza.Operador AndAlso (p(j).Texto = "*" OrElse p(j).Texto = "/" OrElse p(j).Texto = "%") AndAlso EmpiezaTermino(p, j + 1)
            sb.Append(" " & p(j).Texto & " ")
            j += 1
            While p(j).Clase = ClasePieza.Operador
                If p(j).Texto = "-" Then sb.Append("-")
                j += 1
            End While
            sb.Append(p(j).Texto)
            j += 1
        End While
        fin = j
        Return sb.ToString()
    End Function
End Class
