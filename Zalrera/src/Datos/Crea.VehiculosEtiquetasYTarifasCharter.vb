' Each method inserts one record by calling a SQL Server stored procedure: a vehicle, a label
' (Etiqueta) or a charter tariff. All three follow the same sequence. They open a fresh connection
' from the given string, build a StoredProcedure command with one typed parameter per argument and
' add a ReturnValue parameter. They then execute the command and return the procedure's RETURN
' code as an Integer, closing the connection in a Finally block. A SqlException from opening is
' shown in a message box and then rethrown, so callers still see the failure. The methods share no
' state, so they can be called in any order.
Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' Maps its 25 arguments one to one onto parameters of dbo.gestion_NuevoVehiculo and returns
    ''' whatever integer that procedure RETURNs. The caller must interpret that code, because this
    ''' method does not check it. Integer, Double and DateTime arguments are value types and are
    ''' always sent as values, while the String arguments may be Nothing.
    ''' </summary>
    Public Function NuevoVehiculo(ByVal CadenaConexion As String, ByVal falta As DateTime, ByVal idmarca As Integer, ByVal idcolor As Integer, ByVal bastidor As String, ByVal modelo As String, ByVal idtipovehiculo As Integer, ByVal tara As Double, ByVal pma As Double, ByVal idseguro As Integer, ByVal claseseguro As String, ByVal numpoliza As String, ByVal obs As String, ByVal motor As String, ByVal ano As Integer, ByVal idconbustible As Integer, ByVal imagen As String, ByVal idcliente As Integer, ByVal fecitv As DateTime, ByVal fecproxitv As DateTime, ByVal matricula As String, ByVal potencia As String, ByVal cartaverde As String, ByVal km As Integer, ByVal fecultima As DateTime) As Integer


        ' Each call builds its own connection from the string, so no connection is shared between
        ' calls or methods. Opening and closing here relies on ADO.NET pooling to reuse the
        ' physical connection when the same string is used again.
        Dim ConexionAux As SqlConnection = New SqlConnection(CadenaConexion)
        ' A connection made on the line above is always closed here, so Open always runs. Only
        ' SqlException is caught, shown and rethrown; any other exception from Open reaches the
        ' caller directly.
        Try
            If ConexionAux.State <> ConnectionState.Open Then
                ConexionAux.Open()
            End If
        Catch ex As SqlException
            System.Windows.Forms.MessageBox.Show(ex.Message)
            Throw
        End Try

        ' The command has no transaction, so the insert commits on its own as soon as the
        ' procedure finishes. Any grouping with other writes would have to happen inside the
        ' procedure.
        Dim comandoQ As SqlCommand = New SqlCommand()
        comandoQ.Connection = ConexionAux
        comandoQ.CommandText = "dbo.gestion_NuevoVehiculo"
        ' With CommandType.StoredProcedure, SqlClient binds parameters by name rather than by
        ' position. The order of the Add calls below does not matter, but each name must match a
        ' parameter that the procedure declares.
        comandoQ.CommandType = CommandType.StoredProcedure

        ' SQL DateTime covers a narrower range than .NET DateTime. An unset DateTime, whose
        ' default is the earliest .NET date, falls outside that range and makes the call fail
        ' before the procedure runs, so callers must pass a real date for every date argument.
        Dim parmfalta As New SqlParameter("@falta", SqlDbType.DateTime)
        parmfalta.Value = falta
        comandoQ.Parameters.Add(parmfalta)

        Dim parmidmarca As New SqlParameter("@idmarca", SqlDbType.Int)
        parmidmarca.Value = idmarca
        comandoQ.Parameters.Add(parmidmarca)

        Dim parmidcolor As New SqlParameter("@idcolor", SqlDbType.Int)
        parmidcolor.Value = idcolor
        comandoQ.Parameters.Add(parmidcolor)

        ' No size is given for NVarChar parameters, so SqlClient infers it from the length of the
        ' string at execution time. If a String argument is Nothing, Value stays null, and ADO.NET
        ' treats that as a parameter that was not supplied rather than as SQL NULL. The procedure
        ' then needs a default for that parameter.
        Dim parmbastidor As New SqlParameter("@bastidor", SqlDbType.NVarChar)
        parmbastidor.Value = bastidor
        comandoQ.Parameters.Add(parmbastidor)

        Dim parmmodelo As New SqlParameter("@modelo", SqlDbType.NVarChar)
        parmmodelo.Value = modelo
        comandoQ.Parameters.Add(parmmodelo)

        Dim parmidtipovehiculo As New SqlParameter("@idtipovehiculo", SqlDbType.Int)
        parmidtipovehiculo.Value = idtipovehiculo
        comandoQ.Parameters.Add(parmidtipovehiculo)

        ' SqlDbType.Float is the 8-byte SQL float, which matches .NET Double exactly. tara and pma
        ' therefore reach the procedure without rounding.
        Dim parmtara As New SqlParameter("@tara", SqlDbType.Float)
        parmtara.Value = tara
        comandoQ.Parameters.Add(parmtara)

        Dim parmpma As New SqlParameter("@pma", SqlDbType.Float)
        parmpma.Value = pma
        comandoQ.Parameters.Add(parmpma)

        Dim parmidseguro As New SqlParameter("@idseguro", SqlDbType.Int)
        parmidseguro.Value = idseguro
        comandoQ.Parameters.Add(parmidseguro)

        Dim parmclaseseguro As New SqlParameter("@claseseguro", SqlDbType.NVarChar)
        parmclaseseguro.Value = claseseguro
        comandoQ.Parameters.Add(parmclaseseguro)

        Dim parmnumpoliza As New SqlParameter("@numpoliza", SqlDbType.NVarChar)
        parmnumpoliza.Value = numpoliza
        comandoQ.Parameters.Add(parmnumpoliza)

        Dim parmobs As New SqlParameter("@obs", SqlDbType.NVarChar)
        parmobs.Value = obs
        comandoQ.Parameters.Add(parmobs)

        Dim parmmotor As New SqlParameter("@motor", SqlDbType.NVarChar)
        parmmotor.Value = motor
        comandoQ.Parameters.Add(parmmotor)

        Dim parmano As New SqlParameter("@ano", SqlDbType.Int)
        parmano.Value = ano
        comandoQ.Parameters.Add(parmano)

        Dim parmidconbustible As New SqlParameter("@idconbustible", SqlDbType.Int)
        parmidconbustible.Value = idconbustible
        comandoQ.Parameters.Add(parmidconbustible)

        Dim parmimagen As New SqlParameter("@imagen", SqlDbType.NVarChar)
        parmimagen.Value = imagen
        comandoQ.Parameters.Add(parmimagen)

        Dim parmidcliente As New SqlParameter("@idcliente", SqlDbType.Int)
        parmidcliente.Value = idcliente
        comandoQ.Parameters.Add(parmidcliente)

        Dim parmfecitv As New SqlParameter("@fecitv", SqlDbType.DateTime)
        parmfecitv.Value = fecitv
        comandoQ.Parameters.Add(parmfecitv)

        Dim parmfecproxitv As New SqlParameter("@fecproxitv", SqlDbType.DateTime)
        parmfecproxitv.Value = fecproxitv
        comandoQ.Parameters.Add(parmfecproxitv)

        ' matricula is passed as free text, with no trimming or format check here. Any uniqueness
        ' rule on it can only come from the procedure or the table.
        Dim parmmatricula As New SqlParameter("@matricula", SqlDbType.NVarChar)
        parmmatricula.Value = matricula
        comandoQ.Parameters.Add(parmmatricula)

        Dim parmpotencia As New SqlParameter("@potencia", SqlDbType.NVarChar)
        parmpotencia.Value = potencia
        comandoQ.Parameters.Add(parmpotencia)

        Dim parmcartaverde As New SqlParameter("@cartaverde", SqlDbType.NVarChar)
        parmcartaverde.Value = cartaverde
        comandoQ.Parameters.Add(parmcartaverde)

        ' km is an Int, so the caller must keep mileage within the 32-bit range before calling.
        Dim parmkm As New SqlParameter("@km", SqlDbType.Int)
        parmkm.Value = km
        comandoQ.Parameters.Add(parmkm)

        Dim parmfecultima As New SqlParameter("@fecultima", SqlDbType.DateTime)
        parmfecultima.Value = fecultima
        comandoQ.Parameters.Add(parmfecultima)

        ' The name @RETURN_VALUE does not bind to anything in the procedure; only the ReturnValue
        ' direction matters. SqlClient fills this parameter with the procedure's RETURN code after
        ' execution.
        Dim parmResult As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parmResult.Direction = ParameterDirection.ReturnValue
        comandoQ.Parameters.Add(parmResult)
        Try
            ' The row count returned by ExecuteNonQuery is ignored. The result of the method comes
            ' only from the RETURN code read on the next line.
            comandoQ.ExecuteNonQuery()
            ' The parameter is looked up by name here, but it is the same object as parmResult. A
            ' procedure that ends without an explicit RETURN yields 0, so 0 reaches the caller in
            ' that case. CInt keeps the full Integer range.
            NuevoVehiculo = CInt(comandoQ.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The Finally block closes the connection whether or not ExecuteNonQuery throws. When
            ' it throws, the exception propagates and the function result is never assigned.
            ConexionAux.Close()
        End Try
    End Function

    'Modulo para grabar un nuevo REGISTRO en la tabla Etiqueta
    Public Function NuevoEtiqueta(ByVal CadenaConexion As String, ByVal nombreagencia As String, ByVal texto1 As String, ByVal fecha As DateTime, ByVal de As String, ByVal a As String, ByVal zonacarga As String, ByVal cbseur As String, ByVal pedido As String, ByVal albaran As String, ByVal factura As String, ByVal totalbultos As String, ByVal bultos As String, ByVal peso As String, ByVal descripcion As String, ByVal formapago As String, ByVal nombre As String, ByVal direccion As String, ByVal cp As String, ByVal poblacion As String, ByVal provincia As String, ByVal ejercicio As String, ByVal centro As String, ByVal serie As String, ByVal numero As String) As Integer


        ' The connection is built the same way as in NuevoVehiculo: one new connection per call,
        ' opened here and closed in the Finally block at the end of the method.
        Dim ConexionAux As SqlConnection = New SqlConnection(CadenaConexion)
        Try
            If ConexionAux.State <> ConnectionState.Open Then
                ConexionAux.Open()
            End If
        Catch ex As SqlException
            ' The message box appears on the calling thread before the rethrow. The caller
            ' therefore receives the same SqlException after the user has already seen its text.
            System.Windows.Forms.MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim comandoQ As SqlCommand = New SqlCommand()
        comandoQ.Connection = ConexionAux
        ' Only dbo.gestion_NuevoEtiqueta is called, and every value is passed through a parameter.
        ' No argument text is spliced into the command text.
        comandoQ.CommandText = "dbo.gestion_NuevoEtiqueta"
        comandoQ.CommandType = CommandType.StoredProcedure

        Dim parmnombreagencia As New SqlParameter("@nombreagencia", SqlDbType.NVarChar)
        parmnombreagencia.Value = nombreagencia
        comandoQ.Parameters.Add(parmnombreagencia)

        Dim parmtexto1 As New SqlParameter("@texto1", SqlDbType.NVarChar)
        parmtexto1.Value = texto1
        comandoQ.Parameters.Add(parmtexto1)

        ' fecha is the only typed date in this method. It is subject to the same SQL DateTime
        ' range limit described for the vehicle dates, while every other field goes as NVarChar.
        Dim parmfecha As New SqlParameter("@fecha", SqlDbType.DateTime)
        parmfecha.Value = fecha
        comandoQ.Parameters.Add(parmfecha)

        ' de and a are plain strings; this method does not compare them or check them against each
        ' other.
        Dim parmde As New SqlParameter("@de", SqlDbType.NVarChar)
        parmde.Value = de
        comandoQ.Parameters.Add(parmde)

        Dim parma As New SqlParameter("@a", SqlDbType.NVarChar)
        parma.Value = a
        comandoQ.Parameters.Add(parma)

        Dim parmzonacarga As New SqlParameter("@zonacarga", SqlDbType.NVarChar)
        parmzonacarga.Value = zonacarga
        comandoQ.Parameters.Add(parmzonacarga)

        Dim parmcbseur As New SqlParameter("@cbseur", SqlDbType.NVarChar)
        parmcbseur.Value = cbseur
        comandoQ.Parameters.Add(parmcbseur)

        Dim parmpedido As New SqlParameter("@pedido", SqlDbType.NVarChar)
        parmpedido.Value = pedido
        comandoQ.Parameters.Add(parmpedido)

        Dim parmalbaran As New SqlParameter("@albaran", SqlDbType.NVarChar)
        parmalbaran.Value = albaran
        comandoQ.Parameters.Add(parmalbaran)

        Dim parmfactura As New SqlParameter("@factura", SqlDbType.NVarChar)
        parmfactura.Value = factura
        comandoQ.Parameters.Add(parmfactura)

        ' totalbultos, bultos and peso are typed as NVarChar, not as numbers. A value such as "3"
        ' or "12,5" reaches the procedure as text exactly as given, and any numeric conversion
        ' happens there.
        Dim parmtotalbultos As New SqlParameter("@totalbultos", SqlDbType.NVarChar)
        parmtotalbultos.Value = totalbultos
        comandoQ.Parameters.Add(parmtotalbultos)

        Dim parmbultos As New SqlParameter("@bultos", SqlDbType.NVarChar)
        parmbultos.Value = bultos
        comandoQ.Parameters.Add(parmbultos)

        Dim parmpeso As New SqlParameter("@peso", SqlDbType.NVarChar)
        parmpeso.Value = peso
        comandoQ.Parameters.Add(parmpeso)

        Dim parmformapago As New SqlParameter("@formapago", SqlDbType.NVarChar)
        parmformapago.Value = formapago
        comandoQ.Parameters.Add(parmformapago)

        Dim parmnombre As New SqlParameter("@nombre", SqlDbType.NVarChar)
        parmnombre.Value = nombre
        comandoQ.Parameters.Add(parmnombre)

        Dim parmdireccion As New SqlParameter("@direccion", SqlDbType.NVarChar)
        parmdireccion.Value = direccion
        comandoQ.Parameters.Add(parmdireccion)

        Dim parmcp As New SqlParameter("@cp", SqlDbType.NVarChar)
        parmcp.Value = cp
        comandoQ.Parameters.Add(parmcp)

        Dim parmpoblacion As New SqlParameter("@poblacion", SqlDbType.NVarChar)
        parmpoblacion.Value = poblacion
        comandoQ.Parameters.Add(parmpoblacion)

        Dim parmprovincia As New SqlParameter("@provincia", SqlDbType.NVarChar)
        parmprovincia.Value = provincia
        comandoQ.Parameters.Add(parmprovincia)

        ' ejercicio, centro, serie and numero are also sent as text here, whereas
        ' NuevaTarifaCharter sends its ejercicio as an Int. Callers must format each one as its
        ' own procedure expects.
        Dim parmejercicio As New SqlParameter("@ejercicio", SqlDbType.NVarChar)
        parmejercicio.Value = ejercicio
        comandoQ.Parameters.Add(parmejercicio)

        Dim parmcentro As New SqlParameter("@centro", SqlDbType.NVarChar)
        parmcentro.Value = centro
        comandoQ.Parameters.Add(parmcentro)

        Dim parmserie As New SqlParameter("@serie", SqlDbType.NVarChar)
        parmserie.Value = serie
        comandoQ.Parameters.Add(parmserie)

        Dim parmnumero As New SqlParameter("@numero", SqlDbType.NVarChar)
        parmnumero.Value = numero
        comandoQ.Parameters.Add(parmnumero)

        ' Same ReturnValue setup as in NuevoVehiculo: SqlClient fills it with the RETURN code of
        ' dbo.gestion_NuevoEtiqueta after execution.
        Dim parmResult As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parmResult.Direction = ParameterDirection.ReturnValue
        comandoQ.Parameters.Add(parmResult)
        Try
            comandoQ.ExecuteNonQuery()
            ' CShort converts the RETURN code to a 16-bit Short before it widens back to the
            ' Integer result. A code of 120 returns 120, but 40000 lies outside the Short range of
            ' -32768 to 32767 and raises an OverflowException. That exception propagates after the
            ' Finally block has closed the connection, even though the insert has already run.
            NuevoEtiqueta = CShort(comandoQ.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The connection is closed here on both success and failure, matching the other two
            ' methods.
            ConexionAux.Close()
        End Try
    End Function

    'Modulo para grabar un nuevo REGISTRO en la tabla tarifacharter
    Public Function NuevaTarifaCharter(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal idbarco As Integer, ByVal ejercicio As Integer, ByVal idestado As Integer, ByVal fianza As Double, ByVal dtoanticipado As Double, ByVal dtocliente As Double, ByVal dto2s As Double, ByVal dto3s As Double, ByVal dto4s As Double, ByVal dtomax As Double, ByVal fecanulacion As DateTime, ByVal importeanulacion As Double, ByVal diasanulacion As Integer, ByVal taltadfecha As DateTime, ByVal talta2dfecha As DateTime, ByVal taltahfecha As DateTime, ByVal talta2hfecha As DateTime, ByVal taltadia As Double, ByVal taltamedio As Double, ByVal taltasemana As Double, ByVal taltafinsemana As Double, ByVal tmediadfecha As DateTime, ByVal tmedia2dfecha As DateTime, ByVal tmediahfecha As DateTime, ByVal tmedia2hfecha As DateTime, ByVal tmediadia As Double, ByVal tmediamedio As Double, ByVal tmediasemana As Double, ByVal tmediafinsemana As Double, ByVal tbajadfecha As DateTime, ByVal tbaja2dfecha As DateTime, ByVal tbajahfecha As DateTime, ByVal tbaja2hfecha As DateTime, ByVal tbajadia As Double, ByVal tbajamedio As Double, ByVal tbajasemana As Double, ByVal tbajafinsemana As Double, ByVal trestodfecha As DateTime, ByVal tresto2dfecha As DateTime, ByVal trestohfecha As DateTime, ByVal tresto2hfecha As DateTime, ByVal trestodia As Double, ByVal trestomedio As Double, ByVal trestosemana As Double, ByVal trestofinsemana As Double, ByVal fuerabrdaprecio As Double, ByVal limpiezafprecio As Double, ByVal carburanteprecio As Double, ByVal sabanasprecio As Double, ByVal limpiezaprecio As Double, ByVal azafataprecio As Double, ByVal patronprecio As Double, ByVal comidaprecio As Double, ByVal pservicioprecio As Double, ByVal cateringprecio As Double, ByVal vajillaprecio As Double, ByVal pseguridadprecio As Double, ByVal barprecio As Double, ByVal espectaculoprecio As Double, ByVal discotecaprecio As Double, ByVal choferprecio As Double, ByVal fotografoprecio As Double, ByVal skipperprecio As Double, ByVal anulacion1 As Integer, ByVal dtoanulacion1 As Double, ByVal anulacion2 As Integer, ByVal anulacion22 As Integer, ByVal dtoanulacion2 As Double, ByVal anulacion3 As Integer, ByVal dtoanulacion3 As Double, ByVal preciopax As Double, ByVal preciobarco As Double) As Integer


        ' The same open, bind, execute and close sequence handles the largest argument list of the
        ' three, about seventy values for dbo.gestion_NuevaTarifaCharter.
        Dim ConexionAux As SqlConnection = New SqlConnection(CadenaConexion)
        Try
            If ConexionAux.State <> ConnectionState.Open Then
                ConexionAux.Open()
            End If
        Catch ex As SqlException
            System.Windows.Forms.MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim comandoQ As SqlCommand = New SqlCommand()
        comandoQ.Connection = ConexionAux
        ' As in the other methods, a wrong name in any of the many Add calls below is only
        ' detected when the procedure runs, not when the code compiles.
        comandoQ.CommandText = "dbo.gestion_NuevaTarifaCharter"
        comandoQ.CommandType = CommandType.StoredProcedure

        Dim parmidcodigo As New SqlParameter("@idcodigo", SqlDbType.Int)
        parmidcodigo.Value = idcodigo
        comandoQ.Parameters.Add(parmidcodigo)

        Dim parmidbarco As New SqlParameter("@idbarco", SqlDbType.Int)
        parmidbarco.Value = idbarco
        comandoQ.Parameters.Add(parmidbarco)

        Dim parmejercicio As New SqlParameter("@ejercicio", SqlDbType.Int)
        parmejercicio.Value = ejercicio
        comandoQ.Parameters.Add(parmejercicio)

        Dim parmidestado As New SqlParameter("@idestado", SqlDbType.Int)
        parmidestado.Value = idestado
        comandoQ.Parameters.Add(parmidestado)

        ' Amounts typed as Money are sent from a Double to SQL money, which keeps four decimal
        ' places. A fianza of 150.12345, for example, arrives with only four decimals.
        Dim parmfianza As New SqlParameter("@fianza", SqlDbType.Money)
        parmfianza.Value = fianza
        comandoQ.Parameters.Add(parmfianza)

        ' The dto values use Float, not Money, so they travel with full Double precision. The
        ' range they are expected to hold, such as 0 to 100 or 0 to 1, is not checked here.
        Dim parmdtoanticipado As New SqlParameter("@dtoanticipado", SqlDbType.Float)
        parmdtoanticipado.Value = dtoanticipado
        comandoQ.Parameters.Add(parmdtoanticipado)

        Dim parmdtocliente As New SqlParameter("@dtocliente", SqlDbType.Float)
        parmdtocliente.Value = dtocliente
        comandoQ.Parameters.Add(parmdtocliente)

        Dim parmdto2s As New SqlParameter("@dto2s", SqlDbType.Float)
        parmdto2s.Value = dto2s
        comandoQ.Parameters.Add(parmdto2s)

        Dim parmdto3s As New SqlParameter("@dto3s", SqlDbType.Float)
        parmdto3s.Value = dto3s
        comandoQ.Parameters.Add(parmdto3s)

        Dim parmdto4s As New SqlParameter("@dto4s", SqlDbType.Float)
        parmdto4s.Value = dto4s
        comandoQ.Parameters.Add(parmdto4s)

        Dim parmdtomax As New SqlParameter("@dtomax", SqlDbType.Float)
        parmdtomax.Value = dtomax
        comandoQ.Parameters.Add(parmdtomax)

        ' fecanulacion, importeanulacion and diasanulacion are three separate parameters. This
        ' method does not derive any of them from the others.
        Dim parmfecanulacion As New SqlParameter("@fecanulacion", SqlDbType.DateTime)
        parmfecanulacion.Value = fecanulacion
        comandoQ.Parameters.Add(parmfecanulacion)

        Dim parmimporteanulacion As New SqlParameter("@importeanulacion", SqlDbType.Money)
        parmimporteanulacion.Value = importeanulacion
        comandoQ.Parameters.Add(parmimporteanulacion)

        Dim parmdiasanulacion As New SqlParameter("@diasanulacion", SqlDbType.Int)
        parmdiasanulacion.Value = diasanulacion
        comandoQ.Parameters.Add(parmdiasanulacion)

        ' This block begins a pattern that repeats for four groups named talta, tmedia, tbaja and
        ' tresto. Each group sends four DateTime values, with the suffixes dfecha, 2dfecha, hfecha
        ' and 2hfecha, followed by four Money values for dia, medio, semana and finsemana. No
        ' ordering between the dates is checked here.
        Dim parmtaltadfecha As New SqlParameter("@taltadfecha", SqlDbType.DateTime)
        parmtaltadfecha.Value = taltadfecha
        comandoQ.Parameters.Add(parmtaltadfecha)

        Dim parmtalta2dfecha As New SqlParameter("@talta2dfecha", SqlDbType.DateTime)
        parmtalta2dfecha.Value = talta2dfecha
        comandoQ.Parameters.Add(parmtalta2dfecha)

        Dim parmtaltahfecha As New SqlParameter("@taltahfecha", SqlDbType.DateTime)
        parmtaltahfecha.Value = taltahfecha
        comandoQ.Parameters.Add(parmtaltahfecha)

        Dim parmtalta2hfecha As New SqlParameter("@talta2hfecha", SqlDbType.DateTime)
        parmtalta2hfecha.Value = talta2hfecha
        comandoQ.Parameters.Add(parmtalta2hfecha)

        ' These are the four Money amounts of the talta group. The tmedia, tbaja and tresto groups
        ' below repeat the same four suffixes with the same types.
        Dim parmtaltadia As New SqlParameter("@taltadia", SqlDbType.Money)
        parmtaltadia.Value = taltadia
        comandoQ.Parameters.Add(parmtaltadia)

        Dim parmtaltamedio As New SqlParameter("@taltamedio", SqlDbType.Money)
        parmtaltamedio.Value = taltamedio
        comandoQ.Parameters.Add(parmtaltamedio)

        Dim parmtaltasemana As New SqlParameter("@taltasemana", SqlDbType.Money)
        parmtaltasemana.Value = taltasemana
        comandoQ.Parameters.Add(parmtaltasemana)

        Dim parmtaltafinsemana As New SqlParameter("@taltafinsemana", SqlDbType.Money)
        parmtaltafinsemana.Value = taltafinsemana
        comandoQ.Parameters.Add(parmtaltafinsemana)

        Dim parmtmediadfecha As New SqlParameter("@tmediadfecha", SqlDbType.DateTime)
        parmtmediadfecha.Value = tmediadfecha
        comandoQ.Parameters.Add(parmtmediadfecha)

        Dim parmtmedia2dfecha As New SqlParameter("@tmedia2dfecha", SqlDbType.DateTime)
        parmtmedia2dfecha.Value = tmedia2dfecha
        comandoQ.Parameters.Add(parmtmedia2dfecha)

        Dim parmtmediahfecha As New SqlParameter("@tmediahfecha", SqlDbType.DateTime)
        parmtmediahfecha.Value = tmediahfecha
        comandoQ.Parameters.Add(parmtmediahfecha)

        Dim parmtmedia2hfecha As New SqlParameter("@tmedia2hfecha", SqlDbType.DateTime)
        parmtmedia2hfecha.Value = tmedia2hfecha
        comandoQ.Parameters.Add(parmtmedia2hfecha)

        Dim parmtmediadia As New SqlParameter("@tmediadia", SqlDbType.Money)
        parmtmediadia.Value = tmediadia
        comandoQ.Parameters.Add(parmtmediadia)

        Dim parmtmediamedio As New SqlParameter("@tmediamedio", SqlDbType.Money)
        parmtmediamedio.Value = tmediamedio
        comandoQ.Parameters.Add(parmtmediamedio)

        Dim parmtmediasemana As New SqlParameter("@tmediasemana", SqlDbType.Money)
        parmtmediasemana.Value = tmediasemana
        comandoQ.Parameters.Add(parmtmediasemana)

        Dim parmtmediafinsemana As New SqlParameter("@tmediafinsemana", SqlDbType.Money)
        parmtmediafinsemana.Value = tmediafinsemana
        comandoQ.Parameters.Add(parmtmediafinsemana)

        ' The tbaja group uses the same layout as talta and tmedia: four dates first, then four
        ' Money amounts.
        Dim parmtbajadfecha As New SqlParameter("@tbajadfecha", SqlDbType.DateTime)
        parmtbajadfecha.Value = tbajadfecha
        comandoQ.Parameters.Add(parmtbajadfecha)

        Dim parmtbaja2dfecha As New SqlParameter("@tbaja2dfecha", SqlDbType.DateTime)
        parmtbaja2dfecha.Value = tbaja2dfecha
        comandoQ.Parameters.Add(parmtbaja2dfecha)

        Dim parmtbajahfecha As New SqlParameter("@tbajahfecha", SqlDbType.DateTime)
        parmtbajahfecha.Value = tbajahfecha
        comandoQ.Parameters.Add(parmtbajahfecha)

        Dim parmtbaja2hfecha As New SqlParameter("@tbaja2hfecha", SqlDbType.DateTime)
        parmtbaja2hfecha.Value = tbaja2hfecha
        comandoQ.Parameters.Add(parmtbaja2hfecha)

        Dim parmtbajadia As New SqlParameter("@tbajadia", SqlDbType.Money)
        parmtbajadia.Value = tbajadia
        comandoQ.Parameters.Add(parmtbajadia)

        Dim parmtbajamedio As New SqlParameter("@tbajamedio", SqlDbType.Money)
        parmtbajamedio.Value = tbajamedio
        comandoQ.Parameters.Add(parmtbajamedio)

        Dim parmtbajasemana As New SqlParameter("@tbajasemana", SqlDbType.Money)
        parmtbajasemana.Value = tbajasemana
        comandoQ.Parameters.Add(parmtbajasemana)

        Dim parmtbajafinsemana As New SqlParameter("@tbajafinsemana", SqlDbType.Money)
        parmtbajafinsemana.Value = tbajafinsemana
        comandoQ.Parameters.Add(parmtbajafinsemana)

        ' tresto is the last of the four groups and follows the same layout of four dates and four
        ' amounts.
        Dim parmtrestodfecha As New SqlParameter("@trestodfecha", SqlDbType.DateTime)
        parmtrestodfecha.Value = trestodfecha
        comandoQ.Parameters.Add(parmtrestodfecha)

        Dim parmtresto2dfecha As New SqlParameter("@tresto2dfecha", SqlDbType.DateTime)
        parmtresto2dfecha.Value = tresto2dfecha
        comandoQ.Parameters.Add(parmtresto2dfecha)

        Dim parmtrestohfecha As New SqlParameter("@trestohfecha", SqlDbType.DateTime)
        parmtrestohfecha.Value = trestohfecha
        comandoQ.Parameters.Add(parmtrestohfecha)

        Dim parmtresto2hfecha As New SqlParameter("@tresto2hfecha", SqlDbType.DateTime)
        parmtresto2hfecha.Value = tresto2hfecha
        comandoQ.Parameters.Add(parmtresto2hfecha)

        Dim parmtrestodia As New SqlParameter("@trestodia", SqlDbType.Money)
        parmtrestodia.Value = trestodia
        comandoQ.Parameters.Add(parmtrestodia)

        Dim parmtrestomedio As New SqlParameter("@trestomedio", SqlDbType.Money)
        parmtrestomedio.Value = trestomedio
        comandoQ.Parameters.Add(parmtrestomedio)

        Dim parmtrestosemana As New SqlParameter("@trestosemana", SqlDbType.Money)
        parmtrestosemana.Value = trestosemana
        comandoQ.Parameters.Add(parmtrestosemana)

        Dim parmtrestofinsemana As New SqlParameter("@trestofinsemana", SqlDbType.Money)
        parmtrestofinsemana.Value = trestofinsemana
        comandoQ.Parameters.Add(parmtrestofinsemana)

        ' From here to skipperprecio, each extra-service price is a Money value. The four-decimal
        ' rule above applies to each of them.
        Dim parmfuerabrdaprecio As New SqlParameter("@fuerabrdaprecio", SqlDbType.Money)
        parmfuerabrdaprecio.Value = fuerabrdaprecio
        comandoQ.Parameters.Add(parmfuerabrdaprecio)

        Dim parmlimpiezafprecio As New SqlParameter("@limpiezafprecio", SqlDbType.Money)
        parmlimpiezafprecio.Value = limpiezafprecio
        comandoQ.Parameters.Add(parmlimpiezafprecio)

        Dim parmcarburanteprecio As New SqlParameter("@carburanteprecio", SqlDbType.Money)
        parmcarburanteprecio.Value = carburanteprecio
        comandoQ.Parameters.Add(parmcarburanteprecio)

        Dim parmsabanasprecio As New SqlParameter("@sabanasprecio", SqlDbType.Money)
        parmsabanasprecio.Value = sabanasprecio
        comandoQ.Parameters.Add(parmsabanasprecio)

        Dim parmlimpiezaprecio As New SqlParameter("@limpiezaprecio", SqlDbType.Money)
        parmlimpiezaprecio.Value = limpiezaprecio
        comandoQ.Parameters.Add(parmlimpiezaprecio)

        Dim parmazafataprecio As New SqlParameter("@azafataprecio", SqlDbType.Money)
        parmazafataprecio.Value = azafataprecio
        comandoQ.Parameters.Add(parmazafataprecio)

        Dim parmpatronprecio As New SqlParameter("@patronprecio", SqlDbType.Money)
        parmpatronprecio.Value = patronprecio
        comandoQ.Parameters.Add(parmpatronprecio)

        Dim parmcomidaprecio As New SqlParameter("@comidaprecio", SqlDbType.Money)
        parmcomidaprecio.Value = comidaprecio
        comandoQ.Parameters.Add(parmcomidaprecio)

        Dim parmpservicioprecio As New SqlParameter("@pservicioprecio", SqlDbType.Money)
        parmpservicioprecio.Value = pservicioprecio
        comandoQ.Parameters.Add(parmpservicioprecio)

        Dim parmcateringprecio As New SqlParameter("@cateringprecio", SqlDbType.Money)
        parmcateringprecio.Value = cateringprecio
        comandoQ.Parameters.Add(parmcateringprecio)

        Dim parmvajillaprecio As New SqlParameter("@vajillaprecio", SqlDbType.Money)
        parmvajillaprecio.Value = vajillaprecio
        comandoQ.Parameters.Add(parmvajillaprecio)

        Dim parmpseguridadprecio As New SqlParameter("@pseguridadprecio", SqlDbType.Money)
        parmpseguridadprecio.Value = pseguridadprecio
        comandoQ.Parameters.Add(parmpseguridadprecio)

        Dim parmbarprecio As New SqlParameter("@barprecio", SqlDbType.Money)
        parmbarprecio.Value = barprecio
        comandoQ.Parameters.Add(parmbarprecio)

        Dim parmespectaculoprecio As New SqlParameter("@espectaculoprecio", SqlDbType.Money)
        parmespectaculoprecio.Value = espectaculoprecio
        comandoQ.Parameters.Add(parmespectaculoprecio)

        Dim parmdiscotecaprecio As New SqlParameter("@discotecaprecio", SqlDbType.Money)
        parmdiscotecaprecio.Value = discotecaprecio
        comandoQ.Parameters.Add(parmdiscotecaprecio)

        Dim parmchoferprecio As New SqlParameter("@choferprecio", SqlDbType.Money)
        parmchoferprecio.Value = choferprecio
        comandoQ.Parameters.Add(parmchoferprecio)

        Dim parmfotografoprecio As New SqlParameter("@fotografoprecio", SqlDbType.Money)
        parmfotografoprecio.Value = fotografoprecio
        comandoQ.Parameters.Add(parmfotografoprecio)

        Dim parmskipperprecio As New SqlParameter("@skipperprecio", SqlDbType.Money)
        parmskipperprecio.Value = skipperprecio
        comandoQ.Parameters.Add(parmskipperprecio)

        ' The anulacion values are Int and each is paired with a Float dtoanulacion value.
        ' anulacion2 has an extra companion, anulacion22, sent before dtoanulacion2, so the second
        ' tier carries two integers.
        Dim parmanulacion1 As New SqlParameter("@anulacion1", SqlDbType.Int)
        parmanulacion1.Value = anulacion1
        comandoQ.Parameters.Add(parmanulacion1)

        Dim parmdtoanulacion1 As New SqlParameter("@dtoanulacion1", SqlDbType.Float)
        parmdtoanulacion1.Value = dtoanulacion1
        comandoQ.Parameters.Add(parmdtoanulacion1)

        Dim parmanulacion2 As New SqlParameter("@anulacion2", SqlDbType.Int)
        parmanulacion2.Value = anulacion2
        comandoQ.Parameters.Add(parmanulacion2)

        Dim parmanulacion22 As New SqlParameter("@anulacion22", SqlDbType.Int)
        parmanulacion22.Value = anulacion22
        comandoQ.Parameters.Add(parmanulacion22)

        Dim parmdtoanulacion2 As New SqlParameter("@dtoanulacion2", SqlDbType.Float)
        parmdtoanulacion2.Value = dtoanulacion2
        comandoQ.Parameters.Add(parmdtoanulacion2)

        Dim parmanulacion3 As New SqlParameter("@anulacion3", SqlDbType.Int)
        parmanulacion3.Value = anulacion3
        comandoQ.Parameters.Add(parmanulacion3)

        Dim parmdtoanulacion3 As New SqlParameter("@dtoanulacion3", SqlDbType.Float)
        parmdtoanulacion3.Value = dtoanulacion3
        comandoQ.Parameters.Add(parmdtoanulacion3)

        ' preciopax and preciobarco are two independent Money values. This method does not derive
        ' one from the other.
        Dim parmpreciopax As New SqlParameter("@preciopax", SqlDbType.Money)
        parmpreciopax.Value = preciopax
        comandoQ.Parameters.Add(parmpreciopax)

        Dim parmpreciobarco As New SqlParameter("@preciobarco", SqlDbType.Money)
        parmpreciobarco.Value = preciobarco
        comandoQ.Parameters.Add(parmpreciobarco)

        ' This ReturnValue parameter carries the RETURN code of dbo.gestion_NuevaTarifaCharter, in
        ' the same way as in the other two methods.
        Dim parmResult As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parmResult.Direction = ParameterDirection.ReturnValue
        comandoQ.Parameters.Add(parmResult)
        Try
            comandoQ.ExecuteNonQuery()
            ' This return value also passes through CShort. A RETURN code outside -32768 to 32767
            ' therefore raises OverflowException, even though the tariff row has already been
            ' written by then.
            NuevaTarifaCharter = CShort(comandoQ.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The connection is released here on every path that reaches the Try block, whether
            ' the call succeeded or failed.
            ConexionAux.Close()
        End Try
    End Function

End Class
End Namespace
