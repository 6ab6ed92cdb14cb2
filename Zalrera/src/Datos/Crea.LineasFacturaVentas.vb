' Calls one stored procedure with the data of a single document line and returns the procedure's
' integer return value to the caller. The single method opens a new connection from the given
' connection string, builds a stored-procedure command, creates one typed parameter for each
' argument, assigns the values, adds the parameters to the command, then executes it and reads
' back the return value. Nothing is kept between calls: the connection, the command and the
' parameters all belong to one call, and the connection is closed after execution whether it
' succeeds or throws. The order matters: the connection must be open and the return-value
' parameter must be in the collection before the command runs.
Imports System.Data.SqlClient

Namespace Datos
    Partial Public Class Crea

        ''' <summary>
        ''' Every argument is passed on unchanged to one procedure parameter, with no validation,
        ''' rounding or defaulting here, so ranges and required fields are whatever the stored
        ''' procedure enforces. Long runs of arguments share a type, such as the Double measurements
        ''' and the Integer ids. A caller that swaps two of them still compiles and stores wrong
        ''' data, so call sites can only be checked by position against this signature.
        ''' </summary>
        Public Function NuevoFacturaVentasL(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, _
                                            ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, ByVal Nli As Integer, _
                                            ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, _
                                            ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Idpverde As Integer, _
                                            ByVal Iva As Integer, ByVal Idalmacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, _
                                            ByVal Comisioneuros2 As Double, ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, _
                                            ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Idtalla As Integer, _
                                            ByVal Idcolor As Integer, ByVal idmodelo As Integer, ByVal Idacabado As Integer, ByVal Idplaca As Integer, ByVal Suplemento As Double, _
                                            ByVal Tipo As Integer, ByVal Cantidadb As Double, ByVal Idpartida As Integer, ByVal Idincidencia As Integer, ByVal Peso As Double, _
                                            ByVal Idembalaje As Integer, ByVal Descripcion2 As String, ByVal Observaciones As String, ByVal Idarticulo2 As String, ByVal Seriedoc As String, _
                                            ByVal Numerodoc As Integer, ByVal Idusuario As Integer, ByVal Fijo As Boolean, ByVal Marco As Boolean, ByVal lateralizquierdoalto As Double, _
                                            ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, ByVal frontalalto As Double, ByVal frontalancho As Double, _
                                            ByVal tipomarco As Integer, ByVal tipoplegable As Integer, ByVal plegablederechoalto As Double, ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, _
                                            ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, ByVal lateralfijofrontalalto As Double, _
                                            ByVal lateralfijofrontalancho As Double, ByVal serieticke As String, ByVal numeroticke As Integer, ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, _
                                            ByVal numeropedido As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer) As Integer
            ' The connection is created on every call and owned by this method alone. Because it
            ' is brand new, it is always closed at this point, so the state check below always
            ' leads to Open. Closing it at the end returns it to the SqlClient connection pool for
            ' the same connection string.
            Dim newConection As New SqlConnection(CadenaConexion)
            Try
                ' Only SqlException is caught here, and its message is shown in a dialog before
                ' it is rethrown. Any other exception type propagates to the caller.
                If newConection.State <> ConnectionState.Open Then newConection.Open()
            Catch err As SqlException
                MessageBox.Show(err.Message)
                ' Throw with no argument rethrows the same exception with its original stack
                ' trace, so the caller still sees the failure after the dialog, and the method
                ' returns no value in that case.
                Throw
            End Try

            Dim myCommand As New SqlCommand
            myCommand.Connection = newConection
            ' The procedure is named with its schema. If it is renamed or moved, this string must
            ' change with it, because nothing else in the method refers to it.
            myCommand.CommandText = "dbo.gestion_NuevoFacturaVentas2"
            ' With CommandType.StoredProcedure, SqlClient binds parameters by name and not by
            ' position. Each name below must match the procedure's declared parameter, while the
            ' order in which they are added has no effect.
            myCommand.CommandType = CommandType.StoredProcedure
            'Parameters
            Dim lparEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
            Dim lparCentro As New SqlParameter("@Idcentro", SqlDbType.Int)
            Dim lparSerie As New SqlParameter("@Serie", SqlDbType.Char)
            ' Numero, Cliente and Nli arrive as Integer but are declared Decimal here. The boxed
            ' Integer is converted by the provider when the command runs, so a value such as 1042
            ' reaches the procedure as the decimal 1042.
            Dim lparNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
            Dim lparCliente As New SqlParameter("@Idcliente", SqlDbType.Decimal)
            Dim lparNli As New SqlParameter("@Nli", SqlDbType.Decimal)
            Dim lparArticulo As New SqlParameter("@Idarticulo", SqlDbType.Char)
            ' Descripcion and ruta are NVarChar, so they keep Unicode text. The other text
            ' parameters are Char, which is non-Unicode, so characters outside the database code
            ' page can be altered when stored.
            Dim lparDescripcion As New SqlParameter("@Descripcion", SqlDbType.NVarChar)
            Dim lparCantidad As New SqlParameter("@Cantidad", SqlDbType.Float)

            ' The Double price is bound as Money, which holds four decimal places. A price such as
            ' 1.23456 therefore cannot be stored exactly, while the Float parameters keep the
            ' Double as it is.
            Dim lparPrecio As New SqlParameter("@Precio", SqlDbType.Money)
            Dim lparDto As New SqlParameter("@Dto", SqlDbType.Float)
            Dim lparDtoLinea As New SqlParameter("@Dtolinea", SqlDbType.Float)
            Dim lparComision1 As New SqlParameter("@Comision1", SqlDbType.Float)
            Dim lparComision2 As New SqlParameter("@Comision2", SqlDbType.Float)
            Dim lparPverde As New SqlParameter("@Idpverde", SqlDbType.Int)
            Dim lparIva As New SqlParameter("@Iva", SqlDbType.Int)
            Dim lparIdAlmacen As New SqlParameter("@Idalmacen", SqlDbType.Int)
            Dim lparDtokilo As New SqlParameter("@Dtokilo", SqlDbType.Float)
            ' The other euro amounts, Dtoeuros and both Comisioneuros, are Money as well, unlike
            ' the percentage-style Dto, Dtolinea and Comision fields, which are Float.
            Dim lparDtoeuros As New SqlParameter("@Dtoeuros", SqlDbType.Money)

            Dim lparComisioneuros1 As New SqlParameter("@Comisioneuros1", SqlDbType.Money)
            Dim lparComisioneuros2 As New SqlParameter("@Comisioneuros2", SqlDbType.Money)
            Dim lparCanservida As New SqlParameter("@Canservida", SqlDbType.Float)
            ' Boolean arguments bound as Bit are sent as 1 for True and 0 for False. The same
            ' applies to Fijo and Marco.
            Dim lparLineacompleta As New SqlParameter("@Lineacompleta", SqlDbType.Bit)
            Dim lparCajas As New SqlParameter("@Cajas", SqlDbType.Int)
            Dim lparLargo As New SqlParameter("@Largo", SqlDbType.Float)
            Dim lparAncho As New SqlParameter("@Ancho", SqlDbType.Float)
            Dim lparAlto As New SqlParameter("@Alto", SqlDbType.Float)
            Dim lparNSerie As New SqlParameter("@Nserie", SqlDbType.Char)

            Dim lparIdtalla As New SqlParameter("@Idtalla", SqlDbType.Int)
            Dim lparIdcolor As New SqlParameter("@Idcolor", SqlDbType.Int)
            Dim lparIdmodelo As New SqlParameter("@Idmodelo", SqlDbType.Int)
            Dim lparIdacabado As New SqlParameter("@Idacabado", SqlDbType.Int)
            Dim lparIdplaca As New SqlParameter("@Idplaca", SqlDbType.Int)
            Dim lparSuplemento As New SqlParameter("@Suplemento", SqlDbType.Float)
            Dim lparTipo As New SqlParameter("@Tipo", SqlDbType.Int)
            Dim lparCantidadb As New SqlParameter("@Cantidadb", SqlDbType.Float)
            Dim lparIdpartida As New SqlParameter("@Idpartida", SqlDbType.Int)
            Dim lparIdincidencia As New SqlParameter("@Idincidencia", SqlDbType.Int)
            Dim lparPeso As New SqlParameter("@Peso", SqlDbType.Float)
            Dim lparIdembalaje As New SqlParameter("@Idembalaje", SqlDbType.Int)
            Dim lparDescripcion2 As New SqlParameter("@Descripcion2", SqlDbType.Char)
            Dim lparObservaciones As New SqlParameter("@Observaciones", SqlDbType.Char)
            Dim lparIdarticulo2 As New SqlParameter("@Idarticulo2", SqlDbType.Char)
            Dim lparSeriedoc As New SqlParameter("@Seriedoc", SqlDbType.Char)
            ' Numerodoc and the numbers paired with serieticke, serieoferta, seriepedido and
            ' seriealbaran follow the same pattern: an Integer argument sent as Decimal, next to a
            ' Char series.
            Dim lparNumerodoc As New SqlParameter("@Numerodoc", SqlDbType.Decimal)
            Dim lparIdusuario As New SqlParameter("@Idusuario", SqlDbType.Int)
            Dim lparFijo As New SqlParameter("@Fijo", SqlDbType.Bit)
            Dim lparMarco As New SqlParameter("@Marco", SqlDbType.Bit)
            Dim lparlateralizquierdoalto As New SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
            Dim lparlateralizquierdoancho As New SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
            Dim lparlateralderechoalto As New SqlParameter("@lateralderechoalto", SqlDbType.Float)
            Dim lparlateralderechoancho As New SqlParameter("@lateralderechoancho", SqlDbType.Float)
            Dim lparfrontalalto As New SqlParameter("@frontalalto", SqlDbType.Float)
            Dim lparfrontalancho As New SqlParameter("@frontalancho", SqlDbType.Float)

            Dim lparTipomarco As New SqlParameter("@tipomarco", SqlDbType.Int)
            Dim lparTipoplegable As New SqlParameter("@tipoplegable", SqlDbType.Int)
            Dim lparplegablederechoalto As New SqlParameter("@plegablederechoalto", SqlDbType.Float)
            Dim lparplegablederechoancho As New SqlParameter("@plegablederechoancho", SqlDbType.Float)
            Dim lparplegableizquierdoalto As New SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
            Dim lparplegableizquierdoancho As New SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
            Dim lparruta As New SqlParameter("@ruta", SqlDbType.NVarChar)
            Dim lparlateralfijoanguloalto As New SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
            Dim lparlateralfijoanguloancho As New SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
            Dim lparlateralfijofrontalalto As New SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
            Dim lparlateralfijofrontalancho As New SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
            Dim lparserieticke As New SqlParameter("@serieticke", SqlDbType.Char)
            Dim lparnumeroticke As New SqlParameter("@numeroticke", SqlDbType.Decimal)
            Dim lparserieoferta As New SqlParameter("@serieoferta", SqlDbType.Char)
            Dim lparnumerooferta As New SqlParameter("@numerooferta", SqlDbType.Decimal)
            Dim lparseriepedido As New SqlParameter("@seriepedido", SqlDbType.Char)
            Dim lparnumeropedido As New SqlParameter("@numeropedido", SqlDbType.Decimal)
            ' The albaran pair is declared number first, unlike the other series/number pairs, and
            ' is added in the opposite order. Both orders are harmless because binding is by name.
            Dim lparnumeroalbaran As New SqlParameter("@numeroalbaran", SqlDbType.Decimal)
            Dim lparseriealbaran As New SqlParameter("@seriealbaran", SqlDbType.Char)
            ' The name of a return-value parameter is not sent to the server. It only serves to
            ' find the parameter again in the collection when the result is read, so it must match
            ' that lookup exactly.
            Dim lparResultado As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            ' Without this direction the parameter would default to Input and be sent as an
            ' ordinary argument, and the procedure's RETURN value would never be captured.
            lparResultado.Direction = ParameterDirection.ReturnValue

            'Values
            lparEjercicio.Value = Ejercicio
            lparCentro.Value = Centro
            lparSerie.Value = Serie
            lparNumero.Value = Numero
            lparCliente.Value = Cliente
            lparNli.Value = Nli
            lparArticulo.Value = Articulo
            lparDescripcion.Value = Descripcion
            lparCantidad.Value = Cantidad
            lparPrecio.Value = Precio
            lparDto.Value = Dto
            lparDtoLinea.Value = Dtolinea
            lparComision1.Value = Comision1
            lparComision2.Value = Comision2
            lparPverde.Value = Idpverde
            lparIva.Value = Iva
            lparIdAlmacen.Value = Idalmacen
            lparDtokilo.Value = Dtokilo
            lparDtoeuros.Value = Dtoeuros

            lparComisioneuros1.Value = Comisioneuros1
            lparComisioneuros2.Value = Comisioneuros2
            lparCanservida.Value = Canservida
            lparLineacompleta.Value = Lineacompleta
            lparCajas.Value = Cajas
            lparLargo.Value = Largo
            lparAncho.Value = Ancho
            lparAlto.Value = Alto
            lparNSerie.Value = Nserie

            lparIdtalla.Value = Idtalla
            lparIdcolor.Value = Idcolor
            lparIdmodelo.Value = idmodelo
            lparIdacabado.Value = Idacabado
            lparIdplaca.Value = Idplaca
            lparSuplemento.Value = Suplemento
            lparTipo.Value = Tipo
            lparCantidadb.Value = Cantidadb
            lparIdpartida.Value = Idpartida
            lparIdincidencia.Value = Idincidencia
            lparPeso.Value = Peso
            lparIdembalaje.Value = Idembalaje
            lparDescripcion2.Value = Descripcion2
            lparObservaciones.Value = Observaciones
            lparIdarticulo2.Value = Idarticulo2
            lparSeriedoc.Value = Seriedoc
            lparNumerodoc.Value = Numerodoc
            lparIdusuario.Value = Idusuario
            lparFijo.Value = Fijo
            lparMarco.Value = Marco
            lparlateralizquierdoalto.Value = lateralizquierdoalto
            lparlateralizquierdoancho.Value = lateralizquierdoancho
            lparlateralderechoalto.Value = lateralderechoalto
            lparlateralderechoancho.Value = lateralderechoancho
            lparfrontalalto.Value = frontalalto
            lparfrontalancho.Value = frontalancho
            lparTipomarco.Value = tipomarco
            lparTipoplegable.Value = tipoplegable
            lparplegablederechoalto.Value = plegablederechoalto
            lparplegablederechoancho.Value = plegablederechoancho
            lparplegableizquierdoalto.Value = plegableizquierdoalto
            lparplegableizquierdoancho.Value = plegableizquierdoancho
            lparruta.Value = ruta
            lparlateralfijoanguloalto.Value = lateralfijoanguloalto
            lparlateralfijoanguloancho.Value = lateralfijoanguloancho
            lparlateralfijofrontalalto.Value = lateralfijofrontalalto
            lparlateralfijofrontalancho.Value = lateralfijofrontalancho
            lparserieticke.Value = serieticke
            lparnumeroticke.Value = numeroticke
            lparserieoferta.Value = serieoferta
            lparnumerooferta.Value = numerooferta
            lparseriepedido.Value = seriepedido
            lparnumeropedido.Value = numeropedido
            lparnumeroalbaran.Value = numeroalbaran
            lparseriealbaran.Value = seriealbaran

            ' Every parameter created above must be added here. One that is declared and assigned
            ' but never added would simply not be sent, and the procedure would use its default or
            ' reject the call.
            myCommand.Parameters.Add(lparEjercicio)
            myCommand.Parameters.Add(lparCentro)
            myCommand.Parameters.Add(lparSerie)
            myCommand.Parameters.Add(lparNumero)
            myCommand.Parameters.Add(lparCliente)
            myCommand.Parameters.Add(lparNli)
            myCommand.Parameters.Add(lparArticulo)
            myCommand.Parameters.Add(lparDescripcion)
            myCommand.Parameters.Add(lparCantidad)
            myCommand.Parameters.Add(lparPrecio)
            myCommand.Parameters.Add(lparDto)
            myCommand.Parameters.Add(lparDtoLinea)
            myCommand.Parameters.Add(lparComision1)
            myCommand.Parameters.Add(lparComision2)
            myCommand.Parameters.Add(lparPverde)
            myCommand.Parameters.Add(lparIva)
            myCommand.Parameters.Add(lparIdAlmacen)
            myCommand.Parameters.Add(lparDtokilo)
            myCommand.Parameters.Add(lparDtoeuros)

            myCommand.Parameters.Add(lparComisioneuros1)
            myCommand.Parameters.Add(lparComisioneuros2)
            myCommand.Parameters.Add(lparCanservida)
            myCommand.Parameters.Add(lparLineacompleta)
            myCommand.Parameters.Add(lparCajas)
            myCommand.Parameters.Add(lparLargo)
            myCommand.Parameters.Add(lparAncho)
            myCommand.Parameters.Add(lparAlto)
            myCommand.Parameters.Add(lparNSerie)

            myCommand.Parameters.Add(lparIdtalla)
            myCommand.Parameters.Add(lparIdcolor)
            myCommand.Parameters.Add(lparIdmodelo)
            myCommand.Parameters.Add(lparIdacabado)
            myCommand.Parameters.Add(lparIdplaca)
            myCommand.Parameters.Add(lparSuplemento)
            myCommand.Parameters.Add(lparTipo)
            myCommand.Parameters.Add(lparCantidadb)
            myCommand.Parameters.Add(lparIdpartida)
            myCommand.Parameters.Add(lparIdincidencia)
            myCommand.Parameters.Add(lparPeso)
            myCommand.Parameters.Add(lparIdembalaje)
            myCommand.Parameters.Add(lparDescripcion2)
            myCommand.Parameters.Add(lparObservaciones)
            myCommand.Parameters.Add(lparIdarticulo2)
            myCommand.Parameters.Add(lparSeriedoc)
            myCommand.Parameters.Add(lparNumerodoc)
            myCommand.Parameters.Add(lparIdusuario)
            myCommand.Parameters.Add(lparFijo)
            myCommand.Parameters.Add(lparMarco)
            myCommand.Parameters.Add(lparlateralizquierdoalto)
            myCommand.Parameters.Add(lparlateralizquierdoancho)
            myCommand.Parameters.Add(lparlateralderechoalto)
            myCommand.Parameters.Add(lparlateralderechoancho)
            myCommand.Parameters.Add(lparfrontalalto)
            myCommand.Parameters.Add(lparfrontalancho)
            myCommand.Parameters.Add(lparTipomarco)
            myCommand.Parameters.Add(lparTipoplegable)
            myCommand.Parameters.Add(lparplegablederechoalto)
            myCommand.Parameters.Add(lparplegablederechoancho)
            myCommand.Parameters.Add(lparplegableizquierdoalto)
            myCommand.Parameters.Add(lparplegableizquierdoancho)
            myCommand.Parameters.Add(lparruta)
            myCommand.Parameters.Add(lparlateralfijoanguloalto)
            myCommand.Parameters.Add(lparlateralfijoanguloancho)
            myCommand.Parameters.Add(lparlateralfijofrontalalto)
            myCommand.Parameters.Add(lparlateralfijofrontalancho)
            myCommand.Parameters.Add(lparserieticke)
            myCommand.Parameters.Add(lparnumeroticke)
            myCommand.Parameters.Add(lparserieoferta)
            myCommand.Parameters.Add(lparnumerooferta)
            myCommand.Parameters.Add(lparseriepedido)
            myCommand.Parameters.Add(lparnumeropedido)
            myCommand.Parameters.Add(lparseriealbaran)
            myCommand.Parameters.Add(lparnumeroalbaran)

            ' The return-value parameter has to be in the collection before execution, so that the
            ' provider fills its Value when the procedure finishes.
            myCommand.Parameters.Add(lparResultado)

            ' Starts at 0, but that 0 never reaches the caller on failure, because any exception
            ' from execution leaves through the Finally block without reaching the Return.
            Dim iResultado As Integer

            Try
                ' ExecuteNonQuery runs the procedure, and its rows-affected count is discarded, so
                ' the result comes only from the RETURN value. A SqlException raised here is not
                ' shown in a dialog, unlike one raised while opening; it propagates to the caller
                ' directly.
                myCommand.ExecuteNonQuery()

                ' CShort narrows the returned Integer to Short before it is widened back into
                ' iResultado. A return value of 1523 passes through unchanged, but one such as
                ' 40000 is outside the range -32768 to 32767 and raises an OverflowException. The
                ' procedure's result must therefore stay within Short range for this call to
                ' succeed.
                iResultado = CShort(myCommand.Parameters("@RETURN_VALUE").Value)
            Finally
                ' The Finally block closes the connection both after a successful execution and
                ' when ExecuteNonQuery or the conversion above throws, so no connection is left
                ' open by the execution step.
                newConection.Close()
            End Try
            ' The caller receives exactly the procedure's RETURN value. The meaning of each value
            ' is defined by the stored procedure, not by this method.
            Return iResultado

        End Function

    End Class

End Namespace
