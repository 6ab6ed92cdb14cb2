' Inserts detail lines through two SQL Server stored procedures: one adds a work-order line and
' the other adds a warehouse-entry line. Each call opens its own connection from the caller's
' connection string. Both methods follow the same path: open the connection, build a
' stored-procedure command, attach one typed input parameter per argument plus a return-value
' parameter, execute, and return the procedure's return code as the method result. The connection
' is closed in a Finally block, so it is released whether execution succeeds or throws. Nothing is
' shared between calls or between the two methods, so they can be called in any order.
Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' Adds one work-order line by running dbo.gestion_NuevoOrdenTrabajo2 and returns that
    ''' procedure's integer return code. After the connection string, each argument is copied
    ''' unchanged into one named parameter. The method does no checking of its own, so required
    ''' values, ranges and the meaning of the return code are all decided by the procedure. With
    ''' this many positional arguments of repeated types (many Double, Integer and String in a row),
    ''' a swapped argument compiles silently, so callers should be matched against this signature
    ''' argument by argument.
    ''' </summary>
    Public Function NuevoOrdenTrabajoL(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, _
    ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, _
    ByVal Comision2 As Double, ByVal Idpverde As Integer, ByVal Iva As Integer, ByVal Idalmacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, _
    ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Idtalla As Integer, _
    ByVal Idcolor As Integer, ByVal idmodelo As Integer, ByVal Idacabado As Integer, ByVal Idplaca As Integer, ByVal Suplemento As Double, ByVal Tipo As Integer, ByVal Cantidadb As Double, ByVal Idpartida As Integer, _
    ByVal Idincidencia As Integer, ByVal Peso As Double, ByVal Idembalaje As Integer, ByVal Descripcion2 As String, ByVal Observaciones As String, ByVal Idarticulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, _
    ByVal Idusuario As Integer, ByVal Fijo As Boolean, ByVal Marco As Boolean, ByVal lateralizquierdoalto As Double, ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, _
    ByVal frontalalto As Double, ByVal frontalancho As Double, ByVal tipomarco As Integer, ByVal tipoplegable As Integer, ByVal plegablederechoalto As Double, ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, _
    ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, ByVal lateralfijofrontalalto As Double, ByVal lateralfijofrontalancho As Double, _
    ByVal serieticke As String, ByVal numeroticke As Integer, ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, ByVal numeropedido As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer, _
    ByVal seriefactura As String, ByVal numerofactura As Integer) As Integer

        'Creamos la conexión
        Dim sqlConexion As New SqlClient.SqlConnection(CadenaConexion)
        ' Holds the procedure's return code. It is only returned when execution completes, because
        ' any exception from the execute step leaves the method before the final assignment runs.
        Dim CambioCadena As Integer
        'Creamos la instruccion de ejecucion(Comando) y le asignamos la conexión creada anteriormente
        Dim sqlComando As SqlClient.SqlCommand
        'Creamos los parametros de comando que usaremos
        Dim sqlParametro, sqlParametro2, sqlParametro3, sqlParametro4, sqlParametro5, sqlParametro6, _
        sqlParametro7, sqlParametro8, sqlParametro9, sqlParametro10, sqlParametro11, sqlParametro12, sqlParametro13, sqlParametro14, sqlParametro15, sqlParametro16, _
        sqlParametro17, sqlParametro18, sqlParametro19, sqlParametro20, sqlParametro21, sqlParametro22, sqlParametro23, sqlParametro24, sqlParametro25, sqlParametro26, _
        sqlParametro27, sqlParametro28, sqlParametro29, sqlParametro30, sqlParametro31, sqlParametro32, sqlParametro33, sqlParametro34, sqlParametro35, sqlParametro36, sqlParametro37, _
        sqlParametro38, sqlParametro39, sqlParametro40, sqlParametro41, sqlParametro42, sqlParametro43, sqlParametro44, sqlParametro45, sqlParametro46, sqlParametro47, sqlParametro48, _
        sqlParametro49, sqlParametro50, sqlParametro51, sqlParametro52, sqlParametro53, sqlParametro54, sqlParametro55, sqlParametro56, sqlParametro57, sqlParametro58, sqlParametro59, sqlParametro60, sqlParametro61, _
        sqlParametro62, sqlParametro63, sqlParametro64, sqlParametro65, sqlParametro66, sqlParametro67, sqlParametro68, sqlParametro69, sqlParametro70, _
        sqlParametro71, sqlParametro72, sqlParametro73, sqlParametro74, sqlParametro75, sqlParametro76, sqlParametro77, sqlParametro78, sqlParametro79, sqlParametro80, sqlParametro81, sqlParametro82 As SqlClient.SqlParameter


        'Abrimos la conexión
        Try
            ' The connection is created just above and belongs to this call alone, so no other
            ' caller can have opened it or will close it.
            If sqlConexion.State <> ConnectionState.Open Then
                sqlConexion.Open()
            End If
        Catch prmEx As SqlClient.SqlException
            ' Throw with no argument rethrows the same SqlException with its original stack trace,
            ' so the caller still has to handle the failure after the user has seen the message.
            ' Only SqlException is caught here; other exception types from Open pass straight
            ' through with no message shown.
            MessageBox.Show(prmEx.Message)
            Throw
        End Try
        'Asignamos la conexión y el procedimiento almacenado a ejecutar
        sqlComando = New SqlClient.SqlCommand
        ' No transaction is attached to the command, so whether the insert is all-or-nothing
        ' depends only on what the procedure itself does.
        sqlComando.Connection = sqlConexion
        ' The concatenation yields dbo.gestion_NuevoOrdenTrabajo2. With
        ' CommandType.StoredProcedure, CommandText must be exactly a procedure name, not a SQL
        ' statement.
        sqlComando.CommandText = "dbo.gestion_" & "NuevoOrdenTrabajo2"
        'Indicamos el tipo
        sqlComando.CommandType = CommandType.StoredProcedure
        'Rellenamos cada uno de los parametros
        sqlParametro = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        sqlParametro.Value = Ejercicio
        sqlComando.Parameters.Add(sqlParametro)

        ' sqlParametro4 is assigned again later for @Dtolinea. The collection keeps its own
        ' reference to this object, so reusing the variable does not replace or remove @Idcentro.
        sqlParametro4 = New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        sqlParametro4.Value = Centro
        sqlComando.Parameters.Add(sqlParametro4)

        ' No size is set on this Char parameter, so SqlClient infers it from the length of the
        ' string passed. If the string is Nothing, the parameter is treated as not supplied: the
        ' procedure's default applies, or the call fails if the procedure has no default.
        sqlParametro9 = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        sqlParametro9.Value = Serie
        sqlComando.Parameters.Add(sqlParametro9)

        ' The Integer is sent as a decimal whose precision is inferred from the value, so for
        ' example 1234 arrives as decimal 1234 with no fractional part.
        sqlParametro12 = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        sqlParametro12.Value = Numero
        sqlComando.Parameters.Add(sqlParametro12)

        sqlParametro15 = New SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
        sqlParametro15.Value = Cliente
        sqlComando.Parameters.Add(sqlParametro15)

        sqlParametro20 = New SqlClient.SqlParameter("@Nli", SqlDbType.Decimal)
        sqlParametro20.Value = Nli
        sqlComando.Parameters.Add(sqlParametro20)

        sqlParametro27 = New SqlClient.SqlParameter("@Idarticulo", SqlDbType.Char)
        sqlParametro27.Value = Articulo
        sqlComando.Parameters.Add(sqlParametro27)

        sqlParametro28 = New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        sqlParametro28.Value = Descripcion
        sqlComando.Parameters.Add(sqlParametro28)

        sqlParametro29 = New SqlClient.SqlParameter("@Cantidad", SqlDbType.Float)
        sqlParametro29.Value = Cantidad
        sqlComando.Parameters.Add(sqlParametro29)

        ' The Double is converted to a decimal for the Money type, which keeps at most four
        ' decimal places.
        sqlParametro2 = New SqlClient.SqlParameter("@Precio", SqlDbType.Money)
        sqlParametro2.Value = Precio
        sqlComando.Parameters.Add(sqlParametro2)

        sqlParametro3 = New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
        sqlParametro3.Value = Dto
        sqlComando.Parameters.Add(sqlParametro3)

        ' The New creates a separate parameter for @Dtolinea. The @Idcentro object added earlier
        ' through this same variable stays in the collection unchanged.
        sqlParametro4 = New SqlClient.SqlParameter("@Dtolinea", SqlDbType.Float)
        sqlParametro4.Value = Dtolinea
        sqlComando.Parameters.Add(sqlParametro4)

        sqlParametro5 = New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
        sqlParametro5.Value = Comision1
        sqlComando.Parameters.Add(sqlParametro5)

        sqlParametro6 = New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
        sqlParametro6.Value = Comision2
        sqlComando.Parameters.Add(sqlParametro6)

        sqlParametro7 = New SqlClient.SqlParameter("@Idpverde", SqlDbType.Int)
        sqlParametro7.Value = Idpverde
        sqlComando.Parameters.Add(sqlParametro7)

        sqlParametro8 = New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        sqlParametro8.Value = Iva
        sqlComando.Parameters.Add(sqlParametro8)

        ' Reuses sqlParametro9, which already holds @Serie in the collection; both parameters are
        ' sent.
        sqlParametro9 = New SqlClient.SqlParameter("@Idalmacen", SqlDbType.Int)
        sqlParametro9.Value = Idalmacen
        sqlComando.Parameters.Add(sqlParametro9)

        sqlParametro10 = New SqlClient.SqlParameter("@Dtokilo", SqlDbType.Float)
        sqlParametro10.Value = Dtokilo
        sqlComando.Parameters.Add(sqlParametro10)

        sqlParametro11 = New SqlClient.SqlParameter("@Dtoeuros", SqlDbType.Money)
        sqlParametro11.Value = Dtoeuros
        sqlComando.Parameters.Add(sqlParametro11)

        sqlParametro13 = New SqlClient.SqlParameter("@Comisioneuros1", SqlDbType.Money)
        sqlParametro13.Value = Comisioneuros1
        sqlComando.Parameters.Add(sqlParametro13)

        sqlParametro14 = New SqlClient.SqlParameter("@Comisioneuros2", SqlDbType.Money)
        sqlParametro14.Value = Comisioneuros2
        sqlComando.Parameters.Add(sqlParametro14)

        sqlParametro15 = New SqlClient.SqlParameter("@Canservida", SqlDbType.Float)
        sqlParametro15.Value = Canservida
        sqlComando.Parameters.Add(sqlParametro15)

        ' Boolean maps to Bit, so True is sent as 1 and False as 0.
        sqlParametro16 = New SqlClient.SqlParameter("@Lineacompleta", SqlDbType.Bit)
        sqlParametro16.Value = Lineacompleta
        sqlComando.Parameters.Add(sqlParametro16)

        sqlParametro17 = New SqlClient.SqlParameter("@Cajas", SqlDbType.Int)
        sqlParametro17.Value = Cajas
        sqlComando.Parameters.Add(sqlParametro17)

        sqlParametro18 = New SqlClient.SqlParameter("@Largo", SqlDbType.Float)
        sqlParametro18.Value = Largo
        sqlComando.Parameters.Add(sqlParametro18)

        sqlParametro19 = New SqlClient.SqlParameter("@Ancho", SqlDbType.Float)
        sqlParametro19.Value = Ancho
        sqlComando.Parameters.Add(sqlParametro19)

        ' Reassigns the variable that held @Nli; @Nli itself stays bound because the collection
        ' holds that object.
        sqlParametro20 = New SqlClient.SqlParameter("@Alto", SqlDbType.Float)
        sqlParametro20.Value = Alto
        sqlComando.Parameters.Add(sqlParametro20)

        sqlParametro21 = New SqlClient.SqlParameter("@Nserie", SqlDbType.Char)
        sqlParametro21.Value = Nserie
        sqlComando.Parameters.Add(sqlParametro21)

        sqlParametro22 = New SqlClient.SqlParameter("@Idtalla", SqlDbType.Int)
        sqlParametro22.Value = Idtalla
        sqlComando.Parameters.Add(sqlParametro22)

        sqlParametro23 = New SqlClient.SqlParameter("@Idcolor", SqlDbType.Int)
        sqlParametro23.Value = Idcolor
        sqlComando.Parameters.Add(sqlParametro23)

        sqlParametro24 = New SqlClient.SqlParameter("@Idmodelo", SqlDbType.Int)
        sqlParametro24.Value = idmodelo
        sqlComando.Parameters.Add(sqlParametro24)

        sqlParametro25 = New SqlClient.SqlParameter("@Idacabado", SqlDbType.Int)
        sqlParametro25.Value = Idacabado
        sqlComando.Parameters.Add(sqlParametro25)

        sqlParametro26 = New SqlClient.SqlParameter("@Idplaca", SqlDbType.Int)
        sqlParametro26.Value = Idplaca
        sqlComando.Parameters.Add(sqlParametro26)

        ' sqlParametro27, 28 and 29 were first used for @Idarticulo, @Descripcion and @Cantidad.
        ' These three new objects are added alongside those, not in place of them.
        sqlParametro27 = New SqlClient.SqlParameter("@Suplemento", SqlDbType.Float)
        sqlParametro27.Value = Suplemento
        sqlComando.Parameters.Add(sqlParametro27)

        sqlParametro28 = New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        sqlParametro28.Value = Tipo
        sqlComando.Parameters.Add(sqlParametro28)

        sqlParametro29 = New SqlClient.SqlParameter("@Cantidadb", SqlDbType.Float)
        sqlParametro29.Value = Cantidadb
        sqlComando.Parameters.Add(sqlParametro29)

        sqlParametro30 = New SqlClient.SqlParameter("@Idpartida", SqlDbType.Int)
        sqlParametro30.Value = Idpartida
        sqlComando.Parameters.Add(sqlParametro30)

        sqlParametro31 = New SqlClient.SqlParameter("@Idincidencia", SqlDbType.Int)
        sqlParametro31.Value = Idincidencia
        sqlComando.Parameters.Add(sqlParametro31)

        sqlParametro32 = New SqlClient.SqlParameter("@Peso", SqlDbType.Float)
        sqlParametro32.Value = Peso
        sqlComando.Parameters.Add(sqlParametro32)

        sqlParametro33 = New SqlClient.SqlParameter("@Idembalaje", SqlDbType.Int)
        sqlParametro33.Value = Idembalaje
        sqlComando.Parameters.Add(sqlParametro33)

        ' Unlike @Descripcion, which is NVarChar, this and the next few text parameters are Char,
        ' which is non-Unicode. Characters outside the database code page may therefore be stored
        ' as substitutes.
        sqlParametro34 = New SqlClient.SqlParameter("@Descripcion2", SqlDbType.Char)
        sqlParametro34.Value = Descripcion2
        sqlComando.Parameters.Add(sqlParametro34)

        sqlParametro35 = New SqlClient.SqlParameter("@Observaciones", SqlDbType.Char)
        sqlParametro35.Value = Observaciones
        sqlComando.Parameters.Add(sqlParametro35)

        sqlParametro36 = New SqlClient.SqlParameter("@Idarticulo2", SqlDbType.Char)
        sqlParametro36.Value = Idarticulo2
        sqlComando.Parameters.Add(sqlParametro36)

        sqlParametro37 = New SqlClient.SqlParameter("@Seriedoc", SqlDbType.Char)
        sqlParametro37.Value = Seriedoc
        sqlComando.Parameters.Add(sqlParametro37)

        ' Follows the same pattern as @Serie and @Numero: a Char series paired with the Integer
        ' number sent as Decimal.
        sqlParametro38 = New SqlClient.SqlParameter("@Numerodoc", SqlDbType.Decimal)
        sqlParametro38.Value = Numerodoc
        sqlComando.Parameters.Add(sqlParametro38)

        sqlParametro39 = New SqlClient.SqlParameter("@Idusuario", SqlDbType.Int)
        sqlParametro39.Value = Idusuario
        sqlComando.Parameters.Add(sqlParametro39)

        sqlParametro40 = New SqlClient.SqlParameter("@Fijo", SqlDbType.Bit)
        sqlParametro40.Value = Fijo
        sqlComando.Parameters.Add(sqlParametro40)

        sqlParametro41 = New SqlClient.SqlParameter("@Marco", SqlDbType.Bit)
        sqlParametro41.Value = Marco
        sqlComando.Parameters.Add(sqlParametro41)

        sqlParametro42 = New SqlClient.SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
        sqlParametro42.Value = lateralizquierdoalto
        sqlComando.Parameters.Add(sqlParametro42)

        sqlParametro43 = New SqlClient.SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
        sqlParametro43.Value = lateralizquierdoancho
        sqlComando.Parameters.Add(sqlParametro43)

        sqlParametro44 = New SqlClient.SqlParameter("@lateralderechoalto", SqlDbType.Float)
        sqlParametro44.Value = lateralderechoalto
        sqlComando.Parameters.Add(sqlParametro44)

        sqlParametro45 = New SqlClient.SqlParameter("@lateralderechoancho", SqlDbType.Float)
        sqlParametro45.Value = lateralderechoancho
        sqlComando.Parameters.Add(sqlParametro45)

        sqlParametro46 = New SqlClient.SqlParameter("@frontalalto", SqlDbType.Float)
        sqlParametro46.Value = frontalalto
        sqlComando.Parameters.Add(sqlParametro46)

        sqlParametro47 = New SqlClient.SqlParameter("@frontalancho", SqlDbType.Float)
        sqlParametro47.Value = frontalancho
        sqlComando.Parameters.Add(sqlParametro47)

        sqlParametro48 = New SqlClient.SqlParameter("@tipomarco", SqlDbType.Int)
        sqlParametro48.Value = tipomarco
        sqlComando.Parameters.Add(sqlParametro48)

        sqlParametro49 = New SqlClient.SqlParameter("@tipoplegable", SqlDbType.Int)
        sqlParametro49.Value = tipoplegable
        sqlComando.Parameters.Add(sqlParametro49)

        sqlParametro50 = New SqlClient.SqlParameter("@plegablederechoalto", SqlDbType.Float)
        sqlParametro50.Value = plegablederechoalto
        sqlComando.Parameters.Add(sqlParametro50)

        sqlParametro51 = New SqlClient.SqlParameter("@plegablederechoancho", SqlDbType.Float)
        sqlParametro51.Value = plegablederechoancho
        sqlComando.Parameters.Add(sqlParametro51)

        sqlParametro52 = New SqlClient.SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
        sqlParametro52.Value = plegableizquierdoalto
        sqlComando.Parameters.Add(sqlParametro52)

        sqlParametro53 = New SqlClient.SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
        sqlParametro53.Value = plegableizquierdoancho
        sqlComando.Parameters.Add(sqlParametro53)

        ' ruta is NVarChar, so it keeps Unicode text, unlike the Char text parameters around it.
        sqlParametro54 = New SqlClient.SqlParameter("@ruta", SqlDbType.NVarChar)
        sqlParametro54.Value = ruta
        sqlComando.Parameters.Add(sqlParametro54)

        sqlParametro55 = New SqlClient.SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
        sqlParametro55.Value = lateralfijoanguloalto
        sqlComando.Parameters.Add(sqlParametro55)

        sqlParametro56 = New SqlClient.SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
        sqlParametro56.Value = lateralfijoanguloancho
        sqlComando.Parameters.Add(sqlParametro56)

        sqlParametro57 = New SqlClient.SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
        sqlParametro57.Value = lateralfijofrontalalto
        sqlComando.Parameters.Add(sqlParametro57)

        sqlParametro58 = New SqlClient.SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
        sqlParametro58.Value = lateralfijofrontalancho
        sqlComando.Parameters.Add(sqlParametro58)

        ' The serieticke/numeroticke through seriefactura/numerofactura pairs each repeat the Char
        ' series and Decimal number pattern used for @Serie and @Numero.
        sqlParametro59 = New SqlClient.SqlParameter("@serieticke", SqlDbType.Char)
        sqlParametro59.Value = serieticke
        sqlComando.Parameters.Add(sqlParametro59)

        sqlParametro60 = New SqlClient.SqlParameter("@numeroticke", SqlDbType.Decimal)
        sqlParametro60.Value = numeroticke
        sqlComando.Parameters.Add(sqlParametro60)

        sqlParametro61 = New SqlClient.SqlParameter("@serieoferta", SqlDbType.Char)
        sqlParametro61.Value = serieoferta
        sqlComando.Parameters.Add(sqlParametro61)

        sqlParametro62 = New SqlClient.SqlParameter("@numerooferta", SqlDbType.Decimal)
        sqlParametro62.Value = numerooferta
        sqlComando.Parameters.Add(sqlParametro62)

        sqlParametro63 = New SqlClient.SqlParameter("@seriepedido", SqlDbType.Char)
        sqlParametro63.Value = seriepedido
        sqlComando.Parameters.Add(sqlParametro63)

        sqlParametro64 = New SqlClient.SqlParameter("@numeropedido", SqlDbType.Decimal)
        sqlParametro64.Value = numeropedido
        sqlComando.Parameters.Add(sqlParametro64)

        sqlParametro65 = New SqlClient.SqlParameter("@seriealbaran", SqlDbType.Char)
        sqlParametro65.Value = seriealbaran
        sqlComando.Parameters.Add(sqlParametro65)

        sqlParametro66 = New SqlClient.SqlParameter("@numeroalbaran", SqlDbType.Decimal)
        sqlParametro66.Value = numeroalbaran
        sqlComando.Parameters.Add(sqlParametro66)

        sqlParametro67 = New SqlClient.SqlParameter("@seriefactura", SqlDbType.Char)
        sqlParametro67.Value = seriefactura
        sqlComando.Parameters.Add(sqlParametro67)

        sqlParametro68 = New SqlClient.SqlParameter("@numerofactura", SqlDbType.Decimal)
        sqlParametro68.Value = numerofactura
        sqlComando.Parameters.Add(sqlParametro68)

        'Definimos el parametro de retorno
        sqlParametro69 = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' A ReturnValue parameter receives the integer from the procedure's RETURN statement. Its
        ' Value is only filled after execution, and SQL Server returns 0 when a procedure ends
        ' without an explicit RETURN.
        sqlParametro69.Direction = ParameterDirection.ReturnValue
        sqlComando.Parameters.Add(sqlParametro69)
        ' ExecuteNonQuery's rows-affected count is discarded, since only the return code is used.
        ' CShort narrows that code to Short before it is stored in an Integer, so a code outside
        ' -32768 to 32767 raises OverflowException after the procedure has already run. Finally
        ' closes the connection on success and on any exception. Exceptions raised during
        ' execution reach the caller without the message box that is used for Open failures.
        Try
            'Ejecutamos la instruccion
            sqlComando.ExecuteNonQuery()
            'Recogemos los valores de salida
            CambioCadena = CShort(sqlComando.Parameters("@RETURN_VALUE").Value)
        Finally
            'Siempre hay que cerrar la conexión
            sqlConexion.Close()
        End Try
        'Devolvemos el valor
        NuevoOrdenTrabajoL = CambioCadena
    End Function

    'PARA NUEVO ENTRADA ALMACEN****************************************************************************************************************************************************
    Public Function NuevoEntradaAlmacenL(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal almacen As Integer, _
    ByVal Nli As Integer, ByVal fecha As Date, ByVal Articulo As String, ByVal Descripcion As String, ByVal CantidadP As Double, ByVal cantidadS As Double, ByVal Proveedor As Integer, ByVal precio As Double, ByVal tipo As Integer, _
    ByVal ejerDoc As Integer, ByVal CentroDoc As Integer, ByVal SerieDoc As String, ByVal numerodoc As Integer, ByVal cliente As Integer, ByVal talla As Integer, ByVal color As Integer, _
    ByVal modelo As Integer, ByVal placa As Integer, ByVal incidencia As Integer, ByVal observaciones As String, ByVal nserie As String, ByVal dto As Double, ByVal iva As Integer, _
    ByVal partida As Integer, ByVal embalaje As Integer, ByVal usuario As Integer) As Integer


        'Creamos la conexión
        Dim sqlConexion As New SqlClient.SqlConnection(CadenaConexion)
        ' Receives the return code of dbo.gestion_NuevoEntradaAlmacen2, which NuevoEntradaAlmacenL
        ' runs to add one warehouse-entry line. The method mirrors NuevoOrdenTrabajoL step for
        ' step with a shorter argument list. The same rules for a per-call connection, binding by
        ' name, Nothing strings, return-code narrowing and closing in Finally apply here.
        Dim CambioCadena As Integer
        'Creamos la instruccion de ejecucion(Comando) y le asignamos la conexión creada anteriormente
        Dim sqlComando As SqlClient.SqlCommand
        'Creamos los parametros de comando que usaremos
        Dim sqlParametro, sqlParametro2, sqlParametro3, sqlParametro4, sqlParametro5, sqlParametro6, _
        sqlParametro7, sqlParametro8, sqlParametro9, sqlParametro10, sqlParametro11, sqlParametro12, sqlParametro13, sqlParametro14, sqlParametro15, _
        sqlParametro16, sqlParametro17, sqlParametro18, sqlParametro19, sqlParametro20, sqlParametro21, sqlParametro22, sqlParametro23, sqlParametro24, _
        sqlParametro25, sqlParametro26, sqlParametro27, sqlParametro28, sqlParametro29, sqlParametro30, sqlParametro31, sqlParametro32, sqlParametro33 As SqlClient.SqlParameter
        'Abrimos la conexión
        Try
            ' A new connection is opened for every line, so inserting many lines means one open
            ' and close per call.
            If sqlConexion.State <> ConnectionState.Open Then
                sqlConexion.Open()
            End If
        Catch prmEx As SqlClient.SqlException
            ' The message is shown and the same SqlException is rethrown, so the caller must still
            ' handle it. Other exception types skip the message.
            MessageBox.Show(prmEx.Message)
            Throw
        End Try
        'Asignamos la conexión y el procedimiento almacenado a ejecutar
        sqlComando = New SqlClient.SqlCommand
        sqlComando.Connection = sqlConexion
        ' Resolves to dbo.gestion_NuevoEntradaAlmacen2. The name must match the procedure exactly
        ' for the StoredProcedure command type.
        sqlComando.CommandText = "dbo.gestion_" & "NuevoEntradaAlmacen2"
        'Indicamos el tipo
        sqlComando.CommandType = CommandType.StoredProcedure
        'Rellenamos cada uno de los parametros
        sqlParametro = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        sqlParametro.Value = Ejercicio
        sqlComando.Parameters.Add(sqlParametro)

        ' sqlParametro17 is assigned again later for @observaciones. Each New makes a separate
        ' object, so @Idcentro stays in the collection.
        sqlParametro17 = New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        sqlParametro17.Value = Centro
        sqlComando.Parameters.Add(sqlParametro17)

        ' sqlParametro22 is reused later for @idembalaje. Both parameters are added and sent.
        sqlParametro22 = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        sqlParametro22.Value = Serie
        sqlComando.Parameters.Add(sqlParametro22)

        ' As in the work-order method, the Integer document number is sent as a Decimal parameter.
        sqlParametro27 = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        sqlParametro27.Value = Numero
        sqlComando.Parameters.Add(sqlParametro27)

        sqlParametro28 = New SqlClient.SqlParameter("@idalmacen", SqlDbType.Int)
        sqlParametro28.Value = almacen
        sqlComando.Parameters.Add(sqlParametro28)

        sqlParametro29 = New SqlClient.SqlParameter("@Nli", SqlDbType.Decimal)
        sqlParametro29.Value = Nli
        sqlComando.Parameters.Add(sqlParametro29)

        ' SqlDbType.DateTime only accepts dates from 1753-01-01 through 9999-12-31. An unset Date
        ' (Nothing, which is 01/01/0001) makes execution fail with a date overflow instead of
        ' inserting. The time part is sent too and is rounded to the type's roughly 3 ms steps.
        sqlParametro30 = New SqlClient.SqlParameter("@fecha", SqlDbType.DateTime)
        sqlParametro30.Value = fecha
        sqlComando.Parameters.Add(sqlParametro30)

        ' Here the article code is NVarChar, while the work-order method sends its @Idarticulo as
        ' Char.
        sqlParametro32 = New SqlClient.SqlParameter("@idarticulo", SqlDbType.NVarChar)
        sqlParametro32.Value = Articulo
        sqlComando.Parameters.Add(sqlParametro32)

        sqlParametro33 = New SqlClient.SqlParameter("@descripcion", SqlDbType.NVarChar)
        sqlParametro33.Value = Descripcion
        sqlComando.Parameters.Add(sqlParametro33)

        ' Both quantities are Double sent as Float, so their values pass to the server without
        ' rounding.
        sqlParametro2 = New SqlClient.SqlParameter("@Cantidadpedida", SqlDbType.Float)
        sqlParametro2.Value = CantidadP
        sqlComando.Parameters.Add(sqlParametro2)

        sqlParametro3 = New SqlClient.SqlParameter("@Cantidadservida", SqlDbType.Float)
        sqlParametro3.Value = cantidadS
        sqlComando.Parameters.Add(sqlParametro3)

        ' The Integer supplier id is sent as Decimal, like @idcliente further down.
        sqlParametro4 = New SqlClient.SqlParameter("@idproveedor", SqlDbType.Decimal)
        sqlParametro4.Value = Proveedor
        sqlComando.Parameters.Add(sqlParametro4)

        ' Money keeps at most four decimal places of the Double price.
        sqlParametro5 = New SqlClient.SqlParameter("@Precio", SqlDbType.Money)
        sqlParametro5.Value = precio
        sqlComando.Parameters.Add(sqlParametro5)

        sqlParametro6 = New SqlClient.SqlParameter("@tipo", SqlDbType.Int)
        sqlParametro6.Value = tipo
        sqlComando.Parameters.Add(sqlParametro6)

        ' EjerDoc, CentroDoc, SerieDoc and NumeroDoc reuse the same types as this entry's own
        ' Ejercicio, Idcentro, Serie and Numero parameters.
        sqlParametro7 = New SqlClient.SqlParameter("@EjerDoc", SqlDbType.Int)
        sqlParametro7.Value = ejerDoc
        sqlComando.Parameters.Add(sqlParametro7)

        sqlParametro8 = New SqlClient.SqlParameter("@CentroDoc", SqlDbType.Int)
        sqlParametro8.Value = CentroDoc
        sqlComando.Parameters.Add(sqlParametro8)

        sqlParametro9 = New SqlClient.SqlParameter("@SerieDoc", SqlDbType.Char)
        sqlParametro9.Value = SerieDoc
        sqlComando.Parameters.Add(sqlParametro9)

        sqlParametro10 = New SqlClient.SqlParameter("@NumeroDoc", SqlDbType.Decimal)
        sqlParametro10.Value = numerodoc
        sqlComando.Parameters.Add(sqlParametro10)

        ' cliente is sent as Decimal, the same as @Idcliente in the work-order method.
        sqlParametro11 = New SqlClient.SqlParameter("@idcliente", SqlDbType.Decimal)
        sqlParametro11.Value = cliente
        sqlComando.Parameters.Add(sqlParametro11)

        sqlParametro12 = New SqlClient.SqlParameter("@idtalla", SqlDbType.Int)
        sqlParametro12.Value = talla
        sqlComando.Parameters.Add(sqlParametro12)

        sqlParametro13 = New SqlClient.SqlParameter("@idcolor", SqlDbType.Int)
        sqlParametro13.Value = color
        sqlComando.Parameters.Add(sqlParametro13)

        sqlParametro14 = New SqlClient.SqlParameter("@idmodelo", SqlDbType.Int)
        sqlParametro14.Value = modelo
        sqlComando.Parameters.Add(sqlParametro14)

        sqlParametro15 = New SqlClient.SqlParameter("@idplaca", SqlDbType.Int)
        sqlParametro15.Value = placa
        sqlComando.Parameters.Add(sqlParametro15)

        sqlParametro16 = New SqlClient.SqlParameter("@idincidencia", SqlDbType.Int)
        sqlParametro16.Value = incidencia
        sqlComando.Parameters.Add(sqlParametro16)

        ' Observations go as NVarChar here, while the work-order method sends them as Char.
        sqlParametro17 = New SqlClient.SqlParameter("@observaciones", SqlDbType.NVarChar)
        sqlParametro17.Value = observaciones
        sqlComando.Parameters.Add(sqlParametro17)

        ' nserie is NVarChar here but Char in the work-order method. A Nothing value leaves the
        ' parameter unsupplied, so the procedure's default applies.
        sqlParametro18 = New SqlClient.SqlParameter("@nserie", SqlDbType.NVarChar)
        sqlParametro18.Value = nserie
        sqlComando.Parameters.Add(sqlParametro18)

        ' dto is a Float percentage-style value passed straight through. No check on its range is
        ' made before sending.
        sqlParametro19 = New SqlClient.SqlParameter("@dto", SqlDbType.Float)
        sqlParametro19.Value = dto
        sqlComando.Parameters.Add(sqlParametro19)

        sqlParametro20 = New SqlClient.SqlParameter("@iva", SqlDbType.Int)
        sqlParametro20.Value = iva
        sqlComando.Parameters.Add(sqlParametro20)

        sqlParametro21 = New SqlClient.SqlParameter("@idpartida", SqlDbType.Int)
        sqlParametro21.Value = partida
        sqlComando.Parameters.Add(sqlParametro21)

        sqlParametro22 = New SqlClient.SqlParameter("@idembalaje", SqlDbType.Int)
        sqlParametro22.Value = embalaje
        sqlComando.Parameters.Add(sqlParametro22)

        sqlParametro23 = New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
        sqlParametro23.Value = usuario
        sqlComando.Parameters.Add(sqlParametro23)

        ' Receives the procedure's RETURN integer after execution, or 0 if the procedure ends
        ' without an explicit RETURN.
        sqlParametro24 = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        sqlParametro24.Direction = ParameterDirection.ReturnValue
        sqlComando.Parameters.Add(sqlParametro24)
        ' The execute, CShort narrowing and Finally close behave exactly as in NuevoOrdenTrabajoL.
        ' A return code outside the Short range throws OverflowException after the insert has run.
        ' The connection is closed on every path, including failures during execution.
        Try
            'Ejecutamos la instruccion
            sqlComando.ExecuteNonQuery()
            'Recogemos los valores de salida
            CambioCadena = CShort(sqlComando.Parameters("@RETURN_VALUE").Value)
        Finally
            'Siempre hay que cerrar la conexión
            sqlConexion.Close()
        End Try
        'Devolvemos el valor
        NuevoEntradaAlmacenL = CambioCadena
    End Function

End Class
End Namespace
