' Adds one record through the SQL Server stored procedure dbo.gestion_NuevoDepositoCliente2 and
' hands back the procedure's integer return code. Control runs in a straight line: open a new
' connection from the caller's connection string, build one stored-procedure command, add one
' typed input parameter per argument plus a return-value parameter, execute, read the code, close.
' Nothing is shared between calls, because each call creates and closes its own connection and
' command. The caller must supply every column value, since no argument is optional and none is
' defaulted in code.
Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' Takes every column value as its own argument and maps each to the procedure parameter with
    ''' the same name. The result is the procedure's RETURN status, not a row count or a new key
    ''' read from a result set. Exceptions from opening, executing or converting the result are not
    ''' swallowed, so the caller sees them after the connection has been closed.
    ''' </summary>
    Public Function NuevoDepositoClienteL(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, _
                                        ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, _
                                        ByVal Cliente As Integer, ByVal Nli As Integer, ByVal Articulo As String, _
                                        ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, _
                                        ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, _
                                        ByVal Comision2 As Double, ByVal Idpverde As Integer, ByVal Iva As Integer, _
                                        ByVal Idalmacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, _
                                        ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, _
                                        ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, _
                                        ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Idtalla As Integer, _
                                        ByVal Idcolor As Integer, ByVal idmodelo As Integer, ByVal Idacabado As Integer, ByVal Idplaca As Integer, _
                                        ByVal Suplemento As Double, ByVal Tipo As Integer, ByVal Cantidadb As Double, _
                                        ByVal Idpartida As Integer, ByVal Idincidencia As Integer, ByVal Peso As Double, _
                                        ByVal Idembalaje As Integer, ByVal Descripcion2 As String, ByVal Observaciones As String, _
                                        ByVal Idarticulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, _
                                        ByVal Idusuario As Integer, ByVal Fijo As Boolean, ByVal Marco As Boolean, _
                                        ByVal lateralizquierdoalto As Double, ByVal lateralizquierdoancho As Double, _
                                        ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, _
                                        ByVal frontalalto As Double, ByVal frontalancho As Double, ByVal tipomarco As Integer, _
                                        ByVal tipoplegable As Integer, ByVal plegablederechoalto As Double, _
                                        ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, _
                                        ByVal plegableizquierdoancho As Double, ByVal ruta As String, _
                                        ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, _
                                        ByVal lateralfijofrontalalto As Double, ByVal lateralfijofrontalancho As Double, _
                                        ByVal serieticke As String, ByVal numeroticke As Integer, _
                                        ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, _
                                        ByVal numeropedido As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer, _
                                        ByVal seriefactura As String, ByVal numerofactura As Integer) As Integer

        ' A new connection per call; with SqlClient's default pooling, the Close at the end
        ' returns the physical connection to the pool instead of tearing it down.
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)
        Dim retval As Integer

        ' If Open fails with a SqlException, the message box is shown and the same exception
        ' is then passed on to the caller.
        Try
            ' A connection created on the line above starts Closed, so in practice this check
            ' always leads to Open.
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            ' Only SqlException is caught here; any other exception thrown by Open, for example
            ' from a malformed connection string, reaches the caller directly without the message
            ' box. The bare Throw rethrows the original exception with its stack trace intact.
            System.Windows.Forms.MessageBox.Show(ex.Message)
            Throw
        End Try

        ' The command is bound to the connection opened above, so it must not be executed before
        ' that Open has succeeded.
        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = Conexion
        ' With CommandType.StoredProcedure, SqlClient sends each parameter by name. The order of
        ' the Add calls below therefore does not have to match the procedure's declaration, but
        ' every name must match exactly.
        Comando.CommandText = "dbo.gestion_NuevoDepositoCliente2"
        Comando.CommandType = CommandType.StoredProcedure

        ' Ejercicio, Idcentro, Serie and Numero, together with Nli further down, are sent first
        ' and identify the document and line being written.
        Dim Parametro As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro.Value = Ejercicio
        Comando.Parameters.Add(Parametro)

        Dim Parametro3 As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        Parametro3.Value = Centro
        Comando.Parameters.Add(Parametro3)

        ' No Size is set on this or the other Char parameters, so SqlClient takes the length from
        ' the string value itself. A value of "A" goes out as a one-character char.
        Dim Parametro6 As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        Parametro6.Value = Serie
        Comando.Parameters.Add(Parametro6)

        ' The Integer arguments sent as SqlDbType.Decimal convert exactly: Numero = 1234 reaches
        ' the procedure as decimal 1234 with no fractional part. The same holds for Idcliente, Nli
        ' and the document numbers below.
        Dim Parametro7 As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        Parametro7.Value = Numero
        Comando.Parameters.Add(Parametro7)

        Dim Parametro2 As New SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
        Parametro2.Value = Cliente
        Comando.Parameters.Add(Parametro2)

        Dim Parametro34 As New SqlClient.SqlParameter("@Nli", SqlDbType.Decimal)
        Parametro34.Value = Nli
        Comando.Parameters.Add(Parametro34)

        Dim Parametro16 As New SqlClient.SqlParameter("@Idarticulo", SqlDbType.Char)
        Parametro16.Value = Articulo
        Comando.Parameters.Add(Parametro16)

        ' Descripcion and ruta are the only text parameters sent as NVarChar (Unicode); the
        ' remaining strings use Char.
        Dim Parametro19 As New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        Parametro19.Value = Descripcion
        Comando.Parameters.Add(Parametro19)

        ' Quantities, percentages and measurements pass as Float, which carries the Double
        ' unchanged.
        Dim Parametro20 As New SqlClient.SqlParameter("@Cantidad", SqlDbType.Float)
        Parametro20.Value = Cantidad
        Comando.Parameters.Add(Parametro20)

        ' Precio, Dtoeuros and the two Comisioneuros values are sent as Money, which holds four
        ' decimal places on the server. A Double of 12.5 arrives as 12.5000, and finer fractions
        ' are not kept.
        Dim Parametro22 As New SqlClient.SqlParameter("@Precio", SqlDbType.Money)
        Parametro22.Value = Precio
        Comando.Parameters.Add(Parametro22)

        Dim Parametro24 As New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
        Parametro24.Value = Dto
        Comando.Parameters.Add(Parametro24)

        Dim Parametro10 As New SqlClient.SqlParameter("@Dtolinea", SqlDbType.Float)
        Parametro10.Value = Dtolinea
        Comando.Parameters.Add(Parametro10)

        Dim Parametro12 As New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
        Parametro12.Value = Comision1
        Comando.Parameters.Add(Parametro12)

        Dim Parametro13 As New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
        Parametro13.Value = Comision2
        Comando.Parameters.Add(Parametro13)

        Dim Parametro26 As New SqlClient.SqlParameter("@Idpverde", SqlDbType.Int)
        Parametro26.Value = Idpverde
        Comando.Parameters.Add(Parametro26)

        Dim Parametro36 As New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        Parametro36.Value = Iva
        Comando.Parameters.Add(Parametro36)

        Dim Parametro52 As New SqlClient.SqlParameter("@Idalmacen", SqlDbType.Int)
        Parametro52.Value = Idalmacen
        Comando.Parameters.Add(Parametro52)

        Dim Parametro101 As New SqlClient.SqlParameter("@Dtokilo", SqlDbType.Float)
        Parametro101.Value = Dtokilo
        Comando.Parameters.Add(Parametro101)

        Dim Parametro102 As New SqlClient.SqlParameter("@Dtoeuros", SqlDbType.Money)
        Parametro102.Value = Dtoeuros
        Comando.Parameters.Add(Parametro102)

        Dim Parametro104 As New SqlClient.SqlParameter("@Comisioneuros1", SqlDbType.Money)
        Parametro104.Value = Comisioneuros1
        Comando.Parameters.Add(Parametro104)

        Dim Parametro105 As New SqlClient.SqlParameter("@Comisioneuros2", SqlDbType.Money)
        Parametro105.Value = Comisioneuros2
        Comando.Parameters.Add(Parametro105)

        Dim Parametro31 As New SqlClient.SqlParameter("@Canservida", SqlDbType.Float)
        Parametro31.Value = Canservida
        Comando.Parameters.Add(Parametro31)

        ' Boolean arguments sent as Bit arrive as 1 for True and 0 for False; the same applies to
        ' Fijo and Marco below.
        Dim Parametro32 As New SqlClient.SqlParameter("@Lineacompleta", SqlDbType.Bit)
        Parametro32.Value = Lineacompleta
        Comando.Parameters.Add(Parametro32)

        Dim Parametro40 As New SqlClient.SqlParameter("@Cajas", SqlDbType.Int)
        Parametro40.Value = Cajas
        Comando.Parameters.Add(Parametro40)

        ' Largo, Ancho and Alto are three plain dimensions of the line. The longer group of side,
        ' front and folding measurements further down is sent separately, together with its own
        ' type codes.
        Dim Paramatro71 As New SqlClient.SqlParameter("@Largo", SqlDbType.Float)
        Paramatro71.Value = Largo
        Comando.Parameters.Add(Paramatro71)

        Dim Parametro25 As New SqlClient.SqlParameter("@Ancho", SqlDbType.Float)
        Parametro25.Value = Ancho
        Comando.Parameters.Add(Parametro25)

        Dim Parametro69 As New SqlClient.SqlParameter("@Alto", SqlDbType.Float)
        Parametro69.Value = Alto
        Comando.Parameters.Add(Parametro69)

        Dim Parametro70 As New SqlClient.SqlParameter("@Nserie", SqlDbType.Char)
        Parametro70.Value = Nserie
        Comando.Parameters.Add(Parametro70)

        Dim Parametro106 As New SqlClient.SqlParameter("@Idtalla", SqlDbType.Int)
        Parametro106.Value = Idtalla
        Comando.Parameters.Add(Parametro106)

        Dim Parametro108 As New SqlClient.SqlParameter("@Idcolor", SqlDbType.Int)
        Parametro108.Value = Idcolor
        Comando.Parameters.Add(Parametro108)

        Dim Parametro109 As New SqlClient.SqlParameter("@Idmodelo", SqlDbType.Int)
        Parametro109.Value = idmodelo
        Comando.Parameters.Add(Parametro109)

        Dim Parametro110 As New SqlClient.SqlParameter("@Idacabado", SqlDbType.Int)
        Parametro110.Value = Idacabado
        Comando.Parameters.Add(Parametro110)

        Dim Parametro111 As New SqlClient.SqlParameter("@Idplaca", SqlDbType.Int)
        Parametro111.Value = Idplaca
        Comando.Parameters.Add(Parametro111)

        Dim Parametro112 As New SqlClient.SqlParameter("@Suplemento", SqlDbType.Float)
        Parametro112.Value = Suplemento
        Comando.Parameters.Add(Parametro112)

        Dim Parametro113 As New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        Parametro113.Value = Tipo
        Comando.Parameters.Add(Parametro113)

        Dim Parametro114 As New SqlClient.SqlParameter("@Cantidadb", SqlDbType.Float)
        Parametro114.Value = Cantidadb
        Comando.Parameters.Add(Parametro114)

        Dim Parametro115 As New SqlClient.SqlParameter("@Idpartida", SqlDbType.Int)
        Parametro115.Value = Idpartida
        Comando.Parameters.Add(Parametro115)

        Dim Parametro116 As New SqlClient.SqlParameter("@Idincidencia", SqlDbType.Int)
        Parametro116.Value = Idincidencia
        Comando.Parameters.Add(Parametro116)

        Dim Parametro117 As New SqlClient.SqlParameter("@Peso", SqlDbType.Float)
        Parametro117.Value = Peso
        Comando.Parameters.Add(Parametro117)

        Dim Parametro119 As New SqlClient.SqlParameter("@Idembalaje", SqlDbType.Int)
        Parametro119.Value = Idembalaje
        Comando.Parameters.Add(Parametro119)

        ' Descripcion2, Observaciones, Idarticulo2 and Seriedoc are sent as non-Unicode Char,
        ' unlike the main Descripcion, which goes as NVarChar.
        Dim Parametro120 As New SqlClient.SqlParameter("@Descripcion2", SqlDbType.Char)
        Parametro120.Value = Descripcion2
        Comando.Parameters.Add(Parametro120)

        Dim Parametro121 As New SqlClient.SqlParameter("@Observaciones", SqlDbType.Char)
        Parametro121.Value = Observaciones
        Comando.Parameters.Add(Parametro121)

        Dim Parametro122 As New SqlClient.SqlParameter("@Idarticulo2", SqlDbType.Char)
        Parametro122.Value = Idarticulo2
        Comando.Parameters.Add(Parametro122)

        ' Seriedoc and Numerodoc follow the same series-plus-number shape as Serie and Numero: a
        ' Char series and a Decimal number.
        Dim Parametro123 As New SqlClient.SqlParameter("@Seriedoc", SqlDbType.Char)
        Parametro123.Value = Seriedoc
        Comando.Parameters.Add(Parametro123)

        Dim Parametro124 As New SqlClient.SqlParameter("@Numerodoc", SqlDbType.Decimal)
        Parametro124.Value = Numerodoc
        Comando.Parameters.Add(Parametro124)

        Dim Parametro125 As New SqlClient.SqlParameter("@Idusuario", SqlDbType.Int)
        Parametro125.Value = Idusuario
        Comando.Parameters.Add(Parametro125)

        ' Fijo and Marco are Bit flags sent just ahead of the measurement group that follows them.
        Dim Parametro126 As New SqlClient.SqlParameter("@Fijo", SqlDbType.Bit)
        Parametro126.Value = Fijo
        Comando.Parameters.Add(Parametro126)

        Dim Parametro127 As New SqlClient.SqlParameter("@Marco", SqlDbType.Bit)
        Parametro127.Value = Marco
        Comando.Parameters.Add(Parametro127)

        ' From here to tipoplegable, the parameters form one group of measurements: left side,
        ' right side and front, each as a height and width pair of Floats, followed by two Int
        ' type codes.
        Dim Parametro128 As New SqlClient.SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
        Parametro128.Value = lateralizquierdoalto
        Comando.Parameters.Add(Parametro128)

        Dim Parametro130 As New SqlClient.SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
        Parametro130.Value = lateralizquierdoancho
        Comando.Parameters.Add(Parametro130)

        Dim Parametro131 As New SqlClient.SqlParameter("@lateralderechoalto", SqlDbType.Float)
        Parametro131.Value = lateralderechoalto
        Comando.Parameters.Add(Parametro131)

        Dim Parametro132 As New SqlClient.SqlParameter("@lateralderechoancho", SqlDbType.Float)
        Parametro132.Value = lateralderechoancho
        Comando.Parameters.Add(Parametro132)

        Dim Parametro133 As New SqlClient.SqlParameter("@frontalalto", SqlDbType.Float)
        Parametro133.Value = frontalalto
        Comando.Parameters.Add(Parametro133)

        Dim Parametro134 As New SqlClient.SqlParameter("@frontalancho", SqlDbType.Float)
        Parametro134.Value = frontalancho
        Comando.Parameters.Add(Parametro134)

        Dim Parametro135 As New SqlClient.SqlParameter("@tipomarco", SqlDbType.Int)
        Parametro135.Value = tipomarco
        Comando.Parameters.Add(Parametro135)

        Dim Parametro136 As New SqlClient.SqlParameter("@tipoplegable", SqlDbType.Int)
        Parametro136.Value = tipoplegable
        Comando.Parameters.Add(Parametro136)

        ' The plegable height and width pairs continue the same alto/ancho pattern for the right
        ' and left sides.
        Dim Parametro137 As New SqlClient.SqlParameter("@plegablederechoalto", SqlDbType.Float)
        Parametro137.Value = plegablederechoalto
        Comando.Parameters.Add(Parametro137)

        Dim Parametro138 As New SqlClient.SqlParameter("@plegablederechoancho", SqlDbType.Float)
        Parametro138.Value = plegablederechoancho
        Comando.Parameters.Add(Parametro138)

        Dim Parametro139 As New SqlClient.SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
        Parametro139.Value = plegableizquierdoalto
        Comando.Parameters.Add(Parametro139)

        Dim Parametro141 As New SqlClient.SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
        Parametro141.Value = plegableizquierdoancho
        Comando.Parameters.Add(Parametro141)

        ' ruta is text sent as NVarChar; with no Size set, the length comes from the string.
        Dim Parametro142 As New SqlClient.SqlParameter("@ruta", SqlDbType.NVarChar)
        Parametro142.Value = ruta
        Comando.Parameters.Add(Parametro142)

        ' Four more Float measurements in alto/ancho pairs close the dimension group before the
        ' document references start.
        Dim Parametro143 As New SqlClient.SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
        Parametro143.Value = lateralfijoanguloalto
        Comando.Parameters.Add(Parametro143)

        Dim Parametro144 As New SqlClient.SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
        Parametro144.Value = lateralfijoanguloancho
        Comando.Parameters.Add(Parametro144)

        Dim Parametro145 As New SqlClient.SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
        Parametro145.Value = lateralfijofrontalalto
        Comando.Parameters.Add(Parametro145)

        Dim Parametro146 As New SqlClient.SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
        Parametro146.Value = lateralfijofrontalancho
        Comando.Parameters.Add(Parametro146)


        ' Five series/number pairs follow: ticke, oferta, pedido, albaran and factura. Each pair
        ' is a Char series and an Integer number sent as Decimal, the same shape as Serie/Numero.
        Dim Parametro147 As New SqlClient.SqlParameter("@serieticke", SqlDbType.Char)
        Parametro147.Value = serieticke
        Comando.Parameters.Add(Parametro147)

        Dim Parametro148 As New SqlClient.SqlParameter("@numeroticke", SqlDbType.Decimal)
        Parametro148.Value = numeroticke
        Comando.Parameters.Add(Parametro148)


        Dim Parametro149 As New SqlClient.SqlParameter("@serieoferta", SqlDbType.Char)
        Parametro149.Value = serieoferta
        Comando.Parameters.Add(Parametro149)

        Dim Parametro150 As New SqlClient.SqlParameter("@numerooferta", SqlDbType.Decimal)
        Parametro150.Value = numerooferta
        Comando.Parameters.Add(Parametro150)


        Dim Parametro151 As New SqlClient.SqlParameter("@seriepedido", SqlDbType.Char)
        Parametro151.Value = seriepedido
        Comando.Parameters.Add(Parametro151)

        Dim Parametro152 As New SqlClient.SqlParameter("@numeropedido", SqlDbType.Decimal)
        Parametro152.Value = numeropedido
        Comando.Parameters.Add(Parametro152)


        Dim Parametro153 As New SqlClient.SqlParameter("@seriealbaran", SqlDbType.Char)
        Parametro153.Value = seriealbaran
        Comando.Parameters.Add(Parametro153)

        Dim Parametro154 As New SqlClient.SqlParameter("@numeroalbaran", SqlDbType.Decimal)
        Parametro154.Value = numeroalbaran
        Comando.Parameters.Add(Parametro154)


        Dim Parametro155 As New SqlClient.SqlParameter("@seriefactura", SqlDbType.Char)
        Parametro155.Value = seriefactura
        Comando.Parameters.Add(Parametro155)

        Dim Parametro156 As New SqlClient.SqlParameter("@numerofactura", SqlDbType.Decimal)
        Parametro156.Value = numerofactura
        Comando.Parameters.Add(Parametro156)


        ' A ReturnValue parameter receives the procedure's RETURN status. Its position in the
        ' collection does not matter, and its Value is only filled in once ExecuteNonQuery has
        ' finished.
        Dim Resultado As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Resultado.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(Resultado)

        Try
            ' The rows-affected count that ExecuteNonQuery returns is discarded; the only result
            ' kept is the return status read on the next line.
            Comando.ExecuteNonQuery()

            ' A procedure that ends without an explicit RETURN yields 0, so retval is 0 in that
            ' case. The Int status goes through CShort, so a status of 7 becomes Short 7 and then
            ' Integer 7, while a status outside -32768 to 32767 raises OverflowException. The
            ' Finally below still closes the connection before that exception reaches the caller.
            retval = CShort(Comando.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' This Close runs whether or not ExecuteNonQuery and the cast succeed.
            Conexion.Close()
        End Try

        ' This line is reached only when both execution and conversion succeeded; every failure
        ' leaves the method as an exception instead of a return value.
        Return retval

    End Function

End Class
End Namespace
