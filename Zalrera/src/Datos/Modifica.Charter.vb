' Sends one charter record to SQL Server by calling the stored procedure
' dbo.gestion_ActualizaCharter, and returns that procedure's integer return value. The single
' method opens a connection from the given connection string and builds a stored-procedure
' command. It then adds one typed parameter per argument, plus a return-value parameter, runs the
' command and closes the connection in a Finally block. No state is kept between calls: the
' connection, command and parameters are local and rebuilt on every call. Option Strict Off lets
' the Object read back from the return-value parameter be narrowed without an explicit cast to
' Object first.
Option Strict Off
Option Explicit On
Namespace Datos
Partial Public Class Modifica

#Region "Charter"

    ''' <summary>
    ''' Passes every argument straight through to the procedure, with no validation, defaulting or
    ''' recalculation. Totals, discounts and flags arrive already computed by the caller, and the
    ''' procedure receives exactly what the caller supplied. The result is the procedure's RETURN
    ''' value, not a row count. If the procedure ends without an explicit RETURN, SQL Server reports
    ''' 0, so a 0 here does not by itself prove success or failure. Failures come back as
    ''' exceptions, not as a special return value: connection errors, parameter conversion errors
    ''' and errors raised inside the procedure.
    ''' </summary>
    Function ActualizaCharter(ByVal CadenaConexion As String, ByVal idcodigo As Integer, _
                           ByVal idbarco As Integer, ByVal idcliente As Integer, ByVal idfpago As Integer, _
                           ByVal idestado As Integer, ByVal idpuertobase As Integer, _
                           ByVal idevento As Integer, ByVal bloquear As Boolean, _
                           ByVal fecreserva As Date, ByVal pccntacto As String, ByVal fecembarque As Date, _
                           ByVal idpuertoembarque As Integer, ByVal dfecha As Date, ByVal hfecha As Date, _
                           ByVal adultos As Integer, ByVal ninos As Integer, _
                           ByVal titulacion As Boolean, ByVal fianza As Double, ByVal ruta As String, _
                           ByVal dtoanticipado As Double, ByVal dtocliente As Double, _
                           ByVal dto2s As Double, ByVal dto3s As Double, _
                           ByVal dto4s As Double, ByVal dtomax As Double, _
                           ByVal fecanulacion As Date, ByVal importeanulacion As Double, _
                           ByVal diasanulacion As Integer, ByVal idpropietario As Integer, _
                           ByVal precioalquilerpropi As Double, ByVal precioventapropi As Double, _
                           ByVal obspropi As String, ByVal obs As String, _
                           ByVal taltadfecha As Date, ByVal talta2dfecha As Date, ByVal taltahfecha As Date, _
                           ByVal talta2hfecha As Date, ByVal taltadia As Double, ByVal taltamedio As Double, _
                           ByVal taltasemana As Double, ByVal taltafinsemana As Double, _
                           ByVal tmediadfecha As Date, ByVal tmedia2dfecha As Date, ByVal tmediahfecha As Date, _
                           ByVal tmedia2hfecha As Date, ByVal tmediadia As Double, ByVal tmediamedio As Double, _
                           ByVal tmediasemana As Double, ByVal tmediafinsemana As Double, _
                           ByVal tbajadfecha As Date, ByVal tbaja2dfecha As Date, ByVal tbajahfecha As Date, _
                           ByVal tbaja2hfecha As Date, ByVal tbajadia As Double, ByVal tbajamedio As Double, _
                           ByVal tbajasemana As Double, ByVal tbajafinsemana As Double, _
                           ByVal trestodfecha As Date, ByVal tresto2dfecha As Date, ByVal trestohfecha As Date, _
                           ByVal tresto2hfecha As Date, ByVal trestodia As Double, ByVal trestomedio As Double, _
                           ByVal trestosemana As Double, ByVal trestofinsemana As Double, _
                           ByVal fueraborda As Boolean, ByVal fuerabordacan As Double, _
                           ByVal fuerabrdaprecio As Double, ByVal limpiezaf As Boolean, _
                           ByVal limpiezafcan As Double, ByVal limpiezafprecio As Double, _
                           ByVal carburante As Boolean, ByVal carburantecan As Double, _
                           ByVal carburanteprecio As Double, ByVal sabanas As Boolean, ByVal sabanascan As Double, _
                           ByVal sabanasprecio As Double, ByVal limpieza As Boolean, ByVal limpiezacan As Double, _
                           ByVal limpiezaprecio As Double, ByVal azafata As Boolean, ByVal azafatacan As Double, _
                           ByVal azafataprecio As Double, ByVal patron As Boolean, ByVal patroncan As Double, _
                           ByVal patronprecio As Double, ByVal comida As Boolean, ByVal comidacan As Double, _
                           ByVal comidaprecio As Double, ByVal pservicio As Boolean, ByVal pserviciocan As Double, _
                           ByVal pservicioprecio As Double, ByVal catering As Boolean, ByVal cateringcan As Double, _
                           ByVal cateringprecio As Double, ByVal vajilla As Boolean, ByVal vajillacan As Double, _
                           ByVal vajillaprecio As Double, ByVal pseguridad As Boolean, ByVal pseguridadcan As Double, _
                           ByVal pseguridadprecio As Double, ByVal bar As Boolean, ByVal barcan As Double, _
                           ByVal barprecio As Double, ByVal espectaculo As Boolean, ByVal espectaculocan As Double, _
                           ByVal espectaculoprecio As Double, ByVal discoteca As Boolean, _
                           ByVal discotecacan As Double, ByVal discotecaprecio As Double, _
                           ByVal chofer As Boolean, ByVal chofercan As Double, ByVal choferprecio As Double, _
                           ByVal fotografo As Boolean, ByVal fotografocan As Double, ByVal fotografoprecio As Double, _
                           ByVal skipper As Boolean, ByVal skippercan As Double, ByVal skipperprecio As Double, _
                           ByVal idpais As Integer, ByVal idzona As Integer, _
                           ByVal fecdesembarque As Date, ByVal anulacion1 As Integer, ByVal dtoanulacion1 As Double, _
                           ByVal anulacion2 As Integer, ByVal anulacion22 As Integer, ByVal dtoanulacion2 As Double, _
                           ByVal anulacion3 As Integer, ByVal dtoanulacion3 As Double, ByVal clasetitulo As String, _
                           ByVal total As Double, ByVal totalservicios As Double, ByVal totaldto As Double, _
                           ByVal rpax As Boolean, ByVal idperiodo As Integer, ByVal preciopax As Double, _
                           ByVal preciobarco As Double) As Integer
        ' A new connection object is built on each call from the caller's string. It is closed in
        ' the Finally block near the end, and with SqlClient's default pooling, Close returns the
        ' physical connection to the pool rather than tearing it down.
        Dim MiConexion As New SqlClient.SqlConnection(CadenaConexion)
        ' Holds the procedure's return value. It starts at 0 and is only assigned after
        ' ExecuteNonQuery succeeds. When the execution throws, the exception leaves the method, so
        ' the initial 0 is never returned on that path.
        Dim valor As Integer
        ' Created after the connection is open and bound to it. It is a plain command with no
        ' transaction attached, so the procedure runs under whatever transaction handling it does
        ' itself.
        Dim MiComando As SqlClient.SqlCommand
        ' Each of these SqlParameter locals is used exactly once, to build and add one parameter.
        ' The parameter's name comes from the string passed to the constructor, not from the
        ' variable name. For example, parMarca carries @idbarco and parpcntacto carries
        ' @pccntacto.
        Dim parMarca As SqlClient.SqlParameter
        Dim parCliente As SqlClient.SqlParameter
        Dim parFPago As SqlClient.SqlParameter
        ' Receives the procedure's RETURN value. It is the last parameter added, and it is later
        ' read back through the command's Parameters collection by its name rather than through
        ' this variable. Both refer to the same object.
        Dim ParReturn As SqlClient.SqlParameter
        Dim parcodigo As SqlClient.SqlParameter
        Dim parestado As SqlClient.SqlParameter
        Dim parpuertobase As SqlClient.SqlParameter
        Dim parevento As SqlClient.SqlParameter
        Dim parbloquear As SqlClient.SqlParameter
        Dim parfecreserva As SqlClient.SqlParameter
        Dim parpcntacto As SqlClient.SqlParameter
        Dim parfecembarque As SqlClient.SqlParameter
        Dim parpuertoembarque As SqlClient.SqlParameter
        Dim parfdesde As SqlClient.SqlParameter
        Dim parfhasta As SqlClient.SqlParameter
        Dim paradultos As SqlClient.SqlParameter
        Dim parninos As SqlClient.SqlParameter
        Dim partitulacion As SqlClient.SqlParameter
        Dim parfianza As SqlClient.SqlParameter
        Dim parruta As SqlClient.SqlParameter
        Dim pardtoanticipado As SqlClient.SqlParameter
        Dim pardtocliente As SqlClient.SqlParameter
        Dim pardto2s As SqlClient.SqlParameter
        Dim pardto3s As SqlClient.SqlParameter
        Dim pardto4s As SqlClient.SqlParameter
        Dim pardtomax As SqlClient.SqlParameter
        Dim parfecanulacion As SqlClient.SqlParameter
        Dim parimporteanulacion As SqlClient.SqlParameter
        Dim pardiasanulacion As SqlClient.SqlParameter
        Dim paridpropietario As SqlClient.SqlParameter
        Dim parprecioalquilerpropi As SqlClient.SqlParameter
        Dim parprecioventapropi As SqlClient.SqlParameter
        Dim parobspropi As SqlClient.SqlParameter
        Dim parobs As SqlClient.SqlParameter
        Dim parTaltadfecha As SqlClient.SqlParameter
        Dim parTalta2dfecha As SqlClient.SqlParameter
        Dim parTaltahfecha As SqlClient.SqlParameter
        Dim parTalta2hfecha As SqlClient.SqlParameter
        Dim parTaltadia As SqlClient.SqlParameter
        Dim parTaltamedio As SqlClient.SqlParameter
        Dim parTaltasemana As SqlClient.SqlParameter
        Dim parTaltafinsemana As SqlClient.SqlParameter
        Dim parTmediadfecha As SqlClient.SqlParameter
        Dim parTmedia2dfecha As SqlClient.SqlParameter
        Dim parTmediahfecha As SqlClient.SqlParameter
        Dim parTmedia2hfecha As SqlClient.SqlParameter
        Dim parTmediadia As SqlClient.SqlParameter
        Dim parTmediamedio As SqlClient.SqlParameter
        Dim parTmediasemana As SqlClient.SqlParameter
        Dim parTmediafinsemana As SqlClient.SqlParameter
        Dim parTbajadfecha As SqlClient.SqlParameter
        Dim parTbaja2dfecha As SqlClient.SqlParameter
        Dim parTbajahfecha As SqlClient.SqlParameter
        Dim parTbaja2hfecha As SqlClient.SqlParameter
        Dim parTbajadia As SqlClient.SqlParameter
        Dim parTbajamedio As SqlClient.SqlParameter
        Dim parTbajasemana As SqlClient.SqlParameter
        Dim parTbajafinsemana As SqlClient.SqlParameter
        Dim parTrestodfecha As SqlClient.SqlParameter
        Dim parTresto2dfecha As SqlClient.SqlParameter
        Dim parTrestohfecha As SqlClient.SqlParameter
        Dim parTresto2hfecha As SqlClient.SqlParameter
        Dim parTrestodia As SqlClient.SqlParameter
        Dim parTrestomedio As SqlClient.SqlParameter
        Dim parTrestosemana As SqlClient.SqlParameter
        Dim parTrestofinsemana As SqlClient.SqlParameter
        Dim parfueraborda As SqlClient.SqlParameter
        Dim parfuerabordacan As SqlClient.SqlParameter
        Dim parfuerabrdaprecio As SqlClient.SqlParameter
        Dim parlimpiezaf As SqlClient.SqlParameter
        Dim parlimpiezafcan As SqlClient.SqlParameter
        Dim parlimpiezafprecio As SqlClient.SqlParameter
        Dim parcarburante As SqlClient.SqlParameter
        Dim parcarburantecan As SqlClient.SqlParameter
        Dim parcarburanteprecio As SqlClient.SqlParameter
        Dim parsabanas As SqlClient.SqlParameter
        Dim parsabanascan As SqlClient.SqlParameter
        Dim parsabanasprecio As SqlClient.SqlParameter
        Dim parlimpieza As SqlClient.SqlParameter
        Dim parlimpiezacan As SqlClient.SqlParameter
        Dim parlimpiezaprecio As SqlClient.SqlParameter
        Dim parazafata As SqlClient.SqlParameter
        Dim parazafatacan As SqlClient.SqlParameter
        Dim parazafataprecio As SqlClient.SqlParameter
        Dim parpatron As SqlClient.SqlParameter
        Dim parpatroncan As SqlClient.SqlParameter
        Dim parpatronprecio As SqlClient.SqlParameter
        Dim parcomida As SqlClient.SqlParameter
        Dim parcomidacan As SqlClient.SqlParameter
        Dim parcomidaprecio As SqlClient.SqlParameter
        Dim parpservicio As SqlClient.SqlParameter
        Dim parpserviciocan As SqlClient.SqlParameter
        Dim parpservicioprecio As SqlClient.SqlParameter
        Dim parcatering As SqlClient.SqlParameter
        Dim parcateringcan As SqlClient.SqlParameter
        Dim parcateringprecio As SqlClient.SqlParameter
        Dim parvajilla As SqlClient.SqlParameter
        Dim parvajillacan As SqlClient.SqlParameter
        Dim parvajillaprecio As SqlClient.SqlParameter
        Dim parpseguridad As SqlClient.SqlParameter
        Dim parpseguridadcan As SqlClient.SqlParameter
        Dim parpseguridadprecio As SqlClient.SqlParameter
        Dim parbar As SqlClient.SqlParameter
        Dim parbarcan As SqlClient.SqlParameter
        Dim parbarprecio As SqlClient.SqlParameter
        Dim parespectaculo As SqlClient.SqlParameter
        Dim parespectaculocan As SqlClient.SqlParameter
        Dim parespectaculoprecio As SqlClient.SqlParameter
        Dim pardiscoteca As SqlClient.SqlParameter
        Dim pardiscotecacan As SqlClient.SqlParameter
        Dim pardiscotecaprecio As SqlClient.SqlParameter
        Dim parchofer As SqlClient.SqlParameter
        Dim parchofercan As SqlClient.SqlParameter
        Dim parchoferprecio As SqlClient.SqlParameter
        Dim parfotografo As SqlClient.SqlParameter
        Dim parfotografocan As SqlClient.SqlParameter
        Dim parfotografoprecio As SqlClient.SqlParameter
        Dim parskipper As SqlClient.SqlParameter
        Dim parskippercan As SqlClient.SqlParameter
        Dim parskipperprecio As SqlClient.SqlParameter
        Dim paridpais As SqlClient.SqlParameter
        Dim paridzona As SqlClient.SqlParameter
        Dim parfecdesembarque As SqlClient.SqlParameter
        Dim paranulacion1 As SqlClient.SqlParameter
        Dim pardtoanulacion1 As SqlClient.SqlParameter
        Dim paranulacion2 As SqlClient.SqlParameter
        Dim paranulacion22 As SqlClient.SqlParameter
        Dim pardtoanulacion2 As SqlClient.SqlParameter
        Dim paranulacion3 As SqlClient.SqlParameter
        Dim pardtoanulacion3 As SqlClient.SqlParameter
        Dim parclasetitulo As SqlClient.SqlParameter
        Dim partotal As SqlClient.SqlParameter
        Dim partotalservicios As SqlClient.SqlParameter
        Dim partotaldto As SqlClient.SqlParameter
        Dim parrpax As SqlClient.SqlParameter
        Dim paridperiodo As SqlClient.SqlParameter
        Dim parpreciopax As SqlClient.SqlParameter
        Dim parpreciobarco As SqlClient.SqlParameter
        ' Only a SqlException from Open is caught. It is shown in a message box and then rethrown.
        ' Exceptions of other types from Open reach the caller.
        Try
            ' A freshly constructed connection is in the Closed state, so Open runs on every call
            ' in practice. The check keeps Open from being called on a connection that is already
            ' open, which SqlClient rejects with an InvalidOperationException.
            If MiConexion.State <> ConnectionState.Open Then
                MiConexion.Open()
            End If
        Catch Ex As SqlClient.SqlException
            ' Shows the server's message in a modal box, so the calling thread waits until the
            ' user dismisses it. Only after that is the exception passed on.
            MessageBox.Show(Ex.Message)
            ' A bare Throw rethrows the same SqlException with its original stack trace, so
            ' callers still see the failure after the message box. Nothing below runs in that
            ' case, and no command is created.
            Throw
        End Try
        '========================================================================
        '   COMANDO =>
        '========================================================================
        MiComando = New SqlClient.SqlCommand
        ' The command uses the connection opened above. The default CommandTimeout of 30 seconds
        ' applies because none is set, so a procedure that runs longer fails with a SqlException.
        MiComando.Connection = MiConexion
        ' The schema-qualified name must match the procedure on the server exactly. With
        ' CommandType.StoredProcedure, this text is treated as a procedure name, not as SQL to
        ' parse.
        MiComando.CommandText = "dbo.gestion_ActualizaCharter"
        ' For stored procedures, SqlClient sends the parameters by name. The order of the Add
        ' calls below therefore does not have to follow the procedure's declaration order, but
        ' every name must exist in the procedure. A name the procedure does not declare, or a
        ' declared parameter without a default that is left out, makes ExecuteNonQuery fail.
        MiComando.CommandType = CommandType.StoredProcedure
        '========================================================================
        '   <= COMANDO 
        '========================================================================
        '========================================================================
        '   PARAMETROS =>
        '========================================================================
        parcodigo = New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        ' The Int parameters take VB Integer values, which map one-to-one onto SQL int. Values
        ' such as idcodigo, idbarco or idcliente are sent unchanged. Whether an id refers to an
        ' existing row is decided only inside the procedure.
        parcodigo.Value = idcodigo
        MiComando.Parameters.Add(parcodigo)
        '   marca:
        parMarca = New SqlClient.SqlParameter("@idbarco", SqlDbType.Int)
        parMarca.Value = idbarco
        MiComando.Parameters.Add(parMarca)
        '   cliente:
        parCliente = New SqlClient.SqlParameter("@idcliente", SqlDbType.Int)
        parCliente.Value = idcliente
        MiComando.Parameters.Add(parCliente)
        '   fpago:
        parFPago = New SqlClient.SqlParameter("@idfpago", SqlDbType.Int)
        parFPago.Value = idfpago
        MiComando.Parameters.Add(parFPago)
        parestado = New SqlClient.SqlParameter("@idestado", SqlDbType.Int)
        parestado.Value = idestado
        MiComando.Parameters.Add(parestado)
        parpuertobase = New SqlClient.SqlParameter("@idpuertobase", SqlDbType.Int)
        parpuertobase.Value = idpuertobase
        MiComando.Parameters.Add(parpuertobase)
        parevento = New SqlClient.SqlParameter("@idevento", SqlDbType.Int)
        parevento.Value = idevento
        MiComando.Parameters.Add(parevento)
        ' Bit parameters take the Boolean arguments directly: True is sent as 1 and False as 0.
        ' The same mapping applies to every Bit flag further down, including titulacion, the
        ' service flags and rpax.
        parbloquear = New SqlClient.SqlParameter("@bloquear", SqlDbType.Bit)
        parbloquear.Value = bloquear
        MiComando.Parameters.Add(parbloquear)
        ' DateTime parameters accept only part of the .NET Date range. An unassigned VB Date,
        ' whose value is the earliest Date, lies below what SqlDbType.DateTime allows, so passing
        ' it makes the call fail during execution. This holds for every DateTime parameter in this
        ' method, so callers must send a real in-range date even when a date is not meaningful for
        ' the record.
        parfecreserva = New SqlClient.SqlParameter("@fecreserva", SqlDbType.DateTime)
        parfecreserva.Value = fecreserva
        MiComando.Parameters.Add(parfecreserva)
        ' NVarChar parameters are created without a size, so SqlClient takes the size from the
        ' length of the string being sent. An empty string is sent as a zero-length value. A
        ' Nothing string leaves the parameter's Value unset, which SqlClient treats as a parameter
        ' that was not supplied rather than as SQL NULL. The procedure then uses its default for
        ' that parameter, or fails if it has none. The name @pccntacto must stay spelled as the
        ' procedure declares it.
        parpcntacto = New SqlClient.SqlParameter("@pccntacto", SqlDbType.NVarChar)
        parpcntacto.Value = pccntacto
        MiComando.Parameters.Add(parpcntacto)
        parfecembarque = New SqlClient.SqlParameter("@fecembarque", SqlDbType.DateTime)
        parfecembarque.Value = fecembarque
        MiComando.Parameters.Add(parfecembarque)
        parpuertoembarque = New SqlClient.SqlParameter("@idpuertoembarque", SqlDbType.Int)
        parpuertoembarque.Value = idpuertoembarque
        MiComando.Parameters.Add(parpuertoembarque)
        'TEXTBOX:
        '   desde:
        parfdesde = New SqlClient.SqlParameter("@dfecha", SqlDbType.DateTime)
        parfdesde.Value = dfecha
        MiComando.Parameters.Add(parfdesde)
        '   hasta:
        parfhasta = New SqlClient.SqlParameter("@hfecha", SqlDbType.DateTime)
        parfhasta.Value = hfecha
        MiComando.Parameters.Add(parfhasta)
        '   adultos:
        paradultos = New SqlClient.SqlParameter("@adultos", SqlDbType.Int)
        paradultos.Value = adultos
        MiComando.Parameters.Add(paradultos)
        '   ninos:
        parninos = New SqlClient.SqlParameter("@ninos", SqlDbType.Int)
        parninos.Value = ninos
        MiComando.Parameters.Add(parninos)
        '   titulacion:
        partitulacion = New SqlClient.SqlParameter("@titulacion", SqlDbType.Bit)
        partitulacion.Value = titulacion
        MiComando.Parameters.Add(partitulacion)
        '   fianza:
        parfianza = New SqlClient.SqlParameter("@fianza", SqlDbType.Money)
        parfianza.Value = fianza
        MiComando.Parameters.Add(parfianza)
        '   ruta:
        parruta = New SqlClient.SqlParameter("@ruta", SqlDbType.NVarChar)
        parruta.Value = ruta
        MiComando.Parameters.Add(parruta)
        ' Float parameters are 8-byte SQL floats, the same format as VB Double. Discount values
        ' such as dtoanticipado, dtocliente and dto2s through dtomax therefore reach the procedure
        ' without rounding or range loss.
        pardtoanticipado = New SqlClient.SqlParameter("@dtoanticipado", SqlDbType.Float)
        pardtoanticipado.Value = dtoanticipado
        MiComando.Parameters.Add(pardtoanticipado)
        'textbox casero:
        pardtocliente = New SqlClient.SqlParameter("@dtocliente", SqlDbType.Float)
        pardtocliente.Value = dtocliente
        MiComando.Parameters.Add(pardtocliente)
        pardto2s = New SqlClient.SqlParameter("@dto2s", SqlDbType.Float)
        pardto2s.Value = dto2s
        MiComando.Parameters.Add(pardto2s)
        pardto3s = New SqlClient.SqlParameter("@dto3s", SqlDbType.Float)
        pardto3s.Value = dto3s
        MiComando.Parameters.Add(pardto3s)
        pardto4s = New SqlClient.SqlParameter("@dto4s", SqlDbType.Float)
        pardto4s.Value = dto4s
        MiComando.Parameters.Add(pardto4s)
        pardtomax = New SqlClient.SqlParameter("@dtomax", SqlDbType.Float)
        pardtomax.Value = dtomax
        MiComando.Parameters.Add(pardtomax)
        ' fecanulacion is subject to the same DateTime range rule as the other dates. It must be
        ' an in-range date even when importeanulacion and diasanulacion are zero.
        parfecanulacion = New SqlClient.SqlParameter("@fecanulacion", SqlDbType.DateTime)
        parfecanulacion.Value = fecanulacion
        MiComando.Parameters.Add(parfecanulacion)
        parimporteanulacion = New SqlClient.SqlParameter("@importeanulacion", SqlDbType.Money)
        parimporteanulacion.Value = importeanulacion
        MiComando.Parameters.Add(parimporteanulacion)
        pardiasanulacion = New SqlClient.SqlParameter("@diasanulacion", SqlDbType.Int)
        pardiasanulacion.Value = diasanulacion
        MiComando.Parameters.Add(pardiasanulacion)
        ' The owner id and the owner's two prices follow the same rules: Int for the id and Money
        ' for the two amounts. precioalquilerpropi and precioventapropi are sent independently of
        ' the totals passed later.
        paridpropietario = New SqlClient.SqlParameter("@idpropietario", SqlDbType.Int)
        paridpropietario.Value = idpropietario
        MiComando.Parameters.Add(paridpropietario)
        parprecioalquilerpropi = New SqlClient.SqlParameter("@precioalquilerpropi", SqlDbType.Money)
        parprecioalquilerpropi.Value = precioalquilerpropi
        MiComando.Parameters.Add(parprecioalquilerpropi)
        parprecioventapropi = New SqlClient.SqlParameter("@precioventapropi", SqlDbType.Money)
        parprecioventapropi.Value = precioventapropi
        MiComando.Parameters.Add(parprecioventapropi)
        ' obspropi and obs are free-text NVarChar values. Their size follows the string length,
        ' and a Nothing value is treated as an unsupplied parameter, as described for @pccntacto.
        parobspropi = New SqlClient.SqlParameter("@obspropi", SqlDbType.NVarChar)
        parobspropi.Value = obspropi
        MiComando.Parameters.Add(parobspropi)
        parobs = New SqlClient.SqlParameter("@obs", SqlDbType.NVarChar)
        parobs.Value = obs
        MiComando.Parameters.Add(parobs)
        ' The talta group is the first of four groups built the same way. Each group sends four
        ' DateTime values (dfecha, 2dfecha, hfecha, 2hfecha) and then four Money values (dia,
        ' medio, semana, finsemana). The tmedia, tbaja and tresto groups repeat this exact suffix
        ' pattern. Adding a field to one group usually means changing the argument list, a
        ' parameter here, and the procedure.
        parTaltadfecha = New SqlClient.SqlParameter("@taltadfecha", SqlDbType.DateTime)
        parTaltadfecha.Value = taltadfecha
        MiComando.Parameters.Add(parTaltadfecha)
        parTalta2dfecha = New SqlClient.SqlParameter("@talta2dfecha", SqlDbType.DateTime)
        parTalta2dfecha.Value = talta2dfecha
        MiComando.Parameters.Add(parTalta2dfecha)
        parTaltahfecha = New SqlClient.SqlParameter("@taltahfecha", SqlDbType.DateTime)
        parTaltahfecha.Value = taltahfecha
        MiComando.Parameters.Add(parTaltahfecha)
        parTalta2hfecha = New SqlClient.SqlParameter("@talta2hfecha", SqlDbType.DateTime)
        parTalta2hfecha.Value = talta2hfecha
        MiComando.Parameters.Add(parTalta2hfecha)
        ' These four Money amounts belong to the talta group, and their Double-to-money limits
        ' apply. Nothing here relates them to the group's dates or to preciobarco; any pricing
        ' logic that combines them lies outside this method.
        parTaltadia = New SqlClient.SqlParameter("@taltadia", SqlDbType.Money)
        parTaltadia.Value = taltadia
        MiComando.Parameters.Add(parTaltadia)
        parTaltamedio = New SqlClient.SqlParameter("@taltamedio", SqlDbType.Money)
        parTaltamedio.Value = taltamedio
        MiComando.Parameters.Add(parTaltamedio)
        parTaltasemana = New SqlClient.SqlParameter("@taltasemana", SqlDbType.Money)
        parTaltasemana.Value = taltasemana
        MiComando.Parameters.Add(parTaltasemana)
        parTaltafinsemana = New SqlClient.SqlParameter("@taltafinsemana", SqlDbType.Money)
        parTaltafinsemana.Value = taltafinsemana
        MiComando.Parameters.Add(parTaltafinsemana)
        ' The tmedia group sends the same four DateTime and four Money parameters as talta. Its
        ' dates are not checked for overlap with other groups' dates.
        parTmediadfecha = New SqlClient.SqlParameter("@tmediadfecha", SqlDbType.DateTime)
        parTmediadfecha.Value = tmediadfecha
        MiComando.Parameters.Add(parTmediadfecha)
        parTmedia2dfecha = New SqlClient.SqlParameter("@tmedia2dfecha", SqlDbType.DateTime)
        parTmedia2dfecha.Value = tmedia2dfecha
        MiComando.Parameters.Add(parTmedia2dfecha)
        parTmediahfecha = New SqlClient.SqlParameter("@tmediahfecha", SqlDbType.DateTime)
        parTmediahfecha.Value = tmediahfecha
        MiComando.Parameters.Add(parTmediahfecha)
        parTmedia2hfecha = New SqlClient.SqlParameter("@tmedia2hfecha", SqlDbType.DateTime)
        parTmedia2hfecha.Value = tmedia2hfecha
        MiComando.Parameters.Add(parTmedia2hfecha)
        parTmediadia = New SqlClient.SqlParameter("@tmediadia", SqlDbType.Money)
        parTmediadia.Value = tmediadia
        MiComando.Parameters.Add(parTmediadia)
        parTmediamedio = New SqlClient.SqlParameter("@tmediamedio", SqlDbType.Money)
        parTmediamedio.Value = tmediamedio
        MiComando.Parameters.Add(parTmediamedio)
        parTmediasemana = New SqlClient.SqlParameter("@tmediasemana", SqlDbType.Money)
        parTmediasemana.Value = tmediasemana
        MiComando.Parameters.Add(parTmediasemana)
        parTmediafinsemana = New SqlClient.SqlParameter("@tmediafinsemana", SqlDbType.Money)
        parTmediafinsemana.Value = tmediafinsemana
        MiComando.Parameters.Add(parTmediafinsemana)
        ' The tbaja group follows the talta pattern. Each of its parameter names must match the
        ' procedure exactly, as with every other name here.
        parTbajadfecha = New SqlClient.SqlParameter("@tbajadfecha", SqlDbType.DateTime)
        parTbajadfecha.Value = tbajadfecha
        MiComando.Parameters.Add(parTbajadfecha)
        parTbaja2dfecha = New SqlClient.SqlParameter("@tbaja2dfecha", SqlDbType.DateTime)
        parTbaja2dfecha.Value = tbaja2dfecha
        MiComando.Parameters.Add(parTbaja2dfecha)
        parTbajahfecha = New SqlClient.SqlParameter("@tbajahfecha", SqlDbType.DateTime)
        parTbajahfecha.Value = tbajahfecha
        MiComando.Parameters.Add(parTbajahfecha)
        parTbaja2hfecha = New SqlClient.SqlParameter("@tbaja2hfecha", SqlDbType.DateTime)
        parTbaja2hfecha.Value = tbaja2hfecha
        MiComando.Parameters.Add(parTbaja2hfecha)
        parTbajadia = New SqlClient.SqlParameter("@tbajadia", SqlDbType.Money)
        parTbajadia.Value = tbajadia
        MiComando.Parameters.Add(parTbajadia)
        parTbajamedio = New SqlClient.SqlParameter("@tbajamedio", SqlDbType.Money)
        parTbajamedio.Value = tbajamedio
        MiComando.Parameters.Add(parTbajamedio)
        parTbajasemana = New SqlClient.SqlParameter("@tbajasemana", SqlDbType.Money)
        parTbajasemana.Value = tbajasemana
        MiComando.Parameters.Add(parTbajasemana)
        parTbajafinsemana = New SqlClient.SqlParameter("@tbajafinsemana", SqlDbType.Money)
        parTbajafinsemana.Value = tbajafinsemana
        MiComando.Parameters.Add(parTbajafinsemana)
        ' The tresto group is the last of the four date-and-amount groups and has the same
        ' structure and rules as talta.
        parTrestodfecha = New SqlClient.SqlParameter("@trestodfecha", SqlDbType.DateTime)
        parTrestodfecha.Value = trestodfecha
        MiComando.Parameters.Add(parTrestodfecha)
        parTresto2dfecha = New SqlClient.SqlParameter("@tresto2dfecha", SqlDbType.DateTime)
        parTresto2dfecha.Value = tresto2dfecha
        MiComando.Parameters.Add(parTresto2dfecha)
        parTrestohfecha = New SqlClient.SqlParameter("@trestohfecha", SqlDbType.DateTime)
        parTrestohfecha.Value = trestohfecha
        MiComando.Parameters.Add(parTrestohfecha)
        parTresto2hfecha = New SqlClient.SqlParameter("@tresto2hfecha", SqlDbType.DateTime)
        parTresto2hfecha.Value = tresto2hfecha
        MiComando.Parameters.Add(parTresto2hfecha)
        parTrestodia = New SqlClient.SqlParameter("@trestodia", SqlDbType.Money)
        parTrestodia.Value = trestodia
        MiComando.Parameters.Add(parTrestodia)
        parTrestomedio = New SqlClient.SqlParameter("@trestomedio", SqlDbType.Money)
        parTrestomedio.Value = trestomedio
        MiComando.Parameters.Add(parTrestomedio)
        parTrestosemana = New SqlClient.SqlParameter("@trestosemana", SqlDbType.Money)
        parTrestosemana.Value = trestosemana
        MiComando.Parameters.Add(parTrestosemana)
        parTrestofinsemana = New SqlClient.SqlParameter("@trestofinsemana", SqlDbType.Money)
        parTrestofinsemana.Value = trestofinsemana
        MiComando.Parameters.Add(parTrestofinsemana)
        ' Each optional item from here to @skipperprecio is sent as three parameters: a Bit flag,
        ' a Float with the suffix can, and a Money with the suffix precio. The flag is sent
        ' independently of the other two values. A False flag with a nonzero can or precio still
        ' passes all three values unchanged, and the procedure decides what to do with them.
        parfueraborda = New SqlClient.SqlParameter("@fueraborda", SqlDbType.Bit)
        parfueraborda.Value = fueraborda
        MiComando.Parameters.Add(parfueraborda)
        parfuerabordacan = New SqlClient.SqlParameter("@fuerabordacan", SqlDbType.Float)
        parfuerabordacan.Value = fuerabordacan
        MiComando.Parameters.Add(parfuerabordacan)
        ' This parameter name is spelled @fuerabrdaprecio, as is the argument. It must keep that
        ' exact spelling to bind to the procedure, unlike the @fuerabordacan name just above.
        parfuerabrdaprecio = New SqlClient.SqlParameter("@fuerabrdaprecio", SqlDbType.Money)
        parfuerabrdaprecio.Value = fuerabrdaprecio
        MiComando.Parameters.Add(parfuerabrdaprecio)
        parlimpiezaf = New SqlClient.SqlParameter("@limpiezaf", SqlDbType.Bit)
        parlimpiezaf.Value = limpiezaf
        MiComando.Parameters.Add(parlimpiezaf)
        parlimpiezafcan = New SqlClient.SqlParameter("@limpiezafcan", SqlDbType.Float)
        parlimpiezafcan.Value = limpiezafcan
        MiComando.Parameters.Add(parlimpiezafcan)
        parlimpiezafprecio = New SqlClient.SqlParameter("@limpiezafprecio", SqlDbType.Money)
        parlimpiezafprecio.Value = limpiezafprecio
        MiComando.Parameters.Add(parlimpiezafprecio)
        parcarburante = New SqlClient.SqlParameter("@carburante", SqlDbType.Bit)
        parcarburante.Value = carburante
        MiComando.Parameters.Add(parcarburante)
        parcarburantecan = New SqlClient.SqlParameter("@carburantecan", SqlDbType.Float)
        parcarburantecan.Value = carburantecan
        MiComando.Parameters.Add(parcarburantecan)
        parcarburanteprecio = New SqlClient.SqlParameter("@carburanteprecio", SqlDbType.Money)
        parcarburanteprecio.Value = carburanteprecio
        MiComando.Parameters.Add(parcarburanteprecio)
        parsabanas = New SqlClient.SqlParameter("@sabanas", SqlDbType.Bit)
        parsabanas.Value = sabanas
        MiComando.Parameters.Add(parsabanas)
        parsabanascan = New SqlClient.SqlParameter("@sabanascan", SqlDbType.Float)
        parsabanascan.Value = sabanascan
        MiComando.Parameters.Add(parsabanascan)
        parsabanasprecio = New SqlClient.SqlParameter("@sabanasprecio", SqlDbType.Money)
        parsabanasprecio.Value = sabanasprecio
        MiComando.Parameters.Add(parsabanasprecio)
        parlimpieza = New SqlClient.SqlParameter("@limpieza", SqlDbType.Bit)
        parlimpieza.Value = limpieza
        MiComando.Parameters.Add(parlimpieza)
        parlimpiezacan = New SqlClient.SqlParameter("@limpiezacan", SqlDbType.Float)
        parlimpiezacan.Value = limpiezacan
        MiComando.Parameters.Add(parlimpiezacan)
        parlimpiezaprecio = New SqlClient.SqlParameter("@limpiezaprecio", SqlDbType.Money)
        parlimpiezaprecio.Value = limpiezaprecio
        MiComando.Parameters.Add(parlimpiezaprecio)
        parazafata = New SqlClient.SqlParameter("@azafata", SqlDbType.Bit)
        parazafata.Value = azafata
        MiComando.Parameters.Add(parazafata)
        parazafatacan = New SqlClient.SqlParameter("@azafatacan", SqlDbType.Float)
        parazafatacan.Value = azafatacan
        MiComando.Parameters.Add(parazafatacan)
        parazafataprecio = New SqlClient.SqlParameter("@azafataprecio", SqlDbType.Money)
        parazafataprecio.Value = azafataprecio
        MiComando.Parameters.Add(parazafataprecio)
        parpatron = New SqlClient.SqlParameter("@patron", SqlDbType.Bit)
        parpatron.Value = patron
        MiComando.Parameters.Add(parpatron)
        parpatroncan = New SqlClient.SqlParameter("@patroncan", SqlDbType.Float)
        parpatroncan.Value = patroncan
        MiComando.Parameters.Add(parpatroncan)
        parpatronprecio = New SqlClient.SqlParameter("@patronprecio", SqlDbType.Money)
        parpatronprecio.Value = patronprecio
        MiComando.Parameters.Add(parpatronprecio)
        ' The comida, pservicio, catering and vajilla triples repeat the Bit, Float and Money
        ' pattern of the items above, with the same conversion rules per type.
        parcomida = New SqlClient.SqlParameter("@comida", SqlDbType.Bit)
        parcomida.Value = comida
        MiComando.Parameters.Add(parcomida)
        parcomidacan = New SqlClient.SqlParameter("@comidacan", SqlDbType.Float)
        parcomidacan.Value = comidacan
        MiComando.Parameters.Add(parcomidacan)
        parcomidaprecio = New SqlClient.SqlParameter("@comidaprecio", SqlDbType.Money)
        parcomidaprecio.Value = comidaprecio
        MiComando.Parameters.Add(parcomidaprecio)
        parpservicio = New SqlClient.SqlParameter("@pservicio", SqlDbType.Bit)
        parpservicio.Value = pservicio
        MiComando.Parameters.Add(parpservicio)
        parpserviciocan = New SqlClient.SqlParameter("@pserviciocan", SqlDbType.Float)
        parpserviciocan.Value = pserviciocan
        MiComando.Parameters.Add(parpserviciocan)
        parpservicioprecio = New SqlClient.SqlParameter("@pservicioprecio", SqlDbType.Money)
        parpservicioprecio.Value = pservicioprecio
        MiComando.Parameters.Add(parpservicioprecio)
        parcatering = New SqlClient.SqlParameter("@catering", SqlDbType.Bit)
        parcatering.Value = catering
        MiComando.Parameters.Add(parcatering)
        parcateringcan = New SqlClient.SqlParameter("@cateringcan", SqlDbType.Float)
        parcateringcan.Value = cateringcan
        MiComando.Parameters.Add(parcateringcan)
        parcateringprecio = New SqlClient.SqlParameter("@cateringprecio", SqlDbType.Money)
        parcateringprecio.Value = cateringprecio
        MiComando.Parameters.Add(parcateringprecio)
        parvajilla = New SqlClient.SqlParameter("@vajilla", SqlDbType.Bit)
        parvajilla.Value = vajilla
        MiComando.Parameters.Add(parvajilla)
        parvajillacan = New SqlClient.SqlParameter("@vajillacan", SqlDbType.Float)
        parvajillacan.Value = vajillacan
        MiComando.Parameters.Add(parvajillacan)
        parvajillaprecio = New SqlClient.SqlParameter("@vajillaprecio", SqlDbType.Money)
        parvajillaprecio.Value = vajillaprecio
        MiComando.Parameters.Add(parvajillaprecio)
        parpseguridad = New SqlClient.SqlParameter("@pseguridad", SqlDbType.Bit)
        parpseguridad.Value = pseguridad
        MiComando.Parameters.Add(parpseguridad)
        parpseguridadcan = New SqlClient.SqlParameter("@pseguridadcan", SqlDbType.Float)
        parpseguridadcan.Value = pseguridadcan
        MiComando.Parameters.Add(parpseguridadcan)
        parpseguridadprecio = New SqlClient.SqlParameter("@pseguridadprecio", SqlDbType.Money)
        parpseguridadprecio.Value = pseguridadprecio
        MiComando.Parameters.Add(parpseguridadprecio)
        ' The bar, espectaculo, discoteca, chofer, fotografo and skipper triples continue the same
        ' pattern. skipper is the last triple before the location ids.
        parbar = New SqlClient.SqlParameter("@bar", SqlDbType.Bit)
        parbar.Value = bar
        MiComando.Parameters.Add(parbar)
        parbarcan = New SqlClient.SqlParameter("@barcan", SqlDbType.Float)
        parbarcan.Value = barcan
        MiComando.Parameters.Add(parbarcan)
        parbarprecio = New SqlClient.SqlParameter("@barprecio", SqlDbType.Money)
        parbarprecio.Value = barprecio
        MiComando.Parameters.Add(parbarprecio)
        parespectaculo = New SqlClient.SqlParameter("@espectaculo", SqlDbType.Bit)
        parespectaculo.Value = espectaculo
        MiComando.Parameters.Add(parespectaculo)
        parespectaculocan = New SqlClient.SqlParameter("@espectaculocan", SqlDbType.Float)
        parespectaculocan.Value = espectaculocan
        MiComando.Parameters.Add(parespectaculocan)
        parespectaculoprecio = New SqlClient.SqlParameter("@espectaculoprecio", SqlDbType.Money)
        parespectaculoprecio.Value = espectaculoprecio
        MiComando.Parameters.Add(parespectaculoprecio)
        pardiscoteca = New SqlClient.SqlParameter("@discoteca", SqlDbType.Bit)
        pardiscoteca.Value = discoteca
        MiComando.Parameters.Add(pardiscoteca)
        pardiscotecacan = New SqlClient.SqlParameter("@discotecacan", SqlDbType.Float)
        pardiscotecacan.Value = discotecacan
        MiComando.Parameters.Add(pardiscotecacan)
        pardiscotecaprecio = New SqlClient.SqlParameter("@discotecaprecio", SqlDbType.Money)
        pardiscotecaprecio.Value = discotecaprecio
        MiComando.Parameters.Add(pardiscotecaprecio)
        parchofer = New SqlClient.SqlParameter("@chofer", SqlDbType.Bit)
        parchofer.Value = chofer
        MiComando.Parameters.Add(parchofer)
        parchofercan = New SqlClient.SqlParameter("@chofercan", SqlDbType.Float)
        parchofercan.Value = chofercan
        MiComando.Parameters.Add(parchofercan)
        parchoferprecio = New SqlClient.SqlParameter("@choferprecio", SqlDbType.Money)
        parchoferprecio.Value = choferprecio
        MiComando.Parameters.Add(parchoferprecio)
        parfotografo = New SqlClient.SqlParameter("@fotografo", SqlDbType.Bit)
        parfotografo.Value = fotografo
        MiComando.Parameters.Add(parfotografo)
        parfotografocan = New SqlClient.SqlParameter("@fotografocan", SqlDbType.Float)
        parfotografocan.Value = fotografocan
        MiComando.Parameters.Add(parfotografocan)
        parfotografoprecio = New SqlClient.SqlParameter("@fotografoprecio", SqlDbType.Money)
        parfotografoprecio.Value = fotografoprecio
        MiComando.Parameters.Add(parfotografoprecio)
        parskipper = New SqlClient.SqlParameter("@skipper", SqlDbType.Bit)
        parskipper.Value = skipper
        MiComando.Parameters.Add(parskipper)
        parskippercan = New SqlClient.SqlParameter("@skippercan", SqlDbType.Float)
        parskippercan.Value = skippercan
        MiComando.Parameters.Add(parskippercan)
        parskipperprecio = New SqlClient.SqlParameter("@skipperprecio", SqlDbType.Money)
        parskipperprecio.Value = skipperprecio
        MiComando.Parameters.Add(parskipperprecio)
        ' idpais and idzona are Int ids sent unchanged. Any consistency between them and the port
        ' ids sent earlier is not checked here.
        paridpais = New SqlClient.SqlParameter("@idpais", SqlDbType.Int)
        paridpais.Value = idpais
        MiComando.Parameters.Add(paridpais)
        paridzona = New SqlClient.SqlParameter("@idzona", SqlDbType.Int)
        paridzona.Value = idzona
        MiComando.Parameters.Add(paridzona)
        ' fecdesembarque must be an in-range DateTime like every other date. Its order relative to
        ' fecembarque is not checked here.
        parfecdesembarque = New SqlClient.SqlParameter("@fecdesembarque", SqlDbType.DateTime)
        parfecdesembarque.Value = fecdesembarque
        MiComando.Parameters.Add(parfecdesembarque)
        ' The cancellation settings come as three Int and Float pairs. The second pair also
        ' carries an extra Int, @anulacion22, so there are four Int values and three Float values
        ' in total, all sent unchanged.
        paranulacion1 = New SqlClient.SqlParameter("@anulacion1", SqlDbType.Int)
        paranulacion1.Value = anulacion1
        MiComando.Parameters.Add(paranulacion1)
        pardtoanulacion1 = New SqlClient.SqlParameter("@dtoanulacion1", SqlDbType.Float)
        pardtoanulacion1.Value = dtoanulacion1
        MiComando.Parameters.Add(pardtoanulacion1)
        paranulacion2 = New SqlClient.SqlParameter("@anulacion2", SqlDbType.Int)
        paranulacion2.Value = anulacion2
        MiComando.Parameters.Add(paranulacion2)
        paranulacion22 = New SqlClient.SqlParameter("@anulacion22", SqlDbType.Int)
        paranulacion22.Value = anulacion22
        MiComando.Parameters.Add(paranulacion22)
        pardtoanulacion2 = New SqlClient.SqlParameter("@dtoanulacion2", SqlDbType.Float)
        pardtoanulacion2.Value = dtoanulacion2
        MiComando.Parameters.Add(pardtoanulacion2)
        paranulacion3 = New SqlClient.SqlParameter("@anulacion3", SqlDbType.Int)
        paranulacion3.Value = anulacion3
        MiComando.Parameters.Add(paranulacion3)
        pardtoanulacion3 = New SqlClient.SqlParameter("@dtoanulacion3", SqlDbType.Float)
        pardtoanulacion3.Value = dtoanulacion3
        MiComando.Parameters.Add(pardtoanulacion3)
        ' clasetitulo follows the NVarChar rules described above: size from the string, and
        ' Nothing treated as an unsupplied parameter.
        parclasetitulo = New SqlClient.SqlParameter("@clasetitulo", SqlDbType.NVarChar)
        parclasetitulo.Value = clasetitulo
        MiComando.Parameters.Add(parclasetitulo)
        ' total, totalservicios and totaldto are taken from the caller as already computed Money
        ' values. This method does not rebuild them from the service triples or discounts, so a
        ' mismatch is stored as sent unless the procedure recalculates.
        partotal = New SqlClient.SqlParameter("@total", SqlDbType.Money)
        partotal.Value = total
        MiComando.Parameters.Add(partotal)
        partotalservicios = New SqlClient.SqlParameter("@totalservicios", SqlDbType.Money)
        partotalservicios.Value = totalservicios
        MiComando.Parameters.Add(partotalservicios)
        partotaldto = New SqlClient.SqlParameter("@totaldto", SqlDbType.Money)
        partotaldto.Value = totaldto
        MiComando.Parameters.Add(partotaldto)
        ' The last four values are rpax as Bit, idperiodo as Int, and preciopax and preciobarco as
        ' Money. They are passed alongside each other with no rule here choosing between the
        ' per-pax price and the boat price.
        parrpax = New SqlClient.SqlParameter("@rpax", SqlDbType.Bit)
        parrpax.Value = rpax
        MiComando.Parameters.Add(parrpax)
        paridperiodo = New SqlClient.SqlParameter("@idperiodo", SqlDbType.Int)
        paridperiodo.Value = idperiodo
        MiComando.Parameters.Add(paridperiodo)
        parpreciopax = New SqlClient.SqlParameter("@preciopax", SqlDbType.Money)
        parpreciopax.Value = preciopax
        MiComando.Parameters.Add(parpreciopax)
        parpreciobarco = New SqlClient.SqlParameter("@preciobarco", SqlDbType.Money)
        parpreciobarco.Value = preciobarco
        MiComando.Parameters.Add(parpreciobarco)
        ' For ParameterDirection.ReturnValue, the name is not sent to the server. It only serves
        ' to find the parameter again after execution, so the string here must match the one used
        ' in the lookup below.
        ParReturn = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParReturn.Direction = System.Data.ParameterDirection.ReturnValue
        MiComando.Parameters.Add(ParReturn)
        ' The Finally part closes the connection whether or not execution or the conversion below
        ' throws. Any exception still propagates to the caller after the close.
        Try
            ' The row count that ExecuteNonQuery returns is ignored. An error raised inside the
            ' procedure with sufficient severity surfaces here as a SqlException, and valor is
            ' then never set.
            MiComando.ExecuteNonQuery()
            ' The return value comes back as an Object holding an Int32 and is narrowed with
            ' CShort before being widened into the Integer result. A return of 5 gives 5, and a
            ' return of -1 gives -1. A return such as 40000 lies outside the Short range, so
            ' CShort throws an OverflowException and no value is returned.
            valor = CShort(MiComando.Parameters("@RETURN_VALUE").Value)
        Finally
            '=======================================================================
            'DESHACEMOS LA CONEXION =>
            '=======================================================================
            MiConexion.Close()
        End Try
        '=======================================================================
        ' CERRAMOS LA CONEXION <=
        '=======================================================================
        Return valor
    End Function

#End Region

End Class
End Namespace
