' Sends a long list of field values for one record to the stored procedure
' dbo.gestion_ActualizaOrdenTrabajoC and returns the integer that procedure returns. The single
' function opens its own connection from the connection string it is given, then builds one typed
' SqlParameter per argument and adds a ReturnValue parameter. It executes the command, reads the
' return code and closes the connection in a Finally block. Each call creates its own connection
' and command, so calls share no state. If opening fails, the error is shown in a message box and
' rethrown; if execution fails, the error reaches the caller after the connection has been closed.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient


Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' Every argument is forwarded to the procedure as it arrives, with no validation or defaulting
    ''' here. Callers must therefore pass values the procedure accepts for every field, including
    ''' dates and strings they do not mean to change. Implicit Public: a Function in a class with no
    ''' modifier is public.
    ''' </summary>
    Function ActualizaOrdenTrabajo1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As _
    Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Seriealbaran As String, ByVal Numeroalbaran As Integer, _
     ByVal Seriefactura As String, ByVal Numerofactura As Integer, ByVal idcliente As Integer, ByVal Dto As _
    Double, ByVal Dtopp As Double, ByVal Idfpago As Integer, ByVal Fecha As _
    Date, ByVal Entregado As Double, ByVal Observaciones As String, ByVal Facturado As Boolean, ByVal Contabilizado As _
    Boolean, ByVal pagado As Boolean, ByVal Naturaleza As String, ByVal Idcuenta As String, ByVal Idcuentaabono As _
   String, ByVal Iva As Integer, ByVal Bultos As Integer, ByVal Idagente1 As Integer, ByVal Comision1 As _
   Double, ByVal Idagente2 As Integer, ByVal Comision2 As Double, ByVal Idmoneda As Integer, ByVal Kilos As _
   Double, ByVal Completo As Boolean, ByVal idzona As Integer, ByVal Idrepartidor As Integer, ByVal Aceptado As _
   Boolean, ByVal Portes As Double, ByVal Suplidos As Double, ByVal Pverde As Boolean, ByVal Reqfinanciero As _
   Double, ByVal Fecsalida As Date, ByVal Idtipoportes As Integer, ByVal Idtransporte As Integer, ByVal Expedicion As String, ByVal tracking As String, ByVal fecprevistasalida As Date, ByVal idcodigoespecia As Integer, ByVal fecprevisto As Date, ByVal caja As Integer, ByVal feccontable As Date, ByVal idincidencias As Integer, ByVal fecservicio As Date, ByVal fecvisita As Date, ByVal liqcomision1 As Boolean, ByVal liqcomision2 As Boolean, ByVal idtecnico As Integer, ByVal fecreparacion As Date, ByVal bi1 As Double, ByVal bi2 As Double, ByVal bi3 As Double, ByVal bi4 As Double, ByVal bi5 As Double, ByVal bi6 As Double, ByVal bi7 As Double, ByVal iva1 As Double, ByVal iva2 As Double, ByVal iva3 As Double, ByVal iva4 As Double, ByVal iva5 As Double, ByVal iva6 As Double, ByVal iva7 As Double, ByVal irq1 As Double, ByVal irq2 As Double, ByVal irq3 As Double, ByVal irq4 As Double, ByVal irq5 As Double, ByVal irq6 As Double, ByVal irq7 As Double, ByVal irpf1 As Double, ByVal irpf2 As Double, ByVal irpf3 As Double, ByVal irpf4 As Double, ByVal irpf5 As Double, ByVal irpf6 As Double, ByVal irpf7 As Double, ByVal asunto As String, ByVal personacontacto As String, ByVal feccomienzo As Date, ByVal fecfinalizacion As Date, ByVal estado As Integer, ByVal fectope As Date, ByVal idusuario As Integer, ByVal idproveedor As Integer, ByVal idserviciocontratado As Integer, ByVal idportes As Integer, ByVal idcde As Integer, ByVal idreembolso As Integer, ByVal copia As Boolean, ByVal fechacopia As Date _
    ) As Integer


        ' The connection is created and owned by this call, and only this method closes it. No
        ' other method receives it, so nothing else keeps it open after the call returns.
        Dim cnn As New SqlConnection(CadenaConexion)
        ' Salida is assigned only after ExecuteNonQuery succeeds. Any failure before that
        ' propagates as an exception, so the caller never receives the initial 0 as if it were a
        ' result.
        Dim Salida As Integer
        Dim cmd As SqlCommand
        ' These locals only hold each parameter until it is added. Several names differ from the
        ' procedure parameter they carry: paramFec carries @Fecha, paramFecha carries
        ' @Numeroalbaran, paramPedido carries @Seriealbaran and paramIdcuentacliente carries
        ' @Idcuenta. Read the string given to each constructor, not the variable name.
        Dim param, paramFec, paramDto, paramDtopp, paramIdfpago, paramFecha, paramEntregado, paramObservaciones, _
        paramFacturado, paramContabilizado, paramPagado, paramNaturaleza, paramIdcuentacliente, paramIdcuentaabono, _
        paramIva, paramBultos, paramIdagente1, paramComision1, paramIdagente2, paramComision2, _
        paramIdmoneda, paramKilos, paramCompleto, paramIdcliente, paramIdrepartidor, _
        paramAceptado, paramPortes, paramSuplidos, paramPverde, paramReqfinanciero, paramFecsalida, paramPedido, paramIdtipoportes, _
        paramSeriefactura, paramNumerofactura, paramIdzona, _
        paramIdCentro, paramNumero, paramSerie, paramIdtransporte, Paramexpedicion, Paramtracking, paramfecprevistasalida, _
        paramidcodigoespecia, paramfecprevisto, paramcaja, paramfeccontable, paramidincidencias, paramfecservicio, paramfecvisita, _
        paramliqcomision1, paramliqcomision2, paramidtecnico, paramfecreparacion, parambi1, parambi2, parambi3, parambi4, parambi5, _
        parambi6, parambi7 As SqlParameter

        ' The same holds here: parampresupuesto carries @fectope, parami1 to parami7 carry @iva1
        ' to @iva7, and paramreembolso carries @idreembolso. rparam is the only parameter whose
        ' direction is changed.
        Dim parami1, parami2, parami3, parami4, parami5, parami6, parami7, _
        paramirpf1, paramirpf2, paramirpf3, paramirpf4, paramirpf5, paramirpf6, paramirpf7, paramirq1, _
        paramirq2, paramirq3, paramirq4, paramirq5, paramirq6, paramirq7, _
        paramasunto, parampersonacontacto, paramfeccomienzo, paramfecfinalizacion, paramestado, parampresupuesto, _
        paramidusuario, paramidproveedor, paramidserviciocontratado, paramidportes, paramidcde, paramreembolso, _
        paramcopia, paramfechacopia, rparam As SqlParameter


        ' Only SqlException is caught; it is shown to the user and then passed on to the caller.
        Try
            'Abre la conexion
            If cnn.State <> ConnectionState.Open Then
                ' A newly constructed SqlConnection starts in the Closed state, so Open runs on
                ' every call. The state check has no effect on this path.
                cnn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            ' Throw with no operand rethrows the same exception object with its original stack
            ' trace. The caller sees exactly what the user was shown.
            Throw
        End Try

        'Prepara el objeto comando para enviarlo a la base de datos
        cmd = New SqlCommand
        cmd.Connection = cnn
        cmd.CommandText = "dbo.gestion_ActualizaOrdenTrabajoC"
        ' With CommandType.StoredProcedure, CommandText is taken as a procedure name and SqlClient
        ' sends each parameter by name. The order of the Add calls below therefore need not match
        ' the procedure's declaration order, but each name must match one of its parameters.
        cmd.CommandType = CommandType.StoredProcedure

        param = New SqlParameter("@Ejercicio", SqlDbType.Int)
        param.Value = Ejercicio
        cmd.Parameters.Add(param)

        paramIdCentro = New SqlParameter("@Idcentro", SqlDbType.Int)
        paramIdCentro.Value = Centro
        cmd.Parameters.Add(paramIdCentro)

        ' Char and NVarChar parameters here are given no Size, so SqlClient sizes each one from
        ' the length of the string passed. A Nothing string leaves Value as Nothing rather than
        ' DBNull.Value. SqlClient then treats the parameter as not supplied, so the procedure's
        ' default applies, or the call fails if it has none.
        paramSerie = New SqlParameter("@Serie", SqlDbType.Char)
        paramSerie.Value = Serie
        cmd.Parameters.Add(paramSerie)

        ' Integer arguments sent as Decimal with no Precision or Scale go out as whole-number
        ' decimals. For example, 1234 becomes decimal 1234, with no fractional digits. The same
        ' applies to @Numeroalbaran, @Numerofactura, @Idcliente, @Bultos and @idproveedor.
        paramNumero = New SqlParameter("@Numero", SqlDbType.Decimal)
        paramNumero.Value = Numero
        cmd.Parameters.Add(paramNumero)

        paramPedido = New SqlParameter("@Seriealbaran", SqlDbType.Char)
        paramPedido.Value = Seriealbaran
        cmd.Parameters.Add(paramPedido)

        ' Despite its name, paramFecha carries the Integer @Numeroalbaran. The date argument Fecha
        ' goes in paramFec further down.
        paramFecha = New SqlParameter("@Numeroalbaran", SqlDbType.Decimal)
        paramFecha.Value = Numeroalbaran
        cmd.Parameters.Add(paramFecha)

        paramSeriefactura = New SqlParameter("@Seriefactura", SqlDbType.Char)
        paramSeriefactura.Value = Seriefactura
        cmd.Parameters.Add(paramSeriefactura)

        paramNumerofactura = New SqlParameter("@Numerofactura", SqlDbType.Decimal)
        paramNumerofactura.Value = Numerofactura
        cmd.Parameters.Add(paramNumerofactura)

        paramIdcliente = New SqlParameter("@Idcliente", SqlDbType.Decimal)
        paramIdcliente.Value = idcliente
        cmd.Parameters.Add(paramIdcliente)

        paramDto = New SqlParameter("@Dto", SqlDbType.Float)
        paramDto.Value = Dto
        cmd.Parameters.Add(paramDto)

        paramDtopp = New SqlParameter("@Dtopp", SqlDbType.Float)
        paramDtopp.Value = Dtopp
        cmd.Parameters.Add(paramDtopp)

        paramIdfpago = New SqlParameter("@Idfpago", SqlDbType.Int)
        paramIdfpago.Value = Idfpago
        cmd.Parameters.Add(paramIdfpago)

        ' SQL datetime accepts dates from 1753-01-01 onward. A Date argument left at its default
        ' (Nothing, which is 0001-01-01) makes the call fail with a SqlDateTime overflow when it
        ' executes. This holds for every DateTime parameter in this method, so callers must pass a
        ' real date even for unused date fields.
        paramFec = New SqlParameter("@Fecha", SqlDbType.DateTime)
        paramFec.Value = Fecha
        cmd.Parameters.Add(paramFec)

        ' Money keeps four decimal places, so the Double is converted and any digits beyond the
        ' fourth decimal are not stored. Portes, Suplidos and all of the bi, iva, irq and irpf
        ' amounts below follow the same rule.
        paramEntregado = New SqlParameter("@Entregado", SqlDbType.Money)
        paramEntregado.Value = Entregado
        cmd.Parameters.Add(paramEntregado)

        paramObservaciones = New SqlParameter("@Observaciones", SqlDbType.NVarChar)
        paramObservaciones.Value = Observaciones
        cmd.Parameters.Add(paramObservaciones)

        paramFacturado = New SqlParameter("@Facturado", SqlDbType.Bit)
        paramFacturado.Value = Facturado
        cmd.Parameters.Add(paramFacturado)

        paramContabilizado = New SqlParameter("@Contabilizado", SqlDbType.Bit)
        paramContabilizado.Value = Contabilizado
        cmd.Parameters.Add(paramContabilizado)

        paramPagado = New SqlParameter("@Pagado", SqlDbType.Bit)
        paramPagado.Value = pagado
        cmd.Parameters.Add(paramPagado)

        paramNaturaleza = New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        paramNaturaleza.Value = Naturaleza
        cmd.Parameters.Add(paramNaturaleza)

        ' The account identifiers @Idcuenta and @Idcuentaabono are sent as Char text, not as
        ' numbers. Leading zeros in the string therefore reach the procedure unchanged.
        paramIdcuentacliente = New SqlParameter("@Idcuenta", SqlDbType.Char)
        paramIdcuentacliente.Value = Idcuenta
        cmd.Parameters.Add(paramIdcuentacliente)

        paramIdcuentaabono = New SqlParameter("@Idcuentaabono", SqlDbType.Char)
        paramIdcuentaabono.Value = Idcuentaabono
        cmd.Parameters.Add(paramIdcuentaabono)

        paramIva = New SqlParameter("@Iva", SqlDbType.Int)
        paramIva.Value = Iva
        cmd.Parameters.Add(paramIva)

        paramBultos = New SqlParameter("@Bultos", SqlDbType.Decimal)
        paramBultos.Value = Bultos
        cmd.Parameters.Add(paramBultos)

        paramIdagente1 = New SqlParameter("@Idagente1", SqlDbType.Int)
        paramIdagente1.Value = Idagente1
        cmd.Parameters.Add(paramIdagente1)

        ' Float on the SQL side is a 64-bit value, the same width as Double, so the commission,
        ' discount, weight and Reqfinanciero values pass without conversion loss.
        paramComision1 = New SqlParameter("@Comision1", SqlDbType.Float)
        paramComision1.Value = Comision1
        cmd.Parameters.Add(paramComision1)

        paramIdagente2 = New SqlParameter("@Idagente2", SqlDbType.Int)
        paramIdagente2.Value = Idagente2
        cmd.Parameters.Add(paramIdagente2)

        paramComision2 = New SqlParameter("@Comision2", SqlDbType.Float)
        paramComision2.Value = Comision2
        cmd.Parameters.Add(paramComision2)

        paramIdmoneda = New SqlParameter("@Idmoneda", SqlDbType.Int)
        paramIdmoneda.Value = Idmoneda
        cmd.Parameters.Add(paramIdmoneda)

        paramKilos = New SqlParameter("@Kilos", SqlDbType.Float)
        paramKilos.Value = Kilos
        cmd.Parameters.Add(paramKilos)

        paramCompleto = New SqlParameter("@Completo", SqlDbType.Bit)
        paramCompleto.Value = Completo
        cmd.Parameters.Add(paramCompleto)

        paramIdzona = New SqlParameter("@Idzona", SqlDbType.Int)
        paramIdzona.Value = idzona
        cmd.Parameters.Add(paramIdzona)

        paramIdrepartidor = New SqlParameter("@Idrepartidor", SqlDbType.Int)
        paramIdrepartidor.Value = Idrepartidor
        cmd.Parameters.Add(paramIdrepartidor)

        paramAceptado = New SqlParameter("@Aceptado", SqlDbType.Bit)
        paramAceptado.Value = Aceptado
        cmd.Parameters.Add(paramAceptado)

        paramPortes = New SqlParameter("@Portes", SqlDbType.Money)
        paramPortes.Value = Portes
        cmd.Parameters.Add(paramPortes)

        paramSuplidos = New SqlParameter("@Suplidos", SqlDbType.Money)
        paramSuplidos.Value = Suplidos
        cmd.Parameters.Add(paramSuplidos)

        paramPverde = New SqlParameter("@Pverde", SqlDbType.Bit)
        paramPverde.Value = Pverde
        cmd.Parameters.Add(paramPverde)

        paramReqfinanciero = New SqlParameter("@Reqfinanciero", SqlDbType.Float)
        paramReqfinanciero.Value = Reqfinanciero
        cmd.Parameters.Add(paramReqfinanciero)

        paramFecsalida = New SqlParameter("@Fecsalida", SqlDbType.DateTime)
        paramFecsalida.Value = Fecsalida
        cmd.Parameters.Add(paramFecsalida)

        paramIdtipoportes = New SqlParameter("@Idtipoportes", SqlDbType.Int)
        paramIdtipoportes.Value = Idtipoportes
        cmd.Parameters.Add(paramIdtipoportes)

        paramIdtransporte = New SqlParameter("@Idtransporte", SqlDbType.Int)
        paramIdtransporte.Value = Idtransporte
        cmd.Parameters.Add(paramIdtransporte)


        ' The expedition and tracking strings use Char with an inferred size, like the other Char
        ' parameters. A Nothing value falls under the not-supplied rule described at @Serie.
        Paramexpedicion = New SqlParameter("@expedicion", SqlDbType.Char)
        Paramexpedicion.Value = Expedicion
        cmd.Parameters.Add(Paramexpedicion)

        Paramtracking = New SqlParameter("@tracking", SqlDbType.Char)
        Paramtracking.Value = tracking
        cmd.Parameters.Add(Paramtracking)

        paramfecprevistasalida = New SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        paramfecprevistasalida.Value = fecprevistasalida
        cmd.Parameters.Add(paramfecprevistasalida)

        paramidcodigoespecia = New SqlParameter("@idcodigoespecia", SqlDbType.Int)
        paramidcodigoespecia.Value = idcodigoespecia
        cmd.Parameters.Add(paramidcodigoespecia)

        paramfecprevisto = New SqlParameter("@fecprevisto", SqlDbType.DateTime)
        paramfecprevisto.Value = fecprevisto
        cmd.Parameters.Add(paramfecprevisto)

        paramcaja = New SqlParameter("@caja", SqlDbType.Int)
        paramcaja.Value = caja
        cmd.Parameters.Add(paramcaja)

        paramfeccontable = New SqlParameter("@feccontable", SqlDbType.DateTime)
        paramfeccontable.Value = feccontable
        cmd.Parameters.Add(paramfeccontable)

        paramidincidencias = New SqlParameter("@idincidencias", SqlDbType.Int)
        paramidincidencias.Value = idincidencias
        cmd.Parameters.Add(paramidincidencias)

        paramfecservicio = New SqlParameter("@fecservicio", SqlDbType.DateTime)
        paramfecservicio.Value = fecservicio
        cmd.Parameters.Add(paramfecservicio)


        paramfecvisita = New SqlParameter("@fecvisita", SqlDbType.DateTime)
        paramfecvisita.Value = fecvisita
        cmd.Parameters.Add(paramfecvisita)

        paramliqcomision1 = New SqlParameter("@liqcomision1", SqlDbType.Bit)
        paramliqcomision1.Value = liqcomision1
        cmd.Parameters.Add(paramliqcomision1)

        paramliqcomision2 = New SqlParameter("@liqcomision2", SqlDbType.Bit)
        paramliqcomision2.Value = liqcomision2
        cmd.Parameters.Add(paramliqcomision2)

        paramidtecnico = New SqlParameter("@idtecnico", SqlDbType.Int)
        paramidtecnico.Value = idtecnico
        cmd.Parameters.Add(paramidtecnico)

        paramfecreparacion = New SqlParameter("@fecreparacion", SqlDbType.DateTime)
        paramfecreparacion.Value = fecreparacion
        cmd.Parameters.Add(paramfecreparacion)

        ' The amounts come in four numbered groups of seven (bi, iva, irq, irpf). The nth argument
        ' of each group goes to the parameter ending in n. Because every one of these 28 arguments
        ' is a Double passed by position, a swapped argument at the call site is not caught by the
        ' compiler and silently lands in the wrong field.
        parambi1 = New SqlParameter("@bi1", SqlDbType.Money)
        parambi1.Value = bi1
        cmd.Parameters.Add(parambi1)

        parambi2 = New SqlParameter("@bi2", SqlDbType.Money)
        parambi2.Value = bi2
        cmd.Parameters.Add(parambi2)

        parambi3 = New SqlParameter("@bi3", SqlDbType.Money)
        parambi3.Value = bi3
        cmd.Parameters.Add(parambi3)

        parambi4 = New SqlParameter("@bi4", SqlDbType.Money)
        parambi4.Value = bi4
        cmd.Parameters.Add(parambi4)

        parambi5 = New SqlParameter("@bi5", SqlDbType.Money)
        parambi5.Value = bi5
        cmd.Parameters.Add(parambi5)

        parambi6 = New SqlParameter("@bi6", SqlDbType.Money)
        parambi6.Value = bi6
        cmd.Parameters.Add(parambi6)

        parambi7 = New SqlParameter("@bi7", SqlDbType.Money)
        parambi7.Value = bi7
        cmd.Parameters.Add(parambi7)


        parami1 = New SqlParameter("@iva1", SqlDbType.Money)
        parami1.Value = iva1
        cmd.Parameters.Add(parami1)

        parami2 = New SqlParameter("@iva2", SqlDbType.Money)
        parami2.Value = iva2
        cmd.Parameters.Add(parami2)

        parami3 = New SqlParameter("@iva3", SqlDbType.Money)
        parami3.Value = iva3
        cmd.Parameters.Add(parami3)

        parami4 = New SqlParameter("@iva4", SqlDbType.Money)
        parami4.Value = iva4
        cmd.Parameters.Add(parami4)

        parami5 = New SqlParameter("@iva5", SqlDbType.Money)
        parami5.Value = iva5
        cmd.Parameters.Add(parami5)

        parami6 = New SqlParameter("@iva6", SqlDbType.Money)
        parami6.Value = iva6
        cmd.Parameters.Add(parami6)

        parami7 = New SqlParameter("@iva7", SqlDbType.Money)
        parami7.Value = iva7
        cmd.Parameters.Add(parami7)

        paramirq1 = New SqlParameter("@irq1", SqlDbType.Money)
        paramirq1.Value = irq1
        cmd.Parameters.Add(paramirq1)

        paramirq2 = New SqlParameter("@irq2", SqlDbType.Money)
        paramirq2.Value = irq2
        cmd.Parameters.Add(paramirq2)

        paramirq3 = New SqlParameter("@irq3", SqlDbType.Money)
        paramirq3.Value = irq3
        cmd.Parameters.Add(paramirq3)

        paramirq4 = New SqlParameter("@irq4", SqlDbType.Money)
        paramirq4.Value = irq4
        cmd.Parameters.Add(paramirq4)

        paramirq5 = New SqlParameter("@irq5", SqlDbType.Money)
        paramirq5.Value = irq5
        cmd.Parameters.Add(paramirq5)

        paramirq6 = New SqlParameter("@irq6", SqlDbType.Money)
        paramirq6.Value = irq6
        cmd.Parameters.Add(paramirq6)

        paramirq7 = New SqlParameter("@irq7", SqlDbType.Money)
        paramirq7.Value = irq7
        cmd.Parameters.Add(paramirq7)

        paramirpf1 = New SqlParameter("@irpf1", SqlDbType.Money)
        paramirpf1.Value = irpf1
        cmd.Parameters.Add(paramirpf1)

        paramirpf2 = New SqlParameter("@irpf2", SqlDbType.Money)
        paramirpf2.Value = irpf2
        cmd.Parameters.Add(paramirpf2)

        paramirpf3 = New SqlParameter("@irpf3", SqlDbType.Money)
        paramirpf3.Value = irpf3
        cmd.Parameters.Add(paramirpf3)

        paramirpf4 = New SqlParameter("@irpf4", SqlDbType.Money)
        paramirpf4.Value = irpf4
        cmd.Parameters.Add(paramirpf4)

        paramirpf5 = New SqlParameter("@irpf5", SqlDbType.Money)
        paramirpf5.Value = irpf5
        cmd.Parameters.Add(paramirpf5)

        paramirpf6 = New SqlParameter("@irpf6", SqlDbType.Money)
        paramirpf6.Value = irpf6
        cmd.Parameters.Add(paramirpf6)

        paramirpf7 = New SqlParameter("@irpf7", SqlDbType.Money)
        paramirpf7.Value = irpf7
        cmd.Parameters.Add(paramirpf7)


        ' @asunto and @personacontacto are free text sent as NVarChar, so non-ASCII characters
        ' survive. Their size is taken from the string passed.
        paramasunto = New SqlParameter("@asunto", SqlDbType.NVarChar)
        paramasunto.Value = asunto
        cmd.Parameters.Add(paramasunto)

        parampersonacontacto = New SqlParameter("@personacontacto", SqlDbType.NVarChar)
        parampersonacontacto.Value = personacontacto
        cmd.Parameters.Add(parampersonacontacto)

        paramfeccomienzo = New SqlParameter("@feccomienzo", SqlDbType.DateTime)
        paramfeccomienzo.Value = feccomienzo
        cmd.Parameters.Add(paramfeccomienzo)

        paramfecfinalizacion = New SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        paramfecfinalizacion.Value = fecfinalizacion
        cmd.Parameters.Add(paramfecfinalizacion)

        paramestado = New SqlParameter("@estado", SqlDbType.Int)
        paramestado.Value = estado
        cmd.Parameters.Add(paramestado)

        ' parampresupuesto carries the date @fectope. It follows the same 1753 lower bound as the
        ' other DateTime parameters.
        parampresupuesto = New SqlParameter("@fectope", SqlDbType.DateTime)
        parampresupuesto.Value = fectope
        cmd.Parameters.Add(parampresupuesto)

        paramidusuario = New SqlParameter("@idusuario", SqlDbType.Int)
        paramidusuario.Value = idusuario
        cmd.Parameters.Add(paramidusuario)

        ' @idproveedor goes out as Decimal, while the other id fields in this block go out as Int.
        ' Either way, the Integer argument passes without loss.
        paramidproveedor = New SqlParameter("@idproveedor", SqlDbType.Decimal)
        paramidproveedor.Value = idproveedor
        cmd.Parameters.Add(paramidproveedor)

        paramidserviciocontratado = New SqlParameter("@idserviciocontratado", SqlDbType.Int)
        paramidserviciocontratado.Value = idserviciocontratado
        cmd.Parameters.Add(paramidserviciocontratado)

        paramidportes = New SqlParameter("@idportes", SqlDbType.Int)
        paramidportes.Value = idportes
        cmd.Parameters.Add(paramidportes)

        paramidcde = New SqlParameter("@idcde", SqlDbType.Int)
        paramidcde.Value = idcde
        cmd.Parameters.Add(paramidcde)

        paramreembolso = New SqlParameter("@idreembolso", SqlDbType.Int)
        paramreembolso.Value = idreembolso
        cmd.Parameters.Add(paramreembolso)

        ' @copia and @fechacopia travel together. The date must still be a valid SQL datetime even
        ' when copia is False.
        paramcopia = New SqlParameter("@copia", SqlDbType.Bit)
        paramcopia.Value = copia
        cmd.Parameters.Add(paramcopia)

        paramfechacopia = New SqlParameter("@fechacopia", SqlDbType.DateTime)
        paramfechacopia.Value = fechacopia
        cmd.Parameters.Add(paramfechacopia)

        rparam = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' A ReturnValue parameter is not sent to the server. After execution, SqlClient fills it
        ' with the integer the procedure returns, which is 0 when the procedure ends without an
        ' explicit RETURN value. Its name here only serves the lookup after ExecuteNonQuery.
        rparam.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(rparam)

        Try
            ' The affected-row count returned by ExecuteNonQuery is discarded. The only result of
            ' this method is the procedure's return code.
            cmd.ExecuteNonQuery()
            ' CShort narrows the code to the Int16 range before it is widened back into the
            ' Integer Salida. For example, a return of 5 yields 5, while a return of 40000 raises
            ' OverflowException, which propagates after the Finally block closes the connection.
            Salida = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' This Finally runs whether execution succeeded or threw, so the connection is closed
            ' on both paths. Errors raised here are not shown in a message box, unlike errors
            ' while opening.
            cnn.Close()
        End Try
        ' Reached only when both execution and the conversion succeeded.
        Return Salida
    End Function
End Class
End Namespace
