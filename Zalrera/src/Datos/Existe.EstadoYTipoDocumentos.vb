Namespace Datos
''' <summary>
''' Each function opens its own connection from the given connection string, runs one stored
''' procedure and closes the connection again. No connection or command is kept between calls, so
''' the class holds no state and one instance can serve every call.
''' </summary>
Public Class Existe

#Region "AlbaranadoFacturado"

    ''' <summary>
    ''' Averigua si un presupuesto está albaranado y/o facturado y en caso de estarlo da el documento correspondiente
    ''' </summary>
    ''' <param name="Cadena">String con la cadena de conexión</param>
    ''' <param name="Ejercicio">Ejercicio del presupuesto a consultar</param>
    ''' <param name="Centro">Centro contable del presupuesto a consultar</param>
    ''' <param name="Serie">Serie del presupuesto a consultar</param>
    ''' <param name="Numero">Número de presupuesto a consultar</param>
    ''' <param name="Tipo">1 = Sólo albaranes, 2 = sólo facturas, otro valor devuelve cero</param>
    ''' <returns>Número del Documento con el que está relacionado el presupuesto o cero si no está relacionado</returns>

    Public Function PresupuestoAlbaranadoFacturado(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Tipo As Integer) As Integer

        ' Returns only the number of the linked delivery note or invoice. An unlinked quote, a
        ' null output and a Tipo other than 1 or 2 all give zero, and the procedure runs even when
        ' Tipo is neither.
        Dim Conexion As New SqlClient.SqlConnection(Cadena)

        Try
            ' A new connection is always closed at this point, so Open is always attempted. An
            ' SqlException from Open is shown in a message box and then rethrown to the caller.
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch SQLError As SqlClient.SqlException
            MessageBox.Show(SQLError.Message)
            Throw
        End Try

        'Crear comando
        Dim Comando As New SqlClient.SqlCommand

        'Asignamos el comando a la conexión
        Comando.Connection = Conexion

        'Asignamos el Procedimiento Almacenado 
        Comando.CommandText = "dbo.gestion_LeePresupuestoAlbaranadoFacturadoSN"
        ' With CommandType StoredProcedure the parameters are bound by name, so each name below
        ' must match one declared by the procedure.
        Comando.CommandType = CommandType.StoredProcedure

        'Asignamos los parámetros
        Dim ParamEjercicio As New SqlClient.SqlParameter
        ParamEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        ParamEjercicio.Value = Ejercicio
        Comando.Parameters.Add(ParamEjercicio)

        Dim ParamCentro As New SqlClient.SqlParameter
        ParamCentro = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        ParamCentro.Value = Centro
        Comando.Parameters.Add(ParamCentro)

        Dim ParamSerie As New SqlClient.SqlParameter
        ParamSerie = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        ParamSerie.Value = Serie
        Comando.Parameters.Add(ParamSerie)

        Dim ParamNumero As New SqlClient.SqlParameter
        ' Numero is an Integer but is sent as Decimal. Every Integer fits, so nothing is lost on
        ' the way in.
        ParamNumero = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        ParamNumero.Value = Numero
        Comando.Parameters.Add(ParamNumero)

        Dim ParamSerieAlbaran As New SqlClient.SqlParameter
        ParamSerieAlbaran = New SqlClient.SqlParameter("@SerieAlbaran", SqlDbType.Char)
        ' The four spaces are not a real series. With no Size set, a Char parameter takes its size
        ' from its value, so this sizes the returned series to four characters. Shortening this
        ' value shrinks what the output can carry.
        ParamSerieAlbaran.Value = Space(4)
        ParamSerieAlbaran.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(ParamSerieAlbaran)

        Dim ParamNumeroAlbaran As New SqlClient.SqlParameter
        ParamNumeroAlbaran = New SqlClient.SqlParameter("@NumeroAlbaran", SqlDbType.Decimal)
        ' InputOutput parameters also send their value in, so each output starts at zero, which
        ' matches the function's own "not related" result.
        ParamNumeroAlbaran.Value = 0
        ParamNumeroAlbaran.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(ParamNumeroAlbaran)

        Dim ParamSerieFactura As New SqlClient.SqlParameter
        ParamSerieFactura = New SqlClient.SqlParameter("@SerieFactura", SqlDbType.Char)
        ParamSerieFactura.Value = Space(4)
        ParamSerieFactura.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(ParamSerieFactura)

        Dim ParamNumeroFactura As New SqlClient.SqlParameter
        ParamNumeroFactura = New SqlClient.SqlParameter("@NumeroFactura", SqlDbType.Decimal)
        ParamNumeroFactura.Value = 0
        ParamNumeroFactura.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(ParamNumeroFactura)

        Try
            Comando.ExecuteNonQuery()


            'Comprobamos el parámetro que nos interesa 
            PresupuestoAlbaranadoFacturado = 0
            Dim Serie2 As String = ""
            Dim Numero2 As Integer = 0

            ' Tipo 1 reads the delivery note outputs and Tipo 2 the invoice outputs. Any other value
            ' leaves Numero2 at zero.
            Select Case Tipo
                Case 1
                    If IsDBNull(Comando.Parameters("@SerieAlbaran").Value) = False Then
                        Serie2 = Comando.Parameters.Item("@SerieAlbaran").Value
                    End If
                    If IsDBNull(Comando.Parameters("@NumeroAlbaran").Value) = False Then
                        ' The Decimal output is narrowed to Integer by implicit conversion. A fraction
                        ' rounds to the nearest even number (2.5 becomes 2), and a value above
                        ' 2,147,483,647 raises OverflowException.
                        Numero2 = Comando.Parameters.Item("@Numeroalbaran").Value
                    End If
                Case 2
                    If IsDBNull(Comando.Parameters("@SerieFactura").Value) = False Then
                        Serie2 = Comando.Parameters.Item("@SerieFactura").Value
                    End If
                    If IsDBNull(Comando.Parameters("@NumeroFactura").Value) = False Then
                        Numero2 = Comando.Parameters.Item("@NumeroFactura").Value
                    End If
            End Select

            ' A zero here means no linked document, a null output or an unsupported Tipo. The caller
            ' cannot tell these apart.
            PresupuestoAlbaranadoFacturado = Numero2
        Finally
            Conexion.Close()
        End Try

    End Function

    ''' <summary>
    ''' Averigua si un pedido está albaranado y/o facturado y en caso de estarlo da el documento correspondiente
    ''' </summary>
    ''' <param name="Cadena">String con la cadena de conexión</param>
    ''' <param name="Ejercicio">Ejercicio del pedido a consultar</param>
    ''' <param name="Centro">Centro contable del pedido a consultar</param>
    ''' <param name="Serie">Serie del pedido a consultar</param>
    ''' <param name="Numero">Número de pedido a consultar</param>
    ''' <param name="Tipo">1 = Sólo albaranes, 2 = sólo facturas, otro valor devuelve cero</param>
    ''' <returns>Número del Documento con el que está relacionado el pedido o cero si no está relacionado</returns>

    Public Function PedidoAlbaranadoFacturado(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Tipo As Integer) As Integer

        ' Same flow and rules as PresupuestoAlbaranadoFacturado: an SqlException on Open is shown
        ' and rethrown, and zero comes back for no link, a null output or a Tipo other than 1 or 2.
        Dim Conexion As New SqlClient.SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch SQLError As SqlClient.SqlException
            MessageBox.Show(SQLError.Message)
            Throw
        End Try

        'Crear comando
        Dim Comando As New SqlClient.SqlCommand

        'Asignamos el comando a la conexión
        Comando.Connection = Conexion

        'Asignamos el Procedimiento Almacenado 
        Comando.CommandText = "dbo.gestion_LeeAlbaranadoFacturadoSN"
        ' Only the procedure name differs from the quote version. Its outputs are sized and seeded
        ' the same way, so the procedure must declare the same eight parameters.
        Comando.CommandType = CommandType.StoredProcedure

        'Asignamos los parámetros
        Dim ParamEjercicio As New SqlClient.SqlParameter
        ParamEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        ParamEjercicio.Value = Ejercicio
        Comando.Parameters.Add(ParamEjercicio)

        Dim ParamCentro As New SqlClient.SqlParameter
        ParamCentro = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        ParamCentro.Value = Centro
        Comando.Parameters.Add(ParamCentro)

        Dim ParamSerie As New SqlClient.SqlParameter
        ParamSerie = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        ParamSerie.Value = Serie
        Comando.Parameters.Add(ParamSerie)

        Dim ParamNumero As New SqlClient.SqlParameter
        ParamNumero = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        ParamNumero.Value = Numero
        Comando.Parameters.Add(ParamNumero)

        Dim ParamSerieAlbaran As New SqlClient.SqlParameter
        ParamSerieAlbaran = New SqlClient.SqlParameter("@SerieAlbaran", SqlDbType.Char)
        ' Four spaces size the returned Char series to four characters, because Size is taken from
        ' the value.
        ParamSerieAlbaran.Value = Space(4)
        ParamSerieAlbaran.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(ParamSerieAlbaran)

        Dim ParamNumeroAlbaran As New SqlClient.SqlParameter
        ParamNumeroAlbaran = New SqlClient.SqlParameter("@NumeroAlbaran", SqlDbType.Decimal)
        ParamNumeroAlbaran.Value = 0
        ParamNumeroAlbaran.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(ParamNumeroAlbaran)

        Dim ParamSerieFactura As New SqlClient.SqlParameter
        ParamSerieFactura = New SqlClient.SqlParameter("@SerieFactura", SqlDbType.Char)
        ParamSerieFactura.Value = Space(4)
        ParamSerieFactura.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(ParamSerieFactura)

        Dim ParamNumeroFactura As New SqlClient.SqlParameter
        ParamNumeroFactura = New SqlClient.SqlParameter("@NumeroFactura", SqlDbType.Decimal)
        ParamNumeroFactura.Value = 0
        ParamNumeroFactura.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(ParamNumeroFactura)

        Try
            Comando.ExecuteNonQuery()


            'Comprobamos el parámetro que nos interesa 
            PedidoAlbaranadoFacturado = 0
            Dim Serie2 As String = ""
            Dim Numero2 As Integer = 0

            Select Case Tipo
                Case 1
                    If IsDBNull(Comando.Parameters("@SerieAlbaran").Value) = False Then
                        Serie2 = Comando.Parameters.Item("@SerieAlbaran").Value
                    End If
                    If IsDBNull(Comando.Parameters("@NumeroAlbaran").Value) = False Then
                        ' Implicit Decimal to Integer narrowing rounds to the nearest even number, and
                        ' a value above 2,147,483,647 raises OverflowException.
                        Numero2 = Comando.Parameters.Item("@Numeroalbaran").Value
                    End If
                Case 2
                    If IsDBNull(Comando.Parameters("@SerieFactura").Value) = False Then
                        Serie2 = Comando.Parameters.Item("@SerieFactura").Value
                    End If
                    If IsDBNull(Comando.Parameters("@NumeroFactura").Value) = False Then
                        Numero2 = Comando.Parameters.Item("@NumeroFactura").Value
                    End If
            End Select

            PedidoAlbaranadoFacturado = Numero2
        Finally
            Conexion.Close()
        End Try

    End Function

    ''' <summary>
    ''' Averigua si una orden de trabajo está albaranado y/o facturado y en caso de estarlo da el documento correspondiente
    ''' </summary>
    ''' <param name="Cadena">String con la cadena de conexión</param>
    ''' <param name="Ejercicio">Ejercicio de la orden de trabajo a consultar</param>
    ''' <param name="Centro">Centro contable de la orden de trabajo a consultar</param>
    ''' <param name="Serie">Serie de la orden de trabajo a consultar</param>
    ''' <param name="Numero">Número de orden de trabajo a consultar</param>
    ''' <param name="Tipo">1 = Sólo albaranes, 2 = sólo facturas, otro valor devuelve cero</param>
    ''' <returns>Número del Documento con el que está relacionado la orden o cero si no está relacionado</returns>

    Public Function OrdenTrabajoAlbaranadoFacturado(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Tipo As Integer) As Integer

        ' Same flow and rules as PresupuestoAlbaranadoFacturado, applied to a work order. Zero
        ' means no link, a null output or a Tipo other than 1 or 2.
        Dim Conexion As New SqlClient.SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch SQLError As SqlClient.SqlException
            MessageBox.Show(SQLError.Message)
            Throw
        End Try

        'Crear comando
        Dim Comando As New SqlClient.SqlCommand

        'Asignamos el comando a la conexión
        Comando.Connection = Conexion

        'Asignamos el Procedimiento Almacenado 
        Comando.CommandText = "dbo.gestion_LeeOrdenTrabajoAlbaranadoFacturadoSN"
        Comando.CommandType = CommandType.StoredProcedure

        'Asignamos los parámetros
        Dim ParamEjercicio As New SqlClient.SqlParameter
        ParamEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        ParamEjercicio.Value = Ejercicio
        Comando.Parameters.Add(ParamEjercicio)

        Dim ParamCentro As New SqlClient.SqlParameter
        ParamCentro = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        ParamCentro.Value = Centro
        Comando.Parameters.Add(ParamCentro)

        Dim ParamSerie As New SqlClient.SqlParameter
        ParamSerie = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        ParamSerie.Value = Serie
        Comando.Parameters.Add(ParamSerie)

        Dim ParamNumero As New SqlClient.SqlParameter
        ParamNumero = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        ParamNumero.Value = Numero
        Comando.Parameters.Add(ParamNumero)

        Dim ParamSerieAlbaran As New SqlClient.SqlParameter
        ParamSerieAlbaran = New SqlClient.SqlParameter("@SerieAlbaran", SqlDbType.Char)
        ' Four spaces size the returned Char series to four characters, because Size is taken from
        ' the value.
        ParamSerieAlbaran.Value = Space(4)
        ParamSerieAlbaran.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(ParamSerieAlbaran)

        Dim ParamNumeroAlbaran As New SqlClient.SqlParameter
        ParamNumeroAlbaran = New SqlClient.SqlParameter("@NumeroAlbaran", SqlDbType.Decimal)
        ParamNumeroAlbaran.Value = 0
        ParamNumeroAlbaran.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(ParamNumeroAlbaran)

        Dim ParamSerieFactura As New SqlClient.SqlParameter
        ParamSerieFactura = New SqlClient.SqlParameter("@SerieFactura", SqlDbType.Char)
        ParamSerieFactura.Value = Space(4)
        ParamSerieFactura.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(ParamSerieFactura)

        Dim ParamNumeroFactura As New SqlClient.SqlParameter
        ParamNumeroFactura = New SqlClient.SqlParameter("@NumeroFactura", SqlDbType.Decimal)
        ParamNumeroFactura.Value = 0
        ParamNumeroFactura.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(ParamNumeroFactura)

        Try
            Comando.ExecuteNonQuery()


            'Comprobamos el parámetro que nos interesa 
            OrdenTrabajoAlbaranadoFacturado = 0
            Dim Serie2 As String = ""
            Dim Numero2 As Integer = 0

            Select Case Tipo
                Case 1
                    If IsDBNull(Comando.Parameters("@SerieAlbaran").Value) = False Then
                        Serie2 = Comando.Parameters.Item("@SerieAlbaran").Value
                    End If
                    If IsDBNull(Comando.Parameters("@NumeroAlbaran").Value) = False Then
                        ' Implicit Decimal to Integer narrowing rounds to the nearest even number, and
                        ' a value above 2,147,483,647 raises OverflowException.
                        Numero2 = Comando.Parameters.Item("@Numeroalbaran").Value
                    End If
                Case 2
                    If IsDBNull(Comando.Parameters("@SerieFactura").Value) = False Then
                        Serie2 = Comando.Parameters.Item("@SerieFactura").Value
                    End If
                    If IsDBNull(Comando.Parameters("@NumeroFactura").Value) = False Then
                        Numero2 = Comando.Parameters.Item("@NumeroFactura").Value
                    End If
            End Select

            OrdenTrabajoAlbaranadoFacturado = Numero2
        Finally
            Conexion.Close()
        End Try

    End Function

#End Region

#Region "Existe"
    ''' <summary>
    ''' Devuelve el Tipo de Iva del documento
    ''' </summary>
    ''' <param name="Cadena">String con la cadena de conexión</param>
    ''' <param name="Ejercicio">Ejercicio del documento</param>
    ''' <param name="Centro">Centro contable del documento</param>
    ''' <param name="Serie">Serie del documento</param>
    ''' <param name="Tipo">Tipo del documento</param>
    ''' <returns>Tipo de Iva del documento</returns>

    Public Function LeeTipoDocumento(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Tipo As Integer) As Double

        ' No document number is sent. The procedure works from Ejercicio, Centro, Serie and Tipo
        ' alone.
        Dim Conexion As New SqlClient.SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch SQLError As SqlClient.SqlException
            MessageBox.Show(SQLError.Message)
            Throw
        End Try

        'Crear comando
        Dim Comando As New SqlClient.SqlCommand

        'Asignamos el comando a la conexión
        Comando.Connection = Conexion

        'Asignamos el Procedimiento Almacenado 
        Comando.CommandText = "dbo.gestion_LeeTipoDocumento"
        Comando.CommandType = CommandType.StoredProcedure

        'Asignamos los parámetros
        Dim ParamEjercicio As New SqlClient.SqlParameter
        ParamEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        ParamEjercicio.Value = Ejercicio
        Comando.Parameters.Add(ParamEjercicio)

        Dim ParamCentro As New SqlClient.SqlParameter
        ParamCentro = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        ParamCentro.Value = Centro
        Comando.Parameters.Add(ParamCentro)

        Dim ParamSerie As New SqlClient.SqlParameter
        ParamSerie = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        ParamSerie.Value = Serie
        Comando.Parameters.Add(ParamSerie)

        Dim ParamTipo As New SqlClient.SqlParameter
        ParamTipo = New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        ParamTipo.Value = Tipo
        Comando.Parameters.Add(ParamTipo)

        Dim ParamTipoIva As New SqlClient.SqlParameter
        ' @TipoIva is declared as Bit, so the output comes back as a Boolean, not as a numeric VAT
        ' code.
        ParamTipoIva = New SqlClient.SqlParameter("@TipoIva", SqlDbType.Bit)
        ParamTipoIva.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(ParamTipoIva)

        Try
            Comando.ExecuteNonQuery()

            LeeTipoDocumento = 0
            If IsDBNull(Comando.Parameters("@TipoIva").Value) = False Then
                ' Boolean to Double follows Visual Basic rules: True becomes -1 and False becomes 0. A
                ' set bit therefore returns -1, not 1, and a null output returns 0, the same as False.
                LeeTipoDocumento = Comando.Parameters.Item("@TipoIva").Value
            End If
        Finally
            Conexion.Close()
        End Try

    End Function
    ''' <summary>
    ''' Devuelve el cliente del documento
    ''' </summary>
    ''' <param name="Cadena">String con la cadena de conexión</param>
    ''' <param name="Ejercicio">Ejercicio del documento</param>
    ''' <param name="Centro">Centro contable del documento</param>
    ''' <param name="Serie">Serie del documento</param>
    ''' <param name="numero">Numero del documento</param>
    ''' <param name="Tipo">Tipo del documento</param>
    ''' <returns>Cliente del documento</returns>

    Public Function LeeClienteTipoDocumento(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal numero As Integer, ByVal Tipo As Integer) As Integer

        ' Returns zero both when the procedure leaves @Cliente null and when the stored customer
        ' code is zero.
        Dim Conexion As New SqlClient.SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch SQLError As SqlClient.SqlException
            MessageBox.Show(SQLError.Message)
            Throw
        End Try

        'Crear comando
        Dim Comando As New SqlClient.SqlCommand

        'Asignamos el comando a la conexión
        Comando.Connection = Conexion

        'Asignamos el Procedimiento Almacenado 
        Comando.CommandText = "dbo.gestion_LeeClienteTipoDocumento"
        Comando.CommandType = CommandType.StoredProcedure

        'Asignamos los parámetros
        Dim ParamEjercicio As New SqlClient.SqlParameter
        ParamEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        ParamEjercicio.Value = Ejercicio
        Comando.Parameters.Add(ParamEjercicio)

        Dim ParamCentro As New SqlClient.SqlParameter
        ParamCentro = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        ParamCentro.Value = Centro
        Comando.Parameters.Add(ParamCentro)

        Dim ParamSerie As New SqlClient.SqlParameter
        ParamSerie = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        ParamSerie.Value = Serie
        Comando.Parameters.Add(ParamSerie)

        Dim ParamNumero As New SqlClient.SqlParameter
        ParamNumero = New SqlClient.SqlParameter("@numero", SqlDbType.Decimal)
        ParamNumero.Value = numero
        Comando.Parameters.Add(ParamNumero)

        Dim ParamTipo As New SqlClient.SqlParameter
        ParamTipo = New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        ParamTipo.Value = Tipo
        Comando.Parameters.Add(ParamTipo)

        Dim ParamCliente As New SqlClient.SqlParameter
        ' The customer code comes back as Decimal. It is narrowed to Integer after execution.
        ParamCliente = New SqlClient.SqlParameter("@Cliente", SqlDbType.Decimal)
        ParamCliente.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(ParamCliente)

        Try
            Comando.ExecuteNonQuery()

            LeeClienteTipoDocumento = 0
            If IsDBNull(Comando.Parameters("@Cliente").Value) = False Then
                ' Implicit Decimal to Integer narrowing rounds to the nearest even number, and a code
                ' above 2,147,483,647 raises OverflowException.
                LeeClienteTipoDocumento = Comando.Parameters.Item("@Cliente").Value
            End If
        Finally
            Conexion.Close()
        End Try


    End Function
    ''' <summary>
    ''' Devuelve el proveedor del documento
    ''' </summary>
    ''' <param name="Cadena">String con la cadena de conexión</param>
    ''' <param name="Ejercicio">Ejercicio del documento</param>
    ''' <param name="Centro">Centro contable del documento</param>
    ''' <param name="Serie">Serie del documento</param>
    ''' <param name="numero">Numero del documento</param>
    ''' <param name="Tipo">Tipo del documento</param>
    ''' <returns>Proveedor del documento</returns>

    Public Function LeeProveedorTipoDocumento(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal numero As Integer, ByVal Tipo As Integer) As Integer

        ' Same flow as LeeClienteTipoDocumento. Zero comes back both for a null @Proveedor and for
        ' a stored code of zero.
        Dim Conexion As New SqlClient.SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch SQLError As SqlClient.SqlException
            MessageBox.Show(SQLError.Message)
            Throw
        End Try

        'Crear comando
        Dim Comando As New SqlClient.SqlCommand

        'Asignamos el comando a la conexión
        Comando.Connection = Conexion

        'Asignamos el Procedimiento Almacenado 
        Comando.CommandText = "dbo.gestion_LeeProveedorTipoDocumento"
        Comando.CommandType = CommandType.StoredProcedure

        'Asignamos los parámetros
        Dim ParamEjercicio As New SqlClient.SqlParameter
        ParamEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        ParamEjercicio.Value = Ejercicio
        Comando.Parameters.Add(ParamEjercicio)

        Dim ParamCentro As New SqlClient.SqlParameter
        ParamCentro = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        ParamCentro.Value = Centro
        Comando.Parameters.Add(ParamCentro)

        Dim ParamSerie As New SqlClient.SqlParameter
        ParamSerie = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        ParamSerie.Value = Serie
        Comando.Parameters.Add(ParamSerie)

        Dim ParamNumero As New SqlClient.SqlParameter
        ParamNumero = New SqlClient.SqlParameter("@numero", SqlDbType.Decimal)
        ParamNumero.Value = numero
        Comando.Parameters.Add(ParamNumero)

        Dim ParamTipo As New SqlClient.SqlParameter
        ParamTipo = New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        ParamTipo.Value = Tipo
        Comando.Parameters.Add(ParamTipo)

        Dim ParamProveedor As New SqlClient.SqlParameter
        ParamProveedor = New SqlClient.SqlParameter("@Proveedor", SqlDbType.Decimal)
        ParamProveedor.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(ParamProveedor)

        Try
            Comando.ExecuteNonQuery()

            LeeProveedorTipoDocumento = 0
            If IsDBNull(Comando.Parameters("@Proveedor").Value) = False Then
                ' Implicit Decimal to Integer narrowing rounds to the nearest even number, and a code
                ' above 2,147,483,647 raises OverflowException.
                LeeProveedorTipoDocumento = Comando.Parameters.Item("@Proveedor").Value
            End If
        Finally
            Conexion.Close()
        End Try


    End Function
    ''' <summary>
    ''' función que nos devuelve si Existe una incidencia relacionada con el albarán
    ''' </summary>
    ''' <param name="Cadena">Cadena de Conexión</param>
    ''' <param name="Ejercicio">Ejercicio del documento</param>
    ''' <param name="Centro">Centro del documento</param>
    ''' <param name="Serie">Serie del documento</param>
    ''' <param name="Numero">Número del documento</param>
    ''' <returns>Código de la incidencia</returns>

    Public Function LeeIncidenciaCliente(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer

        ' The incidence code comes back as the procedure's RETURN value, not as an output
        ' parameter. SQL Server return values are int and default to zero when the procedure ends
        ' without an explicit RETURN value, so that case also gives zero.
        Dim Conexion As New SqlClient.SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch SQLError As SqlClient.SqlException
            MessageBox.Show(SQLError.Message)
            Throw
        End Try

        'Crear comando
        Dim Comando As New SqlClient.SqlCommand

        'Asignamos el comando a la conexión
        Comando.Connection = Conexion

        'Asignamos el Procedimiento Almacenado 
        Comando.CommandText = "dbo.gestion_LeeDocumentoIncidenciaCliente"
        Comando.CommandType = CommandType.StoredProcedure

        'Asignamos los parámetros

        'Parámetro del ejercicio
        Dim ParamEjercicio As New SqlClient.SqlParameter
        ParamEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        ParamEjercicio.Value = Ejercicio
        Comando.Parameters.Add(ParamEjercicio)

        'Parámetro del centro
        Dim ParamCentro As New SqlClient.SqlParameter
        ParamCentro = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        ParamCentro.Value = Centro
        Comando.Parameters.Add(ParamCentro)

        'Parámetro de la serie
        Dim ParamSerie As New SqlClient.SqlParameter
        ParamSerie = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        ParamSerie.Value = Serie
        Comando.Parameters.Add(ParamSerie)

        'Parámetro del numero
        Dim ParamNumero As New SqlClient.SqlParameter
        ParamNumero = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        ParamNumero.Value = Numero
        Comando.Parameters.Add(ParamNumero)

        'Asignamos el Valor de Retorno de la Función 
        Dim Codigo As New SqlClient.SqlParameter
        ' Declared as Decimal although a RETURN value is always an int. It is converted after
        ' execution.
        Codigo = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        Codigo.Direction = ParameterDirection.ReturnValue

        ' The value read after execution goes through CInt, so any int code, 40,000 too, fits the
        ' Integer result.
        Comando.Parameters.Add(Codigo)

        Try
            'Ejecutamos el comando
            Comando.ExecuteNonQuery()

            'Devolvemos el Valor 
            LeeIncidenciaCliente = CInt(Comando.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try


    End Function
    ''' <summary>
    ''' función que nos devuelve el tipo de IVA de un cliente o cero si no existe
    ''' </summary>
    ''' <param name="Cadena">Cadena de Conexión</param>
    ''' <param name="Codigo">Codigo del cliente</param>
    ''' <returns>Código del IVA</returns>

    Public Function LeeTipoIvaCliente(ByVal Cadena As String, ByVal Codigo As Integer) As Integer

        ' Only the customer code is sent. Zero comes back when @TipoIva is null.
        Dim Conexion As New SqlClient.SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch SQLError As SqlClient.SqlException
            MessageBox.Show(SQLError.Message)
            Throw
        End Try

        'Crear comando
        Dim Comando As New SqlClient.SqlCommand

        'Asignamos el comando a la conexión
        Comando.Connection = Conexion

        'Asignamos el Procedimiento Almacenado 
        Comando.CommandText = "dbo.gestion_LeeTipoIvaCliente"
        Comando.CommandType = CommandType.StoredProcedure

        'Asignamos los parámetros

        'Parámetro del codigo
        Dim ParamCliente As New SqlClient.SqlParameter
        ' Codigo is an Integer sent as Decimal, so every value fits.
        ParamCliente = New SqlClient.SqlParameter("@Codigo", SqlDbType.Decimal)
        ParamCliente.Value = Codigo
        Comando.Parameters.Add(ParamCliente)

        'Asignamos el Valor de Retorno del Parámetro 
        Dim TipoIva As New SqlClient.SqlParameter
        TipoIva = New SqlClient.SqlParameter("@TipoIva", SqlDbType.Int)
        TipoIva.Direction = ParameterDirection.InputOutput

        Comando.Parameters.Add(TipoIva)

        Try
            'Ejecutamos el comando
            Comando.ExecuteNonQuery()

            'Devolvemos el Valor 
            LeeTipoIvaCliente = 0
            If IsDBNull(Comando.Parameters("@TipoIva").Value) = False Then
                ' CInt keeps the whole int range of the VAT code.
                LeeTipoIvaCliente = CInt(Comando.Parameters.Item("@TipoIva").Value)
            End If
        Finally
            Conexion.Close()
        End Try


    End Function
    ''' <summary>
    ''' función que nos devuelve el tipo de IVA de un Proveedor o cero si no existe
    ''' </summary>
    ''' <param name="Cadena">Cadena de Conexión</param>
    ''' <param name="Codigo">Codigo del proveedor</param>
    ''' <returns>Código del IVA</returns>

    Public Function LeeTipoIvaProveedor(ByVal Cadena As String, ByVal Codigo As Integer) As Integer

        ' Same flow as LeeTipoIvaCliente, applied to a supplier code. Zero comes back when
        ' @TipoIva is null.
        Dim Conexion As New SqlClient.SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch SQLError As SqlClient.SqlException
            MessageBox.Show(SQLError.Message)
            Throw
        End Try

        'Crear comando
        Dim Comando As New SqlClient.SqlCommand

        'Asignamos el comando a la conexión
        Comando.Connection = Conexion

        'Asignamos el Procedimiento Almacenado 
        Comando.CommandText = "dbo.gestion_LeeTipoIvaProveedor"
        Comando.CommandType = CommandType.StoredProcedure

        'Asignamos los parámetros

        'Parámetro del codigo
        Dim ParamProveedor As New SqlClient.SqlParameter
        ParamProveedor = New SqlClient.SqlParameter("@Codigo", SqlDbType.Decimal)
        ParamProveedor.Value = Codigo
        Comando.Parameters.Add(ParamProveedor)

        'Asignamos el Valor de Retorno del Parámetro 
        Dim TipoIva As New SqlClient.SqlParameter
        TipoIva = New SqlClient.SqlParameter("@TipoIva", SqlDbType.Int)
        TipoIva.Direction = ParameterDirection.InputOutput

        Comando.Parameters.Add(TipoIva)

        Try
            'Ejecutamos el comando
            Comando.ExecuteNonQuery()

            'Devolvemos el Valor 
            LeeTipoIvaProveedor = 0
            If IsDBNull(Comando.Parameters("@TipoIva").Value) = False Then
                ' CInt keeps the whole int range of the VAT code.
                LeeTipoIvaProveedor = CInt(Comando.Parameters.Item("@TipoIva").Value)
            End If
        Finally
            Conexion.Close()
        End Try


    End Function
    ''' <summary>
    ''' función que nos devuelve el agente de un documento
    ''' </summary>
    ''' <param name="Cadena">Cadena de Conexión</param>
    ''' <param name="Ejercicio">Ejercicio del documento</param>
    ''' <param name="Centro">Centro del documento</param>
    ''' <param name="Serie">Serie del documento</param>
    ''' <param name="Numero">Número del documento</param>
    ''' <returns>Agente del documento</returns>

    Public Function LeeGestionAgente(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer

        ' The sales agent comes back as the procedure's RETURN value. A procedure that ends
        ' without an explicit RETURN value gives zero.
        Dim Conexion As New SqlClient.SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch SQLError As SqlClient.SqlException
            MessageBox.Show(SQLError.Message)
            Throw
        End Try

        'Crear comando
        Dim Comando As New SqlClient.SqlCommand

        'Asignamos el comando a la conexión
        Comando.Connection = Conexion

        'Asignamos el Procedimiento Almacenado 
        Comando.CommandText = "dbo.gestion_LeeDocumentoGestionAgente"
        Comando.CommandType = CommandType.StoredProcedure

        'Asignamos los parámetros

        'Parámetro del ejercicio
        Dim ParamEjercicio As New SqlClient.SqlParameter
        ParamEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        ParamEjercicio.Value = Ejercicio
        Comando.Parameters.Add(ParamEjercicio)

        'Parámetro del centro
        Dim ParamCentro As New SqlClient.SqlParameter
        ParamCentro = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        ParamCentro.Value = Centro
        Comando.Parameters.Add(ParamCentro)

        'Parámetro de la serie
        Dim ParamSerie As New SqlClient.SqlParameter
        ParamSerie = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        ParamSerie.Value = Serie
        Comando.Parameters.Add(ParamSerie)

        'Parámetro del numero
        Dim ParamNumero As New SqlClient.SqlParameter
        ParamNumero = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        ParamNumero.Value = Numero
        Comando.Parameters.Add(ParamNumero)

        'Asignamos el Valor de Retorno de la Función 
        Dim Agente As New SqlClient.SqlParameter
        Agente = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        Agente.Direction = ParameterDirection.ReturnValue

        ' The value read after execution goes through CInt, so any int agent code fits the
        ' Integer result.
        Comando.Parameters.Add(Agente)

        Try
            'Ejecutamos el comando
            Comando.ExecuteNonQuery()

            'Devolvemos el Valor 
            LeeGestionAgente = CInt(Comando.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try


    End Function
    ''' <summary>
    ''' función que nos devuelve la entrada de almacén de un documento
    ''' </summary>
    ''' <param name="Cadena">Cadena de Conexión</param>
    ''' <param name="Ejercicio">Ejercicio del documento</param>
    ''' <param name="Centro">Centro del documento</param>
    ''' <param name="Serie">Serie del documento</param>
    ''' <param name="Numero">Número del documento</param>
    ''' <returns>Entrada de almacén del documento</returns>

    Public Function LeeEntradaAlmacen(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer

        ' The warehouse entry comes back as the procedure's RETURN value, held in the parameter
        ' named Agente. A procedure that ends without an explicit RETURN value gives zero.
        Dim Conexion As New SqlClient.SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch SQLError As SqlClient.SqlException
            MessageBox.Show(SQLError.Message)
            Throw
        End Try

        'Crear comando
        Dim Comando As New SqlClient.SqlCommand

        'Asignamos el comando a la conexión
        Comando.Connection = Conexion

        'Asignamos el Procedimiento Almacenado 
        Comando.CommandText = "dbo.gestion_LeeEntradaAlmacen"
        Comando.CommandType = CommandType.StoredProcedure

        'Asignamos los parámetros

        'Parámetro del ejercicio
        Dim ParamEjercicio As New SqlClient.SqlParameter
        ParamEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        ParamEjercicio.Value = Ejercicio
        Comando.Parameters.Add(ParamEjercicio)

        'Parámetro del centro
        Dim ParamCentro As New SqlClient.SqlParameter
        ParamCentro = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        ParamCentro.Value = Centro
        Comando.Parameters.Add(ParamCentro)

        'Parámetro de la serie
        Dim ParamSerie As New SqlClient.SqlParameter
        ParamSerie = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        ParamSerie.Value = Serie
        Comando.Parameters.Add(ParamSerie)

        'Parámetro del numero
        Dim ParamNumero As New SqlClient.SqlParameter
        ParamNumero = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        ParamNumero.Value = Numero
        Comando.Parameters.Add(ParamNumero)

        'Asignamos el Valor de Retorno de la Función 
        Dim Agente As New SqlClient.SqlParameter
        Agente = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        Agente.Direction = ParameterDirection.ReturnValue

        ' The procedure returns 1 when the entry exists and 0 when not; the value is read with
        ' CInt.
        Comando.Parameters.Add(Agente)

        Try
            'Ejecutamos el comando
            Comando.ExecuteNonQuery()

            'Devolvemos el Valor 
            LeeEntradaAlmacen = CInt(Comando.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try


    End Function

#End Region

End Class
End Namespace
