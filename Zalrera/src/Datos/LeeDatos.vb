' Runs SQL Server stored procedures over one SqlConnection, building each command's parameters
' from an XML description held either as a string (CadenaXML) or as a file (FicheroXML). The
' constructor requires a connection string, and the XML must be set before a procedure is called,
' because every run goes through ConstruyeParametros to add parameters for the procedure named in
' CommandText. Parameter values come from the XML "value" attribute or, failing that, from the
' caller's ArrayList by position. Results come back as a DataSet, an open SqlDataReader, a list of
' output values, or nothing. Failures are written to the event log by Errores and rethrown
' wrapped.
Imports System.Data.SqlClient
Imports System.Xml

Namespace Datos
    Public Class LeeDatos

        ' Declaraciones
        Private strCadenaXml As String = ""
        ''' <summary>
        ''' Path of the parameter XML file; it is read only when strCadenaXml is empty.
        ''' </summary>
        Private strFicheroXml As String = ""
        ''' <summary>
        ''' Runtime type name, used as the event log source and at the start of logged messages.
        ''' </summary>
        Private strNombreModulo As String = Me.GetType.ToString
        ''' <summary>
        ''' The one connection every method uses; a reader returned by ProcedimientoDr holds it open
        ''' until that reader is closed.
        ''' </summary>
        Private oConexion As SqlConnection
        ''' <summary>
        ''' Checked first by each method that runs a procedure; when True they throw before any
        ''' command is built.
        ''' </summary>
        Private blnDispose As Boolean = False

        ' Datos
        Public Property CadenaConexion() As String
            Get
                ' Before any connection exists, reading ConnectionString on Nothing throws, and
                ' the Catch turns that into "".
                Try
                    Return oConexion.ConnectionString
                Catch
                    Return ""
                End Try
            End Get
            Set(ByVal Value As String)
                ' Each assignment creates a new SqlConnection, which all later calls use.
                oConexion = New SqlConnection(Value)
            End Set
        End Property
        Public Property FicheroXML() As String
            Get
                Return strFicheroXml
            End Get
            Set(ByVal Value As String)
                strFicheroXml = Value
            End Set
        End Property
        Public Property CadenaXML() As String
            Get
                Return strCadenaXml
            End Get
            Set(ByVal Value As String)
                strCadenaXml = Value
            End Set
        End Property

        ' Constructores
        Public Sub New()
            ' Passes Nothing down the chain, which the three-argument constructor rejects with an
            ' exception.
            MyClass.New(Nothing)
        End Sub
        Public Sub New(ByVal CadenaConexion As String)
            MyClass.New(CadenaConexion, Nothing)
        End Sub
        Public Sub New(ByVal CadenaConexion As String, ByVal CadenaXml As String)
            ' Nothing or "" is rejected before any connection object exists, so a constructed
            ' instance always has oConexion set.
            If CadenaConexion Is Nothing OrElse CadenaConexion = "" Then
                Throw New Exception("Cadena de conexión (" & Trim(CadenaConexion) & ") invalida")
            End If

            ' Goes through the property setter, which creates oConexion.
            MyClass.CadenaConexion = CadenaConexion

            ' Nothing is normalised to "" so the Len checks in ConstruyeParametros read zero.
            If CadenaXml Is Nothing OrElse CadenaXml = "" Then
                Me.CadenaXML = ""
            Else
                Me.CadenaXML = CadenaXml
            End If
            ' Always cleared, so a file source must be assigned after construction.
            Me.FicheroXML = ""

            ' GetType returns the runtime type, so a derived class logs under its own name.
            strNombreModulo = Me.GetType.ToString
        End Sub

        'Functions
        Public Function ValidaNombre(ByVal Nombre As String) As Boolean
            ' Accepts 1 to 128 characters; Len(Nothing) is 0, so Nothing also throws here.
            If Len(Nombre) < 1 Or Len(Nombre) > 128 Then
                Throw New Exception("Nombre (" & Trim(Nombre) & ") de procedimiento invalido")
            End If
            Return True
        End Function
        Public Function ProcedimientoDs(ByVal NombreProcedimiento As String, Optional ByVal Parametros As ArrayList = Nothing) As DataSet
            Dim dsDatos As DataSet = Nothing
            Dim oDataAdapter As SqlDataAdapter = Nothing
            Dim comando As SqlCommand = Nothing

            Try
                If blnDispose Then Throw New Exception("Error de objeto")
                If Not ValidaNombre(NombreProcedimiento) Then Exit Function

                ' CommandText must hold the procedure name before ConstruyeParametros runs,
                ' because that name selects the XML entry.
                comando = New SqlCommand(NombreProcedimiento, oConexion)
                comando.CommandType = CommandType.StoredProcedure

                Call ConstruyeParametros(comando, Parametros)
                oDataAdapter = New SqlDataAdapter(comando)
                dsDatos = New DataSet
                ' Fill opens the connection if it is closed and closes it again; each result set
                ' becomes one DataTable.
                oDataAdapter.Fill(dsDatos)
                Return dsDatos
            Catch ex As Exception
                Call Errores(ex)
                ' The original exception is logged first, then kept as InnerException of the
                ' wrapper.
                Throw New Exception("Error en el metodo ProcedimientoDs", ex)
            Finally
                ' Closes the connection and disposes the adapter on success and on failure alike.
                If Not comando Is Nothing AndAlso comando.Connection.State <> ConnectionState.Closed Then
                    comando.Connection.Close()
                End If
                If Not oDataAdapter Is Nothing Then oDataAdapter.Dispose()
            End Try
        End Function
        Public Function ProcedimientoDr(ByVal NombreProcedimiento As String, Optional ByVal Parametros As ArrayList = Nothing) As SqlDataReader
            Dim comando As SqlCommand = Nothing
            Dim oSQLData As SqlDataReader = Nothing
            Try
                If blnDispose Then Throw New Exception("Error de objeto")
                If Not ValidaNombre(NombreProcedimiento) Then Exit Function

                comando = New SqlCommand(NombreProcedimiento, oConexion)
                comando.CommandType = CommandType.StoredProcedure

                Call ConstruyeParametros(comando, Parametros)
                ' The connection stays open on success because the returned reader needs it. It is
                ' closed here only on failure; closing the returned reader closes it once reading is done.
                comando.Connection.Open()
                oSQLData = comando.ExecuteReader(CommandBehavior.CloseConnection)

                Return oSQLData

            Catch ex As Exception
                ' On failure no reader exists to close the connection, so it is closed here;
                ' unlike the other methods, this path does not log through Errores.
                If Not comando Is Nothing Then comando.Connection.Close()
                Throw New Exception("Error en el metodo ProcedimientoDr", ex)
            End Try
        End Function
        Public Function ProcedimientoXML(ByVal Nombre As String, Optional ByVal Parametros As ArrayList = Nothing) As String

            Return "2"

        End Function
        Public Function ProcedimientoSalida(ByVal NombreProcedimiento As String, Optional ByVal Parametros As ArrayList = Nothing) As ArrayList

            Dim comando As SqlCommand = Nothing
            Dim valores As New ArrayList
            Dim parametro As SqlParameter = Nothing

            Try
                ' This method signals a disposed instance with ObjectDisposedException, not a
                ' plain Exception.
                If blnDispose Then Throw New ObjectDisposedException(strNombreModulo, " este objeto de destruye.")

                If Not ValidaNombre(NombreProcedimiento) Then Exit Function

                comando = New SqlCommand(NombreProcedimiento, oConexion)
                comando.CommandType = CommandType.StoredProcedure

                Call ConstruyeParametros(comando, Parametros)

                ' oConexion is the same object as comando.Connection, so the Finally below closes
                ' what this opens.
                oConexion.Open()
                comando.ExecuteNonQuery()

                ' Only Output parameters are collected, in XML order; with @a Input, @b Output and
                ' @c InputOutput the list holds just @b's value. With no Output parameters the
                ' list is empty.
                For Each parametro In comando.Parameters
                    If parametro.Direction = ParameterDirection.Output Then
                        valores.Add(parametro.Value)
                    End If
                Next

                Return valores

            Catch ex As Exception
                Call Errores(ex)
                Throw New Exception("Error ", ex)

            Finally
                ' Runs even when Open failed, so Close must tolerate a connection that never
                ' opened.
                oConexion.Close()

            End Try
        End Function
        Public Function PrimeraFilaTabla(ByVal Tabla As DataTable) As DataRow
            ' Nothing for a missing or empty table, so callers must test the result.
            If Tabla Is Nothing OrElse Tabla.Rows.Count = 0 Then Return Nothing
            Return Tabla.Rows(0)
        End Function
        Public Function ValorColumna(ByVal Tabla As DataTable, ByVal Columna As Integer) As String
            If Tabla Is Nothing OrElse Tabla.Rows.Count = 0 Then Return ""
            ' Column is a zero-based index into the first row; a DBNull value gives "", and an
            ' index out of range throws.
            Return Tabla.Rows(0).Item(Columna).ToString
        End Function
        Public Sub Procedimiento(ByVal NombreProcedimiento As String, Optional ByVal Parametros As ArrayList = Nothing)
            Dim comando As SqlCommand = Nothing

            Try
                If blnDispose Then Throw New Exception("Error de objeto")
                If Not ValidaNombre(NombreProcedimiento) Then Exit Sub

                comando = New SqlCommand(NombreProcedimiento, oConexion)
                comando.CommandType = CommandType.StoredProcedure
                Call ConstruyeParametros(comando, Parametros)

                ' Opened explicitly because ExecuteNonQuery needs an open connection; the Finally
                ' closes it.
                comando.Connection.Open()
                comando.ExecuteNonQuery()
            Catch ex As Exception
                Call Errores(ex)
                Throw New Exception("Error en el metodo Procedimiento", ex)
            Finally
                oConexion.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Replaces the command's parameters with those the XML lists for the procedure, taking
        ''' each value from the XML or from Valores by node position.
        ''' </summary>
        Private Sub ConstruyeParametros(ByRef Comando As SqlCommand, ByRef Valores As ArrayList)
            Dim Xml As New XmlDocument
            ' With no resolver, external DTDs or entities referenced by the XML are not fetched.
            Xml.XmlResolver = Nothing
            ' With no XML source the command keeps its parameters and Valores is ignored.
            If Len(Me.CadenaXML) = 0 And Len(Me.FicheroXML) = 0 Then Exit Sub

            ' Variables necesarias para sacar el procedimiento
            Dim Nombre As String
            Dim Tamaño As Integer
            Dim Tipo As System.Data.SqlDbType
            Dim Nullable As Boolean
            Dim Direccion As System.Data.ParameterDirection
            Dim Presicion, Scala As Byte

            If Len(CadenaXML) > 0 Then
                Try
                    Xml.LoadXml(CadenaXML)
                Catch ex As System.Xml.XmlException
                    Throw ex
                End Try
            End If

            ' CadenaXML wins when both are set; the file is loaded only when the string is empty.
            If Len(CadenaXML) = 0 And Len(FicheroXML) > 0 Then
                Try
                    Xml.Load(FicheroXML)
                Catch ex As System.Xml.XmlException
                    Throw ex
                End Try
            End If

            Const strIzTag As String = "/StoredProcedures/StoredProcedure[@name='"
            Const strDrTag As String = "']/Parameters/Parameter"
            Dim strClave As String
            Dim prmProcedimiento As SqlParameter
            Dim nodo As XmlNode
            Dim valor As Object
            Dim nombreSP As String = Comando.CommandText
            Dim nodosParamatros As XmlNodeList

            ' Limpiamos los parametros
            Comando.Parameters.Clear()

            ' For CommandText "spAlta" the query is
            ' /StoredProcedures/StoredProcedure[@name='spAlta']/Parameters/Parameter; if nothing
            ' matches, the command is left with no parameters.
            strClave = strIzTag & nombreSP & strDrTag
            nodosParamatros = Xml.SelectNodes(strClave)

            Dim indice As Integer
            For Each nodo In nodosParamatros

                Try
                    ' name, size, datatype and direction must be present; a missing attribute
                    ' makes GetNamedItem return Nothing, and the resulting error becomes the
                    ' message for that attribute.
                    Nombre = nodo.Attributes.GetNamedItem("name").Value
                Catch ex As Exception
                    Throw New Exception("Error en el 'nombre' del parametro.")
                End Try
                Try
                    ' A non-numeric size such as "abc" fails CInt and raises the 'tamaño' error.
                    Tamaño = CInt(nodo.Attributes.GetNamedItem("size").Value)
                Catch ex As Exception
                    Throw New Exception("Error en el 'tamaño' del parametro.")
                End Try
                Try
                    Tipo = TipoDatoSQL(nodo.Attributes.GetNamedItem("datatype").Value)
                Catch ex As Exception
                    Throw New Exception("Error en el 'tipo' del parametro.")
                End Try
                Try
                    Direccion = DireccionParametro(nodo.Attributes.GetNamedItem("direction").Value)
                Catch ex As Exception
                    Throw New Exception("Error en la 'dirección' del parametro.")
                End Try

                ' isNullable, precision and scale are optional and fall back to False and 0 when
                ' missing or not convertible.
                Try
                    Nullable = CBool(nodo.Attributes.GetNamedItem("isNullable").Value)
                Catch
                    Nullable = False
                End Try
                Try
                    Presicion = CByte(nodo.Attributes.GetNamedItem("precision").Value)
                Catch
                    Presicion = 0
                End Try
                Try
                    Scala = CByte(nodo.Attributes.GetNamedItem("scale").Value)
                Catch
                    Scala = 0
                End Try
                Try
                    valor = nodo.Attributes.GetNamedItem("value").Value
                Catch ex As Exception
                    ' indice counts every parameter node, not only those taking a caller value;
                    ' with nodes A (has value) and B (no value), B reads Valores(1). A list that
                    ' is too short, or Nothing, raises the error naming the parameter.
                    Try
                        valor = Valores.Item(indice)
                    Catch
                        Throw New Exception("Error en el valor de " & Nombre)
                    End Try
                End Try

                prmProcedimiento = New SqlParameter(Nombre, Tipo, Tamaño)
                prmProcedimiento.Direction = Direccion
                ' Precision and Scale are set only when positive, so omitted attributes keep
                ' SqlParameter's defaults.
                If Presicion > 0 Then prmProcedimiento.Precision = Presicion
                If Scala > 0 Then prmProcedimiento.Scale = Scala
                prmProcedimiento.Value = valor
                Comando.Parameters.Add(prmProcedimiento)

                indice = indice + 1
            Next

        End Sub
        ''' <summary>
        ''' Maps the XML direction names; any other text, including different spelling, yields
        ''' Input.
        ''' </summary>
        Private Function DireccionParametro(ByRef Direction As String) As ParameterDirection
            Select Case Direction
                Case "spParamInput" : Return ParameterDirection.Input
                Case "spParamOutput" : Return ParameterDirection.Output
                Case "spParamReturnValue" : Return ParameterDirection.ReturnValue
                Case "spParamInputOutput" : Return ParameterDirection.InputOutput
                Case Else : Return ParameterDirection.Input
            End Select
        End Function

        ''' <summary>
        ''' Unrecognised type names fall back to Variant, so a misspelled datatype still builds a
        ''' parameter.
        ''' </summary>
        Private Function TipoDatoSQL(ByRef Tipo As String) As System.Data.SqlDbType
            Select Case Tipo
                Case "BigInt" : Return SqlDbType.BigInt
                Case "Binary" : Return SqlDbType.Binary
                Case "Bit" : Return SqlDbType.Bit
                Case "Char" : Return SqlDbType.Char
                Case "DateTime" : Return SqlDbType.DateTime
                Case "Decimal" : Return SqlDbType.Decimal
                Case "Float" : Return SqlDbType.Float
                Case "Image" : Return SqlDbType.Image
                Case "Int" : Return SqlDbType.Int
                Case "Money" : Return SqlDbType.Money
                Case "NChar" : Return SqlDbType.NChar
                Case "NText" : Return SqlDbType.NText
                Case "NVarChar" : Return SqlDbType.NVarChar
                Case "Real" : Return SqlDbType.Real
                Case "SmallDateTime" : Return SqlDbType.SmallDateTime
                Case "SmallInt" : Return SqlDbType.SmallInt
                Case "SmallMoney" : Return SqlDbType.SmallMoney
                Case "Text" : Return SqlDbType.Text
                Case "Timestamp" : Return SqlDbType.Timestamp
                Case "TinyInt" : Return SqlDbType.TinyInt
                Case "UniqueIdentifier" : Return SqlDbType.UniqueIdentifier
                Case "VarBinary" : Return SqlDbType.VarBinary
                Case "VarChar" : Return SqlDbType.VarChar
                Case "Variant" : Return SqlDbType.Variant
                Case Else : Return SqlDbType.Variant
            End Select
        End Function

        ''' <summary>
        ''' Maps .NET type names to Int16 codes 0 to 18; a name not listed ends the function without
        ''' Return, giving 0, the same code as System.Boolean.
        ''' </summary>
        Private Function TipoDato(ByRef Tipo As String) As System.Int16

            Select Case Tipo
                Case "System.Boolean" : Return 0
                Case "System.Byte" : Return 1
                Case "System.Char" : Return 2
                Case "System.Date" : Return 3
                Case "System.DateTime" : Return 4
                Case "System.Decimal" : Return 5
                Case "System.Double" : Return 6
                Case "System.Drawing.Bitmap" : Return 7
                Case "System.Drawing.Icon" : Return 8
                Case "System.Int32" : Return 9
                Case "System.Int32" : Return 10
                Case "System.Int64" : Return 11
                Case "System.Integer" : Return 12
                Case "System.IntPtr" : Return 13
                Case "System.Long" : Return 14
                Case "System.Object" : Return 15
                Case "System.Short" : Return 16
                Case "System.Single" : Return 17
                Case "System.String" : Return 18
                Case Else
            End Select
        End Function

        ''' <summary>
        ''' Builds one message from the module name, source, message, stack trace and failing
        ''' method, and writes it as an Error entry.
        ''' </summary>
        Public Sub Errores(ByRef oExcepcion As System.Exception)

            Try
                Dim strMensaje As String
                With oExcepcion
                    strMensaje = "Error en el modulo: " & strNombreModulo & _
                                 vbNewLine & " Fuente: " & .Source & _
                                 vbNewLine & "Mensage: " & .Message & _
                                 vbNewLine & "Stack  :  " & .StackTrace & _
                                 vbNewLine & "Objeto :  " & _
                                 .TargetSite.ToString
                End With
                ' Any failure while building or writing the entry, such as a Nothing TargetSite,
                ' is swallowed, so logging never replaces the caller's exception.
                EventLog.WriteEntry(strNombreModulo, strMensaje, EventLogEntryType.Error)
            Catch
            End Try
        End Sub

    End Class
End Namespace
