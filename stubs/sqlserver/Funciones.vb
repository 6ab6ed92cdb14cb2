' Stand-in for Microsoft SQL Server: the T-SQL functions and collations, registered on each SQLite connection.
Imports System.Globalization

Public Module Funciones
    Private ReadOnly Espanol As CompareInfo = CultureInfo.GetCultureInfo("es-ES").CompareInfo
    Private ReadOnly Rnd As New Random()

    Private Function Nulo(v As Object) As Boolean
        Return v Is Nothing OrElse TypeOf v Is DBNull
    End Function

    Private Function Sal(v As Object) As Object
        Return If(v Is Nothing, DBNull.Value, v)
    End Function

    Private Sub F(c As SqliteConnection, nombre As String, f As Func(Of Object(), Object), Optional determinista As Boolean = True)
        c.CreateFunction(Of Object)(nombre, Function(a As Object()) Sal(f(a.Select(Function(x) Limpio(x)).ToArray())), determinista)
    End Sub

    ' Fixed arities: these replace SQLite functions of the same name.
    Private Sub FA(c As SqliteConnection, nombre As String, f As Func(Of Object(), Object), ParamArray aridades As Integer())
        For Each n In aridades
            Select Case n
                Case 1 : c.CreateFunction(Of Object, Object)(nombre, Function(x As Object) Sal(f({Limpio(x)})), True)
                Case 2 : c.CreateFunction(Of Object, Object, Object)(nombre, Function(x As Object, y As Object) Sal(f({Limpio(x), Limpio(y)})), True)
                Case 3 : c.CreateFunction(Of Object, Object, Object, Object)(nombre, Function(x As Object, y As Object, z As Object) Sal(f({Limpio(x), Limpio(y), Limpio(z)})), True)
            End Select
        Next
    End Sub

    Private Sub F1(c As SqliteConnection, nombre As String, f As Func(Of Object, Object))
        c.CreateFunction(Of Object, Object)(nombre, Function(a As Object) Sal(f(If(TypeOf a Is DBNull, Nothing, a))), True)
    End Sub

    Private Sub F2(c As SqliteConnection, nombre As String, f As Func(Of Object, Object, Object))
        c.CreateFunction(Of Object, Object, Object)(nombre, Function(a As Object, b As Object) Sal(f(If(TypeOf a Is DBNull, Nothing, a), If(TypeOf b Is DBNull, Nothing, b))), True)
    End Sub

    Public Function ComparaCI(a As String, b As String) As Integer
        Return Espanol.Compare(a.TrimEnd(" "c), b.TrimEnd(" "c), CompareOptions.IgnoreCase Or CompareOptions.IgnoreKanaType Or CompareOptions.IgnoreWidth)
    End Function

    Public Function ComparaCS(a As String, b As String) As Integer
        Return Espanol.Compare(a.TrimEnd(" "c), b.TrimEnd(" "c), CompareOptions.IgnoreKanaType Or CompareOptions.IgnoreWidth)
    End Function

    ' Datetime columns: text that reads as a date compares as that date ('2024-01-05' = '2024-01-05 00:00:00.000').
    Public Function ComparaFecha(a As String, b As String) As Integer
        If PareceFecha(a) AndAlso PareceFecha(b) Then Return String.CompareOrdinal(a, b)
        Dim fa, fb As DateTime
        If PruebaFecha(a, fa) AndAlso PruebaFecha(b, fb) Then Return fa.CompareTo(fb)
        Return String.CompareOrdinal(a, b)
    End Function

    Private Function Limpio(v As Object) As Object
        Return If(TypeOf v Is DBNull, Nothing, v)
    End Function

    Public Sub Registra(c As SqliteConnection, ses As Sesion)
        c.CreateCollation("TSQL_CI", Function(x As String, y As String) ComparaCI(x, y))
        c.CreateCollation("TSQL_CS", Function(x As String, y As String) ComparaCS(x, y))
        c.CreateCollation("TSQL_FECHA", Function(x As String, y As String) ComparaFecha(x, y))

        ' + of T-SQL: strings concatenate, numbers add, a date plus a number adds days
        F2(c, "__add", Function(x, y)
                           If x Is Nothing OrElse y Is Nothing Then Return Nothing
                           If TypeOf x Is String AndAlso TypeOf y Is String Then Return CStr(x) & CStr(y)
                           If TypeOf x Is Byte() AndAlso TypeOf y Is Byte() Then Return CType(x, Byte()).Concat(CType(y, Byte())).ToArray()
                           If TypeOf x Is String AndAlso PareceFecha(CStr(x)) Then Return TextoFecha(AFecha(x).AddDays(ANumero(y)))
                           If TypeOf y Is String AndAlso PareceFecha(CStr(y)) Then Return TextoFecha(AFecha(y).AddDays(ANumero(x)))
                           If TypeOf x Is Long AndAlso TypeOf y Is Long Then Return CLng(x) + CLng(y)
                           If TypeOf x Is String AndAlso TypeOf y Is Long AndAlso Not CStr(x).Contains("."c) Then
                               Return CLng(Math.Truncate(ANumero(x, "int"))) + CLng(y)
                           End If
                           If TypeOf y Is String AndAlso TypeOf x Is Long AndAlso Not CStr(y).Contains("."c) Then
                               Return CLng(x) + CLng(Math.Truncate(ANumero(y, "int")))
                           End If
                           Return ANumero(x) + ANumero(y)
                       End Function)

        F1(c, "__fecha", Function(x)
                             If x Is Nothing Then Return Nothing
                             Try
                                 Return TextoFecha(AFecha(x))
                             Catch ex As SqlError
                                 Return x
                             End Try
                         End Function)
        F(c, "__cast", Function(a) Convierte(Limpio(a(0)), CStr(a(1)), Nothing, CLng(a(2)) <> 0))
        F(c, "__convert", Function(a) Convierte(Limpio(a(1)), CStr(a(0)), Limpio(a(2)), CLng(a(3)) <> 0))

        F1(c, "len", Function(x) If(x Is Nothing, Nothing, CObj(CLng(ATexto(x).TrimEnd(" "c).Length))))
        ' Text always counts two bytes per character here, as for nvarchar, whereas SQL Server
        ' gives one byte per character for varchar values.
        F1(c, "datalength", Function(x) If(x Is Nothing, Nothing, CObj(CLng(If(TypeOf x Is Byte(), CType(x, Byte()).Length, ATexto(x).Length * 2)))))
        F2(c, "__left", Function(x, n)
                            If x Is Nothing OrElse n Is Nothing Then Return Nothing
                            Dim s = ATexto(x) : Dim k = CInt(ANumero(n))
                            If k < 0 Then Throw New SqlError(536, "Invalid length parameter passed to the left function.")
                            Return If(k >= s.Length, s, s.Substring(0, k))
                        End Function)
        F2(c, "__right", Function(x, n)
                             If x Is Nothing OrElse n Is Nothing Then Return Nothing
                             Dim s = ATexto(x) : Dim k = CInt(ANumero(n))
                             If k < 0 Then Throw New SqlError(536, "Invalid length parameter passed to the right function.")
                             Return If(k >= s.Length, s, s.Substring(s.Length - k))
                         End Function)
        F1(c, "upper", Function(x) If(x Is Nothing, Nothing, ATexto(x).ToUpper(CultureInfo.GetCultureInfo("es-ES"))))
        F1(c, "lower", Function(x) If(x Is Nothing, Nothing, ATexto(x).ToLower(CultureInfo.GetCultureInfo("es-ES"))))
        F1(c, "ltrim", Function(x) If(x Is Nothing, Nothing, ATexto(x).TrimStart(" "c)))
        F1(c, "rtrim", Function(x) If(x Is Nothing, Nothing, ATexto(x).TrimEnd(" "c)))
        F1(c, "trim", Function(x) If(x Is Nothing, Nothing, ATexto(x).Trim(" "c)))
        FA(c, "substring", Function(a)
                              If Nulo(a(0)) OrElse Nulo(a(1)) OrElse Nulo(a(2)) Then Return Nothing
                              If TypeOf a(0) Is Byte() Then
                                  Dim b = CType(a(0), Byte())
                                  Dim ib = CInt(ANumero(a(1))) - 1, lb = CInt(ANumero(a(2)))
                                  Dim desdeB = Math.Max(0, ib), hastaB = Math.Min(b.Length, ib + lb)
                                  Return If(hastaB <= desdeB, New Byte() {}, b.Skip(desdeB).Take(hastaB - desdeB).ToArray())
                              End If
                              Dim s = ATexto(a(0))
                              Dim i = CInt(ANumero(a(1))) - 1, l = CInt(ANumero(a(2)))
                              If l < 0 Then Throw New SqlError(537, "Invalid length parameter passed to the substring function.")
                              Dim desde = Math.Max(0, i), hasta = Math.Min(s.Length, i + l)
                              Return If(hasta <= desde, "", s.Substring(desde, hasta - desde))
                          End Function, 3)
        FA(c, "replace", Function(a)
                            If Nulo(a(0)) OrElse Nulo(a(1)) OrElse Nulo(a(2)) Then Return Nothing
                            Dim buscado = ATexto(a(1))
                            If buscado = "" Then Return ATexto(a(0))
                            Return System.Text.RegularExpressions.Regex.Replace(ATexto(a(0)), System.Text.RegularExpressions.Regex.Escape(buscado), ATexto(a(2)).Replace("$", "$$"), System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                        End Function, 3)
        F(c, "charindex", Function(a)
                              If Nulo(a(0)) OrElse Nulo(a(1)) Then Return Nothing
                              Dim inicio = If(a.Length > 2 AndAlso Not Nulo(a(2)), Math.Max(1, CInt(ANumero(a(2)))), 1)
                              Dim s = ATexto(a(1))
                              If inicio > s.Length Then Return 0L
                              Return CLng(s.IndexOf(ATexto(a(0)), inicio - 1, StringComparison.OrdinalIgnoreCase) + 1)
                          End Function)
        F(c, "patindex", Function(a)
                             If Nulo(a(0)) OrElse Nulo(a(1)) Then Return Nothing
                             Dim p = ATexto(a(0))
                             ' Only % and _ act as wildcards here; Regex.Escape makes [ literal,
                             ' so [a-c] and [^x] match as plain text, unlike SQL Server, where
                             ' they are character classes.
                             Dim rx = System.Text.RegularExpressions.Regex.Escape(p.Trim("%"c)).Replace("%", ".*").Replace("_", ".")
                             If Not p.StartsWith("%") Then rx = "^" & rx
                             If Not p.EndsWith("%") Then rx &= "$"
                             Dim m = System.Text.RegularExpressions.Regex.Match(ATexto(a(1)), rx, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                             Return If(m.Success, CLng(m.Index + 1), 0L)
                         End Function)
        ' A negative count gives an empty string in this stub, unlike SQL Server, which returns
        ' NULL.
        F1(c, "space", Function(n) If(n Is Nothing, Nothing, New String(" "c, Math.Max(0, CInt(ANumero(n))))))
        F2(c, "replicate", Function(x, n)
                               If x Is Nothing OrElse n Is Nothing Then Return Nothing
                               Dim sb As New StringBuilder()
                               ' With a negative count the loop never runs and an empty string
                               ' comes back, whereas SQL Server's REPLICATE returns NULL.
                               For i = 1 To CInt(ANumero(n)) : sb.Append(ATexto(x)) : Next
                               Return sb.ToString()
                           End Function)
        F(c, "stuff", Function(a)
                          If Nulo(a(0)) OrElse Nulo(a(1)) OrElse Nulo(a(2)) Then Return Nothing
                          Dim s = ATexto(a(0)) : Dim i = CInt(ANumero(a(1))) - 1 : Dim l = CInt(ANumero(a(2)))
                          If i < 0 OrElse i >= s.Length Then Return Nothing
                          Return s.Substring(0, i) & If(Nulo(a(3)), "", ATexto(a(3))) & s.Substring(Math.Min(s.Length, i + l))
                      End Function)
        F1(c, "reverse", Function(x) If(x Is Nothing, Nothing, New String(ATexto(x).Reverse().ToArray())))
        F(c, "str", Function(a)
                        If Nulo(a(0)) Then Return Nothing
                        Dim largo = If(a.Length > 1, CInt(ANumero(a(1))), 10)
                        Dim dec = If(a.Length > 2, CInt(ANumero(a(2))), 0)
                        Dim s = Math.Round(ANumero(a(0)), dec, MidpointRounding.AwayFromZero).ToString("F" & dec, Inv)
                        Return If(s.Length > largo, New String("*"c, largo), s.PadLeft(largo))
                    End Function)
        F(c, "quotename", Function(a)
                              If Nulo(a(0)) Then Return Nothing
                              Dim q = If(a.Length > 1 AndAlso Not Nulo(a(1)), ATexto(a(1)), "[")
                              Dim s = ATexto(a(0))
                              ' Any quote character other than ' and " gives square brackets here,
                              ' whereas SQL Server also takes the pairs ( ), < >, { } and `, and
                              ' returns NULL for an unsupported character.
                              Select Case q
                                  Case "'" : Return "'" & s.Replace("'", "''") & "'"
                                  Case """" : Return """" & s.Replace("""", """""") & """"
                                  Case Else : Return "[" & s.Replace("]", "]]") & "]"
                              End Select
                          End Function)
        F1(c, "ascii", Function(x) If(x Is Nothing OrElse ATexto(x) = "", Nothing, CObj(CLng(AscW(ATexto(x)(0))))))
        F1(c, "nchar", Function(x) If(x Is Nothing, Nothing, ChrW(CInt(ANumero(x))).ToString()))
        F(c, "concat", Function(a) String.Concat(a.Select(Function(x) If(Nulo(x), "", ATexto(x)))))
        F(c, "getdate", Function(a) TextoFecha(DateTime.Now), False)
        F(c, "sysdatetime", Function(a) TextoFecha(DateTime.Now), False)
        F(c, "getutcdate", Function(a) TextoFecha(DateTime.UtcNow), False)
        F(c, "sysutcdatetime", Function(a) TextoFecha(DateTime.UtcNow), False)
        F1(c, "year", Function(x) If(x Is Nothing, Nothing, CObj(CLng(AFecha(x).Year))))
        F1(c, "month", Function(x) If(x Is Nothing, Nothing, CObj(CLng(AFecha(x).Month))))
        F1(c, "day", Function(x) If(x Is Nothing, Nothing, CObj(CLng(AFecha(x).Day))))
        F(c, "eomonth", Function(a)
                            If Nulo(a(0)) Then Return Nothing
                            Dim f = AFecha(Limpio(a(0))).Date
                            If a.Length > 1 AndAlso Not Nulo(a(1)) Then f = f.AddMonths(CInt(ANumero(a(1))))
                            Return TextoFecha(New DateTime(f.Year, f.Month, DateTime.DaysInMonth(f.Year, f.Month)))
                        End Function)
        F(c, "datefromparts", Function(a) If(a.Any(AddressOf Nulo), Nothing, TextoFecha(New DateTime(CInt(ANumero(a(0))), CInt(ANumero(a(1))), CInt(ANumero(a(2)))))))
        F(c, "__datepart", Function(a) If(Nulo(a(1)), Nothing, ParteFecha(ATexto(a(0)), AFecha(Limpio(a(1))))))
        F(c, "__datename", Function(a)
                               If Nulo(a(1)) Then Return Nothing
                               Dim p = ATexto(a(0)) : Dim f = AFecha(Limpio(a(1)))
                               Select Case p
                                   Case "month", "mm", "m" : Return f.ToString("MMMM", Inv)
                                   Case "weekday", "dw", "w" : Return f.ToString("dddd", Inv)
                                   Case Else : Return ATexto(ParteFecha(p, f))
                               End Select
                           End Function)
        F(c, "__dateadd", Function(a)
                              If Nulo(a(1)) OrElse Nulo(a(2)) Then Return Nothing
                              Dim f = AFecha(Limpio(a(2))) : Dim n = ANumero(a(1))
                              Dim k = CInt(Math.Truncate(n))
                              Select Case ATexto(a(0))
                                  Case "year", "yy", "yyyy" : f = f.AddYears(k)
                                  Case "quarter", "qq", "q" : f = f.AddMonths(3 * k)
                                  Case "month", "mm", "m" : f = f.AddMonths(k)
                                  Case "week", "wk", "ww" : f = f.AddDays(7 * k)
                                  Case "hour", "hh" : f = f.AddHours(k)
                                  Case "minute", "mi", "n" : f = f.AddMinutes(k)
                                  Case "second", "ss", "s" : f = f.AddSeconds(k)
                                  Case "millisecond", "ms" : f = f.AddMilliseconds(k)
                                  ' Every datepart not listed above, including an unrecognised
                                  ' name, adds days in this stub, unlike SQL Server, which rejects
                                  ' an unknown datepart with error 155.
                                  Case Else : f = f.AddDays(k)
                              End Select
                              Return TextoFecha(f)
                          End Function)
        F(c, "__datediff", Function(a)
                               If Nulo(a(1)) OrElse Nulo(a(2)) Then Return Nothing
                               Dim x = AFecha(Limpio(a(1))) : Dim y = AFecha(Limpio(a(2)))
                               Select Case ATexto(a(0))
                                   Case "year", "yy", "yyyy" : Return CLng(y.Year - x.Year)
                                   Case "quarter", "qq", "q" : Return CLng((y.Year - x.Year) * 4 + ((y.Month - 1) \ 3 - (x.Month - 1) \ 3))
                                   Case "month", "mm", "m" : Return CLng((y.Year - x.Year) * 12 + y.Month - x.Month)
                                   Case "week", "wk", "ww" : Return CLng(Math.Floor((y.Date.AddDays(-CInt(y.DayOfWeek)) - x.Date.AddDays(-CInt(x.DayOfWeek))).TotalDays / 7))
                                   Case "hour", "hh" : Return CLng(Math.Floor((y - x.Date.AddHours(x.Hour)).TotalHours - (y - y.Date.AddHours(y.Hour)).TotalHours + 0.0000001))
                                   Case "minute", "mi", "n" : Return CLng((New DateTime(y.Year, y.Month, y.Day, y.Hour, y.Minute, 0) - New DateTime(x.Year, x.Month, x.Day, x.Hour, x.Minute, 0)).TotalMinutes)
                                   Case "second", "ss", "s" : Return CLng((New DateTime(y.Year, y.Month, y.Day, y.Hour, y.Minute, y.Second) - New DateTime(x.Year, x.Month, x.Day, x.Hour, x.Minute, x.Second)).TotalSeconds)
                                   Case "millisecond", "ms" : Return CLng((y - x).TotalMilliseconds)
                                   ' As in __dateadd, an unrecognised datepart counts days here
                                   ' instead of raising the error that SQL Server gives.
                                   Case Else : Return CLng((y.Date - x.Date).TotalDays)
                               End Select
                           End Function)
        F1(c, "isdate", Function(x)
                            If x Is Nothing OrElse Not TypeOf x Is String Then Return 0L
                            Dim f As DateTime
                            Return If(CStr(x).Trim() <> "" AndAlso PruebaFecha(CStr(x), f), 1L, 0L)
                        End Function)
        F1(c, "isnumeric", Function(x)
                               If x Is Nothing Then Return 0L
                               If TypeOf x Is Long OrElse TypeOf x Is Double Then Return 1L
                               Dim d As Double
                               Return If(Double.TryParse(ATexto(x).Trim(), NumberStyles.Float Or NumberStyles.AllowThousands, Inv, d), 1L, 0L)
                           End Function)
        FA(c, "round", Function(a)
                          If Nulo(a(0)) Then Return Nothing
                          Dim n = If(a.Length > 1 AndAlso Not Nulo(a(1)), CInt(ANumero(a(1))), 0)
                          Dim trunca = a.Length > 2 AndAlso Not Nulo(a(2)) AndAlso ANumero(a(2)) <> 0
                          Dim x = ANumero(a(0))
                          Dim p = Math.Pow(10, n)
                          Dim r = If(trunca, Math.Truncate(x * p) / p, Math.Round(x * p, MidpointRounding.AwayFromZero) / p)
                          If TypeOf a(0) Is Long AndAlso n >= 0 Then Return CLng(x)
                          If TypeOf a(0) Is Long Then Return CLng(r)
                          Return r
                      End Function, 1, 2, 3)
        F1(c, "ceiling", Function(x) If(x Is Nothing, Nothing, If(TypeOf x Is Long, x, CObj(Math.Ceiling(ANumero(x))))))
        F1(c, "floor", Function(x) If(x Is Nothing, Nothing, If(TypeOf x Is Long, x, CObj(Math.Floor(ANumero(x))))))
        ' With two integers and a negative exponent the result here is a float, for example
        ' power(2, -1) = 0.5, whereas SQL Server keeps the integer type of the first argument and
        ' returns 0.
        F2(c, "power", Function(x, y) If(x Is Nothing OrElse y Is Nothing, Nothing, If(TypeOf x Is Long AndAlso TypeOf y Is Long AndAlso CLng(y) >= 0, CObj(CLng(Math.Pow(CLng(x), CLng(y)))), CObj(Math.Pow(ANumero(x), ANumero(y))))))
        F1(c, "sqrt", Function(x) If(x Is Nothing, Nothing, CObj(Math.Sqrt(ANumero(x)))))
        F1(c, "square", Function(x) If(x Is Nothing, Nothing, CObj(ANumero(x) * ANumero(x))))
        F1(c, "sign", Function(x) If(x Is Nothing, Nothing, If(TypeOf x Is Long, CObj(CLng(Math.Sign(CLng(x)))), CObj(CDbl(Math.Sign(ANumero(x)))))))
        F(c, "pi", Function(a) Math.PI)
        F1(c, "log", Function(x) If(x Is Nothing, Nothing, CObj(Math.Log(ANumero(x)))))
        F1(c, "log10", Function(x) If(x Is Nothing, Nothing, CObj(Math.Log10(ANumero(x)))))
        F1(c, "exp", Function(x) If(x Is Nothing, Nothing, CObj(Math.Exp(ANumero(x)))))
        ' A seed argument is ignored in this stub, unlike SQL Server, where RAND(seed) gives a
        ' repeatable value.
        F(c, "rand", Function(a) Rnd.NextDouble(), False)
        F(c, "newid", Function(a) Guid.NewGuid().ToString().ToUpperInvariant(), False)
        F(c, "choose", Function(a)
                           If Nulo(a(0)) Then Return Nothing
                           Dim i = CInt(ANumero(a(0)))
                           Return If(i >= 1 AndAlso i < a.Length, Limpio(a(i)), Nothing)
                       End Function)

        ' Session and catalogue
        F(c, "db_name", Function(a) If(a.Length = 0 OrElse Nulo(a(0)), ses.BaseDatos, ses.Motor.NombrePorId(CInt(ANumero(a(0))))), False)
        F(c, "db_id", Function(a) CLng(ses.Motor.IdBase(If(a.Length = 0 OrElse Nulo(a(0)), ses.BaseDatos, ATexto(a(0))))), False)
        ' user_name and schema_name ignore their id argument and always give "dbo", whereas SQL
        ' Server looks up the name for the id.
        F(c, "user_name", Function(a) "dbo", False)
        F(c, "schema_name", Function(a) "dbo", False)
        ' schema_id, user_id and suser_id return 1 whatever name is passed, whereas SQL Server
        ' looks up the named schema, user or login.
        F(c, "schema_id", Function(a) 1L, False)
        F(c, "user_id", Function(a) 1L, False)
        F(c, "suser_sname", Function(a) ses.Usuario, False)
        F(c, "suser_name", Function(a) ses.Usuario, False)
        F(c, "suser_id", Function(a) 1L, False)
        F(c, "host_name", Function(a) Environment.MachineName, False)
        ' This always returns an empty string, whereas SQL Server reports the application name
        ' that the session set.
        F(c, "app_name", Function(a) "", False)
        F(c, "object_id", Function(a) If(Nulo(a(0)), Nothing, ses.ObjetoId(ATexto(a(0)), If(a.Length > 1 AndAlso Not Nulo(a(1)), ATexto(a(1)), Nothing))), False)
        F(c, "object_name", Function(a) If(Nulo(a(0)), Nothing, ses.ObjetoNombre(CLng(ANumero(a(0))))), False)
        ' Any id that ObjetoNombre resolves reports schema "dbo" here, whereas SQL Server returns
        ' the object's real schema.
        F(c, "object_schema_name", Function(a) If(Nulo(a(0)) OrElse ses.ObjetoNombre(CLng(ANumero(a(0)))) Is Nothing, Nothing, "dbo"), False)
        F(c, "ident_current", Function(a) If(Nulo(a(0)), Nothing, ses.IdentidadActual(ATexto(a(0)))), False)
        F(c, "ident_seed", Function(a) If(Nulo(a(0)), Nothing, ses.Identidad(ATexto(a(0)), 1)), False)
        F(c, "ident_incr", Function(a) If(Nulo(a(0)), Nothing, ses.Identidad(ATexto(a(0)), 2)), False)
        F(c, "col_length", Function(a) If(Nulo(a(0)) OrElse Nulo(a(1)), Nothing, ses.LongitudColumna(ATexto(a(0)), ATexto(a(1)))), False)
        ' Every property gives NULL in this stub, unlike SQL Server, which returns the requested
        ' property's value.
        F(c, "objectproperty", Function(a) Nothing, False)
        F(c, "error_message", Function(a) ses.UltimoError?.Message, False)
        F(c, "error_number", Function(a) If(ses.UltimoError Is Nothing, Nothing, CObj(CLng(ses.UltimoError.Numero))), False)
        F(c, "error_severity", Function(a) If(ses.UltimoError Is Nothing, Nothing, CObj(CLng(ses.UltimoError.Clase))), False)
        ' error_state and error_line return a fixed 1 here after any error, whereas SQL Server
        ' reports the real state and line.
        F(c, "error_state", Function(a) If(ses.UltimoError Is Nothing, Nothing, CObj(1L)), False)
        F(c, "error_line", Function(a) If(ses.UltimoError Is Nothing, Nothing, CObj(1L)), False)
        ' This is always NULL in this stub, whereas SQL Server names the procedure or trigger
        ' where the error happened.
        F(c, "error_procedure", Function(a) Nothing, False)
    End Sub

    Public Function ParteFecha(p As String, f As DateTime) As Object
        Select Case p
            Case "year", "yy", "yyyy" : Return CLng(f.Year)
            Case "quarter", "qq", "q" : Return CLng((f.Month - 1) \ 3 + 1)
            Case "month", "mm", "m" : Return CLng(f.Month)
            Case "dayofyear", "dy", "y" : Return CLng(f.DayOfYear)
            Case "day", "dd", "d" : Return CLng(f.Day)
            Case "week", "wk", "ww" : Return CLng(CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(f, CalendarWeekRule.FirstDay, DayOfWeek.Sunday))
            Case "weekday", "dw", "w" : Return CLng(CInt(f.DayOfWeek) + 1)
            Case "hour", "hh" : Return CLng(f.Hour)
            Case "minute", "mi", "n" : Return CLng(f.Minute)
            Case "second", "ss", "s" : Return CLng(f.Second)
            Case "millisecond", "ms" : Return CLng(f.Millisecond)
            Case "iso_week", "isowk", "isoww" : Return CLng(ISOWeek.GetWeekOfYear(f))
        End Select
        Throw New SqlError(155, "'" & p & "' is not a recognized datepart option.")
    End Function

    ''' <summary>CAST / CONVERT: the value as the named type, SQLite storage form.</summary>
    Public Function Convierte(v As Object, tipo As String, estilo As Object, intento As Boolean) As Object
        Dim t = TipoSql.Parse(tipo)
        Try
            If v Is Nothing Then Return Nothing
            ' Dates to text with a style
            If t.EsTexto AndAlso TypeOf v Is String AndAlso PareceFecha(CStr(v)) Then
                Dim f = AFecha(v)
                Dim st = If(estilo Is Nothing, -1, CInt(ANumero(estilo)))
                Dim s As String
                Select Case st
                    Case 103 : s = f.ToString("dd/MM/yyyy", Inv)
                    Case 3 : s = f.ToString("dd/MM/yy", Inv)
                    Case 101 : s = f.ToString("MM/dd/yyyy", Inv)
                    Case 1 : s = f.ToString("MM/dd/yy", Inv)
                    Case 104 : s = f.ToString("dd.MM.yyyy", Inv)
                    Case 105 : s = f.ToString("dd-MM-yyyy", Inv)
                    Case 112 : s = f.ToString("yyyyMMdd", Inv)
                    Case 108, 8 : s = f.ToString("HH:mm:ss", Inv)
                    Case 120, 20 : s = f.ToString("yyyy-MM-dd HH:mm:ss", Inv)
                    Case 121, 21, 126, 23 : s = If(st = 23, f.ToString("yyyy-MM-dd", Inv), If(st = 126, f.ToString("yyyy-MM-ddTHH:mm:ss.fff", Inv), TextoFecha(f)))
                    Case Else : s = f.ToString("MMM d yyyy h:mmtt", Inv).Replace(" ", "  ", StringComparison.Ordinal).Replace("  ", " ")
                End Select
                Return t.Convierte(s, True)
            End If
            If t.EsFecha AndAlso TypeOf v Is String AndAlso estilo IsNot Nothing Then
                Dim st = CInt(ANumero(estilo))
                Dim f As DateTime
                Dim formatos = If(st = 101 OrElse st = 1, {"MM/dd/yyyy", "MM/dd/yy", "M/d/yyyy"}, If(st = 112, {"yyyyMMdd"}, {"dd/MM/yyyy", "dd/MM/yy", "d/M/yyyy", "dd.MM.yyyy", "dd-MM-yyyy"}))
                If DateTime.TryParseExact(CStr(v).Trim(), formatos, Inv, DateTimeStyles.None, f) Then Return TextoFecha(f)
            End If
            Return t.Convierte(v, True)
        Catch ex As SqlError When intento
            Return Nothing
        End Try
    End Function
End Module
