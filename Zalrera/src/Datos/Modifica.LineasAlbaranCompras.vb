' Opens a new SQL Server connection from the given connection string and runs the stored procedure
' dbo.gestion_ActualizaAlbaranComprasL with the remaining arguments. Each argument except the
' connection string becomes one input parameter, and a ReturnValue parameter is added last. The
' procedure's return code is the function's result. The connection and command are created, used
' and released within the one call, so nothing is shared between calls. The Finally block closes
' the connection whether or not the procedure succeeds.
Imports System.Data
Imports System.Data.SqlClient
Imports System
Imports Microsoft.VisualBasic

Namespace Datos
Partial Public Class Modifica


    Public Function ActualizaAlbaranCompras2(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Pverde As Integer, ByVal Iva As Integer, ByVal Almacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Talla As Integer, ByVal Color As Integer, ByVal Modelo As Integer, ByVal Acabado As Integer, ByVal Placa As Integer, ByVal Suplemento As Double, ByVal Tipo As Integer, ByVal Cantidadb As Double, ByVal Partida As Integer, ByVal Incidencia As Integer, ByVal Peso As Double, ByVal Embalaje As Integer, ByVal Descripcion2 As String, ByVal Observaciones As String, ByVal Articulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, ByVal Usuario As Integer, ByVal Fijo As Boolean, ByVal Marco As Boolean, ByVal lateralizquierdoalto As Double, ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, ByVal frontalalto As Double, ByVal frontalancho As Double, ByVal tipomarco As Integer, ByVal tipoplegable As Integer, ByVal plegablederechoalto As Double, ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, ByVal lateralfijofrontalalto As Double, ByVal lateralfijofrontalancho As Double, ByVal serieticke As String, ByVal numeroticke As Integer, ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, ByVal numeropedido As Integer, ByVal seriefactura As String, ByVal numerofactura As Integer) As Integer
        ' The connection is local to this call. It is created closed, is opened below and is
        ' always closed in the Finally block at the end.
        Dim cn As New SqlConnection(CadenaConexion)
        ' Holds the procedure's return code. It stays 0 until the procedure has run. Because it is
        ' Int16, the value read back must fit in -32768..32767, or the implicit conversion from
        ' the parameter value throws an OverflowException.
        Dim retorno As Int16
        Dim Idejercicio, Idcentro, Idcliente, Nli2, Idarticulo, Iva2, Idalmacen, Cajas2, Idincidencia, Tipo2, Idpartida, Idpverde, Idembalaje As SqlClient.SqlParameter
        Dim Idarticulo2, Suplemento2 As SqlClient.SqlParameter
        Dim Idtalla, Idacabado, Idcolor, Idmodelo, Idplaca As SqlClient.SqlParameter
        Dim nserie2, observaciones2, descripcion4, seriedoc2, numerodoc2 As SqlClient.SqlParameter
        Dim idusuario2, fijo2, marco2 As SqlClient.SqlParameter
        Dim Serie2 As SqlClient.SqlParameter
        Dim Numero2 As SqlClient.SqlParameter
        Dim Descripcion8 As SqlClient.SqlParameter
        Dim cantidad7 As SqlClient.SqlParameter
        Dim precio3 As SqlClient.SqlParameter
        Dim Dto3 As SqlClient.SqlParameter
        Dim Dtolinea3 As SqlClient.SqlParameter
        Dim comision13 As SqlClient.SqlParameter
        Dim comision23 As SqlClient.SqlParameter
        Dim canservida2 As SqlClient.SqlParameter
        Dim lineacompleta2 As SqlClient.SqlParameter
        Dim largo3 As SqlClient.SqlParameter
        Dim ancho3 As SqlClient.SqlParameter
        Dim alto3 As SqlClient.SqlParameter
        Dim Comisioneuros12 As SqlClient.SqlParameter
        Dim Comisioneuros22 As SqlClient.SqlParameter
        Dim cantidadb2 As SqlClient.SqlParameter
        Dim Peso2 As SqlClient.SqlParameter
        Dim Dtokilo2 As SqlClient.SqlParameter
        Dim Dtoeuros2 As SqlClient.SqlParameter
        Dim lateralizquierdoalto2, lateralizquierdoancho2, lateralderechoalto2, lateralderechoancho2, frontalalto2, frontalancho2 As Data.SqlClient.SqlParameter
        Dim lateralfijoanguloalto2, lateralfijoanguloancho2, lateralfijofrontalalto2, lateralfijofrontalancho2 As Data.SqlClient.SqlParameter
        Dim plegablederechoalto2, plegablederechoancho2, plegableizquierdoalto2, plegableizquierdoancho2 As Data.SqlClient.SqlParameter
        Dim tipomarco2, tipoplegable2 As Data.SqlClient.SqlParameter
        Dim ruta2 As Data.SqlClient.SqlParameter
        Dim serieticke2, serieoferta2, seriepedido2, seriefactura2 As Data.SqlClient.SqlParameter
        Dim numeroticke2, numerooferta2, numeropedido2, numerofactura2 As Data.SqlClient.SqlParameter
        ' Receives the procedure's RETURN value and is the only parameter that is not an input.
        Dim numero_valor As Data.SqlClient.SqlParameter
        Try
            ' A connection built on the line above is always closed at this point, so this test
            ' always passes and Open always runs.
            If cn.State <> ConnectionState.Open Then
                cn.Open()

            End If
        Catch exp As SqlException
            ' Only a SqlException is caught and shown to the user, then rethrown. Any other exception
            ' from Open goes up to the caller.
            MessageBox.Show(exp.Message)
            ' Throw with no operand rethrows the same exception with its stack trace kept, so the
            ' command below is never built when the connection cannot open.
            Throw
        End Try
        'definiendo nuestro sqlcommand
        Dim cm As New SqlCommand
        ' The command uses the connection opened above. Executing it before Open succeeds would
        ' fail.
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_ActualizaAlbaranComprasL"
        ' With CommandType.StoredProcedure, CommandText is only the procedure name. Values travel
        ' as parameters, never by building text from them.
        cm.CommandType = CommandType.StoredProcedure
        '*** definiendo nuestros parametros
        Idejercicio = New SqlParameter("@Ejercicio", SqlDbType.Int)
        Idejercicio.Value = Ejercicio
        cm.Parameters.Add(Idejercicio)
        Idcentro = New SqlParameter("@Idcentro", SqlDbType.Int)
        Idcentro.Value = Centro
        cm.Parameters.Add(Idcentro)
        Serie2 = New SqlParameter("@Serie", SqlDbType.Char)
        Serie2.Value = Serie
        cm.Parameters.Add(Serie2)
        ' The Integer Numero is sent as a Decimal. Every whole Integer fits exactly, so 1234
        ' arrives as 1234.
        Numero2 = New SqlParameter("@Numero", SqlDbType.Decimal)
        Numero2.Value = Numero
        cm.Parameters.Add(Numero2)
        ' The Cliente argument is sent under the name @Idcliente, again as a Decimal from an
        ' Integer.
        Idcliente = New SqlParameter("@Idcliente", SqlDbType.Decimal)
        Idcliente.Value = Cliente
        cm.Parameters.Add(Idcliente)
        Nli2 = New SqlParameter("@Nli", SqlDbType.Int)
        Nli2.Value = Nli
        cm.Parameters.Add(Nli2)
        ' NVarChar is used here with no Size. The length sent follows the string, so a 9-character
        ' article code is sent as 9 characters.
        Idarticulo = New SqlParameter("@Idarticulo", SqlDbType.NVarChar)
        Idarticulo.Value = Articulo
        cm.Parameters.Add(Idarticulo)
        Descripcion8 = New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        Descripcion8.Value = Descripcion
        cm.Parameters.Add(Descripcion8)
        ' Doubles go to SqlDbType.Float, which is SQL Server's 8-byte floating type, so quantities
        ' pass without a change of precision.
        cantidad7 = New SqlParameter("@Cantidad", SqlDbType.Float)
        cantidad7.Value = Cantidad
        cm.Parameters.Add(cantidad7)
        precio3 = New SqlParameter("@Precio", SqlDbType.Float)
        precio3.Value = Precio
        cm.Parameters.Add(precio3)
        Dto3 = New SqlParameter("@Dto", SqlDbType.Float)
        Dto3.Value = Dto
        cm.Parameters.Add(Dto3)
        Dtolinea3 = New SqlParameter("@Dtolinea", SqlDbType.Float)
        Dtolinea3.Value = Dtolinea
        cm.Parameters.Add(Dtolinea3)
        comision13 = New SqlParameter("@Comision1", SqlDbType.Float)
        comision13.Value = Comision1
        cm.Parameters.Add(comision13)
        comision23 = New SqlParameter("@Comision2", SqlDbType.Float)
        comision23.Value = Comision2
        cm.Parameters.Add(comision23)
        Idpverde = New SqlParameter("@Idpverde", SqlDbType.Int)
        Idpverde.Value = Pverde
        cm.Parameters.Add(Idpverde)
        Iva2 = New SqlParameter("@Iva", SqlDbType.Int)
        Iva2.Value = Iva
        cm.Parameters.Add(Iva2)
        Idalmacen = New SqlParameter("@Idalmacen", SqlDbType.Int)
        Idalmacen.Value = Almacen
        cm.Parameters.Add(Idalmacen)
        Dtokilo2 = New SqlParameter("@Dtokilo", SqlDbType.Float)
        Dtokilo2.Value = Dtokilo
        cm.Parameters.Add(Dtokilo2)
        ' Dtoeuros, like both Comisioneuros values below, is a Double sent as SqlDbType.Money.
        ' Money keeps four decimal places, so digits beyond the fourth are not kept.
        Dtoeuros2 = New SqlParameter("@Dtoeuros", SqlDbType.Money)
        Dtoeuros2.Value = Dtoeuros
        cm.Parameters.Add(Dtoeuros2)
        Comisioneuros12 = New SqlParameter("@Comisioneuros1", SqlDbType.Money)
        Comisioneuros12.Value = Comisioneuros1
        cm.Parameters.Add(Comisioneuros12)
        Comisioneuros22 = New SqlParameter("@Comisioneuros2", SqlDbType.Money)
        Comisioneuros22.Value = Comisioneuros2
        cm.Parameters.Add(Comisioneuros22)
        canservida2 = New SqlParameter("@Canservida", SqlDbType.Float)
        canservida2.Value = Canservida
        cm.Parameters.Add(canservida2)
        ' A Boolean sent as Bit becomes 1 for True and 0 for False.
        lineacompleta2 = New SqlParameter("@Lineacompleta", SqlDbType.Bit)
        lineacompleta2.Value = Lineacompleta
        cm.Parameters.Add(lineacompleta2)
        ' Cajas is an Integer, but the procedure's parameter is declared here as Decimal.
        Cajas2 = New SqlParameter("@Cajas", SqlDbType.Decimal)
        Cajas2.Value = Cajas
        cm.Parameters.Add(Cajas2)
        largo3 = New SqlParameter("@Largo", SqlDbType.Float)
        largo3.Value = Largo
        cm.Parameters.Add(largo3)
        ancho3 = New SqlParameter("@Ancho", SqlDbType.Float)
        ancho3.Value = Ancho
        cm.Parameters.Add(ancho3)
        alto3 = New SqlParameter("@Alto", SqlDbType.Float)
        alto3.Value = Alto
        cm.Parameters.Add(alto3)
        ' Char parameters here have no Size. The length sent comes from the string value.
        nserie2 = New SqlParameter("@Nserie", SqlDbType.Char)
        nserie2.Value = Nserie
        cm.Parameters.Add(nserie2)
        Idtalla = New SqlParameter("@Idtalla", SqlDbType.Int)
        Idtalla.Value = Talla
        cm.Parameters.Add(Idtalla)
        Idcolor = New SqlParameter("@Idcolor", SqlDbType.Int)
        Idcolor.Value = Color
        cm.Parameters.Add(Idcolor)
        Idmodelo = New SqlParameter("@Idmodelo", SqlDbType.Int)
        Idmodelo.Value = Modelo
        cm.Parameters.Add(Idmodelo)
        Idacabado = New SqlParameter("@Idacabado", SqlDbType.Int)
        Idacabado.Value = Acabado
        cm.Parameters.Add(Idacabado)
        Idplaca = New SqlParameter("@Idplaca", SqlDbType.Int)
        Idplaca.Value = Placa
        cm.Parameters.Add(Idplaca)
        Suplemento2 = New SqlParameter("@Suplemento", SqlDbType.Float)
        Suplemento2.Value = Suplemento
        cm.Parameters.Add(Suplemento2)
        Tipo2 = New SqlParameter("@Tipo", SqlDbType.Int)
        Tipo2.Value = Tipo
        cm.Parameters.Add(Tipo2)
        cantidadb2 = New SqlParameter("@Cantidadb", SqlDbType.Float)
        cantidadb2.Value = Cantidadb
        cm.Parameters.Add(cantidadb2)
        Idpartida = New SqlParameter("@Idpartida", SqlDbType.Int)
        Idpartida.Value = Partida
        cm.Parameters.Add(Idpartida)
        Idincidencia = New SqlParameter("@Idincidencia", SqlDbType.Int)
        Idincidencia.Value = Incidencia
        cm.Parameters.Add(Idincidencia)
        Peso2 = New SqlParameter("@Peso", SqlDbType.Float)
        Peso2.Value = Peso
        cm.Parameters.Add(Peso2)


        Idembalaje = New SqlParameter("@Idembalaje", SqlDbType.Int)
        Idembalaje.Value = Embalaje
        cm.Parameters.Add(Idembalaje)
        ' @Descripcion2 and @Observaciones are sent as Char, while @Descripcion above is NVarChar.
        ' The SQL type chosen here decides how the text is passed to the procedure.
        descripcion4 = New SqlParameter("@Descripcion2", SqlDbType.Char)
        descripcion4.Value = Descripcion2
        cm.Parameters.Add(descripcion4)
        observaciones2 = New SqlParameter("@Observaciones", SqlDbType.Char)
        observaciones2.Value = Observaciones
        cm.Parameters.Add(observaciones2)
        ' A second article code is sent apart from @Idarticulo, under its own parameter name.
        Idarticulo2 = New SqlParameter("@Idarticulo2", SqlDbType.NVarChar)
        Idarticulo2.Value = Articulo2
        cm.Parameters.Add(Idarticulo2)
        ' @Seriedoc and @Numerodoc use the same Char series plus Decimal number pattern as @Serie
        ' and @Numero.
        seriedoc2 = New SqlParameter("@Seriedoc", SqlDbType.Char)
        seriedoc2.Value = Seriedoc
        cm.Parameters.Add(seriedoc2)
        numerodoc2 = New SqlParameter("@Numerodoc", SqlDbType.Decimal)
        numerodoc2.Value = Numerodoc
        cm.Parameters.Add(numerodoc2)
        ' Usuario goes to @Idusuario as an Int.
        idusuario2 = New SqlParameter("@Idusuario", SqlDbType.Int)
        idusuario2.Value = Usuario
        cm.Parameters.Add(idusuario2)
        ' Fijo and Marco are Booleans and are sent as Bit, like Lineacompleta.
        fijo2 = New SqlParameter("@Fijo", SqlDbType.Bit)
        fijo2.Value = Fijo
        cm.Parameters.Add(fijo2)
        marco2 = New SqlParameter("@Marco", SqlDbType.Bit)
        marco2.Value = Marco
        cm.Parameters.Add(marco2)

        ' This block sends measurements as Float: the lateral, frontal, plegable and lateral fijo
        ' alto/ancho pairs. Each argument goes to the parameter of the same name.
        lateralizquierdoalto2 = New SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
        lateralizquierdoalto2.Value = lateralizquierdoalto
        cm.Parameters.Add(lateralizquierdoalto2)
        lateralizquierdoancho2 = New SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
        lateralizquierdoancho2.Value = lateralizquierdoancho
        cm.Parameters.Add(lateralizquierdoancho2)
        lateralderechoalto2 = New SqlParameter("@lateralderechoalto", SqlDbType.Float)
        lateralderechoalto2.Value = lateralderechoalto
        cm.Parameters.Add(lateralderechoalto2)
        lateralderechoancho2 = New SqlParameter("@lateralderechoancho", SqlDbType.Float)
        lateralderechoancho2.Value = lateralderechoancho
        cm.Parameters.Add(lateralderechoancho2)
        frontalalto2 = New SqlParameter("@frontalalto", SqlDbType.Float)
        frontalalto2.Value = frontalalto
        cm.Parameters.Add(frontalalto2)
        frontalancho2 = New SqlParameter("@frontalancho", SqlDbType.Float)
        frontalancho2.Value = frontalancho
        cm.Parameters.Add(frontalancho2)
        ' tipomarco and tipoplegable are Integers sent as Int, unlike the Float measurements
        ' around them.
        tipomarco2 = New SqlParameter("@tipomarco", SqlDbType.Int)
        tipomarco2.Value = tipomarco
        cm.Parameters.Add(tipomarco2)
        tipoplegable2 = New SqlParameter("@tipoplegable", SqlDbType.Int)
        tipoplegable2.Value = tipoplegable
        cm.Parameters.Add(tipoplegable2)
        plegablederechoalto2 = New SqlParameter("@plegablederechoalto", SqlDbType.Float)
        plegablederechoalto2.Value = plegablederechoalto
        cm.Parameters.Add(plegablederechoalto2)
        plegablederechoancho2 = New SqlParameter("@plegablederechoancho", SqlDbType.Float)
        plegablederechoancho2.Value = plegablederechoancho
        cm.Parameters.Add(plegablederechoancho2)
        plegableizquierdoalto2 = New SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
        plegableizquierdoalto2.Value = plegableizquierdoalto
        cm.Parameters.Add(plegableizquierdoalto2)
        plegableizquierdoancho2 = New SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
        plegableizquierdoancho2.Value = plegableizquierdoancho
        cm.Parameters.Add(plegableizquierdoancho2)
        ' ruta is sent as NVarChar with no Size, so its length follows the string passed in.
        ruta2 = New SqlParameter("@ruta", SqlDbType.NVarChar)
        ruta2.Value = ruta
        cm.Parameters.Add(ruta2)
        lateralfijoanguloalto2 = New SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
        lateralfijoanguloalto2.Value = lateralfijoanguloalto
        cm.Parameters.Add(lateralfijoanguloalto2)
        lateralfijoanguloancho2 = New SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
        lateralfijoanguloancho2.Value = lateralfijoanguloancho
        cm.Parameters.Add(lateralfijoanguloancho2)
        lateralfijofrontalalto2 = New SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
        lateralfijofrontalalto2.Value = lateralfijofrontalalto
        cm.Parameters.Add(lateralfijofrontalalto2)
        lateralfijofrontalancho2 = New SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
        lateralfijofrontalancho2.Value = lateralfijofrontalancho
        cm.Parameters.Add(lateralfijofrontalancho2)
        ' Each related-document reference is sent as a Char series plus a Decimal number: ticke,
        ' oferta, pedido and factura.
        serieticke2 = New SqlParameter("@serieticke", SqlDbType.Char)
        serieticke2.Value = serieticke
        cm.Parameters.Add(serieticke2)
        numeroticke2 = New SqlParameter("@numeroticke", SqlDbType.Decimal)
        numeroticke2.Value = numeroticke
        cm.Parameters.Add(numeroticke2)

        serieoferta2 = New SqlParameter("@serieoferta", SqlDbType.Char)
        serieoferta2.Value = serieoferta
        cm.Parameters.Add(serieoferta2)
        numerooferta2 = New SqlParameter("@numerooferta", SqlDbType.Decimal)
        numerooferta2.Value = numerooferta
        cm.Parameters.Add(numerooferta2)
        seriepedido2 = New SqlParameter("@seriepedido", SqlDbType.Char)
        seriepedido2.Value = seriepedido
        cm.Parameters.Add(seriepedido2)
        numeropedido2 = New SqlParameter("@numeropedido", SqlDbType.Decimal)
        numeropedido2.Value = numeropedido
        cm.Parameters.Add(numeropedido2)
        seriefactura2 = New SqlParameter("@seriefactura", SqlDbType.Char)
        seriefactura2.Value = seriefactura
        cm.Parameters.Add(seriefactura2)
        numerofactura2 = New SqlParameter("@numerofactura", SqlDbType.Decimal)
        numerofactura2.Value = numerofactura
        cm.Parameters.Add(numerofactura2)


        ' The name @RETURN_VALUE matters only to this code, for reading the value back. With
        ' Direction ReturnValue, SqlClient fills the parameter from the procedure's RETURN
        ' statement, whatever the name. A procedure that ends without an explicit RETURN gives 0.
        numero_valor = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        numero_valor.Direction = Data.ParameterDirection.ReturnValue
        cm.Parameters.Add(numero_valor)
        Try
            ' The procedure's row count from ExecuteNonQuery is discarded. Only the return code is
            ' used as the result.
            cm.ExecuteNonQuery()

            ' The return value is available only after ExecuteNonQuery has finished. The value is
            ' read by name from the collection, so it is the same object as numero_valor. If
            ' ExecuteNonQuery throws, this line is skipped and the exception reaches the caller
            ' with no MessageBox, unlike a failure to open.
            retorno = cm.Parameters("@RETURN_VALUE").Value
        Finally
            ' Runs on success and on failure. It disposes the command and then closes the
            ' connection, so the connection is not left open after an error in the procedure.
            cm.Dispose()
            cn.Close()
        End Try
        ' The Int16 code widens to the Integer return type without loss. For example, a procedure
        ' returning -1 gives -1 here.
        Return (retorno)
    End Function

End Class
End Namespace
