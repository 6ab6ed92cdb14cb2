' Sends one record's worth of values, around seventy of them, to the SQL Server stored procedure
' dbo.gestion_NuevoOrdenFabricacion2 and hands back the integer the procedure returns. A single
' method does all the work in a fixed order: open a fresh connection, build one typed parameter
' per argument, append a return-value parameter, execute, read the return code and close. Nothing
' is shared between calls, because each call creates, uses and closes its own connection and
' command. The method is part of the partial class Crea, so other members of that class live
' alongside it.
Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Crea

#Region " Nuevo Orden fabricacion "

    ''' <summary>
    ''' The result is the stored procedure's RETURN value, read from a ReturnValue parameter after
    ''' execution and narrowed through CShort before being widened back to Integer. A procedure that
    ''' ends without a RETURN statement gives 0. A return value outside the Int16 range of -32768 to
    ''' 32767 makes CShort throw an OverflowException instead of returning. Every argument is passed
    ''' straight through without checks. Any range, null or duplicate rule is therefore left to the
    ''' procedure and the database.
    ''' </summary>
    Public Function NuevoOrdenFabricacionL(ByVal CadenaConexion As String, ByVal Ejercicio As Int32, ByVal Centro As Int32, ByVal Serie As String, ByVal Numero As Int32, ByVal Cliente As Int32, ByVal Nli As Int32, ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Idpverde As Int32, ByVal Iva As Int32, ByVal Idalmacen As Int32, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Int32, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Idtalla As Int32, ByVal Idcolor As Int32, ByVal idmodelo As Int32, ByVal Idacabado As Int32, ByVal Idplaca As Int32, ByVal Suplemento As Double, ByVal Tipo As Int32, ByVal Cantidadb As Double, ByVal Idpartida As Int32, ByVal Idincidencia As Int32, ByVal Peso As Double, ByVal Idembalaje As Int32, ByVal Descripcion2 As String, ByVal Observaciones As String, ByVal Idarticulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Int32, ByVal Idusuario As Int32, ByVal Fijo As Boolean, ByVal Marco As Boolean, ByVal lateralizquierdoalto As Double, ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, ByVal frontalalto As Double, ByVal frontalancho As Double, ByVal tipomarco As Int32, ByVal tipoplegable As Int32, ByVal plegablederechoalto As Double, ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, ByVal lateralfijofrontalalto As Double, ByVal lateralfijofrontalancho As Double, ByVal serieticke As String, ByVal numeroticke As Int32, ByVal seriepedido As String, ByVal numeropedido As Int32, ByVal seriealbaran As String, ByVal numeroalbaran As Int32, ByVal seriefactura As String, ByVal numerofactura As Int32) As Integer

        ' A new connection is built from the caller's connection string on every call, so calls
        ' never share a connection or a transaction.
        Dim sqlConexion As New SqlConnection(CadenaConexion)
        ' Resultado is only returned after a successful execute and read. Any failure raises an
        ' exception, so the caller never sees an unset value.
        Dim Resultado As Integer
        ' Only a SqlException raised while opening is caught. It is shown to the user and then
        ' thrown again, so the caller gets that exception rather than a result code. Any
        ' failure during execution is not caught here and also reaches the caller.
        Try : If sqlConexion.State <> ConnectionState.Open Then sqlConexion.Open()
        Catch ex As SqlException
            ' The message box is shown before the rethrow, so a failed open both informs the user
            ' and still aborts the call.
            System.Windows.Forms.MessageBox.Show(ex.Message)
            ' A bare Throw rethrows the same exception with its original stack trace intact.
            Throw
        End Try
        ' The command is bound to the connection opened above and must not run before that open
        ' succeeds.
        Dim sqlComando As New SqlCommand
        sqlComando.Connection = sqlConexion
        sqlComando.CommandText = "dbo.gestion_NuevoOrdenFabricacion2"
        ' With StoredProcedure, CommandText is taken as the procedure name, and each parameter is
        ' passed by its name. Every name below must therefore match the procedure's own parameter
        ' names exactly, while their order in the collection does not matter.
        sqlComando.CommandType = CommandType.StoredProcedure
        ' Each parameter follows one pattern: construct it with a name and a SqlDbType, assign the
        ' argument, and add it to the collection. No Size is set anywhere, so the length of string
        ' parameters is taken from the value assigned.
        Dim pEjercicio As SqlParameter = New SqlParameter("@Ejercicio", SqlDbType.Int)
        pEjercicio.Value = Ejercicio
        sqlComando.Parameters.Add(pEjercicio)
        Dim pCentro As SqlParameter = New SqlParameter("@Idcentro", SqlDbType.Int)
        pCentro.Value = Centro
        sqlComando.Parameters.Add(pCentro)
        ' Char parameters are sent as non-Unicode text. Any padding or truncation to a fixed width
        ' is decided by how the procedure declares the parameter.
        Dim pSerie As SqlParameter = New SqlParameter("@Serie", SqlDbType.Char)
        pSerie.Value = Serie
        sqlComando.Parameters.Add(pSerie)
        ' An Int32 argument is placed in a Decimal parameter, so 125 is sent as the decimal 125
        ' with no fractional part. Numero, Cliente and Nli are all handled this way.
        Dim pNumero As SqlParameter = New SqlParameter("@Numero", SqlDbType.Decimal)
        pNumero.Value = Numero
        sqlComando.Parameters.Add(pNumero)
        Dim pCliente As SqlParameter = New SqlParameter("@Idcliente", SqlDbType.Decimal)
        pCliente.Value = Cliente
        sqlComando.Parameters.Add(pCliente)
        Dim pNli As SqlParameter = New SqlParameter("@Nli", SqlDbType.Decimal)
        pNli.Value = Nli
        sqlComando.Parameters.Add(pNli)
        Dim pArticulo As SqlParameter = New SqlParameter("@Idarticulo", SqlDbType.Char)
        pArticulo.Value = Articulo
        sqlComando.Parameters.Add(pArticulo)
        ' Descripcion is sent as NVarChar, so Unicode text survives here. Descripcion2 and
        ' Observaciones further down are sent as Char instead.
        Dim pDescripcion As SqlParameter = New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        pDescripcion.Value = Descripcion
        sqlComando.Parameters.Add(pDescripcion)
        ' Float is an 8-byte type, so a Double such as Cantidad travels without losing precision.
        Dim pCantidad As SqlParameter = New SqlParameter("@Cantidad", SqlDbType.Float)
        pCantidad.Value = Cantidad
        sqlComando.Parameters.Add(pCantidad)
        ' The SQL money type keeps four decimal places. Fractions finer than that in Precio,
        ' Dtoeuros or the Comisioneuros values are not kept.
        Dim pPrecio As SqlParameter = New SqlParameter("@Precio", SqlDbType.Money)
        pPrecio.Value = Precio
        sqlComando.Parameters.Add(pPrecio)
        Dim pDto As SqlParameter = New SqlParameter("@Dto", SqlDbType.Float)
        pDto.Value = Dto
        sqlComando.Parameters.Add(pDto)
        Dim pDtolinea As SqlParameter = New SqlParameter("@Dtolinea", SqlDbType.Float)
        pDtolinea.Value = Dtolinea
        sqlComando.Parameters.Add(pDtolinea)
        Dim pComision1 As SqlParameter = New SqlParameter("@Comision1", SqlDbType.Float)
        pComision1.Value = Comision1
        sqlComando.Parameters.Add(pComision1)
        Dim pComision2 As SqlParameter = New SqlParameter("@Comision2", SqlDbType.Float)
        pComision2.Value = Comision2
        sqlComando.Parameters.Add(pComision2)
        Dim pIdpverde As SqlParameter = New SqlParameter("@Idpverde", SqlDbType.Int)
        pIdpverde.Value = Idpverde
        sqlComando.Parameters.Add(pIdpverde)
        ' Iva is an Int32 and is sent as an Int, so any fractional rate cannot be expressed
        ' through this argument.
        Dim pIva As SqlParameter = New SqlParameter("@Iva", SqlDbType.Int)
        pIva.Value = Iva
        sqlComando.Parameters.Add(pIva)
        Dim pIdalmacen As SqlParameter = New SqlParameter("@Idalmacen", SqlDbType.Int)
        pIdalmacen.Value = Idalmacen
        sqlComando.Parameters.Add(pIdalmacen)
        Dim pDtokilo As SqlParameter = New SqlParameter("@Dtokilo", SqlDbType.Float)
        pDtokilo.Value = Dtokilo
        sqlComando.Parameters.Add(pDtokilo)
        Dim pDtoeuros As SqlParameter = New SqlParameter("@Dtoeuros", SqlDbType.Money)
        pDtoeuros.Value = Dtoeuros
        sqlComando.Parameters.Add(pDtoeuros)
        Dim pComisioneuros1 As SqlParameter = New SqlParameter("@Comisioneuros1", SqlDbType.Money)
        pComisioneuros1.Value = Comisioneuros1
        sqlComando.Parameters.Add(pComisioneuros1)
        Dim pComisioneuros2 As SqlParameter = New SqlParameter("@Comisioneuros2", SqlDbType.Money)
        pComisioneuros2.Value = Comisioneuros2
        sqlComando.Parameters.Add(pComisioneuros2)
        ' Canservida is sent as a Float, just like Cantidad, so the two quantities keep the same
        ' precision.
        Dim pCanservida As SqlParameter = New SqlParameter("@Canservida", SqlDbType.Float)
        pCanservida.Value = Canservida
        sqlComando.Parameters.Add(pCanservida)
        ' Boolean arguments map to Bit, with True sent as 1 and False as 0. Lineacompleta, Fijo
        ' and Marco are all handled this way.
        Dim pLineacompleta As SqlParameter = New SqlParameter("@Lineacompleta", SqlDbType.Bit)
        pLineacompleta.Value = Lineacompleta
        sqlComando.Parameters.Add(pLineacompleta)
        Dim pCajas As SqlParameter = New SqlParameter("@Cajas", SqlDbType.Int)
        pCajas.Value = Cajas
        sqlComando.Parameters.Add(pCajas)
        Dim pLargo As SqlParameter = New SqlParameter("@Largo", SqlDbType.Float)
        pLargo.Value = Largo
        sqlComando.Parameters.Add(pLargo)
        Dim pAncho As SqlParameter = New SqlParameter("@Ancho", SqlDbType.Float)
        pAncho.Value = Ancho
        sqlComando.Parameters.Add(pAncho)
        Dim pAlto As SqlParameter = New SqlParameter("@Alto", SqlDbType.Float)
        pAlto.Value = Alto
        sqlComando.Parameters.Add(pAlto)
        ' Nserie is a String sent as Char, so it follows the same non-Unicode rule as Serie and
        ' Articulo.
        Dim pNserie As SqlParameter = New SqlParameter("@Nserie", SqlDbType.Char)
        pNserie.Value = Nserie
        sqlComando.Parameters.Add(pNserie)
        Dim pIdtalla As SqlParameter = New SqlParameter("@Idtalla", SqlDbType.Int)
        pIdtalla.Value = Idtalla
        sqlComando.Parameters.Add(pIdtalla)
        Dim pIdcolor As SqlParameter = New SqlParameter("@Idcolor", SqlDbType.Int)
        pIdcolor.Value = Idcolor
        sqlComando.Parameters.Add(pIdcolor)
        Dim pIdmodelo As SqlParameter = New SqlParameter("@Idmodelo", SqlDbType.Int)
        pIdmodelo.Value = idmodelo
        sqlComando.Parameters.Add(pIdmodelo)
        Dim pIdacabado As SqlParameter = New SqlParameter("@Idacabado", SqlDbType.Int)
        pIdacabado.Value = Idacabado
        sqlComando.Parameters.Add(pIdacabado)
        Dim pIdplaca As SqlParameter = New SqlParameter("@Idplaca", SqlDbType.Int)
        pIdplaca.Value = Idplaca
        sqlComando.Parameters.Add(pIdplaca)
        Dim pSuplemento As SqlParameter = New SqlParameter("@Suplemento", SqlDbType.Float)
        pSuplemento.Value = Suplemento
        sqlComando.Parameters.Add(pSuplemento)
        Dim pTipo As SqlParameter = New SqlParameter("@Tipo", SqlDbType.Int)
        pTipo.Value = Tipo
        sqlComando.Parameters.Add(pTipo)
        ' Cantidadb is a second Float quantity, sent independently of Cantidad. No relationship
        ' between the two is enforced here.
        Dim pCantidadb As SqlParameter = New SqlParameter("@Cantidadb", SqlDbType.Float)
        pCantidadb.Value = Cantidadb
        sqlComando.Parameters.Add(pCantidadb)
        Dim pIdpartida As SqlParameter = New SqlParameter("@Idpartida", SqlDbType.Int)
        pIdpartida.Value = Idpartida
        sqlComando.Parameters.Add(pIdpartida)
        Dim pIdincidencia As SqlParameter = New SqlParameter("@Idincidencia", SqlDbType.Int)
        pIdincidencia.Value = Idincidencia
        sqlComando.Parameters.Add(pIdincidencia)
        Dim pPeso As SqlParameter = New SqlParameter("@Peso", SqlDbType.Float)
        pPeso.Value = Peso
        sqlComando.Parameters.Add(pPeso)
        Dim pIdembalaje As SqlParameter = New SqlParameter("@Idembalaje", SqlDbType.Int)
        pIdembalaje.Value = Idembalaje
        sqlComando.Parameters.Add(pIdembalaje)
        ' Descripcion2 is sent as Char, unlike Descripcion, so characters the server's code page
        ' cannot represent may not survive.
        Dim pDescripcion2 As SqlParameter = New SqlParameter("@Descripcion2", SqlDbType.Char)
        pDescripcion2.Value = Descripcion2
        sqlComando.Parameters.Add(pDescripcion2)
        Dim pObservaciones As SqlParameter = New SqlParameter("@Observaciones", SqlDbType.Char)
        pObservaciones.Value = Observaciones
        sqlComando.Parameters.Add(pObservaciones)
        ' Idarticulo2 is a String sent as Char, in the same way as Articulo.
        Dim pIdarticulo2 As SqlParameter = New SqlParameter("@Idarticulo2", SqlDbType.Char)
        pIdarticulo2.Value = Idarticulo2
        sqlComando.Parameters.Add(pIdarticulo2)
        Dim pSeriedoc As SqlParameter = New SqlParameter("@Seriedoc", SqlDbType.Char)
        pSeriedoc.Value = Seriedoc
        sqlComando.Parameters.Add(pSeriedoc)
        ' Seriedoc and Numerodoc form a series and number pair: a Char text plus an Int32 placed
        ' in a Decimal, mirroring Serie and Numero.
        Dim pNumerodoc As SqlParameter = New SqlParameter("@Numerodoc", SqlDbType.Decimal)
        pNumerodoc.Value = Numerodoc
        sqlComando.Parameters.Add(pNumerodoc)
        Dim pIdusuario As SqlParameter = New SqlParameter("@Idusuario", SqlDbType.Int)
        pIdusuario.Value = Idusuario
        sqlComando.Parameters.Add(pIdusuario)
        ' Fijo and Marco are two independent Bit flags. Both can be True at the same time as far
        ' as this method is concerned.
        Dim pFijo As SqlParameter = New SqlParameter("@Fijo", SqlDbType.Bit)
        pFijo.Value = Fijo
        sqlComando.Parameters.Add(pFijo)
        Dim pMarco As SqlParameter = New SqlParameter("@Marco", SqlDbType.Bit)
        pMarco.Value = Marco
        sqlComando.Parameters.Add(pMarco)
        ' The lateral, frontal and plegable values below are sent as a run of Float pairs ending
        ' in alto and ancho, each Double passed through unchanged.
        Dim plateralizquierdoalto As SqlParameter = New SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
        plateralizquierdoalto.Value = lateralizquierdoalto
        sqlComando.Parameters.Add(plateralizquierdoalto)
        Dim plateralizquierdoancho As SqlParameter = New SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
        plateralizquierdoancho.Value = lateralizquierdoancho
        sqlComando.Parameters.Add(plateralizquierdoancho)
        Dim plateralderechoalto As SqlParameter = New SqlParameter("@lateralderechoalto", SqlDbType.Float)
        plateralderechoalto.Value = lateralderechoalto
        sqlComando.Parameters.Add(plateralderechoalto)
        Dim plateralderechoancho As SqlParameter = New SqlParameter("@lateralderechoancho", SqlDbType.Float)
        plateralderechoancho.Value = lateralderechoancho
        sqlComando.Parameters.Add(plateralderechoancho)
        Dim pfrontalalto As SqlParameter = New SqlParameter("@frontalalto", SqlDbType.Float)
        pfrontalalto.Value = frontalalto
        sqlComando.Parameters.Add(pfrontalalto)
        Dim pfrontalancho As SqlParameter = New SqlParameter("@frontalancho", SqlDbType.Float)
        pfrontalancho.Value = frontalancho
        sqlComando.Parameters.Add(pfrontalancho)
        ' tipomarco and tipoplegable are plain Int values. Any meaning given to particular numbers
        ' lives in the procedure, not here.
        Dim ptipomarco As SqlParameter = New SqlParameter("@tipomarco", SqlDbType.Int)
        ptipomarco.Value = tipomarco
        sqlComando.Parameters.Add(ptipomarco)
        Dim ptipoplegable As SqlParameter = New SqlParameter("@tipoplegable", SqlDbType.Int)
        ptipoplegable.Value = tipoplegable
        sqlComando.Parameters.Add(ptipoplegable)
        Dim pplegablederechoalto As SqlParameter = New SqlParameter("@plegablederechoalto", SqlDbType.Float)
        pplegablederechoalto.Value = plegablederechoalto
        sqlComando.Parameters.Add(pplegablederechoalto)
        Dim pplegablederechoancho As SqlParameter = New SqlParameter("@plegablederechoancho", SqlDbType.Float)
        pplegablederechoancho.Value = plegablederechoancho
        sqlComando.Parameters.Add(pplegablederechoancho)
        Dim pplegableizquierdoalto As SqlParameter = New SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
        pplegableizquierdoalto.Value = plegableizquierdoalto
        sqlComando.Parameters.Add(pplegableizquierdoalto)
        Dim pplegableizquierdoancho As SqlParameter = New SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
        pplegableizquierdoancho.Value = plegableizquierdoancho
        sqlComando.Parameters.Add(pplegableizquierdoancho)
        ' ruta is sent as NVarChar, so a path containing non-ASCII characters is preserved.
        Dim pruta As SqlParameter = New SqlParameter("@ruta", SqlDbType.NVarChar)
        pruta.Value = ruta
        sqlComando.Parameters.Add(pruta)
        ' The four lateralfijo values follow the same alto and ancho Float pattern as the lateral
        ' values above.
        Dim plateralfijoanguloalto As SqlParameter = New SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
        plateralfijoanguloalto.Value = lateralfijoanguloalto
        sqlComando.Parameters.Add(plateralfijoanguloalto)
        Dim plateralfijoanguloancho As SqlParameter = New SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
        plateralfijoanguloancho.Value = lateralfijoanguloancho
        sqlComando.Parameters.Add(plateralfijoanguloancho)
        Dim plateralfijofrontalalto As SqlParameter = New SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
        plateralfijofrontalalto.Value = lateralfijofrontalalto
        sqlComando.Parameters.Add(plateralfijofrontalalto)
        Dim plateralfijofrontalancho As SqlParameter = New SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
        plateralfijofrontalancho.Value = lateralfijofrontalancho
        sqlComando.Parameters.Add(plateralfijofrontalancho)
        ' Four series and number pairs follow (serieticke, seriepedido, seriealbaran,
        ' seriefactura). Each one pairs a Char series with an Int32 number sent as Decimal, like
        ' Serie and Numero.
        Dim pserieticke As SqlParameter = New SqlParameter("@serieticke", SqlDbType.Char)
        pserieticke.Value = serieticke
        sqlComando.Parameters.Add(pserieticke)
        Dim pnumeroticke As SqlParameter = New SqlParameter("@numeroticke", SqlDbType.Decimal)
        pnumeroticke.Value = numeroticke
        sqlComando.Parameters.Add(pnumeroticke)
        Dim pseriepedido As SqlParameter = New SqlParameter("@seriepedido", SqlDbType.Char)
        pseriepedido.Value = seriepedido
        sqlComando.Parameters.Add(pseriepedido)
        Dim pnumeropedido As SqlParameter = New SqlParameter("@numeropedido", SqlDbType.Decimal)
        pnumeropedido.Value = numeropedido
        sqlComando.Parameters.Add(pnumeropedido)
        Dim pseriealbaran As SqlParameter = New SqlParameter("@seriealbaran", SqlDbType.Char)
        pseriealbaran.Value = seriealbaran
        sqlComando.Parameters.Add(pseriealbaran)
        Dim pnumeroalbaran As SqlParameter = New SqlParameter("@numeroalbaran", SqlDbType.Decimal)
        pnumeroalbaran.Value = numeroalbaran
        sqlComando.Parameters.Add(pnumeroalbaran)
        Dim pseriefactura As SqlParameter = New SqlParameter("@seriefactura", SqlDbType.Char)
        pseriefactura.Value = seriefactura
        sqlComando.Parameters.Add(pseriefactura)
        Dim pnumerofactura As SqlParameter = New SqlParameter("@numerofactura", SqlDbType.Decimal)
        pnumerofactura.Value = numerofactura
        sqlComando.Parameters.Add(pnumerofactura)

        ' This parameter receives the procedure's RETURN value rather than sending anything. It is
        ' read back by the same "@RETURN_VALUE" name after execution, so the name here and the
        ' lookup below must stay in step.
        Dim paramRetorno As SqlParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' Without the ReturnValue direction the parameter would be sent as an input, and the
        ' procedure's return code would never be captured.
        paramRetorno.Direction = ParameterDirection.ReturnValue
        sqlComando.Parameters.Add(paramRetorno)
        Try
            ' ExecuteNonQuery runs the procedure, and the return-value parameter is only populated
            ' once this call has completed.
            sqlComando.ExecuteNonQuery()
            ' The value is fetched from the collection by name rather than through paramRetorno.
            ' Both refer to the same parameter object, so either would give the same result.
            Resultado = CShort(sqlComando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Closing happens on every path, after the return value has been read on success.
            sqlConexion.Close()
            ' The command is disposed after the connection is closed, and both happen whether the
            ' execute or the conversion succeeded or threw.
            sqlComando.Dispose()
        End Try
        ' Reached only when both the execute and the conversion succeeded. On any failure the
        ' exception has already left the method through the Finally block.
        Return Resultado
    End Function

#End Region
End Class

End Namespace
