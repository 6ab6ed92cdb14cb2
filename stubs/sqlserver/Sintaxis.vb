' Stand-in for Microsoft SQL Server: splits a T-SQL batch or procedure body into statements (T-SQL needs no
' semicolons: a statement ends where the next one begins) and builds the control-flow tree.

Public MustInherit Class Sentencia
    Public Tokens As List(Of Token)
End Class

''' <summary>SELECT, INSERT, UPDATE, DELETE, CREATE TABLE/INDEX/DATABASE, DROP ...: run through the translator.</summary>
Public Class SentSql : Inherits Sentencia
End Class

Public Class SentBloque : Inherits Sentencia
    Public ReadOnly Lista As New List(Of Sentencia)
End Class

Public Class SentIf : Inherits Sentencia
    Public Condicion As List(Of Token)
    Public Entonces As Sentencia
    Public SiNo As Sentencia
End Class

Public Class SentWhile : Inherits Sentencia
    Public Condicion As List(Of Token)
    Public Cuerpo As Sentencia
End Class

Public Class DeclaracionVar
    Public Nombre As String
    Public Tipo As TipoSql
    Public Inicial As List(Of Token)
End Class

Public Class SentDeclare : Inherits Sentencia
    Public ReadOnly Variables As New List(Of DeclaracionVar)
End Class

Public Class SentSet : Inherits Sentencia
    Public Variable As String
    Public Operador As String
    Public Expr As List(Of Token)
End Class

Public Class SentOpcion : Inherits Sentencia
End Class

Public Class SentReturn : Inherits Sentencia
    Public Expr As List(Of Token)
End Class

Public Class ArgExec
    Public Nombre As String
    Public Expr As List(Of Token)
    Public Salida As Boolean
    Public PorDefecto As Boolean
End Class

Public Class SentExec : Inherits Sentencia
    Public Dinamico As List(Of Token)
    Public Procedimiento As List(Of Token)
    Public ReadOnly Argumentos As New List(Of ArgExec)
    Public VariableRetorno As String
End Class

Public Class SentCreaProc : Inherits Sentencia
    Public Texto As String
    Public Alter As Boolean
End Class

Public Class SentBreak : Inherits Sentencia
End Class
Public Class SentContinue : Inherits Sentencia
End Class

Public Class SentTran : Inherits Sentencia
    Public Accion As String
End Class

Public Class SentUse : Inherits Sentencia
    Public BaseDatos As String
End Class

Public Class SentPrint : Inherits Sentencia
End Class

Public Class SentRaiserror : Inherits Sentencia
    Public Argumentos As List(Of List(Of Token))
End Class

Public Class SentTry : Inherits Sentencia
    Public Intento As SentBloque
    Public Captura As SentBloque
End Class

Public Class Analizador
    Private Shared ReadOnly Inicios As New HashSet(Of String) From {
        "SELECT", "INSERT", "UPDATE", "DELETE", "SET", "DECLARE", "IF", "ELSE", "BEGIN", "END", "RETURN", "EXEC",
        "EXECUTE", "CREATE", "DROP", "ALTER", "USE", "WHILE", "PRINT", "RAISERROR", "TRUNCATE", "BREAK", "CONTINUE",
        "COMMIT", "ROLLBACK", "SAVE", "GOTO", "MERGE", "THROW", "GRANT", "DENY", "REVOKE", "DBCC", "WAITFOR"}

    Private ReadOnly _t As List(Of Token)
    Private ReadOnly _texto As String
    Private _p As Integer

    Public Sub New(texto As String)
        _texto = texto
        _t = Tokeniza(texto)
    End Sub

    Public Shared Function Lote(texto As String) As SentBloque
        Dim a As New Analizador(texto)
        Dim b As New SentBloque()
        While a._p < a._t.Count
            If a.Actual.EsSimbolo(";") Then a._p += 1 : Continue While
            If a.Actual.Es("END") Then Throw a.ErrorCerca()
            Dim s = a.Sentencia(b.Lista.Count = 0)
            If s IsNot Nothing Then b.Lista.Add(s)
        End While
        Return b
    End Function

    ''' <summary>Parses a procedure body given as tokens from position inicio.</summary>
    Public Shared Function Cuerpo(texto As String, inicio As Integer) As SentBloque
        Dim a As New Analizador(texto)
        Dim b As New SentBloque()
        a._p = inicio
        While a._p < a._t.Count
            If a.Actual.EsSimbolo(";") Then a._p += 1 : Continue While
            If a.Actual.Es("END") Then Throw a.ErrorCerca()
            Dim s = a.Sentencia(False)
            If s IsNot Nothing Then b.Lista.Add(s)
        End While
        Return b
    End Function

    Public ReadOnly Property Tokens As List(Of Token)
        Get
            Return _t
        End Get
    End Property

    Private ReadOnly Property Actual As Token
        Get
            Return If(_p < _t.Count, _t(_p), Nothing)
        End Get
    End Property

    Private Function Sig(Optional d As Integer = 1) As Token
        Return If(_p + d < _t.Count, _t(_p + d), Nothing)
    End Function

    Private Function ErrorCerca() As SqlError
        Dim t = Actual
        Return New SqlError(102, "Incorrect syntax near '" & If(t Is Nothing, "end of batch", t.Texto) & "'.", 15)
    End Function

    Public Shared Function EsInicio(t As Token) As Boolean
        Return t IsNot Nothing AndAlso t.Clase = ClaseToken.Palabra AndAlso Inicios.Contains(t.Mayus)
    End Function

    Private Function Rango(desde As Integer, hasta As Integer) As List(Of Token)
        Return _t.GetRange(desde, hasta - desde)
    End Function

    ''' <summary>End (exclusive) of the statement of the given kind that starts at desde.</summary>
    Private Function FinSentencia(desde As Integer, clase As String) As Integer
        Dim nivel = 0, casos = 0
        Dim setUsado = (clase <> "UPDATE")
        Dim selectPermitido = (clase = "INSERT" OrElse clase = "WITH")
        Dim valores = False
        Dim j = desde
        While j < _t.Count
            Dim t = _t(j)
            If t.Clase = ClaseToken.Simbolo Then
                If t.Texto = "(" Then
                    nivel += 1
                ElseIf t.Texto = ")" Then
                    nivel -= 1
                    If nivel < 0 Then Return j
                ElseIf t.Texto = ";" AndAlso nivel = 0 Then
                    Return j
                End If
                j += 1 : Continue While
            End If
            If nivel > 0 OrElse t.Clase <> ClaseToken.Palabra Then j += 1 : Continue While
            Select Case t.Mayus
                Case "CASE" : casos += 1 : j += 1 : Continue While
                Case "END"
                    If casos > 0 Then casos -= 1 : j += 1 : Continue While
                Case "ELSE"
                    If casos > 0 Then j += 1 : Continue While
                Case "SET"
                    If Not setUsado Then setUsado = True : j += 1 : Continue While
                    If clase = "ALTER" Then j += 1 : Continue While
                Case "VALUES" : valores = True
                Case "DROP", "ALTER"
                    If clase = "ALTER" Then j += 1 : Continue While
                Case "SELECT", "EXEC", "EXECUTE", "INSERT", "UPDATE", "DELETE"
                    If selectPermitido AndAlso Not valores AndAlso (clase = "WITH" OrElse t.Mayus = "SELECT" OrElse t.Mayus.StartsWith("EXEC")) Then
                        selectPermitido = False : j += 1 : Continue While
                    End If
                    If t.Mayus = "SELECT" AndAlso j > 0 Then
                        Dim a = _t(j - 1)
                        If a.Es("UNION") OrElse a.Es("ALL") OrElse a.Es("EXCEPT") OrElse a.Es("INTERSECT") Then j += 1 : Continue While
                    End If
            End Select
            If Inicios.Contains(t.Mayus) Then Return j
            j += 1
        End While
        Return j
    End Function

    Private Function Sentencia(primera As Boolean) As Sentencia
        Dim t = Actual
        If t.Clase <> ClaseToken.Palabra Then
            If primera AndAlso t.Clase = ClaseToken.Delimitado Then Return Exec_()
            If t.EsSimbolo("(") Then   ' (SELECT ...) UNION ...
                Dim f = FinSentencia(_p + 1, "SELECT")
                Dim s As New SentSql With {.Tokens = Rango(_p, f)}
                _p = f : Return s
            End If
            Throw ErrorCerca()
        End If
        Select Case t.Mayus
            Case "BEGIN"
                Dim s2 = Sig()
                If s2 IsNot Nothing AndAlso (s2.Es("TRAN") OrElse s2.Es("TRANSACTION") OrElse s2.Es("DISTRIBUTED")) Then
                    _p += 1
                    While Actual IsNot Nothing AndAlso (Actual.Es("TRAN") OrElse Actual.Es("TRANSACTION") OrElse Actual.Es("DISTRIBUTED")) : _p += 1 : End While
                    If Actual IsNot Nothing AndAlso (Actual.Clase = ClaseToken.Variable OrElse (Actual.EsNombre AndAlso Not EsInicio(Actual))) Then _p += 1
                    Return New SentTran With {.Accion = "BEGIN"}
                End If
                If s2 IsNot Nothing AndAlso s2.Es("TRY") Then
                    _p += 2
                    Dim intento = Bloque("TRY")
                    If Actual Is Nothing OrElse Not Actual.Es("BEGIN") OrElse Sig() Is Nothing OrElse Not Sig().Es("CATCH") Then Throw ErrorCerca()
                    _p += 2
                    Dim captura = Bloque("CATCH")
                    Return New SentTry With {.Intento = intento, .Captura = captura}
                End If
                _p += 1
                Return Bloque(Nothing)
            Case "IF", "WHILE"
                Dim f = FinSentencia(_p + 1, "IF")
                Dim cond = Rango(_p + 1, f)
                If cond.Count = 0 Then Throw ErrorCerca()
                _p = f
                SaltaPuntoYComa()
                If Actual Is Nothing Then Throw New SqlError(102, "Incorrect syntax near '" & cond.Last().Texto & "'.", 15)
                Dim cuerpo = Sentencia(False)
                If t.Mayus = "WHILE" Then Return New SentWhile With {.Condicion = cond, .Cuerpo = cuerpo}
                Dim s As New SentIf With {.Condicion = cond, .Entonces = cuerpo}
                Dim guarda = _p
                SaltaPuntoYComa()
                If Actual IsNot Nothing AndAlso Actual.Es("ELSE") Then
                    _p += 1
                    SaltaPuntoYComa()
                    s.SiNo = Sentencia(False)
                Else
                    _p = guarda
                End If
                Return s
            Case "ELSE"
                Throw ErrorCerca()
            Case "DECLARE"
                Return Declare_()
            Case "SET"
                Dim s2 = Sig()
                If s2 IsNot Nothing AndAlso s2.Clase = ClaseToken.Variable AndAlso Sig(2) IsNot Nothing AndAlso Sig(2).Clase = ClaseToken.Simbolo Then
                    Dim op = Sig(2).Texto
                    Dim f = FinSentencia(_p + 3, "SET")
                    Dim s As New SentSet With {.Variable = s2.Texto, .Operador = op, .Expr = Rango(_p + 3, f), .Tokens = Rango(_p, f)}
                    _p = f : Return s
                End If
                Dim f2 = FinSentencia(_p + 1, "SETOPT")
                Dim o As New SentOpcion With {.Tokens = Rango(_p + 1, f2)}
                _p = f2 : Return o
            Case "RETURN"
                _p += 1
                If Actual Is Nothing OrElse EsInicio(Actual) OrElse Actual.EsSimbolo(";") Then Return New SentReturn()
                Dim f = FinSentencia(_p, "RETURN")
                Dim r As New SentReturn With {.Expr = Rango(_p, f)}
                _p = f : Return r
            Case "EXEC", "EXECUTE"
                _p += 1
                Return Exec_()
            Case "CREATE", "ALTER"
                Dim s2 = Sig()
                ' Everything from this keyword to the end of the text becomes one procedure, view,
                ' function or trigger, even when other statements come before it. SQL Server
                ' rejects CREATE or ALTER of these objects (error 111) unless it is the first
                ' statement of its batch.
                If s2 IsNot Nothing AndAlso (s2.Es("PROCEDURE") OrElse s2.Es("PROC") OrElse s2.Es("VIEW") OrElse s2.Es("FUNCTION") OrElse s2.Es("TRIGGER")) Then
                    If s2.Es("PROCEDURE") OrElse s2.Es("PROC") Then
                        Dim c As New SentCreaProc With {.Texto = _texto.Substring(t.Inicio), .Alter = (t.Mayus = "ALTER")}
                        _p = _t.Count : Return c
                    End If
                    Dim sv As New SentSql With {.Tokens = Rango(_p, _t.Count)}
                    _p = _t.Count : Return sv
                End If
                Return Generica(t.Mayus)
            Case "BREAK" : _p += 1 : Return New SentBreak()
            Case "CONTINUE" : _p += 1 : Return New SentContinue()
            Case "COMMIT", "ROLLBACK", "SAVE"
                _p += 1
                While Actual IsNot Nothing AndAlso (Actual.Es("TRAN") OrElse Actual.Es("TRANSACTION") OrElse Actual.Es("WORK")) : _p += 1 : End While
                If Actual IsNot Nothing AndAlso (Actual.Clase = ClaseToken.Variable OrElse (Actual.EsNombre AndAlso Not EsInicio(Actual))) Then _p += 1
                Return New SentTran With {.Accion = t.Mayus}
            Case "USE"
                _p += 1
                Dim u As New SentUse With {.BaseDatos = Actual.Texto}
                _p += 1 : Return u
            Case "PRINT"
                Dim f = FinSentencia(_p + 1, "PRINT")
                Dim s As New SentPrint With {.Tokens = Rango(_p + 1, f)}
                _p = f : Return s
            Case "RAISERROR", "THROW"
                Dim f = FinSentencia(_p + 1, t.Mayus)
                Dim toks = Rango(_p + 1, f)
                _p = f
                If toks.Count > 0 AndAlso toks(0).EsSimbolo("(") Then
                    Dim fin = Cierre(toks, 0)
                    toks = toks.GetRange(1, fin - 1)
                End If
                Return New SentRaiserror With {.Argumentos = Divide(toks)}
            Case "SELECT", "INSERT", "UPDATE", "DELETE", "DROP", "TRUNCATE", "MERGE", "WITH", "GRANT", "DENY", "REVOKE", "DBCC", "WAITFOR"
                Return Generica(t.Mayus)
            ' GO is skipped here and parsing goes on. SQL Server itself does not know GO, which
            ' only client tools such as sqlcmd and Management Studio use to split batches, and it
            ' reports a syntax error when GO reaches the server.
            Case "GO"
                _p += 1 : Return Nothing
            ' A word outside the cases above, such as GOTO, raises error 102 here, or is read as
            ' the name of a procedure to run when it opens the batch. SQL Server runs GOTO with
            ' its labels.
            Case Else
                If primera Then Return Exec_()
                Throw ErrorCerca()
        End Select
    End Function

    Private Sub SaltaPuntoYComa()
        While Actual IsNot Nothing AndAlso Actual.EsSimbolo(";") : _p += 1 : End While
    End Sub

    Private Function Generica(clase As String) As SentSql
        Dim f = FinSentencia(_p + 1, clase)
        Dim s As New SentSql With {.Tokens = Rango(_p, f)}
        _p = f
        Return s
    End Function

    Private Function Bloque(fin As String) As SentBloque
        Dim b As New SentBloque()
        Do
            SaltaPuntoYComa()
            If Actual Is Nothing Then Throw New SqlError(102, "Incorrect syntax near 'END'. A BEGIN without its END.", 15)
            If Actual.Es("END") Then
                _p += 1
                If fin IsNot Nothing AndAlso Actual IsNot Nothing AndAlso Actual.Es(fin) Then _p += 1
                Return b
            End If
            Dim s = Sentencia(False)
            If s IsNot Nothing Then b.Lista.Add(s)
        Loop
    End Function

    Private Function Declare_() As Sentencia
        _p += 1
        Dim d As New SentDeclare()
        Do
            If Actual Is Nothing OrElse Actual.Clase <> ClaseToken.Variable Then Throw ErrorCerca()
            Dim v As New DeclaracionVar With {.Nombre = Actual.Texto}
            _p += 1
            If Actual IsNot Nothing AndAlso Actual.Es("AS") Then _p += 1
            If Actual Is Nothing Then Throw ErrorCerca()
            ' Table and cursor variables end here in error 50000. SQL Server accepts both DECLARE
            ' @name TABLE (...) and DECLARE @name CURSOR.
            If Actual.Es("TABLE") OrElse Actual.Es("CURSOR") Then
                Throw New SqlError(50000, "This SQL Server stand-in does not support table variables or cursors (" & v.Nombre & ").")
            End If
            v.Tipo = LeeTipo()
            If Actual IsNot Nothing AndAlso Actual.EsSimbolo("=") Then
                _p += 1
                Dim f = FinExpresionLista(_p)
                v.Inicial = Rango(_p, f)
                _p = f
            End If
            d.Variables.Add(v)
            If Actual IsNot Nothing AndAlso Actual.EsSimbolo(",") Then _p += 1 : Continue Do
            Exit Do
        Loop
        Return d
    End Function

    ''' <summary>A type: name [words] [(n[, m])].</summary>
    Private Function LeeTipo() As TipoSql
        Dim texto = Actual.Texto
        _p += 1
        If Actual IsNot Nothing AndAlso Actual.Clase = ClaseToken.Palabra AndAlso (Actual.Es("VARYING") OrElse Actual.Es("PRECISION")) Then _p += 1
        If Actual IsNot Nothing AndAlso Actual.EsSimbolo("(") Then
            Dim c = Cierre(_t, _p)
            For k = _p To c
                texto &= _t(k).Texto
            Next
            _p = c + 1
        End If
        Return TipoSql.Parse(texto)
    End Function

    ''' <summary>Expression that ends at a comma or at the start of a statement (depth 0).</summary>
    Private Function FinExpresionLista(desde As Integer) As Integer
        Dim nivel = 0, casos = 0
        Dim j = desde
        While j < _t.Count
            Dim t = _t(j)
            If t.EsSimbolo("(") Then nivel += 1
            If t.EsSimbolo(")") Then
                nivel -= 1
                If nivel < 0 Then Return j
            End If
            If nivel = 0 Then
                If t.EsSimbolo(",") OrElse t.EsSimbolo(";") Then Return j
                If t.Es("CASE") Then casos += 1
                If t.Es("END") AndAlso casos > 0 Then
                    casos -= 1
                ElseIf t.Es("ELSE") AndAlso casos > 0 Then
                ElseIf EsInicio(t) AndAlso Not (t.Es("SELECT") AndAlso j = desde) Then
                    Return j
                End If
            End If
            j += 1
        End While
        Return j
    End Function

    Private Function Exec_() As Sentencia
        Dim e As New SentExec()
        If Actual Is Nothing Then Throw ErrorCerca()
        If Actual.EsSimbolo("(") Then
            Dim c = Cierre(_t, _p)
            e.Dinamico = Rango(_p + 1, c)
            _p = c + 1
            ' EXEC (...) AT / AS LOGIN: not supported, ignored
            Return e
        End If
        If Actual.Clase = ClaseToken.Variable AndAlso Sig() IsNot Nothing AndAlso Sig().EsSimbolo("=") Then
            e.VariableRetorno = Actual.Texto
            _p += 2
        End If
        Dim inicio = _p
        If Actual.Clase = ClaseToken.Variable Then
            _p += 1
        Else
            Do
                If Actual IsNot Nothing AndAlso (Actual.EsNombre) Then _p += 1
                If Actual IsNot Nothing AndAlso Actual.EsSimbolo(".") Then _p += 1 : Continue Do
                Exit Do
            Loop
        End If
        e.Procedimiento = Rango(inicio, _p)
        If e.Procedimiento.Count = 0 Then Throw ErrorCerca()
        ' Arguments
        Do While Actual IsNot Nothing AndAlso Not EsInicio(Actual) AndAlso Not Actual.EsSimbolo(";")
            Dim a As New ArgExec()
            If Actual.Clase = ClaseToken.Variable AndAlso Sig() IsNot Nothing AndAlso Sig().EsSimbolo("=") Then
                a.Nombre = Actual.Texto : _p += 2
            End If
            Dim f = FinExpresionLista(_p)
            Dim expr = Rango(_p, f)
            _p = f
            If expr.Count > 0 AndAlso (expr.Last().Es("OUTPUT") OrElse expr.Last().Es("OUT")) Then
                a.Salida = True : expr.RemoveAt(expr.Count - 1)
            End If
            If expr.Count = 1 AndAlso expr(0).Es("DEFAULT") Then a.PorDefecto = True
            a.Expr = expr
            e.Argumentos.Add(a)
            If Actual IsNot Nothing AndAlso Actual.EsSimbolo(",") Then _p += 1 : Continue Do
            Exit Do
        Loop
        ' WITH RECOMPILE / RESULT SETS: ignored
        Return e
    End Function

    ''' <summary>Index of the parenthesis that closes the one at posicion.</summary>
    Public Shared Function Cierre(lista As List(Of Token), posicion As Integer) As Integer
        Dim nivel = 0
        For j = posicion To lista.Count - 1
            If lista(j).EsSimbolo("(") Then nivel += 1
            If lista(j).EsSimbolo(")") Then
                nivel -= 1
                If nivel = 0 Then Return j
            End If
        Next
        Throw New SqlError(102, "Incorrect syntax near '" & lista(lista.Count - 1).Texto & "'. A parenthesis is not closed.", 15)
    End Function

    ''' <summary>Splits a token list at depth-0 commas.</summary>
    Public Shared Function Divide(lista As List(Of Token)) As List(Of List(Of Token))
        Dim r As New List(Of List(Of Token))
        Dim actualL As New List(Of Token)
        Dim nivel = 0
        For Each t In lista
            If t.EsSimbolo("(") Then nivel += 1
            If t.EsSimbolo(")") Then nivel -= 1
            If nivel = 0 AndAlso t.EsSimbolo(",") Then
                r.Add(actualL) : actualL = New List(Of Token)
            Else
                actualL.Add(t)
            End If
        Next
        If actualL.Count > 0 OrElse r.Count > 0 Then r.Add(actualL)
        Return r
    End Function
End Class
