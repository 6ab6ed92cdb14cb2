' Five stored procedures that insert rows are each called through one method of the shared Crea
' class. Four of the procedures receive the key values Ejercicio, Centro, Serie and Numero, and
' NuevoSATL also sends them. Every method follows the same path. It builds a SqlConnection from
' the caller's connection string and opens it. It then fills a StoredProcedure SqlCommand with one
' typed SqlParameter per argument plus a ReturnValue parameter, runs ExecuteNonQuery and returns
' the procedure's integer code. No state is shared between calls, because each call creates, owns
' and closes its own connection; failures when opening show a message box before they are
' rethrown, and failures during execution reach the caller after the connection is closed.
Imports System.Data.SqlClient
Imports Zalrera.Datos

Namespace Datos

    Partial Public Class Crea


        ''' <summary>
        ''' Passes one row of values to dbo.gestion_NuevoSAT2 and returns that procedure's RETURN
        ''' code. No argument is checked, defaulted or transformed here, so every range or
        ''' consistency rule for quantities, prices, discounts, commissions and dimensions must be
        ''' enforced by the procedure itself. Each argument maps to exactly one named parameter
        ''' below. Adding a value therefore needs both a new Add here and a matching parameter on
        ''' the procedure, and the argument list must stay in step with every caller.
        ''' </summary>
        Public Function NuevoSATL(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Idpverde As Integer, ByVal Iva As Integer, ByVal Idalmacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Idtalla As Integer, ByVal Idcolor As Integer, ByVal idmodelo As Integer, ByVal Idacabado As Integer, ByVal Idplaca As Integer, ByVal Suplemento As Double, ByVal Tipo As Integer, ByVal Cantidadb As Double, ByVal Idpartida As Integer, ByVal Idincidencia As Integer, ByVal Peso As Double, ByVal Idembalaje As Integer, ByVal Descripcion2 As String, ByVal Observaciones As String, ByVal Idarticulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, ByVal Idusuario As Integer, ByVal Fijo As Boolean, ByVal Marco As Boolean, ByVal lateralizquierdoalto As Double, ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, ByVal frontalalto As Double, ByVal frontalancho As Double, ByVal tipomarco As Integer, ByVal tipoplegable As Integer, ByVal plegablederechoalto As Double, ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, ByVal lateralfijofrontalalto As Double, ByVal lateralfijofrontalancho As Double, ByVal serieticke As String, ByVal numeroticke As Integer, ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, ByVal numeropedido As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer) As Integer

            ' A freshly constructed SqlConnection is always Closed, so the state test below always
            ' leads to Open. The connection belongs to this call alone and is released by the
            ' Close in the Finally block after execution.
            Dim MiConexion As New SqlConnection(CadenaConexion)

            Dim Resultado As Integer
            Dim MiComando As SqlCommand
            ' These locals only hold each parameter while it is being built. After Add, the
            ' command's Parameters collection is what counts, and the return code is later read
            ' back from that collection by name rather than through these variables.
            Dim ParametroEjercicio, ParametroPrecio, ParametroDto, ParametroDtolinea, ParametroComision1, ParametroComision2, ParametroIdpverde, ParametroIva, ParametroIdalmacen As SqlParameter
            Dim ParametroDtokilo, ParametroDtoeuros, ParametroComisioneuros1, ParametroComisioneuros2, ParametroCanservida As SqlParameter
            Dim ParametroLineacompleta, ParametroCajas, ParametroLargo, ParametroAncho As SqlParameter
            Dim ParametroAlto, ParametroNserie, ParametroIdtalla, ParametroIdcolor, ParametroIdmodelo As SqlParameter
            Dim ParametroIdacabado, ParametroIdplaca, ParametroSuplemento, ParametroTipo, ParametroCantidadb As SqlParameter
            Dim ParametroIdpartida, ParametroIdincidencia, ParametroPeso, ParametroIdembalaje, ParametroDescripcion2, ParametroObservaciones, ParametroIdarticulo2 As SqlParameter
            Dim ParametroSeriedoc, ParametroNumerodoc, ParametroIdusuario As SqlParameter
            Dim ParametroFijo, ParametroMarco As SqlParameter

            'Variables que contienen los resultados.
            Dim ParametroRetorno As SqlParameter

            Dim ParametroCentro As SqlParameter
            Dim ParametroSerie As SqlParameter
            Dim ParametroNumero As SqlParameter
            Dim ParametroCliente As SqlParameter
            Dim ParametroNli As SqlParameter
            Dim ParametroArticulo As SqlParameter
            Dim ParametroDescripcion As SqlParameter
            Dim ParametroCantidad As SqlParameter
            ' These locals are named Izquierdo, Derecho and Frontal, but they carry the
            ' @lateral... and @frontal... SQL parameters, so the local name and the SQL name
            ' differ here.
            Dim ParametroIzquierdoAlto As SqlParameter
            Dim ParametroIzquierdoAncho As SqlParameter
            Dim ParametroDerechoAlto As SqlParameter
            Dim ParametroDerechoAncho As SqlParameter
            Dim ParametroFrontalAlto As SqlParameter
            Dim ParametroFrontalAncho As SqlParameter
            Dim ParametroTipoMarco As SqlParameter
            Dim ParametroTipoPlegable As SqlParameter
            Dim ParametroPlegableDerechoAlto As SqlParameter
            Dim ParametroPlegableDerechoAncho As SqlParameter
            Dim ParametroPlegableIzquierdoAlto As SqlParameter
            Dim ParametroPlegableIzquierdoAncho As SqlParameter
            Dim ParametroRuta As SqlParameter

            Dim ParametroLateralFijoAnguloAlto As SqlParameter
            Dim ParametroLateralFijoAnguloAncho As SqlParameter
            Dim ParametroLateralFijoFrontalAlto As SqlParameter
            Dim ParametroLateralFijoFrontalAncho As SqlParameter

            Dim ParametroSerieTicke As SqlParameter
            Dim ParametroNumeroTicke As SqlParameter
            Dim ParametroSerieOferta As SqlParameter
            Dim ParametroNumeroOferta As SqlParameter
            Dim ParametroSeriePedido As SqlParameter
            Dim ParametroNumeroPedido As SqlParameter
            Dim ParametroSerieAlbaran As SqlParameter
            Dim ParametroNumeroAlbaran As SqlParameter

            'Abrimos la conexión, la palabra reservada "Try" nos permite capturar las excepciones que se puedan ocasionar.
            Try
                ' Only SqlException is caught. Its message is shown to the user, and Throw then
                ' rethrows the same exception with its original stack, so the caller still sees
                ' the failure and no command is built. Exceptions of other types pass through
                ' without a message box.
                If MiConexion.State <> ConnectionState.Open Then
                    MiConexion.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            'Declaramos el objeto Comando.
            'indicar el nombre y los parámetros del procedimiento almacenado y ejecutar el INSERT.
            MiComando = New SqlCommand

            MiComando.Connection = MiConexion
            ' With CommandType.StoredProcedure, CommandText must be exactly the procedure name.
            ' The dbo prefix fixes the schema instead of relying on the login's default schema.
            MiComando.CommandText = "dbo.gestion_NuevoSAT2"
            MiComando.CommandType = CommandType.StoredProcedure

            ' SqlClient sends stored-procedure parameters by name, not by position. Each name
            ' below must therefore match the procedure's declaration exactly, but the order of the
            ' Add calls has no effect on binding.
            ParametroEjercicio = New SqlParameter("@Ejercicio", SqlDbType.Int)
            ParametroEjercicio.Value = Ejercicio
            MiComando.Parameters.Add(ParametroEjercicio)

            ' Centro is sent as @Idcentro here, whereas NuevoMovimientoAlmacen1 and
            ' NuevoInventarioAlmacen1 send it as @centro, so each procedure's own spelling must be
            ' kept.
            ParametroCentro = New SqlParameter("@Idcentro", SqlDbType.Int)
            ParametroCentro.Value = Centro
            MiComando.Parameters.Add(ParametroCentro)

            ' Char and NVarChar parameters are created without a Size, so SqlClient sizes them
            ' from the actual string at execution time. A string argument of Nothing leaves Value
            ' null, which SqlClient treats as a parameter that was not supplied; the procedure's
            ' default then applies, or the call fails if it has none.
            ParametroSerie = New SqlParameter("@Serie", SqlDbType.Char)
            ParametroSerie.Value = Serie
            MiComando.Parameters.Add(ParametroSerie)


            ' Numero is an Integer sent as SqlDbType.Decimal, and SqlClient converts it, so 125
            ' arrives as decimal 125 with no fraction. The same Integer-to-Decimal pattern is used
            ' for @Idcliente, @Nli, @Numerodoc and the four document numbers near the end.
            ParametroNumero = New SqlParameter("@Numero", SqlDbType.Decimal)
            ParametroNumero.Value = Numero
            MiComando.Parameters.Add(ParametroNumero)


            ParametroCliente = New SqlParameter("@Idcliente", SqlDbType.Decimal)
            ParametroCliente.Value = Cliente
            MiComando.Parameters.Add(ParametroCliente)

            ParametroNli = New SqlParameter("@Nli", SqlDbType.Decimal)
            ParametroNli.Value = Nli
            MiComando.Parameters.Add(ParametroNli)

            ParametroArticulo = New SqlParameter("@Idarticulo", SqlDbType.Char)
            ParametroArticulo.Value = Articulo
            MiComando.Parameters.Add(ParametroArticulo)

            ParametroDescripcion = New SqlParameter("@Descripcion", SqlDbType.NVarChar)
            ParametroDescripcion.Value = Descripcion
            MiComando.Parameters.Add(ParametroDescripcion)

            ' SqlDbType.Float is SQL Server's eight-byte float, so Cantidad and the other Float
            ' parameters keep the full precision of the VB Double.
            ParametroCantidad = New SqlParameter("@Cantidad", SqlDbType.Float)
            ParametroCantidad.Value = Cantidad
            MiComando.Parameters.Add(ParametroCantidad)

            ' Precio is a Double sent as Money. Money holds at most four decimal places, so any
            ' finer precision in the Double does not survive the trip to the procedure. Dtoeuros
            ' and both Comisioneuros values are sent the same way.
            ParametroPrecio = New SqlParameter("@Precio", SqlDbType.Money)
            ParametroPrecio.Value = Precio
            MiComando.Parameters.Add(ParametroPrecio)

            ParametroDto = New SqlParameter("@Dto", SqlDbType.Float)
            ParametroDto.Value = Dto
            MiComando.Parameters.Add(ParametroDto)

            ParametroDtolinea = New SqlParameter("@Dtolinea", SqlDbType.Float)
            ParametroDtolinea.Value = Dtolinea
            MiComando.Parameters.Add(ParametroDtolinea)

            ParametroComision1 = New SqlParameter("@Comision1", SqlDbType.Float)
            ParametroComision1.Value = Comision1
            MiComando.Parameters.Add(ParametroComision1)

            ParametroComision2 = New SqlParameter("@Comision2", SqlDbType.Float)
            ParametroComision2.Value = Comision2
            MiComando.Parameters.Add(ParametroComision2)

            ParametroIdpverde = New SqlParameter("@Idpverde", SqlDbType.Int)
            ParametroIdpverde.Value = Idpverde
            MiComando.Parameters.Add(ParametroIdpverde)

            ParametroIva = New SqlParameter("@Iva", SqlDbType.Int)
            ParametroIva.Value = Iva
            MiComando.Parameters.Add(ParametroIva)

            ParametroIdalmacen = New SqlParameter("@Idalmacen", SqlDbType.Int)
            ParametroIdalmacen.Value = Idalmacen
            MiComando.Parameters.Add(ParametroIdalmacen)


            ParametroDtokilo = New SqlParameter("@Dtokilo", SqlDbType.Float)
            ParametroDtokilo.Value = Dtokilo
            MiComando.Parameters.Add(ParametroDtokilo)

            ParametroDtoeuros = New SqlParameter("@Dtoeuros", SqlDbType.Money)
            ParametroDtoeuros.Value = Dtoeuros
            MiComando.Parameters.Add(ParametroDtoeuros)

            ParametroComisioneuros1 = New SqlParameter("@Comisioneuros1", SqlDbType.Money)
            ParametroComisioneuros1.Value = Comisioneuros1
            MiComando.Parameters.Add(ParametroComisioneuros1)

            ParametroComisioneuros2 = New SqlParameter("@Comisioneuros2", SqlDbType.Money)
            ParametroComisioneuros2.Value = Comisioneuros2
            MiComando.Parameters.Add(ParametroComisioneuros2)

            ParametroCanservida = New SqlParameter("@Canservida", SqlDbType.Float)
            ParametroCanservida.Value = Canservida
            MiComando.Parameters.Add(ParametroCanservida)

            ' Boolean arguments go out as Bit, with True arriving as 1 and False as 0. Fijo and
            ' Marco below use the same mapping.
            ParametroLineacompleta = New SqlParameter("@Lineacompleta", SqlDbType.Bit)
            ParametroLineacompleta.Value = Lineacompleta
            MiComando.Parameters.Add(ParametroLineacompleta)

            ParametroCajas = New SqlParameter("@Cajas", SqlDbType.Int)
            ParametroCajas.Value = Cajas
            MiComando.Parameters.Add(ParametroCajas)

            ParametroLargo = New SqlParameter("@Largo", SqlDbType.Float)
            ParametroLargo.Value = Largo
            MiComando.Parameters.Add(ParametroLargo)

            ParametroAncho = New SqlParameter("@Ancho", SqlDbType.Float)
            ParametroAncho.Value = Ancho
            MiComando.Parameters.Add(ParametroAncho)

            ParametroAlto = New SqlParameter("@Alto", SqlDbType.Float)
            ParametroAlto.Value = Alto
            MiComando.Parameters.Add(ParametroAlto)

            ' Nserie is a non-Unicode fixed-length Char, unlike Descripcion, which is sent as
            ' NVarChar.
            ParametroNserie = New SqlParameter("@Nserie", SqlDbType.Char)
            ParametroNserie.Value = Nserie
            MiComando.Parameters.Add(ParametroNserie)

            ParametroIdtalla = New SqlParameter("@Idtalla", SqlDbType.Int)
            ParametroIdtalla.Value = Idtalla
            MiComando.Parameters.Add(ParametroIdtalla)

            ParametroIdcolor = New SqlParameter("@Idcolor", SqlDbType.Int)
            ParametroIdcolor.Value = Idcolor
            MiComando.Parameters.Add(ParametroIdcolor)

            ParametroIdmodelo = New SqlParameter("@Idmodelo", SqlDbType.Int)
            ParametroIdmodelo.Value = idmodelo
            MiComando.Parameters.Add(ParametroIdmodelo)

            ParametroIdacabado = New SqlParameter("@Idacabado", SqlDbType.Int)
            ParametroIdacabado.Value = Idacabado
            MiComando.Parameters.Add(ParametroIdacabado)

            ParametroIdplaca = New SqlParameter("@Idplaca", SqlDbType.Int)
            ParametroIdplaca.Value = Idplaca
            MiComando.Parameters.Add(ParametroIdplaca)

            ParametroSuplemento = New SqlParameter("@Suplemento", SqlDbType.Float)
            ParametroSuplemento.Value = Suplemento
            MiComando.Parameters.Add(ParametroSuplemento)

            ' Tipo is passed as a plain Int with no mapping here, so whatever meaning each value
            ' has is defined by the procedure.
            ParametroTipo = New SqlParameter("@Tipo", SqlDbType.Int)
            ParametroTipo.Value = Tipo
            MiComando.Parameters.Add(ParametroTipo)

            ParametroCantidadb = New SqlParameter("@Cantidadb", SqlDbType.Float)
            ParametroCantidadb.Value = Cantidadb
            MiComando.Parameters.Add(ParametroCantidadb)

            ParametroIdpartida = New SqlParameter("@Idpartida", SqlDbType.Int)
            ParametroIdpartida.Value = Idpartida
            MiComando.Parameters.Add(ParametroIdpartida)

            ParametroIdincidencia = New SqlParameter("@Idincidencia", SqlDbType.Int)
            ParametroIdincidencia.Value = Idincidencia
            MiComando.Parameters.Add(ParametroIdincidencia)

            ParametroPeso = New SqlParameter("@Peso", SqlDbType.Float)
            ParametroPeso.Value = Peso
            MiComando.Parameters.Add(ParametroPeso)

            ParametroIdembalaje = New SqlParameter("@Idembalaje", SqlDbType.Int)
            ParametroIdembalaje.Value = Idembalaje
            MiComando.Parameters.Add(ParametroIdembalaje)

            ' Descripcion2, Observaciones and Idarticulo2 all go as non-Unicode Char, while the
            ' first description went as NVarChar. A change to either column type in the database
            ' should be mirrored in these SqlDbType choices.
            ParametroDescripcion2 = New SqlParameter("@Descripcion2", SqlDbType.Char)
            ParametroDescripcion2.Value = Descripcion2
            MiComando.Parameters.Add(ParametroDescripcion2)

            ParametroObservaciones = New SqlParameter("@Observaciones", SqlDbType.Char)
            ParametroObservaciones.Value = Observaciones
            MiComando.Parameters.Add(ParametroObservaciones)

            ParametroIdarticulo2 = New SqlParameter("@Idarticulo2", SqlDbType.Char)
            ParametroIdarticulo2.Value = Idarticulo2
            MiComando.Parameters.Add(ParametroIdarticulo2)

            ' Seriedoc and Numerodoc form a series/number pair. The series is sent as Char and the
            ' number as Decimal, following the same shape as Serie and Numero at the top.
            ParametroSeriedoc = New SqlParameter("@Seriedoc", SqlDbType.Char)
            ParametroSeriedoc.Value = Seriedoc
            MiComando.Parameters.Add(ParametroSeriedoc)

            ParametroNumerodoc = New SqlParameter("@Numerodoc", SqlDbType.Decimal)
            ParametroNumerodoc.Value = Numerodoc
            MiComando.Parameters.Add(ParametroNumerodoc)

            ' Idusuario is sent as an Int exactly as received. This method does not look up or
            ' confirm any user.
            ParametroIdusuario = New SqlParameter("@Idusuario", SqlDbType.Int)
            ParametroIdusuario.Value = Idusuario
            MiComando.Parameters.Add(ParametroIdusuario)

            ParametroFijo = New SqlParameter("@Fijo", SqlDbType.Bit)
            ParametroFijo.Value = Fijo
            MiComando.Parameters.Add(ParametroFijo)

            ParametroMarco = New SqlParameter("@Marco", SqlDbType.Bit)
            ParametroMarco.Value = Marco
            MiComando.Parameters.Add(ParametroMarco)

            ' The lateral, frontal, folding and fixed-angle measurements are each sent unchanged
            ' as Float. This code imposes no relation between them and Fijo, Marco, tipomarco or
            ' tipoplegable, so zero or inconsistent sizes reach the procedure as given.
            ParametroIzquierdoAlto = New SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
            ParametroIzquierdoAlto.Value = lateralizquierdoalto
            MiComando.Parameters.Add(ParametroIzquierdoAlto)

            ParametroIzquierdoAncho = New SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
            ParametroIzquierdoAncho.Value = lateralizquierdoancho
            MiComando.Parameters.Add(ParametroIzquierdoAncho)

            ParametroDerechoAlto = New SqlParameter("@lateralderechoalto", SqlDbType.Float)
            ParametroDerechoAlto.Value = lateralderechoalto
            MiComando.Parameters.Add(ParametroDerechoAlto)

            ParametroDerechoAncho = New SqlParameter("@lateralderechoancho", SqlDbType.Float)
            ParametroDerechoAncho.Value = lateralderechoancho
            MiComando.Parameters.Add(ParametroDerechoAncho)

            ParametroFrontalAlto = New SqlParameter("@frontalalto", SqlDbType.Float)
            ParametroFrontalAlto.Value = frontalalto
            MiComando.Parameters.Add(ParametroFrontalAlto)

            ParametroFrontalAncho = New SqlParameter("@frontalancho", SqlDbType.Float)
            ParametroFrontalAncho.Value = frontalancho
            MiComando.Parameters.Add(ParametroFrontalAncho)

            ' tipomarco and tipoplegable are plain Int codes whose meaning is defined only by the
            ' procedure.
            ParametroTipoMarco = New SqlParameter("@tipomarco", SqlDbType.Int)
            ParametroTipoMarco.Value = tipomarco
            MiComando.Parameters.Add(ParametroTipoMarco)

            ParametroTipoPlegable = New SqlParameter("@tipoplegable", SqlDbType.Int)
            ParametroTipoPlegable.Value = tipoplegable
            MiComando.Parameters.Add(ParametroTipoPlegable)

            ParametroPlegableDerechoAlto = New SqlParameter("@plegablederechoalto", SqlDbType.Float)
            ParametroPlegableDerechoAlto.Value = plegablederechoalto
            MiComando.Parameters.Add(ParametroPlegableDerechoAlto)

            ParametroPlegableDerechoAncho = New SqlParameter("@plegablederechoancho", SqlDbType.Float)
            ParametroPlegableDerechoAncho.Value = plegablederechoancho
            MiComando.Parameters.Add(ParametroPlegableDerechoAncho)

            ParametroPlegableIzquierdoAlto = New SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
            ParametroPlegableIzquierdoAlto.Value = plegableizquierdoalto
            MiComando.Parameters.Add(ParametroPlegableIzquierdoAlto)

            ParametroPlegableIzquierdoAncho = New SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
            ParametroPlegableIzquierdoAncho.Value = plegableizquierdoancho
            MiComando.Parameters.Add(ParametroPlegableIzquierdoAncho)

            ' ruta is NVarChar, so characters outside the code page of a non-Unicode column
            ' survive the trip.
            ParametroRuta = New SqlParameter("@ruta", SqlDbType.NVarChar)
            ParametroRuta.Value = ruta
            MiComando.Parameters.Add(ParametroRuta)

            ParametroLateralFijoAnguloAlto = New SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
            ParametroLateralFijoAnguloAlto.Value = lateralfijoanguloalto
            MiComando.Parameters.Add(ParametroLateralFijoAnguloAlto)

            ParametroLateralFijoAnguloAncho = New SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
            ParametroLateralFijoAnguloAncho.Value = lateralfijoanguloancho
            MiComando.Parameters.Add(ParametroLateralFijoAnguloAncho)

            ParametroLateralFijoFrontalAlto = New SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
            ParametroLateralFijoFrontalAlto.Value = lateralfijofrontalalto
            MiComando.Parameters.Add(ParametroLateralFijoFrontalAlto)

            ParametroLateralFijoFrontalAncho = New SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
            ParametroLateralFijoFrontalAncho.Value = lateralfijofrontalancho
            MiComando.Parameters.Add(ParametroLateralFijoFrontalAncho)

            ' Four series/number pairs follow, named for ticke, oferta, pedido and albaran. Each
            ' pair has a Char series and a Decimal number, the same shape as Serie/Numero and
            ' Seriedoc/Numerodoc.
            ParametroSerieTicke = New SqlParameter("@serieticke", SqlDbType.Char)
            ParametroSerieTicke.Value = serieticke
            MiComando.Parameters.Add(ParametroSerieTicke)

            ParametroNumeroTicke = New SqlParameter("@numeroticke", SqlDbType.Decimal)
            ParametroNumeroTicke.Value = numeroticke
            MiComando.Parameters.Add(ParametroNumeroTicke)

            ParametroSerieOferta = New SqlParameter("@serieoferta", SqlDbType.Char)
            ParametroSerieOferta.Value = serieoferta
            MiComando.Parameters.Add(ParametroSerieOferta)

            ParametroNumeroOferta = New SqlParameter("@numerooferta", SqlDbType.Decimal)
            ParametroNumeroOferta.Value = numerooferta
            MiComando.Parameters.Add(ParametroNumeroOferta)

            ParametroSeriePedido = New SqlParameter("@seriepedido", SqlDbType.Char)
            ParametroSeriePedido.Value = seriepedido
            MiComando.Parameters.Add(ParametroSeriePedido)

            ParametroNumeroPedido = New SqlParameter("@numeropedido", SqlDbType.Decimal)
            ParametroNumeroPedido.Value = numeropedido
            MiComando.Parameters.Add(ParametroNumeroPedido)

            ParametroSerieAlbaran = New SqlParameter("@seriealbaran", SqlDbType.Char)
            ParametroSerieAlbaran.Value = seriealbaran
            MiComando.Parameters.Add(ParametroSerieAlbaran)

            ParametroNumeroAlbaran = New SqlParameter("@numeroalbaran", SqlDbType.Decimal)
            ParametroNumeroAlbaran.Value = numeroalbaran
            MiComando.Parameters.Add(ParametroNumeroAlbaran)


            ' A ReturnValue parameter collects the integer from the procedure's RETURN statement,
            ' and a procedure that ends without RETURN yields 0. Its name is never sent to the
            ' server and serves only to find it again in the collection after execution.
            ParametroRetorno = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            ParametroRetorno.Direction = ParameterDirection.ReturnValue
            MiComando.Parameters.Add(ParametroRetorno)


            'Ejecutamos la query.
            Try
                ' The row count from ExecuteNonQuery is discarded, so the result comes only from
                ' the return parameter. That boxed Integer is converted to Short and then widened
                ' to Integer: a RETURN of 7 becomes Short 7 and then Resultado 7. A code outside
                ' -32768..32767 makes CType throw OverflowException, and the Finally still closes
                ' the connection.
                MiComando.ExecuteNonQuery()
                'Obtenemos el valor de retorno.
                Resultado = CType(MiComando.Parameters.Item("@RETURN_VALUE").Value, Short)
            Finally
                'Cerramos la conexión.
                MiConexion.Close()
            End Try

            ' The value handed back is exactly the procedure's return code, and this code gives no
            ' meaning to any particular value.
            Return Resultado
        End Function

        ''' <summary>
        ''' Passes a row carrying Nli, Articulo, Descripcion and Cantidad to
        ''' dbo.gestion_NuevoMovimientoAlmacen2 and returns its code. The steps are the same open,
        ''' build, execute and close as in NuevoSATL, with eight values instead of the long list.
        ''' Nothing here checks that a record from NuevoMovimientoAlmacen1 with the same key values
        ''' already exists.
        ''' </summary>
        Public Function NuevoMovimientoAlmacenL(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double) As Integer
            ' This connection is local to the call, starts Closed and is closed in the Finally
            ' block once the procedure has run.
            Dim MiConexion As New SqlConnection(CadenaConexion)

            Dim Resultado As Integer
            Dim MiComando As SqlCommand
            Dim ParametroEjercicio As SqlParameter
            'Variables que contienen los resultados.
            Dim ParametroRetorno As SqlParameter

            Dim ParametroCentro As SqlParameter
            Dim ParametroSerie As SqlParameter
            Dim ParametroNumero As SqlParameter
            Dim ParametroNli As SqlParameter
            Dim ParametroArticulo As SqlParameter
            Dim ParametroDescripcion As SqlParameter
            Dim ParametroCantidad As SqlParameter

            'Abrimos la conexión, la palabra reservada "Try" nos permite capturar las excepciones que se puedan ocasionar.
            Try
                ' As in NuevoSATL, a SqlException during Open is shown and rethrown, and no
                ' command is built after that point.
                If MiConexion.State <> ConnectionState.Open Then
                    MiConexion.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            'Declaramos el objeto Comando.
            'indicar el nombre y los parámetros del procedimiento almacenado y ejecutar el INSERT.
            MiComando = New SqlCommand

            MiComando.Connection = MiConexion
            ' The procedure name ends in 2, which separates it from
            ' dbo.gestion_NuevoMovimientoAlmacen1, the procedure used by NuevoMovimientoAlmacen1.
            MiComando.CommandText = "dbo.gestion_NuevoMovimientoAlmacen2"
            MiComando.CommandType = CommandType.StoredProcedure

            ParametroEjercicio = New SqlParameter("@Ejercicio", SqlDbType.Int)
            ParametroEjercicio.Value = Ejercicio
            MiComando.Parameters.Add(ParametroEjercicio)

            ' This procedure expects @Idcentro, whereas NuevoMovimientoAlmacen1 sends the same
            ' Centro value as @centro.
            ParametroCentro = New SqlParameter("@Idcentro", SqlDbType.Int)
            ParametroCentro.Value = Centro
            MiComando.Parameters.Add(ParametroCentro)

            ParametroSerie = New SqlParameter("@Serie", SqlDbType.Char)
            ParametroSerie.Value = Serie
            MiComando.Parameters.Add(ParametroSerie)

            ' Numero and Nli are Integers converted to Decimal by SqlClient, so 3 arrives as 3.
            ParametroNumero = New SqlParameter("@Numero", SqlDbType.Decimal)
            ParametroNumero.Value = Numero
            MiComando.Parameters.Add(ParametroNumero)

            ParametroNli = New SqlParameter("@Nli", SqlDbType.Decimal)
            ParametroNli.Value = Nli
            MiComando.Parameters.Add(ParametroNli)

            ' Articulo is sent as Char here and in NuevoSATL, but as NVarChar in
            ' NuevoInventarioAlmacenL.
            ParametroArticulo = New SqlParameter("@Idarticulo", SqlDbType.Char)
            ParametroArticulo.Value = Articulo
            MiComando.Parameters.Add(ParametroArticulo)

            ParametroDescripcion = New SqlParameter("@Descripcion", SqlDbType.NVarChar)
            ParametroDescripcion.Value = Descripcion
            MiComando.Parameters.Add(ParametroDescripcion)

            ' Cantidad is passed with no sign or zero check, so negative or zero quantities reach
            ' the procedure unchanged.
            ParametroCantidad = New SqlParameter("@Cantidad", SqlDbType.Float)
            ParametroCantidad.Value = Cantidad
            MiComando.Parameters.Add(ParametroCantidad)


            ' As in NuevoSATL, this parameter receives the procedure's RETURN value.
            ParametroRetorno = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            ParametroRetorno.Direction = ParameterDirection.ReturnValue
            MiComando.Parameters.Add(ParametroRetorno)


            'Ejecutamos la query.
            Try
                ' The return code goes through the same Short conversion as in NuevoSATL, with the
                ' same OverflowException outside the Short range and the connection still closed
                ' by Finally.
                MiComando.ExecuteNonQuery()
                'Obtenemos el valor de retorno.
                Resultado = CType(MiComando.Parameters.Item("@RETURN_VALUE").Value, Short)
            Finally
                'Cerramos la conexión.
                MiConexion.Close()
            End Try

            ' The result is the procedure's return code after the Short round trip.
            Return Resultado
        End Function

        ''' <summary>
        ''' Calls dbo.gestion_NuevoMovimientoAlmacen1 with the key values and returns the
        ''' procedure's code. Only the four key values are required. Each optional argument has a
        ''' concrete default: Integer options declared as Nothing become 0, Completo becomes False,
        ''' Kilos becomes 0 and Fecha becomes its literal default. Because of this, an omitted
        ''' argument always reaches the procedure as a value and never as NULL or a missing
        ''' parameter.
        ''' </summary>
        Public Function NuevoMovimientoAlmacen1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, Optional ByVal AlmacenOrigen As Integer = Nothing, Optional ByVal AlmacenDestino As Integer = Nothing, Optional ByVal Fecha As DateTime = #1/1/2000#, Optional ByVal Observaciones As String = "", Optional ByVal Idusuario As Integer = Nothing, Optional ByVal Estado As Integer = Nothing, Optional ByVal Completo As Boolean = Nothing, Optional ByVal Kilos As Double = Nothing, Optional ByVal Bultos As Integer = Nothing) As Integer
            ' This connection is owned by this call and is closed in the Finally block after
            ' execution.
            Dim MiConexion As New SqlConnection(CadenaConexion)

            Dim Resultado As Integer
            Dim MiComando As SqlCommand
            Dim ParametroEjercicio, ParametroEstado, ParametroCompleto, ParametroKilos, ParametroBultos As SqlParameter
            'Variables que contienen los resultados.
            Dim ParametroRetorno As SqlParameter

            Dim ParametroCentro As SqlParameter
            Dim ParametroSerie As SqlParameter
            Dim ParametroNumero As SqlParameter
            Dim ParametroAlmacenOrigen As SqlParameter
            Dim ParametroAlmacenDestino As SqlParameter
            Dim ParametroFecha As SqlParameter
            Dim ParametroObservaciones As SqlParameter
            Dim ParametroIdusuario As SqlParameter

            'Abrimos la conexión, la palabra reservada "Try" nos permite capturar las excepciones que se puedan ocasionar.
            Try
                ' A SqlException during Open is shown in a message box and rethrown, so the caller
                ' still receives it.
                If MiConexion.State <> ConnectionState.Open Then
                    MiConexion.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            'Declaramos el objeto Comando.
            'indicar el nombre y los parámetros del procedimiento almacenado y ejecutar el INSERT.
            MiComando = New SqlCommand

            MiComando.Connection = MiConexion
            ' This is the procedure without the 2 suffix that NuevoMovimientoAlmacenL calls.
            MiComando.CommandText = "dbo.gestion_NuevoMovimientoAlmacen1"
            MiComando.CommandType = CommandType.StoredProcedure

            ParametroEjercicio = New SqlParameter("@Ejercicio", SqlDbType.Int)
            ParametroEjercicio.Value = Ejercicio
            MiComando.Parameters.Add(ParametroEjercicio)

            ' The parameter here is named @centro, not @Idcentro as in the procedures behind
            ' NuevoMovimientoAlmacenL and NuevoSATL.
            ParametroCentro = New SqlParameter("@centro", SqlDbType.Int)
            ParametroCentro.Value = Centro
            MiComando.Parameters.Add(ParametroCentro)

            ParametroSerie = New SqlParameter("@Serie", SqlDbType.Char)
            ParametroSerie.Value = Serie
            MiComando.Parameters.Add(ParametroSerie)

            ParametroNumero = New SqlParameter("@Numero", SqlDbType.Decimal)
            ParametroNumero.Value = Numero
            MiComando.Parameters.Add(ParametroNumero)


            ' An omitted AlmacenOrigen or AlmacenDestino arrives as 0 rather than NULL, so the
            ' procedure cannot tell an argument that was left out from an explicit id of 0.
            ParametroAlmacenOrigen = New SqlParameter("@almacenorigen", SqlDbType.Int)
            ParametroAlmacenOrigen.Value = AlmacenOrigen
            MiComando.Parameters.Add(ParametroAlmacenOrigen)

            ParametroAlmacenDestino = New SqlParameter("@almacendestino", SqlDbType.Int)
            ParametroAlmacenDestino.Value = AlmacenDestino
            MiComando.Parameters.Add(ParametroAlmacenDestino)

            ' Fecha goes as SQL datetime. A VB value earlier than that type's range, such as
            ' DateTime.MinValue, makes SqlClient fail at execution with an out-of-range error.
            ParametroFecha = New SqlParameter("@fecha", SqlDbType.DateTime)
            ParametroFecha.Value = Fecha
            MiComando.Parameters.Add(ParametroFecha)

            ' observaciones is NVarChar here, while NuevoSATL sends its Observaciones as Char.
            ParametroObservaciones = New SqlParameter("@observaciones", SqlDbType.NVarChar)
            ParametroObservaciones.Value = Observaciones
            MiComando.Parameters.Add(ParametroObservaciones)

            ' When Idusuario and Estado are omitted, they are sent as 0.
            ParametroIdusuario = New SqlParameter("@idusuario", SqlDbType.Int)
            ParametroIdusuario.Value = Idusuario
            MiComando.Parameters.Add(ParametroIdusuario)

            ParametroEstado = New SqlParameter("@estado", SqlDbType.Int)
            ParametroEstado.Value = Estado
            MiComando.Parameters.Add(ParametroEstado)

            ' When Completo is omitted, it is False and arrives as Bit 0.
            ParametroCompleto = New SqlParameter("@completo", SqlDbType.Bit)
            ParametroCompleto.Value = Completo
            MiComando.Parameters.Add(ParametroCompleto)

            ' When Kilos is omitted, it is 0.0 and is sent as Float.
            ParametroKilos = New SqlParameter("@kilos", SqlDbType.Float)
            ParametroKilos.Value = Kilos
            MiComando.Parameters.Add(ParametroKilos)

            ' Bultos is an Integer but is declared as Decimal, so 12 arrives as decimal 12.
            ParametroBultos = New SqlParameter("@bultos", SqlDbType.Decimal)
            ParametroBultos.Value = Bultos
            MiComando.Parameters.Add(ParametroBultos)

            ' As in the other methods, this parameter collects the RETURN value of
            ' dbo.gestion_NuevoMovimientoAlmacen1.
            ParametroRetorno = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            ParametroRetorno.Direction = ParameterDirection.ReturnValue
            MiComando.Parameters.Add(ParametroRetorno)


            'Ejecutamos la query.
            Try
                ' Any SqlException from the procedure propagates without a message box, unlike
                ' failures during Open, and Finally still closes the connection.
                MiComando.ExecuteNonQuery()
                'Obtenemos el valor de retorno.
                Resultado = CType(MiComando.Parameters.Item("@RETURN_VALUE").Value, Short)
            Finally
                'Cerramos la conexión.
                MiConexion.Close()
            End Try

            ' The procedure's return code is handed back after the Short conversion.
            Return Resultado
        End Function

        ''' <summary>
        ''' Passes to dbo.gestion_NuevoInventarioAlmacen2 a row carrying both stockactual and
        ''' inventario, plus the aplicar flag and the almacen id. The method does not compare the
        ''' two amounts, so any difference is worked out by the procedure. Nli is added last among
        ''' the key values, which is harmless because parameters bind by name.
        ''' </summary>
        Public Function NuevoInventarioAlmacenL(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, ByVal stockactual As Double, ByVal inventario As Double, ByVal aplicar As Boolean, ByVal almacen As Integer) As Integer
            ' A separate connection per call means several rows are sent over separate
            ' connections, with no shared transaction in this code.
            Dim MiConexion As New SqlConnection(CadenaConexion)

            Dim Resultado As Integer
            Dim MiComando As SqlCommand
            Dim ParametroEjercicio, ParametroStockactual, Parametroinventario, ParametroAplicar As SqlParameter
            'Variables que contienen los resultados.
            Dim ParametroRetorno As SqlParameter

            Dim ParametroCentro As SqlParameter
            Dim ParametroSerie As SqlParameter
            Dim ParametroNumero As SqlParameter
            Dim ParametroNli As SqlParameter
            Dim ParametroArticulo As SqlParameter
            Dim ParametroDescripcion As SqlParameter
            Dim Parametroalmacen As SqlParameter

            'Abrimos la conexión, la palabra reservada "Try" nos permite capturar las excepciones que se puedan ocasionar.
            Try
                ' As in the other methods, an Open failure is shown in a message box and rethrown.
                If MiConexion.State <> ConnectionState.Open Then
                    MiConexion.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            'Declaramos el objeto Comando.
            'indicar el nombre y los parámetros del procedimiento almacenado y ejecutar el INSERT.
            MiComando = New SqlCommand

            MiComando.Connection = MiConexion
            ' This is the procedure with the 2 suffix, while NuevoInventarioAlmacen1 calls
            ' dbo.gestion_NuevoInventarioAlmacen1.
            MiComando.CommandText = "dbo.gestion_NuevoInventarioAlmacen2"
            MiComando.CommandType = CommandType.StoredProcedure

            ParametroEjercicio = New SqlParameter("@Ejercicio", SqlDbType.Int)
            ParametroEjercicio.Value = Ejercicio
            MiComando.Parameters.Add(ParametroEjercicio)

            ' @Idcentro is used here, whereas NuevoInventarioAlmacen1 sends Centro as @centro.
            ParametroCentro = New SqlParameter("@Idcentro", SqlDbType.Int)
            ParametroCentro.Value = Centro
            MiComando.Parameters.Add(ParametroCentro)

            ParametroSerie = New SqlParameter("@Serie", SqlDbType.Char)
            ParametroSerie.Value = Serie
            MiComando.Parameters.Add(ParametroSerie)

            ParametroNumero = New SqlParameter("@Numero", SqlDbType.Decimal)
            ParametroNumero.Value = Numero
            MiComando.Parameters.Add(ParametroNumero)

            ' Articulo is NVarChar in this method, while NuevoSATL and NuevoMovimientoAlmacenL
            ' send it as Char.
            ParametroArticulo = New SqlParameter("@Idarticulo", SqlDbType.NVarChar)
            ParametroArticulo.Value = Articulo
            MiComando.Parameters.Add(ParametroArticulo)

            ParametroDescripcion = New SqlParameter("@Descripcion", SqlDbType.NVarChar)
            ParametroDescripcion.Value = Descripcion
            MiComando.Parameters.Add(ParametroDescripcion)

            ' Both amounts are sent as Float exactly as passed, for example stockactual 10 and
            ' inventario 8. This code computes no difference such as -2 from them.
            ParametroStockactual = New SqlParameter("@stockactual", SqlDbType.Float)
            ParametroStockactual.Value = stockactual
            MiComando.Parameters.Add(ParametroStockactual)

            Parametroinventario = New SqlParameter("@inventario", SqlDbType.Float)
            Parametroinventario.Value = inventario
            MiComando.Parameters.Add(Parametroinventario)

            ' aplicar is sent as Bit, with True as 1 and False as 0. Anything it controls happens
            ' inside the procedure.
            ParametroAplicar = New SqlParameter("@aplicar", SqlDbType.Bit)
            ParametroAplicar.Value = aplicar
            MiComando.Parameters.Add(ParametroAplicar)

            ' Nli is added after the other values, which is harmless because the position of a
            ' parameter in the collection does not affect stored-procedure binding.
            ParametroNli = New SqlParameter("@Nli", SqlDbType.Decimal)
            ParametroNli.Value = Nli
            MiComando.Parameters.Add(ParametroNli)

            ' The id goes to @idalmacen here, but NuevoInventarioAlmacen1 sends its almacen
            ' argument as @almacen.
            Parametroalmacen = New SqlParameter("@idalmacen", SqlDbType.Int)
            Parametroalmacen.Value = almacen
            MiComando.Parameters.Add(Parametroalmacen)

            ' As in the other methods, this parameter receives the procedure's RETURN value.
            ParametroRetorno = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            ParametroRetorno.Direction = ParameterDirection.ReturnValue
            MiComando.Parameters.Add(ParametroRetorno)


            'Ejecutamos la query.
            Try
                ' The return code is read and converted to Short exactly as in the other methods,
                ' and Finally closes the connection even if that conversion throws.
                MiComando.ExecuteNonQuery()
                'Obtenemos el valor de retorno.
                Resultado = CType(MiComando.Parameters.Item("@RETURN_VALUE").Value, Short)
            Finally
                'Cerramos la conexión.
                MiConexion.Close()
            End Try

            ' The result is the RETURN value of dbo.gestion_NuevoInventarioAlmacen2.
            Return Resultado
        End Function

        ''' <summary>
        ''' Calls dbo.gestion_NuevoInventarioAlmacen1 with the key values, Fecha, observaciones and
        ''' almacen, and returns the procedure's code. All of these arguments are required, unlike
        ''' the optional ones in NuevoMovimientoAlmacen1. The observaciones argument has no ByVal
        ''' keyword, but Visual Basic parameters are passed ByVal by default, so it behaves like the
        ''' others.
        ''' </summary>
        Public Function NuevoInventarioAlmacen1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Fecha As DateTime, observaciones As String, ByVal almacen As Integer) As Integer
            ' This connection is owned by this call and is closed in the Finally block after
            ' execution.
            Dim MiConexion As New SqlConnection(CadenaConexion)

            Dim Resultado As Integer
            Dim MiComando As SqlCommand
            Dim ParametroEjercicio As SqlParameter
            'Variables que contienen los resultados.
            Dim ParametroRetorno As SqlParameter

            Dim ParametroCentro As SqlParameter
            Dim ParametroSerie As SqlParameter
            Dim ParametroNumero As SqlParameter
            Dim Parametrofecha As SqlParameter
            Dim Parametroobservaciones As SqlParameter
            Dim Parametroalmacen As SqlParameter

            'Abrimos la conexión, la palabra reservada "Try" nos permite capturar las excepciones que se puedan ocasionar.
            Try
                ' As in the other methods, a SqlException during Open is shown and rethrown before
                ' any command is built.
                If MiConexion.State <> ConnectionState.Open Then
                    MiConexion.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            'Declaramos el objeto Comando.
            'indicar el nombre y los parámetros del procedimiento almacenado y ejecutar el INSERT.
            MiComando = New SqlCommand

            MiComando.Connection = MiConexion
            ' This procedure is separate from dbo.gestion_NuevoInventarioAlmacen2, which
            ' NuevoInventarioAlmacenL calls.
            MiComando.CommandText = "dbo.gestion_NuevoInventarioAlmacen1"
            MiComando.CommandType = CommandType.StoredProcedure

            ParametroEjercicio = New SqlParameter("@Ejercicio", SqlDbType.Int)
            ParametroEjercicio.Value = Ejercicio
            MiComando.Parameters.Add(ParametroEjercicio)

            ' This procedure uses @centro, matching NuevoMovimientoAlmacen1 rather than the
            ' @Idcentro used by the procedures with the 2 suffix.
            ParametroCentro = New SqlParameter("@centro", SqlDbType.Int)
            ParametroCentro.Value = Centro
            MiComando.Parameters.Add(ParametroCentro)

            ParametroSerie = New SqlParameter("@Serie", SqlDbType.Char)
            ParametroSerie.Value = Serie
            MiComando.Parameters.Add(ParametroSerie)

            ParametroNumero = New SqlParameter("@Numero", SqlDbType.Decimal)
            ParametroNumero.Value = Numero
            MiComando.Parameters.Add(ParametroNumero)

            ' Fecha is required here and goes as SQL datetime, so a value outside that type's
            ' range fails at execution.
            Parametrofecha = New SqlParameter("@fecha", SqlDbType.DateTime)
            Parametrofecha.Value = Fecha
            MiComando.Parameters.Add(Parametrofecha)

            ' A Nothing observaciones leaves Value null, which SqlClient treats as a parameter
            ' that was not supplied.
            Parametroobservaciones = New SqlParameter("@observaciones", SqlDbType.NVarChar)
            Parametroobservaciones.Value = observaciones
            MiComando.Parameters.Add(Parametroobservaciones)

            ' The same almacen id is named @almacen in this procedure but @idalmacen in the one
            ' NuevoInventarioAlmacenL calls.
            Parametroalmacen = New SqlParameter("@almacen", SqlDbType.Int)
            Parametroalmacen.Value = almacen
            MiComando.Parameters.Add(Parametroalmacen)

            ' This is the return-code parameter, read back by name after execution.
            ParametroRetorno = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            ParametroRetorno.Direction = ParameterDirection.ReturnValue
            MiComando.Parameters.Add(ParametroRetorno)


            'Ejecutamos la query.
            Try
                ' Execution errors propagate to the caller without a message box, and the
                ' connection is always closed by the Finally block.
                MiComando.ExecuteNonQuery()
                'Obtenemos el valor de retorno.
                Resultado = CType(MiComando.Parameters.Item("@RETURN_VALUE").Value, Short)
            Finally
                'Cerramos la conexión.
                MiConexion.Close()
            End Try

            ' The procedure's return code is handed back after the Short round trip, for example 4
            ' to Short 4 to Integer 4.
            Return Resultado
        End Function

    End Class
End Namespace
