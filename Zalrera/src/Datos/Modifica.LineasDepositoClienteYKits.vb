' Calls four SQL Server stored procedures, one per method: gestion_ActualizaDepositoClienteL,
' gestion_ActualizaGestionAgenteL, gestion_ActualizaKitL and gestion_ActualizaKitModeloL. Each
' method creates and opens its own connection from the connection string it is given. It then
' builds a StoredProcedure command with one explicitly typed parameter per argument, adds a
' ReturnValue parameter, runs ExecuteNonQuery and returns the procedure's RETURN code after
' passing it through Short. The methods share no state and need no call order. A SqlException
' while opening is shown in a message box and rethrown, while errors during execution reach the
' caller directly after the command is disposed and the connection closed.
Namespace Datos
Partial Public Class Modifica

#Region "Subs Públicos"


    '*************************** ACTUALIZA DEPOSITO CLIENTE ********************************
    Public Function ActualizaDepositoCliente2(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Pverde As Integer, ByVal Iva As Integer, ByVal Almacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Talla As Integer, ByVal Color As Integer, ByVal Modelo As Integer, ByVal Acabado As Integer, ByVal Placa As Integer, ByVal Suplemento As Double, ByVal Tipo As Integer, ByVal Cantidadb As Double, ByVal Partida As Integer, ByVal Incidencia As Integer, ByVal Peso As Double, ByVal Embalaje As Integer, ByVal Descripcion2 As String, ByVal Observaciones As String, ByVal Articulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, ByVal Usuario As Integer, ByVal Fijo As Boolean, ByVal Marco As Boolean, ByVal lateralizquierdoalto As Double, ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, ByVal frontalalto As Double, ByVal frontalancho As Double, ByVal tipomarco As Integer, ByVal tipoplegable As Integer, ByVal plegablederechoalto As Double, ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, ByVal lateralfijofrontalalto As Double, ByVal lateralfijofrontalancho As Double, ByVal serieticke As String, ByVal numeroticke As Integer, ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, ByVal numeropedido As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer, ByVal seriefactura As String, ByVal numerofactura As Integer) As Integer
        ' Sends one line record, with every value the caller passes, to
        ' dbo.gestion_ActualizaDepositoClienteL and returns that procedure's RETURN code. None of
        ' the arguments is optional and each one is bound to its own named parameter. The
        ' connection is created here and not kept, so every call pays for its own open and close.
        Dim Conn As New SqlClient.SqlConnection(CadenaConexion)

        ' Abre la connection.
        Try
            ' The connection created on the line above starts Closed, so this test always passes
            ' and Open is always attempted.
            If Conn.State <> ConnectionState.Open Then
                Conn.Open()
            End If
        Catch errSQL As SqlClient.SqlException
            ' Only a SqlException from Open is caught here. Its message is shown to the user and
            ' Throw then rethrows the same exception with its stack intact, so the caller still
            ' sees the failure. Any other exception type raised by Open passes straight through
            ' without a message.
            MessageBox.Show(errSQL.Message)
            Throw
        End Try

        ' Crea el Command.
        Dim sqlProduct As New SqlClient.SqlCommand
        sqlProduct.Connection = Conn
        ' Because CommandType is StoredProcedure, SqlClient sends the parameters below by name,
        ' not by the order in which they are added. Each name must therefore be spelt exactly as
        ' the procedure declares it, and a misspelt name fails at execution rather than here.
        sqlProduct.CommandText = "dbo.gestion_ActualizaDepositoClienteL"
        sqlProduct.CommandType = CommandType.StoredProcedure

        ' Crea los diferentes input parameters using the Parameters.Add method.

        'PARAMETROS DE INPUT
        Dim PrmEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        PrmEjercicio.Value = Ejercicio
        sqlProduct.Parameters.Add(PrmEjercicio)
        Dim PrmCentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        PrmCentro.Value = Centro
        sqlProduct.Parameters.Add(PrmCentro)
        ' Char parameters are created without a Size, so SqlClient takes the length from the
        ' string itself: a Serie of "A" is sent as one character. A Nothing string leaves the
        ' parameter without a value, which SqlClient omits rather than sending as NULL, so the
        ' procedure's own default, if it has one, applies instead.
        Dim PrmSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        PrmSerie.Value = Serie
        sqlProduct.Parameters.Add(PrmSerie)
        ' Numero is an Integer but is declared as Decimal here, so 1523 travels as decimal 1523.
        ' Every Integer fits a decimal exactly, so no rounding occurs.
        Dim PrmNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        PrmNumero.Value = Numero
        sqlProduct.Parameters.Add(PrmNumero)
        ' Cliente follows the same Integer-to-Decimal binding as Numero, while Nli just below goes
        ' as Int.
        Dim PrmCliente As New SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
        PrmCliente.Value = Cliente
        sqlProduct.Parameters.Add(PrmCliente)
        Dim PrmNli As New SqlClient.SqlParameter("@Nli", SqlDbType.Int)
        PrmNli.Value = Nli
        sqlProduct.Parameters.Add(PrmNli)
        Dim Prmarticulo As New SqlClient.SqlParameter("@Idarticulo", SqlDbType.NVarChar)
        Prmarticulo.Value = Articulo
        sqlProduct.Parameters.Add(Prmarticulo)
        Dim PrmDescripcion As New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        PrmDescripcion.Value = Descripcion
        sqlProduct.Parameters.Add(PrmDescripcion)
        ' Doubles are sent as Float, the 8-byte type, so Cantidad keeps full Double precision: 2.5
        ' arrives as 2.5.
        Dim PrmCantidad As New SqlClient.SqlParameter("@Cantidad", SqlDbType.Float)
        PrmCantidad.Value = Cantidad
        sqlProduct.Parameters.Add(PrmCantidad)
        Dim PrmPrecio As New SqlClient.SqlParameter("@Precio", SqlDbType.Float)
        PrmPrecio.Value = Precio
        sqlProduct.Parameters.Add(PrmPrecio)
        Dim PrmDto As New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
        PrmDto.Value = Dto
        sqlProduct.Parameters.Add(PrmDto)
        Dim PrmDtolinea As New SqlClient.SqlParameter("@Dtolinea", SqlDbType.Float)
        PrmDtolinea.Value = Dtolinea
        sqlProduct.Parameters.Add(PrmDtolinea)
        Dim PrmComision1 As New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
        PrmComision1.Value = Comision1
        sqlProduct.Parameters.Add(PrmComision1)
        Dim PrmComision2 As New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
        PrmComision2.Value = Comision2
        sqlProduct.Parameters.Add(PrmComision2)
        Dim PrmPverde As New SqlClient.SqlParameter("@Idpverde", SqlDbType.Int)
        PrmPverde.Value = Pverde
        sqlProduct.Parameters.Add(PrmPverde)
        Dim PrmIva As New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        PrmIva.Value = Iva
        sqlProduct.Parameters.Add(PrmIva)
        Dim PrmAlmacen As New SqlClient.SqlParameter("@Idalmacen", SqlDbType.Int)
        PrmAlmacen.Value = Almacen
        sqlProduct.Parameters.Add(PrmAlmacen)
        Dim PrmDtokilo As New SqlClient.SqlParameter("@Dtokilo", SqlDbType.Float)
        PrmDtokilo.Value = Dtokilo
        sqlProduct.Parameters.Add(PrmDtokilo)
        ' Dtoeuros and the two Comisioneuros values are Doubles sent as Money, which holds four
        ' decimal places, so digits beyond the fourth decimal are not kept on the server.
        Dim PrmDtoeuros As New SqlClient.SqlParameter("@Dtoeuros", SqlDbType.Money)
        PrmDtoeuros.Value = Dtoeuros
        sqlProduct.Parameters.Add(PrmDtoeuros)
        Dim Prmcomisioneuros1 As New SqlClient.SqlParameter("@Comisioneuros1", SqlDbType.Money)
        Prmcomisioneuros1.Value = Comisioneuros1
        sqlProduct.Parameters.Add(Prmcomisioneuros1)
        Dim Prmcomisioneuros2 As New SqlClient.SqlParameter("@Comisioneuros2", SqlDbType.Money)
        Prmcomisioneuros2.Value = Comisioneuros2
        sqlProduct.Parameters.Add(Prmcomisioneuros2)
        Dim PrmCanservida As New SqlClient.SqlParameter("@Canservida", SqlDbType.Float)
        PrmCanservida.Value = Canservida
        sqlProduct.Parameters.Add(PrmCanservida)
        ' A Boolean bound as Bit is sent as 1 for True and 0 for False.
        Dim PrmLineacompleta As New SqlClient.SqlParameter("@Lineacompleta", SqlDbType.Bit)
        PrmLineacompleta.Value = Lineacompleta
        sqlProduct.Parameters.Add(PrmLineacompleta)
        ' Cajas is an Integer sent as Decimal, while Talla, Color, Modelo and the other Id values
        ' below go as Int. Each parameter's SQL type here is chosen independently of the VB type
        ' of its argument.
        Dim PrmCajas As New SqlClient.SqlParameter("@Cajas", SqlDbType.Decimal)
        PrmCajas.Value = Cajas
        sqlProduct.Parameters.Add(PrmCajas)
        Dim PrmLargo As New SqlClient.SqlParameter("@Largo", SqlDbType.Float)
        PrmLargo.Value = Largo
        sqlProduct.Parameters.Add(PrmLargo)
        Dim PrmAncho As New SqlClient.SqlParameter("@Ancho", SqlDbType.Float)
        PrmAncho.Value = Ancho
        sqlProduct.Parameters.Add(PrmAncho)
        Dim PrmAlto As New SqlClient.SqlParameter("@Alto", SqlDbType.Float)
        PrmAlto.Value = Alto
        sqlProduct.Parameters.Add(PrmAlto)
        ' Nserie is a Char bound without a Size, so, as with Serie, its length comes from the
        ' value passed.
        Dim PrmNserie As New SqlClient.SqlParameter("@Nserie", SqlDbType.Char)
        PrmNserie.Value = Nserie
        sqlProduct.Parameters.Add(PrmNserie)
        Dim PrmTalla As New SqlClient.SqlParameter("@Idtalla", SqlDbType.Int)
        PrmTalla.Value = Talla
        sqlProduct.Parameters.Add(PrmTalla)
        Dim PrmColor As New SqlClient.SqlParameter("@Idcolor", SqlDbType.Int)
        PrmColor.Value = Color
        sqlProduct.Parameters.Add(PrmColor)
        Dim PrmModelo As New SqlClient.SqlParameter("@Idmodelo", SqlDbType.Int)
        PrmModelo.Value = Modelo
        sqlProduct.Parameters.Add(PrmModelo)
        Dim PrmAcabado As New SqlClient.SqlParameter("@Idacabado", SqlDbType.Int)
        PrmAcabado.Value = Acabado
        sqlProduct.Parameters.Add(PrmAcabado)
        Dim PrmPlaca As New SqlClient.SqlParameter("@Idplaca", SqlDbType.Int)
        PrmPlaca.Value = Placa
        sqlProduct.Parameters.Add(PrmPlaca)
        Dim PrmSuplemento As New SqlClient.SqlParameter("@Suplemento", SqlDbType.Float)
        PrmSuplemento.Value = Suplemento
        sqlProduct.Parameters.Add(PrmSuplemento)
        Dim PrmTipo As New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        PrmTipo.Value = Tipo
        sqlProduct.Parameters.Add(PrmTipo)
        Dim PrmCantidadb As New SqlClient.SqlParameter("@Cantidadb", SqlDbType.Float)
        PrmCantidadb.Value = Cantidadb
        sqlProduct.Parameters.Add(PrmCantidadb)
        Dim PrmPartida As New SqlClient.SqlParameter("@Idpartida", SqlDbType.Int)
        PrmPartida.Value = Partida
        sqlProduct.Parameters.Add(PrmPartida)
        Dim PrmIncidencia As New SqlClient.SqlParameter("@Idincidencia", SqlDbType.Int)
        PrmIncidencia.Value = Incidencia
        sqlProduct.Parameters.Add(PrmIncidencia)
        Dim PrmPeso As New SqlClient.SqlParameter("@Peso", SqlDbType.Float)
        PrmPeso.Value = Peso
        sqlProduct.Parameters.Add(PrmPeso)
        Dim PrmEmbalaje As New SqlClient.SqlParameter("@Idembalaje", SqlDbType.Int)
        PrmEmbalaje.Value = Embalaje
        sqlProduct.Parameters.Add(PrmEmbalaje)
        ' Descripcion2 and Observaciones are bound as Char, while Descripcion above goes as
        ' NVarChar. Char is the non-Unicode type, so characters outside the column's code page may
        ' not survive, whereas NVarChar carries Unicode text unchanged.
        Dim PrmDescripcion2 As New SqlClient.SqlParameter("@Descripcion2", SqlDbType.Char)
        PrmDescripcion2.Value = Descripcion2
        sqlProduct.Parameters.Add(PrmDescripcion2)
        Dim PrmObservaciones As New SqlClient.SqlParameter("@Observaciones", SqlDbType.Char)
        PrmObservaciones.Value = Observaciones
        sqlProduct.Parameters.Add(PrmObservaciones)
        ' Articulo2 goes as NVarChar, like Articulo, with its length inferred from the value.
        Dim PrmArticulo2 As New SqlClient.SqlParameter("@Idarticulo2", SqlDbType.NVarChar)
        PrmArticulo2.Value = Articulo2
        sqlProduct.Parameters.Add(PrmArticulo2)
        Dim PrmSeriedoc As New SqlClient.SqlParameter("@Seriedoc", SqlDbType.Char)
        PrmSeriedoc.Value = Seriedoc
        sqlProduct.Parameters.Add(PrmSeriedoc)
        Dim PrmNumerodoc As New SqlClient.SqlParameter("@Numerodoc", SqlDbType.Decimal)
        PrmNumerodoc.Value = Numerodoc
        sqlProduct.Parameters.Add(PrmNumerodoc)
        ' Usuario travels with the line data. This method does nothing else with it.
        Dim PrmUsuario As New SqlClient.SqlParameter("@Idusuario", SqlDbType.Int)
        PrmUsuario.Value = Usuario
        sqlProduct.Parameters.Add(PrmUsuario)
        ' Fijo and Marco are Booleans sent as Bit, so each reaches the procedure as 1 or 0.
        Dim PrmFijo As New SqlClient.SqlParameter("@Fijo", SqlDbType.Bit)
        PrmFijo.Value = Fijo
        sqlProduct.Parameters.Add(PrmFijo)
        Dim PrmMarco As New SqlClient.SqlParameter("@Marco", SqlDbType.Bit)
        PrmMarco.Value = Marco
        sqlProduct.Parameters.Add(PrmMarco)
        ' This group of Float dimensions (lateral, frontal, plegable and, further down,
        ' lateralfijo) is passed exactly as received. Nothing here checks that a height or width
        ' is positive or that it agrees with tipomarco or tipoplegable, so 0 or negative values
        ' reach the procedure unchanged.
        Dim Prmlateralizquierdoalto As New SqlClient.SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
        Prmlateralizquierdoalto.Value = lateralizquierdoalto
        sqlProduct.Parameters.Add(Prmlateralizquierdoalto)
        Dim Prmlateralizquierdoancho As New SqlClient.SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
        Prmlateralizquierdoancho.Value = lateralizquierdoancho
        sqlProduct.Parameters.Add(Prmlateralizquierdoancho)
        Dim Prmlateralderechoalto As New SqlClient.SqlParameter("@lateralderechoalto", SqlDbType.Float)
        Prmlateralderechoalto.Value = lateralderechoalto
        sqlProduct.Parameters.Add(Prmlateralderechoalto)
        Dim Prmlateralderechoancho As New SqlClient.SqlParameter("@lateralderechoancho", SqlDbType.Float)
        Prmlateralderechoancho.Value = lateralderechoancho
        sqlProduct.Parameters.Add(Prmlateralderechoancho)
        Dim Prmfrontalalto As New SqlClient.SqlParameter("@frontalalto", SqlDbType.Float)
        Prmfrontalalto.Value = frontalalto
        sqlProduct.Parameters.Add(Prmfrontalalto)
        Dim Prmfrontalancho As New SqlClient.SqlParameter("@frontalancho", SqlDbType.Float)
        Prmfrontalancho.Value = frontalancho
        sqlProduct.Parameters.Add(Prmfrontalancho)
        ' tipomarco and tipoplegable are plain Int codes. Their meaning is decided by the
        ' procedure, not by this method.
        Dim Prmtipomarco As New SqlClient.SqlParameter("@tipomarco", SqlDbType.Int)
        Prmtipomarco.Value = tipomarco
        sqlProduct.Parameters.Add(Prmtipomarco)
        Dim Prmtipoplegable As New SqlClient.SqlParameter("@tipoplegable", SqlDbType.Int)
        Prmtipoplegable.Value = tipoplegable
        sqlProduct.Parameters.Add(Prmtipoplegable)
        Dim Prmplegablederechoalto As New SqlClient.SqlParameter("@plegablederechoalto", SqlDbType.Float)
        Prmplegablederechoalto.Value = plegablederechoalto
        sqlProduct.Parameters.Add(Prmplegablederechoalto)
        Dim Prmplegablederechoancho As New SqlClient.SqlParameter("@plegablederechoancho", SqlDbType.Float)
        Prmplegablederechoancho.Value = plegablederechoancho
        sqlProduct.Parameters.Add(Prmplegablederechoancho)
        Dim Prmplegableizquierdoalto As New SqlClient.SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
        Prmplegableizquierdoalto.Value = plegableizquierdoalto
        sqlProduct.Parameters.Add(Prmplegableizquierdoalto)
        Dim Prmplegableizquierdoancho As New SqlClient.SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
        Prmplegableizquierdoancho.Value = plegableizquierdoancho
        sqlProduct.Parameters.Add(Prmplegableizquierdoancho)
        ' ruta is an NVarChar without a Size, so a longer path simply produces a longer parameter.
        ' Any length limit comes from the procedure's declaration.
        Dim Prmruta As New SqlClient.SqlParameter("@ruta", SqlDbType.NVarChar)
        Prmruta.Value = ruta
        sqlProduct.Parameters.Add(Prmruta)
        Dim Prmlateralfijoanguloalto As New SqlClient.SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
        Prmlateralfijoanguloalto.Value = lateralfijoanguloalto
        sqlProduct.Parameters.Add(Prmlateralfijoanguloalto)
        Dim Prmlateralfijoanguloancho As New SqlClient.SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
        Prmlateralfijoanguloancho.Value = lateralfijoanguloancho
        sqlProduct.Parameters.Add(Prmlateralfijoanguloancho)
        Dim Prmlateralfijofrontalalto As New SqlClient.SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
        Prmlateralfijofrontalalto.Value = lateralfijofrontalalto
        sqlProduct.Parameters.Add(Prmlateralfijofrontalalto)
        Dim Prmlateralfijofrontalancho As New SqlClient.SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
        Prmlateralfijofrontalancho.Value = lateralfijofrontalancho
        sqlProduct.Parameters.Add(Prmlateralfijofrontalancho)

        ' Each of the five series and number pairs below (ticke, oferta, pedido, albaran, factura)
        ' sends the series as Char and the number as Decimal. This is the same pattern as Serie
        ' and Numero above, so a number such as 88 arrives as decimal 88.
        Dim Prmserieticke As New SqlClient.SqlParameter("@serieticke", SqlDbType.Char)
        Prmserieticke.Value = serieticke
        sqlProduct.Parameters.Add(Prmserieticke)
        Dim Prmnumeroticke As New SqlClient.SqlParameter("@numeroticke", SqlDbType.Decimal)
        Prmnumeroticke.Value = numeroticke
        sqlProduct.Parameters.Add(Prmnumeroticke)
        Dim Prmserieoferta As New SqlClient.SqlParameter("@serieoferta", SqlDbType.Char)
        Prmserieoferta.Value = serieoferta
        sqlProduct.Parameters.Add(Prmserieoferta)
        Dim Prmnumerooferta As New SqlClient.SqlParameter("@numerooferta", SqlDbType.Decimal)
        Prmnumerooferta.Value = numerooferta
        sqlProduct.Parameters.Add(Prmnumerooferta)
        Dim Prmseriepedido As New SqlClient.SqlParameter("@seriepedido", SqlDbType.Char)
        Prmseriepedido.Value = seriepedido
        sqlProduct.Parameters.Add(Prmseriepedido)
        Dim Prmnumeropedido As New SqlClient.SqlParameter("@numeropedido", SqlDbType.Decimal)
        Prmnumeropedido.Value = numeropedido
        sqlProduct.Parameters.Add(Prmnumeropedido)
        Dim Prmseriealbaran As New SqlClient.SqlParameter("@seriealbaran", SqlDbType.Char)
        Prmseriealbaran.Value = seriealbaran
        sqlProduct.Parameters.Add(Prmseriealbaran)
        Dim Prmnumeroalbaran As New SqlClient.SqlParameter("@numeroalbaran", SqlDbType.Decimal)
        Prmnumeroalbaran.Value = numeroalbaran
        sqlProduct.Parameters.Add(Prmnumeroalbaran)
        Dim Prmseriefactura As New SqlClient.SqlParameter("@seriefactura", SqlDbType.Char)
        Prmseriefactura.Value = seriefactura
        sqlProduct.Parameters.Add(Prmseriefactura)
        Dim Prmnumerofactura As New SqlClient.SqlParameter("@numerofactura", SqlDbType.Decimal)
        Prmnumerofactura.Value = numerofactura
        sqlProduct.Parameters.Add(Prmnumerofactura)

        ' Create parameter para el ReturnValue, el cual sirve 
        '   for stored procedures that have a RETURN statement.
        ' Es decir, va a recoger lo que devuelve el Stored Procedure 
        Dim paramReturnValue As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' With direction ReturnValue, this parameter is filled from the procedure's RETURN
        ' statement once execution ends and is not sent as an input. Its name serves only as the
        ' lookup key used after ExecuteNonQuery.
        paramReturnValue.Direction = ParameterDirection.ReturnValue
        sqlProduct.Parameters.Add(paramReturnValue)

        ' Ejecuta la consulta
        Try
            ' The row count returned by ExecuteNonQuery is discarded, so the method's result comes
            ' only from the RETURN code, which is 0 if the procedure ends without a RETURN. That
            ' code is cast to Short and then widened to the Integer result: a return of 1 yields
            ' 1, while one above 32767 raises OverflowException after the procedure has already
            ' completed.
            sqlProduct.ExecuteNonQuery()

            ' Get the ReturnValue
            ActualizaDepositoCliente2 = CType(sqlProduct.Parameters("@RETURN_VALUE").Value, Short)
        Finally
            ' This Finally block runs whether ExecuteNonQuery or the cast succeeds or throws, so
            ' the command is disposed and the connection closed before any exception reaches the
            ' caller. With pooling, which is on by default, Close hands the connection back to the
            ' pool.
            sqlProduct.Dispose()
            ' Cierra la conexion.
            Conn.Close()
        End Try
    End Function

    'ACTUALIZA GESTION AGENTE COMERCIAL
    Public Function ActualizaGestionComercial(ByVal CadenaConexion As String, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer, ByVal fecha As Date, ByVal nli As Integer, ByVal idcliente As Integer, ByVal dfecha As Date, ByVal hfecha As Date, ByVal observaciones As String, ByVal contacto As String, ByVal telefono As String, ByVal fax As String, ByVal email As String, ByVal web As String, ByVal estado As Integer, ByVal gestion As String, ByVal fpago As Integer, ByVal catalogo As Boolean, ByVal idusuario As Integer, ByVal proximavisita As Date, ByVal idarticulo As String, ByVal idagente As Integer, ByVal idagente2 As Integer) As Integer
        ' Passes one agent-management entry to dbo.gestion_ActualizaGestionAgenteL and returns its
        ' RETURN code. It uses the same open, bind, execute and close sequence as
        ' ActualizaDepositoCliente2, with its own parameter names and types.
        Dim Conn As New SqlClient.SqlConnection(CadenaConexion)

        ' Abre la connection.
        Try
            If Conn.State <> ConnectionState.Open Then
                Conn.Open()
            End If
        Catch errSQL As SqlClient.SqlException
            ' A SqlException from Open is shown and rethrown. Other exceptions pass through
            ' without a message.
            MessageBox.Show(errSQL.Message)
            Throw
        End Try

        ' Crea el Command.
        Dim sqlProduct As New SqlClient.SqlCommand
        sqlProduct.Connection = Conn
        ' Names are matched by the server for stored procedure calls, so the names below must
        ' follow this procedure's own declaration.
        sqlProduct.CommandText = "dbo.gestion_ActualizaGestionAgenteL"
        sqlProduct.CommandType = CommandType.StoredProcedure

        ' Crea los diferentes input parameters using the Parameters.Add method.


        Dim NJEjercicio As New SqlClient.SqlParameter("@ejercicio", SqlDbType.Int)
        ' The names here are lower-case, such as @ejercicio and @centro, while the deposit
        ' procedure uses @Ejercicio and @Idcentro. Parameter lines cannot be copied between the
        ' two methods without renaming.
        NJEjercicio.Value = ejercicio
        sqlProduct.Parameters.Add(NJEjercicio)
        Dim NJCentro As New SqlClient.SqlParameter("@centro", SqlDbType.Int)
        NJCentro.Value = centro
        sqlProduct.Parameters.Add(NJCentro)
        Dim NJSerie As New SqlClient.SqlParameter("@serie", SqlDbType.Char)
        NJSerie.Value = serie
        sqlProduct.Parameters.Add(NJSerie)
        ' numero is an Integer declared as Decimal, as in the deposit method.
        Dim NJNumero As New SqlClient.SqlParameter("@numero", SqlDbType.Decimal)
        NJNumero.Value = numero
        sqlProduct.Parameters.Add(NJNumero)
        ' Each Date here (fecha, dfecha, hfecha, proximavisita) goes as DateTime. A VB Date left
        ' at its default value lies below the lowest value DateTime can hold, so the call fails
        ' with an exception rather than sending an empty date.
        Dim NJfecha As New SqlClient.SqlParameter("@fecha", SqlDbType.DateTime)
        NJfecha.Value = fecha
        sqlProduct.Parameters.Add(NJfecha)
        ' nli is bound as Decimal here, whereas the deposit method sends its Nli as Int. A line
        ' number of 4 therefore arrives as decimal 4.
        Dim Prmnli As New SqlClient.SqlParameter("@Nli", SqlDbType.Decimal)
        Prmnli.Value = nli
        sqlProduct.Parameters.Add(Prmnli)
        ' idcliente is an Integer sent as Decimal, matching @Idcliente in the deposit method.
        Dim NJIdcliente As New SqlClient.SqlParameter("@idcliente", SqlDbType.Decimal)
        NJIdcliente.Value = idcliente
        sqlProduct.Parameters.Add(NJIdcliente)

        ' dfecha and hfecha are sent independently. No check is made that dfecha comes before
        ' hfecha, so a reversed range reaches the procedure unchanged.
        Dim prmdfecha As New SqlClient.SqlParameter("@dfecha", SqlDbType.DateTime)
        prmdfecha.Value = dfecha
        sqlProduct.Parameters.Add(prmdfecha)
        Dim prmhfecha As New SqlClient.SqlParameter("@hfecha", SqlDbType.DateTime)
        prmhfecha.Value = hfecha
        sqlProduct.Parameters.Add(prmhfecha)
        ' These NVarChar strings (observaciones, contacto, telefono, fax, email, web) have no
        ' Size, so each length comes from its value. A Nothing string is omitted rather than sent
        ' as NULL.
        Dim prmObservaciones As New SqlClient.SqlParameter("@observaciones", SqlDbType.NVarChar)
        prmObservaciones.Value = observaciones
        sqlProduct.Parameters.Add(prmObservaciones)
        Dim prmcontacto As New SqlClient.SqlParameter("@contacto", SqlDbType.NVarChar)
        prmcontacto.Value = contacto
        sqlProduct.Parameters.Add(prmcontacto)
        Dim prmtelefono As New SqlClient.SqlParameter("@telefono", SqlDbType.NVarChar)
        prmtelefono.Value = telefono
        sqlProduct.Parameters.Add(prmtelefono)
        Dim prmfax As New SqlClient.SqlParameter("@fax", SqlDbType.NVarChar)
        prmfax.Value = fax
        sqlProduct.Parameters.Add(prmfax)
        Dim prmemail As New SqlClient.SqlParameter("@email", SqlDbType.NVarChar)
        prmemail.Value = email
        sqlProduct.Parameters.Add(prmemail)
        Dim prmweb As New SqlClient.SqlParameter("@web", SqlDbType.NVarChar)
        prmweb.Value = web
        sqlProduct.Parameters.Add(prmweb)
        ' estado and, below, fpago are Int codes passed through unchanged. Their meaning lives in
        ' the procedure.
        Dim prmEstado As New SqlClient.SqlParameter("@estado", SqlDbType.Int)
        prmEstado.Value = estado
        sqlProduct.Parameters.Add(prmEstado)
        ' gestion is free text sent as NVarChar, with its length taken from the value.
        Dim prmGestion As New SqlClient.SqlParameter("@gestion", SqlDbType.NVarChar)
        prmGestion.Value = gestion
        sqlProduct.Parameters.Add(prmGestion)
        Dim prmFpago As New SqlClient.SqlParameter("@fpago", SqlDbType.Int)
        prmFpago.Value = fpago
        sqlProduct.Parameters.Add(prmFpago)
        ' catalogo is sent as Bit, so True becomes 1 and False becomes 0.
        Dim prmcatalogo As New SqlClient.SqlParameter("@catalogo", SqlDbType.Bit)
        prmcatalogo.Value = catalogo
        sqlProduct.Parameters.Add(prmcatalogo)
        Dim prmidusuario As New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
        prmidusuario.Value = idusuario
        sqlProduct.Parameters.Add(prmidusuario)
        Dim prmproximavisita As New SqlClient.SqlParameter("@proximavisita", SqlDbType.DateTime)
        prmproximavisita.Value = proximavisita
        sqlProduct.Parameters.Add(prmproximavisita)
        ' idarticulo is sent as NVarChar, the same type the deposit method uses for @Idarticulo.
        Dim prmidarticulo As New SqlClient.SqlParameter("@idarticulo", SqlDbType.NVarChar)
        prmidarticulo.Value = idarticulo
        sqlProduct.Parameters.Add(prmidarticulo)

        ' idagente and idagente2 are both always sent as Int. Nothing here relates one to the
        ' other or rejects equal values.
        Dim NJIdagente As New SqlClient.SqlParameter("@idagente", SqlDbType.Int)
        NJIdagente.Value = idagente
        sqlProduct.Parameters.Add(NJIdagente)

        Dim NJIdagente2 As New SqlClient.SqlParameter("@idagente2", SqlDbType.Int)
        NJIdagente2.Value = idagente2
        sqlProduct.Parameters.Add(NJIdagente2)

        ' This parameter receives the procedure's RETURN code after execution. It is never sent as
        ' an input.
        Dim paramReturnValue As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramReturnValue.Direction = ParameterDirection.ReturnValue
        sqlProduct.Parameters.Add(paramReturnValue)

        Try
            ' As in the deposit method, the RETURN code is narrowed through Short. A value outside
            ' the Short range throws after the procedure has run.
            sqlProduct.ExecuteNonQuery()

            ' Get the ReturnValue
            ActualizaGestionComercial = CType(sqlProduct.Parameters("@RETURN_VALUE").Value, Short)
        Finally
            ' The command is disposed and the connection closed whether execution succeeded or
            ' threw.
            sqlProduct.Dispose()
            ' Close the connection.
            Conn.Close()
        End Try
    End Function

    '*********************************** ACTUALIZA KIT *************************************** 

    Public Function ActualizaKit2(ByVal CadenaConexion As String, ByVal Idarticulo As String, ByVal articulo As String, ByVal descripcion As String, ByVal codbarras As String, ByVal cantidad As Double, ByVal pcoste As Double, ByVal margen As Double, ByVal iva As Integer, ByVal pvp As Double) As Integer
        ' Sends one kit line to dbo.gestion_ActualizaKitL and returns its RETURN code. Apart from
        ' the connection string, its arguments are only identifiers, description, barcode,
        ' quantity, prices and VAT. The open, bind, execute and close steps are the same as in the
        ' methods above.
        Dim Conn As New SqlClient.SqlConnection(CadenaConexion)

        ' Abre la connection.
        Try
            If Conn.State <> ConnectionState.Open Then
                Conn.Open()
            End If
        Catch errSQL As SqlClient.SqlException
            ' A SqlException while opening is shown and rethrown unchanged.
            MessageBox.Show(errSQL.Message)
            Throw
        End Try

        ' Crea el Command.
        Dim sqlProduct As New SqlClient.SqlCommand
        sqlProduct.Connection = Conn
        ' The procedure is called by name with named parameters, so argument order on the server
        ' side does not matter.
        sqlProduct.CommandText = "dbo.gestion_ActualizaKitL"
        sqlProduct.CommandType = CommandType.StoredProcedure

        ' Crea los diferentes input parameters using the Parameters.Add method.

        'PARAMETROS DE INPUT
        Dim PrmIdcodigo As New SqlClient.SqlParameter("@idcodigo", SqlDbType.NVarChar)
        ' Idarticulo is bound to @idcodigo and articulo to @codarticulo, so the VB names and
        ' procedure names differ. Both arguments are Strings, so swapping them at the call site
        ' would not be caught by the compiler.
        PrmIdcodigo.Value = Idarticulo
        sqlProduct.Parameters.Add(PrmIdcodigo)
        Dim PrmCodarticulo As New SqlClient.SqlParameter("@codarticulo", SqlDbType.NVarChar)
        PrmCodarticulo.Value = articulo
        sqlProduct.Parameters.Add(PrmCodarticulo)
        ' descripcion and codbarras go as Char without a Size, so each length follows its value
        ' and the text is sent as non-Unicode.
        Dim PrmDescripcion As New SqlClient.SqlParameter("@descripcion", SqlDbType.Char)
        PrmDescripcion.Value = descripcion
        sqlProduct.Parameters.Add(PrmDescripcion)
        Dim PrmCodbarras As New SqlClient.SqlParameter("@codbarras", SqlDbType.Char)
        PrmCodbarras.Value = codbarras
        sqlProduct.Parameters.Add(PrmCodbarras)
        ' cantidad is a Double sent as Float, so fractional quantities such as 0.5 arrive
        ' unchanged.
        Dim PrmCantidad As New SqlClient.SqlParameter("@cantidad", SqlDbType.Float)
        PrmCantidad.Value = cantidad
        sqlProduct.Parameters.Add(PrmCantidad)
        ' pcoste, margen and pvp are passed independently. Nothing here derives pvp from pcoste
        ' and margen, so the caller must supply a consistent set. pcoste and pvp go as Money (four
        ' decimal places), while margen goes as Float.
        Dim PrmPcoste As New SqlClient.SqlParameter("@pcoste", SqlDbType.Money)
        PrmPcoste.Value = pcoste
        sqlProduct.Parameters.Add(PrmPcoste)
        Dim PrmMargen As New SqlClient.SqlParameter("@margen", SqlDbType.Float)
        PrmMargen.Value = margen
        sqlProduct.Parameters.Add(PrmMargen)
        ' iva is an Integer code sent as Int.
        Dim PrmIva As New SqlClient.SqlParameter("@iva", SqlDbType.Int)
        PrmIva.Value = iva
        sqlProduct.Parameters.Add(PrmIva)
        Dim PrmPvp As New SqlClient.SqlParameter("@pvp", SqlDbType.Money)
        PrmPvp.Value = pvp
        sqlProduct.Parameters.Add(PrmPvp)

        ' Create parameter para el ReturnValue, el cual sirve 
        '   for stored procedures that have a RETURN statement.
        ' Es decir, va a recoger lo que devuelve el Stored Procedure 
        Dim paramReturnValue As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' The ReturnValue direction makes this parameter collect the procedure's RETURN code. A
        ' procedure that ends without RETURN yields 0.
        paramReturnValue.Direction = ParameterDirection.ReturnValue
        sqlProduct.Parameters.Add(paramReturnValue)

        ' Ejecuta la consulta
        Try
            ' ExecuteNonQuery's row count is ignored, and the RETURN code is then cast through
            ' Short to the Integer result.
            sqlProduct.ExecuteNonQuery()

            ' Get the ReturnValue
            ActualizaKit2 = CType(sqlProduct.Parameters("@RETURN_VALUE").Value, Short)
        Finally
            ' This cleanup runs on success and on failure alike, before any exception propagates.
            sqlProduct.Dispose()
            ' Cierra la conexion.
            Conn.Close()
        End Try
    End Function

    '************************************* ACTUALIZA KIT MODELO *********************************

    Public Function ActualizaKitModelo2(ByVal CadenaConexion As String, ByVal Modelo As Integer, ByVal Nli As Integer, ByVal articulo As String, ByVal descripcion As String, ByVal codbarras As String, ByVal cantidad As Double, ByVal pcoste As Double, ByVal margen As Double, ByVal iva As Integer, ByVal pvp As Double) As Integer
        ' Sends a kit line keyed by Modelo and Nli instead of an article identifier to
        ' dbo.gestion_ActualizaKitModeloL and returns its RETURN code. The remaining parameters
        ' have the same names and types as in ActualizaKit2.
        Dim Conn As New SqlClient.SqlConnection(CadenaConexion)

        ' Abre la connection.
        Try
            If Conn.State <> ConnectionState.Open Then
                Conn.Open()
            End If
        Catch errSQL As SqlClient.SqlException
            ' A SqlException from Open is shown and then rethrown with its original stack.
            MessageBox.Show(errSQL.Message)
            Throw
        End Try

        ' Crea el Command.
        Dim sqlProduct As New SqlClient.SqlCommand
        sqlProduct.Connection = Conn
        ' Parameters below are matched by name against this procedure's declaration.
        sqlProduct.CommandText = "dbo.gestion_ActualizaKitModeloL"
        sqlProduct.CommandType = CommandType.StoredProcedure

        ' Crea los diferentes input parameters using the Parameters.Add method.

        'PARAMETROS DE INPUT
        Dim PrmModero As New SqlClient.SqlParameter("@modelo", SqlDbType.Int)
        ' @modelo is sent as Int, while @nli on the next parameter goes as Decimal, so Nli 3 is
        ' received as decimal 3.
        PrmModero.Value = Modelo
        sqlProduct.Parameters.Add(PrmModero)

        Dim PrmNli As New SqlClient.SqlParameter("@nli", SqlDbType.Decimal)
        PrmNli.Value = Nli
        sqlProduct.Parameters.Add(PrmNli)

        ' From here on the parameters repeat ActualizaKit2's names and SQL types, but @idcodigo is
        ' absent, since the line is identified by modelo and nli instead.
        Dim PrmCodarticulo As New SqlClient.SqlParameter("@codarticulo", SqlDbType.NVarChar)
        PrmCodarticulo.Value = articulo
        sqlProduct.Parameters.Add(PrmCodarticulo)
        Dim PrmDescripcion As New SqlClient.SqlParameter("@descripcion", SqlDbType.Char)
        PrmDescripcion.Value = descripcion
        sqlProduct.Parameters.Add(PrmDescripcion)
        Dim PrmCodbarras As New SqlClient.SqlParameter("@codbarras", SqlDbType.Char)
        PrmCodbarras.Value = codbarras
        sqlProduct.Parameters.Add(PrmCodbarras)
        Dim PrmCantidad As New SqlClient.SqlParameter("@cantidad", SqlDbType.Float)
        PrmCantidad.Value = cantidad
        sqlProduct.Parameters.Add(PrmCantidad)
        ' pcoste and pvp again go as Money, limited to four decimal places, and margen as Float.
        ' None is computed from the others.
        Dim PrmPcoste As New SqlClient.SqlParameter("@pcoste", SqlDbType.Money)
        PrmPcoste.Value = pcoste
        sqlProduct.Parameters.Add(PrmPcoste)
        Dim PrmMargen As New SqlClient.SqlParameter("@margen", SqlDbType.Float)
        PrmMargen.Value = margen
        sqlProduct.Parameters.Add(PrmMargen)
        Dim PrmIva As New SqlClient.SqlParameter("@iva", SqlDbType.Int)
        PrmIva.Value = iva
        sqlProduct.Parameters.Add(PrmIva)
        Dim PrmPvp As New SqlClient.SqlParameter("@pvp", SqlDbType.Money)
        PrmPvp.Value = pvp
        sqlProduct.Parameters.Add(PrmPvp)

        ' Create parameter para el ReturnValue, el cual sirve 
        '   for stored procedures that have a RETURN statement.
        ' Es decir, va a recoger lo que devuelve el Stored Procedure 
        Dim paramReturnValue As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' This parameter collects the procedure's RETURN code and is not sent as an input.
        paramReturnValue.Direction = ParameterDirection.ReturnValue
        sqlProduct.Parameters.Add(paramReturnValue)

        ' Ejecuta la consulta
        Try
            ' The RETURN code is narrowed through Short before becoming the Integer result, so a
            ' value above 32767 throws after the procedure has completed.
            sqlProduct.ExecuteNonQuery()

            ' Get the ReturnValue
            ActualizaKitModelo2 = CType(sqlProduct.Parameters("@RETURN_VALUE").Value, Short)
        Finally
            ' The command is disposed and the connection closed whether execution succeeded or
            ' threw.
            sqlProduct.Dispose()
            ' Cierra la conexion.
            Conn.Close()
        End Try
    End Function


#End Region

End Class
End Namespace
