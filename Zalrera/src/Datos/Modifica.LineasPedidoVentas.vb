' Sends one set of values to the SQL Server stored procedure dbo.gestion_ActualizaPedidoVentasL
' and hands back the integer that the procedure returns. The single function opens its own
' connection from the given connection string and builds a stored-procedure command. It adds one
' typed input parameter per argument plus a return-value parameter, executes the command, and
' reads the return value only after execution finishes. No state is kept between calls: each call
' creates, uses and closes its own connection and command, so calls do not depend on one another's
' order.
Namespace Datos
Partial Public Class Modifica

    Function ActualizaPedidoVentas2(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, _
    ByVal Numero As Integer, ByVal Cliente As Integer, ByVal Nli As Integer, ByVal Articulo As String, _
    ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, _
    ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, _
    ByVal Comision2 As Double, ByVal Pverde As Integer, ByVal Iva As Integer, ByVal Almacen As Integer, _
    ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, _
    ByVal Comisioneuros2 As Double, ByVal Canservida As Double, _
    ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, _
    ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Talla As Integer, _
    ByVal Color As Integer, ByVal Modelo As Integer, ByVal Acabado As Integer, _
    ByVal Placa As Integer, ByVal Suplemento As Double, ByVal Tipo As Integer, _
    ByVal Cantidadb As Double, ByVal Partida As Integer, ByVal Incidencia As Integer, _
    ByVal Peso As Double, ByVal Embalaje As Integer, ByVal Descripcion2 As String, _
    ByVal Observaciones As String, ByVal Articulo2 As String, ByVal Seriedoc As String, _
    ByVal Numerodoc As Integer, ByVal Usuario As Integer, ByVal Fijo As Boolean, ByVal Marco As Boolean, _
    ByVal lateralizquierdoalto As Double, _
    ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, _
    ByVal lateralderechoancho As Double, ByVal frontalalto As Double, ByVal frontalancho As Double, _
    ByVal tipomarco As Integer, ByVal tipoplegable As Integer, ByVal plegablederechoalto As Double, _
    ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, _
    ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, _
    ByVal lateralfijoanguloancho As Double, ByVal lateralfijofrontalalto As Double, _
    ByVal lateralfijofrontalancho As Double, ByVal serieticke As String, ByVal numeroticke As Integer, _
    ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, _
    ByVal numeropedido As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer, ByVal seriefactura As String, _
    ByVal numerofactura As Integer) As Integer

        ' If Open throws a SqlException, the user sees the message and the error is passed on to
        ' the caller.
        Dim SQLConexion As New SqlClient.SqlConnection(CadenaConexion)
        ' RetVal stays 0 until the return value is read, and it is returned only when execution
        ' succeeds, because any exception skips the final Return.
        Dim RetVal As Integer
        Try
            ' A connection created on the line above always starts Closed, so the state check
            ' passes and Open runs on every call.
            If SQLConexion.State <> ConnectionState.Open Then SQLConexion.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            ' Throw without an argument rethrows the same SqlException with its original stack
            ' trace. Other exception types raised by Open are not caught here, so no message box
            ' is shown for them.
            Throw
        End Try

        ' Crear el SQLCommand.
        Dim SQLComando As New SqlClient.SqlCommand
        ' SQLParametro is reused for every parameter. Each New creates a separate SqlParameter,
        ' and reassigning the variable leaves the one already added to the command's collection
        ' untouched.
        Dim SQLParametro As SqlClient.SqlParameter

        ' Especificar la conexión que debe utilizar el comando.
        SQLComando.Connection = SQLConexion

        ' Definir el nombre del procedimiento almacenado.
        SQLComando.CommandText = "dbo.gestion_ActualizaPedidoVentasL"

        ' Identificar el comando como de tipo "procedimiento almacenado".
        SQLComando.CommandType = CommandType.StoredProcedure

        ' Añadir el parámetro al gestion_ActualizaPedidoVentas.gestion_ActualizaPedidoVentas
        SQLParametro = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        ' Because the command type is StoredProcedure, SqlClient passes these parameters by name.
        ' The order of the Add calls does not matter, but each name must match a parameter
        ' declared by the procedure.
        SQLParametro.Value = Ejercicio
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        SQLParametro.Value = Centro
        SQLComando.Parameters.Add(SQLParametro)

        ' No Size is set on the Char and NVarChar parameters, so for these inputs SqlClient takes
        ' the length from the string itself; a three-character Serie is sent with length 3. If a
        ' string argument is Nothing, Value is null, and SqlClient sends the parameter as DEFAULT
        ' rather than as NULL.
        SQLParametro = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        SQLParametro.Value = Serie
        SQLComando.Parameters.Add(SQLParametro)

        ' Integer arguments such as Numero are bound as SqlDbType.Decimal, and SqlClient converts
        ' the value: Numero = 1234 arrives as the decimal 1234 with no fractional part. Idcliente
        ' and Cajas below follow the same Integer-to-Decimal pattern, while Nli is sent as a plain
        ' Int.
        SQLParametro = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        SQLParametro.Value = Numero
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
        SQLParametro.Value = Cliente
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Nli", SqlDbType.Int)
        SQLParametro.Value = Nli
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Idarticulo", SqlDbType.NVarChar)
        SQLParametro.Value = Articulo
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        SQLParametro.Value = Descripcion
        SQLComando.Parameters.Add(SQLParametro)

        ' The Double quantities, prices and percentages are bound as Float, which holds a Double
        ' without conversion, so the procedure receives exactly the value passed in.
        SQLParametro = New SqlClient.SqlParameter("@Cantidad", SqlDbType.Float)
        SQLParametro.Value = Cantidad
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Precio", SqlDbType.Float)
        SQLParametro.Value = Precio
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
        SQLParametro.Value = Dto
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Dtolinea", SqlDbType.Float)
        SQLParametro.Value = Dtolinea
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
        SQLParametro.Value = Comision1
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
        SQLParametro.Value = Comision2
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Idpverde", SqlDbType.Int)
        SQLParametro.Value = Pverde
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        SQLParametro.Value = Iva
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Idalmacen", SqlDbType.Int)
        SQLParametro.Value = Almacen
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Dtokilo", SqlDbType.Float)
        SQLParametro.Value = Dtokilo
        SQLComando.Parameters.Add(SQLParametro)

        ' Dtoeuros and the two Comisioneuros values are Doubles but are bound as Money. They are
        ' converted to a decimal type with four decimal places, so a value such as 12.34567 cannot
        ' be stored beyond its fourth decimal.
        SQLParametro = New SqlClient.SqlParameter("@Dtoeuros", SqlDbType.Money)
        SQLParametro.Value = Dtoeuros
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Comisioneuros1", SqlDbType.Money)
        SQLParametro.Value = Comisioneuros1
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Comisioneuros2", SqlDbType.Money)
        SQLParametro.Value = Comisioneuros2
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Canservida", SqlDbType.Float)
        SQLParametro.Value = Canservida
        SQLComando.Parameters.Add(SQLParametro)

        ' Boolean arguments bound as Bit arrive as 1 for True and 0 for False. Fijo and Marco
        ' below are sent the same way.
        SQLParametro = New SqlClient.SqlParameter("@Lineacompleta", SqlDbType.Bit)
        SQLParametro.Value = Lineacompleta
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Cajas", SqlDbType.Decimal)
        SQLParametro.Value = Cajas
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Largo", SqlDbType.Float)
        SQLParametro.Value = Largo
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Ancho", SqlDbType.Float)
        SQLParametro.Value = Ancho
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Alto", SqlDbType.Float)
        SQLParametro.Value = Alto
        SQLComando.Parameters.Add(SQLParametro)

        ' Nserie is sent as Char, a non-Unicode type, unlike Articulo and Descripcion, which use
        ' NVarChar.
        SQLParametro = New SqlClient.SqlParameter("@Nserie", SqlDbType.Char)
        SQLParametro.Value = Nserie
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Idtalla", SqlDbType.Int)
        SQLParametro.Value = Talla
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Idcolor", SqlDbType.Int)
        SQLParametro.Value = Color
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Idmodelo", SqlDbType.Int)
        SQLParametro.Value = Modelo
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Idacabado", SqlDbType.Int)
        SQLParametro.Value = Acabado
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Idplaca", SqlDbType.Int)
        SQLParametro.Value = Placa
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Suplemento", SqlDbType.Float)
        SQLParametro.Value = Suplemento
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        SQLParametro.Value = Tipo
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Cantidadb", SqlDbType.Float)
        SQLParametro.Value = Cantidadb
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Idpartida", SqlDbType.Int)
        SQLParametro.Value = Partida
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Idincidencia", SqlDbType.Int)
        SQLParametro.Value = Incidencia
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Peso", SqlDbType.Float)
        SQLParametro.Value = Peso
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Idembalaje", SqlDbType.Int)
        SQLParametro.Value = Embalaje
        SQLComando.Parameters.Add(SQLParametro)

        ' Descripcion2 and Observaciones are bound as Char, so they travel as non-Unicode text,
        ' unlike Descripcion, which is bound as NVarChar.
        SQLParametro = New SqlClient.SqlParameter("@Descripcion2", SqlDbType.Char)
        SQLParametro.Value = Descripcion2
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Observaciones", SqlDbType.Char)
        SQLParametro.Value = Observaciones
        SQLComando.Parameters.Add(SQLParametro)

        ' Articulo2 goes to @Idarticulo2 with the same NVarChar binding as Articulo.
        SQLParametro = New SqlClient.SqlParameter("@Idarticulo2", SqlDbType.NVarChar)
        SQLParametro.Value = Articulo2
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Seriedoc", SqlDbType.Char)
        SQLParametro.Value = Seriedoc
        SQLComando.Parameters.Add(SQLParametro)

        ' Numerodoc pairs with the Char series Seriedoc just above it and uses the same
        ' Integer-to-Decimal binding as Numero.
        SQLParametro = New SqlClient.SqlParameter("@Numerodoc", SqlDbType.Decimal)
        SQLParametro.Value = Numerodoc
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Idusuario", SqlDbType.Int)
        SQLParametro.Value = Usuario
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Fijo", SqlDbType.Bit)
        SQLParametro.Value = Fijo
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@Marco", SqlDbType.Bit)
        SQLParametro.Value = Marco
        SQLComando.Parameters.Add(SQLParametro)


        ' The block from here to lateralfijofrontalancho holds the lateral, frontal, plegable and
        ' lateralfijo measurements. Every measurement is a Double sent as Float, and only
        ' tipomarco and tipoplegable are sent as Int.
        SQLParametro = New SqlClient.SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
        SQLParametro.Value = lateralizquierdoalto
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
        SQLParametro.Value = lateralizquierdoancho
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@lateralderechoalto", SqlDbType.Float)
        SQLParametro.Value = lateralderechoalto
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@lateralderechoancho", SqlDbType.Float)
        SQLParametro.Value = lateralderechoancho
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@frontalalto", SqlDbType.Float)
        SQLParametro.Value = frontalalto
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@frontalancho", SqlDbType.Float)
        SQLParametro.Value = frontalancho
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@tipomarco", SqlDbType.Int)
        SQLParametro.Value = tipomarco
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@tipoplegable", SqlDbType.Int)
        SQLParametro.Value = tipoplegable
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@plegablederechoalto", SqlDbType.Float)
        SQLParametro.Value = plegablederechoalto
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@plegablederechoancho", SqlDbType.Float)
        SQLParametro.Value = plegablederechoancho
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
        SQLParametro.Value = plegableizquierdoalto
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
        SQLParametro.Value = plegableizquierdoancho
        SQLComando.Parameters.Add(SQLParametro)

        ' ruta is bound as NVarChar with no Size, so its length follows the string passed in.
        SQLParametro = New SqlClient.SqlParameter("@ruta", SqlDbType.NVarChar)
        SQLParametro.Value = ruta
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
        SQLParametro.Value = lateralfijoanguloalto
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
        SQLParametro.Value = lateralfijoanguloancho
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
        SQLParametro.Value = lateralfijofrontalalto
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
        SQLParametro.Value = lateralfijofrontalancho
        SQLComando.Parameters.Add(SQLParametro)

        ' Five series and number pairs follow, one each for ticke, oferta, pedido, albaran and
        ' factura. In each pair the series is a Char and the number is an Integer sent as Decimal.
        SQLParametro = New SqlClient.SqlParameter("@serieticke", SqlDbType.Char)
        SQLParametro.Value = serieticke
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@numeroticke", SqlDbType.Decimal)
        SQLParametro.Value = numeroticke
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@serieoferta", SqlDbType.Char)
        SQLParametro.Value = serieoferta
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@numerooferta", SqlDbType.Decimal)
        SQLParametro.Value = numerooferta
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@seriepedido", SqlDbType.Char)
        SQLParametro.Value = seriepedido
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@numeropedido", SqlDbType.Decimal)
        SQLParametro.Value = numeropedido
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@seriealbaran", SqlDbType.Char)
        SQLParametro.Value = seriealbaran
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@numeroalbaran", SqlDbType.Decimal)
        SQLParametro.Value = numeroalbaran
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@seriefactura", SqlDbType.Char)
        SQLParametro.Value = seriefactura
        SQLComando.Parameters.Add(SQLParametro)

        SQLParametro = New SqlClient.SqlParameter("@numerofactura", SqlDbType.Decimal)
        SQLParametro.Value = numerofactura
        SQLComando.Parameters.Add(SQLParametro)


        ' SqlClient recognises the return-value parameter by its Direction, not by its name.
        ' @RETURN_VALUE is only the key used to read the value back after execution.
        SQLParametro = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        SQLParametro.Direction = ParameterDirection.ReturnValue

        SQLComando.Parameters.Add(SQLParametro)

        ' Ejecutar el procedimiento almacenado.
        Try
            ' The affected-row count returned by ExecuteNonQuery is discarded; only the
            ' procedure's RETURN value becomes the method's result.
            SQLComando.ExecuteNonQuery()

            ' The return value is filled in only after ExecuteNonQuery completes. CShort narrows
            ' it to 16 bits before it is widened back into RetVal: a RETURN of 5 gives 5, but a
            ' RETURN of 40000 makes CShort throw an OverflowException, which leaves the method
            ' through the Finally block.
            RetVal = CShort(SQLComando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The Finally block runs on success and on any exception from execution or from the
            ' conversion, so the connection opened above is closed on every path that reaches this
            ' Try. Disposing the command does not close the connection, which is why Close follows
            ' it.
            SQLComando.Dispose()
            SQLConexion.Close()
        End Try
        ' This line is reached only when execution and the CShort conversion both succeed, so
        ' callers never receive the initial 0 from a failed call.
        Return RetVal
    End Function

End Class
End Namespace
