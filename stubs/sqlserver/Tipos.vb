' Stand-in for Microsoft SQL Server: T-SQL data types, the conversions SQL Server applies on assignment, and
' their TDS encoding (column metadata, row values, RPC parameters).
Imports System.Globalization

''' <summary>A T-SQL type: int, money, char(13), numeric(10,0), nvarchar(max), ...</summary>
Public Class TipoSql
    Public Nombre As String = "nvarchar"
    ''' <summary>Characters or bytes; 0 = not given; -1 = max.</summary>
    Public Longitud As Integer
    Public Precision As Integer = 18
    Public Escala As Integer
    ''' <summary>TDS type byte the client used (RPC parameters), 0 otherwise.</summary>
    Public TdsOriginal As Integer

    Public Sub New()
    End Sub
    Public Sub New(nombre As String, Optional longitud As Integer = 0, Optional precision As Integer = 18, Optional escala As Integer = 0)
        Me.Nombre = nombre : Me.Longitud = longitud : Me.Precision = precision : Me.Escala = escala
    End Sub

    Public Shared Function Parse(texto As String) As TipoSql
        Dim t As New TipoSql()
        Dim s = texto.Replace("[", "").Replace("]", "").Trim().ToLowerInvariant()
        ' Declared types in the SQLite files are written char__20, numeric__10__2 (see DeclaradoSqlite)
        If s.Contains("__") Then
            Dim partes0 = s.Split(New String() {"__"}, StringSplitOptions.None)
            s = partes0(0) & "(" & String.Join(",", partes0.Skip(1)) & ")"
        End If
        Dim p = s.IndexOf("("c)
        Dim nombre = If(p >= 0, s.Substring(0, p), s).Trim()
        If nombre.Contains(" "c) Then nombre = nombre.Split(" "c)(0)
        Select Case nombre
            Case "integer" : nombre = "int"
            Case "dec" : nombre = "decimal"
            Case "character" : nombre = "char"
            Case "double" : nombre = "float"
            Case "sysname" : nombre = "nvarchar" : t.Longitud = 128
            Case "timestamp", "rowversion" : nombre = "binary" : t.Longitud = 8
        End Select
        t.Nombre = nombre
        If p >= 0 Then
            Dim q = s.IndexOf(")"c, p)
            Dim dentro = s.Substring(p + 1, If(q > p, q, s.Length) - p - 1)
            Dim partes = dentro.Split(","c)
            If EsDecimal(nombre) Then
                Integer.TryParse(partes(0).Trim(), t.Precision)
                If partes.Length > 1 Then Integer.TryParse(partes(1).Trim(), t.Escala)
            ElseIf partes(0).Trim() = "max" Then
                t.Longitud = -1
            Else
                Integer.TryParse(partes(0).Trim(), t.Longitud)
            End If
        End If
        If EsDecimal(nombre) AndAlso p < 0 Then t.Precision = 18 : t.Escala = 0
        Return t
    End Function

    Public Shared Function EsDecimal(n As String) As Boolean
        Return n = "decimal" OrElse n = "numeric"
    End Function

    Public ReadOnly Property EsTexto As Boolean
        Get
            Select Case Nombre
                Case "char", "nchar", "varchar", "nvarchar", "text", "ntext", "uniqueidentifier", "xml", "sql_variant"
                    Return True
            End Select
            Return False
        End Get
    End Property

    Public ReadOnly Property EsEntero As Boolean
        Get
            Return Nombre = "int" OrElse Nombre = "bigint" OrElse Nombre = "smallint" OrElse Nombre = "tinyint" OrElse Nombre = "bit"
        End Get
    End Property

    Public ReadOnly Property EsFecha As Boolean
        Get
            Return Nombre = "datetime" OrElse Nombre = "smalldatetime" OrElse Nombre = "date" OrElse Nombre = "datetime2" OrElse Nombre = "datetimeoffset" OrElse Nombre = "time"
        End Get
    End Property

    Public ReadOnly Property EsBinario As Boolean
        Get
            Return Nombre = "binary" OrElse Nombre = "varbinary" OrElse Nombre = "image"
        End Get
    End Property

    Public ReadOnly Property EsNumerico As Boolean
        Get
            Return EsEntero OrElse EsDecimal(Nombre) OrElse Nombre = "money" OrElse Nombre = "smallmoney" OrElse Nombre = "float" OrElse Nombre = "real"
        End Get
    End Property

    ''' <summary>The declared type as written in a SQLite table: no parentheses, so that SQLite hands it back whole
    ''' and still gives the column the affinity of the T-SQL type (char__20 is TEXT, numeric__10__2 NUMERIC).</summary>
    Public Function DeclaradoSqlite() As String
        ' Dates get TEXT affinity (the "text" part), else SQLite would turn '20240105' into a number
        If EsFecha Then Return Nombre & "__text"
        If EsDecimal(Nombre) Then Return Nombre & "__" & Precision & "__" & Escala
        If Longitud = -1 Then Return Nombre & "__max"
        If Longitud > 0 Then Return Nombre & "__" & Longitud
        Return Nombre
    End Function

    Public Overrides Function ToString() As String
        If EsDecimal(Nombre) Then Return Nombre & "(" & Precision & "," & Escala & ")"
        If Longitud = -1 Then Return Nombre & "(max)"
        If Longitud > 0 Then Return Nombre & "(" & Longitud & ")"
        Return Nombre
    End Function

    ''' <summary>The value as SQL Server stores it in a variable or parameter of this type.</summary>
    Public Function Convierte(v As Object, Optional enCast As Boolean = False) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
        Select Case Nombre
            Case "bit"
                If TypeOf v Is String Then
                    Dim s = CStr(v).Trim()
                    If s.Equals("true", StringComparison.OrdinalIgnoreCase) Then Return 1L
                    If s.Equals("false", StringComparison.OrdinalIgnoreCase) OrElse s = "" Then Return 0L
                End If
                Return If(Valores.ANumero(v, Nombre) <> 0, 1L, 0L)
            Case "int", "bigint", "smallint", "tinyint"
                If TypeOf v Is String AndAlso CStr(v).Trim() = "" Then Return 0L
                If TypeOf v Is String Then
                    Dim s = CStr(v).Trim()
                    Dim l As Long
                    If Long.TryParse(s, NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture, l) Then Return l
                    Throw New SqlError(245, "Conversion failed when converting the varchar value '" & s & "' to data type " & Nombre & ".")
                End If
                ' No range check is made: a value outside the target type, such as 300 into
                ' tinyint or a string holding it, is kept as it is, whereas SQL Server raises an
                ' arithmetic overflow error.
                Return CLng(Math.Truncate(Valores.ANumero(v, Nombre)))
            Case "money", "smallmoney"
                If TypeOf v Is String AndAlso CStr(v).Trim() = "" Then Return 0.0
                Return Math.Round(Valores.ANumero(v, Nombre), 4, MidpointRounding.AwayFromZero)
            Case "decimal", "numeric"
                If TypeOf v Is String AndAlso CStr(v).Trim() = "" Then Throw New SqlError(8114, "Error converting data type varchar to " & Nombre & ".")
                ' The value passes through a Double, so only about 15 to 17 significant digits
                ' survive; SQL Server keeps up to 38 digits of a decimal exactly.
                Dim d = Math.Round(Valores.ANumero(v, Nombre), Escala, MidpointRounding.AwayFromZero)
                If Escala = 0 AndAlso Math.Abs(d) < 9.2E+18 Then Return CLng(d)
                Return d
            Case "float", "real"
                If TypeOf v Is String AndAlso CStr(v).Trim() = "" Then Return 0.0
                Return Valores.ANumero(v, Nombre)
            Case "datetime", "smalldatetime", "date", "datetime2", "datetimeoffset", "time"
                Dim f = Valores.AFecha(v)
                ' Every date and time type is kept as text to the millisecond: datetime is not
                ' rounded to 1/300 second, datetime2 loses digits past the millisecond and time
                ' keeps a date part, all unlike SQL Server.
                If Nombre = "date" Then f = f.Date
                Return Valores.TextoFecha(f)
            Case "char", "nchar"
                Dim s = Valores.ATexto(v)
                Dim n = If(Longitud = 0, If(enCast, 30, 1), Longitud)
                If n > 0 Then
                    If s.Length > n Then s = s.Substring(0, n)
                    If s.Length < n Then s = s.PadRight(n)
                End If
                Return s
            Case "varchar", "nvarchar"
                Dim s = Valores.ATexto(v)
                Dim n = If(Longitud = 0, If(enCast, 30, 1), Longitud)
                If n > 0 AndAlso s.Length > n Then s = s.Substring(0, n)
                Return s
            Case "text", "ntext", "xml", "uniqueidentifier", "sql_variant"
                ' A uniqueidentifier takes any text without checking its form; SQL Server fails to
                ' convert text that is not a GUID.
                Return If(TypeOf v Is Byte(), Valores.ATexto(v), If(Nombre = "sql_variant", v, Valores.ATexto(v)))
            Case "binary", "varbinary", "image"
                Dim b As Byte()
                If TypeOf v Is Byte() Then
                    b = CType(v, Byte())
                ElseIf TypeOf v Is String Then
                    ' Text becomes one byte per character, as varchar does; SQL Server converts
                    ' nvarchar to two bytes per character.
                    b = Encoding.Latin1.GetBytes(CStr(v))
                ElseIf TypeOf v Is Long Then
                    b = BitConverter.GetBytes(CInt(CLng(v))) : Array.Reverse(b)
                Else
                    b = Encoding.Latin1.GetBytes(Valores.ATexto(v))
                End If
                If Nombre = "binary" AndAlso Longitud > 0 AndAlso b.Length < Longitud Then
                    Dim c(Longitud - 1) As Byte : Array.Copy(b, c, b.Length) : b = c
                End If
                If Longitud > 0 AndAlso b.Length > Longitud Then
                    Dim c(Longitud - 1) As Byte : Array.Copy(b, c, Longitud) : b = c
                End If
                Return b
        End Select
        Return v
    End Function
End Class

''' <summary>An error that reaches the client as an ERROR token (SqlException).</summary>
Public Class SqlError
    Inherits Exception
    Public ReadOnly Numero As Integer
    Public ReadOnly Clase As Integer
    Public Sub New(numero As Integer, mensaje As String, Optional clase As Integer = 16)
        MyBase.New(mensaje)
        Me.Numero = numero : Me.Clase = clase
    End Sub
End Class

''' <summary>Value helpers. Inside the engine a value is Nothing (NULL), Long, Double, String (dates as
''' yyyy-MM-dd HH:mm:ss.fff) or Byte().</summary>
Public Module Valores
    Public ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Public ReadOnly FechaBase As New DateTime(1900, 1, 1)

    Public Function Normaliza(v As Object) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
        If TypeOf v Is Integer Then Return CLng(CInt(v))
        If TypeOf v Is Short Then Return CLng(CShort(v))
        If TypeOf v Is Byte Then Return CLng(CByte(v))
        If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
        If TypeOf v Is Decimal Then
            Dim d = CDec(v)
            If d = Decimal.Truncate(d) AndAlso Math.Abs(d) < 9.2E+18D Then Return CLng(d)
            Return CDbl(d)
        End If
        If TypeOf v Is Single Then Return CDbl(CSng(v))
        If TypeOf v Is DateTime Then Return TextoFecha(CDate(v))
        If TypeOf v Is Guid Then Return v.ToString()
        Return v
    End Function

    Public Function TextoFecha(f As DateTime) As String
        Return f.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv)
    End Function

    Public Function ATexto(v As Object) As String
        v = Normaliza(v)
        If v Is Nothing Then Return Nothing
        If TypeOf v Is String Then Return CStr(v)
        If TypeOf v Is Long Then Return CLng(v).ToString(Inv)
        If TypeOf v Is Double Then
            Dim d = CDbl(v)
            If d = Math.Truncate(d) AndAlso Math.Abs(d) < 1.0E+15 Then Return CLng(d).ToString(Inv)
            Return d.ToString("0.############", Inv)
        End If
        If TypeOf v Is Byte() Then Return Encoding.Latin1.GetString(CType(v, Byte()))
        Return Convert.ToString(v, Inv)
    End Function

    Public Function ANumero(v As Object, Optional destino As String = "numeric") As Double
        v = Normaliza(v)
        If v Is Nothing Then Return 0
        If TypeOf v Is Long Then Return CLng(v)
        If TypeOf v Is Double Then Return CDbl(v)
        If TypeOf v Is String Then
            Dim s = CStr(v).Trim()
            Dim d As Double
            If s = "" Then Return 0
            If Double.TryParse(s, NumberStyles.Float, Inv, d) Then Return d
            If s.StartsWith("$") AndAlso Double.TryParse(s.Substring(1), NumberStyles.Float, Inv, d) Then Return d
            Dim f As DateTime
            ' A varchar holding a date converts to its days since FechaBase, where SQL Server
            ' fails to convert such text to a number.
            If PruebaFecha(s, f) AndAlso Not destino.Contains("char") Then Return (f - FechaBase).TotalDays
            Throw New SqlError(8114, "Error converting data type varchar to " & destino & ".")
        End If
        If TypeOf v Is Byte() Then
            Dim b = CType(v, Byte())
            Dim r As Long = 0
            For Each x In b : r = (r << 8) Or x : Next
            Return r
        End If
        Return Convert.ToDouble(v, Inv)
    End Function

    ''' <summary>
    ''' A slash date is read day first (d/M/yyyy), while SQL Server under the us_english language
    ''' that the login reports reads it month first.
    ''' </summary>
    Private ReadOnly FormatosFecha As String() = {
        "yyyy-MM-dd HH:mm:ss.fff", "yyyy-MM-dd HH:mm:ss.ff", "yyyy-MM-dd HH:mm:ss.f", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd",
        "yyyy-MM-ddTHH:mm:ss.fff", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-ddTHH:mm:ss.fffffff", "yyyy-MM-dd HH:mm:ss.fffffff",
        "yyyyMMdd", "yyyyMMdd HH:mm:ss", "yyyyMMdd HH:mm:ss.fff", "yyyyMMdd HH:mm", "yyyyMMdd H:mm:ss",
        "d/M/yyyy", "d/M/yyyy H:mm:ss", "d/M/yyyy H:mm", "d/M/yyyy H:mm:ss.fff", "d-M-yyyy", "d-M-yyyy H:mm:ss", "d.M.yyyy", "d.M.yyyy H:mm:ss",
        "yyyy/M/d", "yyyy/M/d H:mm:ss", "d/M/yy", "HH:mm:ss", "HH:mm:ss.fff", "HH:mm"}

    Public Function PruebaFecha(s As String, ByRef f As DateTime) As Boolean
        s = s.Trim()
        If s = "" Then f = FechaBase : Return True
        If DateTime.TryParseExact(s, FormatosFecha, Inv, DateTimeStyles.AllowWhiteSpaces Or DateTimeStyles.NoCurrentDateDefault, f) Then
            If f.Year = 1 Then f = FechaBase.Add(f.TimeOfDay)
            Return True
        End If
        If DateTime.TryParse(s, New CultureInfo("es-ES"), DateTimeStyles.AllowWhiteSpaces, f) Then Return True
        If DateTime.TryParse(s, Inv, DateTimeStyles.AllowWhiteSpaces, f) Then Return True
        Return False
    End Function

    Public Function AFecha(v As Object) As DateTime
        v = Normaliza(v)
        If TypeOf v Is String Then
            Dim f As DateTime
            If PruebaFecha(CStr(v), f) Then Return f
            Throw New SqlError(241, "Conversion failed when converting date and/or time from character string.")
        End If
        If TypeOf v Is Long OrElse TypeOf v Is Double Then Return FechaBase.AddDays(CDbl(v))
        Throw New SqlError(529, "Explicit conversion to datetime is not allowed.")
    End Function

    ''' <summary>True when the text is a date in the form this engine stores.</summary>
    Public Function PareceFecha(s As String) As Boolean
        Return s IsNot Nothing AndAlso s.Length = 23 AndAlso s(4) = "-"c AndAlso s(7) = "-"c AndAlso s(10) = " "c AndAlso s(13) = ":"c AndAlso s(19) = "."c
    End Function
End Module

''' <summary>TDS encoding of types and values.</summary>
Public Module Tipos
    ' Modern_Spanish_CI_AS: LCID 0x0C0A with ignore case, kana type and width; sort id 0.
    Public ReadOnly Colacion As Byte() = {&HA, &HC, &HD0, 0, 0}

    Public Sub EscribeTipo(w As TdsEscritor, t As TipoSql)
        Select Case t.Nombre
            Case "tinyint" : w.Byte1(&H26) : w.Byte1(1)
            Case "smallint" : w.Byte1(&H26) : w.Byte1(2)
            Case "int" : w.Byte1(&H26) : w.Byte1(4)
            Case "bigint" : w.Byte1(&H26) : w.Byte1(8)
            Case "bit" : w.Byte1(&H68) : w.Byte1(1)
            Case "float" : w.Byte1(&H6D) : w.Byte1(8)
            Case "real" : w.Byte1(&H6D) : w.Byte1(4)
            Case "money" : w.Byte1(&H6E) : w.Byte1(8)
            Case "smallmoney" : w.Byte1(&H6E) : w.Byte1(4)
            Case "decimal", "numeric"
                w.Byte1(If(t.Nombre = "decimal", &H6A, &H6C)) : w.Byte1(17)
                w.Byte1(Math.Max(1, Math.Min(38, t.Precision))) : w.Byte1(Math.Max(0, Math.Min(t.Precision, t.Escala)))
            Case "datetime", "smalldatetime", "date", "datetime2", "datetimeoffset", "time"
                ' Every date and time type goes out as an 8-byte datetime, so the client reads
                ' date, time, datetime2 and datetimeoffset columns as datetime values; SQL Server
                ' sends them with their own type bytes.
                w.Byte1(&H6F) : w.Byte1(8)
            Case "binary", "varbinary", "image"
                If t.Nombre = "binary" AndAlso t.Longitud > 0 AndAlso t.Longitud <= 8000 Then
                    w.Byte1(&HAD) : w.UShort2(t.Longitud)
                ElseIf t.Longitud > 0 AndAlso t.Longitud <= 8000 AndAlso t.Nombre <> "image" Then
                    w.Byte1(&HA5) : w.UShort2(t.Longitud)
                Else
                    w.Byte1(&HA5) : w.UShort2(&HFFFF)
                End If
            ' Uniqueidentifier, xml, sql_variant, text and ntext also end here and go out as
            ' nvarchar or varchar with this fixed collation, whereas SQL Server sends each with
            ' its own type byte; text, ntext and xml are sent as max-length strings.
            Case Else
                Dim ansi = (t.TdsOriginal = &HA7 OrElse t.TdsOriginal = &HAF)
                Dim fijo = (t.Nombre = "char" OrElse t.Nombre = "nchar")
                Dim n = If(t.Nombre = "uniqueidentifier", 36, t.Longitud)
                If t.Nombre = "text" OrElse t.Nombre = "ntext" OrElse t.Nombre = "xml" Then n = -1
                Dim bytes = If(ansi, n, n * 2)
                If n <= 0 OrElse bytes > 8000 Then
                    If n = 0 AndAlso Not fijo Then
                        w.Byte1(If(ansi, &HA7, &HE7)) : w.UShort2(8000)
                    Else
                        w.Byte1(If(ansi, &HA7, &HE7)) : w.UShort2(&HFFFF)
                    End If
                Else
                    w.Byte1(If(fijo, If(ansi, &HAF, &HEF), If(ansi, &HA7, &HE7))) : w.UShort2(bytes)
                End If
                w.Bytes(Colacion)
        End Select
    End Sub

    Private Function EsPlp(t As TipoSql) As Boolean
        Select Case t.Nombre
            Case "binary", "varbinary", "image"
                Return Not (t.Longitud > 0 AndAlso t.Longitud <= 8000 AndAlso t.Nombre <> "image")
            Case "text", "ntext", "xml"
                Return True
        End Select
        If Not t.EsTexto Then Return False
        Dim ansi = (t.TdsOriginal = &HA7 OrElse t.TdsOriginal = &HAF)
        Dim n = If(t.Nombre = "uniqueidentifier", 36, t.Longitud)
        Dim fijo = (t.Nombre = "char" OrElse t.Nombre = "nchar")
        If n = 0 AndAlso Not fijo Then Return False
        Return n <= 0 OrElse If(ansi, n, n * 2) > 8000
    End Function

    Public Sub EscribeValor(w As TdsEscritor, t As TipoSql, valor As Object)
        Dim v = Normaliza(valor)
        Select Case t.Nombre
            Case "tinyint", "smallint", "int", "bigint", "bit"
                Dim n = If(t.Nombre = "tinyint" OrElse t.Nombre = "bit", 1, If(t.Nombre = "smallint", 2, If(t.Nombre = "int", 4, 8)))
                If v Is Nothing Then w.Byte1(0) : Return
                Dim l As Long
                Try
                    l = CLng(Math.Truncate(ANumero(v)))
                Catch ex As SqlError
                    w.Byte1(0) : Return
                End Try
                If t.Nombre = "bit" Then l = If(l <> 0, 1, 0)
                w.Byte1(n)
                Select Case n
                    Case 1 : w.Byte1(CInt(l And &HFF))
                    Case 2 : w.UShort2(CInt(l And &HFFFF))
                    Case 4 : w.Int4(CInt(Math.Max(Integer.MinValue, Math.Min(Integer.MaxValue, l))))
                    Case Else : w.Int8(l)
                End Select
            Case "float", "real"
                If v Is Nothing Then w.Byte1(0) : Return
                Dim d = SeguroNumero(v)
                If t.Nombre = "real" Then
                    w.Byte1(4) : w.Bytes(BitConverter.GetBytes(CSng(d)))
                Else
                    w.Byte1(8) : w.Bytes(BitConverter.GetBytes(d))
                End If
            Case "money", "smallmoney"
                If v Is Nothing Then w.Byte1(0) : Return
                Dim m = CLng(Math.Round(SeguroNumero(v) * 10000, MidpointRounding.AwayFromZero))
                If t.Nombre = "smallmoney" Then
                    w.Byte1(4) : w.Int4(CInt(m))
                Else
                    w.Byte1(8) : w.Int4(CInt(m >> 32)) : w.UInt4(CUInt(m And &HFFFFFFFFL))
                End If
            Case "decimal", "numeric"
                If v Is Nothing Then w.Byte1(0) : Return
                Dim escala = Math.Max(0, Math.Min(t.Precision, t.Escala))
                Dim d As Decimal
                Try
                    d = If(TypeOf v Is Long, CDec(CLng(v)), CDec(SeguroNumero(v)))
                Catch ex As OverflowException
                    d = 0
                End Try
                d = Math.Round(d, Math.Min(escala, 28), MidpointRounding.AwayFromZero)
                Dim entero = Decimal.Truncate(Math.Abs(d) * CDec(Math.Pow(10, escala)))
                Dim bits = Decimal.GetBits(entero)
                w.Byte1(17) : w.Byte1(If(d < 0, 0, 1))
                w.Int4(bits(0)) : w.Int4(bits(1)) : w.Int4(bits(2)) : w.Int4(0)
            Case "datetime", "smalldatetime", "date", "datetime2", "datetimeoffset", "time"
                If v Is Nothing Then w.Byte1(0) : Return
                Dim f As DateTime
                Try
                    f = AFecha(v)
                Catch ex As SqlError
                    w.Byte1(0) : Return
                End Try
                Dim dias = CInt((f.Date - FechaBase).TotalDays)
                Dim tics = CLng(Math.Round(f.TimeOfDay.TotalMilliseconds * 0.3))
                If tics >= 25920000 Then dias += 1 : tics -= 25920000
                w.Byte1(8) : w.Int4(dias) : w.UInt4(CUInt(tics))
            Case "binary", "varbinary", "image"
                Dim b As Byte() = If(v Is Nothing, Nothing, If(TypeOf v Is Byte(), CType(v, Byte()), Encoding.Latin1.GetBytes(ATexto(v))))
                If EsPlp(t) Then
                    EscribePlp(w, b)
                ElseIf b Is Nothing Then
                    w.UShort2(&HFFFF)
                Else
                    If b.Length > t.Longitud Then ReDim Preserve b(t.Longitud - 1)
                    w.UShort2(b.Length) : w.Bytes(b)
                End If
            Case Else
                Dim ansi = (t.TdsOriginal = &HA7 OrElse t.TdsOriginal = &HAF)
                Dim s = If(v Is Nothing, Nothing, ATexto(v))
                If s IsNot Nothing AndAlso (t.Nombre = "char" OrElse t.Nombre = "nchar") AndAlso t.Longitud > 0 AndAlso s.Length < t.Longitud Then s = s.PadRight(t.Longitud)
                Dim b As Byte() = If(s Is Nothing, Nothing, If(ansi, Encoding.Latin1.GetBytes(s), Encoding.Unicode.GetBytes(s)))
                If EsPlp(t) Then
                    EscribePlp(w, b)
                ElseIf b Is Nothing Then
                    w.UShort2(&HFFFF)
                Else
                    Dim maximo = If(t.Longitud > 0, If(ansi, t.Longitud, t.Longitud * 2), 8000)
                    If t.Nombre = "uniqueidentifier" Then maximo = 72
                    If b.Length > maximo Then ReDim Preserve b(maximo - 1)
                    w.UShort2(b.Length) : w.Bytes(b)
                End If
        End Select
    End Sub

    Private Function SeguroNumero(v As Object) As Double
        Try
            Return ANumero(v)
        Catch ex As SqlError
            Return 0
        End Try
    End Function

    Private Sub EscribePlp(w As TdsEscritor, b As Byte())
        If b Is Nothing Then w.Int8(-1) : Return
        w.Int8(b.Length)
        If b.Length > 0 Then w.Int4(b.Length) : w.Bytes(b)
        w.Int4(0)
    End Sub

    ' ---------------------------------------------------------------- RPC parameters
    Public Sub LeeParametro(r As TdsLector, p As ParametroRpc)
        Dim tipo = r.Byte1()
        Dim t As New TipoSql() With {.TdsOriginal = tipo}
        Dim valor As Object = Nothing
        Select Case tipo
            Case &H30, &H34, &H38, &H7F, &H32  ' fixed INT1, INT2, INT4, INT8, BIT
                Dim n = If(tipo = &H30 OrElse tipo = &H32, 1, If(tipo = &H34, 2, If(tipo = &H38, 4, 8)))
                t.Nombre = If(tipo = &H32, "bit", NombreEntero(n))
                valor = LeeEntero(r, n)
            Case &H3E : t.Nombre = "float" : valor = BitConverter.ToDouble(r.Bytes(8), 0)
            Case &H3B : t.Nombre = "real" : valor = CDbl(BitConverter.ToSingle(r.Bytes(4), 0))
            Case &H3C : t.Nombre = "money" : valor = LeeMoney(r, 8)
            Case &H7A : t.Nombre = "smallmoney" : valor = LeeMoney(r, 4)
            Case &H3D : t.Nombre = "datetime" : valor = LeeDatetime(r, 8)
            Case &H3A : t.Nombre = "smalldatetime" : valor = LeeDatetime(r, 4)
            Case &H26
                Dim n = r.Byte1() : t.Nombre = NombreEntero(n)
                Dim l = r.Byte1()
                If l > 0 Then valor = LeeEntero(r, l)
            Case &H68
                r.Byte1() : t.Nombre = "bit"
                Dim l = r.Byte1()
                If l > 0 Then valor = LeeEntero(r, l)
            Case &H6D
                Dim n = r.Byte1() : t.Nombre = If(n = 4, "real", "float")
                Dim l = r.Byte1()
                If l = 8 Then valor = BitConverter.ToDouble(r.Bytes(8), 0)
                If l = 4 Then valor = CDbl(BitConverter.ToSingle(r.Bytes(4), 0))
            Case &H6E
                Dim n = r.Byte1() : t.Nombre = If(n = 4, "smallmoney", "money")
                Dim l = r.Byte1()
                If l > 0 Then valor = LeeMoney(r, l)
            Case &H6F
                Dim n = r.Byte1() : t.Nombre = If(n = 4, "smalldatetime", "datetime")
                Dim l = r.Byte1()
                If l > 0 Then valor = LeeDatetime(r, l)
            Case &H6A, &H6C, &H37, &H3F
                r.Byte1()
                t.Nombre = If(tipo = &H6A OrElse tipo = &H37, "decimal", "numeric")
                t.Precision = r.Byte1() : t.Escala = r.Byte1()
                Dim l = r.Byte1()
                If l > 0 Then
                    Dim signo = r.Byte1()
                    Dim b = r.Bytes(l - 1)
                    Dim m As Decimal = 0
                    For i = b.Length - 1 To 0 Step -1
                        m = m * 256D + b(i)
                    Next
                    m = m / CDec(Math.Pow(10, t.Escala))
                    If signo = 0 Then m = -m
                    valor = Normaliza(m)
                End If
            Case &H28 ' DATE
                t.Nombre = "datetime"
                Dim l = r.Byte1()
                If l > 0 Then valor = TextoFecha(New DateTime(1, 1, 1).AddDays(LeeSinSigno(r, 3)))
            Case &H29, &H2A, &H2B ' TIME, DATETIME2, DATETIMEOFFSET
                Dim escala = r.Byte1()
                ' A date, datetime2 or datetimeoffset parameter becomes datetime: the offset is
                ' read and dropped, and TextoFecha keeps only milliseconds, where SQL Server keeps
                ' the type, the offset and up to 100-nanosecond precision.
                t.Nombre = If(tipo = &H29, "time", "datetime")
                Dim l = r.Byte1()
                If l > 0 Then
                    Dim nt = If(escala <= 2, 3, If(escala <= 4, 4, 5))
                    Dim tiempo = LeeSinSigno(r, nt)
                    Dim tics = tiempo * CLng(Math.Pow(10, 7 - escala))
                    Dim f = FechaBase
                    If tipo <> &H29 Then f = New DateTime(1, 1, 1).AddDays(LeeSinSigno(r, 3))
                    If tipo = &H2B Then r.UShort2()
                    valor = TextoFecha(f.AddTicks(tics))
                End If
            Case &H24 ' GUID
                t.Nombre = "uniqueidentifier"
                r.Byte1()
                Dim l = r.Byte1()
                If l = 16 Then valor = New Guid(r.Bytes(16)).ToString()
            Case &HE7, &HEF, &HA7, &HAF
                Dim maximo = r.UShort2()
                r.Bytes(5)
                Dim ansi = (tipo = &HA7 OrElse tipo = &HAF)
                t.Nombre = If(tipo = &HEF, "nchar", If(tipo = &HAF, "char", If(tipo = &HA7, "varchar", "nvarchar")))
                Dim b As Byte()
                If maximo = &HFFFF Then
                    t.Longitud = -1
                    b = LeePlp(r)
                Else
                    t.Longitud = If(ansi, maximo, maximo \ 2)
                    Dim l = r.UShort2()
                    b = If(l = &HFFFF, Nothing, r.Bytes(l))
                End If
                If b IsNot Nothing Then valor = If(ansi, Encoding.Latin1.GetString(b), Encoding.Unicode.GetString(b))
            Case &H63, &H23 ' NTEXT, TEXT
                r.Int4() : r.Bytes(5)
                t.Nombre = If(tipo = &H63, "ntext", "text") : t.Longitud = -1
                Dim l = r.Int4()
                If l <> -1 Then
                    Dim b = r.Bytes(l)
                    valor = If(tipo = &H63, Encoding.Unicode.GetString(b), Encoding.Latin1.GetString(b))
                End If
            Case &H22 ' IMAGE
                r.Int4()
                t.Nombre = "image" : t.Longitud = -1
                Dim l = r.Int4()
                If l <> -1 Then valor = r.Bytes(l)
            Case &HA5, &HAD
                Dim maximo = r.UShort2()
                t.Nombre = If(tipo = &HAD, "binary", "varbinary")
                If maximo = &HFFFF Then
                    t.Longitud = -1
                    valor = LeePlp(r)
                Else
                    t.Longitud = maximo
                    Dim l = r.UShort2()
                    If l <> &HFFFF Then valor = r.Bytes(l)
                End If
            Case Else
                ' Type bytes not listed, such as xml, sql_variant or table-valued parameters, end
                ' here with error 8009, though SQL Server accepts them.
                Throw New SqlError(8009, "The incoming TDS RPC protocol stream is incorrect. Parameter " & p.Nombre & ": data type 0x" & tipo.ToString("X2") & " is unknown.")
        End Select
        p.Tipo = t
        p.Valor = valor
    End Sub

    Private Function NombreEntero(n As Integer) As String
        Return If(n = 1, "tinyint", If(n = 2, "smallint", If(n = 4, "int", "bigint")))
    End Function

    Private Function LeeEntero(r As TdsLector, n As Integer) As Long
        Select Case n
            Case 1 : Return r.Byte1()
            Case 2 : Return BitConverter.ToInt16(r.Bytes(2), 0)
            Case 4 : Return r.Int4()
            Case Else : Return r.Int8()
        End Select
    End Function

    Private Function LeeSinSigno(r As TdsLector, n As Integer) As Long
        Dim v As Long = 0
        Dim b = r.Bytes(n)
        For i = n - 1 To 0 Step -1
            v = (v << 8) Or b(i)
        Next
        Return v
    End Function

    Private Function LeeMoney(r As TdsLector, n As Integer) As Object
        If n = 4 Then Return r.Int4() / 10000.0
        Dim alto = r.Int4()
        Dim bajo = r.UInt4()
        Dim m = (CLng(alto) << 32) Or bajo
        Return m / 10000.0
    End Function

    Private Function LeeDatetime(r As TdsLector, n As Integer) As Object
        If n = 4 Then
            Dim dias = r.UShort2() : Dim minutos = r.UShort2()
            Return TextoFecha(FechaBase.AddDays(dias).AddMinutes(minutos))
        End If
        Dim d = r.Int4()
        Dim tics = r.UInt4()
        Return TextoFecha(FechaBase.AddDays(d).AddMilliseconds(Math.Round(tics / 0.3)))
    End Function

    Private Function LeePlp(r As TdsLector) As Byte()
        Dim total = r.ULong8()
        If total = &HFFFFFFFFFFFFFFFFUL Then Return Nothing
        Dim ms As New MemoryStream()
        Do
            Dim trozo = r.Int4()
            If trozo = 0 Then Exit Do
            Dim b = r.Bytes(trozo)
            ms.Write(b, 0, b.Length)
        Loop
        Return ms.ToArray()
    End Function
End Module
