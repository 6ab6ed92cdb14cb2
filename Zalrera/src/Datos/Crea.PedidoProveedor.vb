' Inserts one purchase-order line by running the stored procedure dbo.gestion_NuevoPedidoCompras2
' and hands its integer return code back to the caller. The single function opens its own
' connection from the supplied connection string and builds a stored-procedure command. It adds
' one typed SqlParameter per argument, plus a ReturnValue parameter, and executes without reading
' rows. Any order, header, article, pricing, dimension and document-reference fields the caller
' leaves out travel as their VB defaults (0, empty string or False), not as database NULL. The
' command and connection are released in a Finally block whether or not execution succeeds.
Namespace Datos
Partial Public Class Crea


    Public Function NuevoPedidoProveedor2(ByVal CadenaConexion As String, Optional ByVal Ejercicio As Integer = 0, Optional ByVal Centro As Integer = 0, Optional ByVal Serie As String = "", Optional ByVal Numero As Integer = 0, Optional ByVal Proveedor As Integer = 0, Optional ByVal Nli As Integer = 0, Optional ByVal Articulo As String = "", Optional ByVal Descripcion As String = "", Optional ByVal Cantidad As Double = 0, Optional ByVal Precio As Double = 0, Optional ByVal Dto As Double = 0, Optional ByVal Dtolinea As Double = 0, Optional ByVal Comision1 As Double = 0, Optional ByVal Comision2 As Double = 0, Optional ByVal Iva As Integer = 0, Optional ByVal Idalmacen As Integer = 0, Optional ByVal Dtokilo As Double = 0, Optional ByVal Dtoeuros As Double = 0, Optional ByVal Eurosagen1 As Double = 0, Optional ByVal Eurosagen2 As Double = 0, Optional ByVal Cantidadservida As Double = 0, Optional ByVal Lineacompleta As Boolean = False, Optional ByVal Caja As Integer = 0, Optional ByVal Largo As Double = 0, Optional ByVal Ancho As Double = 0, Optional ByVal Alto As Double = 0, Optional ByVal Numeroserie As String = "", Optional ByVal Idtalla As Integer = 0, Optional ByVal Idcolor As Integer = 0, Optional ByVal Idmodelo As Integer = 0, Optional ByVal Idacabado As Integer = 0, Optional ByVal Idplaca As Integer = 0, Optional ByVal Suplemento As Double = 0, Optional ByVal Idserigrafia As Integer = 0, Optional ByVal Seriepedido As String = "", Optional ByVal Numeropedido As Integer = 0, Optional ByVal Seriealbaran As String = "", Optional ByVal Numeroalbaran As Integer = 0, Optional ByVal Seriefactura As String = "", Optional ByVal Numerofactura As Integer = 0, Optional ByVal Idacrilico As Integer = 0, Optional ByVal Lateralizquierdoalto As Double = 0, Optional ByVal Lateralizquierdoancho As Double = 0, Optional ByVal Lateraderechoancho As Double = 0, Optional ByVal Lateraderechoalto As Double = 0, Optional ByVal Frontalalto As Double = 0, Optional ByVal frontalancho As Double = 0, Optional ByVal Tipoplegable As Integer = 0, Optional ByVal Plegablederechoalto As Double = 0, Optional ByVal Plegablederechoancho As Double = 0, Optional ByVal Plegableizquierdoancho As Double = 0, Optional ByVal Plegableizquierdoalto As Double = 0, Optional ByVal Ruta As String = "", Optional ByVal Lateralfijoanguloalto As Double = 0, Optional ByVal Lateralfijoanguloancho As Double = 0, Optional ByVal Lateralfijofrontalancho As Double = 0, Optional ByVal Lateralfijofrontalalto As Double = 0) As Integer
        'VARIABLE DE CONEXION
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)
        Dim Cmd As SqlClient.SqlCommand
        ' Ret stays 0 until the return value is read after a successful execution.
        Dim Ret As Integer

        'DECLARACION DE PARAMETROS
        Dim prmEjercicio As SqlClient.SqlParameter
        Dim prmCentro As SqlClient.SqlParameter
        Dim prmSerie As SqlClient.SqlParameter
        Dim prmNumero As SqlClient.SqlParameter
        Dim prmProveedor As SqlClient.SqlParameter
        Dim prmNli As SqlClient.SqlParameter
        Dim prmArticulo As SqlClient.SqlParameter
        Dim prmDescripcion As SqlClient.SqlParameter
        Dim prmCantidad As SqlClient.SqlParameter
        Dim prmPrecio As SqlClient.SqlParameter
        Dim prmDto As SqlClient.SqlParameter
        Dim prmDtolinea As SqlClient.SqlParameter
        Dim prmComision1 As SqlClient.SqlParameter
        Dim prmComision2 As SqlClient.SqlParameter
        Dim prmIva As SqlClient.SqlParameter
        Dim prmIdalmacen As SqlClient.SqlParameter
        Dim prmDtokilo As SqlClient.SqlParameter
        Dim prmDtoeuros As SqlClient.SqlParameter
        Dim prmEurosagen1 As SqlClient.SqlParameter
        Dim prmEurosagen2 As SqlClient.SqlParameter
        Dim prmCantidadservida As SqlClient.SqlParameter
        Dim prmLineacompleta As SqlClient.SqlParameter
        Dim prmCaja As SqlClient.SqlParameter
        Dim prmLargo As SqlClient.SqlParameter
        Dim prmAncho As SqlClient.SqlParameter
        Dim prmAlto As SqlClient.SqlParameter
        Dim prmNumeroserie As SqlClient.SqlParameter
        Dim prmIdtalla As SqlClient.SqlParameter
        Dim prmIdcolor As SqlClient.SqlParameter
        Dim prmIdmodelo As SqlClient.SqlParameter
        Dim prmIdacabado As SqlClient.SqlParameter
        Dim prmIdplaca As SqlClient.SqlParameter
        Dim prmSuplemento As SqlClient.SqlParameter
        Dim prmIdserigrafia As SqlClient.SqlParameter
        Dim prmSeriePedido As SqlClient.SqlParameter
        Dim prmNumeroPedido As SqlClient.SqlParameter
        Dim prmSerieAlbaran As SqlClient.SqlParameter
        Dim prmNumeroAlbaran As SqlClient.SqlParameter
        Dim prmSerieFactura As SqlClient.SqlParameter
        Dim prmNumeroFactura As SqlClient.SqlParameter
        Dim prmIdAcrilico As SqlClient.SqlParameter
        Dim prmLateralizquierdoalto As SqlClient.SqlParameter
        Dim prmLateralizquierdoancho As SqlClient.SqlParameter
        Dim prmLateraderechoancho As SqlClient.SqlParameter
        Dim prmLateraderechoalto As SqlClient.SqlParameter
        Dim prmFrontalalto As SqlClient.SqlParameter
        Dim prmfrontalancho As SqlClient.SqlParameter
        Dim prmTipoplegable As SqlClient.SqlParameter
        Dim prmPlegablederechoalto As SqlClient.SqlParameter
        Dim prmPlegablederechoancho As SqlClient.SqlParameter
        Dim prmPlegableizquierdoancho As SqlClient.SqlParameter
        Dim prmPlegableizquierdoalto As SqlClient.SqlParameter
        Dim prmRuta As SqlClient.SqlParameter
        Dim prmLateralfijoanguloalto As SqlClient.SqlParameter
        Dim prmLateralfijoanguloancho As SqlClient.SqlParameter
        Dim prmLateralfijofrontalancho As SqlClient.SqlParameter
        Dim prmLateralfijofrontalalto As SqlClient.SqlParameter

        ' This parameter receives the integer from the procedure's RETURN statement rather than
        ' sending a value.
        Dim RetParam As SqlClient.SqlParameter

        Try
            ' A freshly constructed SqlConnection starts Closed, so in practice Open runs on every
            ' call; the state check only avoids reopening an already open connection.
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch myerror As SqlClient.SqlException
            ' Only SqlException is caught here: the message is shown in a message box and then
            ' rethrown with a bare Throw, so the caller still receives the original exception and
            ' stack trace. Execution never reaches the command setup in that case.
            MessageBox.Show(myerror.Message)
            Throw
        End Try

        Cmd = New SqlClient.SqlCommand
        Cmd.Connection = Conexion
        ' The text is the procedure name, not SQL; the CommandType on the next line makes
        ' SqlClient issue it as an RPC call with named parameters.
        Cmd.CommandText = "dbo.gestion_NuevoPedidoCompras2"
        Cmd.CommandType = CommandType.StoredProcedure

        'CREACION DE PARAMETROS
        prmEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        ' Ejercicio defaults to 0 when the caller omits it, and 0 is sent as a real value.
        prmEjercicio.Value = Ejercicio
        Cmd.Parameters.Add(prmEjercicio)

        prmCentro = New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        prmCentro.Value = Centro
        Cmd.Parameters.Add(prmCentro)

        ' No Size is set on this Char parameter, so SqlClient takes the size from the value's
        ' length; an empty Serie is sent as an empty string, not NULL.
        prmSerie = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        prmSerie.Value = Serie
        Cmd.Parameters.Add(prmSerie)

        ' Numero is an Integer in VB but is declared Decimal for the procedure; an integer such as
        ' 1234 converts exactly to the decimal 1234 with no rounding.
        prmNumero = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        prmNumero.Value = Numero
        Cmd.Parameters.Add(prmNumero)

        ' The supplier id is also sent as Decimal, even though the VB argument is an Integer.
        prmProveedor = New SqlClient.SqlParameter("@Idproveedor", SqlDbType.Decimal)
        prmProveedor.Value = Proveedor
        Cmd.Parameters.Add(prmProveedor)

        prmNli = New SqlClient.SqlParameter("@Nli", SqlDbType.Int)
        prmNli.Value = Nli
        Cmd.Parameters.Add(prmNli)

        ' The article identifier is text, not a number, so it goes as NVarChar with its size
        ' inferred from the string.
        prmArticulo = New SqlClient.SqlParameter("@Idarticulo", SqlDbType.NVarChar)
        prmArticulo.Value = Articulo
        Cmd.Parameters.Add(prmArticulo)

        prmDescripcion = New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        prmDescripcion.Value = Descripcion
        Cmd.Parameters.Add(prmDescripcion)

        prmCantidad = New SqlClient.SqlParameter("@Cantidad", SqlDbType.Float)
        prmCantidad.Value = Cantidad
        Cmd.Parameters.Add(prmCantidad)

        ' Precio is a Double sent as SQL money, which holds four decimal places; a price of 12.5
        ' arrives as 12.5000.
        prmPrecio = New SqlClient.SqlParameter("@Precio", SqlDbType.Money)
        prmPrecio.Value = Precio
        Cmd.Parameters.Add(prmPrecio)

        ' The discount fields are sent as Float, the same floating type as the VB Double, so their
        ' values pass unchanged.
        prmDto = New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
        prmDto.Value = Dto
        Cmd.Parameters.Add(prmDto)

        prmDtolinea = New SqlClient.SqlParameter("@Dtolinea", SqlDbType.Float)
        prmDtolinea.Value = Dtolinea
        Cmd.Parameters.Add(prmDtolinea)

        prmComision1 = New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
        prmComision1.Value = Comision1
        Cmd.Parameters.Add(prmComision1)

        prmComision2 = New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
        prmComision2.Value = Comision2
        Cmd.Parameters.Add(prmComision2)

        prmIva = New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        prmIva.Value = Iva
        Cmd.Parameters.Add(prmIva)

        prmIdalmacen = New SqlClient.SqlParameter("@Idalmacen", SqlDbType.Int)
        prmIdalmacen.Value = Idalmacen
        Cmd.Parameters.Add(prmIdalmacen)

        prmDtokilo = New SqlClient.SqlParameter("@Dtokilo", SqlDbType.Float)
        prmDtokilo.Value = Dtokilo
        Cmd.Parameters.Add(prmDtokilo)

        prmDtoeuros = New SqlClient.SqlParameter("@Dtoeuros", SqlDbType.Float)
        prmDtoeuros.Value = Dtoeuros
        Cmd.Parameters.Add(prmDtoeuros)

        ' The two Eurosagen amounts use Money like Precio, while the commission percentages above
        ' use Float.
        prmEurosagen1 = New SqlClient.SqlParameter("@Eurosagen1", SqlDbType.Money)
        prmEurosagen1.Value = Eurosagen1
        Cmd.Parameters.Add(prmEurosagen1)

        prmEurosagen2 = New SqlClient.SqlParameter("@Eurosagen2", SqlDbType.Money)
        prmEurosagen2.Value = Eurosagen2
        Cmd.Parameters.Add(prmEurosagen2)

        prmCantidadservida = New SqlClient.SqlParameter("@Cantidadservida", SqlDbType.Float)
        prmCantidadservida.Value = Cantidadservida
        Cmd.Parameters.Add(prmCantidadservida)

        ' The Boolean maps to a SQL bit: True is sent as 1 and the default False as 0.
        prmLineacompleta = New SqlClient.SqlParameter("@Lineacompleta", SqlDbType.Bit)
        prmLineacompleta.Value = Lineacompleta
        Cmd.Parameters.Add(prmLineacompleta)

        ' Caja is an integer count, unlike the Float quantities sent before it.
        prmCaja = New SqlClient.SqlParameter("@Caja", SqlDbType.Int)
        prmCaja.Value = Caja
        Cmd.Parameters.Add(prmCaja)

        ' Largo, Ancho and Alto are Doubles sent as Float, so fractional measurements such as 1.25
        ' pass without conversion loss.
        prmLargo = New SqlClient.SqlParameter("@Largo", SqlDbType.Float)
        prmLargo.Value = Largo
        Cmd.Parameters.Add(prmLargo)

        prmAncho = New SqlClient.SqlParameter("@Ancho", SqlDbType.Float)
        prmAncho.Value = Ancho
        Cmd.Parameters.Add(prmAncho)

        prmAlto = New SqlClient.SqlParameter("@Alto", SqlDbType.Float)
        prmAlto.Value = Alto
        Cmd.Parameters.Add(prmAlto)

        ' The serial number is free text, sent as NVarChar with its size inferred.
        prmNumeroserie = New SqlClient.SqlParameter("@Numeroserie", SqlDbType.NVarChar)
        prmNumeroserie.Value = Numeroserie
        Cmd.Parameters.Add(prmNumeroserie)

        ' The id fields from here to Idserigrafia default to 0 when omitted, and 0 is sent as a
        ' value rather than as NULL.
        prmIdtalla = New SqlClient.SqlParameter("@Idtalla", SqlDbType.Int)
        prmIdtalla.Value = Idtalla
        Cmd.Parameters.Add(prmIdtalla)

        prmIdcolor = New SqlClient.SqlParameter("@Idcolor", SqlDbType.Int)
        prmIdcolor.Value = Idcolor
        Cmd.Parameters.Add(prmIdcolor)

        prmIdmodelo = New SqlClient.SqlParameter("@Idmodelo", SqlDbType.Int)
        prmIdmodelo.Value = Idmodelo
        Cmd.Parameters.Add(prmIdmodelo)

        prmIdacabado = New SqlClient.SqlParameter("@Idacabado", SqlDbType.Int)
        prmIdacabado.Value = Idacabado
        Cmd.Parameters.Add(prmIdacabado)

        prmIdplaca = New SqlClient.SqlParameter("@Idplaca", SqlDbType.Int)
        prmIdplaca.Value = Idplaca
        Cmd.Parameters.Add(prmIdplaca)

        ' Suplemento is the only non-id value in this group and is sent as Float.
        prmSuplemento = New SqlClient.SqlParameter("@Suplemento", SqlDbType.Float)
        prmSuplemento.Value = Suplemento
        Cmd.Parameters.Add(prmSuplemento)

        prmIdserigrafia = New SqlClient.SqlParameter("@Idserigrafia", SqlDbType.Int)
        prmIdserigrafia.Value = Idserigrafia
        Cmd.Parameters.Add(prmIdserigrafia)

        ' The order, delivery-note and invoice references below each follow the same pattern as
        ' Serie and Numero, a Char series plus a Decimal number, and default to an empty series
        ' and number 0.
        prmSeriePedido = New SqlClient.SqlParameter("@Seriepedido", SqlDbType.Char)
        prmSeriePedido.Value = Seriepedido
        Cmd.Parameters.Add(prmSeriePedido)

        prmNumeroPedido = New SqlClient.SqlParameter("@Numeropedido", SqlDbType.Decimal)
        prmNumeroPedido.Value = Numeropedido
        Cmd.Parameters.Add(prmNumeroPedido)

        prmSerieAlbaran = New SqlClient.SqlParameter("@Seriealbaran", SqlDbType.Char)
        prmSerieAlbaran.Value = Seriealbaran
        Cmd.Parameters.Add(prmSerieAlbaran)

        prmNumeroAlbaran = New SqlClient.SqlParameter("@Numeroalbaran", SqlDbType.Decimal)
        prmNumeroAlbaran.Value = Numeroalbaran
        Cmd.Parameters.Add(prmNumeroAlbaran)

        prmSerieFactura = New SqlClient.SqlParameter("@Seriefactura", SqlDbType.Char)
        prmSerieFactura.Value = Seriefactura
        Cmd.Parameters.Add(prmSerieFactura)

        prmNumeroFactura = New SqlClient.SqlParameter("@Numerofactura", SqlDbType.Decimal)
        prmNumeroFactura.Value = Numerofactura
        Cmd.Parameters.Add(prmNumeroFactura)

        prmIdAcrilico = New SqlClient.SqlParameter("@Idacrilico", SqlDbType.Int)
        prmIdAcrilico.Value = Idacrilico
        Cmd.Parameters.Add(prmIdAcrilico)

        ' The panel dimensions from here on are all Float. Omitted dimensions are sent as 0, which
        ' the procedure receives the same as an explicit zero.
        prmLateralizquierdoalto = New SqlClient.SqlParameter("@Lateralizquierdoalto", SqlDbType.Float)
        prmLateralizquierdoalto.Value = Lateralizquierdoalto
        Cmd.Parameters.Add(prmLateralizquierdoalto)

        prmLateralizquierdoancho = New SqlClient.SqlParameter("@Lateralizquierdoancho", SqlDbType.Float)
        prmLateralizquierdoancho.Value = Lateralizquierdoancho
        Cmd.Parameters.Add(prmLateralizquierdoancho)

        ' The VB argument spells Laterad... while the procedure parameter is @Lateralderechoancho;
        ' only the quoted SQL name has to match the procedure.
        prmLateraderechoancho = New SqlClient.SqlParameter("@Lateralderechoancho", SqlDbType.Float)
        prmLateraderechoancho.Value = Lateraderechoancho
        Cmd.Parameters.Add(prmLateraderechoancho)

        ' Same spelling split as the previous parameter: the argument Lateraderechoalto feeds
        ' @Lateralderechoalto.
        prmLateraderechoalto = New SqlClient.SqlParameter("@Lateralderechoalto", SqlDbType.Float)
        prmLateraderechoalto.Value = Lateraderechoalto
        Cmd.Parameters.Add(prmLateraderechoalto)

        prmFrontalalto = New SqlClient.SqlParameter("@Frontalalto", SqlDbType.Float)
        prmFrontalalto.Value = Frontalalto
        Cmd.Parameters.Add(prmFrontalalto)

        ' The lowercase argument frontalancho feeds @Frontalancho; VB names are case-insensitive,
        ' so this is the same spelling as the SQL name.
        prmfrontalancho = New SqlClient.SqlParameter("@Frontalancho", SqlDbType.Float)
        prmfrontalancho.Value = frontalancho
        Cmd.Parameters.Add(prmfrontalancho)

        ' Tipoplegable is an integer code sent as Int, unlike the Float fold dimensions that
        ' follow it.
        prmTipoplegable = New SqlClient.SqlParameter("@Tipoplegable", SqlDbType.Int)
        prmTipoplegable.Value = Tipoplegable
        Cmd.Parameters.Add(prmTipoplegable)

        prmPlegablederechoalto = New SqlClient.SqlParameter("@Plegablederechoalto", SqlDbType.Float)
        prmPlegablederechoalto.Value = Plegablederechoalto
        Cmd.Parameters.Add(prmPlegablederechoalto)

        prmPlegablederechoancho = New SqlClient.SqlParameter("@Plegablederechoancho", SqlDbType.Float)
        prmPlegablederechoancho.Value = Plegablederechoancho
        Cmd.Parameters.Add(prmPlegablederechoancho)

        prmPlegableizquierdoancho = New SqlClient.SqlParameter("@Plegableizquierdoancho", SqlDbType.Float)
        prmPlegableizquierdoancho.Value = Plegableizquierdoancho
        Cmd.Parameters.Add(prmPlegableizquierdoancho)

        prmPlegableizquierdoalto = New SqlClient.SqlParameter("@Plegableizquierdoalto", SqlDbType.Float)
        prmPlegableizquierdoalto.Value = Plegableizquierdoalto
        Cmd.Parameters.Add(prmPlegableizquierdoalto)

        ' Ruta is text sent as NVarChar with its size inferred; omitted, it is an empty string.
        prmRuta = New SqlClient.SqlParameter("@Ruta", SqlDbType.NVarChar)
        prmRuta.Value = Ruta
        Cmd.Parameters.Add(prmRuta)

        ' The four Lateralfijo dimensions are the last input parameters, all Float with a default
        ' of 0.
        prmLateralfijoanguloalto = New SqlClient.SqlParameter("@Lateralfijoanguloalto", SqlDbType.Float)
        prmLateralfijoanguloalto.Value = Lateralfijoanguloalto
        Cmd.Parameters.Add(prmLateralfijoanguloalto)

        prmLateralfijoanguloancho = New SqlClient.SqlParameter("@Lateralfijoanguloancho", SqlDbType.Float)
        prmLateralfijoanguloancho.Value = Lateralfijoanguloancho
        Cmd.Parameters.Add(prmLateralfijoanguloancho)

        prmLateralfijofrontalancho = New SqlClient.SqlParameter("@Lateralfijofrontalancho", SqlDbType.Float)
        prmLateralfijofrontalancho.Value = Lateralfijofrontalancho
        Cmd.Parameters.Add(prmLateralfijofrontalancho)

        prmLateralfijofrontalalto = New SqlClient.SqlParameter("@Lateralfijofrontalalto", SqlDbType.Float)
        prmLateralfijofrontalalto.Value = Lateralfijofrontalalto
        Cmd.Parameters.Add(prmLateralfijofrontalalto)


        ' With Direction set to ReturnValue, the name does not have to exist in the procedure, but
        ' it must match the lookup string used after execution.
        RetParam = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RetParam.Direction = ParameterDirection.ReturnValue
        Cmd.Parameters.Add(RetParam)

        Try
            ' ExecuteNonQuery runs the procedure without reading a result set. The return-value
            ' parameter is only filled in once this call completes.
            Cmd.ExecuteNonQuery()

            ' The value passes through CShort, so a return code outside -32768 to 32767 raises
            ' OverflowException. In that case the Finally block still runs and the exception
            ' reaches the caller instead of a result.
            Ret = CShort(Cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' This runs whether execution succeeds or throws. A failure during execution is not
            ' caught or shown in a message box here, unlike a failure on Open, and goes straight
            ' to the caller after cleanup.
            Cmd.Dispose()
            ' Closing returns the connection to the SqlClient pool when pooling is enabled in the
            ' connection string, which is the default.
            Conexion.Close()
        End Try

        ' The result is whatever integer the procedure returned; its meaning is defined by
        ' dbo.gestion_NuevoPedidoCompras2, not by this method.
        Return Ret
    End Function


End Class
End Namespace
