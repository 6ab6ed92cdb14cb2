' Stand-in for Microsoft SQL Server: splits T-SQL text into tokens.

Public Enum ClaseToken
    Palabra        ' identifier or keyword
    Delimitado     ' [name] or "name"
    Cadena         ' 'text' or N'text'
    Numero
    Variable       ' @name
    Sistema        ' @@name
    Simbolo        ' ( ) , . ; = <> + ...
    Binario        ' 0x0A0B
End Enum

Public Class Token
    Public Clase As ClaseToken
    ''' <summary>Text as written (for Delimitado and Cadena: the content, unquoted).</summary>
    Public Texto As String
    ''' <summary>Upper-case text of a word, for keyword tests.</summary>
    Public Mayus As String
    Public Inicio As Integer
    Public Fin As Integer

    Public Function Es(palabra As String) As Boolean
        Return Clase = ClaseToken.Palabra AndAlso Mayus = palabra
    End Function
    Public Function EsSimbolo(s As String) As Boolean
        Return Clase = ClaseToken.Simbolo AndAlso Texto = s
    End Function
    ''' <summary>A name: word or delimited identifier.</summary>
    Public ReadOnly Property EsNombre As Boolean
        Get
            Return Clase = ClaseToken.Palabra OrElse Clase = ClaseToken.Delimitado
        End Get
    End Property
    Public Overrides Function ToString() As String
        Select Case Clase
            Case ClaseToken.Delimitado : Return "[" & Texto.Replace("]", "]]") & "]"
            Case ClaseToken.Cadena : Return "'" & Texto.Replace("'", "''") & "'"
            Case Else : Return Texto
        End Select
    End Function
End Class

Public Module Lexico
    Public Function Tokeniza(sql As String) As List(Of Token)
        Dim lista As New List(Of Token)
        Dim i = 0
        Dim n = sql.Length
        While i < n
            Dim c = sql(i)
            If Char.IsWhiteSpace(c) Then i += 1 : Continue While
            If c = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                While i < n AndAlso sql(i) <> vbLf(0) : i += 1 : End While
                Continue While
            End If
            If c = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                Dim nivel = 0
                Do
                    If i + 1 < n AndAlso sql(i) = "/"c AndAlso sql(i + 1) = "*"c Then
                        nivel += 1 : i += 2
                    ElseIf i + 1 < n AndAlso sql(i) = "*"c AndAlso sql(i + 1) = "/"c Then
                        nivel -= 1 : i += 2
                    Else
                        i += 1
                    End If
                Loop While nivel > 0 AndAlso i < n
                Continue While
            End If
            Dim t As New Token With {.Inicio = i}
            If (c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso sql(i + 1) = "'"c Then
                i += 1 : c = "'"c
            End If
            If c = "'"c Then
                Dim sb As New StringBuilder()
                i += 1
                Do
                    If i >= n Then Throw New SqlError(105, "Unclosed quotation mark after the character string '" & sb.ToString() & "'.", 15)
                    If sql(i) = "'"c Then
                        If i + 1 < n AndAlso sql(i + 1) = "'"c Then
                            sb.Append("'"c) : i += 2
                        Else
                            i += 1 : Exit Do
                        End If
                    Else
                        sb.Append(sql(i)) : i += 1
                    End If
                Loop
                t.Clase = ClaseToken.Cadena : t.Texto = sb.ToString()
            ElseIf c = "["c OrElse c = """"c Then
                ' A double quote always opens a delimited identifier here, unlike SQL Server,
                ' where with QUOTED_IDENTIFIER OFF it encloses a character string.
                Dim cierre = If(c = "["c, "]"c, """"c)
                Dim sb As New StringBuilder()
                i += 1
                Do
                    If i >= n Then Throw New SqlError(105, "Unclosed quotation mark after the character string '" & sb.ToString() & "'.", 15)
                    If sql(i) = cierre Then
                        If i + 1 < n AndAlso sql(i + 1) = cierre Then
                            sb.Append(cierre) : i += 2
                        Else
                            i += 1 : Exit Do
                        End If
                    Else
                        sb.Append(sql(i)) : i += 1
                    End If
                Loop
                t.Clase = ClaseToken.Delimitado : t.Texto = sb.ToString() : t.Mayus = t.Texto.ToUpperInvariant()
            ElseIf c = "0"c AndAlso i + 1 < n AndAlso (sql(i + 1) = "x"c OrElse sql(i + 1) = "X"c) Then
                Dim j = i + 2
                While j < n AndAlso Uri.IsHexDigit(sql(j)) : j += 1 : End While
                t.Clase = ClaseToken.Binario : t.Texto = sql.Substring(i + 2, j - i - 2) : i = j
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                Dim j = i
                While j < n AndAlso (Char.IsDigit(sql(j)) OrElse sql(j) = "."c) : j += 1 : End While
                If j < n AndAlso (sql(j) = "e"c OrElse sql(j) = "E"c) AndAlso j + 1 < n AndAlso (Char.IsDigit(sql(j + 1)) OrElse ((sql(j + 1) = "-"c OrElse sql(j + 1) = "+"c) AndAlso j + 2 < n AndAlso Char.IsDigit(sql(j + 2)))) Then
                    j += 2
                    While j < n AndAlso Char.IsDigit(sql(j)) : j += 1 : End While
                End If
                t.Clase = ClaseToken.Numero : t.Texto = sql.Substring(i, j - i) : i = j
            ElseIf c = "@"c Then
                Dim j = i + 1
                Dim sistema = (j < n AndAlso sql(j) = "@"c)
                If sistema Then j += 1
                While j < n AndAlso EsLetraNombre(sql(j)) : j += 1 : End While
                t.Clase = If(sistema, ClaseToken.Sistema, ClaseToken.Variable)
                t.Texto = sql.Substring(i, j - i) : t.Mayus = t.Texto.ToUpperInvariant() : i = j
            ElseIf EsLetraNombre(c) AndAlso Not Char.IsDigit(c) OrElse c = "#"c Then
                Dim j = i + 1
                While j < n AndAlso (EsLetraNombre(sql(j)) OrElse sql(j) = "#"c) : j += 1 : End While
                t.Clase = ClaseToken.Palabra : t.Texto = sql.Substring(i, j - i) : t.Mayus = t.Texto.ToUpperInvariant() : i = j
            Else
                Dim dos = If(i + 1 < n, sql.Substring(i, 2), "")
                Select Case dos
                    Case "<>", "!=", "<=", ">=", "!<", "!>", "+=", "-=", "*=", "/=", "%=", "&=", "|=", "^=", "::"
                        t.Texto = dos : i += 2
                    Case Else
                        t.Texto = c.ToString() : i += 1
                End Select
                t.Clase = ClaseToken.Simbolo
            End If
            t.Fin = i
            lista.Add(t)
        End While
        Return lista
    End Function

    Public Function EsLetraNombre(c As Char) As Boolean
        Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "$"c
    End Function
End Module
