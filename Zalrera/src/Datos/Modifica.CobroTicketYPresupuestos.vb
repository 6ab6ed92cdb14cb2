Namespace Datos
Partial Public Class Modifica
    ''' <summary>
    ''' Four functions each run one SQL Server stored procedure and return its RETURN code, passed
    ''' through CShort. Each follows the same order: build and open a fresh connection from
    ''' CadenaConexion, create a stored-procedure command on it, add one typed parameter per
    ''' argument plus a ReturnValue slot, execute, read the code, then dispose the command and close
    ''' the connection in a Finally block. No connection, command or field is shared between calls,
    ''' so the functions can be called in any order. ActualizaCobroTicket sends its 31 data
    ''' arguments, including series/number references, amounts and seven tax base and VAT slots, to
    ''' dbo.gestion_Cobroticket1. The three Elimina functions each send year, centre and two
    ''' series/number pairs to their own procedure.
    ''' </summary>
    Function ActualizaCobroTicket(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, _
                            ByVal Serie As String, ByVal Numero As Integer, ByVal Seriealbaran As String, _
                            ByVal Numeroalbaran As Integer, ByVal Seriefactura As String, ByVal Numerofactura As Integer, _
                            ByVal idcliente As Integer, _
                            ByVal Idfpago As Integer, ByVal Fecha As DateTime, ByVal Entregado As Double, ByVal Observaciones As String, _
                            ByVal Facturado As Boolean, ByVal pagado As Boolean, ByVal Idagente1 As Integer, _
                            ByVal caja As Integer, ByVal bi1 As Double, bi2 As Double, bi3 As Double, bi4 As Double, _
                            bi5 As Double, bi6 As Double, bi7 As Double, _
                            ByVal iva1 As Double, iva2 As Double, iva3 As Double, iva4 As Double, _
                            iva5 As Double, iva6 As Double, iva7 As Double) As Integer

        ' The connection lives only for this call. A malformed CadenaConexion makes this
        ' constructor throw before the Try below, so no message box appears for it.
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)

        ' Only SqlException is caught here. The message is shown and the same exception is
        ' rethrown, so the caller still sees the failure and no command is built. Other exception
        ' types pass through without the message box.
        Try
            ' A newly constructed connection is closed, so Open runs on each call.
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            ' MessageBox.Show is modal, so the rethrow below waits until the user dismisses the
            ' box.
            MessageBox.Show(ex.Message)
            ' A bare Throw keeps the original stack trace, unlike Throw ex.
            Throw
        End Try

        ' The command is created only after Open has succeeded, so the Finally below always works
        ' on an opened connection.
        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = Conexion
        ' With CommandType.StoredProcedure the text is the procedure name alone, and arguments
        ' travel only through the Parameters collection.
        Comando.CommandText = "dbo.gestion_Cobroticket1"
        Comando.CommandType = CommandType.StoredProcedure

        ' With CommandType.StoredProcedure, SqlClient passes these parameters by name. The order
        ' of the Add calls has no effect, but every name must match a parameter the procedure
        ' declares.
        Dim ParamEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        ParamEjercicio.Value = Ejercicio
        Comando.Parameters.Add(ParamEjercicio)

        ' This procedure takes the centre as @Idcentro, while the three delete procedures take it
        ' as @Centro. Each name follows its own procedure, so they cannot be unified on this side
        ' alone.
        Dim ParamIdcentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        ParamIdcentro.Value = Centro
        Comando.Parameters.Add(ParamIdcentro)

        ' No Size is set, so the length sent is taken from the string passed in.
        Dim ParamSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        ' Serie is assigned as given. A Nothing string is not converted to DBNull.Value here.
        ParamSerie.Value = Serie
        Comando.Parameters.Add(ParamSerie)

        ' Numero arrives as Integer and goes out as Decimal. Whole values convert exactly, for
        ' example 1234 becomes 1234.
        Dim ParamNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        ParamNumero.Value = Numero
        Comando.Parameters.Add(ParamNumero)

        ' The delivery-note and invoice pairs follow the same rule as Serie/Numero: Char with the
        ' length taken from the string, and Integer widened to Decimal.
        Dim ParamSeriealbaran As New SqlClient.SqlParameter("@Seriealbaran", SqlDbType.Char)
        ParamSeriealbaran.Value = Seriealbaran
        Comando.Parameters.Add(ParamSeriealbaran)

        Dim ParamNumeroalbaran As New SqlClient.SqlParameter("@Numeroalbaran", SqlDbType.Decimal)
        ParamNumeroalbaran.Value = Numeroalbaran
        Comando.Parameters.Add(ParamNumeroalbaran)

        Dim ParamSeriefactura As New SqlClient.SqlParameter("@Seriefactura", SqlDbType.Char)
        ParamSeriefactura.Value = Seriefactura
        Comando.Parameters.Add(ParamSeriefactura)

        Dim ParamNumerofactura As New SqlClient.SqlParameter("@Numerofactura", SqlDbType.Decimal)
        ParamNumerofactura.Value = Numerofactura
        Comando.Parameters.Add(ParamNumerofactura)

        ' idcliente is also an Integer sent as Decimal, so the same exact conversion holds, for
        ' example 57 goes out as 57.
        Dim Paramidcliente As New SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
        Paramidcliente.Value = idcliente
        Comando.Parameters.Add(Paramidcliente)

        Dim ParamIdfpago As New SqlClient.SqlParameter("@Idfpago", SqlDbType.Int)
        ParamIdfpago.Value = Idfpago
        Comando.Parameters.Add(ParamIdfpago)

        Dim ParamFecha As New SqlClient.SqlParameter("@Fecha", SqlDbType.DateTime)
        ' SqlDbType.DateTime accepts a narrower range than .NET DateTime and rounds to steps of
        ' about 3 ms. DateTime.MinValue is therefore rejected at execution, and fractions of a
        ' second may shift slightly.
        ParamFecha.Value = Fecha
        Comando.Parameters.Add(ParamFecha)

        ' Entregado is a Double sent as Money, which keeps four decimal places. For example, 12.5
        ' reaches the server as 12.5000.
        Dim ParamEntregado As New SqlClient.SqlParameter("@Entregado", SqlDbType.Money)
        ParamEntregado.Value = Entregado
        Comando.Parameters.Add(ParamEntregado)

        Dim ParamObservaciones As New SqlClient.SqlParameter("@Observaciones", SqlDbType.NVarChar)
        ParamObservaciones.Value = Observaciones
        ' As with Serie, no Size is set, so the length comes from Observaciones itself.
        Comando.Parameters.Add(ParamObservaciones)

        Dim ParamFacturado As New SqlClient.SqlParameter("@Facturado", SqlDbType.Bit)
        ' Boolean maps to Bit, True as 1 and False as 0. Facturado and pagado are sent
        ' independently, and nothing here checks that they agree.
        ParamFacturado.Value = Facturado
        Comando.Parameters.Add(ParamFacturado)

        Dim ParamPagado As New SqlClient.SqlParameter("@Pagado", SqlDbType.Bit)
        ParamPagado.Value = pagado
        Comando.Parameters.Add(ParamPagado)

        Dim ParamIdagente1 As New SqlClient.SqlParameter("@Idagente1", SqlDbType.Int)
        ParamIdagente1.Value = Idagente1
        Comando.Parameters.Add(ParamIdagente1)

        Dim ParamCaja As New SqlClient.SqlParameter("@caja", SqlDbType.Int)
        ParamCaja.Value = caja
        Comando.Parameters.Add(ParamCaja)

        ' Tax bases and VAT amounts share the Money type with Entregado, so the same four-decimal
        ' rule applies to each slot.
        Dim parambi1 As New SqlClient.SqlParameter("@bi1", SqlDbType.Money)
        parambi1.Value = bi1
        Comando.Parameters.Add(parambi1)

        Dim Parambi2 As New SqlClient.SqlParameter("@bi2", SqlDbType.Money)
        Parambi2.Value = bi2
        Comando.Parameters.Add(Parambi2)

        Dim parambi3 As New SqlClient.SqlParameter("@bi3", SqlDbType.Money)
        parambi3.Value = bi3
        Comando.Parameters.Add(parambi3)

        Dim parambi4 As New SqlClient.SqlParameter("@bi4", SqlDbType.Money)
        parambi4.Value = bi4
        Comando.Parameters.Add(parambi4)

        Dim parambi5 As New SqlClient.SqlParameter("@bi5", SqlDbType.Money)
        parambi5.Value = bi5
        Comando.Parameters.Add(parambi5)

        Dim parambi6 As New SqlClient.SqlParameter("@bi6", SqlDbType.Money)
        parambi6.Value = bi6
        Comando.Parameters.Add(parambi6)

        Dim parambi7 As New SqlClient.SqlParameter("@bi7", SqlDbType.Money)
        parambi7.Value = bi7
        Comando.Parameters.Add(parambi7)

        Dim Pariva1 As New SqlClient.SqlParameter("@iva1", SqlDbType.Money)
        Pariva1.Value = iva1
        Comando.Parameters.Add(Pariva1)

        Dim Pariva2 As New SqlClient.SqlParameter("@iva2", SqlDbType.Money)
        Pariva2.Value = iva2
        Comando.Parameters.Add(Pariva2)

        Dim Pariva3 As New SqlClient.SqlParameter("@iva3", SqlDbType.Money)
        Pariva3.Value = iva3
        Comando.Parameters.Add(Pariva3)

        Dim Pariva4 As New SqlClient.SqlParameter("@iva4", SqlDbType.Money)
        Pariva4.Value = iva4
        Comando.Parameters.Add(Pariva4)

        Dim Pariva5 As New SqlClient.SqlParameter("@iva5", SqlDbType.Money)
        Pariva5.Value = iva5
        Comando.Parameters.Add(Pariva5)

        Dim Pariva6 As New SqlClient.SqlParameter("@iva6", SqlDbType.Money)
        Pariva6.Value = iva6
        Comando.Parameters.Add(Pariva6)

        Dim Pariva7 As New SqlClient.SqlParameter("@iva7", SqlDbType.Money)
        Pariva7.Value = iva7
        Comando.Parameters.Add(Pariva7)

        ' This ReturnValue parameter receives the procedure's RETURN code. The lookup after
        ' execution finds it by this exact name.
        Dim RetVal As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' ReturnValue means the parameter is filled from the procedure's RETURN statement and
        ' sends nothing to the server.
        RetVal.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(RetVal)

        Try
            ' The row count that ExecuteNonQuery returns is discarded. The result is the RETURN
            ' code, narrowed by CShort to the Short range -32768 to 32767 and then widened back to
            ' Integer. A code of 1 comes back as 1, while 40000 raises OverflowException.
            Comando.ExecuteNonQuery()
            ' The procedure's RETURN value is filled in only once ExecuteNonQuery has finished, so it
            ' has to be read after the call and not before.
            ActualizaCobroTicket = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Finally runs whether ExecuteNonQuery succeeds or throws, so the command is disposed
            ' and the connection closed on both paths. With the default connection pooling, Close
            ' returns the connection to the pool.
            Comando.Dispose()
            Conexion.Close()
        End Try
    End Function
    ''' <summary>
    ''' Runs dbo.gestion_EliminaPedidoPresupuesto with Serie/Numero and Seriepedido/NumeroPedido
    ''' passed through unchanged, and returns its return code. Each call opens its own connection
    ''' from CadenaConexion and closes it at the end.
    ''' </summary>
    Function EliminaPedidoPresupuesto(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, _
                            ByVal Serie As String, ByVal Numero As Integer, ByVal Seriepedido As String, ByVal NumeroPedido As Integer) As Integer

        ' This uses the same per-call connection as ActualizaCobroTicket, so nothing carries over
        ' from an earlier call.
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = Conexion
        ' The three delete functions differ only in this procedure name. Their parameter names and
        ' types are identical.
        Comando.CommandText = "dbo.gestion_EliminaPedidoPresupuesto"
        Comando.CommandType = CommandType.StoredProcedure

        Dim ParamEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        ParamEjercicio.Value = Ejercicio
        Comando.Parameters.Add(ParamEjercicio)

        ' Here the centre goes out as @Centro, which matches this procedure's declaration.
        Dim ParamCentro As New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        ParamCentro.Value = Centro
        Comando.Parameters.Add(ParamCentro)

        Dim ParamSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        ParamSerie.Value = Serie
        Comando.Parameters.Add(ParamSerie)

        ' Numero and NumeroPedido are Integer arguments sent as Decimal, so whole values arrive
        ' unchanged, for example 305 as 305.
        Dim ParamNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        ParamNumero.Value = Numero
        Comando.Parameters.Add(ParamNumero)

        ' The pair is declared on the procedure as @SeriePedido/@NumeroPedido, and these names
        ' must match it.
        Dim ParamSeriePedido As New SqlClient.SqlParameter("@SeriePedido", SqlDbType.Char)
        ParamSeriePedido.Value = Seriepedido
        Comando.Parameters.Add(ParamSeriePedido)

        Dim ParamNumeroPedido As New SqlClient.SqlParameter("@NumeroPedido", SqlDbType.Decimal)
        ParamNumeroPedido.Value = NumeroPedido
        Comando.Parameters.Add(ParamNumeroPedido)

        ' Without this slot, the lookup by name after ExecuteNonQuery would find no @RETURN_VALUE
        ' parameter and throw.
        Dim RetVal As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RetVal.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(RetVal)

        Try
            Comando.ExecuteNonQuery()
            ' In SQL Server, a procedure that ends without an explicit RETURN yields 0, so a
            ' result of 0 alone does not show what the procedure did.
            EliminaPedidoPresupuesto = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' This runs even when the procedure raises an error, so the error reaches the caller
            ' after cleanup. No message box is shown for errors raised during execution.
            Comando.Dispose()
            Conexion.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same shape as EliminaPedidoPresupuesto, but it calls dbo.gestion_EliminaAlbaranPresupuesto.
    ''' The second series/number pair is still named Seriepedido/NumeroPedido here.
    ''' </summary>
    Function EliminaAlbaranPresupuesto(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, _
                            ByVal Serie As String, ByVal Numero As Integer, ByVal Seriepedido As String, ByVal NumeroPedido As Integer) As Integer

        ' A separate connection is opened for each delete call. Calling two delete functions in a
        ' row therefore runs them on different connections.
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = Conexion
        ' Changing this name is enough to retarget the function, as long as the new procedure
        ' declares the same six input parameters.
        Comando.CommandText = "dbo.gestion_EliminaAlbaranPresupuesto"
        Comando.CommandType = CommandType.StoredProcedure

        Dim ParamEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        ParamEjercicio.Value = Ejercicio
        Comando.Parameters.Add(ParamEjercicio)

        Dim ParamCentro As New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        ParamCentro.Value = Centro
        Comando.Parameters.Add(ParamCentro)

        Dim ParamSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        ParamSerie.Value = Serie
        Comando.Parameters.Add(ParamSerie)

        Dim ParamNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        ParamNumero.Value = Numero
        Comando.Parameters.Add(ParamNumero)

        ' This procedure also receives the second pair under @SeriePedido/@NumeroPedido. Renaming
        ' either side alone breaks the name match.
        Dim ParamSeriePedido As New SqlClient.SqlParameter("@SeriePedido", SqlDbType.Char)
        ParamSeriePedido.Value = Seriepedido
        Comando.Parameters.Add(ParamSeriePedido)

        Dim ParamNumeroPedido As New SqlClient.SqlParameter("@NumeroPedido", SqlDbType.Decimal)
        ParamNumeroPedido.Value = NumeroPedido
        Comando.Parameters.Add(ParamNumeroPedido)

        ' The same ReturnValue slot as in the other functions, read back by the same name.
        Dim RetVal As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RetVal.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(RetVal)

        Try
            Comando.ExecuteNonQuery()
            ' CShort runs only after the procedure has finished, so a code outside the Short range
            ' throws OverflowException after the delete has already executed.
            EliminaAlbaranPresupuesto = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Cleanup happens here on both the success and the error path.
            Comando.Dispose()
            Conexion.Close()
        End Try

    End Function
    ''' <summary>
    ''' Same shape as EliminaPedidoPresupuesto, but it calls dbo.gestion_EliminaFacturaPresupuesto.
    ''' The second pair is again passed as Seriepedido/NumeroPedido.
    ''' </summary>
    Function EliminaFacturaPresupuesto(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, _
                            ByVal Serie As String, ByVal Numero As Integer, ByVal Seriepedido As String, ByVal NumeroPedido As Integer) As Integer

        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = Conexion
        ' Like the other two delete functions, this one sends nothing about the relation between
        ' the two pairs beyond the values themselves.
        Comando.CommandText = "dbo.gestion_EliminaFacturaPresupuesto"
        Comando.CommandType = CommandType.StoredProcedure

        Dim ParamEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        ParamEjercicio.Value = Ejercicio
        Comando.Parameters.Add(ParamEjercicio)

        Dim ParamCentro As New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        ParamCentro.Value = Centro
        Comando.Parameters.Add(ParamCentro)

        ' Serie and Seriepedido are both sent as Char with no Size, so any trailing spaces in
        ' either string are sent as given.
        Dim ParamSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        ParamSerie.Value = Serie
        Comando.Parameters.Add(ParamSerie)

        Dim ParamNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        ParamNumero.Value = Numero
        Comando.Parameters.Add(ParamNumero)

        ' This procedure also expects @SeriePedido/@NumeroPedido, the same names the order and
        ' delivery-note procedures use.
        Dim ParamSeriePedido As New SqlClient.SqlParameter("@SeriePedido", SqlDbType.Char)
        ParamSeriePedido.Value = Seriepedido
        Comando.Parameters.Add(ParamSeriePedido)

        Dim ParamNumeroPedido As New SqlClient.SqlParameter("@NumeroPedido", SqlDbType.Decimal)
        ParamNumeroPedido.Value = NumeroPedido
        Comando.Parameters.Add(ParamNumeroPedido)

        Dim RetVal As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RetVal.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(RetVal)

        Try
            Comando.ExecuteNonQuery()
            ' The value is read from the collection by name. RetVal refers to the same parameter
            ' object and would give the same value.
            EliminaFacturaPresupuesto = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            Comando.Dispose()
            ' Once this Finally completes, the call leaves no connection open. An open failure
            ' never reaches this point, because Throw leaves the function earlier.
            Conexion.Close()
        End Try
    End Function

End Class
End Namespace
