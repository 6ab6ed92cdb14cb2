' Forwards the quantities, prices, discounts, measurements and linked document references it is
' given to the SQL Server stored procedure dbo.gestion_NuevoAlbaranVentas2. It then hands back the
' integer that procedure returns. The single method opens its own connection from the given
' connection string and builds one typed parameter per argument, plus a return-value slot. It runs
' the procedure once and closes the connection again, so nothing is shared between calls. It does
' no checking or defaulting of its own and leaves all validation and row creation to the
' procedure. Errors while opening are shown to the user and rethrown, while errors during
' execution pass straight to the caller.
Namespace Datos
Partial Public Class Crea



#Region "PUNTO DE VENTA"

    Public Function NuevoAlbaranVentasL(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Idpverde As Integer, ByVal Iva As Integer, ByVal Idalmacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Idtalla As Integer, ByVal Idcolor As Integer, ByVal idmodelo As Integer, ByVal Idacabado As Integer, ByVal Idplaca As Integer, ByVal Suplemento As Double, ByVal Tipo As Integer, ByVal Cantidadb As Double, ByVal Idpartida As Integer, ByVal Idincidencia As Integer, ByVal Peso As Double, ByVal Idembalaje As Integer, ByVal Descripcion2 As String, ByVal Observaciones As String, ByVal Idarticulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, ByVal Idusuario As Integer, ByVal Fijo As Boolean, ByVal Marco As Boolean, ByVal lateralizquierdoalto As Double, ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, ByVal frontalalto As Double, ByVal frontalancho As Double, ByVal tipomarco As Integer, ByVal tipoplegable As Integer, ByVal plegablederechoalto As Double, ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, ByVal lateralfijofrontalalto As Double, ByVal lateralfijofrontalancho As Double, ByVal serieticke As String, ByVal numeroticke As Integer, ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, ByVal numeropedido As Integer, ByVal seriefactura As String, ByVal numerofactura As Integer) As Integer

        ' A new connection is built on every call and closed in the Finally block after execution,
        ' so the caller never holds or releases it.
        Dim cnn As New SqlClient.SqlConnection(CadenaConexion)
        ' Stays 0 until the RETURN value is read, and it is only returned after a successful run.
        ' Any exception from execution or from the conversion leaves the method before the Return.
        Dim devolver As Integer

        ' Only a SqlException from opening is caught, and its message is shown to the user before
        ' it is thrown again. The command below needs an open connection to run.
        Try
            'comprobar abierta
            If cnn.State <> ConnectionState.Open Then
                ' A connection that has just been constructed is Closed, so this open runs on
                ' every call.
                cnn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' The command uses the connection opened above and is disposed in the Finally block,
        ' before the connection is closed.
        Dim cms As New SqlClient.SqlCommand
        cms.Connection = cnn
        cms.CommandText = "dbo.gestion_NuevoAlbaranVentas2"
        ' With StoredProcedure, CommandText is read as a procedure name rather than SQL text, so
        ' the argument values travel only as parameters and are never concatenated into a query
        ' string.
        cms.CommandType = CommandType.StoredProcedure

        ' Every parameter below follows the same three steps: create it with a name and SQL type,
        ' copy the argument into Value unchanged, and add it to the command. None of them sets
        ' Size or Precision, so SqlClient infers these from each value.
        Dim parEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        parEjercicio.Value = Ejercicio
        cms.Parameters.Add(parEjercicio)

        Dim parIdcentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        parIdcentro.Value = Centro
        cms.Parameters.Add(parIdcentro)

        ' Serie goes out as fixed-length Char. The same type is used for Idarticulo, Nserie,
        ' Descripcion2, Observaciones, Idarticulo2, Seriedoc and the four series near the end,
        ' while Descripcion and ruta use NVarChar.
        Dim parSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        parSerie.Value = Serie
        cms.Parameters.Add(parSerie)

        ' Numero is an Integer but is sent as Decimal, like @Idcliente, @Nli, @Numerodoc and the
        ' four numbers near the end. For example, Numero = 125 reaches the procedure as the
        ' decimal 125 with no fractional part.
        Dim parNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        parNumero.Value = Numero
        cms.Parameters.Add(parNumero)

        Dim parIdCliente As New SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
        parIdCliente.Value = Cliente
        cms.Parameters.Add(parIdCliente)

        Dim parNli As New SqlClient.SqlParameter("@Nli", SqlDbType.Decimal)
        parNli.Value = Nli
        cms.Parameters.Add(parNli)

        Dim parIdArticulo As New SqlClient.SqlParameter("@Idarticulo", SqlDbType.Char)
        parIdArticulo.Value = Articulo
        cms.Parameters.Add(parIdArticulo)

        Dim parDescripcion As New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        parDescripcion.Value = Descripcion
        cms.Parameters.Add(parDescripcion)

        Dim parCantidad As New SqlClient.SqlParameter("@Cantidad", SqlDbType.Float)
        parCantidad.Value = Cantidad
        cms.Parameters.Add(parCantidad)

        ' Precio is a Double but is sent as Money, as are Dtoeuros, Comisioneuros1 and
        ' Comisioneuros2. By contrast, Dto, Dtolinea, Comision1, Comision2 and Dtokilo go as
        ' Float.
        Dim parPrecio As New SqlClient.SqlParameter("@Precio", SqlDbType.Money)
        parPrecio.Value = Precio
        cms.Parameters.Add(parPrecio)

        Dim parDto As New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
        parDto.Value = Dto
        cms.Parameters.Add(parDto)

        Dim parDtolinea As New SqlClient.SqlParameter("@Dtolinea", SqlDbType.Float)
        parDtolinea.Value = Dtolinea
        cms.Parameters.Add(parDtolinea)

        Dim parComision1 As New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
        parComision1.Value = Comision1
        cms.Parameters.Add(parComision1)

        Dim parComision2 As New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
        parComision2.Value = Comision2
        cms.Parameters.Add(parComision2)

        Dim parIdpverde As New SqlClient.SqlParameter("@Idpverde", SqlDbType.Int)
        parIdpverde.Value = Idpverde
        cms.Parameters.Add(parIdpverde)

        Dim parIva As New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        parIva.Value = Iva
        cms.Parameters.Add(parIva)

        Dim parIdalmacen As New SqlClient.SqlParameter("@Idalmacen", SqlDbType.Int)
        parIdalmacen.Value = Idalmacen
        cms.Parameters.Add(parIdalmacen)

        Dim parDtokilo As New SqlClient.SqlParameter("@Dtokilo", SqlDbType.Float)
        parDtokilo.Value = Dtokilo
        cms.Parameters.Add(parDtokilo)

        Dim parDtoeuros As New SqlClient.SqlParameter("@Dtoeuros", SqlDbType.Money)
        parDtoeuros.Value = Dtoeuros
        cms.Parameters.Add(parDtoeuros)

        Dim parComisioneuros1 As New SqlClient.SqlParameter("@Comisioneuros1", SqlDbType.Money)
        parComisioneuros1.Value = Comisioneuros1
        cms.Parameters.Add(parComisioneuros1)

        Dim parComisioneuros2 As New SqlClient.SqlParameter("@Comisioneuros2", SqlDbType.Money)
        parComisioneuros2.Value = Comisioneuros2
        cms.Parameters.Add(parComisioneuros2)

        Dim parCanservida As New SqlClient.SqlParameter("@Canservida", SqlDbType.Float)
        parCanservida.Value = Canservida
        cms.Parameters.Add(parCanservida)

        ' Boolean arguments map to Bit, so True arrives as 1 and False as 0. The same holds for
        ' @Fijo and @Marco further down.
        Dim parLineacompleta As New SqlClient.SqlParameter("@Lineacompleta", SqlDbType.Bit)
        parLineacompleta.Value = Lineacompleta
        cms.Parameters.Add(parLineacompleta)

        Dim parCajas As New SqlClient.SqlParameter("@Cajas", SqlDbType.Int)
        parCajas.Value = Cajas
        cms.Parameters.Add(parCajas)

        Dim parLargo As New SqlClient.SqlParameter("@Largo", SqlDbType.Float)
        parLargo.Value = Largo
        cms.Parameters.Add(parLargo)

        Dim parAncho As New SqlClient.SqlParameter("@Ancho", SqlDbType.Float)
        parAncho.Value = Ancho
        cms.Parameters.Add(parAncho)

        Dim parAlto As New SqlClient.SqlParameter("@Alto", SqlDbType.Float)
        parAlto.Value = Alto
        cms.Parameters.Add(parAlto)

        Dim parNserie As New SqlClient.SqlParameter("@Nserie", SqlDbType.Char)
        parNserie.Value = Nserie
        cms.Parameters.Add(parNserie)

        Dim parIdtalla As New SqlClient.SqlParameter("@Idtalla", SqlDbType.Int)
        parIdtalla.Value = Idtalla
        cms.Parameters.Add(parIdtalla)

        Dim parIdcolor As New SqlClient.SqlParameter("@Idcolor", SqlDbType.Int)
        parIdcolor.Value = Idcolor
        cms.Parameters.Add(parIdcolor)

        Dim parIdmodelo As New SqlClient.SqlParameter("@Idmodelo", SqlDbType.Int)
        parIdmodelo.Value = idmodelo
        cms.Parameters.Add(parIdmodelo)

        Dim parIdacabado As New SqlClient.SqlParameter("@Idacabado", SqlDbType.Int)
        parIdacabado.Value = Idacabado
        cms.Parameters.Add(parIdacabado)

        Dim parIdplaca As New SqlClient.SqlParameter("@Idplaca", SqlDbType.Int)
        parIdplaca.Value = Idplaca
        cms.Parameters.Add(parIdplaca)

        Dim parSuplemento As New SqlClient.SqlParameter("@Suplemento", SqlDbType.Float)
        parSuplemento.Value = Suplemento
        cms.Parameters.Add(parSuplemento)

        Dim parTipo As New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        parTipo.Value = Tipo
        cms.Parameters.Add(parTipo)

        Dim parCantidadb As New SqlClient.SqlParameter("@Cantidadb", SqlDbType.Float)
        parCantidadb.Value = Cantidadb
        cms.Parameters.Add(parCantidadb)

        Dim parIdpartida As New SqlClient.SqlParameter("@Idpartida", SqlDbType.Int)
        parIdpartida.Value = Idpartida
        cms.Parameters.Add(parIdpartida)

        Dim parIdincidencia As New SqlClient.SqlParameter("@Idincidencia", SqlDbType.Int)
        parIdincidencia.Value = Idincidencia
        cms.Parameters.Add(parIdincidencia)

        Dim parPeso As New SqlClient.SqlParameter("@Peso", SqlDbType.Float)
        parPeso.Value = Peso
        cms.Parameters.Add(parPeso)

        Dim parIdembalaje As New SqlClient.SqlParameter("@Idembalaje", SqlDbType.Int)
        parIdembalaje.Value = Idembalaje
        cms.Parameters.Add(parIdembalaje)

        Dim parDescripcion2 As New SqlClient.SqlParameter("@Descripcion2", SqlDbType.Char)
        parDescripcion2.Value = Descripcion2
        cms.Parameters.Add(parDescripcion2)

        Dim parObservaciones As New SqlClient.SqlParameter("@Observaciones", SqlDbType.Char)
        parObservaciones.Value = Observaciones
        cms.Parameters.Add(parObservaciones)

        Dim parIdarticulo2 As New SqlClient.SqlParameter("@Idarticulo2", SqlDbType.Char)
        parIdarticulo2.Value = Idarticulo2
        cms.Parameters.Add(parIdarticulo2)

        Dim parSeriedoc As New SqlClient.SqlParameter("@Seriedoc", SqlDbType.Char)
        parSeriedoc.Value = Seriedoc
        cms.Parameters.Add(parSeriedoc)

        ' Seriedoc and Numerodoc reach the procedure as two separate parameters, one Char and one
        ' Decimal, and are not combined here.
        Dim parNumerodoc As New SqlClient.SqlParameter("@Numerodoc", SqlDbType.Decimal)
        parNumerodoc.Value = Numerodoc
        cms.Parameters.Add(parNumerodoc)

        Dim parUsuario As New SqlClient.SqlParameter("@Idusuario", SqlDbType.Int)
        parUsuario.Value = Idusuario
        cms.Parameters.Add(parUsuario)

        Dim parfijo As New SqlClient.SqlParameter("@Fijo", SqlDbType.Bit)
        parfijo.Value = Fijo
        cms.Parameters.Add(parfijo)

        Dim parmarco As New SqlClient.SqlParameter("@Marco", SqlDbType.Bit)
        parmarco.Value = Marco
        cms.Parameters.Add(parmarco)

        ' The measurement arguments from here to lateralfijofrontalancho are all Float and are
        ' passed exactly as given. No unit conversion, rounding, or check against Largo, Ancho or
        ' Alto is made in this method.
        Dim parlateralizquierdoalto As New SqlClient.SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
        parlateralizquierdoalto.Value = lateralizquierdoalto
        cms.Parameters.Add(parlateralizquierdoalto)

        Dim parlateralizquierdoancho As New SqlClient.SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
        parlateralizquierdoancho.Value = lateralizquierdoancho
        cms.Parameters.Add(parlateralizquierdoancho)

        Dim parlateralderechoalto As New SqlClient.SqlParameter("@lateralderechoalto", SqlDbType.Float)
        parlateralderechoalto.Value = lateralderechoalto
        cms.Parameters.Add(parlateralderechoalto)

        Dim parlateralderechoancho As New SqlClient.SqlParameter("@lateralderechoancho", SqlDbType.Float)
        parlateralderechoancho.Value = lateralderechoancho
        cms.Parameters.Add(parlateralderechoancho)

        Dim parfrontalalto As New SqlClient.SqlParameter("@frontalalto", SqlDbType.Float)
        parfrontalalto.Value = frontalalto
        cms.Parameters.Add(parfrontalalto)

        Dim parfrontalancho As New SqlClient.SqlParameter("@frontalancho", SqlDbType.Float)
        parfrontalancho.Value = frontalancho
        cms.Parameters.Add(parfrontalancho)

        Dim partipomarco As New SqlClient.SqlParameter("@tipomarco", SqlDbType.Int)
        partipomarco.Value = tipomarco
        cms.Parameters.Add(partipomarco)

        Dim partipoplegable As New SqlClient.SqlParameter("@tipoplegable", SqlDbType.Int)
        partipoplegable.Value = tipoplegable
        cms.Parameters.Add(partipoplegable)

        Dim parplegablederechoalto As New SqlClient.SqlParameter("@plegablederechoalto", SqlDbType.Float)
        parplegablederechoalto.Value = plegablederechoalto
        cms.Parameters.Add(parplegablederechoalto)

        Dim parplegablederechoancho As New SqlClient.SqlParameter("@plegablederechoancho", SqlDbType.Float)
        parplegablederechoancho.Value = plegablederechoancho
        cms.Parameters.Add(parplegablederechoancho)

        Dim parplegableizquierdoalto As New SqlClient.SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
        parplegableizquierdoalto.Value = plegableizquierdoalto
        cms.Parameters.Add(parplegableizquierdoalto)

        Dim parplegableizquierdoancho As New SqlClient.SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
        parplegableizquierdoancho.Value = plegableizquierdoancho
        cms.Parameters.Add(parplegableizquierdoancho)

        Dim parruta As New SqlClient.SqlParameter("@ruta", SqlDbType.NVarChar)
        parruta.Value = ruta
        cms.Parameters.Add(parruta)

        Dim parlateralfijoanguloalto As New SqlClient.SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
        parlateralfijoanguloalto.Value = lateralfijoanguloalto
        cms.Parameters.Add(parlateralfijoanguloalto)

        Dim parlateralfijoanguloancho As New SqlClient.SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
        parlateralfijoanguloancho.Value = lateralfijoanguloancho
        cms.Parameters.Add(parlateralfijoanguloancho)

        Dim parlateralfijofrontalalto As New SqlClient.SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
        parlateralfijofrontalalto.Value = lateralfijofrontalalto
        cms.Parameters.Add(parlateralfijofrontalalto)

        Dim parlateralfijofrontalancho As New SqlClient.SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
        parlateralfijofrontalancho.Value = lateralfijofrontalancho
        cms.Parameters.Add(parlateralfijofrontalancho)


        ' The four series and number pairs that end the argument list follow one pattern: each
        ' series is Char and each number is Decimal. A number of 0 is passed on unchanged, leaving
        ' its meaning to the procedure.
        Dim parserieticke As New SqlClient.SqlParameter("@serieticke", SqlDbType.Char)
        parserieticke.Value = serieticke
        cms.Parameters.Add(parserieticke)

        Dim parnumeroticke As New SqlClient.SqlParameter("@numeroticke", SqlDbType.Decimal)
        parnumeroticke.Value = numeroticke
        cms.Parameters.Add(parnumeroticke)

        Dim parserieoferta As New SqlClient.SqlParameter("@serieoferta", SqlDbType.Char)
        parserieoferta.Value = serieoferta
        cms.Parameters.Add(parserieoferta)

        Dim parnumerooferta As New SqlClient.SqlParameter("@numerooferta", SqlDbType.Decimal)
        parnumerooferta.Value = numerooferta
        cms.Parameters.Add(parnumerooferta)


        Dim parseriepedido As New SqlClient.SqlParameter("@seriepedido", SqlDbType.Char)
        parseriepedido.Value = seriepedido
        cms.Parameters.Add(parseriepedido)

        Dim parnumeropedido As New SqlClient.SqlParameter("@numeropedido", SqlDbType.Decimal)
        parnumeropedido.Value = numeropedido
        cms.Parameters.Add(parnumeropedido)

        Dim parseriefactura As New SqlClient.SqlParameter("@seriefactura", SqlDbType.Char)
        parseriefactura.Value = seriefactura
        cms.Parameters.Add(parseriefactura)

        Dim parnumerofactura As New SqlClient.SqlParameter("@numerofactura", SqlDbType.Decimal)
        parnumerofactura.Value = numerofactura
        cms.Parameters.Add(parnumerofactura)


        ' This slot receives the value of the procedure's RETURN statement rather than carrying an
        ' input. SqlClient does not send its name to the server, so the name only has to match the
        ' lookup after execution.
        Dim parReturn As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parReturn.Direction = ParameterDirection.ReturnValue
        cms.Parameters.Add(parReturn)
        Try
            ' The row count from ExecuteNonQuery is ignored; only the RETURN value is used. A
            ' SqlException raised here is neither caught nor shown, unlike one from opening, but
            ' the Finally block still disposes the command and closes the connection.
            cms.ExecuteNonQuery()

            ' The RETURN value goes through CShort before it is widened back to Integer, so the
            ' procedure's code must stay between -32768 and 32767 or an OverflowException is thrown.
            ' The name looked up here must match the one given where parReturn is declared.
            devolver = CShort(cms.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Close runs even when execution or the conversion throws, so a failed call does not
            ' leave the connection open. With pooling enabled, Close hands the connection back to
            ' the pool.
            cms.Dispose()
            cnn.Close()
        End Try
        ' Holds the procedure's code as read above. For example, if
        ' dbo.gestion_NuevoAlbaranVentas2 ends with RETURN 3, this method returns 3.
        Return devolver

    End Function

#End Region


End Class
End Namespace
