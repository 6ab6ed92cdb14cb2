' Maps type names to SqlDbType values or to small numeric codes, and stores and fetches single
' values in .resources files. EscribeRecurso writes one key per call to zalrera.resources. The
' one-argument LeeRecurso reads that file by key through a file-based ResourceManager. The
' two-argument overload scans any named .resources file with a ResourceReader.
Imports System.Resources 'Espacio de nombres para acceder a los recursos

Namespace Logica
#Region "Recursos"
Public Class Recursos
    ''' <summary>
    ''' Matches SqlDbType member names exactly; any other string, including differently cased ones
    ''' such as "int", falls through to Variant, the same result as "Variant" itself.
    ''' </summary>
    Private Function TipoDatoSQL(ByRef Tipo As String) As SqlDbType
        'Tipos de datos SQL:
        Select Case Tipo
            Case "BigInt"
                Return SqlDbType.BigInt
            Case "Binary"
                Return SqlDbType.Binary
            Case "Bit"
                Return SqlDbType.Bit
            Case "Char"
                Return SqlDbType.Char
            Case "DateTime"
                Return SqlDbType.DateTime
            Case "Decimal"
                Return SqlDbType.Decimal
            Case "Float"
                Return SqlDbType.Float
            Case "Image"
                Return SqlDbType.Image
            Case "Int"
                Return SqlDbType.Int
            Case "Money"
                Return SqlDbType.Money
            Case "NChar"
                Return SqlDbType.NChar
            Case "NText"
                Return SqlDbType.NText
            Case "NVarChar"
                Return SqlDbType.NVarChar
            Case "Real"
                Return SqlDbType.Real
            Case "SmallDateTime"
                Return SqlDbType.SmallDateTime
            Case "SmallInt"
                Return SqlDbType.SmallInt
            Case "SmallMoney"
                Return SqlDbType.SmallMoney
            Case "Text"
                Return SqlDbType.Text
            Case "Timestamp"
                Return SqlDbType.Timestamp
            Case "TinyInt"
                Return SqlDbType.TinyInt
            Case "UniqueIdentifier"
                Return SqlDbType.UniqueIdentifier
            Case "VarBinary"
                Return SqlDbType.VarBinary
            Case "VarChar"
                Return SqlDbType.VarChar
            Case "Variant"
                Return SqlDbType.Variant
        End Select
        Return SqlDbType.Variant
    End Function


    ''' <summary>
    ''' Returns the position code 0 to 18 in the listed order, for example "System.Int32" gives 9;
    ''' any name not listed throws an ArgumentException that quotes the input.
    ''' </summary>
    Private Function TipoDato(ByRef Tipo As String) As Int16
        'Tipos de datos .NET:
        Select Case Tipo
            Case "System.Boolean" 'Boolean
                Return 0
            Case "System.Byte"
                Return 1
            Case "System.Char"
                Return 2
            Case "System.Date"
                Return 3
            Case "System.DateTime"
                Return 4
            Case "System.Decimal"
                Return 5
            Case "System.Double"
                Return 6
            Case "System.Drawing.Bitmap"
                Return 7
            Case "System.Drawing.Icon"
                Return 8
            Case "System.Int32"
                Return 9
            Case "System.Int16"
                Return 10
            Case "System.Int64"
                Return 11
            Case "System.Integer"
                Return 12
            Case "System.IntPtr"
                Return 13
            Case "System.Long"
                Return 14
            Case "System.Object"
                Return 15
            Case "System.Short"
                Return 16
            Case "System.Single"
                Return 17
            Case "System.String"
                Return 18
        End Select
        Throw New ArgumentException("Tipo de dato no reconocido: " & Tipo)
    End Function

    Public Shared Sub EscribeRecurso(ByVal Key As String, ByRef Valor As Object)
        ' A Nothing value is refused with a generic exception and nothing is written.
        If Not Valor Is Nothing Then
            ' Each call recreates zalrera.resources in the current working directory with only
            ' this key, replacing anything written before.
            Dim writer As New ResourceWriter("zalrera.resources") 'Nombre del archivo de recursos
            writer.AddResource(Key, Valor)
            ' Close generates the resource file, so its contents reach disk only here.
            writer.Close()
        Else
            Throw New Exception("Exception Valor Nulo")
        End If

    End Sub



    Public Shared Function LeeRecurso(ByVal Key As String) As Object

        Dim ResourceManagerZalrera As ResourceManager
        Dim ObjetoKey As Object

        ' Reads zalrera.resources from the current working directory, the same file
        ' EscribeRecurso writes. A missing key returns Nothing.
        ResourceManagerZalrera = ResourceManager.CreateFileBasedResourceManager("zalrera", ".", Nothing)
        If Key Is Nothing Then Throw New Exception("Exception Valor Nulo en " & Key)
        ObjetoKey = ResourceManagerZalrera.GetObject(Key)
        ' Closes the resource sets cached for this lookup so the file is not left open between
        ' calls and EscribeRecurso can replace it.
        ResourceManagerZalrera.ReleaseAllResources()
        Return ObjetoKey

    End Function


    ''' <summary>
    ''' Opens the file at the given path directly, so that file must exist; a key that is not found
    ''' returns Nothing.
    ''' </summary>
    Public Shared Function LeeRecurso(ByVal NombreArchivo As String, ByVal Key As String) As Object

        Dim readerErrores As New ResourceReader(NombreArchivo) 'Reader para archivos mensaje errores
        Dim iEnumerator As IDictionaryEnumerator
        Dim ObjetoKey As Object = Nothing


        iEnumerator = readerErrores.GetEnumerator()
        If Key Is Nothing Then Throw New Exception("Exception Valor Nulo en " & Key)
        ' The loop does not stop at a match, so every entry in the file is visited on each lookup.
        Do While iEnumerator.MoveNext()
            If Key = CStr(iEnumerator.Key) Then
                ObjetoKey = iEnumerator.Value
            End If
        Loop
        ' The file is released only after the whole scan has finished.
        readerErrores.Close()
        Return ObjetoKey

    End Function

End Class
#End Region
End Namespace
