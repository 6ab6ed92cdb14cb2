' Runs a set of SQL Server stored procedures and returns one scalar from each. The values are
' document totals, a kit cost, customer and supplier block flags, existence results and an article
' price. Every function takes a connection string first and repeats the same sequence: open its
' own SqlConnection, build a StoredProcedure command, add typed inputs, add one output or
' return-value parameter, run ExecuteNonQuery, then read that parameter back. Nothing is shared
' between calls, and each connection is closed in a Finally block whether the call returns or
' throws. A failure while opening is shown in a MessageBox and rethrown; a failure while executing
' propagates with no message.
Imports System.Data
Imports System.Data.SqlClient
Namespace Datos
Partial Public Class Existe


    Public Function TotalTipoFacturaVenta(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Iva As Integer) As Double


        ' Cadena must be a full connection string. A malformed one makes this constructor throw
        ' ArgumentException outside the Try, so it reaches the caller without the MessageBox.
        Dim Con As New SqlConnection(Cadena)
        Try
            ' The Catch handles only SqlException, so any other exception raised by Open
            ' propagates without a message.
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If
        Catch ex As SqlException
            ' If Open fails, the message is shown and the SqlException is then passed on, so the
            ' caller still receives an exception.
            MessageBox.Show(ex.Message)
            Throw
        End Try


        Dim comando As SqlCommand
        comando = New SqlCommand()
        comando.Connection = Con
        ' With CommandType.StoredProcedure, CommandText is the procedure name and SqlClient binds
        ' parameters by name. The order of the Add calls below therefore does not matter, but
        ' every name must match the procedure's declaration.
        comando.CommandText = "dbo.gestion_CalculaTotalFactura"
        comando.CommandType = CommandType.StoredProcedure


        'entrada


        Dim parameter0 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        parameter0.Value = Ejercicio
        comando.Parameters.Add(parameter0)


        Dim parameter1 As New SqlParameter("@Centro", SqlDbType.Int)
        parameter1.Value = Centro
        comando.Parameters.Add(parameter1)


        ' A Char parameter with no explicit Size takes its length from the value, so a
        ' one-character Serie is sent as char of length one.
        Dim parameter2 As New SqlParameter("@Serie", SqlDbType.Char)
        parameter2.Value = Serie
        comando.Parameters.Add(parameter2)


        ' Numero is an Integer sent as Decimal; every Int32 fits exactly, so 1045 arrives as 1045.
        Dim parameter3 As New SqlParameter("@Numero", SqlDbType.Decimal)
        parameter3.Value = Numero
        comando.Parameters.Add(parameter3)


        Dim parameter4 As New SqlParameter("@Iva", SqlDbType.Int)
        parameter4.Value = Iva
        comando.Parameters.Add(parameter4)


        'salida
        Dim parameter5 As New SqlParameter("@Total", SqlDbType.Float)
        ' The parameter is InputOutput, so a starting value of 0 is sent in and the procedure's
        ' assignment replaces it on return.
        parameter5.Value = 0
        parameter5.Direction = ParameterDirection.InputOutput
        comando.Parameters.Add(parameter5)


        ' If ExecuteNonQuery throws, Finally still closes the connection and the exception goes to
        ' the caller without a MessageBox.
        Try
            comando.ExecuteNonQuery()


            ' The function name serves as the result variable. Resetting it to 0 first makes a
            ' NULL @Total return 0 instead of failing the conversion from DBNull.
            TotalTipoFacturaVenta = 0
            If IsDBNull(comando.Parameters("@Total").Value) = False Then
                ' Output values are filled only after ExecuteNonQuery returns. The boxed SQL float
                ' arrives as a Double and is assigned through VB's implicit conversion from
                ' Object.
                TotalTipoFacturaVenta = comando.Parameters("@Total").Value
            End If
        Finally
            ' The output is read before this Close runs, and the connection is released even when
            ' executing or reading fails.
            Con.Close()
        End Try
        Return (TotalTipoFacturaVenta)


    End Function
    ''' <summary>
    ''' Same parameters, null handling and connection handling as TotalTipoFacturaVenta, but it
    ''' calls dbo.gestion_CalculaTotalFacturar. The two method names and procedure names differ by
    ''' one letter, so check which one a caller needs.
    ''' </summary>
    Public Function TotalTipoFacturarVenta(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Iva As Integer) As Double


        Dim Con As New SqlConnection(Cadena)
        Try
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try


        Dim comando As SqlCommand
        comando = New SqlCommand()
        comando.Connection = Con
        comando.CommandText = "dbo.gestion_CalculaTotalFacturar"
        comando.CommandType = CommandType.StoredProcedure


        'entrada


        Dim parameter0 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        parameter0.Value = Ejercicio
        comando.Parameters.Add(parameter0)


        Dim parameter1 As New SqlParameter("@Centro", SqlDbType.Int)
        parameter1.Value = Centro
        comando.Parameters.Add(parameter1)


        Dim parameter2 As New SqlParameter("@Serie", SqlDbType.Char)
        parameter2.Value = Serie
        comando.Parameters.Add(parameter2)


        Dim parameter3 As New SqlParameter("@Numero", SqlDbType.Decimal)
        parameter3.Value = Numero
        comando.Parameters.Add(parameter3)


        Dim parameter4 As New SqlParameter("@Iva", SqlDbType.Int)
        parameter4.Value = Iva
        comando.Parameters.Add(parameter4)


        'salida
        Dim parameter5 As New SqlParameter("@Total", SqlDbType.Float)
        ' As in the other total methods, 0 is sent in as the starting @Total and replaced by the
        ' procedure.
        parameter5.Value = 0
        parameter5.Direction = ParameterDirection.InputOutput
        comando.Parameters.Add(parameter5)


        Try
            comando.ExecuteNonQuery()


            TotalTipoFacturarVenta = 0
            If IsDBNull(comando.Parameters("@Total").Value) = False Then
                TotalTipoFacturarVenta = comando.Parameters("@Total").Value
            End If
        Finally
            Con.Close()
        End Try
        Return (TotalTipoFacturarVenta)


    End Function
    Public Function TotalTipoFacturaCompra(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Iva As Integer) As Double


        Dim Con As New SqlConnection(Cadena)
        Try
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try


        Dim comando As SqlCommand
        comando = New SqlCommand()
        comando.Connection = Con
        comando.CommandText = "dbo.gestion_CalculaTotalFacturaCompra"
        comando.CommandType = CommandType.StoredProcedure


        'entrada


        Dim parameter0 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        parameter0.Value = Ejercicio
        comando.Parameters.Add(parameter0)


        Dim parameter1 As New SqlParameter("@Centro", SqlDbType.Int)
        parameter1.Value = Centro
        comando.Parameters.Add(parameter1)


        Dim parameter2 As New SqlParameter("@Serie", SqlDbType.Char)
        parameter2.Value = Serie
        comando.Parameters.Add(parameter2)


        Dim parameter3 As New SqlParameter("@Numero", SqlDbType.Decimal)
        parameter3.Value = Numero
        comando.Parameters.Add(parameter3)


        Dim parameter4 As New SqlParameter("@Iva", SqlDbType.Int)
        parameter4.Value = Iva
        comando.Parameters.Add(parameter4)


        'salida
        Dim parameter5 As New SqlParameter("@Total", SqlDbType.Float)
        parameter5.Value = 0
        parameter5.Direction = ParameterDirection.InputOutput
        comando.Parameters.Add(parameter5)


        Try
            comando.ExecuteNonQuery()


            TotalTipoFacturaCompra = 0
            If IsDBNull(comando.Parameters("@Total").Value) = False Then
                TotalTipoFacturaCompra = comando.Parameters("@Total").Value
            End If
        Finally
            Con.Close()
        End Try
        Return (TotalTipoFacturaCompra)


    End Function

    Public Function TotalTipoTickets(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Iva As Integer, ByVal FormaVenta As Integer) As Double


        Dim Con As New SqlConnection(Cadena)
        Try
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try


        Dim comando As SqlCommand
        comando = New SqlCommand()
        comando.Connection = Con
        comando.CommandText = "dbo.gestion_CalculaTotalTicket"
        comando.CommandType = CommandType.StoredProcedure


        'entrada


        Dim parameter0 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        parameter0.Value = Ejercicio
        comando.Parameters.Add(parameter0)


        Dim parameter1 As New SqlParameter("@Centro", SqlDbType.Int)
        parameter1.Value = Centro
        comando.Parameters.Add(parameter1)


        Dim parameter2 As New SqlParameter("@Serie", SqlDbType.Char)
        parameter2.Value = Serie
        comando.Parameters.Add(parameter2)


        Dim parameter3 As New SqlParameter("@Numero", SqlDbType.Decimal)
        parameter3.Value = Numero
        comando.Parameters.Add(parameter3)


        Dim parameter4 As New SqlParameter("@Iva", SqlDbType.Int)
        parameter4.Value = Iva
        comando.Parameters.Add(parameter4)

        'entrada
        Dim parameter5 As New SqlParameter("@FormaVenta", SqlDbType.Int)
        ' FormaVenta goes through as a plain int.
        parameter5.Value = FormaVenta
        comando.Parameters.Add(parameter5)



        'salida
        Dim parameter6 As New SqlParameter("@Total", SqlDbType.Float)
        ' Unlike the invoice totals, @Total gets no starting Value here before being sent as
        ' InputOutput.
        parameter6.Direction = ParameterDirection.InputOutput
        comando.Parameters.Add(parameter6)


        Try
            comando.ExecuteNonQuery()


            ' A NULL @Total gives 0, just as in the invoice totals.
            TotalTipoTickets = 0
            If IsDBNull(comando.Parameters("@Total").Value) = False Then
                TotalTipoTickets = comando.Parameters("@Total").Value
            End If
        Finally
            Con.Close()
        End Try
        Return (TotalTipoTickets)


    End Function

    Public Function TotalTipoCosteKit(ByVal Cadena As String, ByVal idarticulo As String) As Double


        Dim Con As New SqlConnection(Cadena)
        Try
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try


        Dim comando As SqlCommand
        comando = New SqlCommand()
        comando.Connection = Con
        comando.CommandText = "dbo.gestion_CalculaTotalkit"
        comando.CommandType = CommandType.StoredProcedure


        'entrada


        Dim parameter4 As New SqlParameter("@idarticulo", SqlDbType.NVarChar)
        ' @idarticulo is NVarChar with no Size, so its length is inferred from the idarticulo
        ' string.
        parameter4.Value = idarticulo
        comando.Parameters.Add(parameter4)

        'salida
        Dim parameter5 As New SqlParameter("@TotalCoste", SqlDbType.Float)
        ' Neither output here gets a starting Value before being sent as InputOutput.
        parameter5.Direction = ParameterDirection.InputOutput
        comando.Parameters.Add(parameter5)

        Dim parameter6 As New SqlParameter("@TotalPvp", SqlDbType.Float)
        parameter6.Direction = ParameterDirection.InputOutput
        comando.Parameters.Add(parameter6)

        Try
            comando.ExecuteNonQuery()


            TotalTipoCosteKit = 0
            ' Only @TotalCoste is read. Both the initial assignment and the Else branch leave 0
            ' for a NULL cost.
            If IsDBNull(comando.Parameters("@TotalCoste").Value) = False Then
                TotalTipoCosteKit = comando.Parameters("@TotalCoste").Value
            Else
                TotalTipoCosteKit = 0
            End If
        Finally
            Con.Close()
        End Try
        Return (TotalTipoCosteKit)


    End Function


    ''' <summary>
    ''' Same parameters and NULL-to-0 handling as TotalTipoFacturaVenta, but it calls
    ''' dbo.gestion_CalculaTotalOrdenTrabajo.
    ''' </summary>
    Public Function TotalTipoOrdenTrabajo(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Iva As Integer) As Double


        Dim Con As New SqlConnection(Cadena)
        Try
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try


        Dim comando As SqlCommand
        comando = New SqlCommand()
        comando.Connection = Con
        comando.CommandText = "dbo.gestion_CalculaTotalOrdenTrabajo"
        comando.CommandType = CommandType.StoredProcedure


        'entrada


        Dim parameter0 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        parameter0.Value = Ejercicio
        comando.Parameters.Add(parameter0)


        Dim parameter1 As New SqlParameter("@Centro", SqlDbType.Int)
        parameter1.Value = Centro
        comando.Parameters.Add(parameter1)


        Dim parameter2 As New SqlParameter("@Serie", SqlDbType.Char)
        parameter2.Value = Serie
        comando.Parameters.Add(parameter2)


        Dim parameter3 As New SqlParameter("@Numero", SqlDbType.Decimal)
        parameter3.Value = Numero
        comando.Parameters.Add(parameter3)


        Dim parameter4 As New SqlParameter("@Iva", SqlDbType.Int)
        parameter4.Value = Iva
        comando.Parameters.Add(parameter4)


        'salida
        Dim parameter5 As New SqlParameter("@Total", SqlDbType.Float)
        ' The starting 0 is sent in because @Total is InputOutput.
        parameter5.Value = 0
        parameter5.Direction = ParameterDirection.InputOutput
        comando.Parameters.Add(parameter5)


        Try
            comando.ExecuteNonQuery()


            ' A NULL @Total returns 0.
            TotalTipoOrdenTrabajo = 0
            If IsDBNull(comando.Parameters("@Total").Value) = False Then
                TotalTipoOrdenTrabajo = comando.Parameters("@Total").Value
            End If
        Finally
            Con.Close()
        End Try
        Return (TotalTipoOrdenTrabajo)


    End Function

    ''' <summary>
    ''' Same parameters and NULL-to-0 handling as TotalTipoFacturaVenta, but it calls
    ''' dbo.gestion_CalculaTotalDepositoCliente.
    ''' </summary>
    Public Function TotalTipoDepositoCliente(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Iva As Integer) As Double


        Dim Con As New SqlConnection(Cadena)
        Try
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try


        Dim comando As SqlCommand
        comando = New SqlCommand()
        comando.Connection = Con
        comando.CommandText = "dbo.gestion_CalculaTotalDepositoCliente"
        comando.CommandType = CommandType.StoredProcedure


        'entrada


        Dim parameter0 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        parameter0.Value = Ejercicio
        comando.Parameters.Add(parameter0)


        Dim parameter1 As New SqlParameter("@Centro", SqlDbType.Int)
        parameter1.Value = Centro
        comando.Parameters.Add(parameter1)


        Dim parameter2 As New SqlParameter("@Serie", SqlDbType.Char)
        parameter2.Value = Serie
        comando.Parameters.Add(parameter2)


        Dim parameter3 As New SqlParameter("@Numero", SqlDbType.Decimal)
        parameter3.Value = Numero
        comando.Parameters.Add(parameter3)


        Dim parameter4 As New SqlParameter("@Iva", SqlDbType.Int)
        parameter4.Value = Iva
        comando.Parameters.Add(parameter4)


        'salida
        Dim parameter5 As New SqlParameter("@Total", SqlDbType.Float)
        parameter5.Value = 0
        parameter5.Direction = ParameterDirection.InputOutput
        comando.Parameters.Add(parameter5)


        Try
            comando.ExecuteNonQuery()


            ' A NULL @Total returns 0.
            TotalTipoDepositoCliente = 0
            If IsDBNull(comando.Parameters("@Total").Value) = False Then
                TotalTipoDepositoCliente = comando.Parameters("@Total").Value
            End If
        Finally
            Con.Close()
        End Try
        Return (TotalTipoDepositoCliente)


    End Function

    ''' <summary>
    ''' Same parameters and NULL-to-0 handling as TotalTipoFacturaVenta, but it calls
    ''' dbo.gestion_CalculaTotalEntradaAlmacen.
    ''' </summary>
    Public Function TotalTipoEntradaAlmacen(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Iva As Integer) As Double


        Dim Con As New SqlConnection(Cadena)
        Try
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try


        Dim comando As SqlCommand
        comando = New SqlCommand()
        comando.Connection = Con
        comando.CommandText = "dbo.gestion_CalculaTotalEntradaAlmacen"
        comando.CommandType = CommandType.StoredProcedure


        'entrada


        Dim parameter0 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        parameter0.Value = Ejercicio
        comando.Parameters.Add(parameter0)


        Dim parameter1 As New SqlParameter("@Centro", SqlDbType.Int)
        parameter1.Value = Centro
        comando.Parameters.Add(parameter1)


        Dim parameter2 As New SqlParameter("@Serie", SqlDbType.Char)
        parameter2.Value = Serie
        comando.Parameters.Add(parameter2)


        Dim parameter3 As New SqlParameter("@Numero", SqlDbType.Decimal)
        parameter3.Value = Numero
        comando.Parameters.Add(parameter3)


        Dim parameter4 As New SqlParameter("@Iva", SqlDbType.Int)
        parameter4.Value = Iva
        comando.Parameters.Add(parameter4)


        'salida
        Dim parameter5 As New SqlParameter("@Total", SqlDbType.Float)
        parameter5.Value = 0
        parameter5.Direction = ParameterDirection.InputOutput
        comando.Parameters.Add(parameter5)


        Try
            comando.ExecuteNonQuery()


            ' A NULL @Total returns 0.
            TotalTipoEntradaAlmacen = 0
            If IsDBNull(comando.Parameters("@Total").Value) = False Then
                TotalTipoEntradaAlmacen = comando.Parameters("@Total").Value
            End If
        Finally
            Con.Close()
        End Try
        Return (TotalTipoEntradaAlmacen)


    End Function

    ''' <summary>
    ''' Reads the customer block flag from dbo.gestion_LeeBloqueoCliente and returns it as a Double.
    ''' The Bit output arrives as a Boolean, and VB converts True to -1 and False to 0, so callers
    ''' should test for non-zero rather than for 1. A NULL flag also gives 0.
    ''' </summary>
    Public Function LeeBloqueoCliente(ByVal Cadena As String, ByVal Codigo As Integer) As Double


        Dim Con As New SqlConnection(Cadena)
        Try
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try


        Dim comando As SqlCommand
        comando = New SqlCommand()
        comando.Connection = Con
        comando.CommandText = "dbo.gestion_LeeBloqueoCliente"
        comando.CommandType = CommandType.StoredProcedure


        'entrada


        Dim parameter0 As New SqlParameter("@Codigo", SqlDbType.Decimal)
        ' The Integer Codigo is sent as Decimal; 42 arrives as 42.
        parameter0.Value = Codigo
        comando.Parameters.Add(parameter0)


        'salida
        Dim parameter1 As New SqlParameter("@Bloqueo", SqlDbType.Bit)
        ' The Bit output gets no starting Value before being sent as InputOutput.
        parameter1.Direction = ParameterDirection.InputOutput
        comando.Parameters.Add(parameter1)


        Try
            comando.ExecuteNonQuery()


            LeeBloqueoCliente = 0
            If IsDBNull(comando.Parameters("@Bloqueo").Value) = False Then
                ' Here the implicit Boolean-to-Double conversion applies: True becomes -1.0 and
                ' False becomes 0.0.
                LeeBloqueoCliente = comando.Parameters("@Bloqueo").Value
            End If
        Finally
            Con.Close()
        End Try
        Return (LeeBloqueoCliente)


    End Function

    ''' <summary>
    ''' Same as LeeBloqueoCliente but calls dbo.gestion_LeeBloqueoProveedor, so a blocked supplier
    ''' also comes back as -1 and an unblocked or NULL one as 0.
    ''' </summary>
    Public Function LeeBloqueoProveedor(ByVal Cadena As String, ByVal Codigo As Integer) As Double


        Dim Con As New SqlConnection(Cadena)
        Try
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try


        Dim comando As SqlCommand
        comando = New SqlCommand()
        comando.Connection = Con
        comando.CommandText = "dbo.gestion_LeeBloqueoProveedor"
        comando.CommandType = CommandType.StoredProcedure


        'entrada


        Dim parameter0 As New SqlParameter("@Codigo", SqlDbType.Decimal)
        parameter0.Value = Codigo
        comando.Parameters.Add(parameter0)


        'salida
        Dim parameter1 As New SqlParameter("@Bloqueo", SqlDbType.Bit)
        parameter1.Direction = ParameterDirection.InputOutput
        comando.Parameters.Add(parameter1)


        Try
            comando.ExecuteNonQuery()


            LeeBloqueoProveedor = 0
            If IsDBNull(comando.Parameters("@Bloqueo").Value) = False Then
                ' Converts True to -1.0, as in the customer version.
                LeeBloqueoProveedor = comando.Parameters("@Bloqueo").Value
            End If
        Finally
            Con.Close()
        End Try
        Return (LeeBloqueoProveedor)


    End Function
    ''' <summary>
    ''' Returns the RETURN status of dbo.gestion_ExisteFPago for payment-method code Codigo; the
    ''' procedure has no output parameter. A SQL Server procedure always returns an int, 0 when it
    ''' runs no RETURN statement, so the value is never DBNull and is read without a null check.
    ''' </summary>
    Public Function ExisteFormaPago(ByVal Cadena As String, ByVal Codigo As Integer) As Integer


        Dim Con As New SqlConnection(Cadena)
        Try
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try


        Dim comando As SqlCommand
        comando = New SqlCommand()
        comando.Connection = Con
        comando.CommandText = "dbo.gestion_ExisteFPago"
        comando.CommandType = CommandType.StoredProcedure


        'entrada


        Dim parameter1 As New SqlParameter("@Codigo", SqlDbType.Int)
        parameter1.Value = Codigo
        comando.Parameters.Add(parameter1)


        'valor de retorno
        Dim parameter2 As New SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        ' A ReturnValue parameter binds to the procedure's RETURN status whatever its name; the
        ' name only serves to look it up after execution.
        parameter2.Direction = ParameterDirection.ReturnValue
        comando.Parameters.Add(parameter2)


        Try
            comando.ExecuteNonQuery()


            ' The procedure's RETURN value is an int, but CShort narrows it to Short. Any value
            ' outside -32768..32767 throws OverflowException.
            ExisteFormaPago = CShort(comando.Parameters("@RETURN_VALUE").Value)
        Finally
            Con.Close()
        End Try
        Return (ExisteFormaPago)


    End Function
    Public Function ExisteCliente(ByVal Cadena As String, ByVal Codigo As Integer) As Integer


        Dim Con As New SqlConnection(Cadena)
        Try
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try


        Dim comando As SqlCommand
        comando = New SqlCommand()
        comando.Connection = Con
        comando.CommandText = "dbo.gestion_ExisteCliente"
        comando.CommandType = CommandType.StoredProcedure


        'entrada


        Dim parameter0 As New SqlParameter("@Codigo", SqlDbType.Int)
        parameter0.Value = Codigo
        comando.Parameters.Add(parameter0)

        'salida
        Dim parameter1 As New SqlParameter("@Existe", SqlDbType.Int)
        ' @Existe gets no starting Value before being sent as InputOutput.
        parameter1.Direction = ParameterDirection.InputOutput
        comando.Parameters.Add(parameter1)


        'valor de retorno
        Dim parameter2 As New SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        parameter2.Direction = ParameterDirection.ReturnValue
        comando.Parameters.Add(parameter2)


        Try
            comando.ExecuteNonQuery()


            ExisteCliente = 0
            If IsDBNull(comando.Parameters("@Existe").Value) = False Then
                ' @Existe is an int, so the boxed Integer assigns to the Integer result without
                ' any narrowing.
                ExisteCliente = comando.Parameters("@Existe").Value
            End If
        Finally
            Con.Close()
        End Try
        Return (ExisteCliente)


    End Function
    Public Function ExisteProveedor(ByVal Cadena As String, ByVal Codigo As Integer) As Integer


        Dim Con As New SqlConnection(Cadena)
        Try
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try


        Dim comando As SqlCommand
        comando = New SqlCommand()
        comando.Connection = Con
        comando.CommandText = "dbo.gestion_ExisteProveedor"
        comando.CommandType = CommandType.StoredProcedure


        'entrada


        Dim parameter0 As New SqlParameter("@Codigo", SqlDbType.Int)
        parameter0.Value = Codigo
        comando.Parameters.Add(parameter0)

        'salida
        Dim parameter1 As New SqlParameter("@Existe", SqlDbType.Int)
        parameter1.Direction = ParameterDirection.InputOutput
        comando.Parameters.Add(parameter1)
        'valor de retorno
        Dim parameter2 As New SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        parameter2.Direction = ParameterDirection.ReturnValue
        comando.Parameters.Add(parameter2)

        Try
            comando.ExecuteNonQuery()


            ExisteProveedor = 0
            If IsDBNull(comando.Parameters("@Existe").Value) = False Then
                ' The int @Existe is copied to the Integer result.
                ExisteProveedor = comando.Parameters("@Existe").Value
            End If
        Finally
            Con.Close()
        End Try
        Return (ExisteProveedor)


    End Function
    Public Function LeePrecioArticulo(ByVal Cadena As String, ByVal Codigo As String, ByVal tarifa As Integer, ByVal Modo As Integer) As Double


        Dim Con As New SqlConnection(Cadena)
        Try
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try


        Dim comando As SqlCommand
        comando = New SqlCommand()
        comando.Connection = Con
        comando.CommandText = "dbo.gestion_LeePrecioArticulo"
        comando.CommandType = CommandType.StoredProcedure


        'entrada


        Dim parameter0 As New SqlParameter("@Codigo", SqlDbType.NVarChar)
        ' @Codigo is NVarChar with no Size, so its length comes from the Codigo string.
        parameter0.Value = Codigo
        comando.Parameters.Add(parameter0)

        'entrada


        Dim parameter1 As New SqlParameter("@Tarifa", SqlDbType.Int)
        parameter1.Value = tarifa
        comando.Parameters.Add(parameter1)

        'entrada


        Dim parameter12 As New SqlParameter("@Modo", SqlDbType.Int)
        parameter12.Value = Modo
        comando.Parameters.Add(parameter12)

        'salida
        Dim parameter2 As New SqlParameter("@Precio", SqlDbType.Money)
        ' SQL money comes back through SqlClient as a Decimal, which CDbl converts below, so 12.50
        ' becomes 12.5.
        parameter2.Direction = ParameterDirection.InputOutput
        comando.Parameters.Add(parameter2)



        Try
            comando.ExecuteNonQuery()


            ' There is no DBNull test here: CDbl of DBNull raises InvalidCastException, so a NULL
            ' price reaches the caller as an exception after Finally closes the connection.
            LeePrecioArticulo = CDbl(comando.Parameters("@Precio").Value)
        Finally
            Con.Close()
        End Try
        Return (LeePrecioArticulo)


    End Function

End Class
End Namespace
