' Calls the SQL Server stored procedure dbo.gestion_NuevoPresupuestoVentas2 once and returns the
' integer that the procedure passes back with RETURN. NuevoPresupuestoVentasL opens its own
' connection from the given connection string and builds a stored-procedure command. It adds one
' typed input parameter for each argument, plus a return-value slot, then runs the command and
' closes the connection before it returns. No state is shared between calls, because every call
' creates, uses and releases its own connection and command, so calls need no particular order.
' Which rows the procedure writes, and what its return value means, is decided in the database.
Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' Every argument is forwarded unchanged as a typed parameter, with no checks or defaults
    ''' applied here, so any range or consistency rule on these values has to be enforced by the
    ''' caller or by the procedure. The result is the procedure's return status after it has been
    ''' narrowed through Short.
    ''' </summary>
    Function NuevoPresupuestoVentasL(ByVal CadenaConexion As String, _
                               ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, _
                               ByVal Cliente As Integer, ByVal Nli As Integer, _
                               ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, _
                                 ByVal Dtolinea As Double, ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Idpverde As Integer, _
                                ByVal Iva As Integer, ByVal Idalmacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, _
                                ByVal Comisioneuros2 As Double, ByVal Canservida As Double, _
                                 ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Idtalla As Integer, _
                                 ByVal Idcolor As Integer, ByVal idmodelo As Integer, ByVal Idacabado As Integer, ByVal Idplaca As Integer, ByVal Suplemento As Double, ByVal Tipo As Integer, _
                                 ByVal Cantidadb As Double, ByVal Idpartida As Integer, ByVal Idincidencia As Integer, ByVal Peso As Double, ByVal Idembalaje As Integer, ByVal Descripcion2 As String, _
                                 ByVal Observaciones As String, ByVal Idarticulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, ByVal Idusuario As Integer, ByVal Fijo As Boolean, _
                                   ByVal Marco As Boolean, ByVal lateralizquierdoalto As Double, ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, _
                                   ByVal frontalalto As Double, ByVal frontalancho As Double, ByVal tipomarco As Integer, ByVal tipoplegable As Integer, ByVal plegablederechoalto As Double, ByVal plegablederechoancho As Double, _
                                   ByVal plegableizquierdoalto As Double, ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, _
                                   ByVal lateralfijofrontalalto As Double, ByVal lateralfijofrontalancho As Double, ByVal serieticke As String, ByVal numeroticke As Integer, ByVal seriepedido As String, ByVal numeropedido As Integer, _
                                    ByVal seriealbaran As String, ByVal numeroalbaran As Integer, ByVal seriefactura As String, ByVal numerofactura As Integer) As Integer


        ' A fresh connection is built on each call. Closing it at the end hands it back to the
        ' ADO.NET pool, so repeated calls with the same string usually avoid a full reconnect.
        Dim MiConex1 As New SqlClient.SqlConnection(CadenaConexion)

        Dim NuevaAcept As Integer

        ' Only a SqlException from Open is caught. The user sees its message, and it is then passed
        ' on to the caller. Any other exception type from Open reaches the caller directly.
        Try
            ' For a connection created two lines above, the state check always finds it closed, so
            ' Open always runs.
            If MiConex1.State <> ConnectionState.Open Then MiConex1.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            ' Throw with no argument keeps the original stack trace of the SqlException.
            Throw
        End Try
        Dim Comando1 As New SqlClient.SqlCommand
        Comando1.Connection = MiConex1
        ' The procedure must exist under this schema-qualified name and must declare every
        ' parameter added below, or ExecuteNonQuery raises a SqlException.
        Comando1.CommandText = "dbo.gestion_NuevoPresupuestoVentas2"
        ' As a stored-procedure call, parameters are matched by name and not by position. The
        ' order of the Add calls below therefore need not follow the procedure's declaration
        ' order, but each name must match one the procedure declares.
        Comando1.CommandType = CommandType.StoredProcedure


        Dim PEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        PEjercicio.Value = Ejercicio
        Comando1.Parameters.Add(PEjercicio)

        Dim PCentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        PCentro.Value = Centro
        Comando1.Parameters.Add(PCentro)

        ' No Size is given, so the length is taken from the value. If a string argument is
        ' Nothing, the value is Nothing rather than DBNull, so the parameter counts as not
        ' supplied: the procedure's default applies, or the call fails if it has none.
        Dim PSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        PSerie.Value = Serie
        Comando1.Parameters.Add(PSerie)

        ' The Integer argument goes out as a Decimal. Whole numbers convert exactly, so 1234
        ' arrives as 1234 with no fractional part.
        Dim PNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        PNumero.Value = Numero
        Comando1.Parameters.Add(PNumero)

        ' The client id is also sent as Decimal even though it arrives as Integer. The same
        ' applies to @Nli just below.
        Dim PCliente As New SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
        PCliente.Value = Cliente
        Comando1.Parameters.Add(PCliente)

        Dim PNLI As New SqlClient.SqlParameter("@Nli", SqlDbType.Decimal)
        PNLI.Value = Nli
        Comando1.Parameters.Add(PNLI)

        Dim PArticulo As New SqlClient.SqlParameter("@Idarticulo", SqlDbType.Char)
        PArticulo.Value = Articulo
        Comando1.Parameters.Add(PArticulo)

        ' NVarChar keeps Unicode text intact, unlike the Char parameters used for most other
        ' strings in this method.
        Dim PDescripcion As New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        PDescripcion.Value = Descripcion
        Comando1.Parameters.Add(PDescripcion)

        ' Float is SQL Server's 8-byte floating type, which matches a .NET Double, so quantities
        ' pass through without loss.
        Dim PCantidad As New SqlClient.SqlParameter("@Cantidad", SqlDbType.Float)
        PCantidad.Value = Cantidad
        Comando1.Parameters.Add(PCantidad)

        ' Money holds only four decimal places, so a Double such as 12.345678 reaches the
        ' procedure with just four decimals kept. @Dtoeuros, @Comisioneuros1 and @Comisioneuros2
        ' follow the same rule.
        Dim PPrecio As New SqlClient.SqlParameter("@Precio", SqlDbType.Money)
        PPrecio.Value = Precio
        Comando1.Parameters.Add(PPrecio)

        ' The percentage-style discount and commission values use Float instead of Money, so their
        ' full Double precision is kept.
        Dim PDto As New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
        PDto.Value = Dto
        Comando1.Parameters.Add(PDto)

        Dim PDtolinea As New SqlClient.SqlParameter("@Dtolinea", SqlDbType.Float)
        PDtolinea.Value = Dtolinea
        Comando1.Parameters.Add(PDtolinea)

        Dim PComision1 As New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
        PComision1.Value = Comision1
        Comando1.Parameters.Add(PComision1)

        Dim PComision2 As New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
        PComision2.Value = Comision2
        Comando1.Parameters.Add(PComision2)

        Dim PIdpverde As New SqlClient.SqlParameter("@Idpverde", SqlDbType.Int)
        PIdpverde.Value = Idpverde
        Comando1.Parameters.Add(PIdpverde)

        Dim PIva As New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        PIva.Value = Iva
        Comando1.Parameters.Add(PIva)

        Dim PIdalmacen As New SqlClient.SqlParameter("@Idalmacen", SqlDbType.Int)
        PIdalmacen.Value = Idalmacen
        Comando1.Parameters.Add(PIdalmacen)

        Dim PDtokilo As New SqlClient.SqlParameter("@Dtokilo", SqlDbType.Float)
        PDtokilo.Value = Dtokilo
        Comando1.Parameters.Add(PDtokilo)

        Dim PDtoeuros As New SqlClient.SqlParameter("@Dtoeuros", SqlDbType.Money)
        PDtoeuros.Value = Dtoeuros
        Comando1.Parameters.Add(PDtoeuros)

        Dim PComisioneuros1 As New SqlClient.SqlParameter("@Comisioneuros1", SqlDbType.Money)
        PComisioneuros1.Value = Comisioneuros1
        Comando1.Parameters.Add(PComisioneuros1)

        Dim PComisioneuros2 As New SqlClient.SqlParameter("@Comisioneuros2", SqlDbType.Money)
        PComisioneuros2.Value = Comisioneuros2
        Comando1.Parameters.Add(PComisioneuros2)

        Dim PCanservida As New SqlClient.SqlParameter("@Canservida", SqlDbType.Float)
        PCanservida.Value = Canservida
        Comando1.Parameters.Add(PCanservida)

        ' A Boolean is sent as Bit, with True as 1 and False as 0. @Fijo and @Marco further down
        ' follow the same mapping.
        Dim PLineacompleta As New SqlClient.SqlParameter("@Lineacompleta", SqlDbType.Bit)
        PLineacompleta.Value = Lineacompleta
        Comando1.Parameters.Add(PLineacompleta)

        ' The box count is a plain Int. A Double would not fit here without a conversion by the
        ' caller.
        Dim PCajas As New SqlClient.SqlParameter("@Cajas", SqlDbType.Int)
        PCajas.Value = Cajas
        Comando1.Parameters.Add(PCajas)

        Dim PLargo As New SqlClient.SqlParameter("@Largo", SqlDbType.Float)
        PLargo.Value = Largo
        Comando1.Parameters.Add(PLargo)

        Dim PAncho As New SqlClient.SqlParameter("@Ancho", SqlDbType.Float)
        PAncho.Value = Ancho
        Comando1.Parameters.Add(PAncho)

        Dim PAlto As New SqlClient.SqlParameter("@Alto", SqlDbType.Float)
        PAlto.Value = Alto
        Comando1.Parameters.Add(PAlto)

        ' This is another non-Unicode Char value whose length comes from the string that is passed
        ' in.
        Dim PNserie As New SqlClient.SqlParameter("@Nserie", SqlDbType.Char)
        PNserie.Value = Nserie
        Comando1.Parameters.Add(PNserie)

        Dim PIdtalla As New SqlClient.SqlParameter("@Idtalla", SqlDbType.Int)
        PIdtalla.Value = Idtalla
        Comando1.Parameters.Add(PIdtalla)

        Dim PIdcolor As New SqlClient.SqlParameter("@Idcolor", SqlDbType.Int)
        PIdcolor.Value = Idcolor
        Comando1.Parameters.Add(PIdcolor)

        Dim PIdmodelo As New SqlClient.SqlParameter("@Idmodelo", SqlDbType.Int)
        PIdmodelo.Value = idmodelo
        Comando1.Parameters.Add(PIdmodelo)

        Dim PIdacabado As New SqlClient.SqlParameter("@Idacabado", SqlDbType.Int)
        PIdacabado.Value = Idacabado
        Comando1.Parameters.Add(PIdacabado)

        Dim PIdplaca As New SqlClient.SqlParameter("@Idplaca", SqlDbType.Int)
        PIdplaca.Value = Idplaca
        Comando1.Parameters.Add(PIdplaca)

        Dim PSuplemento As New SqlClient.SqlParameter("@Suplemento", SqlDbType.Float)
        PSuplemento.Value = Suplemento
        Comando1.Parameters.Add(PSuplemento)

        Dim PTipo As New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        PTipo.Value = Tipo
        Comando1.Parameters.Add(PTipo)

        ' @Cantidadb is a second Float quantity, sent alongside @Cantidad and @Canservida with the
        ' same full precision.
        Dim PCantidadb As New SqlClient.SqlParameter("@Cantidadb", SqlDbType.Float)
        PCantidadb.Value = Cantidadb
        Comando1.Parameters.Add(PCantidadb)

        Dim PIdpartida As New SqlClient.SqlParameter("@Idpartida", SqlDbType.Int)
        PIdpartida.Value = Idpartida
        Comando1.Parameters.Add(PIdpartida)

        Dim PIdincidencia As New SqlClient.SqlParameter("@Idincidencia", SqlDbType.Int)
        PIdincidencia.Value = Idincidencia
        Comando1.Parameters.Add(PIdincidencia)

        Dim PPeso As New SqlClient.SqlParameter("@Peso", SqlDbType.Float)
        PPeso.Value = Peso
        Comando1.Parameters.Add(PPeso)

        Dim PIdembalaje As New SqlClient.SqlParameter("@Idembalaje", SqlDbType.Int)
        PIdembalaje.Value = Idembalaje
        Comando1.Parameters.Add(PIdembalaje)

        ' @Descripcion2 and @Observaciones are sent as Char, which is non-Unicode. Characters
        ' outside the database code page may not survive, even though the same text would survive
        ' in @Descripcion.
        Dim PDescripcion2 As New SqlClient.SqlParameter("@Descripcion2", SqlDbType.Char)
        PDescripcion2.Value = Descripcion2
        Comando1.Parameters.Add(PDescripcion2)

        Dim PObservaciones As New SqlClient.SqlParameter("@Observaciones", SqlDbType.Char)
        PObservaciones.Value = Observaciones
        Comando1.Parameters.Add(PObservaciones)

        Dim PIdarticulo2 As New SqlClient.SqlParameter("@Idarticulo2", SqlDbType.Char)
        PIdarticulo2.Value = Idarticulo2
        Comando1.Parameters.Add(PIdarticulo2)

        ' @Seriedoc and @Numerodoc follow the same Char series and Decimal number pattern as
        ' @Serie and @Numero.
        Dim PSeriedoc As New SqlClient.SqlParameter("@Seriedoc", SqlDbType.Char)
        PSeriedoc.Value = Seriedoc
        Comando1.Parameters.Add(PSeriedoc)

        Dim PNumerodoc As New SqlClient.SqlParameter("@Numerodoc", SqlDbType.Decimal)
        PNumerodoc.Value = Numerodoc
        Comando1.Parameters.Add(PNumerodoc)

        Dim PIdusuario As New SqlClient.SqlParameter("@Idusuario", SqlDbType.Int)
        PIdusuario.Value = Idusuario
        Comando1.Parameters.Add(PIdusuario)

        Dim PFijo As New SqlClient.SqlParameter("@Fijo", SqlDbType.Bit)
        PFijo.Value = Fijo
        Comando1.Parameters.Add(PFijo)

        Dim PMarco As New SqlClient.SqlParameter("@Marco", SqlDbType.Bit)
        PMarco.Value = Marco
        Comando1.Parameters.Add(PMarco)

        ' All of these measurement arguments are Doubles sent as Float, so they keep full
        ' precision. A zero value is passed on as 0, not as NULL.
        Dim PLateralizquierdoalto As New SqlClient.SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
        PLateralizquierdoalto.Value = lateralizquierdoalto
        Comando1.Parameters.Add(PLateralizquierdoalto)

        Dim PLateralizquierdoancho As New SqlClient.SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
        PLateralizquierdoancho.Value = lateralizquierdoancho
        Comando1.Parameters.Add(PLateralizquierdoancho)

        Dim PLateralderechoalto As New SqlClient.SqlParameter("@lateralderechoalto", SqlDbType.Float)
        PLateralderechoalto.Value = lateralderechoalto
        Comando1.Parameters.Add(PLateralderechoalto)

        Dim PLateralderechoancho As New SqlClient.SqlParameter("@lateralderechoancho", SqlDbType.Float)
        PLateralderechoancho.Value = lateralderechoancho
        Comando1.Parameters.Add(PLateralderechoancho)

        Dim PFrontalalto As New SqlClient.SqlParameter("@frontalalto", SqlDbType.Float)
        PFrontalalto.Value = frontalalto
        Comando1.Parameters.Add(PFrontalalto)

        Dim PFrontalancho As New SqlClient.SqlParameter("@frontalancho", SqlDbType.Float)
        PFrontalancho.Value = frontalancho
        Comando1.Parameters.Add(PFrontalancho)

        ' @tipomarco and @tipoplegable are Int codes. Any mapping from code to meaning is left to
        ' the procedure.
        Dim PTipomarco As New SqlClient.SqlParameter("@tipomarco", SqlDbType.Int)
        PTipomarco.Value = tipomarco
        Comando1.Parameters.Add(PTipomarco)

        Dim PTipoplegable As New SqlClient.SqlParameter("@tipoplegable", SqlDbType.Int)
        PTipoplegable.Value = tipoplegable
        Comando1.Parameters.Add(PTipoplegable)

        Dim PPlegablederechoalto As New SqlClient.SqlParameter("@plegablederechoalto", SqlDbType.Float)
        PPlegablederechoalto.Value = plegablederechoalto
        Comando1.Parameters.Add(PPlegablederechoalto)

        Dim PPlegablederechoancho As New SqlClient.SqlParameter("@plegablederechoancho", SqlDbType.Float)
        PPlegablederechoancho.Value = plegablederechoancho
        Comando1.Parameters.Add(PPlegablederechoancho)

        Dim PPlegableizquierdoalto As New SqlClient.SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
        PPlegableizquierdoalto.Value = plegableizquierdoalto
        Comando1.Parameters.Add(PPlegableizquierdoalto)

        Dim PPlegableizquierdoancho As New SqlClient.SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
        PPlegableizquierdoancho.Value = plegableizquierdoancho
        Comando1.Parameters.Add(PPlegableizquierdoancho)

        ' @ruta is NVarChar, like @Descripcion, so a path containing non-ASCII characters reaches
        ' the database unchanged.
        Dim PRuta As New SqlClient.SqlParameter("@ruta", SqlDbType.NVarChar)
        PRuta.Value = ruta
        Comando1.Parameters.Add(PRuta)

        Dim PLateralfijoanguloalto As New SqlClient.SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
        PLateralfijoanguloalto.Value = lateralfijoanguloalto
        Comando1.Parameters.Add(PLateralfijoanguloalto)

        Dim PLateralfijoanguloancho As New SqlClient.SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
        PLateralfijoanguloancho.Value = lateralfijoanguloancho
        Comando1.Parameters.Add(PLateralfijoanguloancho)

        Dim PLateralfijofrontalalto As New SqlClient.SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
        PLateralfijofrontalalto.Value = lateralfijofrontalalto
        Comando1.Parameters.Add(PLateralfijofrontalalto)

        Dim PLateralfijofrontalancho As New SqlClient.SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
        PLateralfijofrontalancho.Value = lateralfijofrontalancho
        Comando1.Parameters.Add(PLateralfijofrontalancho)

        ' The four document references that follow each pair a Char series with a Decimal number.
        ' The variable names here differ from the parameter names, but only the string given to
        ' SqlParameter reaches the procedure.
        Dim PSerietiquet As New SqlClient.SqlParameter("@serieticke", SqlDbType.Char)
        PSerietiquet.Value = serieticke
        Comando1.Parameters.Add(PSerietiquet)

        Dim PNumeroticket As New SqlClient.SqlParameter("@numeroticke", SqlDbType.Decimal)
        PNumeroticket.Value = numeroticke
        Comando1.Parameters.Add(PNumeroticket)

        Dim PSeriepedido As New SqlClient.SqlParameter("@seriepedido", SqlDbType.Char)
        PSeriepedido.Value = seriepedido
        Comando1.Parameters.Add(PSeriepedido)

        Dim PNumeropedido As New SqlClient.SqlParameter("@numeropedido", SqlDbType.Decimal)
        PNumeropedido.Value = numeropedido
        Comando1.Parameters.Add(PNumeropedido)

        Dim PSeriealbaran As New SqlClient.SqlParameter("@seriealbaran", SqlDbType.Char)
        PSeriealbaran.Value = seriealbaran
        Comando1.Parameters.Add(PSeriealbaran)

        Dim PNumeroalbaran As New SqlClient.SqlParameter("@numeroalbaran", SqlDbType.Decimal)
        PNumeroalbaran.Value = numeroalbaran
        Comando1.Parameters.Add(PNumeroalbaran)

        Dim PSeriefactura As New SqlClient.SqlParameter("@seriefactura", SqlDbType.Char)
        PSeriefactura.Value = seriefactura
        Comando1.Parameters.Add(PSeriefactura)

        Dim PNumerofactura As New SqlClient.SqlParameter("@numerofactura", SqlDbType.Decimal)
        PNumerofactura.Value = numerofactura
        Comando1.Parameters.Add(PNumerofactura)


        ' With ReturnValue direction, this slot receives the integer from the procedure's RETURN
        ' statement, and a procedure that ends without RETURN gives 0. The name is never sent to
        ' the server; it is only the key used to read the value back below.
        Dim pflag As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        pflag.Direction = ParameterDirection.ReturnValue
        Comando1.Parameters.Add(pflag)

        Try
            ' The count of affected rows that ExecuteNonQuery returns is discarded. Only the
            ' return status is used, and SqlClient fills it in once execution has finished. A
            ' SqlException raised here goes straight to the caller, with no message box, unlike a
            ' failure in Open.
            Comando1.ExecuteNonQuery()
            ' CShort narrows the status to Short and then widens it back to Integer. A return of 5
            ' gives 5, but a return of 40000 raises an OverflowException, which is still inside
            ' the Try block, so the Finally block still closes the connection.
            NuevaAcept = CShort(Comando1.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' This Finally block runs whether execution succeeds or throws, so the connection is
            ' closed and the command is disposed on both paths.
            MiConex1.Close()
            Comando1.Dispose()
        End Try
        ' The caller receives the procedure's status code. Its meaning is defined by
        ' dbo.gestion_NuevoPresupuestoVentas2.
        Return NuevaAcept

    End Function

End Class
End Namespace
