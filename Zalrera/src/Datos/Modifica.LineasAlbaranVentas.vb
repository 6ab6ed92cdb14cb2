Imports System.Data.SqlClient
Imports System.Windows.Forms


Namespace Datos
Partial Public Class Modifica

#Region "Albarán de Ventas"

    ''' <summary>
    ''' Records or updates one line (Nli) of the sales delivery note identified by Ejercicio,
    ''' Centro, Serie and Numero by forwarding every argument to
    ''' dbo.gestion_ActualizaAlbaranVentasL. It returns the procedure's RETURN code. Each call opens
    ''' its own connection from CadenaConexion.
    ''' </summary>
    Public Function ActualizaAlbaranVentas2(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Pverde As Integer, ByVal Iva As Integer, ByVal Almacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Talla As Integer, ByVal Color As Integer, ByVal Modelo As Integer, ByVal Acabado As Integer, ByVal Placa As Integer, ByVal Suplemento As Double, ByVal Tipo As Integer, ByVal Cantidadb As Double, ByVal Partida As Integer, ByVal Incidencia As Integer, ByVal Peso As Double, ByVal Embalaje As Integer, ByVal Descripcion2 As String, ByVal Observaciones As String, ByVal Articulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, ByVal Usuario As Integer, ByVal Fijo As Boolean, ByVal Marco As Boolean, ByVal lateralizquierdoalto As Double, ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, ByVal frontalalto As Double, ByVal frontalancho As Double, ByVal tipomarco As Integer, ByVal tipoplegable As Integer, ByVal plegablederechoalto As Double, ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, ByVal lateralfijofrontalalto As Double, ByVal lateralfijofrontalancho As Double, ByVal serieticke As String, ByVal numeroticke As Integer, ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, ByVal numeropedido As Integer, ByVal seriefactura As String, ByVal numerofactura As Integer) As Integer

        ' The connection belongs to this call only and is closed in the Finally block at the end.
        ' A malformed CadenaConexion makes this constructor throw before the Try, so no message
        ' box is shown in that case.
        Dim Conexion As New SqlConnection(CadenaConexion)
        ' Errors while opening the connection are shown to the user in a message box and then
        ' passed to the caller.
        Try
            ' A connection created on the line above is always Closed, so this test always passes
            ' and Open runs on every call.
            If Conexion.State <> ConnectionState.Open Then
                'Abro conexión
                Conexion.Open()
            End If
        Catch err As SqlException
            ' Only a SqlException gets the message box. Any other exception type thrown by Open
            ' reaches the caller without it.
            MessageBox.Show(err.Message)
            ' A bare Throw rethrows the same exception with its stack trace intact. Because Open
            ' failed, the command is never built and the Finally block further down is not
            ' reached, so nothing needs closing.
            Throw
        End Try


        ' No CommandTimeout is set, so the SqlCommand default of 30 seconds applies. A slow
        ' procedure ends in a SqlException raised from ExecuteNonQuery.
        Dim comando As New SqlCommand
        comando.Connection = Conexion
        ' The procedure name is schema-qualified, so resolving it does not depend on the login's
        ' default schema.
        comando.CommandText = "dbo.gestion_ActualizaAlbaranVentasL"
        ' With CommandType.StoredProcedure, SqlClient binds parameters by name, so the order of
        ' the Add calls below does not matter. Each name must match a parameter of the procedure,
        ' and an unknown name makes the call fail.
        comando.CommandType = CommandType.StoredProcedure

        '-------------------------------

        Dim pParam1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ' The method validates no argument, so zero or negative values reach the procedure
        ' unchanged. Whatever the procedure does with them decides the outcome.
        pParam1.Value = Ejercicio
        comando.Parameters.Add(pParam1)

        ' The VB argument is Centro, but the procedure parameter is @Idcentro. Renaming either
        ' side alone makes the call fail.
        Dim pParam20 As New SqlParameter("@Idcentro", SqlDbType.Int)
        pParam20.Value = Centro
        comando.Parameters.Add(pParam20)

        ' Char and NVarChar parameters are created without a Size, so the length is taken from the
        ' value. A string argument that is Nothing leaves Value unset, so the procedure's default
        ' is used for that parameter.
        Dim pParam2c As New SqlParameter("@Serie", SqlDbType.Char)
        ' A Serie longer than the procedure's declared length is cut to that length by SQL Server
        ' without an error.
        pParam2c.Value = Serie
        comando.Parameters.Add(pParam2c)

        ' Integer arguments such as Numero, Cliente, Cajas and the document numbers are sent as
        ' whole Decimal values, matching the procedure's decimal columns.
        Dim pParam3 As New SqlParameter("@Numero", SqlDbType.Decimal)
        pParam3.Value = Numero
        comando.Parameters.Add(pParam3)

        ' Cliente follows the same Int-to-Decimal rule as Numero.
        Dim pParam4 As New SqlParameter("@Idcliente", SqlDbType.Decimal)
        pParam4.Value = Cliente
        comando.Parameters.Add(pParam4)

        ' Nli goes as Int although Numero goes as Decimal. Each SqlDbType must stay as the
        ' procedure declares it, or the server converts the value implicitly.
        Dim pParama As New SqlParameter("@Nli", SqlDbType.Int)
        pParama.Value = Nli
        comando.Parameters.Add(pParama)

        ' Article codes go as NVarChar, so they keep Unicode characters, unlike the Char series
        ' fields.
        Dim pParam17 As New SqlParameter("@Idarticulo", SqlDbType.NVarChar)
        pParam17.Value = Articulo
        comando.Parameters.Add(pParam17)

        ' Descripcion has no Size, so its length comes from the string passed. No client-side
        ' limit applies before the server.
        Dim pParamd As New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        pParamd.Value = Descripcion
        comando.Parameters.Add(pParamd)

        ' Float maps to a .NET Double, so quantities, prices and dimensions reach the server
        ' without rounding.
        Dim pParamC As New SqlParameter("@Cantidad", SqlDbType.Float)
        ' Quantities and prices pass through as given. The method neither computes line totals nor
        ' compares Cantidad with Canservida or Cantidadb.
        pParamC.Value = Cantidad
        comando.Parameters.Add(pParamC)

        Dim pParam5 As New SqlParameter("@Precio", SqlDbType.Float)
        pParam5.Value = Precio
        comando.Parameters.Add(pParam5)

        ' Dto and Dtolinea are sent as two separate values. Nothing in this method combines them
        ' into one discount.
        Dim pParam6 As New SqlParameter("@Dto", SqlDbType.Float)
        pParam6.Value = Dto
        comando.Parameters.Add(pParam6)

        Dim pParam13 As New SqlParameter("@Dtolinea", SqlDbType.Float)
        pParam13.Value = Dtolinea
        comando.Parameters.Add(pParam13)

        Dim pParam7 As New SqlParameter("@Comision1", SqlDbType.Float)
        pParam7.Value = Comision1
        comando.Parameters.Add(pParam7)

        Dim pParam8 As New SqlParameter("@Comision2", SqlDbType.Float)
        pParam8.Value = Comision2
        comando.Parameters.Add(pParam8)

        ' The Int parameters from here on are identifiers or codes, passed without any lookup or
        ' check that they exist.
        Dim pParam9 As New SqlParameter("@Idpverde", SqlDbType.Int)
        pParam9.Value = Pverde
        comando.Parameters.Add(pParam9)

        Dim pParam10 As New SqlParameter("@Iva", SqlDbType.Int)
        pParam10.Value = Iva
        comando.Parameters.Add(pParam10)

        Dim pParam11 As New SqlParameter("@Idalmacen", SqlDbType.Int)
        pParam11.Value = Almacen
        comando.Parameters.Add(pParam11)

        ' Dtokilo stays Float, while the euro amounts just below go as Money. The two kinds are
        ' therefore stored with different precision.
        Dim pParam15 As New SqlParameter("@Dtokilo", SqlDbType.Float)
        pParam15.Value = Dtokilo
        comando.Parameters.Add(pParam15)

        ' Money keeps four decimal places, so euro amounts are rounded on the way in. For example,
        ' 2.123456 is stored as 2.1235.
        Dim pParam16 As New SqlParameter("@Dtoeuros", SqlDbType.Money)
        ' A Double outside the money range fails when the command runs, not when Value is
        ' assigned.
        pParam16.Value = Dtoeuros
        comando.Parameters.Add(pParam16)

        Dim pParam18 As New SqlParameter("@Comisioneuros1", SqlDbType.Money)
        pParam18.Value = Comisioneuros1
        comando.Parameters.Add(pParam18)

        Dim pParam19 As New SqlParameter("@Comisioneuros2", SqlDbType.Money)
        pParam19.Value = Comisioneuros2
        comando.Parameters.Add(pParam19)

        ' Canservida travels beside Cantidad with no relation enforced here. A served quantity
        ' above the ordered one is not caught by this method.
        Dim pParam21 As New SqlParameter("@Canservida", SqlDbType.Float)
        pParam21.Value = Canservida
        comando.Parameters.Add(pParam21)

        ' Bit sends True as 1 and False as 0. The same applies to @Fijo and @Marco.
        Dim pParam22 As New SqlParameter("@Lineacompleta", SqlDbType.Bit)
        pParam22.Value = Lineacompleta
        comando.Parameters.Add(pParam22)

        ' Cajas is an Integer argument sent as Decimal with scale 0. For example, 12 boxes arrive
        ' as 12.
        Dim pParam23 As New SqlParameter("@Cajas", SqlDbType.Decimal)
        pParam23.Value = Cajas
        comando.Parameters.Add(pParam23)

        ' Largo, Ancho and Alto are Float and have no unit conversion applied here.
        Dim pParam24 As New SqlParameter("@Largo", SqlDbType.Float)
        pParam24.Value = Largo
        comando.Parameters.Add(pParam24)

        Dim pParam25 As New SqlParameter("@Ancho", SqlDbType.Float)
        pParam25.Value = Ancho
        comando.Parameters.Add(pParam25)

        Dim pParam26 As New SqlParameter("@Alto", SqlDbType.Float)
        pParam26.Value = Alto
        comando.Parameters.Add(pParam26)

        ' Nserie is Char and non-Unicode, like Serie, so it gets the same truncation and code-page
        ' limits.
        Dim pParam27 As New SqlParameter("@Nserie", SqlDbType.Char)
        pParam27.Value = Nserie
        comando.Parameters.Add(pParam27)

        Dim pParam28 As New SqlParameter("@Idtalla", SqlDbType.Int)
        pParam28.Value = Talla
        comando.Parameters.Add(pParam28)

        Dim pParam29 As New SqlParameter("@Idcolor", SqlDbType.Int)
        pParam29.Value = Color
        comando.Parameters.Add(pParam29)

        Dim pParam30 As New SqlParameter("@Idmodelo", SqlDbType.Int)
        pParam30.Value = Modelo
        comando.Parameters.Add(pParam30)

        Dim pParam31 As New SqlParameter("@Idacabado", SqlDbType.Int)
        pParam31.Value = Acabado
        comando.Parameters.Add(pParam31)

        Dim pParam32 As New SqlParameter("@Idplaca", SqlDbType.Int)
        pParam32.Value = Placa
        comando.Parameters.Add(pParam32)

        Dim pParam33 As New SqlParameter("@Suplemento", SqlDbType.Float)
        pParam33.Value = Suplemento
        comando.Parameters.Add(pParam33)

        ' Tipo is an Int passed as is. Any meaning of its values is decided by the procedure.
        Dim pParam34 As New SqlParameter("@Tipo", SqlDbType.Int)
        pParam34.Value = Tipo
        comando.Parameters.Add(pParam34)

        ' Cantidadb is a second Float quantity, sent independently of Cantidad.
        Dim pParam35 As New SqlParameter("@Cantidadb", SqlDbType.Float)
        pParam35.Value = Cantidadb
        comando.Parameters.Add(pParam35)

        Dim pParam36 As New SqlParameter("@Idpartida", SqlDbType.Int)
        pParam36.Value = Partida
        comando.Parameters.Add(pParam36)

        Dim pParam37 As New SqlParameter("@Idincidencia", SqlDbType.Int)
        pParam37.Value = Incidencia
        comando.Parameters.Add(pParam37)

        Dim pParam38 As New SqlParameter("@Peso", SqlDbType.Float)
        pParam38.Value = Peso
        comando.Parameters.Add(pParam38)

        Dim pParam39 As New SqlParameter("@Idembalaje", SqlDbType.Int)
        pParam39.Value = Embalaje
        comando.Parameters.Add(pParam39)

        ' Char is non-Unicode, unlike @Descripcion, so this text must fit the server collation's
        ' code page. The same applies to @Observaciones and the series parameters.
        Dim pParam40 As New SqlParameter("@Descripcion2", SqlDbType.Char)
        pParam40.Value = Descripcion2
        comando.Parameters.Add(pParam40)

        Dim pParam41 As New SqlParameter("@Observaciones", SqlDbType.Char)
        pParam41.Value = Observaciones
        comando.Parameters.Add(pParam41)

        ' Articulo2 goes as NVarChar while Descripcion2 and Observaciones go as Char. Unicode text
        ' therefore survives only in the NVarChar fields.
        Dim pParam42 As New SqlParameter("@Idarticulo2", SqlDbType.NVarChar)
        pParam42.Value = Articulo2
        comando.Parameters.Add(pParam42)

        Dim pParam43 As New SqlParameter("@Seriedoc", SqlDbType.Char)
        pParam43.Value = Seriedoc
        comando.Parameters.Add(pParam43)

        ' Numerodoc pairs with Seriedoc as a series and number reference, following the same Char
        ' and Decimal pattern as Serie and Numero.
        Dim pParam44 As New SqlParameter("@Numerodoc", SqlDbType.Decimal)
        pParam44.Value = Numerodoc
        comando.Parameters.Add(pParam44)

        ' Usuario goes to @Idusuario as Int. Nothing here fills it from a current session, so the
        ' caller must supply it.
        Dim pParam45 As New SqlParameter("@Idusuario", SqlDbType.Int)
        pParam45.Value = Usuario
        comando.Parameters.Add(pParam45)

        Dim pParam46 As New SqlParameter("@Fijo", SqlDbType.Bit)
        pParam46.Value = Fijo
        comando.Parameters.Add(pParam46)

        Dim pParam47 As New SqlParameter("@Marco", SqlDbType.Bit)
        pParam47.Value = Marco
        comando.Parameters.Add(pParam47)

        ' The lateral, frontal and folding dimensions that follow are all Float and pass through
        ' as given. tipomarco and tipoplegable go as Int codes.
        Dim pParam49 As New SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
        pParam49.Value = lateralizquierdoalto
        comando.Parameters.Add(pParam49)

        Dim pParam50 As New SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
        pParam50.Value = lateralizquierdoancho
        comando.Parameters.Add(pParam50)

        Dim pParam51 As New SqlParameter("@lateralderechoalto", SqlDbType.Float)
        pParam51.Value = lateralderechoalto
        comando.Parameters.Add(pParam51)

        Dim pParam52 As New SqlParameter("@lateralderechoancho", SqlDbType.Float)
        pParam52.Value = lateralderechoancho
        comando.Parameters.Add(pParam52)

        Dim pParam53 As New SqlParameter("@frontalalto", SqlDbType.Float)
        pParam53.Value = frontalalto
        comando.Parameters.Add(pParam53)

        Dim pParam54 As New SqlParameter("@frontalancho", SqlDbType.Float)
        pParam54.Value = frontalancho
        comando.Parameters.Add(pParam54)

        Dim pParam55 As New SqlParameter("@tipomarco", SqlDbType.Int)
        pParam55.Value = tipomarco
        comando.Parameters.Add(pParam55)

        Dim pParam56 As New SqlParameter("@tipoplegable", SqlDbType.Int)
        pParam56.Value = tipoplegable
        comando.Parameters.Add(pParam56)

        Dim pParam57 As New SqlParameter("@plegablederechoalto", SqlDbType.Float)
        pParam57.Value = plegablederechoalto
        comando.Parameters.Add(pParam57)

        Dim pParam58 As New SqlParameter("@plegablederechoancho", SqlDbType.Float)
        pParam58.Value = plegablederechoancho
        comando.Parameters.Add(pParam58)

        Dim pParam59 As New SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
        pParam59.Value = plegableizquierdoalto
        comando.Parameters.Add(pParam59)

        Dim pParam60 As New SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
        pParam60.Value = plegableizquierdoancho
        comando.Parameters.Add(pParam60)

        ' ruta goes as NVarChar with no Size, so a long path is not shortened on the client. Any
        ' limit comes from the procedure's declaration.
        Dim pParam61 As New SqlParameter("@ruta", SqlDbType.NVarChar)
        pParam61.Value = ruta
        comando.Parameters.Add(pParam61)

        ' The four lateralfijo dimensions follow the same Float pattern as the other frame
        ' measurements.
        Dim pParam62 As New SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
        pParam62.Value = lateralfijoanguloalto
        comando.Parameters.Add(pParam62)


        Dim pParam63 As New SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
        pParam63.Value = lateralfijoanguloancho
        comando.Parameters.Add(pParam63)


        Dim pParam64 As New SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
        pParam64.Value = lateralfijofrontalalto
        comando.Parameters.Add(pParam64)


        Dim pParam65 As New SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
        pParam65.Value = lateralfijofrontalancho
        comando.Parameters.Add(pParam65)

        ' The ticket, offer, order and invoice references that follow each pair a Char series with
        ' a Decimal number.
        Dim pParam66 As New SqlParameter("@serieticke", SqlDbType.Char)
        pParam66.Value = serieticke
        comando.Parameters.Add(pParam66)


        Dim pParam67 As New SqlParameter("@numeroticke", SqlDbType.Decimal)
        pParam67.Value = numeroticke
        comando.Parameters.Add(pParam67)

        Dim pParam68 As New SqlParameter("@serieoferta", SqlDbType.Char)
        pParam68.Value = serieoferta
        comando.Parameters.Add(pParam68)


        Dim pParam69 As New SqlParameter("@numerooferta", SqlDbType.Decimal)
        pParam69.Value = numerooferta
        comando.Parameters.Add(pParam69)

        Dim pParam70 As New SqlParameter("@seriepedido", SqlDbType.Char)
        pParam70.Value = seriepedido
        comando.Parameters.Add(pParam70)


        Dim pParam71 As New SqlParameter("@numeropedido", SqlDbType.Decimal)
        pParam71.Value = numeropedido
        comando.Parameters.Add(pParam71)

        Dim pParam72 As New SqlParameter("@seriefactura", SqlDbType.Char)
        pParam72.Value = seriefactura
        comando.Parameters.Add(pParam72)


        ' numerofactura is the last input. Any parameter the procedure declares without a default
        ' must also be added here, or the call fails.
        Dim pParam73 As New SqlParameter("@numerofactura", SqlDbType.Decimal)
        pParam73.Value = numerofactura
        comando.Parameters.Add(pParam73)

        '-------------
        Dim pParam48 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' This parameter receives the integer given by the procedure's RETURN statement. SQL
        ' Server returns 0 when the procedure ends without an explicit RETURN value.
        pParam48.Direction = ParameterDirection.ReturnValue
        ' The ReturnValue parameter can be added at any position, because with a stored procedure
        ' it is matched by its direction, not by its order.
        comando.Parameters.Add(pParam48)


        ' No result set is read, so the outcome reaches the caller only through the return value.
        ' Errors raised by the procedure surface here as a SqlException.
        Try
            ' The row count returned by ExecuteNonQuery is discarded. If the procedure raises an
            ' error, the SqlException propagates with no message box, and the Finally block still
            ' runs.
            comando.ExecuteNonQuery()

            ' The return code is converted to Short before widening to Integer, so a value outside
            ' -32768..32767 raises an OverflowException.
            ActualizaAlbaranVentas2 = CType(comando.Parameters("@RETURN_VALUE").Value, Short)
        Finally
            ' The command is disposed before the connection is closed, on both success and
            ' failure.
            comando.Dispose()
            ' Close runs even when execution throws. With SqlClient pooling, which is on unless
            ' CadenaConexion turns it off, Close returns the physical connection to the pool.
            Conexion.Close()
        End Try
    End Function

#End Region

End Class
End Namespace
