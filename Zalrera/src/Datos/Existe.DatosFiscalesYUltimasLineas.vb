Imports System.Data.SqlClient
Imports System.Windows.Forms

Namespace Datos
Partial Public Class Existe

#Region " Devuelve recargo "

    ''' <summary>
    ''' Reads the surcharge flag for supplier Codigo through dbo.gestion_LeeRecargoProveedor and
    ''' returns it as a Double rather than a Boolean. Each method in this region builds, opens and
    ''' closes its own connection from Cadena, so the methods share no state and can be called in
    ''' any order.
    ''' </summary>
    Public Function LeeRecargoProveedor(ByVal Cadena As String, _
                     ByVal Codigo As Integer) As Double

        ' Cadena is the full connection string. A malformed one throws from this constructor,
        ' which sits outside the Try below, so no message box is shown for it.
        Dim oConn As New SqlConnection(Cadena)
        ' No value is set here. It gets one only after ExecuteNonQuery returns. Any exception from
        ' the call skips the Return, so an unassigned value never reaches the caller.
        Dim iRetorno As Double

        Try
            ' A connection just built from Cadena starts Closed, so Open runs on each call.
            If oConn.State <> ConnectionState.Open Then
                oConn.Open()
            End If
        Catch ex As SqlException
            ' If Open fails, the message is shown and the SqlException is then passed on to the
            ' caller.
            MessageBox.Show(ex.Message)
            ' Only SqlException is caught. Other failures from Open, such as
            ' InvalidOperationException, reach the caller with no message shown. Throw with no
            ' argument keeps the original stack trace.
            Throw
        End Try

        Dim oCmd As New SqlCommand
        oCmd.Connection = oConn
        ' With StoredProcedure, CommandText holds only the procedure name. The values travel in
        ' the Parameters collection.
        oCmd.CommandText = "dbo.gestion_LeeRecargoProveedor"
        oCmd.CommandType = CommandType.StoredProcedure

        ' Codigo is sent as decimal; every Integer converts to it exactly.
        Dim paramCodigo As New SqlParameter("@Codigo", SqlDbType.Decimal)
        paramCodigo.Value = Codigo
        oCmd.Parameters.Add(paramCodigo)

        ' The flag is declared Bit, so the server hands it back as a Boolean; the numeric
        ' conversion happens after execution.
        Dim paramRecargo As New SqlParameter("@Recargo", SqlDbType.Bit)
        paramRecargo.Direction = ParameterDirection.InputOutput
        oCmd.Parameters.Add(paramRecargo)

        ' Errors raised while the procedure runs are neither caught nor shown here. They pass
        ' straight to the caller once Finally has closed the connection.
        Try
            oCmd.ExecuteNonQuery()

            ' Resetting to 0 before the null test makes a NULL flag read the same as a cleared
            ' one.
            iRetorno = 0
            ' The DBNull test must come before CDbl, because CDbl on DBNull.Value throws
            ' InvalidCastException.
            If Not IsDBNull(oCmd.Parameters("@Recargo").Value) Then
                ' A bit output parameter comes back as a Boolean, and in Visual Basic CDbl(True) is
                ' -1. A set flag therefore returns -1.0 and a clear one 0.0, so callers must test for
                ' non-zero rather than for 1. A NULL flag also returns 0.
                iRetorno = CDbl(oCmd.Parameters("@Recargo").Value)
            End If
        Finally
            ' Close returns the connection to the SqlClient pool unless Cadena turns pooling off.
            oConn.Close()
        End Try

        Return iRetorno

    End Function

#End Region

#Region " Devuelve IRPF "

    ''' <summary>
    ''' Reads the IRPF flag for customer Codigo through dbo.gestion_LeeIRPFCliente. Apart from the
    ''' procedure and the output name, it follows LeeRecargoProveedor step for step, including the
    ''' Double result.
    ''' </summary>
    Public Function LeeIRPFCliente(ByVal Cadena As String, _
                     ByVal Codigo As Integer) As Double

        Dim oConn As New SqlConnection(Cadena)
        Dim iRetorno As Double

        Try
            If oConn.State <> ConnectionState.Open Then
                oConn.Open()
            End If
        Catch ex As SqlException
            ' The message box is modal, so the SqlException is rethrown only after the user
            ' dismisses it.
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim oCmd As New SqlCommand
        oCmd.Connection = oConn
        oCmd.CommandText = "dbo.gestion_LeeIRPFCliente"
        oCmd.CommandType = CommandType.StoredProcedure

        ' Codigo travels as Decimal, as in the other flag readers, so each of these procedures
        ' receives the code in the same SQL type.
        Dim paramCodigo As New SqlParameter("@Codigo", SqlDbType.Decimal)
        paramCodigo.Value = Codigo
        oCmd.Parameters.Add(paramCodigo)

        ' The output is named @IRPF here and again at the read below. The Parameters indexer
        ' throws IndexOutOfRangeException for a name it does not hold, so both places must change
        ' together.
        Dim paramIRPF As New SqlParameter("@IRPF", SqlDbType.Bit)
        paramIRPF.Direction = ParameterDirection.InputOutput
        oCmd.Parameters.Add(paramIRPF)

        Try
            oCmd.ExecuteNonQuery()

            iRetorno = 0
            If Not IsDBNull(oCmd.Parameters("@IRPF").Value) Then
                ' As in LeeRecargoProveedor, a set bit returns -1.0 and a clear or NULL one returns 0.
                iRetorno = CDbl(oCmd.Parameters("@IRPF").Value)
            End If
        Finally
            ' Close sits in Finally, so it also runs when ExecuteNonQuery throws.
            oConn.Close()
        End Try

        Return iRetorno

    End Function

#End Region

#Region " Devuelve IRPF "

    ''' <summary>
    ''' Supplier counterpart of LeeIRPFCliente. It calls dbo.gestion_LeeIRPFProveedor with the same
    ''' parameter names and gives the same -1.0 or 0.0 result.
    ''' </summary>
    Public Function LeeIRPFProveedor(ByVal Cadena As String, _
                     ByVal Codigo As Integer) As Double

        Dim oConn As New SqlConnection(Cadena)
        Dim iRetorno As Double

        Try
            If oConn.State <> ConnectionState.Open Then
                oConn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim oCmd As New SqlCommand
        oCmd.Connection = oConn
        oCmd.CommandText = "dbo.gestion_LeeIRPFProveedor"
        oCmd.CommandType = CommandType.StoredProcedure

        Dim paramCodigo As New SqlParameter("@Codigo", SqlDbType.Decimal)
        paramCodigo.Value = Codigo
        oCmd.Parameters.Add(paramCodigo)

        Dim paramIRPF As New SqlParameter("@IRPF", SqlDbType.Bit)
        paramIRPF.Direction = ParameterDirection.InputOutput
        oCmd.Parameters.Add(paramIRPF)

        Try
            oCmd.ExecuteNonQuery()

            iRetorno = 0
            If Not IsDBNull(oCmd.Parameters("@IRPF").Value) Then
                ' A set bit returns -1.0 and a clear or NULL one returns 0.
                iRetorno = CDbl(oCmd.Parameters("@IRPF").Value)
            End If
        Finally
            oConn.Close()
        End Try

        Return iRetorno

    End Function

#End Region

#Region " Devuelve Bloqueo de cargos en cliente "

    ''' <summary>
    ''' Reads the charge-block flag for customer Codigo. The method is named LeeBloqueCliente while
    ''' the procedure it calls is dbo.gestion_LeeBloqueoCliente, so a search for one name will not
    ''' find the other.
    ''' </summary>
    Public Function LeeBloqueCliente(ByVal Cadena As String, _
                                     ByVal Codigo As Integer) As Double

        Dim oConn As New SqlConnection(Cadena)
        Dim iRetorno As Double

        Try
            If oConn.State <> ConnectionState.Open Then
                oConn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim oCmd As New SqlCommand
        oCmd.Connection = oConn
        oCmd.CommandText = "dbo.gestion_LeeBloqueoCliente"
        oCmd.CommandType = CommandType.StoredProcedure

        Dim paramCodigo As New SqlParameter("@Codigo", SqlDbType.Decimal)
        paramCodigo.Value = Codigo
        oCmd.Parameters.Add(paramCodigo)

        ' The output is @Bloqueo. This declaration and the lookup after execution must use the
        ' same name.
        Dim paramBloqueo As New SqlParameter("@Bloqueo", SqlDbType.Bit)
        paramBloqueo.Direction = ParameterDirection.InputOutput
        oCmd.Parameters.Add(paramBloqueo)

        Try
            oCmd.ExecuteNonQuery()

            ' With 0 as the default, a customer whose procedure returns NULL reads the same as one
            ' with the flag cleared.
            iRetorno = 0
            If Not IsDBNull(oCmd.Parameters("@Bloqueo").Value) Then
                ' A set bit returns -1.0 and a clear or NULL one returns 0.
                iRetorno = CDbl(oCmd.Parameters("@Bloqueo").Value)
            End If
        Finally
            oConn.Close()
        End Try

        Return iRetorno

    End Function

#End Region

#Region " Devuelve Bloqueo de cargos en proveedor "

    ''' <summary>
    ''' Supplier counterpart of LeeBloqueCliente. It calls dbo.gestion_LeeBloqueoProveedor and gives
    ''' the same -1.0 or 0.0 result.
    ''' </summary>
    Public Function LeeBloqueProveedor(ByVal Cadena As String, _
                                     ByVal Codigo As Integer) As Double

        Dim oConn As New SqlConnection(Cadena)
        Dim iRetorno As Double

        Try
            If oConn.State <> ConnectionState.Open Then
                oConn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim oCmd As New SqlCommand
        oCmd.Connection = oConn
        oCmd.CommandText = "dbo.gestion_LeeBloqueoProveedor"
        oCmd.CommandType = CommandType.StoredProcedure

        Dim paramCodigo As New SqlParameter("@Codigo", SqlDbType.Decimal)
        paramCodigo.Value = Codigo
        oCmd.Parameters.Add(paramCodigo)

        Dim paramBloqueo As New SqlParameter("@Bloqueo", SqlDbType.Bit)
        paramBloqueo.Direction = ParameterDirection.InputOutput
        oCmd.Parameters.Add(paramBloqueo)

        Try
            oCmd.ExecuteNonQuery()

            iRetorno = 0
            If Not IsDBNull(oCmd.Parameters("@Bloqueo").Value) Then
                ' A set bit returns -1.0 and a clear or NULL one returns 0.
                iRetorno = CDbl(oCmd.Parameters("@Bloqueo").Value)
            End If
        Finally
            oConn.Close()
        End Try

        Return iRetorno

    End Function

#End Region

#Region " Devuelve Deposito "

    ''' <summary>
    ''' Returns the RETURN value of gestion_LeeDocumentoDepositoCliente for the document keyed by
    ''' Ejercicio, Centro, Serie and Numero; the procedure decides what each value means.
    ''' </summary>
    Public Function LeeDepositoCliente(ByVal Cadena As String, _
                                      ByVal Ejercicio As Integer, _
                                       ByVal Centro As Integer, _
                                       ByVal Serie As String, _
                                       ByVal Numero As Integer) As Integer

        ' Unlike the flag readers, this method takes a four-part document key and reads no output
        ' parameter. Its only result is the procedure's RETURN value.
        Dim oConn As New SqlConnection(Cadena)
        Dim iRetorno As Integer

        Try
            If oConn.State <> ConnectionState.Open Then
                oConn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim oCmd As New SqlCommand
        oCmd.Connection = oConn
        oCmd.CommandText = "dbo.gestion_LeeDocumentoDepositoCliente"
        oCmd.CommandType = CommandType.StoredProcedure

        ' Ejercicio, Centro, Serie and Numero together identify one document. Every document
        ' reader in this file sends these four parameters with these SQL types: Int, Int, Char and
        ' Decimal.
        Dim paramEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        paramEjercicio.Value = Ejercicio
        oCmd.Parameters.Add(paramEjercicio)

        Dim paramCentro As New SqlParameter("@Centro", SqlDbType.Int)
        paramCentro.Value = Centro
        oCmd.Parameters.Add(paramCentro)

        ' Char with no Size takes its length from Serie, and the server pads the value to the
        ' procedure's declared length.
        Dim paramSerie As New SqlParameter("@Serie", SqlDbType.Char)
        ' A Nothing Serie is not turned into DBNull. SqlClient then treats the parameter as not
        ' supplied, and the call fails unless the procedure gives @Serie a default.
        paramSerie.Value = Serie
        oCmd.Parameters.Add(paramSerie)

        ' Numero is an Integer sent as Decimal; every Int32 value converts exactly.
        Dim paramNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        paramNumero.Value = Numero
        oCmd.Parameters.Add(paramNumero)

        ' ReturnValue direction makes SqlClient fill this from the procedure's RETURN statement;
        ' ExecuteNonQuery discards any rows the procedure selects.
        Dim paramRetorno As New SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        paramRetorno.Direction = ParameterDirection.ReturnValue
        oCmd.Parameters.Add(paramRetorno)

        Try
            oCmd.ExecuteNonQuery()

            ' A stored procedure's RETURN value is an int and never NULL, so there is no DBNull check.
            ' CShort limits it to -32768 to 32767; anything outside throws OverflowException before
            ' the value widens back to Integer.
            iRetorno = CShort(oCmd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Because Close runs in Finally, an OverflowException from the conversion above still
            ' releases the connection before it reaches the caller.
            oConn.Close()
        End Try

        Return iRetorno

    End Function

#End Region

#Region " Devuelve Envio "

    ''' <summary>
    ''' Same key and conversion as LeeDepositoCliente, against gestion_LeeDocumentoEnvio.
    ''' </summary>
    Public Function LeeEnvio(ByVal Cadena As String, _
                                      ByVal Ejercicio As Integer, _
                                       ByVal Centro As Integer, _
                                       ByVal Serie As String, _
                                       ByVal Numero As Integer) As Integer

        Dim oConn As New SqlConnection(Cadena)
        Dim iRetorno As Integer

        Try
            If oConn.State <> ConnectionState.Open Then
                oConn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim oCmd As New SqlCommand
        oCmd.Connection = oConn
        ' The procedure name set here is the only thing that differs from LeeDepositoCliente; the
        ' key parameters and the return handling are the same.
        oCmd.CommandText = "dbo.gestion_LeeDocumentoEnvio"
        oCmd.CommandType = CommandType.StoredProcedure

        Dim paramEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        paramEjercicio.Value = Ejercicio
        oCmd.Parameters.Add(paramEjercicio)

        Dim paramCentro As New SqlParameter("@Centro", SqlDbType.Int)
        paramCentro.Value = Centro
        oCmd.Parameters.Add(paramCentro)

        Dim paramSerie As New SqlParameter("@Serie", SqlDbType.Char)
        paramSerie.Value = Serie
        oCmd.Parameters.Add(paramSerie)

        Dim paramNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        paramNumero.Value = Numero
        oCmd.Parameters.Add(paramNumero)

        Dim paramRetorno As New SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        paramRetorno.Direction = ParameterDirection.ReturnValue
        oCmd.Parameters.Add(paramRetorno)

        Try
            oCmd.ExecuteNonQuery()

            ' Goes through Short as well, so a value outside -32768 to 32767 throws OverflowException.
            iRetorno = CShort(oCmd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The connection is local to this call and is closed on every path out of the Try,
            ' whether the read succeeds or throws.
            oConn.Close()
        End Try

        Return iRetorno

    End Function

#End Region

#Region " Devuelve Ticket "

    ''' <summary>
    ''' Same key and conversion as LeeDepositoCliente, against gestion_LeeDocumentoTicket.
    ''' </summary>
    Public Function LeeTicketCliente(ByVal Cadena As String, _
                                      ByVal Ejercicio As Integer, _
                                       ByVal Centro As Integer, _
                                       ByVal Serie As String, _
                                       ByVal Numero As Integer) As Integer

        Dim oConn As New SqlConnection(Cadena)
        Dim iRetorno As Integer

        Try
            If oConn.State <> ConnectionState.Open Then
                oConn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim oCmd As New SqlCommand
        oCmd.Connection = oConn
        oCmd.CommandText = "dbo.gestion_LeeDocumentoTicket"
        ' The method name carries Cliente, but the procedure name dbo.gestion_LeeDocumentoTicket
        ' does not.
        oCmd.CommandType = CommandType.StoredProcedure

        Dim paramEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        paramEjercicio.Value = Ejercicio
        oCmd.Parameters.Add(paramEjercicio)

        Dim paramCentro As New SqlParameter("@Centro", SqlDbType.Int)
        paramCentro.Value = Centro
        oCmd.Parameters.Add(paramCentro)

        Dim paramSerie As New SqlParameter("@Serie", SqlDbType.Char)
        paramSerie.Value = Serie
        oCmd.Parameters.Add(paramSerie)

        Dim paramNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        paramNumero.Value = Numero
        oCmd.Parameters.Add(paramNumero)

        Dim paramRetorno As New SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        paramRetorno.Direction = ParameterDirection.ReturnValue
        oCmd.Parameters.Add(paramRetorno)

        Try
            oCmd.ExecuteNonQuery()

            ' If the procedure ends with a bare RETURN or with none at all, SQL Server returns 0,
            ' and this line passes that 0 through unchanged.
            iRetorno = CShort(oCmd.Parameters("@RETURN_VALUE").Value)
        Finally
            oConn.Close()
        End Try

        Return iRetorno

    End Function

#End Region

#Region " Devuelve Inventario "

    ''' <summary>
    ''' Same key and conversion as LeeDepositoCliente, against gestion_LeeDocumentoInventario.
    ''' </summary>
    Public Function LeeInventario(ByVal Cadena As String, _
                                      ByVal Ejercicio As Integer, _
                                       ByVal Centro As Integer, _
                                       ByVal Serie As String, _
                                       ByVal Numero As Integer) As Integer

        Dim oConn As New SqlConnection(Cadena)
        Dim iRetorno As Integer

        Try
            If oConn.State <> ConnectionState.Open Then
                oConn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim oCmd As New SqlCommand
        oCmd.Connection = oConn
        oCmd.CommandText = "dbo.gestion_LeeDocumentoInventario"
        oCmd.CommandType = CommandType.StoredProcedure

        Dim paramEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        paramEjercicio.Value = Ejercicio
        oCmd.Parameters.Add(paramEjercicio)

        Dim paramCentro As New SqlParameter("@Centro", SqlDbType.Int)
        paramCentro.Value = Centro
        oCmd.Parameters.Add(paramCentro)

        Dim paramSerie As New SqlParameter("@Serie", SqlDbType.Char)
        paramSerie.Value = Serie
        oCmd.Parameters.Add(paramSerie)

        Dim paramNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        paramNumero.Value = Numero
        oCmd.Parameters.Add(paramNumero)

        Dim paramRetorno As New SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        paramRetorno.Direction = ParameterDirection.ReturnValue
        oCmd.Parameters.Add(paramRetorno)

        Try
            oCmd.ExecuteNonQuery()

            ' A RETURN value that does not fit in a Short surfaces as OverflowException to the
            ' caller, after Finally has closed the connection. No message box is shown for it.
            iRetorno = CShort(oCmd.Parameters("@RETURN_VALUE").Value)
        Finally
            oConn.Close()
        End Try

        Return iRetorno

    End Function

#End Region

#Region " LeeRutaPais "

    ''' <summary>
    ''' Returns the path stored for country Codigo, or an empty string when the procedure returns
    ''' NULL.
    ''' </summary>
    Public Function LeeRutaPais(ByVal Cadena As String, _
                                   ByVal Codigo As Integer) As String

        ' Reads one nvarchar output for country Codigo. Unlike the document readers, it has a
        ' typed output parameter and a String result.
        Dim oConn As New SqlConnection(Cadena)
        ' Both branches of the null test below assign this, so it holds a value whenever the
        ' Return is reached.
        Dim sRetorno As String

        Try
            If oConn.State <> ConnectionState.Open Then
                oConn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim oCmd As New SqlCommand
        oCmd.Connection = oConn
        oCmd.CommandText = "dbo.gestion_LeeRutaPais"
        oCmd.CommandType = CommandType.StoredProcedure

        ' Here @Codigo is Int, while the customer and supplier flag readers above send their code
        ' as Decimal.
        Dim paramCodigo As New SqlParameter("@Codigo", SqlDbType.Int)
        paramCodigo.Value = Codigo
        oCmd.Parameters.Add(paramCodigo)

        ' Because the parameter is NVarChar, the path comes back as Unicode text and CStr below
        ' needs no encoding step.
        Dim paramRuta As New SqlParameter("@Ruta", SqlDbType.NVarChar)
        ' Space(250) sets the parameter's size as well as its input value. With no Size given,
        ' SqlClient takes the nvarchar buffer size from the value, so the returned path is capped
        ' at 250 characters; a Nothing value would give size 0 and fail on execution. If the
        ' procedure does not assign @Ruta, the 250 spaces come back unchanged.
        paramRuta.Value = Space(250)
        paramRuta.Direction = ParameterDirection.InputOutput
        oCmd.Parameters.Add(paramRuta)

        Try
            oCmd.ExecuteNonQuery()

            ' A NULL @Ruta becomes an empty String rather than Nothing, so callers can use the
            ' result without a null test.
            If IsDBNull(oCmd.Parameters("@Ruta").Value) Then
                sRetorno = ""
            Else
                ' An nvarchar value is not padded. Trailing spaces appear only if the stored path
                ' has them or the procedure leaves the 250 input spaces in place.
                sRetorno = CStr(oCmd.Parameters("@Ruta").Value)
            End If
        Finally
            oConn.Close()
        End Try

        Return sRetorno

    End Function

#End Region

#Region " Devuelve Ultima linea de presupuesto "

    Public Function UltimaLineaPresupuestoVentas2(ByVal Cadena As String, _
                                                  ByVal Ejercicio As Integer, _
                                                  ByVal Centro As Integer, _
                                                  ByVal Serie As String, _
                                                  ByVal Numero As Integer) As Integer

        Dim oConn As New SqlConnection(Cadena)
        Dim iRetorno As Integer

        Try
            If oConn.State <> ConnectionState.Open Then
                oConn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim oCmd As New SqlCommand
        oCmd.Connection = oConn
        ' The five UltimaLinea methods differ only in the procedure name set here. Their
        ' parameters and their Short conversion of @Nli are the same.
        oCmd.CommandText = "dbo.gestion_UltNliPresupuestoVentas"
        oCmd.CommandType = CommandType.StoredProcedure

        Dim paramEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        paramEjercicio.Value = Ejercicio
        oCmd.Parameters.Add(paramEjercicio)

        Dim paramCentro As New SqlParameter("@Centro", SqlDbType.Int)
        paramCentro.Value = Centro
        oCmd.Parameters.Add(paramCentro)

        Dim paramSerie As New SqlParameter("@Serie", SqlDbType.Char)
        paramSerie.Value = Serie
        oCmd.Parameters.Add(paramSerie)

        Dim paramNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        paramNumero.Value = Numero
        oCmd.Parameters.Add(paramNumero)

        Dim paramNli As New SqlParameter("@Nli", SqlDbType.Int)
        paramNli.Direction = ParameterDirection.InputOutput
        oCmd.Parameters.Add(paramNli)

        Try
            oCmd.ExecuteNonQuery()

            ' Unlike the flag readers, this has no DBNull check: if the procedure leaves @Nli NULL,
            ' CShort throws InvalidCastException. The value also passes through Short, so a line
            ' number above 32767 throws OverflowException.
            iRetorno = CShort(oCmd.Parameters("@Nli").Value)
        Finally
            ' Close runs in Finally, so an InvalidCastException from a NULL @Nli or an
            ' OverflowException from a large one still releases the connection.
            oConn.Close()
        End Try

        Return iRetorno

    End Function

    ''' <summary>
    ''' Same steps as UltimaLineaPresupuestoVentas2, but against dbo.gestion_UltNliPedidoVentas.
    ''' </summary>
    Public Function UltimaLineaPedidoVentas2(ByVal Cadena As String, _
                                         ByVal Ejercicio As Integer, _
                                         ByVal Centro As Integer, _
                                         ByVal Serie As String, _
                                         ByVal Numero As Integer) As Integer

        Dim oConn As New SqlConnection(Cadena)
        Dim iRetorno As Integer

        Try
            If oConn.State <> ConnectionState.Open Then
                oConn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim oCmd As New SqlCommand
        oCmd.Connection = oConn
        oCmd.CommandText = "dbo.gestion_UltNliPedidoVentas"
        oCmd.CommandType = CommandType.StoredProcedure

        Dim paramEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        paramEjercicio.Value = Ejercicio
        oCmd.Parameters.Add(paramEjercicio)

        Dim paramCentro As New SqlParameter("@Centro", SqlDbType.Int)
        paramCentro.Value = Centro
        oCmd.Parameters.Add(paramCentro)

        Dim paramSerie As New SqlParameter("@Serie", SqlDbType.Char)
        paramSerie.Value = Serie
        oCmd.Parameters.Add(paramSerie)

        Dim paramNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        paramNumero.Value = Numero
        oCmd.Parameters.Add(paramNumero)

        Dim paramNli As New SqlParameter("@Nli", SqlDbType.Int)
        paramNli.Direction = ParameterDirection.InputOutput
        oCmd.Parameters.Add(paramNli)

        Try
            oCmd.ExecuteNonQuery()

            ' A NULL @Nli throws InvalidCastException and a value above 32767 throws
            ' OverflowException.
            iRetorno = CShort(oCmd.Parameters("@Nli").Value)
        Finally
            oConn.Close()
        End Try

        Return iRetorno

    End Function


    ''' <summary>
    ''' Same steps as UltimaLineaPresupuestoVentas2, but against dbo.gestion_UltNliAlbaranVentas.
    ''' </summary>
    Public Function UltimaLineaAlbaranVentas2(ByVal Cadena As String, _
                                   ByVal Ejercicio As Integer, _
                                   ByVal Centro As Integer, _
                                   ByVal Serie As String, _
                                   ByVal Numero As Integer) As Integer

        Dim oConn As New SqlConnection(Cadena)
        Dim iRetorno As Integer

        Try
            If oConn.State <> ConnectionState.Open Then
                oConn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim oCmd As New SqlCommand
        oCmd.Connection = oConn
        oCmd.CommandText = "dbo.gestion_UltNliAlbaranVentas"
        oCmd.CommandType = CommandType.StoredProcedure

        Dim paramEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        paramEjercicio.Value = Ejercicio
        oCmd.Parameters.Add(paramEjercicio)

        Dim paramCentro As New SqlParameter("@Centro", SqlDbType.Int)
        paramCentro.Value = Centro
        oCmd.Parameters.Add(paramCentro)

        Dim paramSerie As New SqlParameter("@Serie", SqlDbType.Char)
        paramSerie.Value = Serie
        oCmd.Parameters.Add(paramSerie)

        Dim paramNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        paramNumero.Value = Numero
        oCmd.Parameters.Add(paramNumero)

        Dim paramNli As New SqlParameter("@Nli", SqlDbType.Int)
        paramNli.Direction = ParameterDirection.InputOutput
        oCmd.Parameters.Add(paramNli)

        Try
            oCmd.ExecuteNonQuery()

            ' A NULL @Nli throws InvalidCastException and a value above 32767 throws
            ' OverflowException.
            iRetorno = CShort(oCmd.Parameters("@Nli").Value)
        Finally
            oConn.Close()
        End Try

        Return iRetorno

    End Function

    ''' <summary>
    ''' Same steps as UltimaLineaPresupuestoVentas2, but against dbo.gestion_UltNliAlbaranCompras.
    ''' The document key is passed with the same names and SQL types as in the sales readers.
    ''' </summary>
    Public Function UltimaLineaAlbaranCompras2(ByVal Cadena As String, _
                                   ByVal Ejercicio As Integer, _
                                   ByVal Centro As Integer, _
                                   ByVal Serie As String, _
                                   ByVal Numero As Integer) As Integer

        Dim oConn As New SqlConnection(Cadena)
        Dim iRetorno As Integer

        Try
            If oConn.State <> ConnectionState.Open Then
                oConn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim oCmd As New SqlCommand
        oCmd.Connection = oConn
        oCmd.CommandText = "dbo.gestion_UltNliAlbaranCompras"
        oCmd.CommandType = CommandType.StoredProcedure

        Dim paramEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        paramEjercicio.Value = Ejercicio
        oCmd.Parameters.Add(paramEjercicio)

        Dim paramCentro As New SqlParameter("@Centro", SqlDbType.Int)
        paramCentro.Value = Centro
        oCmd.Parameters.Add(paramCentro)

        Dim paramSerie As New SqlParameter("@Serie", SqlDbType.Char)
        paramSerie.Value = Serie
        oCmd.Parameters.Add(paramSerie)

        Dim paramNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        paramNumero.Value = Numero
        oCmd.Parameters.Add(paramNumero)

        Dim paramNli As New SqlParameter("@Nli", SqlDbType.Int)
        paramNli.Direction = ParameterDirection.InputOutput
        oCmd.Parameters.Add(paramNli)

        Try
            oCmd.ExecuteNonQuery()

            ' A NULL @Nli throws InvalidCastException and a value above 32767 throws
            ' OverflowException.
            iRetorno = CShort(oCmd.Parameters("@Nli").Value)
        Finally
            oConn.Close()
        End Try

        Return iRetorno

    End Function

    ''' <summary>
    ''' Same steps as UltimaLineaPresupuestoVentas2, but against dbo.gestion_UltNliFacturaVentas.
    ''' </summary>
    Public Function UltimaLineaFacturaVentas2(ByVal Cadena As String, _
                                   ByVal Ejercicio As Integer, _
                                   ByVal Centro As Integer, _
                                   ByVal Serie As String, _
                                   ByVal Numero As Integer) As Integer

        Dim oConn As New SqlConnection(Cadena)
        Dim iRetorno As Integer

        Try
            If oConn.State <> ConnectionState.Open Then
                oConn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim oCmd As New SqlCommand
        oCmd.Connection = oConn
        oCmd.CommandText = "dbo.gestion_UltNliFacturaVentas"
        oCmd.CommandType = CommandType.StoredProcedure

        Dim paramEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        paramEjercicio.Value = Ejercicio
        oCmd.Parameters.Add(paramEjercicio)

        Dim paramCentro As New SqlParameter("@Centro", SqlDbType.Int)
        paramCentro.Value = Centro
        oCmd.Parameters.Add(paramCentro)

        Dim paramSerie As New SqlParameter("@Serie", SqlDbType.Char)
        paramSerie.Value = Serie
        oCmd.Parameters.Add(paramSerie)

        Dim paramNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        paramNumero.Value = Numero
        oCmd.Parameters.Add(paramNumero)

        Dim paramNli As New SqlParameter("@Nli", SqlDbType.Int)
        paramNli.Direction = ParameterDirection.InputOutput
        oCmd.Parameters.Add(paramNli)

        Try
            oCmd.ExecuteNonQuery()

            ' A NULL @Nli throws InvalidCastException and a value above 32767 throws
            ' OverflowException.
            iRetorno = CShort(oCmd.Parameters("@Nli").Value)
        Finally
            ' Either conversion exception from the line above reaches the caller only after this
            ' Close has released the connection.
            oConn.Close()
        End Try

        Return iRetorno

    End Function

#End Region

End Class
End Namespace
