Imports System.Data.SqlClient

Namespace Datos

Partial Public Class Modifica

    ''' <summary>
    ''' Sends one contract line, identified by Ejercicio, Centro, Serie, Numero and Nli, to
    ''' dbo.gestion_ActualizaContrato2 and returns the procedure's result code. All arguments are
    ''' required and go out as given.
    ''' </summary>
    Public Function ActualizaContrato2(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Pverde As Integer, ByVal Iva As Integer, ByVal Almacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Talla As Integer, ByVal Color As Integer, ByVal Modelo As Integer, ByVal Acabado As Integer, ByVal Placa As Integer, ByVal Suplemento As Double, ByVal Tipo As Integer, ByVal Cantidadb As Double, ByVal Partida As Integer, ByVal Incidencia As Integer, ByVal Peso As Double, ByVal Embalaje As Integer, ByVal Descripcion2 As String, ByVal Observaciones As String, ByVal Articulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, ByVal Usuario As Integer, ByVal Fijo As Boolean, ByVal Marco As Boolean, ByVal ruta As String, ByVal serieticke As String, ByVal numeroticke As Integer, ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, _
    ByVal numeropedido As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer) As Integer

        ' Each call opens its own connection from the given string and closes it before returning,
        ' so no transaction spans two of these updates. With default pooling the physical
        ' connection is reused between calls.
        Dim cn As New SqlConnection(CadenaConexion)
        ' RETURN_VALUE starts at 0, but it is only returned after the CShort assignment below
        ' succeeds. Any exception from the command or from the conversion leaves through the
        ' Finally, so a failed run never hands the caller a default 0.
        Dim RETURN_VALUE As Integer
        Dim comando As SqlCommand
        ' This one variable holds @Ejercicio first and @Precio later. Add stores the parameter
        ' object itself, so pointing the variable at a new parameter afterwards leaves the first
        ' one in the collection as it was.
        Dim parameter As SqlParameter


        ' A newly constructed SqlConnection is Closed, so this check always leads to Open here. A
        ' malformed connection string fails earlier, in the constructor, outside this Try, and
        ' reaches the caller without a message box.
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch exSql As SqlException
            ' Only a SqlException raised by Open is shown to the user. The bare Throw then
            ' rethrows that same exception with its original stack trace, so the caller must still
            ' handle it, and no command is built or run.
            MessageBox.Show(exSql.Message)
            Throw
        End Try

        ' The command uses the connection that was just opened. With CommandType.StoredProcedure
        ' the text is taken as a schema-qualified procedure name rather than as SQL, so no
        ' statement text is ever built from the arguments.
        comando = New SqlCommand
        comando.Connection = cn
        comando.CommandText = "dbo.gestion_ActualizaContrato2"
        comando.CommandType = CommandType.StoredProcedure

        ' With CommandType.StoredProcedure, SqlClient binds each value by parameter name, not by
        ' the order of Add. Every name here must match the procedure's declaration exactly, and
        ' the order of the blocks below can change without effect.
        parameter = New SqlParameter("@Ejercicio", SqlDbType.Int)
        parameter.Value = Ejercicio
        comando.Parameters.Add(parameter)

        ' The argument Centro goes under the name @Idcentro. Only this string has to match the
        ' procedure, never the Visual Basic argument name.
        Dim parameter12 As New SqlParameter("@Idcentro", SqlDbType.Int)
        parameter12.Value = Centro
        comando.Parameters.Add(parameter12)

        ' Char and NVarChar parameters get no size, so SqlClient sizes each one from its value on
        ' every call. A string passed as Nothing leaves the parameter without a value, and it goes
        ' as not supplied rather than as SQL NULL: the procedure's default is used, or the call
        ' fails if it has none.
        Dim parameter15 As New SqlParameter("@Serie", SqlDbType.Char)
        ' SqlDbType.Char sends a non-Unicode string. Characters outside the database code page may
        ' not survive in @Serie, @Nserie, @Descripcion2, @Observaciones and the document series
        ' further down, while the NVarChar parameters send Unicode.
        parameter15.Value = Serie
        comando.Parameters.Add(parameter15)

        ' Integer values are sent as Decimal. Every Integer fits exactly, so @Numero, @Idcliente,
        ' @Cajas and the document numbers below are never rounded.
        Dim parameter18 As New SqlParameter("@Numero", SqlDbType.Decimal)
        parameter18.Value = Numero
        comando.Parameters.Add(parameter18)

        Dim parameter23 As New SqlParameter("@Idcliente", SqlDbType.Decimal)
        parameter23.Value = Cliente
        comando.Parameters.Add(parameter23)

        ' @Nli goes as Int, while @Numero and @Idcliente just above go as Decimal. The parts that
        ' identify the line are typed differently, and each type has to suit what the procedure
        ' declares.
        Dim parameter24 As New SqlParameter("@Nli", SqlDbType.Int)
        parameter24.Value = Nli
        comando.Parameters.Add(parameter24)

        ' @Idarticulo and @Idarticulo2 go as Unicode NVarChar. An empty string goes as an empty
        ' value, which is not the same as NULL and not the same as leaving the parameter unset.
        Dim parameter29 As New SqlParameter("@Idarticulo", SqlDbType.NVarChar)
        parameter29.Value = Articulo
        comando.Parameters.Add(parameter29)

        Dim parameter30 As New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        parameter30.Value = Descripcion
        comando.Parameters.Add(parameter30)

        ' Float carries the Double unchanged in eight bytes. @Cantidad, @Precio, @Dto and
        ' @Dtolinea therefore keep full precision, unlike the Money amounts further down.
        Dim parameter31 As New SqlParameter("@Cantidad", SqlDbType.Float)
        parameter31.Value = Cantidad
        comando.Parameters.Add(parameter31)

        parameter = New SqlParameter("@Precio", SqlDbType.Float)
        parameter.Value = Precio
        comando.Parameters.Add(parameter)

        Dim parameter2 As New SqlParameter("@Dto", SqlDbType.Float)
        parameter2.Value = Dto
        comando.Parameters.Add(parameter2)

        Dim parameter3 As New SqlParameter("@Dtolinea", SqlDbType.Float)
        parameter3.Value = Dtolinea
        comando.Parameters.Add(parameter3)

        Dim parameter4 As New SqlParameter("@Comision1", SqlDbType.Float)
        parameter4.Value = Comision1
        comando.Parameters.Add(parameter4)

        Dim parameter5 As New SqlParameter("@Comision2", SqlDbType.Float)
        parameter5.Value = Comision2
        comando.Parameters.Add(parameter5)

        ' The identifier parameters @Idpverde, @Idalmacen and the later @Id ones go exactly as the
        ' Integers passed. A 0 goes as 0 and not as NULL, so the procedure sees an unset
        ' identifier and an identifier of 0 as the same value.
        Dim parameter6 As New SqlParameter("@Idpverde", SqlDbType.Int)
        parameter6.Value = Pverde
        comando.Parameters.Add(parameter6)

        Dim parameter7 As New SqlParameter("@Iva", SqlDbType.Int)
        parameter7.Value = Iva
        comando.Parameters.Add(parameter7)

        Dim parameter8 As New SqlParameter("@Idalmacen", SqlDbType.Int)
        parameter8.Value = Almacen
        comando.Parameters.Add(parameter8)

        ' @Dtokilo goes as Float and @Dtoeuros right after it goes as Money. A value such as
        ' 0.123456 keeps all its digits in @Dtokilo but is held to four decimals in @Dtoeuros.
        Dim parameter9 As New SqlParameter("@Dtokilo", SqlDbType.Float)
        parameter9.Value = Dtokilo
        comando.Parameters.Add(parameter9)

        ' Money keeps four decimal places, so a Double such as 12.345678 arrives as about 12.3457.
        ' A value outside the Money range fails when the command runs.
        Dim parameter10 As New SqlParameter("@Dtoeuros", SqlDbType.Money)
        parameter10.Value = Dtoeuros
        comando.Parameters.Add(parameter10)

        ' @Comision1 and @Comision2 above go as Float, while @Comisioneuros1 and @Comisioneuros2
        ' here go as Money. Each pair of commission values is typed differently, and a change to
        ' one pair does not carry over to the other.
        Dim parameter11 As New SqlParameter("@Comisioneuros1", SqlDbType.Money)
        parameter11.Value = Comisioneuros1
        comando.Parameters.Add(parameter11)

        Dim parameter14 As New SqlParameter("@Comisioneuros2", SqlDbType.Money)
        parameter14.Value = Comisioneuros2
        comando.Parameters.Add(parameter14)

        Dim parameter16 As New SqlParameter("@Canservida", SqlDbType.Float)
        parameter16.Value = Canservida
        comando.Parameters.Add(parameter16)

        ' Boolean maps to Bit, with True sent as 1 and False as 0.
        Dim parameter17 As New SqlParameter("@Lineacompleta", SqlDbType.Bit)
        parameter17.Value = Lineacompleta
        comando.Parameters.Add(parameter17)

        ' @Cajas is an Integer count but goes as Decimal, the same as @Numero. Every Integer fits,
        ' so a value such as 250 reaches the procedure as exactly 250.
        Dim parameter19 As New SqlParameter("@Cajas", SqlDbType.Decimal)
        parameter19.Value = Cajas
        comando.Parameters.Add(parameter19)

        ' @Largo, @Ancho and @Alto go as three separate Float values. This method works out no
        ' product or total from them.
        Dim parameter20 As New SqlParameter("@Largo", SqlDbType.Float)
        parameter20.Value = Largo
        comando.Parameters.Add(parameter20)

        Dim parameter21 As New SqlParameter("@Ancho", SqlDbType.Float)
        parameter21.Value = Ancho
        comando.Parameters.Add(parameter21)

        Dim parameter22 As New SqlParameter("@Alto", SqlDbType.Float)
        parameter22.Value = Alto
        comando.Parameters.Add(parameter22)

        Dim parameter25 As New SqlParameter("@Nserie", SqlDbType.Char)
        parameter25.Value = Nserie
        comando.Parameters.Add(parameter25)

        Dim parameter26 As New SqlParameter("@Idtalla", SqlDbType.Int)
        parameter26.Value = Talla
        comando.Parameters.Add(parameter26)

        Dim parameter27 As New SqlParameter("@Idcolor", SqlDbType.Int)
        parameter27.Value = Color
        comando.Parameters.Add(parameter27)

        Dim parameter28 As New SqlParameter("@Idmodelo", SqlDbType.Int)
        parameter28.Value = Modelo
        comando.Parameters.Add(parameter28)

        Dim parameter32 As New SqlParameter("@Idacabado", SqlDbType.Int)
        parameter32.Value = Acabado
        comando.Parameters.Add(parameter32)

        Dim parameter33 As New SqlParameter("@Idplaca", SqlDbType.Int)
        parameter33.Value = Placa
        comando.Parameters.Add(parameter33)

        ' @Suplemento and @Cantidadb are Float as well, so fractional values such as 0.75 arrive
        ' exactly as the Double holds them.
        Dim parameter34 As New SqlParameter("@Suplemento", SqlDbType.Float)
        parameter34.Value = Suplemento
        comando.Parameters.Add(parameter34)

        Dim parameter35 As New SqlParameter("@Tipo", SqlDbType.Int)
        parameter35.Value = Tipo
        comando.Parameters.Add(parameter35)

        Dim parameter36 As New SqlParameter("@Cantidadb", SqlDbType.Float)
        parameter36.Value = Cantidadb
        comando.Parameters.Add(parameter36)

        Dim parameter37 As New SqlParameter("@Idpartida", SqlDbType.Int)
        parameter37.Value = Partida
        comando.Parameters.Add(parameter37)

        Dim parameter38 As New SqlParameter("@Idincidencia", SqlDbType.Int)
        parameter38.Value = Incidencia
        comando.Parameters.Add(parameter38)

        Dim parameter39 As New SqlParameter("@Peso", SqlDbType.Float)
        parameter39.Value = Peso
        comando.Parameters.Add(parameter39)

        Dim parameter40 As New SqlParameter("@Idembalaje", SqlDbType.Int)
        parameter40.Value = Embalaje
        comando.Parameters.Add(parameter40)

        ' @Descripcion2 and @Observaciones go as Char, while @Descripcion went as NVarChar. The
        ' same text can come through intact in one field and altered in the other when it holds
        ' characters outside the database code page.
        Dim parameter41 As New SqlParameter("@Descripcion2", SqlDbType.Char)
        parameter41.Value = Descripcion2
        comando.Parameters.Add(parameter41)

        Dim parameter42 As New SqlParameter("@Observaciones", SqlDbType.Char)
        parameter42.Value = Observaciones
        comando.Parameters.Add(parameter42)

        ' @Idarticulo2 matches @Idarticulo in type, NVarChar, even though the text fields around
        ' it are Char.
        Dim parameter43 As New SqlParameter("@Idarticulo2", SqlDbType.NVarChar)
        parameter43.Value = Articulo2
        comando.Parameters.Add(parameter43)

        ' @Seriedoc and @Numerodoc form a series and number pair in the same shape as the
        ' contract's own @Serie and @Numero: the series as Char, the number as Decimal.
        Dim parameter44 As New SqlParameter("@Seriedoc", SqlDbType.Char)
        parameter44.Value = Seriedoc
        comando.Parameters.Add(parameter44)

        Dim parameter45 As New SqlParameter("@Numerodoc", SqlDbType.Decimal)
        parameter45.Value = Numerodoc
        comando.Parameters.Add(parameter45)

        ' @Idusuario takes whatever Usuario the caller passes. Nothing here reads the current
        ' session, so the caller decides which user id is recorded.
        Dim parameter46 As New SqlParameter("@Idusuario", SqlDbType.Int)
        parameter46.Value = Usuario
        comando.Parameters.Add(parameter46)

        ' @Fijo and @Marco go as Bit in the same way as @Lineacompleta, so each one is either 1 or
        ' 0 and never NULL.
        Dim parameter47 As New SqlParameter("@Fijo", SqlDbType.Bit)
        parameter47.Value = Fijo
        comando.Parameters.Add(parameter47)

        Dim parameter48 As New SqlParameter("@Marco", SqlDbType.Bit)
        parameter48.Value = Marco
        comando.Parameters.Add(parameter48)

        ' @ruta goes as Unicode NVarChar, unlike the Char series that follow it.
        Dim parameter51 As New SqlParameter("@ruta", SqlDbType.NVarChar)
        parameter51.Value = ruta
        comando.Parameters.Add(parameter51)

        ' The ticket, oferta, pedido and albaran references each go as a Char series followed by a
        ' Decimal number. An Integer can't be Nothing, so a number of 0 still goes as 0.
        Dim parameter52 As New SqlParameter("@serieticke", SqlDbType.Char)
        parameter52.Value = serieticke
        comando.Parameters.Add(parameter52)

        Dim parameter53 As New SqlParameter("@numeroticke", SqlDbType.Decimal)
        parameter53.Value = numeroticke
        comando.Parameters.Add(parameter53)

        Dim parameter54 As New SqlParameter("@serieoferta", SqlDbType.Char)
        parameter54.Value = serieoferta
        comando.Parameters.Add(parameter54)

        Dim parameter55 As New SqlParameter("@numerooferta", SqlDbType.Decimal)
        parameter55.Value = numerooferta
        comando.Parameters.Add(parameter55)

        Dim parameter56 As New SqlParameter("@seriepedido", SqlDbType.Char)
        parameter56.Value = seriepedido
        comando.Parameters.Add(parameter56)

        Dim parameter57 As New SqlParameter("@numeropedido", SqlDbType.Decimal)
        parameter57.Value = numeropedido
        comando.Parameters.Add(parameter57)

        Dim parameter58 As New SqlParameter("@seriealbaran", SqlDbType.Char)
        parameter58.Value = seriealbaran
        comando.Parameters.Add(parameter58)

        Dim parameter59 As New SqlParameter("@numeroalbaran", SqlDbType.Decimal)
        parameter59.Value = numeroalbaran
        comando.Parameters.Add(parameter59)


        ' SQL Server return codes are always int. The value is only filled in once ExecuteNonQuery
        ' has finished.
        Dim parameter13 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' The ReturnValue parameter is what makes the procedure's RETURN code readable. Its name,
        ' @RETURN_VALUE, is the key the lookup after ExecuteNonQuery uses, so the two strings must
        ' stay identical.
        parameter13.Direction = ParameterDirection.ReturnValue
        comando.Parameters.Add(parameter13)

        ' An error raised inside the procedure surfaces here as a SqlException and leaves the
        ' method before the result code is read.
        Try
            ' The row count from ExecuteNonQuery is thrown away, and only the return code reaches
            ' the caller. A run that changed no rows and a run that updated the line look the same
            ' if both return 0.
            comando.ExecuteNonQuery()

            ' The result code passes through CShort before it is widened back to Integer, so only
            ' codes from -32768 to 32767 come through. A larger code raises OverflowException here,
            ' after the procedure has already run.
            RETURN_VALUE = CShort(comando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Close runs both after success and after an exception from the command or from
            ' CShort, so the connection returns to the pool either way.
            cn.Close()
        End Try

        ' For example, a procedure that ends with RETURN 2 gives 2 here, and RETURN 0 gives 0.
        ' This method does not inspect the code, so the caller decides what each value means.
        Return RETURN_VALUE

    End Function
    ''' <summary>
    ''' Writes the running costs of one boat, keyed by idcodigo and idembarcacion, through
    ''' dbo.gestion_ActualizaCosteEmbarcacion and returns the procedure's result code.
    ''' </summary>
    Public Function ActualizaCosteEmbarcacion(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal idembarcacion As Integer, ByVal preciocompra As Double, ByVal formaadquisicion As Integer, ByVal pagoleasing As Double, ByVal vida As Double, ByVal diaspersonal As Double, ByVal dietapersonal As Double, ByVal pluspersonal As Double, ByVal costeseguro As Double, ByVal otroseguro As Double, ByVal impuestoitb As Double, ByVal impuesto2 As Double, ByVal impuesto3 As Double, ByVal otroimpuesto As Double, ByVal carburante As Double, ByVal mantenimiento As Double, ByVal reparaciones As Double, ByVal estructural As Double, ByVal comercializacion As Double, ByVal otroestructural As Double, ByVal otrogasto As Double) As Integer

        ' Uses the same open, bind, execute and close sequence as ActualizaContrato2, with a fresh
        ' connection for each call and no transaction shared with other updates.
        Dim cn As New SqlConnection(CadenaConexion)
        Dim RETURN_VALUE As Integer
        Dim comando As SqlCommand
        ' This shared variable is used only for @idcodigo. Every other parameter has a variable of
        ' its own.
        Dim parameter As SqlParameter


        ' As in ActualizaContrato2, a SqlException from Open is shown in a message box and
        ' rethrown, and no parameters are built.
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch exSql As SqlException
            MessageBox.Show(exSql.Message)
            Throw
        End Try

        comando = New SqlCommand
        comando.Connection = cn
        comando.CommandText = "dbo.gestion_ActualizaCosteEmbarcacion"
        comando.CommandType = CommandType.StoredProcedure

        ' @idcodigo and @idembarcacion go as Int exactly as passed, including 0 or negative
        ' values. This method checks neither of them.
        parameter = New SqlParameter("@idcodigo", SqlDbType.Int)
        parameter.Value = idcodigo
        comando.Parameters.Add(parameter)

        Dim parameter11 As New SqlParameter("@idembarcacion", SqlDbType.Int)
        parameter11.Value = idembarcacion
        comando.Parameters.Add(parameter11)

        ' Money amounts arrive rounded to four decimals. The Float parameters, @vida and
        ' @diaspersonal, keep full Double precision.
        Dim parameter14 As New SqlParameter("@preciocompra", SqlDbType.Money)
        parameter14.Value = preciocompra
        comando.Parameters.Add(parameter14)

        ' @formaadquisicion is an Int code placed among the Money amounts. Any Integer is sent
        ' unchecked.
        Dim parameter15 As New SqlParameter("@formaadquisicion", SqlDbType.Int)
        parameter15.Value = formaadquisicion
        comando.Parameters.Add(parameter15)

        ' @pagoleasing follows the Money rule, so an amount such as 350.123456 arrives as about
        ' 350.1235.
        Dim parameter16 As New SqlParameter("@pagoleasing", SqlDbType.Money)
        parameter16.Value = pagoleasing
        comando.Parameters.Add(parameter16)

        ' @vida goes as Float, so a value such as 12.5 or 7.333333 arrives exactly as the Double
        ' holds it.
        Dim parameter17 As New SqlParameter("@vida", SqlDbType.Float)
        parameter17.Value = vida
        comando.Parameters.Add(parameter17)

        Dim parameter18 As New SqlParameter("@diaspersonal", SqlDbType.Float)
        parameter18.Value = diaspersonal
        comando.Parameters.Add(parameter18)

        ' @dietapersonal is a Money amount, like the insurance amounts that follow it.
        Dim parameter19 As New SqlParameter("@dietapersonal", SqlDbType.Money)
        parameter19.Value = dietapersonal
        comando.Parameters.Add(parameter19)

        Dim parameter20 As New SqlParameter("@costeseguro", SqlDbType.Money)
        parameter20.Value = costeseguro
        comando.Parameters.Add(parameter20)

        Dim parameter2 As New SqlParameter("@otroseguro", SqlDbType.Money)
        parameter2.Value = otroseguro
        comando.Parameters.Add(parameter2)

        ' The tax amounts @impuestoitb, @impuesto2, @impuesto3 and @otroimpuesto go as separate
        ' Money values. This method adds up no total from them or from the other costs.
        Dim parameter3 As New SqlParameter("@impuestoitb", SqlDbType.Money)
        parameter3.Value = impuestoitb
        comando.Parameters.Add(parameter3)

        Dim parameter4 As New SqlParameter("@impuesto2", SqlDbType.Money)
        parameter4.Value = impuesto2
        comando.Parameters.Add(parameter4)

        Dim parameter5 As New SqlParameter("@impuesto3", SqlDbType.Money)
        parameter5.Value = impuesto3
        comando.Parameters.Add(parameter5)

        Dim parameter6 As New SqlParameter("@otroimpuesto", SqlDbType.Money)
        parameter6.Value = otroimpuesto
        comando.Parameters.Add(parameter6)

        ' @carburante, @mantenimiento and @reparaciones are Money amounts. A negative Double goes
        ' through as a negative amount, because no sign check is made here.
        Dim parameter7 As New SqlParameter("@carburante", SqlDbType.Money)
        parameter7.Value = carburante
        comando.Parameters.Add(parameter7)

        Dim parameter8 As New SqlParameter("@mantenimiento", SqlDbType.Money)
        parameter8.Value = mantenimiento
        comando.Parameters.Add(parameter8)

        Dim parameter9 As New SqlParameter("@reparaciones", SqlDbType.Money)
        parameter9.Value = reparaciones
        comando.Parameters.Add(parameter9)

        ' @estructural, @comercializacion and @otroestructural are Money amounts sent one by one,
        ' in the same way as the costs above.
        Dim parameter10 As New SqlParameter("@estructural", SqlDbType.Money)
        parameter10.Value = estructural
        comando.Parameters.Add(parameter10)

        Dim parameter12 As New SqlParameter("@comercializacion", SqlDbType.Money)
        parameter12.Value = comercializacion
        comando.Parameters.Add(parameter12)

        Dim parameter13 As New SqlParameter("@otroestructural", SqlDbType.Money)
        parameter13.Value = otroestructural
        comando.Parameters.Add(parameter13)

        Dim parameter21 As New SqlParameter("@otrogasto", SqlDbType.Money)
        parameter21.Value = otrogasto
        comando.Parameters.Add(parameter21)

        ' The return code is captured with the same ReturnValue parameter as in the other updates,
        ' and it is read by the same name once the command has run.
        Dim parameter1 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameter1.Direction = ParameterDirection.ReturnValue
        comando.Parameters.Add(parameter1)

        Try
            ' The row count is ignored here too, so the result is only the return code.
            comando.ExecuteNonQuery()

            ' The same CShort narrowing applies here: a result code outside -32768 to 32767 throws
            ' OverflowException once the update has been executed.
            RETURN_VALUE = CShort(comando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The connection is closed whether the update or the narrowing succeeds or fails.
            cn.Close()
        End Try

        ' Whatever code the procedure returned within the Short range is handed back unchanged,
        ' for example 1 as 1.
        Return RETURN_VALUE

    End Function
    ''' <summary>
    ''' Writes a pontoon's layout and occupancy counts through dbo.gestion_ActualizaPantalan and
    ''' returns the result code, or 0 when none comes back. The counts are sent exactly as given,
    ''' and this method does not relate them to plazas.
    ''' </summary>
    Public Function ActualizaPantalan(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal referencia As String, ByVal nombre As String, ByVal plazasLI As Integer, ByVal plazasLD As Integer, ByVal ordenplano As Integer, ByVal ordenLI As Integer, ByVal ordenLD As Integer, ByVal puntoinicioIx As Integer, ByVal puntoinicioIy As Integer, ByVal puntoinicioDx As Integer, ByVal puntoinicioDy As Integer, ByVal orientacion As Integer, ByVal plazas As Integer, ByVal imagen As String, ByVal disponibles As Integer, ByVal ocupados As Integer, ByVal reservados As Integer, ByVal ausentes As Integer, ByVal cerrados As Integer, ByVal bloqueo As Boolean, ByVal idestado As Integer, ByVal idpropietario As Integer, ByVal uso As Integer) As Integer

        ' Uses the same sequence as the other updates: its own connection, a stored procedure
        ' command, a return code and a closing Finally.
        Dim cn As New SqlConnection(CadenaConexion)
        Dim RETURN_VALUE As Integer
        ' Unlike the other methods, this one declares no shared parameter variable. Each parameter
        ' has its own variable.
        Dim comando As SqlCommand


        ' A SqlException from Open is shown to the user and rethrown before any parameter is
        ' built.
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch exSql As SqlException
            MessageBox.Show(exSql.Message)
            Throw
        End Try

        comando = New SqlCommand
        comando.Connection = cn
        comando.CommandText = "dbo.gestion_ActualizaPantalan"
        comando.CommandType = CommandType.StoredProcedure

        ' @idcodigo is the only key sent. Every other value, including @plazas and the counts,
        ' goes as plain data for that record.
        Dim parameter16 As New SqlParameter("@idcodigo", SqlDbType.Int)
        parameter16.Value = idcodigo
        comando.Parameters.Add(parameter16)

        Dim parameter23 As New SqlParameter("@referencia", SqlDbType.NVarChar)
        parameter23.Value = referencia
        comando.Parameters.Add(parameter23)

        Dim parameter24 As New SqlParameter("@nombre", SqlDbType.NVarChar)
        parameter24.Value = nombre
        comando.Parameters.Add(parameter24)

        ' @plazasLI and @plazasLD go as separate Int values, followed later by @ordenLI and
        ' @ordenLD. For example, 12 and 10 go as 12 and 10, and @plazas is not set from their sum.
        Dim parameter25 As New SqlParameter("@plazasLI", SqlDbType.Int)
        parameter25.Value = plazasLI
        comando.Parameters.Add(parameter25)

        Dim parameter26 As New SqlParameter("@plazasLD", SqlDbType.Int)
        parameter26.Value = plazasLD
        comando.Parameters.Add(parameter26)

        ' @ordenplano is an Int sent unchecked, so duplicates among pontoons are not detected
        ' here.
        Dim parameter27 As New SqlParameter("@ordenplano", SqlDbType.Int)
        parameter27.Value = ordenplano
        comando.Parameters.Add(parameter27)

        Dim parameter29 As New SqlParameter("@ordenLI", SqlDbType.Int)
        parameter29.Value = ordenLI
        comando.Parameters.Add(parameter29)

        Dim parameter30 As New SqlParameter("@ordenLD", SqlDbType.Int)
        parameter30.Value = ordenLD
        comando.Parameters.Add(parameter30)

        ' The four @puntoinicio values go as separate Int values, the Ix/Iy pair and then the
        ' Dx/Dy pair, so only whole-number positions can be passed.
        Dim parameter1 As New SqlParameter("@puntoinicioIx", SqlDbType.Int)
        parameter1.Value = puntoinicioIx
        comando.Parameters.Add(parameter1)

        Dim parameter2 As New SqlParameter("@puntoinicioIy", SqlDbType.Int)
        parameter2.Value = puntoinicioIy
        comando.Parameters.Add(parameter2)

        Dim parameter3 As New SqlParameter("@puntoinicioDx", SqlDbType.Int)
        parameter3.Value = puntoinicioDx
        comando.Parameters.Add(parameter3)

        Dim parameter4 As New SqlParameter("@puntoinicioDy", SqlDbType.Int)
        parameter4.Value = puntoinicioDy
        comando.Parameters.Add(parameter4)

        ' @orientacion is an Int code passed through without any range check.
        Dim parameter5 As New SqlParameter("@orientacion", SqlDbType.Int)
        parameter5.Value = orientacion
        comando.Parameters.Add(parameter5)

        Dim parameter6 As New SqlParameter("@plazas", SqlDbType.Int)
        parameter6.Value = plazas
        comando.Parameters.Add(parameter6)

        ' @imagen goes as NVarChar text. This method reads no file and does not check the string
        ' it sends.
        Dim parameter7 As New SqlParameter("@imagen", SqlDbType.NVarChar)
        parameter7.Value = imagen
        comando.Parameters.Add(parameter7)

        ' @disponibles, @ocupados, @reservados, @ausentes and @cerrados go independently. For
        ' example, 4, 4, 0, 0 and 0 are sent as given even when @plazas is 6.
        Dim parameter8 As New SqlParameter("@disponibles", SqlDbType.Int)
        parameter8.Value = disponibles
        comando.Parameters.Add(parameter8)

        Dim parameter9 As New SqlParameter("@ocupados", SqlDbType.Int)
        parameter9.Value = ocupados
        comando.Parameters.Add(parameter9)

        Dim parameter10 As New SqlParameter("@reservados", SqlDbType.Int)
        parameter10.Value = reservados
        comando.Parameters.Add(parameter10)

        Dim parameter11 As New SqlParameter("@ausentes", SqlDbType.Int)
        parameter11.Value = ausentes
        comando.Parameters.Add(parameter11)

        Dim parameter12 As New SqlParameter("@cerrados", SqlDbType.Int)
        parameter12.Value = cerrados
        comando.Parameters.Add(parameter12)

        ' @bloqueo goes as Bit, 1 for True and 0 for False.
        Dim parameter13 As New SqlParameter("@bloqueo", SqlDbType.Bit)
        parameter13.Value = bloqueo
        comando.Parameters.Add(parameter13)

        ' @idestado, @idpropietario and @uso are Int codes sent exactly as passed. A 0 goes as 0,
        ' not as NULL.
        Dim parameter14 As New SqlParameter("@idestado", SqlDbType.Int)
        parameter14.Value = idestado
        comando.Parameters.Add(parameter14)

        Dim parameter15 As New SqlParameter("@idpropietario", SqlDbType.Int)
        parameter15.Value = idpropietario
        comando.Parameters.Add(parameter15)

        Dim parameter17 As New SqlParameter("@uso", SqlDbType.Int)
        parameter17.Value = uso
        comando.Parameters.Add(parameter17)

        ' The return code is captured through a ReturnValue parameter, as in the other methods.
        Dim parameter18 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameter18.Direction = ParameterDirection.ReturnValue
        comando.Parameters.Add(parameter18)

        Try
            ' The row count is discarded, so the only result is the return code below.
            comando.ExecuteNonQuery()

            ' This update starts from 0 and keeps 0 when the return parameter comes back as DBNull.
            ' CInt keeps the full Integer range of the code.
            RETURN_VALUE = 0
            ' Example: a procedure returning 3 gives 3, and a DBNull result gives 0. Because of
            ' this check, a missing code can't raise an exception here, which is not the case in
            ' the CShort methods.
            If Not IsDBNull(comando.Parameters("@RETURN_VALUE").Value) Then
                RETURN_VALUE = CInt(comando.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ' The connection is closed in all cases, including when the command fails.
            cn.Close()
        End Try

        ' A return of 0 can mean either that the procedure returned 0 or that no code came back,
        ' and the caller can't tell these apart.
        Return RETURN_VALUE

    End Function

    ''' <summary>
    ''' Writes the mooring rates of one date and season through dbo.gestion_ActualizaDiaAmarre and
    ''' returns the procedure's result code.
    ''' </summary>
    Public Function ActualizaDiaAmarre(ByVal CadenaConexion As String, ByVal ejercicio As Integer, ByVal fecha As Date, ByVal temporada As String, ByVal dia As Double, ByVal mediodia As Double, ByVal semana As Double, ByVal fin As Double, ByVal dias15 As Double, ByVal Anual As Double, ByVal Mes As Double, ByVal transito As Double, ByVal mes1 As Double, ByVal mes2 As Double, ByVal mes3 As Double, ByVal mes4 As Double, ByVal mes5 As Double, ByVal mes6 As Double, ByVal alquiler As Double, ByVal G5 As Double, ByVal dto As Double, ByVal amarre As String, ByVal tipoamarre As Integer) As Integer

        ' Follows the same pattern as the other updates: a fresh connection, the procedure call, a
        ' return code and a guaranteed close.
        Dim cn As New SqlConnection(CadenaConexion)
        Dim RETURN_VALUE As Integer
        Dim comando As SqlCommand
        ' This shared variable is used only for @ejercicio. Every other parameter has its own
        ' variable.
        Dim parameter As SqlParameter


        ' A SqlException from Open is shown in a message box and rethrown, so the rates are never
        ' sent.
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch exSql As SqlException
            MessageBox.Show(exSql.Message)
            Throw
        End Try

        comando = New SqlCommand
        comando.Connection = cn
        comando.CommandText = "dbo.gestion_ActualizaDiaAmarre"
        comando.CommandType = CommandType.StoredProcedure

        ' @ejercicio and @fecha both go to the procedure, and this method does not compare
        ' ejercicio with fecha.Year. The caller has to keep the two consistent.
        parameter = New SqlParameter("@ejercicio", SqlDbType.Int)
        parameter.Value = ejercicio
        comando.Parameters.Add(parameter)

        ' DateTime carries the time of day along with the date and must lie within SQL datetime's
        ' range. An unset Date, Date.MinValue, falls below that range and fails when the command
        ' runs.
        Dim parameter18 As New SqlParameter("@fecha", SqlDbType.DateTime)
        parameter18.Value = fecha
        comando.Parameters.Add(parameter18)

        ' @temporada goes as Unicode NVarChar text, sent as given with no trimming.
        Dim parameter23 As New SqlParameter("@temporada", SqlDbType.NVarChar)
        parameter23.Value = temporada
        comando.Parameters.Add(parameter23)

        ' @dia and every rate after it up to @g5 go as Money, so each one is held to four
        ' decimals. For example, 45.123456 arrives as about 45.1235.
        Dim parameter24 As New SqlParameter("@dia", SqlDbType.Money)
        parameter24.Value = dia
        comando.Parameters.Add(parameter24)

        ' The procedure parameter is @medio while the argument is mediodia. Binding uses the name
        ' given here, so renaming the argument changes nothing.
        Dim parameter1 As New SqlParameter("@medio", SqlDbType.Money)
        parameter1.Value = mediodia
        comando.Parameters.Add(parameter1)

        Dim parameter2 As New SqlParameter("@semana", SqlDbType.Money)
        parameter2.Value = semana
        comando.Parameters.Add(parameter2)

        ' @fin and @dias15 are further Money rates, and none of them is derived from another here.
        ' For example, @semana is not worked out from @dia.
        Dim parameter5 As New SqlParameter("@fin", SqlDbType.Money)
        parameter5.Value = fin
        comando.Parameters.Add(parameter5)

        Dim parameter3 As New SqlParameter("@dias15", SqlDbType.Money)
        parameter3.Value = dias15
        comando.Parameters.Add(parameter3)

        Dim parameter10 As New SqlParameter("@anual", SqlDbType.Money)
        parameter10.Value = Anual
        comando.Parameters.Add(parameter10)

        ' Mes is sent as @mensual and Anual as @anual. Only these parameter names must match the
        ' procedure.
        Dim parameter13 As New SqlParameter("@mensual", SqlDbType.Money)
        parameter13.Value = Mes
        comando.Parameters.Add(parameter13)

        Dim parameter14 As New SqlParameter("@transito", SqlDbType.Money)
        parameter14.Value = transito
        comando.Parameters.Add(parameter14)

        ' @mes1 to @mes6 are six separate Money amounts. This method neither derives them from
        ' @mensual nor checks them against it.
        Dim parameter15 As New SqlParameter("@mes1", SqlDbType.Money)
        parameter15.Value = mes1
        comando.Parameters.Add(parameter15)

        Dim parameter16 As New SqlParameter("@mes2", SqlDbType.Money)
        parameter16.Value = mes2
        comando.Parameters.Add(parameter16)

        Dim parameter17 As New SqlParameter("@mes3", SqlDbType.Money)
        parameter17.Value = mes3
        comando.Parameters.Add(parameter17)

        Dim parameter19 As New SqlParameter("@mes4", SqlDbType.Money)
        parameter19.Value = mes4
        comando.Parameters.Add(parameter19)

        Dim parameter20 As New SqlParameter("@mes5", SqlDbType.Money)
        parameter20.Value = mes5
        comando.Parameters.Add(parameter20)

        Dim parameter21 As New SqlParameter("@mes6", SqlDbType.Money)
        parameter21.Value = mes6
        comando.Parameters.Add(parameter21)

        ' @alquiler and @g5 are the last Money amounts. The argument G5 goes under the lowercase
        ' name @g5, and only that string has to match the procedure.
        Dim parameter22 As New SqlParameter("@alquiler", SqlDbType.Money)
        parameter22.Value = alquiler
        comando.Parameters.Add(parameter22)

        Dim parameter9 As New SqlParameter("@g5", SqlDbType.Money)
        parameter9.Value = G5
        comando.Parameters.Add(parameter9)

        ' @dto goes as Float while the rates above go as Money, so it keeps full Double precision
        ' and is not rounded to four decimals.
        Dim parameter25 As New SqlParameter("@dto", SqlDbType.Float)
        parameter25.Value = dto
        comando.Parameters.Add(parameter25)

        ' @amarre goes as NVarChar and @tipoamarre as Int, both exactly as passed.
        Dim parameter11 As New SqlParameter("@amarre", SqlDbType.NVarChar)
        parameter11.Value = amarre
        comando.Parameters.Add(parameter11)

        Dim parameter12 As New SqlParameter("@tipoamarre", SqlDbType.Int)
        parameter12.Value = tipoamarre
        comando.Parameters.Add(parameter12)

        ' The ReturnValue parameter is added last, and it is read by name after the command runs.
        Dim parameter4 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameter4.Direction = ParameterDirection.ReturnValue
        comando.Parameters.Add(parameter4)

        Try
            ' The row count from the update is discarded, so only the return code is returned.
            comando.ExecuteNonQuery()

            ' The result code is narrowed with CShort, so it must fit in -32768 to 32767 or an
            ' OverflowException is raised after the procedure has run.
            RETURN_VALUE = CShort(comando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The connection is closed whether the rate update succeeded or threw.
            cn.Close()
        End Try

        ' For example, a procedure returning 1 gives 1. A DBNull code would fail in CShort instead
        ' of becoming 0 as it does in ActualizaPantalan.
        Return RETURN_VALUE

    End Function
End Class

End Namespace
