' Wraps three stored procedures on one SQL Server database: one creates a berth tariff, one
' registers a berth booking and one copies tariffs from one ejercicio and mooring to another. Each
' method opens its own SqlConnection from the connection string it is given, binds its arguments
' to named parameters, adds a ReturnValue parameter, runs the procedure and hands back the
' procedure's RETURN code narrowed through CShort. The methods share no fields and need no
' particular call order. In each method, a SqlException from Open is shown in a message box and
' then rethrown, while errors from the procedure call reach the caller without a box.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' Passes 110 values to dbo.gestion_NuevaTarifaAmarre. There are eight general fields, then
    ''' deposit, discount and cancellation fields, then four rate blocks prefixed talta, tmedia,
    ''' tbaja and tresto, then three cancellation tiers. Each rate block holds four dates followed
    ''' by sixteen amounts. The result is the procedure's RETURN code, and any meaning it has is
    ''' defined only by the procedure.
    ''' </summary>
    Public Function NuevaTarifaAmarre(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal idpantalan As Integer, ByVal refamarre As Integer, ByVal Tipoamarre As Integer, ByVal ejercicio As Integer, ByVal descripcion As String, ByVal Embarcacion As Integer, ByVal idestado As Integer, ByVal fianza As Double, ByVal dtoanticipado As Double, ByVal dtocliente As Double, ByVal dto2s As Double, ByVal dto3s As Double, ByVal dto4s As Double, ByVal dtomax As Double, ByVal fecanulacion As Date, ByVal importeanulacion As Double, ByVal diasanulacion As Integer, ByVal taltadfecha As Date, ByVal talta2dfecha As Date, ByVal taltahfecha As Date, ByVal talta2hfecha As Date, ByVal taltadia As Double, ByVal taltamedio As Double, ByVal taltasemana As Double, ByVal taltafinsemana As Double, ByVal talta15dias As Double, ByVal taltaanual As Double, ByVal taltames As Double, ByVal taltatransito As Double, ByVal talta1mes As Double, ByVal talta2mes As Double, ByVal talta3mes As Double, ByVal talta4mes As Double, ByVal talta5mes As Double, ByVal talta6mes As Double, ByVal taltaalquiler As Double, ByVal taltag5 As Double, ByVal tmediadfecha As Date, ByVal tmedia2dfecha As Date, ByVal tmediahfecha As Date, ByVal tmedia2hfecha As Date, ByVal tmediadia As Double, ByVal tmediamedio As Double, ByVal tmediasemana As Double, ByVal tmediafinsemana As Double, ByVal tmedia15dias As Double, ByVal tmediaanual As Double, ByVal tmediames As Double, ByVal tmediatransito As Double, ByVal tmedia1mes As Double, ByVal tmedia2mes As Double, ByVal tmedia3mes As Double, ByVal tmedia4mes As Double, ByVal tmedia5mes As Double, ByVal tmedia6mes As Double, ByVal tmediaalquiler As Double, ByVal tmediag5 As Double, ByVal tbajadfecha As Date, ByVal tbaja2dfecha As Date, ByVal tbajahfecha As Date, ByVal tbaja2hfecha As Date, ByVal tbajadia As Double, ByVal tbajamedio As Double, ByVal tbajasemana As Double, ByVal tbajafinsemana As Double, ByVal tbaja15dias As Double, ByVal tbajaanual As Double, ByVal tbajames As Double, ByVal tbajatransito As Double, ByVal tbaja1mes As Double, ByVal tbaja2mes As Double, ByVal tbaja3mes As Double, ByVal tbaja4mes As Double, ByVal tbaja5mes As Double, ByVal tbaja6mes As Double, ByVal tbajaalquiler As Double, ByVal tbajag5 As Double, ByVal trestodfecha As Date, ByVal tresto2dfecha As Date, ByVal trestohfecha As Date, ByVal tresto2hfecha As Date, ByVal trestodia As Double, ByVal trestomedio As Double, ByVal trestosemana As Double, ByVal trestofinsemana As Double, ByVal tresto15dias As Double, ByVal trestoanual As Double, ByVal trestomes As Double, ByVal trestotransito As Double, ByVal tresto1mes As Double, ByVal tresto2mes As Double, ByVal tresto3mes As Double, ByVal tresto4mes As Double, ByVal tresto5mes As Double, ByVal tresto6mes As Double, ByVal trestoalquiler As Double, ByVal trestog5 As Double, ByVal anulacion1 As Integer, ByVal dtoanulacion1 As Double, ByVal anulacion2 As Integer, ByVal anulacion22 As Integer, ByVal dtoanulacion2 As Double, ByVal anulacion3 As Integer, ByVal dtoanulacion3 As Double) As Integer
        'Establecemos conexión con base de datos
        Dim cnConexionBD As New SqlConnection(CadenaConexion)

        ' Open the connection if necessary.
        Try
            ' If Open throws a SqlException, the message is shown in a box and the exception is
            ' then passed on to the caller. Other exception types from Open are not caught here.
            If cnConexionBD.State <> ConnectionState.Open Then cnConexionBD.Open()
        Catch e As SqlException
            MessageBox.Show(e.Message)
            ' A bare Throw rethrows the same SqlException with its original stack trace. The
            ' caller sees the real failure point after the user has already seen the message.
            Throw
        End Try

        ' Definició del comando y sus propiedades
        Dim Comando As New SqlCommand()
        ' A SqlCommand with no transaction runs in autocommit mode. Whatever the procedure writes
        ' is committed as soon as it returns, unless the procedure manages its own transaction.
        Comando.Connection = cnConexionBD
        ' The name is schema-qualified, so the call resolves to dbo regardless of the login's
        ' default schema.
        Comando.CommandText = "dbo.gestion_NuevaTarifaAmarre"
        ' With CommandType.StoredProcedure, SqlClient matches parameters to the procedure's
        ' arguments by name, not by position. The order of the Add calls below does not matter,
        ' but each name must match the procedure's argument exactly, or the server rejects the
        ' call.
        Comando.CommandType = CommandType.StoredProcedure

        ' Añadimos los parámetros necesarios
        Dim param1 As New SqlParameter("@idcodigo", SqlDbType.Int)
        ' The local names param1, param27, param2 and so on only label variables. Their numbers
        ' follow no order that the binding relies on.
        param1.Value = idcodigo
        Comando.Parameters.Add(param1)

        Dim param27 As New SqlParameter("@idpantalan", SqlDbType.Int)
        param27.Value = idpantalan
        Comando.Parameters.Add(param27)

        Dim param2 As New SqlParameter("@refamarre", SqlDbType.Int)
        param2.Value = refamarre
        Comando.Parameters.Add(param2)

        Dim param25 As New SqlParameter("@idtipoamarre", SqlDbType.Int)
        param25.Value = Tipoamarre
        Comando.Parameters.Add(param25)

        Dim param3 As New SqlParameter("@ejercicio", SqlDbType.Int)
        param3.Value = ejercicio
        Comando.Parameters.Add(param3)

        ' No size is set on this NVarChar parameter, so SqlClient takes the size from the length
        ' of the string passed in.
        Dim param4 As New SqlParameter("@descripcion", SqlDbType.NVarChar)
        param4.Value = descripcion
        Comando.Parameters.Add(param4)

        Dim param26 As New SqlParameter("@idembarcacion", SqlDbType.Int)
        param26.Value = Embarcacion
        Comando.Parameters.Add(param26)

        Dim param23 As New SqlParameter("@idestado", SqlDbType.Int)
        param23.Value = idestado
        Comando.Parameters.Add(param23)

        ' Money keeps four decimal places, so the Double fianza is carried only to four decimals.
        ' The same applies to every Money parameter below.
        Dim param31 As New SqlParameter("@fianza", SqlDbType.Money)
        param31.Value = fianza
        Comando.Parameters.Add(param31)

        ' The discount fields use Float, which maps to a .NET Double, so these values reach the
        ' procedure without any change in precision.
        Dim param18 As New SqlParameter("@dtoanticipado", SqlDbType.Float)
        param18.Value = dtoanticipado
        Comando.Parameters.Add(param18)

        Dim param20 As New SqlParameter("@dtocliente", SqlDbType.Float)
        param20.Value = dtocliente
        Comando.Parameters.Add(param20)
        Dim param21 As New SqlParameter("@dto2s", SqlDbType.Float)
        param21.Value = dto2s
        Comando.Parameters.Add(param21)
        Dim param22 As New SqlParameter("@dto3s", SqlDbType.Float)
        param22.Value = dto3s
        Comando.Parameters.Add(param22)
        Dim param24 As New SqlParameter("@dto4s", SqlDbType.Float)
        param24.Value = dto4s
        Comando.Parameters.Add(param24)
        Dim param28 As New SqlParameter("@dtomax", SqlDbType.Float)
        param28.Value = dtomax
        Comando.Parameters.Add(param28)
        ' SqlDbType.DateTime only accepts dates from 1753 onward. An unset Date such as 01/01/0001
        ' passed here, or to any other date argument, makes ExecuteNonQuery throw instead of
        ' sending the value.
        Dim param29 As New SqlParameter("@fecanulacion", SqlDbType.DateTime)
        param29.Value = fecanulacion
        Comando.Parameters.Add(param29)
        Dim param30 As New SqlParameter("@importeanulacion", SqlDbType.Money)
        param30.Value = importeanulacion
        Comando.Parameters.Add(param30)
        ' diasanulacion travels as an Int, next to the Money amount importeanulacion and the date
        ' fecanulacion in the same group.
        Dim param32 As New SqlParameter("@diasanulacion", SqlDbType.Int)
        param32.Value = diasanulacion
        Comando.Parameters.Add(param32)
        'altas
        Dim param33 As New SqlParameter("@taltadfecha", SqlDbType.DateTime)
        ' The alta block runs param33 to param52: four DateTime values (dfecha, 2dfecha, hfecha,
        ' 2hfecha) followed by sixteen Money amounts. The media, baja and resto blocks repeat this
        ' twenty-parameter layout as param53–72, param73–92 and param93–112.
        param33.Value = taltadfecha
        Comando.Parameters.Add(param33)
        Dim param34 As New SqlParameter("@talta2dfecha", SqlDbType.DateTime)
        param34.Value = talta2dfecha
        Comando.Parameters.Add(param34)
        Dim param35 As New SqlParameter("@taltahfecha", SqlDbType.DateTime)
        param35.Value = taltahfecha
        Comando.Parameters.Add(param35)
        Dim param36 As New SqlParameter("@talta2hfecha", SqlDbType.DateTime)
        param36.Value = talta2hfecha
        Comando.Parameters.Add(param36)
        ' The sixteen amounts in each block are, in order: dia, medio, semana, finsemana, 15dias,
        ' anual, mes, transito, 1mes to 6mes, alquiler and g5.
        Dim param37 As New SqlParameter("@taltadia", SqlDbType.Money)
        param37.Value = taltadia
        Comando.Parameters.Add(param37)
        Dim param38 As New SqlParameter("@taltamedio", SqlDbType.Money)
        param38.Value = taltamedio
        Comando.Parameters.Add(param38)
        Dim param39 As New SqlParameter("@taltasemana", SqlDbType.Money)
        param39.Value = taltasemana
        Comando.Parameters.Add(param39)
        Dim param40 As New SqlParameter("@taltafinsemana", SqlDbType.Money)
        param40.Value = taltafinsemana
        Comando.Parameters.Add(param40)
        Dim param41 As New SqlParameter("@talta15dias", SqlDbType.Money)
        param41.Value = talta15dias
        Comando.Parameters.Add(param41)
        Dim param42 As New SqlParameter("@taltaanual", SqlDbType.Money)
        param42.Value = taltaanual
        Comando.Parameters.Add(param42)
        Dim param43 As New SqlParameter("@taltames", SqlDbType.Money)
        param43.Value = taltames
        Comando.Parameters.Add(param43)
        Dim param44 As New SqlParameter("@taltatransito", SqlDbType.Money)
        param44.Value = taltatransito
        Comando.Parameters.Add(param44)
        Dim param45 As New SqlParameter("@talta1mes", SqlDbType.Money)
        param45.Value = talta1mes
        Comando.Parameters.Add(param45)
        Dim param46 As New SqlParameter("@talta2mes", SqlDbType.Money)
        param46.Value = talta2mes
        Comando.Parameters.Add(param46)
        Dim param47 As New SqlParameter("@talta3mes", SqlDbType.Money)
        param47.Value = talta3mes
        Comando.Parameters.Add(param47)
        Dim param48 As New SqlParameter("@talta4mes", SqlDbType.Money)
        param48.Value = talta4mes
        Comando.Parameters.Add(param48)
        Dim param49 As New SqlParameter("@talta5mes", SqlDbType.Money)
        param49.Value = talta5mes
        Comando.Parameters.Add(param49)
        Dim param50 As New SqlParameter("@talta6mes", SqlDbType.Money)
        param50.Value = talta6mes
        Comando.Parameters.Add(param50)
        Dim param51 As New SqlParameter("@taltaalquiler", SqlDbType.Money)
        param51.Value = taltaalquiler
        Comando.Parameters.Add(param51)
        Dim param52 As New SqlParameter("@taltag5", SqlDbType.Money)
        param52.Value = taltag5
        Comando.Parameters.Add(param52)
        'media

        Dim param53 As New SqlParameter("@tmediadfecha", SqlDbType.DateTime)
        ' Same layout as the alta block with the tmedia prefix. Each value comes from the method
        ' argument with the same name, so adding an amount to one block means adding one argument
        ' and one parameter here.
        param53.Value = tmediadfecha
        Comando.Parameters.Add(param53)
        Dim param54 As New SqlParameter("@tmedia2dfecha", SqlDbType.DateTime)
        param54.Value = tmedia2dfecha
        Comando.Parameters.Add(param54)
        Dim param55 As New SqlParameter("@tmediahfecha", SqlDbType.DateTime)
        param55.Value = tmediahfecha
        Comando.Parameters.Add(param55)
        Dim param56 As New SqlParameter("@tmedia2hfecha", SqlDbType.DateTime)
        param56.Value = tmedia2hfecha
        Comando.Parameters.Add(param56)
        Dim param57 As New SqlParameter("@tmediadia", SqlDbType.Money)
        param57.Value = tmediadia
        Comando.Parameters.Add(param57)
        Dim param58 As New SqlParameter("@tmediamedio", SqlDbType.Money)
        param58.Value = tmediamedio
        Comando.Parameters.Add(param58)
        Dim param59 As New SqlParameter("@tmediasemana", SqlDbType.Money)
        param59.Value = tmediasemana
        Comando.Parameters.Add(param59)
        Dim param60 As New SqlParameter("@tmediafinsemana", SqlDbType.Money)
        param60.Value = tmediafinsemana
        Comando.Parameters.Add(param60)
        Dim param61 As New SqlParameter("@tmedia15dias", SqlDbType.Money)
        param61.Value = tmedia15dias
        Comando.Parameters.Add(param61)
        Dim param62 As New SqlParameter("@tmediaanual", SqlDbType.Money)
        param62.Value = tmediaanual
        Comando.Parameters.Add(param62)
        Dim param63 As New SqlParameter("@tmediames", SqlDbType.Money)
        param63.Value = tmediames
        Comando.Parameters.Add(param63)
        Dim param64 As New SqlParameter("@tmediatransito", SqlDbType.Money)
        param64.Value = tmediatransito
        Comando.Parameters.Add(param64)
        Dim param65 As New SqlParameter("@tmedia1mes", SqlDbType.Money)
        param65.Value = tmedia1mes
        Comando.Parameters.Add(param65)
        Dim param66 As New SqlParameter("@tmedia2mes", SqlDbType.Money)
        param66.Value = tmedia2mes
        Comando.Parameters.Add(param66)
        Dim param67 As New SqlParameter("@tmedia3mes", SqlDbType.Money)
        param67.Value = tmedia3mes
        Comando.Parameters.Add(param67)
        Dim param68 As New SqlParameter("@tmedia4mes", SqlDbType.Money)
        param68.Value = tmedia4mes
        Comando.Parameters.Add(param68)
        Dim param69 As New SqlParameter("@tmedia5mes", SqlDbType.Money)
        param69.Value = tmedia5mes
        Comando.Parameters.Add(param69)
        Dim param70 As New SqlParameter("@tmedia6mes", SqlDbType.Money)
        param70.Value = tmedia6mes
        Comando.Parameters.Add(param70)
        Dim param71 As New SqlParameter("@tmediaalquiler", SqlDbType.Money)
        param71.Value = tmediaalquiler
        Comando.Parameters.Add(param71)
        Dim param72 As New SqlParameter("@tmediag5", SqlDbType.Money)
        param72.Value = tmediag5
        Comando.Parameters.Add(param72)
        'baja
        Dim param73 As New SqlParameter("@tbajadfecha", SqlDbType.DateTime)
        ' The tbaja block, with the same twenty fields in the same order as alta and media.
        param73.Value = tbajadfecha
        Comando.Parameters.Add(param73)
        Dim param74 As New SqlParameter("@tbaja2dfecha", SqlDbType.DateTime)
        param74.Value = tbaja2dfecha
        Comando.Parameters.Add(param74)
        Dim param75 As New SqlParameter("@tbajahfecha", SqlDbType.DateTime)
        param75.Value = tbajahfecha
        Comando.Parameters.Add(param75)
        Dim param76 As New SqlParameter("@tbaja2hfecha", SqlDbType.DateTime)
        param76.Value = tbaja2hfecha
        Comando.Parameters.Add(param76)
        Dim param77 As New SqlParameter("@tbajadia", SqlDbType.Money)
        param77.Value = tbajadia
        Comando.Parameters.Add(param77)
        Dim param78 As New SqlParameter("@tbajamedio", SqlDbType.Money)
        param78.Value = tbajamedio
        Comando.Parameters.Add(param78)
        Dim param79 As New SqlParameter("@tbajasemana", SqlDbType.Money)
        param79.Value = tbajasemana
        Comando.Parameters.Add(param79)
        Dim param80 As New SqlParameter("@tbajafinsemana", SqlDbType.Money)
        param80.Value = tbajafinsemana
        Comando.Parameters.Add(param80)
        Dim param81 As New SqlParameter("@tbaja15dias", SqlDbType.Money)
        param81.Value = tbaja15dias
        Comando.Parameters.Add(param81)
        Dim param82 As New SqlParameter("@tbajaanual", SqlDbType.Money)
        param82.Value = tbajaanual
        Comando.Parameters.Add(param82)
        Dim param83 As New SqlParameter("@tbajames", SqlDbType.Money)
        param83.Value = tbajames
        Comando.Parameters.Add(param83)
        Dim param84 As New SqlParameter("@tbajatransito", SqlDbType.Money)
        param84.Value = tbajatransito
        Comando.Parameters.Add(param84)
        Dim param85 As New SqlParameter("@tbaja1mes", SqlDbType.Money)
        param85.Value = tbaja1mes
        Comando.Parameters.Add(param85)
        Dim param86 As New SqlParameter("@tbaja2mes", SqlDbType.Money)
        param86.Value = tbaja2mes
        Comando.Parameters.Add(param86)
        Dim param87 As New SqlParameter("@tbaja3mes", SqlDbType.Money)
        param87.Value = tbaja3mes
        Comando.Parameters.Add(param87)
        Dim param88 As New SqlParameter("@tbaja4mes", SqlDbType.Money)
        param88.Value = tbaja4mes
        Comando.Parameters.Add(param88)
        Dim param89 As New SqlParameter("@tbaja5mes", SqlDbType.Money)
        param89.Value = tbaja5mes
        Comando.Parameters.Add(param89)
        Dim param90 As New SqlParameter("@tbaja6mes", SqlDbType.Money)
        param90.Value = tbaja6mes
        Comando.Parameters.Add(param90)
        Dim param91 As New SqlParameter("@tbajaalquiler", SqlDbType.Money)
        param91.Value = tbajaalquiler
        Comando.Parameters.Add(param91)
        Dim param92 As New SqlParameter("@tbajag5", SqlDbType.Money)
        param92.Value = tbajag5
        Comando.Parameters.Add(param92)
        'resto
        Dim param93 As New SqlParameter("@trestodfecha", SqlDbType.DateTime)
        ' The tresto block, the last of the four rate blocks. Its param110 forces the later
        ' cancellation parameter to be named param110a.
        param93.Value = trestodfecha
        Comando.Parameters.Add(param93)
        Dim param94 As New SqlParameter("@tresto2dfecha", SqlDbType.DateTime)
        param94.Value = tresto2dfecha
        Comando.Parameters.Add(param94)
        Dim param95 As New SqlParameter("@trestohfecha", SqlDbType.DateTime)
        param95.Value = trestohfecha
        Comando.Parameters.Add(param95)
        Dim param96 As New SqlParameter("@tresto2hfecha", SqlDbType.DateTime)
        param96.Value = tresto2hfecha
        Comando.Parameters.Add(param96)
        Dim param97 As New SqlParameter("@trestodia", SqlDbType.Money)
        param97.Value = trestodia
        Comando.Parameters.Add(param97)
        Dim param98 As New SqlParameter("@trestomedio", SqlDbType.Money)
        param98.Value = trestomedio
        Comando.Parameters.Add(param98)
        Dim param99 As New SqlParameter("@trestosemana", SqlDbType.Money)
        param99.Value = trestosemana
        Comando.Parameters.Add(param99)
        Dim param100 As New SqlParameter("@trestofinsemana", SqlDbType.Money)
        param100.Value = trestofinsemana
        Comando.Parameters.Add(param100)
        Dim param101 As New SqlParameter("@tresto15dias", SqlDbType.Money)
        param101.Value = tresto15dias
        Comando.Parameters.Add(param101)
        Dim param102 As New SqlParameter("@trestoanual", SqlDbType.Money)
        param102.Value = trestoanual
        Comando.Parameters.Add(param102)
        Dim param103 As New SqlParameter("@trestomes", SqlDbType.Money)
        param103.Value = trestomes
        Comando.Parameters.Add(param103)
        Dim param104 As New SqlParameter("@trestotransito", SqlDbType.Money)
        param104.Value = trestotransito
        Comando.Parameters.Add(param104)
        Dim param105 As New SqlParameter("@tresto1mes", SqlDbType.Money)
        param105.Value = tresto1mes
        Comando.Parameters.Add(param105)
        Dim param106 As New SqlParameter("@tresto2mes", SqlDbType.Money)
        param106.Value = tresto2mes
        Comando.Parameters.Add(param106)
        Dim param107 As New SqlParameter("@tresto3mes", SqlDbType.Money)
        param107.Value = tresto3mes
        Comando.Parameters.Add(param107)
        Dim param108 As New SqlParameter("@tresto4mes", SqlDbType.Money)
        param108.Value = tresto4mes
        Comando.Parameters.Add(param108)
        Dim param109 As New SqlParameter("@tresto5mes", SqlDbType.Money)
        param109.Value = tresto5mes
        Comando.Parameters.Add(param109)
        Dim param110 As New SqlParameter("@tresto6mes", SqlDbType.Money)
        param110.Value = tresto6mes
        Comando.Parameters.Add(param110)
        Dim param111 As New SqlParameter("@trestoalquiler", SqlDbType.Money)
        param111.Value = trestoalquiler
        Comando.Parameters.Add(param111)
        Dim param112 As New SqlParameter("@trestog5", SqlDbType.Money)
        param112.Value = trestog5
        Comando.Parameters.Add(param112)


        ' Three cancellation tiers follow, each made of Int values and a Float discount. Tier 2
        ' carries two Int values, anulacion2 and anulacion22, while tiers 1 and 3 carry one each.
        Dim param13 As New SqlParameter("@anulacion1", SqlDbType.Int)
        param13.Value = anulacion1
        Comando.Parameters.Add(param13)
        Dim param14 As New SqlParameter("@dtoanulacion1", SqlDbType.Float)
        param14.Value = dtoanulacion1
        Comando.Parameters.Add(param14)
        Dim param15 As New SqlParameter("@anulacion2", SqlDbType.Int)
        param15.Value = anulacion2
        Comando.Parameters.Add(param15)
        ' The suffix "a" is needed because param110 is already declared in the resto block.
        ' Likewise param18a avoids a clash with param18, which holds dtoanticipado.
        Dim param110a As New SqlParameter("@anulacion22", SqlDbType.Int)
        param110a.Value = anulacion22
        Comando.Parameters.Add(param110a)
        Dim param16 As New SqlParameter("@dtoanulacion2", SqlDbType.Float)
        param16.Value = dtoanulacion2
        Comando.Parameters.Add(param16)
        Dim param17 As New SqlParameter("@anulacion3", SqlDbType.Int)
        param17.Value = anulacion3
        Comando.Parameters.Add(param17)
        Dim param18a As New SqlParameter("@dtoanulacion3", SqlDbType.Float)
        param18a.Value = dtoanulacion3
        Comando.Parameters.Add(param18a)

        ' Parámetro de retorno. Almacena
        ' el valor de retorno de la función
        Dim parReturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' The server fills a ReturnValue parameter with the procedure's RETURN value whatever the
        ' parameter is called. The name @RETURN_VALUE is used only to look it up again after
        ' execution, and a procedure that ends without RETURN yields 0.
        parReturn.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(parReturn)

        ' Ejecución del comando
        Dim retorno As Integer
        ' The Finally block closes the connection whether ExecuteNonQuery succeeds or throws.
        ' Unlike Open failures, an exception from the procedure is not shown in a message box and
        ' goes straight to the caller.
        Try
            ' After ExecuteNonQuery the return parameter holds the RETURN code, which CShort
            ' narrows to the Short range before it is widened back into the Integer result. For
            ' example, a RETURN of 5 yields 5, but a RETURN of 40000 throws an OverflowException
            ' even though the procedure has already run.
            Comando.ExecuteNonQuery()

            ' Recuperamos el valor de retorno
            retorno = CShort(Comando.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' Cerramos la conexión con la BD
            cnConexionBD.Close()
        End Try

        ' Valor de retorno
        Return retorno

    End Function

    ''' <summary>
    ''' Registers a berth booking through dbo.gestion_NuevoBookingAmarre and returns the procedure's
    ''' RETURN code, passed through CShort as in NuevaTarifaAmarre. An Open failure is handled the
    ''' same way: the message is shown, then the exception is passed on.
    ''' </summary>
    Public Function NuevoBookingAmarre(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal fecha As Date, ByVal amarre As String, ByVal reserva As Integer, ByVal Puerto As Integer, ByVal Pantalan As Integer, ByVal Barco As Integer) As Integer
        'Establecemos conexión con base de datos
        Dim cnConexionBD As New SqlConnection(CadenaConexion)

        ' Open the connection if necessary.
        Try
            ' The connection was created just above and is therefore still Closed, so this check
            ' always leads to Open.
            If cnConexionBD.State <> ConnectionState.Open Then cnConexionBD.Open()
        Catch e As SqlException
            ' The message box is modal, so Throw runs only after the user dismisses it. This
            ' blocks if no interactive user is present.
            MessageBox.Show(e.Message)
            Throw
        End Try

        ' Definició del comando y sus propiedades
        Dim Comando As New SqlCommand()
        ' Each call builds and closes its own connection. Connection pooling in SqlClient normally
        ' reuses the physical connection between calls with the same connection string.
        Comando.Connection = cnConexionBD
        ' dbo.gestion_NuevoBookingAmarre receives seven arguments plus the return slot, all
        ' matched by name.
        Comando.CommandText = "dbo.gestion_NuevoBookingAmarre"
        Comando.CommandType = CommandType.StoredProcedure

        ' Añadimos los parámetros necesarios
        Dim param1 As New SqlParameter("@idcodigo", SqlDbType.Int)
        ' idcodigo is sent as @idcodigo, the same argument name used by the tariff procedure.
        param1.Value = idcodigo
        Comando.Parameters.Add(param1)

        ' fecha must fall within the SQL datetime range. A default Date of 01/01/0001 fails at
        ' ExecuteNonQuery.
        Dim param2 As New SqlParameter("@fecha", SqlDbType.DateTime)
        param2.Value = fecha
        Comando.Parameters.Add(param2)

        ' amarre is a string here, sent as NVarChar sized from its length, whereas the tariff
        ' method sends its reference as the integer @refamarre.
        Dim param3 As New SqlParameter("@amarre", SqlDbType.NVarChar)
        param3.Value = amarre
        Comando.Parameters.Add(param3)

        Dim param4 As New SqlParameter("@reserva", SqlDbType.Int)
        param4.Value = reserva
        Comando.Parameters.Add(param4)

        ' The Puerto argument goes to @idpuerto.
        Dim param5 As New SqlParameter("@idpuerto", SqlDbType.Int)
        param5.Value = Puerto
        Comando.Parameters.Add(param5)

        ' The Pantalan argument goes to @pantalan, not to the @idpantalan name used by the tariff
        ' procedure.
        Dim param6 As New SqlParameter("@pantalan", SqlDbType.Int)
        param6.Value = Pantalan
        Comando.Parameters.Add(param6)

        ' The Barco argument is sent as @idbarco.
        Dim param7 As New SqlParameter("@idbarco", SqlDbType.Int)
        param7.Value = Barco
        Comando.Parameters.Add(param7)

        ' Parámetro de retorno. Almacena
        ' el valor de retorno de la función
        Dim parReturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' The ReturnValue slot works as in the tariff method and carries the booking procedure's
        ' RETURN code back to the caller.
        parReturn.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(parReturn)

        ' Ejecución del comando
        Dim retorno As Integer
        Try
            ' As in the tariff method, CShort on the next line throws an OverflowException if the
            ' procedure returns a value outside the Short range. The Finally block still closes
            ' the connection.
            Comando.ExecuteNonQuery()

            ' Recuperamos el valor de retorno
            retorno = CShort(Comando.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' Cerramos la conexión con la BD
            cnConexionBD.Close()
        End Try

        ' Valor de retorno
        Return retorno

    End Function

    ''' <summary>
    ''' Runs dbo.gestion_CopiaTarifaAmarre with a source pair and a target pair of ejercicio and
    ''' mooring numbers and returns the procedure's RETURN code through CShort. Which rows are
    ''' copied, and what happens if the target already has tariffs, is decided by the procedure
    ''' alone.
    ''' </summary>
    Public Function NuevoCopiaTarifaAmarre(ByVal CadenaConexion As String, ByVal EjercicioOrigen As Integer, ByVal EmbarcacionOrigen As Integer, ByVal EjercicioDestino As Integer, ByVal EmbarcacionDestino As Integer) As Integer
        'Establecemos conexión con base de datos
        Dim cnConexionBD As New SqlConnection(CadenaConexion)

        ' Open the connection if necessary.
        Try
            ' As in the other two methods, this fresh connection is Closed, so Open always runs. A
            ' SqlException from it is displayed and then rethrown.
            If cnConexionBD.State <> ConnectionState.Open Then cnConexionBD.Open()
        Catch e As SqlException
            MessageBox.Show(e.Message)
            Throw
        End Try

        ' Definició del comando y sus propiedades
        Dim Comando As New SqlCommand()
        Comando.Connection = cnConexionBD
        ' The procedure name, gestion_CopiaTarifaAmarre, differs from the method name, which has
        ' an extra "Nuevo" prefix. Search by the procedure name when tracing the call into the
        ' database.
        Comando.CommandText = "dbo.gestion_CopiaTarifaAmarre"
        Comando.CommandType = CommandType.StoredProcedure

        ' Añadimos los parámetros necesarios
        Dim param1 As New SqlParameter("@EjercicioOrigen", SqlDbType.Int)
        ' EjercicioOrigen and EjercicioDestino are passed through unchanged. Nothing here compares
        ' them, so a copy within the same ejercicio is sent as given.
        param1.Value = EjercicioOrigen
        Comando.Parameters.Add(param1)

        Dim param2 As New SqlParameter("@AmarreOrigen", SqlDbType.Int)
        ' The EmbarcacionOrigen argument is sent as @AmarreOrigen, so the procedure receives this
        ' value as a mooring number.
        param2.Value = EmbarcacionOrigen
        Comando.Parameters.Add(param2)

        Dim param3 As New SqlParameter("@EjercicioDestino", SqlDbType.Int)
        param3.Value = EjercicioDestino
        Comando.Parameters.Add(param3)

        Dim param4 As New SqlParameter("@AmarreDestino", SqlDbType.Int)
        ' In the same way, EmbarcacionDestino is sent as @AmarreDestino.
        param4.Value = EmbarcacionDestino
        Comando.Parameters.Add(param4)

        ' Parámetro de retorno. Almacena
        ' el valor de retorno de la función
        Dim parReturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' This slot receives the copy procedure's RETURN code, which is read back after execution.
        parReturn.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(parReturn)

        ' Ejecución del comando
        Dim retorno As Integer
        Try
            ' An exception raised by the copy procedure propagates to the caller without a message
            ' box, and the Finally block still closes the connection.
            Comando.ExecuteNonQuery()

            ' Recuperamos el valor de retorno
            retorno = CShort(Comando.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' Cerramos la conexión con la BD
            cnConexionBD.Close()
        End Try

        ' Valor de retorno
        Return retorno

    End Function

End Class
End Namespace
