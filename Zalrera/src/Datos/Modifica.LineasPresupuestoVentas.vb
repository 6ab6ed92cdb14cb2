' Runs the stored procedure dbo.gestion_ActualizaPresupuestoVentasL with one row's worth of values
' and returns that procedure's integer return code. The single method opens its own connection
' from the supplied connection string, builds a stored-procedure command with one typed parameter
' per argument plus a return-value parameter, executes it, and then closes and disposes both
' command and connection in a Finally block. Nothing is kept between calls, so each call stands
' alone and the caller only has to supply a usable connection string and the values.
Imports System.Data.SqlClient
Namespace Datos
Partial Public Class Modifica
    Public Function ActualizaPresupuestoVentas2(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, _
                                                ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, ByVal Nli As Integer, _
                                                ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, _
                                                ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, _
                                                ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Pverde As Integer, _
                                                ByVal Iva As Integer, ByVal Almacen As Integer, ByVal Dtokilo As Double, _
                                                ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, ByVal Canservida As Double, _
                                                ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, _
                                                ByVal Nserie As String, ByVal Talla As Integer, ByVal Color As Integer, ByVal Modelo As Integer, ByVal Acabado As Integer, ByVal Placa As Integer, _
                                                ByVal Suplemento As Double, ByVal Tipo As Integer, ByVal Cantidadb As Double, ByVal Partida As Integer, _
                                                ByVal Incidencia As Integer, ByVal Peso As Double, ByVal Embalaje As Integer, ByVal Descripcion2 As String, ByVal Observaciones As String, _
                                                ByVal Articulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, ByVal Usuario As Integer, ByVal Fijo As Boolean, ByVal Marco As Boolean, _
                                                ByVal lateralizquierdoalto As Double, ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, ByVal frontalalto As Double, ByVal frontalancho As Double, ByVal tipomarco As Integer, _
                                                ByVal tipoplegable As Integer, ByVal plegablederechoalto As Double, ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, ByVal lateralfijofrontalalto As Double, ByVal lateralfijofrontalancho As Double, _
                                                ByVal serieticke As String, ByVal numeroticke As Integer, ByVal seriepedido As String, ByVal numeropedido As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer, ByVal seriefactura As String, ByVal numerofactura As Integer) As Integer

        ' The connection is created per call and belongs to this method; the Finally block at the
        ' end closes and disposes it after the command has run.
        Dim cnBD As SqlConnection = New SqlConnection(CadenaConexion)
        Try

            ' A newly constructed SqlConnection starts Closed, so this test always leads to Open
            ' here. A malformed connection string throws ArgumentException from the constructor
            ' above, which sits outside this Try.
            If cnBD.State <> ConnectionState.Open Then
                cnBD.Open()
            End If
        Catch ex As SqlException
            ' Only SqlException is caught here, and it is rethrown after the message. Other exception
            ' types raised while opening propagate to the caller.
            MessageBox.Show(ex.Message)
            ' Throw with no argument keeps the original stack trace, so the caller still sees
            ' where Open failed.
            Throw
        End Try

        Dim miComando As New SqlCommand
        With miComando
            .Connection = cnBD
            ' With CommandType.StoredProcedure, SqlClient calls the procedure by name and binds
            ' parameters by their names. The order of the Parameters.Add calls below therefore
            ' need not follow the procedure's declaration order, but each name must match a
            ' parameter the procedure declares.
            .CommandText = "dbo.gestion_ActualizaPresupuestoVentasL"
            .CommandType = CommandType.StoredProcedure

            Dim pEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
            pEjercicio.Value = Ejercicio
            .Parameters.Add(pEjercicio)

            Dim pIdcentro As New SqlParameter("@Idcentro", SqlDbType.Int)
            pIdcentro.Value = Centro
            .Parameters.Add(pIdcentro)

            ' String parameters get no Size, so SqlClient takes the length from the value at
            ' execution time. A Nothing argument leaves Value null rather than DBNull.Value, which
            ' SqlClient treats as not supplying the parameter: the procedure's default is used, or
            ' the call fails if it has none.
            Dim pSerie As New SqlParameter("@Serie", SqlDbType.Char)
            pSerie.Value = Serie
            .Parameters.Add(pSerie)

            ' Numero is an Integer sent as Decimal with no Precision or Scale set, so it reaches
            ' the procedure as a whole number. The same Integer-to-Decimal pattern is used for
            ' @Idcliente, @Cajas, @Numerodoc and the four numero parameters near the end.
            Dim pNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
            pNumero.Value = Numero
            .Parameters.Add(pNumero)

            Dim pIdcliente As New SqlParameter("@Idcliente", SqlDbType.Decimal)
            pIdcliente.Value = Cliente
            .Parameters.Add(pIdcliente)

            Dim pNli As New SqlParameter("@Nli", SqlDbType.Int)
            pNli.Value = Nli
            .Parameters.Add(pNli)

            Dim pIdarticulo As New SqlParameter("@Idarticulo", SqlDbType.NVarChar)
            pIdarticulo.Value = Articulo
            .Parameters.Add(pIdarticulo)

            Dim pDescripcion As New SqlParameter("@Descripcion", SqlDbType.NVarChar)
            pDescripcion.Value = Descripcion
            .Parameters.Add(pDescripcion)

            ' Double arguments bind to SQL float, which has the same double precision, so a value
            ' such as 2.5 passes through without conversion.
            Dim pCantidad As New SqlParameter("@Cantidad", SqlDbType.Float)
            pCantidad.Value = Cantidad
            .Parameters.Add(pCantidad)

            Dim pPrecio As New SqlParameter("@Precio", SqlDbType.Float)
            pPrecio.Value = Precio
            .Parameters.Add(pPrecio)

            Dim pDto As New SqlParameter("@Dto", SqlDbType.Float)
            pDto.Value = Dto
            .Parameters.Add(pDto)

            Dim pDtolinea As New SqlParameter("@Dtolinea", SqlDbType.Float)
            pDtolinea.Value = Dtolinea
            .Parameters.Add(pDtolinea)

            Dim pComision1 As New SqlParameter("@Comision1", SqlDbType.Float)
            pComision1.Value = Comision1
            .Parameters.Add(pComision1)

            Dim pComision2 As New SqlParameter("@Comision2", SqlDbType.Float)
            pComision2.Value = Comision2
            .Parameters.Add(pComision2)

            ' The procedure uses an Id prefix in this and several later parameter names (@Idtalla,
            ' @Idcolor, @Idpartida and others) that the matching arguments lack, so search by the
            ' procedure name when tracing a value.
            Dim pPverde As New SqlParameter("@Idpverde", SqlDbType.Int)
            pPverde.Value = Pverde
            .Parameters.Add(pPverde)

            Dim pIva As New SqlParameter("@Iva", SqlDbType.Int)
            pIva.Value = Iva
            .Parameters.Add(pIva)

            Dim pAlmacen As New SqlParameter("@Idalmacen", SqlDbType.Int)
            pAlmacen.Value = Almacen
            .Parameters.Add(pAlmacen)

            Dim pDtokilo As New SqlParameter("@Dtokilo", SqlDbType.Float)
            pDtokilo.Value = Dtokilo
            .Parameters.Add(pDtokilo)

            ' Money keeps four decimal places, so the Double is converted on the way and digits
            ' beyond the fourth, as in 1.23456, are not preserved. @Comisioneuros1 and
            ' @Comisioneuros2 below are handled the same way.
            Dim pDtoeuros As New SqlParameter("@Dtoeuros", SqlDbType.Money)
            pDtoeuros.Value = Dtoeuros
            .Parameters.Add(pDtoeuros)

            Dim pComisioneuros1 As New SqlParameter("@Comisioneuros1", SqlDbType.Money)
            pComisioneuros1.Value = Comisioneuros1
            .Parameters.Add(pComisioneuros1)

            Dim pcomisioneuros2 As New SqlParameter("@Comisioneuros2", SqlDbType.Money)
            pcomisioneuros2.Value = Comisioneuros2
            .Parameters.Add(pcomisioneuros2)

            Dim pCanservida As New SqlParameter("@Canservida", SqlDbType.Float)
            pCanservida.Value = Canservida
            .Parameters.Add(pCanservida)

            ' Boolean values bind to Bit as 1 for True and 0 for False. @Fijo and @Marco further
            ' down follow the same rule.
            Dim pLineacompleta As New SqlParameter("@Lineacompleta", SqlDbType.Bit)
            pLineacompleta.Value = Lineacompleta
            .Parameters.Add(pLineacompleta)

            Dim pCajas As New SqlParameter("@Cajas", SqlDbType.Decimal)
            pCajas.Value = Cajas
            .Parameters.Add(pCajas)

            Dim pLargo As New SqlParameter("@Largo", SqlDbType.Float)
            pLargo.Value = Largo
            .Parameters.Add(pLargo)

            Dim pAncho As New SqlParameter("@Ancho", SqlDbType.Float)
            pAncho.Value = Ancho
            .Parameters.Add(pAncho)

            Dim pAlto As New SqlParameter("@Alto", SqlDbType.Float)
            pAlto.Value = Alto
            .Parameters.Add(pAlto)

            Dim pNserie As New SqlParameter("@Nserie", SqlDbType.Char)
            pNserie.Value = Nserie
            .Parameters.Add(pNserie)

            Dim pTalla As New SqlParameter("@Idtalla", SqlDbType.Int)
            pTalla.Value = Talla
            .Parameters.Add(pTalla)

            Dim pColor As New SqlParameter("@Idcolor", SqlDbType.Int)
            pColor.Value = Color
            .Parameters.Add(pColor)

            Dim pModelo As New SqlParameter("@Idmodelo", SqlDbType.Int)
            pModelo.Value = Modelo
            .Parameters.Add(pModelo)

            Dim pAcabado As New SqlParameter("@Idacabado", SqlDbType.Int)
            pAcabado.Value = Acabado
            .Parameters.Add(pAcabado)

            Dim pPlaca As New SqlParameter("@Idplaca", SqlDbType.Int)
            pPlaca.Value = Placa
            .Parameters.Add(pPlaca)

            Dim pSuplemento As New SqlParameter("@Suplemento", SqlDbType.Float)
            pSuplemento.Value = Suplemento
            .Parameters.Add(pSuplemento)

            Dim pTipo As New SqlParameter("@Tipo", SqlDbType.Int)
            pTipo.Value = Tipo
            .Parameters.Add(pTipo)

            Dim pCantidadb As New SqlParameter("@Cantidadb", SqlDbType.Float)
            pCantidadb.Value = Cantidadb
            .Parameters.Add(pCantidadb)

            Dim pPartida As New SqlParameter("@Idpartida", SqlDbType.Int)
            pPartida.Value = Partida
            .Parameters.Add(pPartida)

            Dim pIncidencia As New SqlParameter("@Idincidencia", SqlDbType.Int)
            pIncidencia.Value = Incidencia
            .Parameters.Add(pIncidencia)

            Dim pPeso As New SqlParameter("@Peso", SqlDbType.Float)
            pPeso.Value = Peso
            .Parameters.Add(pPeso)

            Dim pEmbalaje As New SqlParameter("@Idembalaje", SqlDbType.Int)
            pEmbalaje.Value = Embalaje
            .Parameters.Add(pEmbalaje)

            ' Descripcion2 and Observaciones go as Char, which is non-Unicode, unlike @Descripcion
            ' and @Idarticulo, which use NVarChar. Characters outside the server's code page may
            ' therefore not survive in these two fields.
            Dim pDescripcion2 As New SqlParameter("@Descripcion2", SqlDbType.Char)
            pDescripcion2.Value = Descripcion2
            .Parameters.Add(pDescripcion2)

            Dim pObservaciones As New SqlParameter("@Observaciones", SqlDbType.Char)
            pObservaciones.Value = Observaciones
            .Parameters.Add(pObservaciones)

            Dim pIdarticulo2 As New SqlParameter("@Idarticulo2", SqlDbType.NVarChar)
            pIdarticulo2.Value = Articulo2
            .Parameters.Add(pIdarticulo2)

            Dim pSeriedoc As New SqlParameter("@Seriedoc", SqlDbType.Char)
            pSeriedoc.Value = Seriedoc
            .Parameters.Add(pSeriedoc)

            Dim pNumerodoc As New SqlParameter("@Numerodoc", SqlDbType.Decimal)
            pNumerodoc.Value = Numerodoc
            .Parameters.Add(pNumerodoc)

            Dim pIdusuario As New SqlParameter("@Idusuario", SqlDbType.Int)
            pIdusuario.Value = Usuario
            .Parameters.Add(pIdusuario)

            Dim pFijo As New SqlParameter("@Fijo", SqlDbType.Bit)
            pFijo.Value = Fijo
            .Parameters.Add(pFijo)

            Dim pMarco As New SqlParameter("@Marco", SqlDbType.Bit)
            pMarco.Value = Marco
            .Parameters.Add(pMarco)

            ' The measurements from here to @lateralfijofrontalancho are all passed straight
            ' through as float, except for tipomarco and tipoplegable (Int) and ruta (NVarChar,
            ' sized by its value).
            Dim plateralizquierdoalto As New SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
            plateralizquierdoalto.Value = lateralizquierdoalto
            .Parameters.Add(plateralizquierdoalto)

            Dim plateralizquierdoancho As New SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
            plateralizquierdoancho.Value = lateralizquierdoancho
            .Parameters.Add(plateralizquierdoancho)

            Dim plateralderechoalto As New SqlParameter("@lateralderechoalto", SqlDbType.Float)
            plateralderechoalto.Value = lateralderechoalto
            .Parameters.Add(plateralderechoalto)

            Dim plateralderechoancho As New SqlParameter("@lateralderechoancho", SqlDbType.Float)
            plateralderechoancho.Value = lateralderechoancho
            .Parameters.Add(plateralderechoancho)

            Dim pfrontalalto As New SqlParameter("@frontalalto", SqlDbType.Float)
            pfrontalalto.Value = frontalalto
            .Parameters.Add(pfrontalalto)

            Dim pfrontalancho As New SqlParameter("@frontalancho", SqlDbType.Float)
            pfrontalancho.Value = frontalancho
            .Parameters.Add(pfrontalancho)

            Dim ptipomarco As New SqlParameter("@tipomarco", SqlDbType.Int)
            ptipomarco.Value = tipomarco
            .Parameters.Add(ptipomarco)

            Dim ptipoplegable As New SqlParameter("@tipoplegable", SqlDbType.Int)
            ptipoplegable.Value = tipoplegable
            .Parameters.Add(ptipoplegable)

            Dim pplegablederechoalto As New SqlParameter("@plegablederechoalto", SqlDbType.Float)
            pplegablederechoalto.Value = plegablederechoalto
            .Parameters.Add(pplegablederechoalto)

            Dim pplegablederechoancho As New SqlParameter("@plegablederechoancho", SqlDbType.Float)
            pplegablederechoancho.Value = plegablederechoancho
            .Parameters.Add(pplegablederechoancho)

            Dim pplegableizquierdoalto As New SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
            pplegableizquierdoalto.Value = plegableizquierdoalto
            .Parameters.Add(pplegableizquierdoalto)

            Dim pplegableizquierdoancho As New SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
            pplegableizquierdoancho.Value = plegableizquierdoancho
            .Parameters.Add(pplegableizquierdoancho)

            Dim pruta As New SqlParameter("@ruta", SqlDbType.NVarChar)
            pruta.Value = ruta
            .Parameters.Add(pruta)

            Dim plateralfijoanguloalto As New SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
            plateralfijoanguloalto.Value = lateralfijoanguloalto
            .Parameters.Add(plateralfijoanguloalto)

            Dim plateralfijoanguloancho As New SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
            plateralfijoanguloancho.Value = lateralfijoanguloancho
            .Parameters.Add(plateralfijoanguloancho)

            Dim plateralfijofrontalalto As New SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
            plateralfijofrontalalto.Value = lateralfijofrontalalto
            .Parameters.Add(plateralfijofrontalalto)

            Dim plateralfijofrontalancho As New SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
            plateralfijofrontalancho.Value = lateralfijofrontalancho
            .Parameters.Add(plateralfijofrontalancho)

            ' The four series/number pairs that follow are handled alike: the series string goes
            ' as Char and the Integer number as Decimal.
            Dim pserieticke As New SqlParameter("@serieticke", SqlDbType.Char)
            pserieticke.Value = serieticke
            .Parameters.Add(pserieticke)

            Dim pnumeroticket As New SqlParameter("@numeroticke", SqlDbType.Decimal)
            pnumeroticket.Value = numeroticke
            .Parameters.Add(pnumeroticket)

            Dim pseriepedido As New SqlParameter("@seriepedido", SqlDbType.Char)
            pseriepedido.Value = seriepedido
            .Parameters.Add(pseriepedido)

            Dim pnumeropedido As New SqlParameter("@numeropedido", SqlDbType.Decimal)
            pnumeropedido.Value = numeropedido
            .Parameters.Add(pnumeropedido)

            Dim pseriealbaran As New SqlParameter("@seriealbaran", SqlDbType.Char)
            pseriealbaran.Value = seriealbaran
            .Parameters.Add(pseriealbaran)

            Dim pnumeroalbaran As New SqlParameter("@numeroalbaran", SqlDbType.Decimal)
            pnumeroalbaran.Value = numeroalbaran
            .Parameters.Add(pnumeroalbaran)

            Dim pseriefactura As New SqlParameter("@seriefactura", SqlDbType.Char)
            pseriefactura.Value = seriefactura
            .Parameters.Add(pseriefactura)

            Dim pnumerofactura As New SqlParameter("@numerofactura", SqlDbType.Decimal)
            pnumerofactura.Value = numerofactura
            .Parameters.Add(pnumerofactura)

            ' This parameter receives the integer from the procedure's RETURN statement. SQL
            ' Server returns 0 when a procedure ends without an explicit RETURN value. The name is
            ' only used to read the value back after execution and is never sent as an input.
            Dim pRetorno = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            pRetorno.Direction = ParameterDirection.ReturnValue
            .Parameters.Add(pRetorno)

            Try
                ' The row count from ExecuteNonQuery is discarded and only the return code is
                ' used. The return-value parameter is filled only once execution completes, so it
                ' must be read after this call.
                .ExecuteNonQuery()

                ' The boxed Integer is narrowed to Int16 and then widened back to the Integer
                ' result. Codes from -32768 to 32767 pass through unchanged (a return of 5 yields
                ' 5), while a code such as 40000 raises OverflowException, and no value is
                ' returned.
                ActualizaPresupuestoVentas2 = CType(.Parameters("@RETURN_VALUE").Value, Int16)
            Finally
                ' Finally runs whether execution succeeds or throws, so the command and connection
                ' are released either way. Exceptions raised by the procedure are not caught here
                ' and reach the caller without the message box used for Open failures.
                miComando.Dispose()
                cnBD.Close()
                cnBD.Dispose()
            End Try
        End With
    End Function
End Class
End Namespace
