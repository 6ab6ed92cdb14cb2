' Reads single values for a customer or supplier through SQL Server stored procedures: an agent
' code, an agent commission, a payment-method code, a carrier code, a discount and a
' prompt-payment discount, plus yearly totals of quotes and orders. Every function follows the
' same sequence: build a fresh SqlConnection from the connection string Cadena, open it, set up a
' StoredProcedure command with input keys and one InputOutput result parameter, run
' ExecuteNonQuery, copy the result unless it is DBNull, and close the connection in Finally. No
' state is shared between calls, since each function creates and closes its own connection, so the
' functions can be called in any order.
Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Existe

    Public Function LeeCodigoAgente(ByVal Cadena As String, ByVal CodigoCliente As Integer) As Integer
        ' The connection string is parsed when the SqlConnection is built, outside the Try, so a
        ' malformed Cadena throws its ArgumentException here with no message box shown.
        Dim cn As New SqlConnection(Cadena)
        ' A newly built SqlConnection is Closed, so the State test always leads to Open in these
        ' functions; only SqlException is caught, and any other failure of Open, such as an
        ' InvalidOperationException, goes straight to the caller with no message.
        Try
            'Abro la conexión en caso de que no lo esté
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch myerror As SqlException
            ' When Open fails, the message is shown and the SqlException is then passed on to the
            ' caller.
            MessageBox.Show(myerror.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        ' The procedure is called by name, so each parameter name added below must match a
        ' parameter the procedure declares, or execution fails with a SqlException.
        cmd.CommandText = "dbo.gestion_LeeAgente1"
        cmd.CommandType = CommandType.StoredProcedure

        ' Parámetros del procedimiento almacenado
        ' Codigo
        Dim prmCliente As New SqlParameter("@Codigo", SqlDbType.Decimal)
        ' @Codigo is typed Decimal while the key is an Integer; the conversion loses nothing, so a
        ' key of 1234 is sent as 1234.
        prmCliente.Value = CodigoCliente
        cmd.Parameters.Add(prmCliente)
        ' Codigo de agente
        Dim prmAgente1 As New SqlParameter("@Agente1", SqlDbType.Int)
        prmAgente1.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmAgente1)

        ' Default result, kept when the procedure leaves the output NULL.
        Dim CodigoAgente As Integer = 0
        Try
            ' Output parameter values are available once ExecuteNonQuery returns; if it throws,
            ' the read below is skipped and the exception passes through Finally to the caller.
            cmd.ExecuteNonQuery()

            ' CInt on DBNull.Value would throw InvalidCastException, so this test is what turns a
            ' NULL agent into the default 0.
            If Not IsDBNull(cmd.Parameters("@Agente1").Value) Then
                ' CInt keeps the whole Int range of the agent code.
                CodigoAgente = CInt(cmd.Parameters("@Agente1").Value)
            End If
        Finally
            ' Runs on success and on failure, so the connection opened above is closed in both
            ' cases.
            cn.Close()
        End Try

        Return CodigoAgente

    End Function
    Public Function LeeCodigoAgenteProveedor(ByVal Cadena As String, ByVal CodigoCliente As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)
        Try
            'Abro la conexión en caso de que no lo esté
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch myerror As SqlException
            ' The message box blocks until it is dismissed; the bare Throw then rethrows the same
            ' SqlException with its original stack trace.
            MessageBox.Show(myerror.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_LeeAgente1Proveedor"
        cmd.CommandType = CommandType.StoredProcedure

        ' Parámetros del procedimiento almacenado
        ' Codigo
        Dim prmCliente As New SqlParameter("@Codigo", SqlDbType.Decimal)
        prmCliente.Value = CodigoCliente
        cmd.Parameters.Add(prmCliente)
        ' Codigo de agente
        Dim prmAgente1 As New SqlParameter("@Agente1", SqlDbType.Int)
        prmAgente1.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmAgente1)

        ' Stays 0 when the supplier procedure returns NULL in @Agente1.
        Dim CodigoAgente As Integer = 0
        Try
            cmd.ExecuteNonQuery()

            If Not IsDBNull(cmd.Parameters("@Agente1").Value) Then
                CodigoAgente = CInt(cmd.Parameters("@Agente1").Value)
            End If
        Finally
            ' Closed whether or not ExecuteNonQuery throws.
            cn.Close()
        End Try

        Return CodigoAgente

    End Function
    Public Function LeeComisionAgente1(ByVal Cadena As String, ByVal Codigo As Integer) As Double
        Dim cn As New SqlConnection(Cadena)
        Try
            'Abro la conexión en caso de que no lo esté
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch myerror As SqlException
            MessageBox.Show(myerror.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_LeeComisionAgente"
        cmd.CommandType = CommandType.StoredProcedure

        ' Parámetros del procedimiento almacenado
        ' Codigo
        Dim prmCliente As New SqlParameter("@Codigo", SqlDbType.Int)
        ' @Codigo is Int here, so Codigo is sent with no type conversion.
        prmCliente.Value = Codigo
        cmd.Parameters.Add(prmCliente)
        ' Comision
        Dim prmComision As New SqlParameter("@Comision", SqlDbType.Float)
        prmComision.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmComision)

        ' Holds the commission value rather than a code, and it remains 0.0 when @Comision is
        ' NULL.
        Dim CodigoComision As Double = 0
        Try
            ' On failure the Finally closes the connection and no default is returned; the
            ' exception reaches the caller.
            cmd.ExecuteNonQuery()

            If Not IsDBNull(cmd.Parameters("@Comision").Value) Then
                ' CDbl keeps the Float as it is, so a commission of 4.75 comes back as 4.75. The
                ' discount reads further down do the same.
                CodigoComision = CDbl(cmd.Parameters("@Comision").Value)
            End If
        Finally
            cn.Close()
        End Try

        Return CodigoComision

    End Function
    ''' <summary>
    ''' Same steps as LeeComisionAgente1, but against dbo.gestion_LeeComisionAgenteProveedor, with
    ''' an Int key and a Float result that defaults to 0.
    ''' </summary>
    Public Function LeeComisionAgente1Proveedor(ByVal Cadena As String, ByVal Codigo As Integer) As Double
        Dim cn As New SqlConnection(Cadena)
        Try
            'Abro la conexión en caso de que no lo esté
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch myerror As SqlException
            MessageBox.Show(myerror.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_LeeComisionAgenteProveedor"
        cmd.CommandType = CommandType.StoredProcedure

        ' Parámetros del procedimiento almacenado
        ' Codigo
        Dim prmCliente As New SqlParameter("@Codigo", SqlDbType.Int)
        prmCliente.Value = Codigo
        cmd.Parameters.Add(prmCliente)
        ' Comision
        Dim prmComision As New SqlParameter("@Comision", SqlDbType.Float)
        prmComision.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmComision)

        ' Stays 0.0 when the supplier procedure returns NULL in @Comision.
        Dim CodigoComision As Double = 0
        Try
            cmd.ExecuteNonQuery()

            ' The DBNull test is needed because CDbl on DBNull.Value throws InvalidCastException.
            If Not IsDBNull(cmd.Parameters("@Comision").Value) Then
                CodigoComision = CDbl(cmd.Parameters("@Comision").Value)
            End If
        Finally
            cn.Close()
        End Try

        Return CodigoComision

    End Function

    Public Function LeeFpagoCliente(ByVal Cadena As String, ByVal CodigoCliente As Integer, ByVal Modo As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)
        Try
            'Abro la conexión en caso de que no lo esté
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch myerror As SqlException
            MessageBox.Show(myerror.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_LeeFpagoCliente"
        cmd.CommandType = CommandType.StoredProcedure

        ' Parámetros del procedimiento almacenado
        ' Codigo
        Dim prmCliente As New SqlParameter("@Codigo", SqlDbType.Decimal)
        prmCliente.Value = CodigoCliente
        cmd.Parameters.Add(prmCliente)
        ' Forma de pago
        Dim prmFpago As New SqlParameter("@FPago", SqlDbType.Int)
        prmFpago.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmFpago)

        ' @modo is added after the output parameter; for a StoredProcedure command SqlClient sends
        ' the parameters by name, so the order of the Add calls does not affect binding.
        Dim prmModo As New SqlParameter("@modo", SqlDbType.Int)
        prmModo.Value = Modo
        cmd.Parameters.Add(prmModo)
        ' Returned as is if @FPago comes back NULL.
        Dim CodigoFPago As Integer = 0
        Try
            ' Any SqlException from the procedure is not shown in a message box here, unlike a
            ' failure to open; it passes to the caller.
            cmd.ExecuteNonQuery()

            If Not IsDBNull(cmd.Parameters("@FPago").Value) Then
                ' CInt keeps the whole Int range, as for the agent code.
                CodigoFPago = CInt(cmd.Parameters("@FPago").Value)
            End If
        Finally
            cn.Close()
        End Try

        Return CodigoFPago

    End Function
    Public Function LeeFpagoProveedor(ByVal Cadena As String, ByVal CodigoCliente As Integer, ByVal Modo As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)
        Try
            'Abro la conexión en caso de que no lo esté
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch myerror As SqlException
            MessageBox.Show(myerror.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_LeeFpagoProveedor"
        cmd.CommandType = CommandType.StoredProcedure

        ' Parámetros del procedimiento almacenado
        ' Codigo
        Dim prmCliente As New SqlParameter("@Codigo", SqlDbType.Decimal)
        prmCliente.Value = CodigoCliente
        cmd.Parameters.Add(prmCliente)
        ' Forma de pago
        Dim prmFpago As New SqlParameter("@FPago", SqlDbType.Int)
        prmFpago.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmFpago)

        ' Modo is passed through without a range check, so any Integer, including 0 or a negative
        ' number, reaches the procedure.
        Dim prmModo As New SqlParameter("@modo", SqlDbType.Int)
        prmModo.Value = Modo
        cmd.Parameters.Add(prmModo)

        ' Default result for a NULL @FPago.
        Dim CodigoFPago As Integer = 0
        Try
            cmd.ExecuteNonQuery()

            If Not IsDBNull(cmd.Parameters("@FPago").Value) Then
                CodigoFPago = CInt(cmd.Parameters("@FPago").Value)
            End If
        Finally
            cn.Close()
        End Try

        Return CodigoFPago

    End Function
    Public Function LeeAgenciaTransporteCliente(ByVal Cadena As String, ByVal CodigoCliente As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)
        Try
            'Abro la conexión en caso de que no lo esté
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch myerror As SqlException
            MessageBox.Show(myerror.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_LeeAgenciaTransporteCliente"
        cmd.CommandType = CommandType.StoredProcedure

        ' Parámetros del procedimiento almacenado
        ' Codigo
        Dim prmCliente As New SqlParameter("@Codigo", SqlDbType.Decimal)
        prmCliente.Value = CodigoCliente
        cmd.Parameters.Add(prmCliente)
        ' Agencia de transporte
        Dim prmAgencia As New SqlParameter("@Agencia", SqlDbType.Int)
        prmAgencia.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmAgencia)

        ' Stays 0 when no carrier value comes back.
        Dim CodigoAgencia As Integer = 0
        Try
            cmd.ExecuteNonQuery()

            If Not IsDBNull(cmd.Parameters("@Agencia").Value) Then
                ' CInt keeps the whole Int range of the carrier code.
                CodigoAgencia = CInt(cmd.Parameters("@Agencia").Value)
            End If
        Finally
            ' Closed on both the normal and the exception path.
            cn.Close()
        End Try

        Return CodigoAgencia

    End Function
    Public Function LeeAgenciaTransporteProveedor(ByVal Cadena As String, ByVal CodigoCliente As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)
        Try
            'Abro la conexión en caso de que no lo esté
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch myerror As SqlException
            MessageBox.Show(myerror.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_LeeAgenciaTransporteProveedor"
        cmd.CommandType = CommandType.StoredProcedure

        ' Parámetros del procedimiento almacenado
        ' Codigo
        Dim prmCliente As New SqlParameter("@Codigo", SqlDbType.Decimal)
        prmCliente.Value = CodigoCliente
        cmd.Parameters.Add(prmCliente)
        ' Agencia de transporte
        Dim prmAgencia As New SqlParameter("@Agencia", SqlDbType.Int)
        prmAgencia.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmAgencia)

        Dim CodigoAgencia As Integer = 0
        Try
            cmd.ExecuteNonQuery()

            ' CInt would throw on DBNull.Value, so the NULL case is filtered out first and keeps
            ' the default 0.
            If Not IsDBNull(cmd.Parameters("@Agencia").Value) Then
                CodigoAgencia = CInt(cmd.Parameters("@Agencia").Value)
            End If
        Finally
            cn.Close()
        End Try

        Return CodigoAgencia

    End Function
    Public Function LeeDtoCliente(ByVal Cadena As String, ByVal CodigoCliente As Integer) As Double
        Dim cn As New SqlConnection(Cadena)
        Try
            'Abro la conexión en caso de que no lo esté
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch myerror As SqlException
            MessageBox.Show(myerror.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_LeeDtoCliente"
        cmd.CommandType = CommandType.StoredProcedure

        ' Parámetros del procedimiento almacenado
        ' Codigo
        Dim prmCliente As New SqlParameter("@Codigo", SqlDbType.Decimal)
        prmCliente.Value = CodigoCliente
        cmd.Parameters.Add(prmCliente)
        ' Descuento
        Dim prmDto As New SqlParameter("@Dto", SqlDbType.Float)
        prmDto.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmDto)

        ' Stays 0.0 when @Dto is NULL, so a NULL discount and a stored zero look the same to
        ' callers.
        Dim Dto As Double = 0
        Try
            ' Exceptions here skip the read; Finally still closes the connection.
            cmd.ExecuteNonQuery()

            If Not IsDBNull(cmd.Parameters("@Dto").Value) Then
                ' @Dto is a Float and CDbl keeps it as it is, so a discount of 7.5 comes back as 7.5.
                Dto = CDbl(cmd.Parameters("@Dto").Value)
            End If
        Finally
            cn.Close()
        End Try

        Return Dto

    End Function
    ''' <summary>
    ''' Same steps as LeeDtoCliente, but against dbo.gestion_LeeDtoProveedor.
    ''' </summary>
    Public Function LeeDtoProveedor(ByVal Cadena As String, ByVal CodigoCliente As Integer) As Double
        Dim cn As New SqlConnection(Cadena)
        Try
            'Abro la conexión en caso de que no lo esté
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch myerror As SqlException
            MessageBox.Show(myerror.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_LeeDtoProveedor"
        cmd.CommandType = CommandType.StoredProcedure

        ' Parámetros del procedimiento almacenado
        ' Codigo
        Dim prmCliente As New SqlParameter("@Codigo", SqlDbType.Decimal)
        prmCliente.Value = CodigoCliente
        cmd.Parameters.Add(prmCliente)
        ' Descuento
        Dim prmDto As New SqlParameter("@Dto", SqlDbType.Float)
        prmDto.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmDto)

        ' Stays 0.0 when the supplier procedure returns NULL in @Dto.
        Dim Dto As Double = 0
        Try
            cmd.ExecuteNonQuery()

            If Not IsDBNull(cmd.Parameters("@Dto").Value) Then
                ' @Dto is a Float, so CDbl returns it unchanged, e.g. 12.5 stays 12.5.
                Dto = CDbl(cmd.Parameters("@Dto").Value)
            End If
        Finally
            cn.Close()
        End Try

        Return Dto

    End Function
    Public Function LeeDtoppCliente(ByVal Cadena As String, ByVal CodigoCliente As Integer) As Double
        Dim cn As New SqlConnection(Cadena)
        Try
            'Abro la conexión en caso de que no lo esté
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch myerror As SqlException
            MessageBox.Show(myerror.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_LeeDtoppCliente"
        cmd.CommandType = CommandType.StoredProcedure

        ' Parámetros del procedimiento almacenado
        ' Codigo
        Dim prmCliente As New SqlParameter("@Codigo", SqlDbType.Decimal)
        prmCliente.Value = CodigoCliente
        cmd.Parameters.Add(prmCliente)
        ' Descuento por pronto pago
        Dim prmDtopp As New SqlParameter("@Dtopp", SqlDbType.Float)
        prmDtopp.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmDtopp)

        ' Default returned for a NULL @Dtopp.
        Dim Dtopp As Double = 0
        Try
            cmd.ExecuteNonQuery()

            If Not IsDBNull(cmd.Parameters("@Dtopp").Value) Then
                ' Kept as it is, like the @Dto read: a value of 2.5 comes back as 2.5.
                Dtopp = CDbl(cmd.Parameters("@Dtopp").Value)
            End If
        Finally
            cn.Close()
        End Try

        Return Dtopp

    End Function
    ''' <summary>
    ''' Same steps as LeeDtoppCliente, but against dbo.gestion_LeeDtoppProveedor.
    ''' </summary>
    Public Function LeeDtoppProveedor(ByVal Cadena As String, ByVal CodigoCliente As Integer) As Double
        Dim cn As New SqlConnection(Cadena)
        Try
            'Abro la conexión en caso de que no lo esté
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch myerror As SqlException
            MessageBox.Show(myerror.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_LeeDtoppProveedor"
        cmd.CommandType = CommandType.StoredProcedure

        ' Parámetros del procedimiento almacenado
        ' Codigo
        Dim prmCliente As New SqlParameter("@Codigo", SqlDbType.Decimal)
        prmCliente.Value = CodigoCliente
        cmd.Parameters.Add(prmCliente)
        ' Descuento por pronto pago
        Dim prmDtopp As New SqlParameter("@Dtopp", SqlDbType.Float)
        prmDtopp.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmDtopp)

        ' Stays 0.0 when the supplier procedure returns NULL in @Dtopp.
        Dim Dtopp As Double = 0
        Try
            cmd.ExecuteNonQuery()

            If Not IsDBNull(cmd.Parameters("@Dtopp").Value) Then
                ' Read only after the DBNull test, which avoids the InvalidCastException that CDbl
                ' raises on DBNull.Value.
                Dtopp = CDbl(cmd.Parameters("@Dtopp").Value)
            End If
        Finally
            cn.Close()
        End Try

        Return Dtopp

    End Function
    Public Function LeeImporteTotalPresupuestos(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Cliente As Integer, ByVal Importe As Double) As Double
        Dim cn As New SqlConnection(Cadena)
        Try
            'Abro la conexión en caso de que no lo esté
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch myerror As SqlException
            MessageBox.Show(myerror.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_ImporteTotalPresupuestos"
        cmd.CommandType = CommandType.StoredProcedure

        ' Parámetros del procedimiento almacenado
        ' Ejercicio
        Dim prmEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ' Ejercicio is sent as given, with no range check.
        prmEjercicio.Value = Ejercicio
        cmd.Parameters.Add(prmEjercicio)
        ' Cliente
        Dim prmCliente As New SqlParameter("@Cliente", SqlDbType.Int)
        ' IIf evaluates both branches and returns Object, which SqlClient then converts to Int;
        ' any Cliente of 0 or less is sent as 0, so -5 becomes 0 while 12 stays 12. What a 0
        ' customer selects is up to the procedure.
        prmCliente.Value = IIf(Cliente > 0, Cliente, 0)
        cmd.Parameters.Add(prmCliente)
        ' Importe
        Dim prmImporte As New SqlParameter("@Importe", SqlDbType.Float)
        prmImporte.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmImporte)

        ' Stays 0.0 when the procedure returns NULL in @Importe.
        Dim ImporteTotal As Double = 0
        Try
            ' @Importe is available only after this call returns; on an exception the connection
            ' closes in Finally and nothing is returned.
            cmd.ExecuteNonQuery()

            If Not IsDBNull(cmd.Parameters("@Importe").Value) Then
                ImporteTotal = CDbl(cmd.Parameters("@Importe").Value)
            End If
        Finally
            cn.Close()
        End Try

        Return ImporteTotal

    End Function
    ''' <summary>
    ''' Same steps as LeeImporteTotalPresupuestos, but against dbo.gestion_ImporteTotalPedidos: an
    ''' Int year, a customer clamped to 0 or more, and a Float total that defaults to 0.
    ''' </summary>
    Public Function LeeImporteTotalPedidos(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Cliente As Integer, ByVal Importe As Double) As Double
        Dim cn As New SqlConnection(Cadena)
        Try
            'Abro la conexión en caso de que no lo esté
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch myerror As SqlException
            MessageBox.Show(myerror.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_ImporteTotalPedidos"
        cmd.CommandType = CommandType.StoredProcedure

        ' Parámetros del procedimiento almacenado
        ' Ejercicio
        Dim prmEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEjercicio.Value = Ejercicio
        cmd.Parameters.Add(prmEjercicio)
        ' Cliente
        Dim prmCliente As New SqlParameter("@Cliente", SqlDbType.Int)
        ' Negative or zero customer codes collapse to 0, e.g. -1 is sent as 0.
        prmCliente.Value = IIf(Cliente > 0, Cliente, 0)
        cmd.Parameters.Add(prmCliente)
        ' Importe
        Dim prmImporte As New SqlParameter("@Importe", SqlDbType.Float)
        prmImporte.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmImporte)

        Dim ImporteTotal As Double = 0
        Try
            cmd.ExecuteNonQuery()

            If Not IsDBNull(cmd.Parameters("@Importe").Value) Then
                ' @Importe is a Float, so the total comes back as a Double with no rounding, e.g.
                ' 1250.75 stays 1250.75.
                ImporteTotal = CDbl(cmd.Parameters("@Importe").Value)
            End If
        Finally
            cn.Close()
        End Try

        Return ImporteTotal

    End Function
    Public Function LeeImporteEntregadoTotalPresupuestos(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Cliente As Integer, ByVal Importe As Double) As Double
        Dim cn As New SqlConnection(Cadena)
        Try
            'Abro la conexión en caso de que no lo esté
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch myerror As SqlException
            MessageBox.Show(myerror.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_ImporteEntregadoTotalPresupuestos"
        cmd.CommandType = CommandType.StoredProcedure

        ' Parámetros del procedimiento almacenado
        ' Ejercicio
        Dim prmEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEjercicio.Value = Ejercicio
        cmd.Parameters.Add(prmEjercicio)
        ' Cliente
        Dim prmCliente As New SqlParameter("@Cliente", SqlDbType.Int)
        ' The same clamp as in the total functions: a Cliente of 0 or less goes out as 0.
        prmCliente.Value = IIf(Cliente > 0, Cliente, 0)
        cmd.Parameters.Add(prmCliente)
        ' Importe
        Dim prmImporte As New SqlParameter("@Importe", SqlDbType.Float)
        prmImporte.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmImporte)

        ' Default for a NULL @Importe.
        Dim ImporteEntregadoTotal As Double = 0
        Try
            cmd.ExecuteNonQuery()

            If Not IsDBNull(cmd.Parameters("@Importe").Value) Then
                ImporteEntregadoTotal = CDbl(cmd.Parameters("@Importe").Value)
            End If
        Finally
            cn.Close()
        End Try

        Return ImporteEntregadoTotal

    End Function

    Public Function LeeImporteEntregadoTotalPedidos(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Cliente As Integer, ByVal Importe As Double) As Double
        Dim cn As New SqlConnection(Cadena)
        Try
            'Abro la conexión en caso de que no lo esté
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch myerror As SqlException
            MessageBox.Show(myerror.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_ImporteEntregadoTotalPedidos"
        cmd.CommandType = CommandType.StoredProcedure

        ' Parámetros del procedimiento almacenado
        ' Ejercicio
        Dim prmEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEjercicio.Value = Ejercicio
        cmd.Parameters.Add(prmEjercicio)
        ' Cliente
        Dim prmCliente As New SqlParameter("@Cliente", SqlDbType.Int)
        ' The Cliente clamp means -3 and 0 both reach the procedure as 0.
        prmCliente.Value = IIf(Cliente > 0, Cliente, 0)
        cmd.Parameters.Add(prmCliente)
        ' Importe
        Dim prmImporte As New SqlParameter("@Importe", SqlDbType.Float)
        prmImporte.Direction = ParameterDirection.InputOutput
        cmd.Parameters.Add(prmImporte)

        Dim ImporteEntregadoTotal As Double = 0
        Try
            cmd.ExecuteNonQuery()

            If Not IsDBNull(cmd.Parameters("@Importe").Value) Then
                ImporteEntregadoTotal = CDbl(cmd.Parameters("@Importe").Value)
            End If
        Finally
            ' Closed on every path, including when ExecuteNonQuery throws.
            cn.Close()
        End Try

        Return ImporteEntregadoTotal

    End Function
End Class
End Namespace
