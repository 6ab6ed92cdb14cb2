' Passes one record's worth of values to the SQL Server stored procedure
' dbo.gestion_NuevoFacturarVentas2 and returns the integer that the procedure hands back. The
' single function opens its own connection from the connection string it is given. It then builds
' a stored-procedure command, binds each argument to a named, typed parameter and adds a
' return-value slot. Finally it executes the command, copies the result out and closes the
' connection. Nothing is shared with other members of the partial class Crea, so each call stands
' alone and the caller supplies every value.
Imports System.Data.SqlClient
Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' Returns the procedure's RETURN value, read from a ReturnValue parameter after execution
    ''' rather than from rows or output parameters. Parameters are matched to the procedure by name
    ''' because CommandType is StoredProcedure, so the order of the Add calls below does not matter,
    ''' but each name must match one the procedure declares. Numeric and Boolean arguments are value
    ''' types and can never be Nothing. A string argument passed as Nothing leaves its parameter
    ''' without a value, which SqlClient sends as not supplied rather than as NULL.
    ''' </summary>
    Function NuevoFacturarVentasL(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Idpverde As Integer, ByVal Iva As Integer, ByVal Idalmacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Idtalla As Integer, ByVal Idcolor As Integer, ByVal idmodelo As Integer, ByVal Idacabado As Integer, ByVal Idplaca As Integer, ByVal Suplemento As Double, ByVal Tipo As Integer, ByVal Cantidadb As Double, ByVal Idpartida As Integer, ByVal Idincidencia As Integer, ByVal Peso As Double, ByVal Idembalaje As Integer, ByVal Descripcion2 As String, ByVal Observaciones As String, ByVal Idarticulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, ByVal Idusuario As Integer, ByVal Fijo As Boolean, ByVal Marco As Boolean, ByVal lateralizquierdoalto As Double, ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, ByVal frontalalto As Double, ByVal frontalancho As Double, ByVal tipomarco As Integer, ByVal tipoplegable As Integer, ByVal plegablederechoalto As Double, ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, ByVal lateralfijofrontalalto As Double, ByVal lateralfijofrontalancho As Double, ByVal serieticke As String, ByVal numeroticke As Integer, ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, ByVal numeropedido As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer) As Integer
        ' The SqlConnection constructor parses the connection string, so a malformed string raises
        ' ArgumentException here, outside the Try below, and no message box is shown for it.
        Dim cnn As New SqlClient.SqlConnection(CadenaConexion)
        Try
            ' A connection that was just constructed is always Closed, so in practice this test
            ' always leads to Open.
            If cnn.State <> ConnectionState.Open Then
                cnn.Open()
            End If
        Catch ex As SqlClient.SqlException
            ' A SqlException while opening is shown to the user and then rethrown to the caller.
            MessageBox.Show(ex.Message)
            ' A bare Throw rethrows the same exception with its original stack trace. The caller
            ' therefore sees the SqlException itself, and the command below is never built.
            Throw

        End Try
        ' The command is attached to the already opened connection and is disposed in the Finally
        ' block at the end, not through a Using block.
        Dim cmd As New SqlClient.SqlCommand

        cmd.Connection = cnn
        ' Only the procedure name is sent as command text and no SQL is assembled from the
        ' arguments, so text values travel as parameter data and cannot change the statement.
        cmd.CommandText = "dbo.gestion_NuevoFacturarVentas2"
        cmd.CommandType = CommandType.StoredProcedure


        ' Every parameter below follows the same three steps: create it with a name and SqlDbType,
        ' set Value, and add it to the command. The SqlDbType decides the conversion: Int carries
        ' Integer identifiers, Float carries Double quantities and measures, Money carries
        ' amounts, Decimal carries some Integer numbers, Char and NVarChar carry text, and Bit
        ' carries flags.
        Dim paramEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        paramEjercicio.Value = Ejercicio
        cmd.Parameters.Add(paramEjercicio)

        Dim paramIdcentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        paramIdcentro.Value = Centro
        cmd.Parameters.Add(paramIdcentro)

        ' No Size is given for Char parameters, so SqlClient infers the length from the value it
        ' is given. For example, a serie of "A" is sent as one character, and any padding to the
        ' column width happens on the server.
        Dim paramSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        paramSerie.Value = Serie
        cmd.Parameters.Add(paramSerie)

        ' The Integer Numero is sent as a Decimal with no fractional part. For example, 1250
        ' arrives as 1250, which lets it match a numeric column on the server.
        Dim paramNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        paramNumero.Value = Numero
        cmd.Parameters.Add(paramNumero)

        Dim paramIdcliente As New SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
        paramIdcliente.Value = Cliente
        cmd.Parameters.Add(paramIdcliente)

        ' Nli, like Numero and Idcliente, is an Integer sent as Decimal, so its whole-number value
        ' reaches the server unchanged.
        Dim paramNli As New SqlClient.SqlParameter("@Nli", SqlDbType.Decimal)
        paramNli.Value = Nli
        cmd.Parameters.Add(paramNli)

        Dim paramIdarticulo As New SqlClient.SqlParameter("@Idarticulo", SqlDbType.Char)
        paramIdarticulo.Value = Articulo
        cmd.Parameters.Add(paramIdarticulo)

        ' NVarChar sends Unicode text, while the Char parameters send non-Unicode text. A
        ' character outside the server's code page may therefore survive in Descripcion but be
        ' altered in a Char field such as Descripcion2.
        Dim paramDescripcion As New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        paramDescripcion.Value = Descripcion
        cmd.Parameters.Add(paramDescripcion)

        Dim paramCantidad As New SqlClient.SqlParameter("@Cantidad", SqlDbType.Float)
        paramCantidad.Value = Cantidad
        cmd.Parameters.Add(paramCantidad)

        ' The Double Precio is sent as SQL money, which keeps four decimal places. For example,
        ' 12.34567 is stored as 12.3457 once the server converts it.
        Dim paramPrecio As New SqlClient.SqlParameter("@Precio", SqlDbType.Money)
        paramPrecio.Value = Precio
        cmd.Parameters.Add(paramPrecio)

        Dim paramDto As New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
        paramDto.Value = Dto
        cmd.Parameters.Add(paramDto)

        Dim paramDtolinea As New SqlClient.SqlParameter("@Dtolinea", SqlDbType.Float)
        paramDtolinea.Value = Dtolinea
        cmd.Parameters.Add(paramDtolinea)

        Dim paramComision1 As New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
        paramComision1.Value = Comision1
        cmd.Parameters.Add(paramComision1)

        Dim paramComision2 As New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
        paramComision2.Value = Comision2
        cmd.Parameters.Add(paramComision2)

        Dim paramIdpverde As New SqlClient.SqlParameter("@Idpverde", SqlDbType.Int)
        paramIdpverde.Value = Idpverde
        cmd.Parameters.Add(paramIdpverde)

        Dim paramIva As New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        paramIva.Value = Iva
        cmd.Parameters.Add(paramIva)

        Dim paramIdalmacen As New SqlClient.SqlParameter("@Idalmacen", SqlDbType.Int)
        paramIdalmacen.Value = Idalmacen
        cmd.Parameters.Add(paramIdalmacen)

        Dim paramDtokilo As New SqlClient.SqlParameter("@Dtokilo", SqlDbType.Float)
        paramDtokilo.Value = Dtokilo
        cmd.Parameters.Add(paramDtokilo)

        ' Dtoeuros and both commission amounts go as Money with the same four-decimal precision,
        ' while the percentage-style discounts and commissions above are sent as Float.
        Dim paramDtoeuros As New SqlClient.SqlParameter("@Dtoeuros", SqlDbType.Money)
        paramDtoeuros.Value = Dtoeuros
        cmd.Parameters.Add(paramDtoeuros)

        Dim paramComisioneuros1 As New SqlClient.SqlParameter("@Comisioneuros1", SqlDbType.Money)
        paramComisioneuros1.Value = Comisioneuros1
        cmd.Parameters.Add(paramComisioneuros1)

        Dim paramComisioneuros2 As New SqlClient.SqlParameter("@Comisioneuros2", SqlDbType.Money)
        paramComisioneuros2.Value = Comisioneuros2
        cmd.Parameters.Add(paramComisioneuros2)

        Dim paramCanservida As New SqlClient.SqlParameter("@Canservida", SqlDbType.Float)
        paramCanservida.Value = Canservida
        cmd.Parameters.Add(paramCanservida)

        ' The Boolean Lineacompleta is sent as a Bit: True becomes 1 and False becomes 0. Fijo and
        ' Marco below are converted the same way.
        Dim paramLineacompleta As New SqlClient.SqlParameter("@Lineacompleta", SqlDbType.Bit)
        paramLineacompleta.Value = Lineacompleta
        cmd.Parameters.Add(paramLineacompleta)

        Dim paramCajas As New SqlClient.SqlParameter("@Cajas", SqlDbType.Int)
        paramCajas.Value = Cajas
        cmd.Parameters.Add(paramCajas)

        Dim paramLargo As New SqlClient.SqlParameter("@Largo", SqlDbType.Float)
        paramLargo.Value = Largo
        cmd.Parameters.Add(paramLargo)

        Dim paramAncho As New SqlClient.SqlParameter("@Ancho", SqlDbType.Float)
        paramAncho.Value = Ancho
        cmd.Parameters.Add(paramAncho)

        Dim paramAlto As New SqlClient.SqlParameter("@Alto", SqlDbType.Float)
        paramAlto.Value = Alto
        cmd.Parameters.Add(paramAlto)

        ' Nserie is a Char parameter, so it follows the same rule as Serie: its length comes from
        ' the string passed in.
        Dim paramNserie As New SqlClient.SqlParameter("@Nserie", SqlDbType.Char)
        paramNserie.Value = Nserie
        cmd.Parameters.Add(paramNserie)

        Dim paramIdtalla As New SqlClient.SqlParameter("@Idtalla", SqlDbType.Int)
        paramIdtalla.Value = Idtalla
        cmd.Parameters.Add(paramIdtalla)

        Dim paramIdcolor As New SqlClient.SqlParameter("@Idcolor", SqlDbType.Int)
        paramIdcolor.Value = Idcolor
        cmd.Parameters.Add(paramIdcolor)

        Dim paramIdmodelo As New SqlClient.SqlParameter("@Idmodelo", SqlDbType.Int)
        paramIdmodelo.Value = idmodelo
        cmd.Parameters.Add(paramIdmodelo)

        Dim paramIdacabado As New SqlClient.SqlParameter("@Idacabado", SqlDbType.Int)
        paramIdacabado.Value = Idacabado
        cmd.Parameters.Add(paramIdacabado)

        Dim paramIdplaca As New SqlClient.SqlParameter("@Idplaca", SqlDbType.Int)
        paramIdplaca.Value = Idplaca
        cmd.Parameters.Add(paramIdplaca)

        Dim paramSuplemento As New SqlClient.SqlParameter("@Suplemento", SqlDbType.Float)
        paramSuplemento.Value = Suplemento
        cmd.Parameters.Add(paramSuplemento)

        Dim paramTipo As New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        paramTipo.Value = Tipo
        cmd.Parameters.Add(paramTipo)

        Dim paramCantidadb As New SqlClient.SqlParameter("@Cantidadb", SqlDbType.Float)
        paramCantidadb.Value = Cantidadb
        cmd.Parameters.Add(paramCantidadb)

        Dim paramIdpartida As New SqlClient.SqlParameter("@Idpartida", SqlDbType.Int)
        paramIdpartida.Value = Idpartida
        cmd.Parameters.Add(paramIdpartida)

        Dim paramIdincidencia As New SqlClient.SqlParameter("@Idincidencia", SqlDbType.Int)
        paramIdincidencia.Value = Idincidencia
        cmd.Parameters.Add(paramIdincidencia)

        Dim paramPeso As New SqlClient.SqlParameter("@Peso", SqlDbType.Float)
        paramPeso.Value = Peso
        cmd.Parameters.Add(paramPeso)

        Dim paramIdembalaje As New SqlClient.SqlParameter("@Idembalaje", SqlDbType.Int)
        paramIdembalaje.Value = Idembalaje
        cmd.Parameters.Add(paramIdembalaje)

        ' Descripcion2 and Observaciones use Char, unlike Descripcion, which uses NVarChar, so
        ' these two are sent as non-Unicode text.
        Dim paramDescripcion2 As New SqlClient.SqlParameter("@Descripcion2", SqlDbType.Char)
        paramDescripcion2.Value = Descripcion2
        cmd.Parameters.Add(paramDescripcion2)

        Dim paramObservaciones As New SqlClient.SqlParameter("@Observaciones", SqlDbType.Char)
        paramObservaciones.Value = Observaciones
        cmd.Parameters.Add(paramObservaciones)

        Dim paramIdarticulo2 As New SqlClient.SqlParameter("@Idarticulo2", SqlDbType.Char)
        paramIdarticulo2.Value = Idarticulo2
        cmd.Parameters.Add(paramIdarticulo2)

        Dim paramSeriedoc As New SqlClient.SqlParameter("@Seriedoc", SqlDbType.Char)
        paramSeriedoc.Value = Seriedoc
        cmd.Parameters.Add(paramSeriedoc)

        ' Numerodoc pairs with Seriedoc in the same Char-series plus Decimal-number form as Serie
        ' and Numero.
        Dim paramNumerodoc As New SqlClient.SqlParameter("@Numerodoc", SqlDbType.Decimal)
        paramNumerodoc.Value = Numerodoc
        cmd.Parameters.Add(paramNumerodoc)

        Dim paramIdusuario As New SqlClient.SqlParameter("@Idusuario", SqlDbType.Int)
        paramIdusuario.Value = Idusuario
        cmd.Parameters.Add(paramIdusuario)

        Dim paramFijo As New SqlClient.SqlParameter("@Fijo", SqlDbType.Bit)
        paramFijo.Value = Fijo
        cmd.Parameters.Add(paramFijo)

        Dim paramMarco As New SqlClient.SqlParameter("@Marco", SqlDbType.Bit)
        paramMarco.Value = Marco
        cmd.Parameters.Add(paramMarco)

        ' The group of measurements starting here are all Doubles sent as Float, the 8-byte SQL
        ' type matching Double, so they reach the procedure without loss of precision.
        Dim paramlateralizquierdoalto As New SqlClient.SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
        paramlateralizquierdoalto.Value = lateralizquierdoalto
        cmd.Parameters.Add(paramlateralizquierdoalto)

        Dim paramlateralizquierdoancho As New SqlClient.SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
        paramlateralizquierdoancho.Value = lateralizquierdoancho
        cmd.Parameters.Add(paramlateralizquierdoancho)

        Dim paramlateralderechoalto As New SqlClient.SqlParameter("@lateralderechoalto", SqlDbType.Float)
        paramlateralderechoalto.Value = lateralderechoalto
        cmd.Parameters.Add(paramlateralderechoalto)

        Dim paramlateralderechoancho As New SqlClient.SqlParameter("@lateralderechoancho", SqlDbType.Float)
        paramlateralderechoancho.Value = lateralderechoancho
        cmd.Parameters.Add(paramlateralderechoancho)

        Dim paramfrontalalto As New SqlClient.SqlParameter("@frontalalto", SqlDbType.Float)
        paramfrontalalto.Value = frontalalto
        cmd.Parameters.Add(paramfrontalalto)

        Dim paramfrontalancho As New SqlClient.SqlParameter("@frontalancho", SqlDbType.Float)
        paramfrontalancho.Value = frontalancho
        cmd.Parameters.Add(paramfrontalancho)

        ' tipomarco and tipoplegable are plain Integers passed through as Int. No range check is
        ' made here, so any value the procedure rejects only fails on the server.
        Dim paramtipomarco As New SqlClient.SqlParameter("@tipomarco", SqlDbType.Int)
        paramtipomarco.Value = tipomarco
        cmd.Parameters.Add(paramtipomarco)

        Dim paramtipoplegable As New SqlClient.SqlParameter("@tipoplegable", SqlDbType.Int)
        paramtipoplegable.Value = tipoplegable
        cmd.Parameters.Add(paramtipoplegable)

        Dim paramplegablederechoalto As New SqlClient.SqlParameter("@plegablederechoalto", SqlDbType.Float)
        paramplegablederechoalto.Value = plegablederechoalto
        cmd.Parameters.Add(paramplegablederechoalto)

        Dim paramplegablederechoancho As New SqlClient.SqlParameter("@plegablederechoancho", SqlDbType.Float)
        paramplegablederechoancho.Value = plegablederechoancho
        cmd.Parameters.Add(paramplegablederechoancho)

        Dim paramplegableizquierdoalto As New SqlClient.SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
        paramplegableizquierdoalto.Value = plegableizquierdoalto
        cmd.Parameters.Add(paramplegableizquierdoalto)

        Dim paramplegableizquierdoancho As New SqlClient.SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
        paramplegableizquierdoancho.Value = plegableizquierdoancho
        cmd.Parameters.Add(paramplegableizquierdoancho)

        ' ruta is sent as NVarChar, so it can hold Unicode text such as a path with accented
        ' characters.
        Dim paramruta As New SqlClient.SqlParameter("@ruta", SqlDbType.NVarChar)
        paramruta.Value = ruta
        cmd.Parameters.Add(paramruta)

        Dim paramlateralfijoanguloalto As New SqlClient.SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
        paramlateralfijoanguloalto.Value = lateralfijoanguloalto
        cmd.Parameters.Add(paramlateralfijoanguloalto)

        Dim paramlateralfijoanguloancho As New SqlClient.SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
        paramlateralfijoanguloancho.Value = lateralfijoanguloancho
        cmd.Parameters.Add(paramlateralfijoanguloancho)

        Dim paramlateralfijofrontalalto As New SqlClient.SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
        paramlateralfijofrontalalto.Value = lateralfijofrontalalto
        cmd.Parameters.Add(paramlateralfijofrontalalto)

        Dim paramlateralfijofrontalancho As New SqlClient.SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
        paramlateralfijofrontalancho.Value = lateralfijofrontalancho
        cmd.Parameters.Add(paramlateralfijofrontalancho)

        ' The four pairs that follow repeat one pattern: a Char series with a Decimal number. Each
        ' pair is passed through unchanged, and the procedure alone decides how zero or empty
        ' values are treated.
        Dim paramserieticke As New SqlClient.SqlParameter("@serieticke", SqlDbType.Char)
        paramserieticke.Value = serieticke
        cmd.Parameters.Add(paramserieticke)

        Dim paramnumeroticke As New SqlClient.SqlParameter("@numeroticke", SqlDbType.Decimal)
        paramnumeroticke.Value = numeroticke
        cmd.Parameters.Add(paramnumeroticke)

        Dim paramserieoferta As New SqlClient.SqlParameter("@serieoferta", SqlDbType.Char)
        paramserieoferta.Value = serieoferta
        cmd.Parameters.Add(paramserieoferta)

        Dim paramnumerooferta As New SqlClient.SqlParameter("@numerooferta", SqlDbType.Decimal)
        paramnumerooferta.Value = numerooferta
        cmd.Parameters.Add(paramnumerooferta)

        Dim paramseriepedido As New SqlClient.SqlParameter("@seriepedido", SqlDbType.Char)
        paramseriepedido.Value = seriepedido
        cmd.Parameters.Add(paramseriepedido)

        Dim paramnumeropedido As New SqlClient.SqlParameter("@numeropedido", SqlDbType.Decimal)
        paramnumeropedido.Value = numeropedido
        cmd.Parameters.Add(paramnumeropedido)

        Dim paramseriealbaran As New SqlClient.SqlParameter("@seriealbaran", SqlDbType.Char)
        paramseriealbaran.Value = seriealbaran
        cmd.Parameters.Add(paramseriealbaran)

        Dim paramnumeroalbaran As New SqlClient.SqlParameter("@numeroalbaran", SqlDbType.Decimal)
        paramnumeroalbaran.Value = numeroalbaran
        cmd.Parameters.Add(paramnumeroalbaran)


        ' The name of a ReturnValue parameter is not sent to the server. It only has to match the
        ' lookup after execution, where the same name is used to read the result back.
        Dim retAns As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        retAns.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(retAns)
        Dim retorno As Integer
        Try
            ' ExecuteNonQuery runs the procedure, and the return-value parameter is only filled
            ' once it completes. Any SqlException raised here passes through the Finally block and
            ' reaches the caller without a message box.
            cmd.ExecuteNonQuery()

            ' The Int return value is narrowed with CShort and then widened into the Integer
            ' retorno. For example, a RETURN 7 gives 7, while a value outside the range -32768 to
            ' 32767, such as 40000, raises an OverflowException instead of being returned. A
            ' procedure that ends without an explicit RETURN yields 0.
            retorno = CShort(cmd.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' The connection is closed on every path, after the return value has been copied out
            ' or an error has been raised.
            cnn.Close()
            ' Dispose is called after Close, and only inside this Finally block, so it runs
            ' whether or not execution succeeded.
            cmd.Dispose()
        End Try
        ' This line is reached only when ExecuteNonQuery and the read of the return value both
        ' succeeded, so retorno always holds the procedure's own result and never its default of 0
        ' from an error path.
        Return retorno
    End Function

End Class
End Namespace
