' Passes one purchase-document line to the SQL Server stored procedure
' dbo.gestion_NuevoAlbaranCompras2 and returns the integer that procedure sends back through its
' RETURN statement. The single method opens its own connection from the caller's connection
' string. It builds a stored-procedure command with one typed parameter per argument plus a
' return-value parameter, executes it once, and closes everything before returning. Nothing is
' shared between calls: the connection, command and parameters are all locals, so calls do not
' depend on each other or on any order. Failures while opening the connection are shown to the
' user and rethrown, while failures during execution only propagate to the caller.
Namespace Datos
Partial Public Class Crea

    Public Function NuevoAlbaranComprasL(ByVal CadenaConexion As String, _
                       ByVal Ejercicio As Integer, _
                       ByVal Centro As Integer, _
                       ByVal Serie As String, _
                       ByVal Numero As Integer, _
                       ByVal Cliente As Integer, _
                       ByVal Nli As Integer, _
                       ByVal Articulo As String, _
                       ByVal Descripcion As String, _
                       ByVal Cantidad As Double, _
                       ByVal Precio As Double, _
                       ByVal Dto As Double, _
                       ByVal Dtolinea As Double, _
                       ByVal Comision1 As Double, _
                       ByVal Comision2 As Double, _
                       ByVal Idpverde As Integer, _
                       ByVal Iva As Integer, _
                       ByVal Idalmacen As Integer, _
                       ByVal Dtokilo As Double, _
                       ByVal Dtoeuros As Double, _
                       ByVal Comisioneuros1 As Double, _
                       ByVal Comisioneuros2 As Double, _
                       ByVal Canservida As Double, _
                       ByVal Lineacompleta As Boolean, _
                       ByVal Cajas As Integer, _
                       ByVal Largo As Double, _
                       ByVal Ancho As Double, _
                       ByVal Alto As Double, _
                       ByVal Nserie As String, _
                       ByVal Idtalla As Integer, _
                       ByVal Idcolor As Integer, _
                       ByVal idmodelo As Integer, _
                       ByVal Idacabado As Integer, _
                       ByVal Idplaca As Integer, _
                       ByVal Suplemento As Double, _
                       ByVal Tipo As Integer, _
                       ByVal Cantidadb As Double, _
                       ByVal Idpartida As Integer, _
                       ByVal Idincidencia As Integer, _
                       ByVal Peso As Double, _
                       ByVal Idembalaje As Integer, _
                       ByVal Descripcion2 As String, _
                       ByVal Observaciones As String, _
                       ByVal Idarticulo2 As String, _
                       ByVal Seriedoc As String, _
                       ByVal Numerodoc As Integer, _
                        ByVal Idusuario As Integer, _
                        ByVal Fijo As Boolean, _
                        ByVal Marco As Boolean, _
                        ByVal lateralizquierdoalto As Double, _
                        ByVal lateralizquierdoancho As Double, _
                        ByVal lateralderechoalto As Double, _
                        ByVal lateralderechoancho As Double, _
                        ByVal frontalalto As Double, _
                        ByVal frontalancho As Double, _
                        ByVal tipomarco As Integer, _
                        ByVal tipoplegable As Integer, _
                        ByVal plegablederechoalto As Double, _
                        ByVal plegablederechoancho As Double, _
                        ByVal plegableizquierdoalto As Double, _
                        ByVal plegableizquierdoancho As Double, _
                        ByVal ruta As String, _
                        ByVal lateralfijoanguloalto As Double, _
                        ByVal lateralfijoanguloancho As Double, _
                        ByVal lateralfijofrontalalto As Double, _
                        ByVal lateralfijofrontalancho As Double, _
                        ByVal serieticke As String, _
                        ByVal numeroticke As Integer, _
                        ByVal serieoferta As String, _
                        ByVal numerooferta As Integer, _
                        ByVal seriepedido As String, _
                        ByVal numeropedido As Integer, _
                        ByVal seriefactura As String, _
                        ByVal numerofactura As Integer) As Integer

        ' A fresh connection is created on every call and closed in the Finally block below, so
        ' the caller never owns or sees it.
        Dim con As SqlClient.SqlConnection

        ' The constructor parses the connection string here, outside any Try, so a malformed
        ' string throws an ArgumentException straight to the caller without the message box.
        con = New SqlClient.SqlConnection(CadenaConexion)

        ' A failure to open is shown to the user in a message box and then thrown again, so the
        ' caller gets that exception and no command runs on the closed connection.
        Try
            ' A connection that has just been constructed is always Closed, so Open runs on every
            ' call. SqlClient pooling keyed on the connection string lets repeated calls reuse a
            ' physical connection instead of logging in each time.
            If con.State <> ConnectionState.Open Then
                con.Open()
            End If
        Catch exp As SqlClient.SqlException
            ' Only SqlException is caught here, so other exception types raised by Open skip the
            ' message box and propagate unchanged.
            MessageBox.Show(exp.Message)
            Throw
        End Try

        Dim cmd As SqlClient.SqlCommand

        ' The numbers in these variable names have gaps and do not follow the order in which the
        ' parameters are added. Only the name string given to each SqlParameter ties it to the
        ' procedure, so a variable can be renamed freely, but the @ names must match the procedure
        ' exactly.
        Dim param1 As SqlClient.SqlParameter
        Dim param2 As SqlClient.SqlParameter
        Dim param3 As SqlClient.SqlParameter
        Dim param4 As SqlClient.SqlParameter
        Dim param5 As SqlClient.SqlParameter
        Dim param6 As SqlClient.SqlParameter
        Dim param7 As SqlClient.SqlParameter
        Dim param8 As SqlClient.SqlParameter
        Dim param9 As SqlClient.SqlParameter
        Dim param10 As SqlClient.SqlParameter
        Dim param11 As SqlClient.SqlParameter
        Dim param13 As SqlClient.SqlParameter
        Dim param14 As SqlClient.SqlParameter
        Dim param15 As SqlClient.SqlParameter
        Dim param16 As SqlClient.SqlParameter
        Dim param17 As SqlClient.SqlParameter
        Dim param18 As SqlClient.SqlParameter
        Dim param19 As SqlClient.SqlParameter
        Dim param20 As SqlClient.SqlParameter
        Dim param21 As SqlClient.SqlParameter
        Dim param22 As SqlClient.SqlParameter
        Dim param23 As SqlClient.SqlParameter
        Dim param24 As SqlClient.SqlParameter
        Dim param25 As SqlClient.SqlParameter
        Dim param26 As SqlClient.SqlParameter
        Dim param27 As SqlClient.SqlParameter
        Dim param28 As SqlClient.SqlParameter
        Dim param29 As SqlClient.SqlParameter
        Dim param30 As SqlClient.SqlParameter
        Dim param31 As SqlClient.SqlParameter
        Dim param32 As SqlClient.SqlParameter
        Dim param33 As SqlClient.SqlParameter
        Dim param34 As SqlClient.SqlParameter
        Dim param36 As SqlClient.SqlParameter
        Dim param37 As SqlClient.SqlParameter
        Dim param38 As SqlClient.SqlParameter
        Dim param39 As SqlClient.SqlParameter
        Dim param40 As SqlClient.SqlParameter
        Dim param41 As SqlClient.SqlParameter
        Dim param42 As SqlClient.SqlParameter
        Dim param43 As SqlClient.SqlParameter
        Dim param44 As SqlClient.SqlParameter
        Dim param45 As SqlClient.SqlParameter
        Dim param46 As SqlClient.SqlParameter
        Dim param48 As SqlClient.SqlParameter
        Dim param49 As SqlClient.SqlParameter
        Dim param50 As SqlClient.SqlParameter
        Dim param51 As SqlClient.SqlParameter
        Dim param52 As SqlClient.SqlParameter
        Dim param53 As SqlClient.SqlParameter
        Dim param54 As SqlClient.SqlParameter
        Dim param55 As SqlClient.SqlParameter
        Dim param56 As SqlClient.SqlParameter
        Dim param57 As SqlClient.SqlParameter
        Dim param58 As SqlClient.SqlParameter
        Dim param60 As SqlClient.SqlParameter
        Dim param61 As SqlClient.SqlParameter
        Dim param62 As SqlClient.SqlParameter
        Dim param63 As SqlClient.SqlParameter
        Dim param64 As SqlClient.SqlParameter
        Dim param65 As SqlClient.SqlParameter
        Dim param66 As SqlClient.SqlParameter
        Dim param67 As SqlClient.SqlParameter
        Dim param68 As SqlClient.SqlParameter
        Dim param69 As SqlClient.SqlParameter
        Dim param70 As SqlClient.SqlParameter
        Dim param71 As SqlClient.SqlParameter
        Dim param72 As SqlClient.SqlParameter
        Dim param73 As SqlClient.SqlParameter
        Dim param74 As SqlClient.SqlParameter
        Dim param75 As SqlClient.SqlParameter
        Dim param76 As SqlClient.SqlParameter
        Dim param77 As SqlClient.SqlParameter
        Dim param78 As SqlClient.SqlParameter
        ' Stays 0 unless execution succeeds. A failure leaves the method by exception before the
        ' Return, so a 0 from this method always means the procedure itself returned 0.
        Dim resultado As Integer

        cmd = New SqlClient.SqlCommand

        cmd.Connection = con

        ' With CommandType.StoredProcedure, SqlClient calls the procedure and binds each parameter
        ' by its @ name. The order of the Add calls below therefore does not matter, but a name
        ' the procedure does not declare makes execution fail.
        cmd.CommandText = "dbo.gestion_NuevoAlbaranCompras2"
        cmd.CommandType = CommandType.StoredProcedure


        ' The SqlDbType chosen for each parameter, not the VB argument type, decides the SQL type
        ' sent. Integer arguments go as Int here and as Decimal for several document numbers
        ' further down.
        param1 = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        param1.Value = Ejercicio
        cmd.Parameters.Add(param1)

        param18 = New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        param18.Value = Centro
        cmd.Parameters.Add(param18)

        ' Char parameters are created without a size, so SqlClient takes the size from the
        ' string's length on each call and sends the text as non-Unicode characters. A string left
        ' as Nothing makes the Value null, which SqlClient treats as a request for the procedure's
        ' default rather than as SQL NULL; that fails if the procedure declares no default.
        param30 = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        param30.Value = Serie
        cmd.Parameters.Add(param30)

        ' An Integer goes in as a Decimal with no fractional part; for example, Numero = 125 is
        ' sent as 125. The same holds for Cliente, Nli, Numerodoc and the four document numbers at
        ' the end.
        param37 = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        param37.Value = Numero
        cmd.Parameters.Add(param37)

        param50 = New SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
        param50.Value = Cliente
        cmd.Parameters.Add(param50)

        param62 = New SqlClient.SqlParameter("@Nli", SqlDbType.Decimal)
        param62.Value = Nli
        cmd.Parameters.Add(param62)

        param67 = New SqlClient.SqlParameter("@Idarticulo", SqlDbType.Char)
        param67.Value = Articulo
        cmd.Parameters.Add(param67)

        ' NVarChar keeps Unicode text intact, unlike the Char parameters. This makes Descripcion
        ' and ruta the only string arguments whose characters do not depend on the server's code
        ' page.
        param68 = New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        param68.Value = Descripcion
        cmd.Parameters.Add(param68)

        param69 = New SqlClient.SqlParameter("@Cantidad", SqlDbType.Float)
        param69.Value = Cantidad
        cmd.Parameters.Add(param69)

        ' SQL money holds four decimal places, so a Double price such as 12.5 arrives as 12.5000,
        ' while digits beyond the fourth decimal cannot be kept. Dtoeuros and both Comisioneuros
        ' values follow the same rule.
        param2 = New SqlClient.SqlParameter("@Precio", SqlDbType.Money)
        param2.Value = Precio
        cmd.Parameters.Add(param2)

        ' Float matches a VB Double, so percentages, quantities, weights and measures sent as
        ' Float reach the procedure without rounding.
        param3 = New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
        param3.Value = Dto
        cmd.Parameters.Add(param3)

        param4 = New SqlClient.SqlParameter("@Dtolinea", SqlDbType.Float)
        param4.Value = Dtolinea
        cmd.Parameters.Add(param4)

        param5 = New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
        param5.Value = Comision1
        cmd.Parameters.Add(param5)

        param6 = New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
        param6.Value = Comision2
        cmd.Parameters.Add(param6)

        param7 = New SqlClient.SqlParameter("@Idpverde", SqlDbType.Int)
        param7.Value = Idpverde
        cmd.Parameters.Add(param7)

        param8 = New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        param8.Value = Iva
        cmd.Parameters.Add(param8)

        param9 = New SqlClient.SqlParameter("@Idalmacen", SqlDbType.Int)
        param9.Value = Idalmacen
        cmd.Parameters.Add(param9)

        param10 = New SqlClient.SqlParameter("@Dtokilo", SqlDbType.Float)
        param10.Value = Dtokilo
        cmd.Parameters.Add(param10)

        param11 = New SqlClient.SqlParameter("@Dtoeuros", SqlDbType.Money)
        param11.Value = Dtoeuros
        cmd.Parameters.Add(param11)

        param13 = New SqlClient.SqlParameter("@Comisioneuros1", SqlDbType.Money)
        param13.Value = Comisioneuros1
        cmd.Parameters.Add(param13)

        param14 = New SqlClient.SqlParameter("@Comisioneuros2", SqlDbType.Money)
        param14.Value = Comisioneuros2
        cmd.Parameters.Add(param14)

        param15 = New SqlClient.SqlParameter("@Canservida", SqlDbType.Float)
        param15.Value = Canservida
        cmd.Parameters.Add(param15)

        ' A Boolean is sent as a bit, with True as 1 and False as 0; @Fijo and @Marco below work
        ' the same way.
        param16 = New SqlClient.SqlParameter("@Lineacompleta", SqlDbType.Bit)
        param16.Value = Lineacompleta
        cmd.Parameters.Add(param16)

        param17 = New SqlClient.SqlParameter("@Cajas", SqlDbType.Int)
        param17.Value = Cajas
        cmd.Parameters.Add(param17)

        param19 = New SqlClient.SqlParameter("@Largo", SqlDbType.Float)
        param19.Value = Largo
        cmd.Parameters.Add(param19)

        param20 = New SqlClient.SqlParameter("@Ancho", SqlDbType.Float)
        param20.Value = Ancho
        cmd.Parameters.Add(param20)

        param21 = New SqlClient.SqlParameter("@Alto", SqlDbType.Float)
        param21.Value = Alto
        cmd.Parameters.Add(param21)

        param22 = New SqlClient.SqlParameter("@Nserie", SqlDbType.Char)
        param22.Value = Nserie
        cmd.Parameters.Add(param22)

        param23 = New SqlClient.SqlParameter("@Idtalla", SqlDbType.Int)
        param23.Value = Idtalla
        cmd.Parameters.Add(param23)

        param24 = New SqlClient.SqlParameter("@Idcolor", SqlDbType.Int)
        param24.Value = Idcolor
        cmd.Parameters.Add(param24)

        ' @Idmodelo sits between the colour and finish parameters only by position in this code;
        ' binding by name makes that placement harmless.
        param72 = New SqlClient.SqlParameter("@Idmodelo", SqlDbType.Int)
        param72.Value = idmodelo
        cmd.Parameters.Add(param72)

        param25 = New SqlClient.SqlParameter("@Idacabado", SqlDbType.Int)
        param25.Value = Idacabado
        cmd.Parameters.Add(param25)

        param26 = New SqlClient.SqlParameter("@Idplaca", SqlDbType.Int)
        param26.Value = Idplaca
        cmd.Parameters.Add(param26)

        param27 = New SqlClient.SqlParameter("@Suplemento", SqlDbType.Float)
        param27.Value = Suplemento
        cmd.Parameters.Add(param27)

        param28 = New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        param28.Value = Tipo
        cmd.Parameters.Add(param28)

        param29 = New SqlClient.SqlParameter("@Cantidadb", SqlDbType.Float)
        param29.Value = Cantidadb
        cmd.Parameters.Add(param29)

        param31 = New SqlClient.SqlParameter("@Idpartida", SqlDbType.Int)
        param31.Value = Idpartida
        cmd.Parameters.Add(param31)

        param32 = New SqlClient.SqlParameter("@Idincidencia", SqlDbType.Int)
        param32.Value = Idincidencia
        cmd.Parameters.Add(param32)

        param33 = New SqlClient.SqlParameter("@Peso", SqlDbType.Float)
        param33.Value = Peso
        cmd.Parameters.Add(param33)

        param36 = New SqlClient.SqlParameter("@Idembalaje", SqlDbType.Int)
        param36.Value = Idembalaje
        cmd.Parameters.Add(param36)

        ' Descripcion2 and Observaciones use Char although Descripcion uses NVarChar, so
        ' characters outside the server's code page may not survive in these two fields.
        param38 = New SqlClient.SqlParameter("@Descripcion2", SqlDbType.Char)
        param38.Value = Descripcion2
        cmd.Parameters.Add(param38)

        param39 = New SqlClient.SqlParameter("@Observaciones", SqlDbType.Char)
        param39.Value = Observaciones
        cmd.Parameters.Add(param39)

        param40 = New SqlClient.SqlParameter("@Idarticulo2", SqlDbType.Char)
        param40.Value = Idarticulo2
        cmd.Parameters.Add(param40)

        param41 = New SqlClient.SqlParameter("@Seriedoc", SqlDbType.Char)
        param41.Value = Seriedoc
        cmd.Parameters.Add(param41)

        param42 = New SqlClient.SqlParameter("@Numerodoc", SqlDbType.Decimal)
        param42.Value = Numerodoc
        cmd.Parameters.Add(param42)

        param43 = New SqlClient.SqlParameter("@Idusuario", SqlDbType.Int)
        param43.Value = Idusuario
        cmd.Parameters.Add(param43)

        param44 = New SqlClient.SqlParameter("@Fijo", SqlDbType.Bit)
        param44.Value = Fijo
        cmd.Parameters.Add(param44)

        param45 = New SqlClient.SqlParameter("@Marco", SqlDbType.Bit)
        param45.Value = Marco
        cmd.Parameters.Add(param45)

        ' From here to the @ruta parameter, the lateral, frontal and plegable measures go as Float
        ' and the tipomarco and tipoplegable codes go as Int. This method passes them through
        ' without any checking or conversion.
        param46 = New SqlClient.SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
        param46.Value = lateralizquierdoalto
        cmd.Parameters.Add(param46)

        param48 = New SqlClient.SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
        param48.Value = lateralizquierdoancho
        cmd.Parameters.Add(param48)

        param49 = New SqlClient.SqlParameter("@lateralderechoalto", SqlDbType.Float)
        param49.Value = lateralderechoalto
        cmd.Parameters.Add(param49)

        param51 = New SqlClient.SqlParameter("@lateralderechoancho", SqlDbType.Float)
        param51.Value = lateralderechoancho
        cmd.Parameters.Add(param51)

        param52 = New SqlClient.SqlParameter("@frontalalto", SqlDbType.Float)
        param52.Value = frontalalto
        cmd.Parameters.Add(param52)

        param53 = New SqlClient.SqlParameter("@frontalancho", SqlDbType.Float)
        param53.Value = frontalancho
        cmd.Parameters.Add(param53)

        param54 = New SqlClient.SqlParameter("@tipomarco", SqlDbType.Int)
        param54.Value = tipomarco
        cmd.Parameters.Add(param54)

        param55 = New SqlClient.SqlParameter("@tipoplegable", SqlDbType.Int)
        param55.Value = tipoplegable
        cmd.Parameters.Add(param55)

        param56 = New SqlClient.SqlParameter("@plegablederechoalto", SqlDbType.Float)
        param56.Value = plegablederechoalto
        cmd.Parameters.Add(param56)

        param57 = New SqlClient.SqlParameter("@plegablederechoancho", SqlDbType.Float)
        param57.Value = plegablederechoancho
        cmd.Parameters.Add(param57)

        param58 = New SqlClient.SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
        param58.Value = plegableizquierdoalto
        cmd.Parameters.Add(param58)

        param60 = New SqlClient.SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
        param60.Value = plegableizquierdoancho
        cmd.Parameters.Add(param60)

        param61 = New SqlClient.SqlParameter("@ruta", SqlDbType.NVarChar)
        param61.Value = ruta
        cmd.Parameters.Add(param61)

        param63 = New SqlClient.SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
        param63.Value = lateralfijoanguloalto
        cmd.Parameters.Add(param63)

        param64 = New SqlClient.SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
        param64.Value = lateralfijoanguloancho
        cmd.Parameters.Add(param64)

        param65 = New SqlClient.SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
        param65.Value = lateralfijofrontalalto
        cmd.Parameters.Add(param65)

        param66 = New SqlClient.SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
        param66.Value = lateralfijofrontalancho
        cmd.Parameters.Add(param66)

        ' The last eight parameters come in series and number pairs, Char plus Decimal, for the
        ' ticke, oferta, pedido and factura documents, and each pair is passed through exactly as
        ' given.
        param70 = New SqlClient.SqlParameter("@serieticke", SqlDbType.Char)
        param70.Value = serieticke
        cmd.Parameters.Add(param70)

        param71 = New SqlClient.SqlParameter("@numeroticke", SqlDbType.Decimal)
        param71.Value = numeroticke
        cmd.Parameters.Add(param71)

        param73 = New SqlClient.SqlParameter("@serieoferta", SqlDbType.Char)
        param73.Value = serieoferta
        cmd.Parameters.Add(param73)

        param74 = New SqlClient.SqlParameter("@numerooferta", SqlDbType.Decimal)
        param74.Value = numerooferta
        cmd.Parameters.Add(param74)

        param75 = New SqlClient.SqlParameter("@seriepedido", SqlDbType.Char)
        param75.Value = seriepedido
        cmd.Parameters.Add(param75)

        param76 = New SqlClient.SqlParameter("@numeropedido", SqlDbType.Decimal)
        param76.Value = numeropedido
        cmd.Parameters.Add(param76)

        param77 = New SqlClient.SqlParameter("@seriefactura", SqlDbType.Char)
        param77.Value = seriefactura
        cmd.Parameters.Add(param77)

        param78 = New SqlClient.SqlParameter("@numerofactura", SqlDbType.Decimal)
        param78.Value = numerofactura
        cmd.Parameters.Add(param78)

        ' This return-value parameter receives the integer from the procedure's RETURN statement,
        ' and SQL Server returns 0 when the procedure ends without one. Its name is only a lookup
        ' key, so it must stay identical to the name read after execution.
        param34 = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        param34.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(param34)

        Try
            ' Runs the procedure once with no explicit transaction and with the SqlCommand default
            ' timeout of 30 seconds. A SqlException raised inside the procedure, or a timeout,
            ' propagates to the caller without the message box used for connection failures.
            cmd.ExecuteNonQuery()

            ' The return value is available once execution completes and is converted with CShort
            ' before widening to Integer. Only returns from -32768 to 32767 therefore pass: a
            ' return of 150 gives 150, while 40000 throws an OverflowException and nothing is
            ' returned.
            resultado = CShort(cmd.Parameters.Item("@RETURN_VALUE").Value)


        Finally
            ' Runs whether or not the procedure ran and its return value fit in a Short.
            cmd.Dispose()
            ' Closing a pooled connection hands it back to the pool, where the next call's Open
            ' can pick it up again.
            con.Close()
        End Try

        ' Returns the procedure's code unchanged; what each value means is decided inside the
        ' procedure, not here.
        Return resultado

    End Function
End Class
End Namespace
