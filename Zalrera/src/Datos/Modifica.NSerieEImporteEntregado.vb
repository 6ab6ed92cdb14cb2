' Each public function hands its arguments to one SQL Server stored procedure whose name it
' mirrors, and returns that procedure's integer return code. Every function takes the same path.
' It opens a new connection from the caller's connection string and builds a stored-procedure
' command with typed, named parameters plus a return-value slot. It then executes the command,
' closes the connection in a Finally block and narrows the return code through Short. The
' functions share no fields or connections, so they can be called in any order, and each call
' opens its own connection. A SqlException while opening is shown in a message box and rethrown;
' errors during execution reach the caller with no message.
Imports System.Data.SqlClient
Namespace Datos
Partial Public Class Modifica
    Public Function ActualizaCuentaDiario(ByVal CadenaConexion As String, ByVal DFecha As Date, ByVal HFecha As Date, ByVal CuentaOrigen As String, ByVal CuentaDestino As String, ByVal TipoCuenta As Integer) As Integer
        ' A new connection is built on each call. A malformed connection string makes this
        ' constructor throw before the Try below runs, so that case shows no message box.
        Dim oConexion As New SqlClient.SqlConnection(CadenaConexion)
        Try
            ' A freshly constructed connection is always Closed, so this test always passes and
            ' Open always runs.
            If oConexion.State <> ConnectionState.Open Then
                oConexion.Open()
            End If
        Catch errCon As SqlException
            ' Only a SqlException from Open reaches this handler, for example an unreachable
            ' server or a rejected login. The box is modal, so the thread waits here until the
            ' user dismisses it.
            MessageBox.Show(errCon.Message)
            ' A bare Throw re-raises the same exception with its stack trace intact, so callers
            ' still see the failure after the user has been told.
            Throw
        End Try
        ' SqlClient binds stored-procedure parameters by name, so the order of the Add calls below
        ' does not have to follow the procedure's declaration order. Each name string must match
        ' the procedure exactly.
        Dim sqlcmd As New SqlClient.SqlCommand
        sqlcmd.Connection = oConexion
        ' With CommandType.StoredProcedure, CommandText holds only the procedure name. The
        ' arguments travel as parameters and are never concatenated into SQL text.
        sqlcmd.CommandText = "dbo.conta_ActualizaCuentaDiario"
        sqlcmd.CommandType = CommandType.StoredProcedure
        ' SqlDbType.DateTime accepts only the SQL datetime range. An unassigned Date
        ' (Date.MinValue) lies below that range and makes ExecuteNonQuery throw before anything is
        ' sent.
        Dim prmDfecha As New SqlParameter("@Dfecapunte", SqlDbType.DateTime)
        prmDfecha.Value = DFecha
        sqlcmd.Parameters.Add(prmDfecha)
        Dim prmHfecha As New SqlParameter("@Hfecapunte", SqlDbType.DateTime)
        prmHfecha.Value = HFecha
        sqlcmd.Parameters.Add(prmHfecha)
        ' Char parameters are created without a size, so SqlClient sizes each one from the
        ' string's length. A Nothing string leaves Value null, and SqlClient then omits the
        ' parameter, so the procedure uses its own default or rejects the call.
        Dim prmCuentaOrigen As New SqlParameter("@cuenta", SqlDbType.Char)
        prmCuentaOrigen.Value = CuentaOrigen
        sqlcmd.Parameters.Add(prmCuentaOrigen)
        Dim prmCuentadestino As New SqlParameter("@idcuenta", SqlDbType.Char)
        prmCuentadestino.Value = CuentaDestino
        sqlcmd.Parameters.Add(prmCuentadestino)
        Dim prmtiponumero As New SqlParameter("@tipo", SqlDbType.Int)
        prmtiponumero.Value = TipoCuenta
        sqlcmd.Parameters.Add(prmtiponumero)
        ' The name is used only to read the value back after execution. Because of the ReturnValue
        ' direction below, SqlClient fills this slot with the procedure's RETURN code instead of
        ' sending a value.
        Dim prmRETURN As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmRETURN.Direction = ParameterDirection.ReturnValue
        sqlcmd.Parameters.Add(prmRETURN)
        ' Any failure in the Try below throws past the Return, so a value that does come back was
        ' produced by the procedure.
        Dim iRetorno As Integer
        Try
            sqlcmd.ExecuteNonQuery()
            ' The Int return value goes through CShort and then widens back to Integer, so it must
            ' lie between -32768 and 32767. A return of 5 comes back as 5. A return of 40000
            ' raises OverflowException, which leaves the function after the Finally has closed the
            ' connection.
            iRetorno = CShort(sqlcmd.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' Runs whether execution succeeds or throws, so the connection is closed on both paths
            ' while any exception keeps propagating.
            oConexion.Close()
        End Try
        Return iRetorno
    End Function

    ''' <summary>
    ''' Sends NSerie, CliPro, Fecha and Garantia together with five document fields (Tipodocumento,
    ''' ejercicio, centro, serie, numero) to gestion_ActualizaLineasNSerie. Connection handling,
    ''' closing and the Short limit on the return code are the same as in ActualizaCuentaDiario.
    ''' </summary>
    Public Function ActualizaLineasNSerie(ByVal CadenaConexion As String, ByVal NSerie As String, ByVal CliPro As Integer, ByVal Fecha As Date, ByVal Garantia As Integer, ByVal Tipodocumento As Integer, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer) As Integer
        ' Each call opens its own connection. A caller that updates several lines in a loop pays
        ' for one open and close per line, and the updates do not share a transaction.
        Dim oConexion As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If oConexion.State <> ConnectionState.Open Then
                oConexion.Open()
            End If
        Catch errCon As SqlException
            MessageBox.Show(errCon.Message)
            Throw
        End Try
        Dim sqlcmd As New SqlClient.SqlCommand
        sqlcmd.Connection = oConexion
        ' The procedure name is fixed here. Renaming or moving the procedure in the database
        ' breaks this call at run time, not at compile time.
        sqlcmd.CommandText = "dbo.gestion_ActualizaLineasNSerie"
        sqlcmd.CommandType = CommandType.StoredProcedure
        ' NSerie is sent as NVarChar, which keeps Unicode text intact. The document series further
        ' down is sent as Char, which is not Unicode.
        Dim prmNserie As New SqlParameter("@nserie", SqlDbType.NVarChar)
        prmNserie.Value = NSerie
        sqlcmd.Parameters.Add(prmNserie)
        Dim prmCliPro As New SqlParameter("@CliPro", SqlDbType.Int)
        prmCliPro.Value = CliPro
        sqlcmd.Parameters.Add(prmCliPro)
        Dim prmFecha As New SqlParameter("@Fecha", SqlDbType.DateTime)
        prmFecha.Value = Fecha
        sqlcmd.Parameters.Add(prmFecha)
        Dim prmGarantia As New SqlParameter("@Garantia", SqlDbType.Int)
        prmGarantia.Value = Garantia
        sqlcmd.Parameters.Add(prmGarantia)
        Dim prmtipodoc As New SqlParameter("@tipodoc", SqlDbType.Int)
        prmtipodoc.Value = Tipodocumento
        sqlcmd.Parameters.Add(prmtipodoc)
        Dim prmejerdoc As New SqlParameter("@ejerdoc", SqlDbType.Int)
        prmejerdoc.Value = ejercicio
        sqlcmd.Parameters.Add(prmejerdoc)
        Dim prmcentrodoc As New SqlParameter("@centrodoc", SqlDbType.Int)
        prmcentrodoc.Value = centro
        sqlcmd.Parameters.Add(prmcentrodoc)
        ' Like every Char parameter in this file, its size comes from the string passed in, so
        ' trailing spaces in serie are sent as part of the value.
        Dim prmseriedoc As New SqlParameter("@seriedoc", SqlDbType.Char)
        prmseriedoc.Value = serie
        sqlcmd.Parameters.Add(prmseriedoc)
        Dim prmnumerodoc As New SqlParameter("@numerodoc", SqlDbType.Int)
        prmnumerodoc.Value = numero
        sqlcmd.Parameters.Add(prmnumerodoc)
        ' Added last like in the other functions. For a ReturnValue parameter its position in the
        ' collection makes no difference.
        Dim prmRETURN As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmRETURN.Direction = ParameterDirection.ReturnValue
        sqlcmd.Parameters.Add(prmRETURN)
        Dim iRetorno As Integer
        Try
            sqlcmd.ExecuteNonQuery()
            ' CShort of a DBNull return raises InvalidCastException. Only
            ' ActualizaImporteEntregado tests for DBNull before converting.
            iRetorno = CShort(sqlcmd.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            oConexion.Close()
        End Try
        Return iRetorno
    End Function

    Public Function ModificaNSerie(ByVal CadenaConexion As String, ByVal NSerie As String, ByVal CliPro As Integer, ByVal Fecha As Date, ByVal Garantia As Integer, ByVal Tipodocumento As Integer, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer, ByVal TipodocumentoNuevo As Integer, ByVal ejercicioNuevo As Integer, ByVal centroNuevo As Integer, ByVal serieNuevo As String, ByVal numeroNuevo As Integer) As Integer
        Dim oConexion As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If oConexion.State <> ConnectionState.Open Then
                oConexion.Open()
            End If
        Catch errCon As SqlException
            MessageBox.Show(errCon.Message)
            Throw
        End Try
        Dim sqlcmd As New SqlClient.SqlCommand
        sqlcmd.Connection = oConexion
        sqlcmd.CommandText = "dbo.gestion_ModificaNserie"
        sqlcmd.CommandType = CommandType.StoredProcedure
        ' The first nine parameters repeat ActualizaLineasNSerie one for one, including names and
        ' SQL types. A change to one function's shared parameters usually needs the same change in
        ' the other.
        Dim prmNserie As New SqlParameter("@nserie", SqlDbType.NVarChar)
        prmNserie.Value = NSerie
        sqlcmd.Parameters.Add(prmNserie)
        Dim prmCliPro As New SqlParameter("@CliPro", SqlDbType.Int)
        prmCliPro.Value = CliPro
        sqlcmd.Parameters.Add(prmCliPro)
        Dim prmFecha As New SqlParameter("@Fecha", SqlDbType.DateTime)
        prmFecha.Value = Fecha
        sqlcmd.Parameters.Add(prmFecha)
        Dim prmGarantia As New SqlParameter("@Garantia", SqlDbType.Int)
        prmGarantia.Value = Garantia
        sqlcmd.Parameters.Add(prmGarantia)
        Dim prmtipodoc As New SqlParameter("@tipodoc", SqlDbType.Int)
        prmtipodoc.Value = Tipodocumento
        sqlcmd.Parameters.Add(prmtipodoc)
        Dim prmejerdoc As New SqlParameter("@ejerdoc", SqlDbType.Int)
        prmejerdoc.Value = ejercicio
        sqlcmd.Parameters.Add(prmejerdoc)
        Dim prmcentrodoc As New SqlParameter("@centrodoc", SqlDbType.Int)
        prmcentrodoc.Value = centro
        sqlcmd.Parameters.Add(prmcentrodoc)
        Dim prmSerieDoc As New SqlParameter("@seriedoc", SqlDbType.Char)
        prmSerieDoc.Value = serie
        sqlcmd.Parameters.Add(prmSerieDoc)
        Dim prmnumero As New SqlParameter("@numerodoc", SqlDbType.Int)
        prmnumero.Value = numero
        sqlcmd.Parameters.Add(prmnumero)
        ' The New block mirrors the five document fields above one for one with the same SQL
        ' types, so the procedure receives two complete document keys in a single call.
        Dim prmtipoNew As New SqlParameter("@tipoNew", SqlDbType.Int)
        prmtipoNew.Value = TipodocumentoNuevo
        sqlcmd.Parameters.Add(prmtipoNew)
        Dim prmEjerNew As New SqlParameter("@ejerNew", SqlDbType.Int)
        prmEjerNew.Value = ejercicioNuevo
        sqlcmd.Parameters.Add(prmEjerNew)
        Dim prmCentroNew As New SqlParameter("@centroNew", SqlDbType.Int)
        prmCentroNew.Value = centroNuevo
        sqlcmd.Parameters.Add(prmCentroNew)
        Dim prmSerieNew As New SqlParameter("@serieNew", SqlDbType.Char)
        prmSerieNew.Value = serieNuevo
        sqlcmd.Parameters.Add(prmSerieNew)
        Dim prmNumeroNew As New SqlParameter("@numeroNew", SqlDbType.Int)
        prmNumeroNew.Value = numeroNuevo
        sqlcmd.Parameters.Add(prmNumeroNew)
        Dim prmRETURN As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmRETURN.Direction = ParameterDirection.ReturnValue
        sqlcmd.Parameters.Add(prmRETURN)
        Dim iRetorno As Integer
        Try
            sqlcmd.ExecuteNonQuery()
            ' The return code passes through CShort here as well, so the procedure must return a
            ' value within Short range. A null return raises InvalidCastException.
            iRetorno = CShort(sqlcmd.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            oConexion.Close()
        End Try
        Return iRetorno
    End Function

    Public Function ActualizaImporteEntregado(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Importe As Double, ByVal Tipo As Integer) As Integer
        Dim oConexion As New SqlConnection(CadenaConexion)
        Try
            If oConexion.State <> ConnectionState.Open Then
                oConexion.Open()
            End If
        Catch errCon As SqlException
            ' Same handling as elsewhere: only a SqlException from Open is shown, then rethrown
            ' unchanged.
            MessageBox.Show(errCon.Message)
            Throw
        End Try
        Dim sqlcmd As New SqlClient.SqlCommand
        sqlcmd.Connection = oConexion
        sqlcmd.CommandText = "dbo.gestion_ActualizaImporteEntregado"
        sqlcmd.CommandType = CommandType.StoredProcedure
        Dim prmejer As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmejer.Value = Ejercicio
        sqlcmd.Parameters.Add(prmejer)
        Dim prmCentro As New SqlParameter("@centro", SqlDbType.Int)
        prmCentro.Value = Centro
        sqlcmd.Parameters.Add(prmCentro)
        ' @Serie is Char, sized from the string. A Nothing Serie is omitted from the call, as
        ' described for ActualizaCuentaDiario.
        Dim prmSerie As New SqlParameter("@Serie", SqlDbType.Char)
        prmSerie.Value = Serie
        sqlcmd.Parameters.Add(prmSerie)
        Dim prmnumero As New SqlParameter("@numero", SqlDbType.Int)
        prmnumero.Value = Numero
        sqlcmd.Parameters.Add(prmnumero)
        ' Money keeps four decimal places, so the Double is rounded on the way; for example,
        ' 12.34567 is sent as 12.3457. A value outside Money's range makes the call fail.
        Dim prmimport As New SqlParameter("@Impcobrado", SqlDbType.Money)
        prmimport.Value = Importe
        sqlcmd.Parameters.Add(prmimport)
        Dim prmtipo As New SqlParameter("@Tipo", SqlDbType.Int)
        prmtipo.Value = Tipo
        sqlcmd.Parameters.Add(prmtipo)
        Dim prmRETURN As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmRETURN.Direction = ParameterDirection.ReturnValue
        sqlcmd.Parameters.Add(prmRETURN)
        ' Initialised to 0 so that a DBNull return value, skipped below, comes back as 0. A caller
        ' therefore cannot tell a null return from a real return of 0.
        Dim iRetorno As Integer = 0
        Try
            sqlcmd.ExecuteNonQuery()
            ' This IsDBNull test guards the CShort below, which would throw InvalidCastException
            ' on DBNull.
            If Not IsDBNull(sqlcmd.Parameters.Item("@RETURN_VALUE").Value) Then
                ' A non-null value must still fit in Short: 40000 raises OverflowException after
                ' the update has already run.
                iRetorno = CShort(sqlcmd.Parameters.Item("@RETURN_VALUE").Value)
            End If
        Finally
            ' The connection is closed even when the conversion above throws, so the caller never
            ' has to close it.
            oConexion.Close()
        End Try
        Return iRetorno
    End Function

    ''' <summary>
    ''' Sends a whole charter tariff in one call. The arguments are identifiers (idcodigo, idbarco,
    ''' ejercicio, idestado), fianza, discount rates and cancellation terms. Then come four season
    ''' blocks (alta, media, baja, resto), each with four dates and four rates, prices for extras,
    ''' cancellation tiers, and preciopax and preciobarco. All arguments are positional and many
    ''' share a type, so shifting one Double or Date by a single position still compiles and sends
    ''' the value under the wrong procedure parameter.
    ''' </summary>
    Public Function ActualizaTarifaCharter(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal idbarco As Integer, ByVal ejercicio As Integer, ByVal idestado As Integer, ByVal fianza As Double, ByVal dtoanticipado As Double, ByVal dtocliente As Double, _
                ByVal dto2s As Double, ByVal dto3s As Double, ByVal dto4s As Double, ByVal dtomax As Double, ByVal fecanulacion As Date, ByVal importeanulacion As Double, ByVal diasanulacion As Integer, ByVal taltadfecha As Date, ByVal talta2dfecha As Date, ByVal taltahfecha As Date, ByVal talta2hfecha As Date, _
                ByVal taltadia As Double, ByVal taltamedio As Double, ByVal taltasemana As Double, ByVal taltafinsemana As Double, ByVal tmediadfecha As Date, ByVal tmedia2dfecha As Date, ByVal tmediahfecha As Date, ByVal tmedia2hfecha As Date, ByVal tmediadia As Double, ByVal tmediamedio As Double, ByVal tmediasemana As Double, ByVal tmediafinsemana As Double, _
                ByVal tbajadfecha As Date, ByVal tbaja2dfecha As Date, ByVal tbajahfecha As Date, ByVal tbaja2hfecha As Date, ByVal tbajadia As Double, ByVal tbajamedio As Double, ByVal tbajasemana As Double, ByVal tbajafinsemana As Double, ByVal trestodfecha As Date, ByVal tresto2dfecha As Date, ByVal trestohfecha As Date, ByVal tresto2hfecha As Date, _
                ByVal trestodia As Double, ByVal trestomedio As Double, ByVal trestosemana As Double, ByVal trestofinsemana As Double, ByVal fuerabrdaprecio As Double, ByVal limpiezafprecio As Double, ByVal carburanteprecio As Double, ByVal sabanasprecio As Double, ByVal limpiezaprecio As Double, ByVal azafataprecio As Double, ByVal patronprecio As Double, ByVal comidaprecio As Double, _
                ByVal pservicioprecio As Double, ByVal cateringprecio As Double, ByVal vajillaprecio As Double, ByVal pseguridadprecio As Double, ByVal barprecio As Double, ByVal espectaculoprecio As Double, ByVal discotecaprecio As Double, ByVal choferprecio As Double, ByVal fotografoprecio As Double, ByVal skipperprecio As Double, ByVal anulacion1 As Integer, ByVal dtoanulacion1 As Double, ByVal anulacion2 As Integer, ByVal anulacion22 As Integer, ByVal dtoanulacion2 As Double, ByVal anulacion3 As Integer, ByVal dtoanulacion3 As Double, ByVal preciopax As Double, ByVal preciobarco As Double) As Integer

        ' Same connection handling as the other functions. The message box appears only for a
        ' SqlException thrown by Open.
        Dim oConexion As New SqlConnection(CadenaConexion)
        Try
            If oConexion.State <> ConnectionState.Open Then
                oConexion.Open()
            End If
        Catch errCon As SqlException
            MessageBox.Show(errCon.Message)
            Throw
        End Try
        Dim sqlcmd As New SqlClient.SqlCommand
        sqlcmd.Connection = oConexion
        ' The procedure must declare every parameter added below. An extra name it does not
        ' declare makes the whole call fail.
        sqlcmd.CommandText = "dbo.gestion_ActualizaTarifaCharter"
        sqlcmd.CommandType = CommandType.StoredProcedure

        ' Each parameter name is the argument name with @ prepended, even where the variable is
        ' shortened: prmtaltafin still sends @taltafinsemana. When adding a field, it is the name
        ' string, not the variable, that must match the procedure.
        Dim prmidcodigo As New SqlParameter("@idcodigo", SqlDbType.Int)
        prmidcodigo.Value = idcodigo
        sqlcmd.Parameters.Add(prmidcodigo)
        Dim prmidbarco As New SqlParameter("@idbarco", SqlDbType.Int)
        prmidbarco.Value = idbarco
        sqlcmd.Parameters.Add(prmidbarco)
        Dim prmejercicio As New SqlParameter("@ejercicio", SqlDbType.Int)
        prmejercicio.Value = ejercicio
        sqlcmd.Parameters.Add(prmejercicio)
        Dim prmidestado As New SqlParameter("@idestado", SqlDbType.Int)
        prmidestado.Value = idestado
        sqlcmd.Parameters.Add(prmidestado)
        ' Amounts are sent as Money, with four decimal places rounded from the Double. Discount
        ' fields starting at dtoanticipado go as Float, which carries a Double without rounding.
        Dim prmfianza As New SqlParameter("@fianza", SqlDbType.Money)
        prmfianza.Value = fianza
        sqlcmd.Parameters.Add(prmfianza)
        Dim prmdtoanticipado As New SqlParameter("@dtoanticipado", SqlDbType.Float)
        prmdtoanticipado.Value = dtoanticipado
        sqlcmd.Parameters.Add(prmdtoanticipado)
        Dim prmdtocliente As New SqlParameter("@dtocliente", SqlDbType.Float)
        prmdtocliente.Value = dtocliente
        sqlcmd.Parameters.Add(prmdtocliente)
        Dim prmdto2s As New SqlParameter("@dto2s", SqlDbType.Float)
        prmdto2s.Value = dto2s
        sqlcmd.Parameters.Add(prmdto2s)
        Dim prmdto3s As New SqlParameter("@dto3s", SqlDbType.Float)
        prmdto3s.Value = dto3s
        sqlcmd.Parameters.Add(prmdto3s)
        Dim prmdto4s As New SqlParameter("@dto4s", SqlDbType.Float)
        prmdto4s.Value = dto4s
        sqlcmd.Parameters.Add(prmdto4s)
        Dim prmdtomax As New SqlParameter("@dtomax", SqlDbType.Float)
        prmdtomax.Value = dtomax
        sqlcmd.Parameters.Add(prmdtomax)
        ' fecanulacion and every season date are DateTime, so each must lie in the SQL datetime
        ' range. One unset Date argument fails the entire call, even for a date the procedure
        ' might not use.
        Dim prmfecanulacion As New SqlParameter("@fecanulacion", SqlDbType.DateTime)
        prmfecanulacion.Value = fecanulacion
        sqlcmd.Parameters.Add(prmfecanulacion)
        Dim prmimporteanulacion As New SqlParameter("@importeanulacion", SqlDbType.Money)
        prmimporteanulacion.Value = importeanulacion
        sqlcmd.Parameters.Add(prmimporteanulacion)
        Dim prmdiasanulacion As New SqlParameter("@diasanulacion", SqlDbType.Int)
        prmdiasanulacion.Value = diasanulacion
        sqlcmd.Parameters.Add(prmdiasanulacion)
        ' Each season block sends its four dates in the fixed order d, 2d, h, 2h. The media, baja
        ' and resto blocks below repeat this layout exactly.
        Dim prmtaltadfecha As New SqlParameter("@taltadfecha", SqlDbType.DateTime)
        prmtaltadfecha.Value = taltadfecha
        sqlcmd.Parameters.Add(prmtaltadfecha)
        Dim prmtalta2dfecha As New SqlParameter("@talta2dfecha", SqlDbType.DateTime)
        prmtalta2dfecha.Value = talta2dfecha
        sqlcmd.Parameters.Add(prmtalta2dfecha)
        Dim prmtaltahfecha As New SqlParameter("@taltahfecha", SqlDbType.DateTime)
        prmtaltahfecha.Value = taltahfecha
        sqlcmd.Parameters.Add(prmtaltahfecha)
        Dim prmtalta2hfecha As New SqlParameter("@talta2hfecha", SqlDbType.DateTime)
        prmtalta2hfecha.Value = talta2hfecha
        sqlcmd.Parameters.Add(prmtalta2hfecha)
        ' After its dates, each season block sends four Money rates in the order dia, medio,
        ' semana, finsemana.
        Dim prmtaltadia As New SqlParameter("@taltadia", SqlDbType.Money)
        prmtaltadia.Value = taltadia
        sqlcmd.Parameters.Add(prmtaltadia)
        Dim prmtaltamedio As New SqlParameter("@taltamedio", SqlDbType.Money)
        prmtaltamedio.Value = taltamedio
        sqlcmd.Parameters.Add(prmtaltamedio)
        Dim prmtaltasemana As New SqlParameter("@taltasemana", SqlDbType.Money)
        prmtaltasemana.Value = taltasemana
        sqlcmd.Parameters.Add(prmtaltasemana)
        Dim prmtaltafin As New SqlParameter("@taltafinsemana", SqlDbType.Money)
        prmtaltafin.Value = taltafinsemana
        sqlcmd.Parameters.Add(prmtaltafin)
        Dim prmtmediadfecha As New SqlParameter("@tmediadfecha", SqlDbType.DateTime)
        prmtmediadfecha.Value = tmediadfecha
        sqlcmd.Parameters.Add(prmtmediadfecha)
        Dim prmtmedia2dfecha As New SqlParameter("@tmedia2dfecha", SqlDbType.DateTime)
        prmtmedia2dfecha.Value = tmedia2dfecha
        sqlcmd.Parameters.Add(prmtmedia2dfecha)
        Dim prmtmediahfecha As New SqlParameter("@tmediahfecha", SqlDbType.DateTime)
        prmtmediahfecha.Value = tmediahfecha
        sqlcmd.Parameters.Add(prmtmediahfecha)
        Dim prmtmedia2hfecha As New SqlParameter("@tmedia2hfecha", SqlDbType.DateTime)
        prmtmedia2hfecha.Value = tmedia2hfecha
        sqlcmd.Parameters.Add(prmtmedia2hfecha)
        Dim prmtmediadia As New SqlParameter("@tmediadia", SqlDbType.Money)
        prmtmediadia.Value = tmediadia
        sqlcmd.Parameters.Add(prmtmediadia)
        Dim prmtmediamedio As New SqlParameter("@tmediamedio", SqlDbType.Money)
        prmtmediamedio.Value = tmediamedio
        sqlcmd.Parameters.Add(prmtmediamedio)
        Dim prmtmediasemana As New SqlParameter("@tmediasemana", SqlDbType.Money)
        prmtmediasemana.Value = tmediasemana
        sqlcmd.Parameters.Add(prmtmediasemana)
        Dim prmtmediafin As New SqlParameter("@tmediafinsemana", SqlDbType.Money)
        prmtmediafin.Value = tmediafinsemana
        sqlcmd.Parameters.Add(prmtmediafin)
        Dim prmtbajadfecha As New SqlParameter("@tbajadfecha", SqlDbType.DateTime)
        prmtbajadfecha.Value = tbajadfecha
        sqlcmd.Parameters.Add(prmtbajadfecha)
        Dim prmtbaja2dfecha As New SqlParameter("@tbaja2dfecha", SqlDbType.DateTime)
        prmtbaja2dfecha.Value = tbaja2dfecha
        sqlcmd.Parameters.Add(prmtbaja2dfecha)
        Dim prmtbajahfecha As New SqlParameter("@tbajahfecha", SqlDbType.DateTime)
        prmtbajahfecha.Value = tbajahfecha
        sqlcmd.Parameters.Add(prmtbajahfecha)
        Dim prmtbaja2hfecha As New SqlParameter("@tbaja2hfecha", SqlDbType.DateTime)
        prmtbaja2hfecha.Value = tbaja2hfecha
        sqlcmd.Parameters.Add(prmtbaja2hfecha)
        Dim prmtbajadia As New SqlParameter("@tbajadia", SqlDbType.Money)
        prmtbajadia.Value = tbajadia
        sqlcmd.Parameters.Add(prmtbajadia)
        Dim prmtbajamedio As New SqlParameter("@tbajamedio", SqlDbType.Money)
        prmtbajamedio.Value = tbajamedio
        sqlcmd.Parameters.Add(prmtbajamedio)
        Dim prmtbajasemana As New SqlParameter("@tbajasemana", SqlDbType.Money)
        prmtbajasemana.Value = tbajasemana
        sqlcmd.Parameters.Add(prmtbajasemana)
        Dim prmtbajafin As New SqlParameter("@tbajafinsemana", SqlDbType.Money)
        prmtbajafin.Value = tbajafinsemana
        sqlcmd.Parameters.Add(prmtbajafin)
        Dim prmtrestodfecha As New SqlParameter("@trestodfecha", SqlDbType.DateTime)
        prmtrestodfecha.Value = trestodfecha
        sqlcmd.Parameters.Add(prmtrestodfecha)
        Dim prmtresto2dfecha As New SqlParameter("@tresto2dfecha", SqlDbType.DateTime)
        prmtresto2dfecha.Value = tresto2dfecha
        sqlcmd.Parameters.Add(prmtresto2dfecha)
        Dim prmtrestohfecha As New SqlParameter("@trestohfecha", SqlDbType.DateTime)
        prmtrestohfecha.Value = trestohfecha
        sqlcmd.Parameters.Add(prmtrestohfecha)
        Dim prmtresto2hfecha As New SqlParameter("@tresto2hfecha", SqlDbType.DateTime)
        prmtresto2hfecha.Value = tresto2hfecha
        sqlcmd.Parameters.Add(prmtresto2hfecha)
        Dim prmtrestodia As New SqlParameter("@trestodia", SqlDbType.Money)
        prmtrestodia.Value = trestodia
        sqlcmd.Parameters.Add(prmtrestodia)
        Dim prmtrestomedio As New SqlParameter("@trestomedio", SqlDbType.Money)
        prmtrestomedio.Value = trestomedio
        sqlcmd.Parameters.Add(prmtrestomedio)
        Dim prmtrestosemana As New SqlParameter("@trestosemana", SqlDbType.Money)
        prmtrestosemana.Value = trestosemana
        sqlcmd.Parameters.Add(prmtrestosemana)
        Dim prmtrestofin As New SqlParameter("@trestofinsemana", SqlDbType.Money)
        prmtrestofin.Value = trestofinsemana
        sqlcmd.Parameters.Add(prmtrestofin)
        ' Flat prices for extras, all Money. Since binding is by name, each must keep its exact
        ' spelling, fuerabrdaprecio included.
        Dim prmfuerabrdaprecio As New SqlParameter("@fuerabrdaprecio", SqlDbType.Money)
        prmfuerabrdaprecio.Value = fuerabrdaprecio
        sqlcmd.Parameters.Add(prmfuerabrdaprecio)
        Dim prmlimpiezafprecio As New SqlParameter("@limpiezafprecio", SqlDbType.Money)
        prmlimpiezafprecio.Value = limpiezafprecio
        sqlcmd.Parameters.Add(prmlimpiezafprecio)
        Dim prmcarburanteprecio As New SqlParameter("@carburanteprecio", SqlDbType.Money)
        prmcarburanteprecio.Value = carburanteprecio
        sqlcmd.Parameters.Add(prmcarburanteprecio)
        Dim prmsabanasprecio As New SqlParameter("@sabanasprecio", SqlDbType.Money)
        prmsabanasprecio.Value = sabanasprecio
        sqlcmd.Parameters.Add(prmsabanasprecio)
        Dim prmlimpiezaprecio As New SqlParameter("@limpiezaprecio", SqlDbType.Money)
        prmlimpiezaprecio.Value = limpiezaprecio
        sqlcmd.Parameters.Add(prmlimpiezaprecio)
        Dim prmazafataprecio As New SqlParameter("@azafataprecio", SqlDbType.Money)
        prmazafataprecio.Value = azafataprecio
        sqlcmd.Parameters.Add(prmazafataprecio)
        Dim prmpatronprecio As New SqlParameter("@patronprecio", SqlDbType.Money)
        prmpatronprecio.Value = patronprecio
        sqlcmd.Parameters.Add(prmpatronprecio)
        Dim prmcomidaprecio As New SqlParameter("@comidaprecio", SqlDbType.Money)
        prmcomidaprecio.Value = comidaprecio
        sqlcmd.Parameters.Add(prmcomidaprecio)
        Dim prmpservicioprecio As New SqlParameter("@pservicioprecio", SqlDbType.Money)
        prmpservicioprecio.Value = pservicioprecio
        sqlcmd.Parameters.Add(prmpservicioprecio)
        Dim prmcateringprecio As New SqlParameter("@cateringprecio", SqlDbType.Money)
        prmcateringprecio.Value = cateringprecio
        sqlcmd.Parameters.Add(prmcateringprecio)
        Dim prmvajillaprecio As New SqlParameter("@vajillaprecio", SqlDbType.Money)
        prmvajillaprecio.Value = vajillaprecio
        sqlcmd.Parameters.Add(prmvajillaprecio)
        Dim prmpseguridadprecio As New SqlParameter("@pseguridadprecio", SqlDbType.Money)
        prmpseguridadprecio.Value = pseguridadprecio
        sqlcmd.Parameters.Add(prmpseguridadprecio)
        Dim prmbarprecio As New SqlParameter("@barprecio", SqlDbType.Money)
        prmbarprecio.Value = barprecio
        sqlcmd.Parameters.Add(prmbarprecio)
        Dim prmespectaculoprecio As New SqlParameter("@espectaculoprecio", SqlDbType.Money)
        prmespectaculoprecio.Value = espectaculoprecio
        sqlcmd.Parameters.Add(prmespectaculoprecio)
        Dim prmdiscotecaprecio As New SqlParameter("@discotecaprecio", SqlDbType.Money)
        prmdiscotecaprecio.Value = discotecaprecio
        sqlcmd.Parameters.Add(prmdiscotecaprecio)
        Dim prmchoferprecio As New SqlParameter("@choferprecio", SqlDbType.Money)
        prmchoferprecio.Value = choferprecio
        sqlcmd.Parameters.Add(prmchoferprecio)
        Dim prmfotografoprecio As New SqlParameter("@fotografoprecio", SqlDbType.Money)
        prmfotografoprecio.Value = fotografoprecio
        sqlcmd.Parameters.Add(prmfotografoprecio)
        Dim prmskipperprecio As New SqlParameter("@skipperprecio", SqlDbType.Money)
        prmskipperprecio.Value = skipperprecio
        sqlcmd.Parameters.Add(prmskipperprecio)
        ' Cancellation tiers send each anulacion value as Int and each dtoanulacion as Float. Tier
        ' two carries two Int values, anulacion2 and anulacion22, before its discount.
        Dim prmanulacion1 As New SqlParameter("@anulacion1", SqlDbType.Int)
        prmanulacion1.Value = anulacion1
        sqlcmd.Parameters.Add(prmanulacion1)
        Dim prmdtoanulacion1 As New SqlParameter("@dtoanulacion1", SqlDbType.Float)
        prmdtoanulacion1.Value = dtoanulacion1
        sqlcmd.Parameters.Add(prmdtoanulacion1)
        Dim prmanulacion2 As New SqlParameter("@anulacion2", SqlDbType.Int)
        prmanulacion2.Value = anulacion2
        sqlcmd.Parameters.Add(prmanulacion2)
        Dim prmanulacion22 As New SqlParameter("@anulacion22", SqlDbType.Int)
        prmanulacion22.Value = anulacion22
        sqlcmd.Parameters.Add(prmanulacion22)
        Dim prmdtoanulacion2 As New SqlParameter("@dtoanulacion2", SqlDbType.Float)
        prmdtoanulacion2.Value = dtoanulacion2
        sqlcmd.Parameters.Add(prmdtoanulacion2)
        Dim prmanulacion3 As New SqlParameter("@anulacion3", SqlDbType.Int)
        prmanulacion3.Value = anulacion3
        sqlcmd.Parameters.Add(prmanulacion3)
        Dim prmdtoanulacion3 As New SqlParameter("@dtoanulacion3", SqlDbType.Float)
        prmdtoanulacion3.Value = dtoanulacion3
        sqlcmd.Parameters.Add(prmdtoanulacion3)
        ' preciopax and preciobarco close the list as Money and are rounded to four decimals like
        ' the other amounts.
        Dim prmpreciopax As New SqlParameter("@preciopax", SqlDbType.Money)
        prmpreciopax.Value = preciopax
        sqlcmd.Parameters.Add(prmpreciopax)
        Dim prmpreciobarco As New SqlParameter("@preciobarco", SqlDbType.Money)
        prmpreciobarco.Value = preciobarco
        sqlcmd.Parameters.Add(prmpreciobarco)
        Dim prmRETURN As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmRETURN.Direction = ParameterDirection.ReturnValue
        sqlcmd.Parameters.Add(prmRETURN)
        Dim iRetorno As Integer
        Try
            sqlcmd.ExecuteNonQuery()
            ' No DBNull test here. The return code must be non-null and within Short range, or the
            ' conversion throws after the tariff has been written.
            iRetorno = CShort(sqlcmd.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' Closes the connection on success and on failure alike. Any exception from execution
            ' or conversion continues to the caller.
            oConexion.Close()
        End Try
        Return iRetorno
    End Function
End Class
End Namespace
