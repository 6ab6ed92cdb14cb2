' Passes the values of one charter booking to the SQL Server stored procedure
' dbo.gestion_NuevoCharter and returns that procedure's integer return status. Control runs in a
' straight line: open a new connection on the caller's connection string, build a StoredProcedure
' command, add one typed input parameter per argument plus a ReturnValue parameter, execute, read
' the return value and close. Nothing is shared between calls, because each call creates its own
' connection and command. No validation, defaulting or arithmetic happens here. Totals, discounts
' and prices are forwarded exactly as the caller supplies them.
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System

Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' Each argument maps to exactly one stored-procedure parameter with the same name, in
    ''' declaration order. Callers pass these arguments by position, so adding, removing or
    ''' reordering one means changing every call site at that position. The function returns the
    ''' procedure's RETURN value. If opening the connection or executing the procedure throws, the
    ''' exception reaches the caller and no value is returned.
    ''' </summary>
    Public Function NuevoCharter( _
          ByVal CadenaConexion As String _
          , ByVal idbarco As Integer _
          , ByVal idcliente As Integer _
          , ByVal idfpago As Integer _
          , ByVal idestado As Integer _
          , ByVal idpuertobase As Integer _
          , ByVal idevento As Integer _
          , ByVal bloquear As Boolean _
          , ByVal fecreserva As Date _
          , ByVal pccntacto As String _
          , ByVal fecembarque As Date _
          , ByVal idpuertoembarque As Integer _
          , ByVal dfecha As Date _
          , ByVal hfecha As Date _
          , ByVal adultos As Integer _
          , ByVal ninos As Integer _
          , ByVal titulacion As Boolean _
          , ByVal fianza As Double _
          , ByVal ruta As String _
          , ByVal dtoanticipado As Double _
          , ByVal dtocliente As Double _
          , ByVal dto2s As Double _
          , ByVal dto3s As Double _
          , ByVal dto4s As Double _
          , ByVal dtomax As Double _
          , ByVal fecanulacion As Date _
          , ByVal importeanulacion As Double _
          , ByVal diasanulacion As Integer _
          , ByVal idpropietario As Integer _
          , ByVal precioalquilerpropi As Double _
          , ByVal precioventapropi As Double _
          , ByVal obspropi As String _
          , ByVal obs As String _
          , ByVal taltadfecha As Date _
          , ByVal talta2dfecha As Date _
          , ByVal taltahfecha As Date _
          , ByVal talta2hfecha As Date _
          , ByVal taltadia As Double _
          , ByVal taltamedio As Double _
          , ByVal taltasemana As Double _
          , ByVal taltafinsemana As Double _
          , ByVal tmediadfecha As Date _
          , ByVal tmedia2dfecha As Date _
          , ByVal tmediahfecha As Date _
          , ByVal tmedia2hfecha As Date _
          , ByVal tmediadia As Double _
          , ByVal tmediamedio As Double _
          , ByVal tmediasemana As Double _
          , ByVal tmediafinsemana As Double _
          , ByVal tbajadfecha As Date _
          , ByVal tbaja2dfecha As Date _
          , ByVal tbajahfecha As Date _
          , ByVal tbaja2hfecha As Date _
          , ByVal tbajadia As Double _
          , ByVal tbajamedio As Double _
          , ByVal tbajasemana As Double _
          , ByVal tbajafinsemana As Double _
          , ByVal trestodfecha As Date _
          , ByVal tresto2dfecha As Date _
          , ByVal trestohfecha As Date _
          , ByVal tresto2hfecha As Date _
          , ByVal trestodia As Double _
          , ByVal trestomedio As Double _
          , ByVal trestosemana As Double _
          , ByVal trestofinsemana As Double _
          , ByVal fueraborda As Boolean _
          , ByVal fuerabordacan As Double _
          , ByVal fuerabrdaprecio As Double _
          , ByVal limpiezaf As Boolean _
          , ByVal limpiezafcan As Double _
          , ByVal limpiezafprecio As Double _
          , ByVal carburante As Boolean _
          , ByVal carburantecan As Double _
          , ByVal carburanteprecio As Double _
          , ByVal sabanas As Boolean _
          , ByVal sabanascan As Double _
          , ByVal sabanasprecio As Double _
          , ByVal limpieza As Boolean _
          , ByVal limpiezacan As Double _
          , ByVal limpiezaprecio As Double _
          , ByVal azafata As Boolean _
          , ByVal azafatacan As Double _
          , ByVal azafataprecio As Double _
          , ByVal patron As Boolean _
          , ByVal patroncan As Double _
          , ByVal patronprecio As Double _
          , ByVal comida As Boolean _
          , ByVal comidacan As Double _
          , ByVal comidaprecio As Double _
          , ByVal pservicio As Boolean _
          , ByVal pserviciocan As Double _
          , ByVal pservicioprecio As Double _
          , ByVal catering As Boolean _
          , ByVal cateringcan As Double _
          , ByVal cateringprecio As Double _
          , ByVal vajilla As Boolean _
          , ByVal vajillacan As Double _
          , ByVal vajillaprecio As Double _
          , ByVal pseguridad As Boolean _
          , ByVal pseguridadcan As Double _
          , ByVal pseguridadprecio As Double _
          , ByVal bar As Boolean _
          , ByVal barcan As Double _
          , ByVal barprecio As Double _
          , ByVal espectaculo As Boolean _
          , ByVal espectaculocan As Double _
          , ByVal espectaculoprecio As Double _
          , ByVal discoteca As Boolean _
          , ByVal discotecacan As Double _
          , ByVal discotecaprecio As Double _
          , ByVal chofer As Boolean _
          , ByVal chofercan As Double _
          , ByVal choferprecio As Double _
          , ByVal fotografo As Boolean _
          , ByVal fotografocan As Double _
          , ByVal fotografoprecio As Double _
          , ByVal skipper As Boolean _
          , ByVal skippercan As Double _
          , ByVal skipperprecio As Double _
          , ByVal idpais As Integer _
          , ByVal idzona As Integer _
          , ByVal fecdesembarque As Date _
          , ByVal anulacion1 As Integer _
          , ByVal dtoanulacion1 As Double _
          , ByVal anulacion2 As Integer _
          , ByVal anulacion22 As Integer _
          , ByVal dtoanulacion2 As Double _
          , ByVal anulacion3 As Integer _
          , ByVal dtoanulacion3 As Double _
          , ByVal clasetitulo As String _
          , ByVal total As Double _
          , ByVal totalservicios As Double _
          , ByVal totaldto As Double _
          , ByVal rpax As Boolean _
          , ByVal idperiodo As Integer _
          , ByVal preciopax As Double _
          , ByVal preciobarco As Double _
          ) As Integer

        ' A new connection is created on every call, so separate calls never share connection
        ' state. A malformed connection string makes this constructor throw before the Try below.
        ' That failure therefore reaches the caller without the message box.
        Dim cn As New SqlConnection(CadenaConexion)

        ' Only Open sits inside this Try, so the message box covers connection failures alone. The
        ' Try/Finally that closes the connection begins further down, after all parameters have
        ' been added.
        Try
            ' A freshly constructed SqlConnection is in the Closed state, so this test is true and
            ' Open runs on every call.
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch exc As SqlException
            ' Only SqlException is caught here. Any other exception from Open, such as an
            ' InvalidOperationException, skips the message box and propagates directly. The
            ' message box is modal, so the calling thread waits until the user dismisses it before
            ' the rethrow.
            MessageBox.Show(exc.Message)
            ' Throw without an operand rethrows the same exception with its original stack trace.
            ' The caller therefore still sees the failure after the user has been shown the
            ' message, and the command below is never built.
            Throw
        End Try

        '***** creamos el objeto comando
        Dim cmd As New SqlCommand
        '***** construimos asociando la conexion
        cmd.Connection = cn
        '***** Establecemos el SP a llamar
        cmd.CommandText = "dbo.gestion_NuevoCharter"
        '***** Especificamos que es un SP
        cmd.CommandType = CommandType.StoredProcedure

        '*Añadimos los parametros de entrada y el de retorno
        'idbarco
        Dim param1 As New SqlParameter("@idbarco", SqlDbType.Int)
        ' With CommandType.StoredProcedure, SqlClient sends each parameter by name. The order of
        ' the Add calls and the numbers in the local variable names therefore have no effect. Only
        ' the text of each name, such as "@idbarco", has to match the procedure's declaration.
        param1.Value = idbarco
        cmd.Parameters.Add(param1)
        'idcliente
        Dim param16 As New SqlParameter("@idcliente", SqlDbType.Int)
        param16.Value = idcliente
        cmd.Parameters.Add(param16)
        'idfpago 
        Dim param3 As New SqlParameter("@idfpago", SqlDbType.Int)
        param3.Value = idfpago
        cmd.Parameters.Add(param3)
        'idestado 
        Dim param41 As New SqlParameter("@idestado", SqlDbType.Int)
        ' Ids are sent as plain Int values. An Integer argument cannot hold Nothing in VB (Nothing
        ' becomes 0), so an unset id reaches the procedure as 0 rather than NULL.
        param41.Value = idestado
        cmd.Parameters.Add(param41)
        'idpuertobase 
        Dim param56 As New SqlParameter("@idpuertobase", SqlDbType.Int)
        param56.Value = idpuertobase
        cmd.Parameters.Add(param56)
        'idevento 
        Dim param71 As New SqlParameter("@idevento", SqlDbType.Int)
        param71.Value = idevento
        cmd.Parameters.Add(param71)
        'bloquear 
        Dim param86 As New SqlParameter("@bloquear", SqlDbType.Bit)
        ' Boolean maps to Bit: True is sent as 1 and False as 0. The same mapping applies to every
        ' other Bit parameter below, including the eighteen service flags and rpax.
        param86.Value = bloquear
        cmd.Parameters.Add(param86)
        'fecreserva 
        Dim param101 As New SqlParameter("@fecreserva", SqlDbType.DateTime)
        ' SqlDbType.DateTime only covers 1 January 1753 to 31 December 9999. A VB Date left at its
        ' default of 1 January 0001 falls outside that range and makes the call fail when the
        ' command executes. Every Date argument must therefore hold an in-range date, even one the
        ' caller has no meaningful value for.
        param101.Value = fecreserva
        cmd.Parameters.Add(param101)
        'PCCNTACTO 
        Dim param116 As New SqlParameter("@pccntacto", SqlDbType.NVarChar)
        ' NVarChar is declared without a size, so SqlClient sizes the parameter from the length of
        ' the string it holds. A Nothing string is not turned into DBNull.Value. SqlClient treats
        ' a parameter whose Value is Nothing as not supplied, so the procedure's own default for
        ' it applies, or the call fails if the procedure declares none. The same rule covers ruta,
        ' obspropi, obs and clasetitulo.
        param116.Value = pccntacto
        cmd.Parameters.Add(param116)
        'fecembarque 
        Dim param131 As New SqlParameter("@fecembarque", SqlDbType.DateTime)
        ' fecembarque follows the same DateTime range rule described at @fecreserva. Its
        ' counterpart fecdesembarque is added much later, which is harmless because binding is by
        ' name.
        param131.Value = fecembarque
        cmd.Parameters.Add(param131)
        'idpuertoembarque 
        Dim param146 As New SqlParameter("@idpuertoembarque", SqlDbType.Int)
        param146.Value = idpuertoembarque
        cmd.Parameters.Add(param146)

        '***** Parametros
        'dfecha
        Dim param2 As New SqlParameter("@dfecha", SqlDbType.DateTime)
        ' dfecha and hfecha are forwarded as given. Nothing here checks that hfecha is on or after
        ' dfecha, so a reversed pair reaches the procedure unchanged.
        param2.Value = dfecha
        cmd.Parameters.Add(param2)
        'hfecha
        Dim param22 As New SqlParameter("@hfecha", SqlDbType.DateTime)
        param22.Value = hfecha
        cmd.Parameters.Add(param22)
        'adultos
        Dim param30 As New SqlParameter("@adultos", SqlDbType.Int)
        ' adultos and ninos go as Int without range checks. Zero or negative counts are passed
        ' through exactly as supplied.
        param30.Value = adultos
        cmd.Parameters.Add(param30)
        'param32 ninos 
        Dim param32 As New SqlParameter("@ninos", SqlDbType.Int)
        param32.Value = ninos
        cmd.Parameters.Add(param32)
        'param33 titulacion
        Dim param33 As New SqlParameter("@titulacion", SqlDbType.Bit)
        param33.Value = titulacion
        cmd.Parameters.Add(param33)
        'param34 fianza
        Dim param34 As New SqlParameter("@fianza", SqlDbType.Money)
        ' Money keeps four decimal places, so a Double such as 150.5 arrives as 150.5000, and
        ' fractions finer than 0.0001 do not reach the database exactly. The Double is converted
        ' when the command executes. A value beyond Money's range (about plus or minus 922
        ' trillion), or a NaN, makes the call fail at that point.
        param34.Value = fianza
        cmd.Parameters.Add(param34)
        'param35 ruta
        Dim param35 As New SqlParameter("@ruta", SqlDbType.NVarChar)
        ' ruta is an NVarChar like pccntacto, so its size comes from the string passed in. It is
        ' subject to the same rule for a Nothing value.
        param35.Value = ruta
        cmd.Parameters.Add(param35)
        'param36 dtoanticipado
        Dim param36 As New SqlParameter("@dtoanticipado", SqlDbType.Float)
        ' Float is SQL Server's 8-byte floating-point type, the same width as a VB Double.
        ' dtoanticipado and the other Float discounts therefore reach the procedure without the
        ' four-decimal rounding applied to the Money parameters.
        param36.Value = dtoanticipado
        cmd.Parameters.Add(param36)
        'param37 dtocliente
        Dim param37 As New SqlParameter("@dtocliente", SqlDbType.Float)
        param37.Value = dtocliente
        cmd.Parameters.Add(param37)
        'dto2s
        Dim param38 As New SqlParameter("@dto2s", SqlDbType.Float)
        param38.Value = dto2s
        cmd.Parameters.Add(param38)
        'dto3s
        Dim param39 As New SqlParameter("@dto3s", SqlDbType.Float)
        param39.Value = dto3s
        cmd.Parameters.Add(param39)
        'dto4s
        Dim param40 As New SqlParameter("@dto4s", SqlDbType.Float)
        param40.Value = dto4s
        cmd.Parameters.Add(param40)
        'dtomax
        Dim param42 As New SqlParameter("@dtomax", SqlDbType.Float)
        ' dtomax is sent independently of dtoanticipado, dtocliente and dto2s to dto4s. This
        ' method does not cap the other discounts by it or combine them in any way.
        param42.Value = dtomax
        cmd.Parameters.Add(param42)
        'fecanulacion
        Dim param43 As New SqlParameter("@fecanulacion", SqlDbType.DateTime)
        ' fecanulacion is a non-nullable Date, so it always carries a value. That value must lie
        ' in the DateTime range even when the caller has nothing meaningful to put here.
        param43.Value = fecanulacion
        cmd.Parameters.Add(param43)
        'importeanulacion
        Dim param44 As New SqlParameter("@importeanulacion", SqlDbType.Money)
        ' importeanulacion is Money while diasanulacion is Int. The two are separate parameters,
        ' and nothing here relates one to the other.
        param44.Value = importeanulacion
        cmd.Parameters.Add(param44)
        'diasanulacion
        Dim param45 As New SqlParameter("@diasanulacion", SqlDbType.Int)
        param45.Value = diasanulacion
        cmd.Parameters.Add(param45)
        'idpropietario
        Dim param46 As New SqlParameter("@idpropietario", SqlDbType.Int)
        param46.Value = idpropietario
        cmd.Parameters.Add(param46)
        'precioalquilerpropi
        Dim param47 As New SqlParameter("@precioalquilerpropi", SqlDbType.Money)
        ' precioalquilerpropi and precioventapropi are both Money and follow the four-decimal rule
        ' described at @fianza.
        param47.Value = precioalquilerpropi
        cmd.Parameters.Add(param47)
        'precioventapropi
        Dim param48 As New SqlParameter("@precioventapropi", SqlDbType.Money)
        param48.Value = precioventapropi
        cmd.Parameters.Add(param48)
        'obspropi
        Dim param49 As New SqlParameter("@obspropi", SqlDbType.NVarChar)
        ' obspropi and obs are separate NVarChar parameters. Either may be an empty string, which
        ' is sent as an empty value, or Nothing, which is treated as not supplied.
        param49.Value = obspropi
        cmd.Parameters.Add(param49)
        'obs
        Dim param51 As New SqlParameter("@obs", SqlDbType.NVarChar)
        param51.Value = obs
        cmd.Parameters.Add(param51)
        'taltadfecha
        Dim param52 As New SqlParameter("@taltadfecha", SqlDbType.DateTime)
        ' Four groups with the same shape start here: talta, tmedia, tbaja and tresto. Each has
        ' four DateTime values (dfecha, 2dfecha, hfecha, 2hfecha) followed by four Money values
        ' (dia, medio, semana, finsemana). A change to one group's layout has to be matched by the
        ' procedure's parameter list, since binding is by exact name.
        param52.Value = taltadfecha
        cmd.Parameters.Add(param52)
        'talta2dfecha
        Dim param53 As New SqlParameter("@talta2dfecha", SqlDbType.DateTime)
        param53.Value = talta2dfecha
        cmd.Parameters.Add(param53)
        'taltahfecha
        Dim param54 As New SqlParameter("@taltahfecha", SqlDbType.DateTime)
        param54.Value = taltahfecha
        cmd.Parameters.Add(param54)
        'talta2hfecha
        Dim param55 As New SqlParameter("@talta2hfecha", SqlDbType.DateTime)
        param55.Value = talta2hfecha
        cmd.Parameters.Add(param55)
        'taltadia
        Dim param57 As New SqlParameter("@taltadia", SqlDbType.Money)
        ' The four Money amounts of each group are subject to the four-decimal rounding described
        ' at @fianza. For example, 99.99999 does not arrive exactly as sent.
        param57.Value = taltadia
        cmd.Parameters.Add(param57)
        'taltamedio
        Dim param58 As New SqlParameter("@taltamedio", SqlDbType.Money)
        param58.Value = taltamedio
        cmd.Parameters.Add(param58)
        'taltasemana
        Dim param59 As New SqlParameter("@taltasemana", SqlDbType.Money)
        param59.Value = taltasemana
        cmd.Parameters.Add(param59)
        'taltafinsemana
        Dim param60 As New SqlParameter("@taltafinsemana", SqlDbType.Money)
        param60.Value = taltafinsemana
        cmd.Parameters.Add(param60)
        'tmediadfecha
        Dim param61 As New SqlParameter("@tmediadfecha", SqlDbType.DateTime)
        ' The tmedia group repeats the talta layout exactly: the same suffixes, the same types and
        ' the same range rules.
        param61.Value = tmediadfecha
        cmd.Parameters.Add(param61)
        'tmedia2dfecha
        Dim param62 As New SqlParameter("@tmedia2dfecha", SqlDbType.DateTime)
        param62.Value = tmedia2dfecha
        cmd.Parameters.Add(param62)
        'tmediahfecha
        Dim param63 As New SqlParameter("@tmediahfecha", SqlDbType.DateTime)
        param63.Value = tmediahfecha
        cmd.Parameters.Add(param63)
        'tmedia2hfecha
        Dim param64 As New SqlParameter("@tmedia2hfecha", SqlDbType.DateTime)
        param64.Value = tmedia2hfecha
        cmd.Parameters.Add(param64)
        'tmediadia
        Dim param65 As New SqlParameter("@tmediadia", SqlDbType.Money)
        param65.Value = tmediadia
        cmd.Parameters.Add(param65)
        'tmediamedio
        Dim param66 As New SqlParameter("@tmediamedio", SqlDbType.Money)
        param66.Value = tmediamedio
        cmd.Parameters.Add(param66)
        'tmediasemana
        Dim param67 As New SqlParameter("@tmediasemana", SqlDbType.Money)
        param67.Value = tmediasemana
        cmd.Parameters.Add(param67)
        'tmediafinsemana
        Dim param68 As New SqlParameter("@tmediafinsemana", SqlDbType.Money)
        param68.Value = tmediafinsemana
        cmd.Parameters.Add(param68)
        'tbajadfecha
        Dim param69 As New SqlParameter("@tbajadfecha", SqlDbType.DateTime)
        ' The tbaja group continues the same eight-parameter pattern. Its local variable numbers
        ' jump around, which has no effect on binding.
        param69.Value = tbajadfecha
        cmd.Parameters.Add(param69)
        'tbaja2dfecha
        Dim param72 As New SqlParameter("@tbaja2dfecha", SqlDbType.DateTime)
        param72.Value = tbaja2dfecha
        cmd.Parameters.Add(param72)
        'tbajahfecha
        Dim param73 As New SqlParameter("@tbajahfecha", SqlDbType.DateTime)
        param73.Value = tbajahfecha
        cmd.Parameters.Add(param73)
        'tbaja2hfecha
        Dim param85 As New SqlParameter("@tbaja2hfecha", SqlDbType.DateTime)
        param85.Value = tbaja2hfecha
        cmd.Parameters.Add(param85)
        'tbajadia
        Dim param87 As New SqlParameter("@tbajadia", SqlDbType.Money)
        param87.Value = tbajadia
        cmd.Parameters.Add(param87)
        'tbajamedio
        Dim param88 As New SqlParameter("@tbajamedio", SqlDbType.Money)
        param88.Value = tbajamedio
        cmd.Parameters.Add(param88)
        'tbajasemana
        Dim param89 As New SqlParameter("@tbajasemana", SqlDbType.Money)
        param89.Value = tbajasemana
        cmd.Parameters.Add(param89)
        'tbajafinsemana
        Dim param90 As New SqlParameter("@tbajafinsemana", SqlDbType.Money)
        param90.Value = tbajafinsemana
        cmd.Parameters.Add(param90)
        'trestodfecha
        Dim param103 As New SqlParameter("@trestodfecha", SqlDbType.DateTime)
        ' The tresto group is the last of the four groups with the same layout. All eight of its
        ' values are still required, because none of the Date or Double arguments can be omitted.
        param103.Value = trestodfecha
        cmd.Parameters.Add(param103)
        'tresto2dfecha
        Dim param104 As New SqlParameter("@tresto2dfecha", SqlDbType.DateTime)
        param104.Value = tresto2dfecha
        cmd.Parameters.Add(param104)
        'trestohfecha
        Dim param105 As New SqlParameter("@trestohfecha", SqlDbType.DateTime)
        param105.Value = trestohfecha
        cmd.Parameters.Add(param105)
        'tresto2hfecha
        Dim param106 As New SqlParameter("@tresto2hfecha", SqlDbType.DateTime)
        param106.Value = tresto2hfecha
        cmd.Parameters.Add(param106)
        'trestodia
        Dim param107 As New SqlParameter("@trestodia", SqlDbType.Money)
        param107.Value = trestodia
        cmd.Parameters.Add(param107)
        'trestomedio
        Dim param108 As New SqlParameter("@trestomedio", SqlDbType.Money)
        param108.Value = trestomedio
        cmd.Parameters.Add(param108)
        'trestosemana
        Dim param109 As New SqlParameter("@trestosemana", SqlDbType.Money)
        param109.Value = trestosemana
        cmd.Parameters.Add(param109)
        'trestofinsemana
        Dim param110 As New SqlParameter("@trestofinsemana", SqlDbType.Money)
        param110.Value = trestofinsemana
        cmd.Parameters.Add(param110)
        'fueraborda
        Dim param111 As New SqlParameter("@fueraborda", SqlDbType.Bit)
        ' Eighteen services follow, each as a triple: a Bit flag, a Float quantity ending in "can"
        ' and a Money price ending in "precio". The three values are independent parameters.
        ' Nothing here zeroes the quantity or price when the flag is False, so the procedure
        ' receives whatever the caller filled in.
        param111.Value = fueraborda
        cmd.Parameters.Add(param111)
        'fuerabordacan
        Dim param112 As New SqlParameter("@fuerabordacan", SqlDbType.Float)
        ' Quantities are Float, so a fractional quantity such as 2.5 is kept exactly as sent.
        param112.Value = fuerabordacan
        cmd.Parameters.Add(param112)
        'fuerabrdaprecio
        Dim param113 As New SqlParameter("@fuerabrdaprecio", SqlDbType.Money)
        ' This price is sent as "@fuerabrdaprecio", which does not share the "fueraborda" prefix
        ' of the two parameters before it. Because binding is by exact name, this text has to stay
        ' identical to the name the procedure declares.
        param113.Value = fuerabrdaprecio
        cmd.Parameters.Add(param113)
        'limpiezaf
        Dim param114 As New SqlParameter("@limpiezaf", SqlDbType.Bit)
        param114.Value = limpiezaf
        cmd.Parameters.Add(param114)
        'limpiezafcan
        Dim param115 As New SqlParameter("@limpiezafcan", SqlDbType.Float)
        param115.Value = limpiezafcan
        cmd.Parameters.Add(param115)
        'limpiezafprecio
        Dim param117 As New SqlParameter("@limpiezafprecio", SqlDbType.Money)
        ' From limpiezaf onward, each triple keeps the flag, "can" and "precio" suffixes
        ' consistently with the name of its flag.
        param117.Value = limpiezafprecio
        cmd.Parameters.Add(param117)
        'carburante
        Dim param118 As New SqlParameter("@carburante", SqlDbType.Bit)
        param118.Value = carburante
        cmd.Parameters.Add(param118)
        'carburantecan
        Dim param120 As New SqlParameter("@carburantecan", SqlDbType.Float)
        param120.Value = carburantecan
        cmd.Parameters.Add(param120)
        'carburanteprecio
        Dim param121 As New SqlParameter("@carburanteprecio", SqlDbType.Money)
        param121.Value = carburanteprecio
        cmd.Parameters.Add(param121)
        'sabanas
        Dim param122 As New SqlParameter("@sabanas", SqlDbType.Bit)
        param122.Value = sabanas
        cmd.Parameters.Add(param122)
        'sabanascan
        Dim param123 As New SqlParameter("@sabanascan", SqlDbType.Float)
        param123.Value = sabanascan
        cmd.Parameters.Add(param123)
        'sabanasprecio
        Dim param124 As New SqlParameter("@sabanasprecio", SqlDbType.Money)
        param124.Value = sabanasprecio
        cmd.Parameters.Add(param124)
        'limpieza
        Dim param125 As New SqlParameter("@limpieza", SqlDbType.Bit)
        param125.Value = limpieza
        cmd.Parameters.Add(param125)
        'limpiezacan
        Dim param126 As New SqlParameter("@limpiezacan", SqlDbType.Float)
        param126.Value = limpiezacan
        cmd.Parameters.Add(param126)
        'limpiezaprecio
        Dim param127 As New SqlParameter("@limpiezaprecio", SqlDbType.Money)
        param127.Value = limpiezaprecio
        cmd.Parameters.Add(param127)
        'azafata
        Dim param128 As New SqlParameter("@azafata", SqlDbType.Bit)
        param128.Value = azafata
        cmd.Parameters.Add(param128)
        'azafatacan
        Dim param129 As New SqlParameter("@azafatacan", SqlDbType.Float)
        param129.Value = azafatacan
        cmd.Parameters.Add(param129)
        'azafataprecio
        Dim param130 As New SqlParameter("@azafataprecio", SqlDbType.Money)
        param130.Value = azafataprecio
        cmd.Parameters.Add(param130)
        'patron
        Dim param132 As New SqlParameter("@patron", SqlDbType.Bit)
        param132.Value = patron
        cmd.Parameters.Add(param132)
        'patroncan
        Dim param133 As New SqlParameter("@patroncan", SqlDbType.Float)
        param133.Value = patroncan
        cmd.Parameters.Add(param133)
        'patronprecio
        Dim param134 As New SqlParameter("@patronprecio", SqlDbType.Money)
        param134.Value = patronprecio
        cmd.Parameters.Add(param134)
        'comida
        Dim param135 As New SqlParameter("@comida", SqlDbType.Bit)
        param135.Value = comida
        cmd.Parameters.Add(param135)
        'comidacan
        Dim param136 As New SqlParameter("@comidacan", SqlDbType.Float)
        param136.Value = comidacan
        cmd.Parameters.Add(param136)
        'comidaprecio
        Dim param137 As New SqlParameter("@comidaprecio", SqlDbType.Money)
        param137.Value = comidaprecio
        cmd.Parameters.Add(param137)
        'pservicio
        Dim param138 As New SqlParameter("@pservicio", SqlDbType.Bit)
        param138.Value = pservicio
        cmd.Parameters.Add(param138)
        'pserviciocan
        Dim param139 As New SqlParameter("@pserviciocan", SqlDbType.Float)
        param139.Value = pserviciocan
        cmd.Parameters.Add(param139)
        'pservicioprecio
        Dim param140 As New SqlParameter("@pservicioprecio", SqlDbType.Money)
        param140.Value = pservicioprecio
        cmd.Parameters.Add(param140)
        'catering
        Dim param141 As New SqlParameter("@catering", SqlDbType.Bit)
        param141.Value = catering
        cmd.Parameters.Add(param141)
        'cateringcan
        Dim param142 As New SqlParameter("@cateringcan", SqlDbType.Float)
        param142.Value = cateringcan
        cmd.Parameters.Add(param142)
        'cateringprecio
        Dim param143 As New SqlParameter("@cateringprecio", SqlDbType.Money)
        param143.Value = cateringprecio
        cmd.Parameters.Add(param143)
        'vajilla
        Dim param144 As New SqlParameter("@vajilla", SqlDbType.Bit)
        param144.Value = vajilla
        cmd.Parameters.Add(param144)
        'vajillacan
        Dim param145 As New SqlParameter("@vajillacan", SqlDbType.Float)
        param145.Value = vajillacan
        cmd.Parameters.Add(param145)
        'vajillaprecio
        Dim param147 As New SqlParameter("@vajillaprecio", SqlDbType.Money)
        param147.Value = vajillaprecio
        cmd.Parameters.Add(param147)
        'pseguridad
        Dim param148 As New SqlParameter("@pseguridad", SqlDbType.Bit)
        param148.Value = pseguridad
        cmd.Parameters.Add(param148)
        'pseguridadcan
        Dim param149 As New SqlParameter("@pseguridadcan", SqlDbType.Float)
        param149.Value = pseguridadcan
        cmd.Parameters.Add(param149)
        'pseguridadprecio
        Dim param150 As New SqlParameter("@pseguridadprecio", SqlDbType.Money)
        param150.Value = pseguridadprecio
        cmd.Parameters.Add(param150)
        'bar
        Dim param151 As New SqlParameter("@bar", SqlDbType.Bit)
        ' The bar triple reuses low variable numbers (param151, param4, param5). These numbers are
        ' only local names and carry no ordering meaning.
        param151.Value = bar
        cmd.Parameters.Add(param151)
        'barcan
        Dim param4 As New SqlParameter("@barcan", SqlDbType.Float)
        param4.Value = barcan
        cmd.Parameters.Add(param4)
        'barprecio
        Dim param5 As New SqlParameter("@barprecio", SqlDbType.Money)
        param5.Value = barprecio
        cmd.Parameters.Add(param5)
        'espectaculo
        Dim param6 As New SqlParameter("@espectaculo", SqlDbType.Bit)
        param6.Value = espectaculo
        cmd.Parameters.Add(param6)
        'espectaculocan
        Dim param7 As New SqlParameter("@espectaculocan", SqlDbType.Float)
        param7.Value = espectaculocan
        cmd.Parameters.Add(param7)
        'espectaculoprecio
        Dim param8 As New SqlParameter("@espectaculoprecio", SqlDbType.Money)
        param8.Value = espectaculoprecio
        cmd.Parameters.Add(param8)
        'discoteca
        Dim param9 As New SqlParameter("@discoteca", SqlDbType.Bit)
        param9.Value = discoteca
        cmd.Parameters.Add(param9)
        'discotecacan
        Dim param10 As New SqlParameter("@discotecacan", SqlDbType.Float)
        param10.Value = discotecacan
        cmd.Parameters.Add(param10)
        'discotecaprecio
        Dim param11 As New SqlParameter("@discotecaprecio", SqlDbType.Money)
        param11.Value = discotecaprecio
        cmd.Parameters.Add(param11)
        'chofer
        Dim param12 As New SqlParameter("@chofer", SqlDbType.Bit)
        param12.Value = chofer
        cmd.Parameters.Add(param12)
        'chofercan
        Dim param13 As New SqlParameter("@chofercan", SqlDbType.Float)
        param13.Value = chofercan
        cmd.Parameters.Add(param13)
        'choferprecio
        Dim param14 As New SqlParameter("@choferprecio", SqlDbType.Money)
        param14.Value = choferprecio
        cmd.Parameters.Add(param14)
        'fotografo
        Dim param15 As New SqlParameter("@fotografo", SqlDbType.Bit)
        param15.Value = fotografo
        cmd.Parameters.Add(param15)
        'fotografocan
        Dim param17 As New SqlParameter("@fotografocan", SqlDbType.Float)
        param17.Value = fotografocan
        cmd.Parameters.Add(param17)
        'fotografoprecio
        Dim param18 As New SqlParameter("@fotografoprecio", SqlDbType.Money)
        param18.Value = fotografoprecio
        cmd.Parameters.Add(param18)
        'skipper
        Dim param19 As New SqlParameter("@skipper", SqlDbType.Bit)
        ' skipper is the last of the eighteen service triples. It follows the same Bit, Float and
        ' Money pattern as the others.
        param19.Value = skipper
        cmd.Parameters.Add(param19)
        'skippercan
        Dim param20 As New SqlParameter("@skippercan", SqlDbType.Float)
        param20.Value = skippercan
        cmd.Parameters.Add(param20)
        'skipperprecio
        Dim param21 As New SqlParameter("@skipperprecio", SqlDbType.Money)
        param21.Value = skipperprecio
        cmd.Parameters.Add(param21)
        'idpais
        Dim param23 As New SqlParameter("@idpais", SqlDbType.Int)
        ' idpais and idzona are plain Int values. An unset value arrives as 0, not NULL, for the
        ' same reason as the ids at the top.
        param23.Value = idpais
        cmd.Parameters.Add(param23)
        'idzona
        Dim param24 As New SqlParameter("@idzona", SqlDbType.Int)
        param24.Value = idzona
        cmd.Parameters.Add(param24)
        'fecdesembarque
        Dim param25 As New SqlParameter("@fecdesembarque", SqlDbType.DateTime)
        ' fecdesembarque must also fall between 1753 and 9999. Nothing here checks it against
        ' fecembarque.
        param25.Value = fecdesembarque
        cmd.Parameters.Add(param25)
        'anulacion1
        Dim param26 As New SqlParameter("@anulacion1", SqlDbType.Int)
        ' Three tiers follow. anulacion1 and anulacion3 each pair one Int with one Float
        ' (dtoanulacion1, dtoanulacion3). The second tier carries two Ints, anulacion2 and
        ' anulacion22, before dtoanulacion2.
        param26.Value = anulacion1
        cmd.Parameters.Add(param26)
        'dtoanulacion1
        Dim param27 As New SqlParameter("@dtoanulacion1", SqlDbType.Float)
        param27.Value = dtoanulacion1
        cmd.Parameters.Add(param27)
        'anulacion2
        Dim param28 As New SqlParameter("@anulacion2", SqlDbType.Int)
        param28.Value = anulacion2
        cmd.Parameters.Add(param28)
        'anulacion22
        Dim param291 As New SqlParameter("@anulacion22", SqlDbType.Int)
        ' param291 holds "@anulacion22". Only the string given to the constructor reaches the
        ' server; the variable name does not.
        param291.Value = anulacion22
        cmd.Parameters.Add(param291)
        'dtoanulacion2
        Dim param31 As New SqlParameter("@dtoanulacion2", SqlDbType.Float)
        param31.Value = dtoanulacion2
        cmd.Parameters.Add(param31)
        'anulacion3
        Dim param50 As New SqlParameter("@anulacion3", SqlDbType.Int)
        param50.Value = anulacion3
        cmd.Parameters.Add(param50)
        'dtoanulacion3
        Dim param71b As New SqlParameter("@dtoanulacion3", SqlDbType.Float)
        ' param71b is a separate local from param71, which holds "@idevento" above. Naming it
        ' param71 here would be a duplicate declaration in the same scope and would not compile.
        param71b.Value = dtoanulacion3
        cmd.Parameters.Add(param71b)
        'clasetitulo
        Dim param100 As New SqlParameter("@clasetitulo", SqlDbType.NVarChar)
        ' clasetitulo is an NVarChar sized from its value, with the same Nothing rule as the other
        ' strings. It is sent whether titulacion is True or False.
        param100.Value = clasetitulo
        cmd.Parameters.Add(param100)
        'total
        Dim param102 As New SqlParameter("@total", SqlDbType.Money)
        ' total, totalservicios and totaldto are sent exactly as the caller computed them. This
        ' method does not recompute them from the service triples, tariffs or discounts, so any
        ' disagreement between those values reaches the procedure unchanged.
        param102.Value = total
        cmd.Parameters.Add(param102)
        'totalservicios
        Dim param152 As New SqlParameter("@totalservicios", SqlDbType.Money)
        param152.Value = totalservicios
        cmd.Parameters.Add(param152)
        'totaldto
        Dim param153 As New SqlParameter("@totaldto", SqlDbType.Money)
        param153.Value = totaldto
        cmd.Parameters.Add(param153)
        'rpax
        Dim param154 As New SqlParameter("@rpax", SqlDbType.Bit)
        ' rpax goes as a Bit next to preciopax and preciobarco. This method does not choose
        ' between those two prices based on it.
        param154.Value = rpax
        cmd.Parameters.Add(param154)
        'idperiodo
        Dim param155 As New SqlParameter("@idperiodo", SqlDbType.Int)
        ' idperiodo is the last Int input. Like the other ids, an unset value arrives as 0.
        param155.Value = idperiodo
        cmd.Parameters.Add(param155)
        'preciopax
        Dim param156 As New SqlParameter("@preciopax", SqlDbType.Money)
        ' preciopax and preciobarco are both Money. Both are always sent, whatever the value of
        ' rpax.
        param156.Value = preciopax
        cmd.Parameters.Add(param156)
        'preciobarco
        Dim param157 As New SqlParameter("@preciobarco", SqlDbType.Money)
        param157.Value = preciobarco
        cmd.Parameters.Add(param157)


        'parametro de retorno
        Dim param93 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' A ReturnValue parameter receives the integer from the procedure's RETURN statement. SQL
        ' Server reports 0 when the procedure finishes without an explicit RETURN value. The
        ' server does not see this parameter's name, but the line that reads the result looks it
        ' up by "@RETURN_VALUE", so both spellings must agree.
        param93.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(param93)

        ' The return value is available only after ExecuteNonQuery finishes. A fractional value
        ' cannot occur because the source is an int.
        Try
            ' ExecuteNonQuery runs the procedure, discarding any result sets and ignoring the row
            ' count it returns. For example, a procedure ending in RETURN 42 makes the function
            ' return 42. Errors raised by the procedure surface here as an uncaught SqlException,
            ' with no message box. The exception skips the assignment and propagates once the
            ' Finally block has run.
            cmd.ExecuteNonQuery()
            '***** recogemos el valor devuelto por el SP 
            NuevoCharter = CInt(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Finally closes the connection on both the success and the failure path of execution.
            ' When pooling is enabled, this returns the connection to the pool. Closing does not
            ' affect the return value, which has already been copied into the function result.
            cn.Close()
        End Try

    End Function

End Class
End Namespace
