' Writes one sales invoice line to SQL Server by passing every field of the line to the stored
' procedure dbo.gestion_ActualizaFacturaVentasL and returning that procedure's return code. Caller
' arguments are wrapped one by one in typed SqlParameters, the procedure runs on a connection
' opened at the start of the call, and its RETURN value is read back after execution. A failure
' while opening is shown to the user and rethrown. A failure while executing goes straight to the
' caller. The connection is created and closed inside the same call, so nothing is shared between
' calls.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Namespace Datos
Partial Public Class Modifica


    ''' <summary>
    ''' The result is the integer the procedure hands back with RETURN. The procedure gives 0 when
    ''' it ends without an explicit RETURN. Every argument is sent as it comes, with no checks in
    ''' this method, so range and consistency rules rest with the procedure.
    ''' </summary>
    Public Function ActualizaFacturaVentas2(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Pverde As Integer, ByVal Iva As Integer, ByVal Almacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Talla As Integer, ByVal Color As Integer, ByVal Modelo As Integer, ByVal Acabado As Integer, ByVal Placa As Integer, ByVal Suplemento As Double, ByVal Tipo As Integer, ByVal Cantidadb As Double, ByVal Partida As Integer, ByVal Incidencia As Integer, ByVal Peso As Double, ByVal Embalaje As Integer, ByVal Descripcion2 As String, ByVal Observaciones As String, ByVal Articulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, ByVal Usuario As Integer, ByVal Fijo As Boolean, ByVal Marco As Boolean, ByVal lateralizquierdoalto As Double, ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, ByVal frontalalto As Double, ByVal frontalancho As Double, ByVal tipomarco As Integer, ByVal tipoplegable As Integer, ByVal plegablederechoalto As Double, ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, ByVal lateralfijofrontalalto As Double, ByVal lateralfijofrontalancho As Double, ByVal serieticke As String, ByVal numeroticke As Integer, ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, ByVal numeropedido As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer) As Integer
        ' Each call builds its own connection from the given string. No state carries over between
        ' calls.
        Dim Cnn As New SqlConnection(CadenaConexion)
        Try
            ' A freshly constructed SqlConnection is always Closed, so this check always leads to
            ' Open.
            If Cnn.State <> ConnectionState.Open Then Cnn.Open()
        Catch exp As SqlException
            ' Only SqlException is shown here. The user sees the server's message before the error
            ' leaves the method.
            MessageBox.Show(exp.Message)
            ' A bare Throw rethrows the same exception with its stack trace intact, so the caller
            ' must still handle the failure after the message box.
            Throw
        End Try
        ' No timeout or transaction is set, so the command runs with the SqlClient defaults of a
        ' 30-second timeout and no explicit transaction.
        Dim cmd As New SqlCommand()
        ' This shared variable is used only for the first parameter. Each later parameter gets its
        ' own variable.
        Dim oParameter As SqlParameter

        cmd.Connection = Cnn
        ' Because the command type is StoredProcedure, this text is only the procedure name.
        ' Parameters are matched to the procedure by their @ names, not by the order they are
        ' added.
        cmd.CommandText = "dbo.gestion_ActualizaFacturaVentasL"
        cmd.CommandType = CommandType.StoredProcedure

        ' No Size, Precision or Scale is set on any parameter, so SqlClient infers them from each
        ' value, for example the length of a string.
        oParameter = New SqlParameter("@Ejercicio", SqlDbType.Int)
        oParameter.Value = Ejercicio
        cmd.Parameters.Add(oParameter)


        ' Argument names and SQL names differ here and in later parameters, for example Centro
        ' goes to @Idcentro. Renaming one side requires matching the other.
        Dim oParameter17 As New SqlParameter("@Idcentro", SqlDbType.Int)
        oParameter17.Value = Centro
        cmd.Parameters.Add(oParameter17)

        Dim oParameter2 As New SqlParameter("@Serie", SqlDbType.Char)
        ' A string argument that is Nothing leaves Value as Nothing, which SqlClient treats as a
        ' parameter not supplied rather than as DBNull, unlike an empty string.
        oParameter2.Value = Serie
        cmd.Parameters.Add(oParameter2)

        ' The Integer argument is sent as Decimal, so 1234 reaches the procedure as 1234 with no
        ' fractional part.
        Dim oParameter3 As New SqlParameter("@Numero", SqlDbType.Decimal)
        oParameter3.Value = Numero
        cmd.Parameters.Add(oParameter3)

        ' The client code is also sent as Decimal, although it arrives as an Integer.
        Dim oParameter15 As New SqlParameter("@Idcliente", SqlDbType.Decimal)
        oParameter15.Value = Cliente
        cmd.Parameters.Add(oParameter15)

        Dim oParameter34 As New SqlParameter("@Nli", SqlDbType.Int)
        oParameter34.Value = Nli
        cmd.Parameters.Add(oParameter34)

        ' NVarChar sends the article code as Unicode text.
        Dim oParameter35 As New SqlParameter("@Idarticulo", SqlDbType.NVarChar)
        oParameter35.Value = Articulo
        cmd.Parameters.Add(oParameter35)

        Dim oParameter36 As New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        oParameter36.Value = Descripcion
        cmd.Parameters.Add(oParameter36)

        ' Float matches the Double argument, so quantities and prices pass without conversion.
        Dim oParameter37 As New SqlParameter("@Cantidad", SqlDbType.Float)
        oParameter37.Value = Cantidad
        cmd.Parameters.Add(oParameter37)

        Dim oParameter6 As New SqlParameter("@Precio", SqlDbType.Float)
        oParameter6.Value = Precio
        cmd.Parameters.Add(oParameter6)

        Dim oParameter7 As New SqlParameter("@Dto", SqlDbType.Float)
        oParameter7.Value = Dto
        cmd.Parameters.Add(oParameter7)

        Dim oParameter8 As New SqlParameter("@Dtolinea", SqlDbType.Float)
        oParameter8.Value = Dtolinea
        cmd.Parameters.Add(oParameter8)

        Dim oParameter9 As New SqlParameter("@Comision1", SqlDbType.Float)
        oParameter9.Value = Comision1
        cmd.Parameters.Add(oParameter9)

        Dim oParameter10 As New SqlParameter("@Comision2", SqlDbType.Float)
        oParameter10.Value = Comision2
        cmd.Parameters.Add(oParameter10)

        Dim oParameter11 As New SqlParameter("@Idpverde", SqlDbType.Int)
        oParameter11.Value = Pverde
        cmd.Parameters.Add(oParameter11)

        Dim oParameter12 As New SqlParameter("@Iva", SqlDbType.Int)
        oParameter12.Value = Iva
        cmd.Parameters.Add(oParameter12)

        Dim oParameter13 As New SqlParameter("@Idalmacen", SqlDbType.Int)
        oParameter13.Value = Almacen
        cmd.Parameters.Add(oParameter13)

        Dim oParameter14 As New SqlParameter("@Dtokilo", SqlDbType.Float)
        oParameter14.Value = Dtokilo
        cmd.Parameters.Add(oParameter14)

        ' Money keeps only four decimal places, so any digits of the Double beyond the fourth are
        ' not preserved, unlike the Float amounts above.
        Dim oParameter16 As New SqlParameter("@Dtoeuros", SqlDbType.Money)
        oParameter16.Value = Dtoeuros
        cmd.Parameters.Add(oParameter16)

        Dim oParameter18 As New SqlParameter("@Comisioneuros1", SqlDbType.Money)
        oParameter18.Value = Comisioneuros1
        cmd.Parameters.Add(oParameter18)

        Dim oParameter19 As New SqlParameter("@Comisioneuros2", SqlDbType.Money)
        oParameter19.Value = Comisioneuros2
        cmd.Parameters.Add(oParameter19)

        Dim oParameter20 As New SqlParameter("@Canservida", SqlDbType.Float)
        oParameter20.Value = Canservida
        cmd.Parameters.Add(oParameter20)

        ' A Bit parameter turns True into 1 and False into 0.
        Dim oParameter21 As New SqlParameter("@Lineacompleta", SqlDbType.Bit)
        oParameter21.Value = Lineacompleta
        cmd.Parameters.Add(oParameter21)

        ' Cajas is an Integer but is sent as Decimal, following the same pattern as @Numero.
        Dim oParameter22 As New SqlParameter("@Cajas", SqlDbType.Decimal)
        oParameter22.Value = Cajas
        cmd.Parameters.Add(oParameter22)

        Dim oParameter23 As New SqlParameter("@Largo", SqlDbType.Float)
        oParameter23.Value = Largo
        cmd.Parameters.Add(oParameter23)

        Dim oParameter24 As New SqlParameter("@Ancho", SqlDbType.Float)
        oParameter24.Value = Ancho
        cmd.Parameters.Add(oParameter24)

        Dim oParameter25 As New SqlParameter("@Alto", SqlDbType.Float)
        oParameter25.Value = Alto
        cmd.Parameters.Add(oParameter25)

        ' Char sends non-Unicode text, while the article fields use NVarChar.
        Dim oParameter26 As New SqlParameter("@Nserie", SqlDbType.Char)
        oParameter26.Value = Nserie
        cmd.Parameters.Add(oParameter26)

        Dim oParameter27 As New SqlParameter("@Idtalla", SqlDbType.Int)
        oParameter27.Value = Talla
        cmd.Parameters.Add(oParameter27)

        Dim oParameter29 As New SqlParameter("@Idcolor", SqlDbType.Int)
        oParameter29.Value = Color
        cmd.Parameters.Add(oParameter29)

        Dim oParameter30 As New SqlParameter("@Idmodelo", SqlDbType.Int)
        oParameter30.Value = Modelo
        cmd.Parameters.Add(oParameter30)

        Dim oParameter31 As New SqlParameter("@Idacabado", SqlDbType.Int)
        oParameter31.Value = Acabado
        cmd.Parameters.Add(oParameter31)

        Dim oParameter32 As New SqlParameter("@Idplaca", SqlDbType.Int)
        oParameter32.Value = Placa
        cmd.Parameters.Add(oParameter32)

        Dim oParameter33 As New SqlParameter("@Suplemento", SqlDbType.Float)
        oParameter33.Value = Suplemento
        cmd.Parameters.Add(oParameter33)

        Dim oParameter38 As New SqlParameter("@Tipo", SqlDbType.Int)
        oParameter38.Value = Tipo
        cmd.Parameters.Add(oParameter38)

        Dim oParameter39 As New SqlParameter("@Cantidadb", SqlDbType.Float)
        oParameter39.Value = Cantidadb
        cmd.Parameters.Add(oParameter39)

        Dim oParameter40 As New SqlParameter("@Idpartida", SqlDbType.Int)
        oParameter40.Value = Partida
        cmd.Parameters.Add(oParameter40)

        Dim oParameter41 As New SqlParameter("@Idincidencia", SqlDbType.Int)
        oParameter41.Value = Incidencia
        cmd.Parameters.Add(oParameter41)

        Dim oParameter42 As New SqlParameter("@Peso", SqlDbType.Float)
        oParameter42.Value = Peso
        cmd.Parameters.Add(oParameter42)

        Dim oParameter43 As New SqlParameter("@Idembalaje", SqlDbType.Int)
        oParameter43.Value = Embalaje
        cmd.Parameters.Add(oParameter43)

        ' Descripcion2 and Observaciones go as non-Unicode Char, while @Descripcion above goes as
        ' Unicode NVarChar. Identical text can therefore arrive differently for characters outside
        ' the database code page.
        Dim oParameter44 As New SqlParameter("@Descripcion2", SqlDbType.Char)
        oParameter44.Value = Descripcion2
        cmd.Parameters.Add(oParameter44)

        Dim oParameter45 As New SqlParameter("@Observaciones", SqlDbType.Char)
        oParameter45.Value = Observaciones
        cmd.Parameters.Add(oParameter45)

        Dim oParameter46 As New SqlParameter("@Idarticulo2", SqlDbType.NVarChar)
        oParameter46.Value = Articulo2
        cmd.Parameters.Add(oParameter46)

        Dim oParameter47 As New SqlParameter("@Seriedoc", SqlDbType.Char)
        oParameter47.Value = Seriedoc
        cmd.Parameters.Add(oParameter47)

        ' Seriedoc and Numerodoc follow the pattern of Serie and Numero: a Char series with a
        ' Decimal number.
        Dim oParameter48 As New SqlParameter("@Numerodoc", SqlDbType.Decimal)
        oParameter48.Value = Numerodoc
        cmd.Parameters.Add(oParameter48)

        Dim oParameter49 As New SqlParameter("@Idusuario", SqlDbType.Int)
        oParameter49.Value = Usuario
        cmd.Parameters.Add(oParameter49)

        ' Fijo and Marco are both sent as Bit, using the same 1/0 mapping as @Lineacompleta.
        Dim oParameter50 As New SqlParameter("@Fijo", SqlDbType.Bit)
        oParameter50.Value = Fijo
        cmd.Parameters.Add(oParameter50)

        Dim oParameter51 As New SqlParameter("@Marco", SqlDbType.Bit)
        oParameter51.Value = Marco
        cmd.Parameters.Add(oParameter51)

        ' The measurement group that starts here consists of Double values sent as Float, so they
        ' pass through unchanged.
        Dim oParameter53 As New SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
        oParameter53.Value = lateralizquierdoalto
        cmd.Parameters.Add(oParameter53)

        Dim oParameter54 As New SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
        oParameter54.Value = lateralizquierdoancho
        cmd.Parameters.Add(oParameter54)

        Dim oParameter55 As New SqlParameter("@lateralderechoalto", SqlDbType.Float)
        oParameter55.Value = lateralderechoalto
        cmd.Parameters.Add(oParameter55)

        Dim oParameter56 As New SqlParameter("@lateralderechoancho", SqlDbType.Float)
        oParameter56.Value = lateralderechoancho
        cmd.Parameters.Add(oParameter56)

        Dim oParameter57 As New SqlParameter("@frontalalto", SqlDbType.Float)
        oParameter57.Value = frontalalto
        cmd.Parameters.Add(oParameter57)

        Dim oParameter58 As New SqlParameter("@frontalancho", SqlDbType.Float)
        oParameter58.Value = frontalancho
        cmd.Parameters.Add(oParameter58)

        ' tipomarco and tipoplegable are plain integers. Their meaning is set by the procedure,
        ' not by this method.
        Dim oParameter59 As New SqlParameter("@tipomarco", SqlDbType.Int)
        oParameter59.Value = tipomarco
        cmd.Parameters.Add(oParameter59)

        Dim oParameter60 As New SqlParameter("@tipoplegable", SqlDbType.Int)
        oParameter60.Value = tipoplegable
        cmd.Parameters.Add(oParameter60)

        Dim oParameter61 As New SqlParameter("@plegablederechoalto", SqlDbType.Float)
        oParameter61.Value = plegablederechoalto
        cmd.Parameters.Add(oParameter61)

        Dim oParameter62 As New SqlParameter("@plegablederechoancho", SqlDbType.Float)
        oParameter62.Value = plegablederechoancho
        cmd.Parameters.Add(oParameter62)

        Dim oParameter64 As New SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
        oParameter64.Value = plegableizquierdoalto
        cmd.Parameters.Add(oParameter64)

        Dim oParameter65 As New SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
        oParameter65.Value = plegableizquierdoancho
        cmd.Parameters.Add(oParameter65)

        ' ruta is the only text in the measurement group and is sent as Unicode NVarChar.
        Dim oParameter66 As New SqlParameter("@ruta", SqlDbType.NVarChar)
        oParameter66.Value = ruta
        cmd.Parameters.Add(oParameter66)

        Dim oParameter67 As New SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
        oParameter67.Value = lateralfijoanguloalto
        cmd.Parameters.Add(oParameter67)

        Dim oParameter68 As New SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
        oParameter68.Value = lateralfijoanguloancho
        cmd.Parameters.Add(oParameter68)

        Dim oParameter69 As New SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
        oParameter69.Value = lateralfijofrontalalto
        cmd.Parameters.Add(oParameter69)

        Dim oParameter70 As New SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
        oParameter70.Value = lateralfijofrontalancho
        cmd.Parameters.Add(oParameter70)

        ' Four series and number pairs start here, each made of a Char series and a Decimal
        ' number. Any pair that the caller does not link to the line still needs a value, because
        ' every parameter is added unconditionally.
        Dim oParameter71 As New SqlParameter("@serieticke", SqlDbType.Char)
        oParameter71.Value = serieticke
        cmd.Parameters.Add(oParameter71)

        Dim oParameter72 As New SqlParameter("@numeroticke", SqlDbType.Decimal)
        oParameter72.Value = numeroticke
        cmd.Parameters.Add(oParameter72)

        Dim oParameter73 As New SqlParameter("@serieoferta", SqlDbType.Char)
        oParameter73.Value = serieoferta
        cmd.Parameters.Add(oParameter73)

        Dim oParameter74 As New SqlParameter("@numerooferta", SqlDbType.Decimal)
        oParameter74.Value = numerooferta
        cmd.Parameters.Add(oParameter74)

        Dim oParameter75 As New SqlParameter("@seriepedido", SqlDbType.Char)
        oParameter75.Value = seriepedido
        cmd.Parameters.Add(oParameter75)

        Dim oParameter76 As New SqlParameter("@numeropedido", SqlDbType.Decimal)
        oParameter76.Value = numeropedido
        cmd.Parameters.Add(oParameter76)

        Dim oParameter77 As New SqlParameter("@seriealbaran", SqlDbType.Char)
        oParameter77.Value = seriealbaran
        cmd.Parameters.Add(oParameter77)

        Dim oParameter78 As New SqlParameter("@numeroalbaran", SqlDbType.Decimal)
        oParameter78.Value = numeroalbaran
        cmd.Parameters.Add(oParameter78)


        ' A ReturnValue parameter is matched by direction, not by name or position. It is filled
        ' only after the command has executed.
        Dim oParameter52 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        oParameter52.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(oParameter52)


        ' Only Finally is used here, with no Catch. Errors from execution reach the caller without
        ' a message box, unlike errors while opening.
        Try
            ' The affected-row count that ExecuteNonQuery returns is ignored. The outcome is taken
            ' only from the procedure's return code.
            cmd.ExecuteNonQuery()

            ' The return code is narrowed with CShort and then widened back to Integer. A code of
            ' 5 returns 5, but a code such as 40000 raises OverflowException, which the Finally
            ' block still follows by closing the connection. Assigning to the function name sets
            ' the value the function returns.
            ActualizaFacturaVentas2 = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The connection is closed whether or not the call succeeds.
            Cnn.Close()
        End Try

    End Function

End Class
End Namespace
