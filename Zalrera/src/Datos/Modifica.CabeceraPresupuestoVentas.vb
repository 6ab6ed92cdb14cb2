' Opens a new SQL Server connection from the given connection string and builds a stored-procedure
' command for dbo.gestion_ActualizaPresupuestoVentasC. Each argument of the single function is
' bound to a named parameter with a fixed SqlDbType. Nothing is computed or validated along the
' way: each value is copied into its parameter as is, and the procedure alone decides what the
' update does. After execution, the procedure's integer return code is read back through a
' ReturnValue parameter and returned. The connection and command exist only for one call, and the
' Finally block closes both whether execution succeeds or throws.
Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' Returns the stored procedure's RETURN value narrowed through CShort, so a caller's success
    ''' test depends entirely on the codes the procedure chooses to return. Required arguments are
    ''' positional and must be passed in exactly this order. Every Date argument must fall inside
    ''' the SqlDbType.DateTime range, which starts in 1753. A Date left at its default of 1/1/0001
    ''' therefore makes execution fail.
    ''' </summary>
    Public Function ActualizaPresupuestoVentas1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal SeriePedido As String, ByVal NumeroPedido As Integer, ByVal Seriealbaran As String, ByVal Numeroalbaran As Integer, ByVal Seriefactura As String, ByVal Numerofactura As Integer, ByVal idcliente As Integer, ByVal Dto As Double, ByVal Dtopp As Double, ByVal Idfpago As Integer, ByVal Fecha As Date, ByVal Entregado As Double, ByVal Observaciones As String, ByVal Facturado As Boolean, ByVal Contabilizado As Boolean, ByVal pagado As Boolean, ByVal Naturaleza As String, ByVal Idcuenta As String, ByVal Idcuentaabono As String, ByVal Iva As Integer, ByVal Bultos As Integer, ByVal Idagente1 As Integer, ByVal Comision1 As Double, ByVal Idagente2 As Integer, ByVal Comision2 As Double, ByVal Idmoneda As Integer, ByVal Kilos As Double, ByVal Completo As Boolean, ByVal idzona As Integer, ByVal Idrepartidor As Integer, ByVal Aceptado As Boolean, ByVal Portes As Double, ByVal Suplidos As Double, ByVal Pverde As Boolean, ByVal Reqfinanciero As Double, ByVal Fecsalida As Date, ByVal Idtipoportes As Integer, ByVal Idtransporte As Integer, ByVal Expedicion As String, ByVal tracking As String, ByVal fecprevistasalida As Date, ByVal idcodigoespecia As Integer, ByVal fecprevisto As Date, ByVal caja As Integer, ByVal feccontable As Date, ByVal idincidencias As Integer, ByVal fecservicio As Date, ByVal fecvisita As Date, ByVal liqcomision1 As Boolean, ByVal liqcomision2 As Boolean, ByVal idtecnico As Integer, ByVal fecreparacion As Date, ByVal bi1 As Double, ByVal bi2 As Double, ByVal bi3 As Double, ByVal bi4 As Double, ByVal bi5 As Double, ByVal bi6 As Double, ByVal bi7 As Double, ByVal iva1 As Double, ByVal iva2 As Double, ByVal iva3 As Double, ByVal iva4 As Double, ByVal iva5 As Double, ByVal iva6 As Double, ByVal iva7 As Double, ByVal irq1 As Double, ByVal irq2 As Double, ByVal irq3 As Double, ByVal irq4 As Double, ByVal irq5 As Double, ByVal irq6 As Double, ByVal irq7 As Double, ByVal irpf1 As Double, ByVal irpf2 As Double, ByVal irpf3 As Double, ByVal irpf4 As Double, ByVal irpf5 As Double, ByVal irpf6 As Double, ByVal irpf7 As Double, ByVal asunto As String, ByVal personacontacto As String, ByVal feccomienzo As Date, ByVal fecfinalizacion As Date, ByVal estado As Integer, ByVal fectope As Date, ByVal idusuario As Integer, Optional ByVal idproveedor As Integer = 0, Optional ByVal idserviciocontratado As Integer = 0, Optional ByVal idportes As Integer = 0, Optional ByVal idcde As Integer = 0, Optional ByVal idreembolso As Integer = 0, Optional ByVal copia As Boolean = False, Optional ByVal fechacopia As Date = #1/1/2000#) As Integer

        ' The connection is created new on every call and is not shared with any other method, so
        ' its State is always Closed at the check below and Open always runs.
        Dim Conexion As New SqlConnection(CadenaConexion)
        Dim Retorno As Integer
        Dim Comando As SqlCommand
        ' The local parameter variables are reused across several bindings, and their names often
        ' do not match the SQL parameter they end up carrying (PEntregado holds @SeriePedido, PIva
        ' holds @Seriefactura). Only the string passed to each SqlParameter constructor decides
        ' the binding, so read that name, not the variable, when changing a value.
        Dim PEjercicio, PSerie, PNumeroSerie, PFecha, PEntregado, PCentro, PDto, PDtopp, PIva, PKilos, PTipoportes As SqlParameter
        Dim PNaturaleza, PCuenta, PObservaciones, PCuentaPSAbono, PIdmoneda, PIdrepartidor, PidTransporte As SqlParameter
        Dim PAceptado, PComision, PIdAgente2, PComision2, PIdAgente1, PBultos, PFacturado, PContabilizado, Ppagado As SqlParameter
        Dim PForaPDF, PFactura, PPortes, PSuplidos, PPverde, PReqfinanciero, PFecSalida, Pexpedicion, Ptracking, PfecpreviRecep As SqlParameter
        Dim PidCodEspecial, PfecPrevSalObr, Pcaja, Pfeccontable, Pfecservicio, Pfecvisita, PidIncidencia, PLiqComision1 As SqlParameter
        Dim PLiqComision2, Pidtecnico, Pfecreparacion As SqlParameter
        Dim PIdcomprobante, PRetorno, PIdCliente, Pfectope, Pidusuario As SqlParameter
        Dim pbi1, pbi2, pbi3, pbi4, pbi5, pbi6, pbi7, piva1, piva2, piva3, piva4, piva5, piva6, piva7 As SqlParameter
        Dim pirq1, pirq2, pirq3, pirq4, pirq5, pirq6, pirq7, pirpf1, pirpf2, pirpf3, pirpf4, pirpf5, pirpf6, pirpf7 As SqlParameter
        Dim pasunto, ppersonacontacto As SqlParameter
        Dim pfeccomienzo, pfecfinalizacion, pidestado As SqlParameter
        Dim pidproveedor, pidserviciocontratado, pidportes, pidcde, pidreembolso, pcopiado, pfechacopia As SqlParameter


        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch ex As SqlException
            ' A failed Open is shown to the user in a message box and then rethrown unchanged.
            ' Throw without an argument keeps the original stack trace, so the caller still
            ' receives the SqlException, and no command is built.
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Comando = New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_ActualizaPresupuestoVentasC"
        ' With CommandType.StoredProcedure, SqlClient sends parameters by name. The order of the
        ' Add calls below therefore need not match the procedure's declaration order, but every
        ' name must exist in the procedure.
        Comando.CommandType = CommandType.StoredProcedure

        PEjercicio = New SqlParameter("@Ejercicio", SqlDbType.Int)
        PEjercicio.Value = Ejercicio
        Comando.Parameters.Add(PEjercicio)

        PCentro = New SqlParameter("@Idcentro", SqlDbType.Int)
        PCentro.Value = Centro
        Comando.Parameters.Add(PCentro)

        ' No Size is set on the Char and NVarChar parameters, so SqlClient sizes each one from the
        ' length of the string actually passed.
        PSerie = New SqlParameter("@Serie", SqlDbType.Char)
        ' String arguments are assigned directly, with no conversion of Nothing to DBNull.Value,
        ' so passing Nothing does not send DBNull through this code.
        PSerie.Value = Serie
        Comando.Parameters.Add(PSerie)

        ' Numero is an Integer but is declared as SqlDbType.Decimal, as are the pedido, albaran
        ' and factura numbers, Idcliente, Bultos and idproveedor. A whole number converts without
        ' loss, so 1234 is sent as decimal 1234.
        PNumeroSerie = New SqlParameter("@Numero", SqlDbType.Decimal)
        PNumeroSerie.Value = Numero
        Comando.Parameters.Add(PNumeroSerie)

        PEntregado = New SqlParameter("@SeriePedido", SqlDbType.Char)
        PEntregado.Value = SeriePedido
        Comando.Parameters.Add(PEntregado)

        PFactura = New SqlParameter("@NumeroPedido", SqlDbType.Decimal)
        PFactura.Value = NumeroPedido
        Comando.Parameters.Add(PFactura)

        PComision = New SqlParameter("@Seriealbaran", SqlDbType.Char)
        PComision.Value = Seriealbaran
        Comando.Parameters.Add(PComision)

        PForaPDF = New SqlParameter("@Numeroalbaran", SqlDbType.Decimal)
        PForaPDF.Value = Numeroalbaran
        Comando.Parameters.Add(PForaPDF)

        PIva = New SqlParameter("@Seriefactura", SqlDbType.Char)
        PIva.Value = Seriefactura
        Comando.Parameters.Add(PIva)

        PDto = New SqlParameter("@Numerofactura", SqlDbType.Decimal)
        PDto.Value = Numerofactura
        Comando.Parameters.Add(PDto)

        PIdCliente = New SqlParameter("@Idcliente", SqlDbType.Decimal)
        PIdCliente.Value = idcliente
        Comando.Parameters.Add(PIdCliente)

        ' Dto and Dtopp go out as SqlDbType.Float, which maps to a Double, so they are sent
        ' without rounding: 12.5 stays 12.5.
        PDtopp = New SqlParameter("@Dto", SqlDbType.Float)
        PDtopp.Value = Dto
        Comando.Parameters.Add(PDtopp)

        PIdcomprobante = New SqlParameter("@Dtopp", SqlDbType.Float)
        PIdcomprobante.Value = Dtopp
        Comando.Parameters.Add(PIdcomprobante)

        ' PRetorno is first used for @Idfpago, then reassigned to @tracking, and finally to
        ' @RETURN_VALUE. Each New creates a separate parameter object that has already been added
        ' to the collection, so reassigning the variable leaves the earlier bindings intact.
        PRetorno = New SqlParameter("@Idfpago", SqlDbType.Int)
        PRetorno.Value = Idfpago
        Comando.Parameters.Add(PRetorno)

        PFecha = New SqlParameter("@Fecha", SqlDbType.DateTime)
        PFecha.Value = Fecha
        Comando.Parameters.Add(PFecha)

        ' Money parameters hold four decimal places on the server, so a Double such as 10.123456
        ' arrives as 10.1235. The same applies to Portes, Suplidos and the bi, iva, irq and irpf
        ' groups.
        PNaturaleza = New SqlParameter("@Entregado", SqlDbType.Money)
        PNaturaleza.Value = Entregado
        Comando.Parameters.Add(PNaturaleza)

        PCuenta = New SqlParameter("@Observaciones", SqlDbType.NVarChar)
        PCuenta.Value = Observaciones
        Comando.Parameters.Add(PCuenta)

        ' Boolean flags go out as SqlDbType.Bit: True becomes 1 and False becomes 0.
        PCuentaPSAbono = New SqlParameter("@Facturado", SqlDbType.Bit)
        PCuentaPSAbono.Value = Facturado
        Comando.Parameters.Add(PCuentaPSAbono)

        PContabilizado = New SqlParameter("@Contabilizado", SqlDbType.Bit)
        PContabilizado.Value = Contabilizado
        Comando.Parameters.Add(PContabilizado)

        Ppagado = New SqlParameter("@Pagado", SqlDbType.Bit)
        Ppagado.Value = pagado
        Comando.Parameters.Add(Ppagado)

        PObservaciones = New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        PObservaciones.Value = Naturaleza
        Comando.Parameters.Add(PObservaciones)

        PIdmoneda = New SqlParameter("@Idcuenta", SqlDbType.Char)
        PIdmoneda.Value = Idcuenta
        Comando.Parameters.Add(PIdmoneda)

        PIdrepartidor = New SqlParameter("@Idcuentaabono", SqlDbType.Char)
        PIdrepartidor.Value = Idcuentaabono
        Comando.Parameters.Add(PIdrepartidor)

        ' This @Iva is a single Integer, separate from the Money values @iva1 to @iva7 added
        ' further down.
        PidTransporte = New SqlParameter("@Iva", SqlDbType.Int)
        PidTransporte.Value = Iva
        Comando.Parameters.Add(PidTransporte)

        PAceptado = New SqlParameter("@Bultos", SqlDbType.Decimal)
        PAceptado.Value = Bultos
        Comando.Parameters.Add(PAceptado)

        ' PComision is reused here after carrying @Seriealbaran above. The earlier parameter stays
        ' in the collection under its own name.
        PComision = New SqlParameter("@Idagente1", SqlDbType.Int)
        PComision.Value = Idagente1
        Comando.Parameters.Add(PComision)

        PIdAgente2 = New SqlParameter("@Comision1", SqlDbType.Float)
        PIdAgente2.Value = Comision1
        Comando.Parameters.Add(PIdAgente2)

        PComision2 = New SqlParameter("@Idagente2", SqlDbType.Int)
        PComision2.Value = Idagente2
        Comando.Parameters.Add(PComision2)

        PIdAgente1 = New SqlParameter("@Comision2", SqlDbType.Float)
        PIdAgente1.Value = Comision2
        Comando.Parameters.Add(PIdAgente1)

        PBultos = New SqlParameter("@Idmoneda", SqlDbType.Int)
        PBultos.Value = Idmoneda
        Comando.Parameters.Add(PBultos)

        PFacturado = New SqlParameter("@Kilos", SqlDbType.Float)
        PFacturado.Value = Kilos
        Comando.Parameters.Add(PFacturado)

        PLiqComision1 = New SqlParameter("@Completo", SqlDbType.Bit)
        PLiqComision1.Value = Completo
        Comando.Parameters.Add(PLiqComision1)

        PLiqComision2 = New SqlParameter("@Idzona", SqlDbType.Int)
        PLiqComision2.Value = idzona
        Comando.Parameters.Add(PLiqComision2)

        Pidtecnico = New SqlParameter("@Idrepartidor", SqlDbType.Int)
        Pidtecnico.Value = Idrepartidor
        Comando.Parameters.Add(Pidtecnico)

        Pfecreparacion = New SqlParameter("@Aceptado", SqlDbType.Bit)
        Pfecreparacion.Value = Aceptado
        Comando.Parameters.Add(Pfecreparacion)

        PPortes = New SqlParameter("@Portes", SqlDbType.Money)
        PPortes.Value = Portes
        Comando.Parameters.Add(PPortes)

        PSuplidos = New SqlParameter("@Suplidos", SqlDbType.Money)
        PSuplidos.Value = Suplidos
        Comando.Parameters.Add(PSuplidos)

        PPverde = New SqlParameter("@Pverde", SqlDbType.Bit)
        PPverde.Value = Pverde
        Comando.Parameters.Add(PPverde)

        PReqfinanciero = New SqlParameter("@Reqfinanciero", SqlDbType.Float)
        PReqfinanciero.Value = Reqfinanciero
        Comando.Parameters.Add(PReqfinanciero)

        PFecSalida = New SqlParameter("@Fecsalida", SqlDbType.DateTime)
        PFecSalida.Value = Fecsalida
        Comando.Parameters.Add(PFecSalida)

        Pexpedicion = New SqlParameter("@Idtipoportes", SqlDbType.Int)
        Pexpedicion.Value = Idtipoportes
        Comando.Parameters.Add(Pexpedicion)

        Ptracking = New SqlParameter("@Idtransporte", SqlDbType.Int)
        Ptracking.Value = Idtransporte
        Comando.Parameters.Add(Ptracking)

        PfecpreviRecep = New SqlParameter("@expedicion", SqlDbType.Char)
        PfecpreviRecep.Value = Expedicion
        Comando.Parameters.Add(PfecpreviRecep)

        PRetorno = New SqlParameter("@tracking", SqlDbType.Char)
        PRetorno.Value = tracking
        Comando.Parameters.Add(PRetorno)

        ' PFecSalida now carries @fecprevistasalida, while the @Fecsalida parameter added just
        ' above remains bound.
        PFecSalida = New SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        PFecSalida.Value = fecprevistasalida
        Comando.Parameters.Add(PFecSalida)

        ' Pexpedicion is reassigned three times, to @Idtipoportes, @idcodigoespecia and
        ' @fecprevisto, each time as a new parameter, and the last of these has a different type.
        Pexpedicion = New SqlParameter("@idcodigoespecia", SqlDbType.Int)
        Pexpedicion.Value = idcodigoespecia
        Comando.Parameters.Add(Pexpedicion)

        Pexpedicion = New SqlParameter("@fecprevisto", SqlDbType.DateTime)
        Pexpedicion.Value = fecprevisto
        Comando.Parameters.Add(Pexpedicion)

        Pcaja = New SqlParameter("@caja", SqlDbType.Int)
        Pcaja.Value = caja
        Comando.Parameters.Add(Pcaja)
        Pfeccontable = New SqlParameter("@feccontable", SqlDbType.DateTime)
        Pfeccontable.Value = feccontable
        Comando.Parameters.Add(Pfeccontable)

        PidIncidencia = New SqlParameter("@idincidencias", SqlDbType.Int)
        PidIncidencia.Value = idincidencias
        Comando.Parameters.Add(PidIncidencia)

        Pfecservicio = New SqlParameter("@fecservicio", SqlDbType.DateTime)
        Pfecservicio.Value = fecservicio
        Comando.Parameters.Add(Pfecservicio)

        Pfecvisita = New SqlParameter("@fecvisita", SqlDbType.DateTime)
        Pfecvisita.Value = fecvisita
        Comando.Parameters.Add(Pfecvisita)

        ' PLiqComision1, PLiqComision2, Pidtecnico and Pfecreparacion were first used for
        ' @Completo, @Idzona, @Idrepartidor and @Aceptado. These new objects bind @liqcomision1,
        ' @liqcomision2, @idtecnico and @fecreparacion instead.
        PLiqComision1 = New SqlParameter("@liqcomision1", SqlDbType.Bit)
        PLiqComision1.Value = liqcomision1
        Comando.Parameters.Add(PLiqComision1)

        PLiqComision2 = New SqlParameter("@liqcomision2", SqlDbType.Bit)
        PLiqComision2.Value = liqcomision2
        Comando.Parameters.Add(PLiqComision2)

        Pidtecnico = New SqlParameter("@idtecnico", SqlDbType.Int)
        Pidtecnico.Value = idtecnico
        Comando.Parameters.Add(Pidtecnico)

        Pfecreparacion = New SqlParameter("@fecreparacion", SqlDbType.DateTime)
        Pfecreparacion.Value = fecreparacion
        Comando.Parameters.Add(Pfecreparacion)

        ' The bi, iva, irq and irpf values come in seven numbered slots each and are forwarded one
        ' to one, slot n to @bin, @ivan, @irqn and @irpfn. No totals or cross-checks are computed
        ' here, so any relation between the groups must be kept by the caller or the procedure.
        pbi1 = New SqlParameter("@bi1", SqlDbType.Money)
        pbi1.Value = bi1
        Comando.Parameters.Add(pbi1)


        pbi2 = New SqlParameter("@bi2", SqlDbType.Money)
        pbi2.Value = bi2
        Comando.Parameters.Add(pbi2)

        pbi3 = New SqlParameter("@bi3", SqlDbType.Money)
        pbi3.Value = bi3
        Comando.Parameters.Add(pbi3)

        pbi4 = New SqlParameter("@bi4", SqlDbType.Money)
        pbi4.Value = bi4
        Comando.Parameters.Add(pbi4)

        pbi5 = New SqlParameter("@bi5", SqlDbType.Money)
        pbi5.Value = bi5
        Comando.Parameters.Add(pbi5)

        pbi6 = New SqlParameter("@bi6", SqlDbType.Money)
        pbi6.Value = bi6
        Comando.Parameters.Add(pbi6)

        pbi7 = New SqlParameter("@bi7", SqlDbType.Money)
        pbi7.Value = bi7
        Comando.Parameters.Add(pbi7)

        piva1 = New SqlParameter("@iva1", SqlDbType.Money)
        piva1.Value = iva1
        Comando.Parameters.Add(piva1)


        piva2 = New SqlParameter("@iva2", SqlDbType.Money)
        piva2.Value = iva2
        Comando.Parameters.Add(piva2)

        piva3 = New SqlParameter("@iva3", SqlDbType.Money)
        piva3.Value = iva3
        Comando.Parameters.Add(piva3)

        piva4 = New SqlParameter("@iva4", SqlDbType.Money)
        piva4.Value = iva4
        Comando.Parameters.Add(piva4)

        piva5 = New SqlParameter("@iva5", SqlDbType.Money)
        piva5.Value = iva5
        Comando.Parameters.Add(piva5)

        piva6 = New SqlParameter("@iva6", SqlDbType.Money)
        piva6.Value = iva6
        Comando.Parameters.Add(piva6)

        piva7 = New SqlParameter("@iva7", SqlDbType.Money)
        piva7.Value = iva7
        Comando.Parameters.Add(piva7)

        pirq1 = New SqlParameter("@irq1", SqlDbType.Money)
        pirq1.Value = irq1
        Comando.Parameters.Add(pirq1)


        pirq2 = New SqlParameter("@irq2", SqlDbType.Money)
        pirq2.Value = irq2
        Comando.Parameters.Add(pirq2)

        pirq3 = New SqlParameter("@irq3", SqlDbType.Money)
        pirq3.Value = irq3
        Comando.Parameters.Add(pirq3)

        pirq4 = New SqlParameter("@irq4", SqlDbType.Money)
        pirq4.Value = irq4
        Comando.Parameters.Add(pirq4)

        pirq5 = New SqlParameter("@irq5", SqlDbType.Money)
        pirq5.Value = irq5
        Comando.Parameters.Add(pirq5)

        pirq6 = New SqlParameter("@irq6", SqlDbType.Money)
        pirq6.Value = irq6
        Comando.Parameters.Add(pirq6)

        pirq7 = New SqlParameter("@irq7", SqlDbType.Money)
        pirq7.Value = irq7
        Comando.Parameters.Add(pirq7)

        pirpf1 = New SqlParameter("@irpf1", SqlDbType.Money)
        pirpf1.Value = irpf1
        Comando.Parameters.Add(pirpf1)


        pirpf2 = New SqlParameter("@irpf2", SqlDbType.Money)
        pirpf2.Value = irpf2
        Comando.Parameters.Add(pirpf2)

        pirpf3 = New SqlParameter("@irpf3", SqlDbType.Money)
        pirpf3.Value = irpf3
        Comando.Parameters.Add(pirpf3)

        pirpf4 = New SqlParameter("@irpf4", SqlDbType.Money)
        pirpf4.Value = irpf4
        Comando.Parameters.Add(pirpf4)

        pirpf5 = New SqlParameter("@irpf5", SqlDbType.Money)
        pirpf5.Value = irpf5
        Comando.Parameters.Add(pirpf5)

        pirpf6 = New SqlParameter("@irpf6", SqlDbType.Money)
        pirpf6.Value = irpf6
        Comando.Parameters.Add(pirpf6)

        pirpf7 = New SqlParameter("@irpf7", SqlDbType.Money)
        pirpf7.Value = irpf7
        Comando.Parameters.Add(pirpf7)

        pasunto = New SqlParameter("@asunto", SqlDbType.NVarChar)
        pasunto.Value = asunto
        Comando.Parameters.Add(pasunto)

        ppersonacontacto = New SqlParameter("@personacontacto", SqlDbType.NVarChar)
        ppersonacontacto.Value = personacontacto
        Comando.Parameters.Add(ppersonacontacto)

        pfeccomienzo = New SqlParameter("@feccomienzo", SqlDbType.DateTime)
        pfeccomienzo.Value = feccomienzo
        Comando.Parameters.Add(pfeccomienzo)

        pfecfinalizacion = New SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        pfecfinalizacion.Value = fecfinalizacion
        Comando.Parameters.Add(pfecfinalizacion)

        pidestado = New SqlParameter("@estado", SqlDbType.Int)
        pidestado.Value = estado
        Comando.Parameters.Add(pidestado)

        Pfectope = New SqlParameter("@fectope", SqlDbType.DateTime)
        Pfectope.Value = fectope
        Comando.Parameters.Add(Pfectope)

        Pidusuario = New SqlParameter("@idusuario", SqlDbType.Int)
        Pidusuario.Value = idusuario
        Comando.Parameters.Add(Pidusuario)

        ' Everything from @idproveedor on comes from the Optional arguments and is always sent. An
        ' omitted argument sends its concrete default of 0, False or 1/1/2000 rather than a
        ' database NULL.
        pidproveedor = New SqlParameter("@idproveedor", SqlDbType.Decimal)
        pidproveedor.Value = idproveedor
        Comando.Parameters.Add(pidproveedor)

        pidserviciocontratado = New SqlParameter("@idserviciocontratado", SqlDbType.Int)
        pidserviciocontratado.Value = idserviciocontratado
        Comando.Parameters.Add(pidserviciocontratado)

        pidportes = New SqlParameter("@idportes", SqlDbType.Int)
        pidportes.Value = idportes
        Comando.Parameters.Add(pidportes)

        pidcde = New SqlParameter("@idcde", SqlDbType.Int)
        pidcde.Value = idcde
        Comando.Parameters.Add(pidcde)


        pidreembolso = New SqlParameter("@idreembolso", SqlDbType.Int)
        pidreembolso.Value = idreembolso
        Comando.Parameters.Add(pidreembolso)


        pcopiado = New SqlParameter("@copia", SqlDbType.Bit)
        pcopiado.Value = copia
        Comando.Parameters.Add(pcopiado)

        ' The default for fechacopia, #1/1/2000#, lies inside the SqlDbType.DateTime range, so
        ' omitting it never hits the range failure that a Date of 1/1/0001 would cause.
        pfechacopia = New SqlParameter("@fechacopia", SqlDbType.DateTime)
        pfechacopia.Value = fechacopia
        Comando.Parameters.Add(pfechacopia)

        ' The ReturnValue direction makes this parameter receive the integer the procedure ends
        ' with through RETURN. Like the others, it is added after all input parameters and read
        ' back by its name.
        PRetorno = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PRetorno.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(PRetorno)
        Try
            Comando.ExecuteNonQuery()
            ' ExecuteNonQuery runs the procedure to completion before this line, so the return
            ' parameter is already filled. CShort narrows the Int: a code between -32768 and
            ' 32767, such as 0 or -1, passes through unchanged, while one outside that range
            ' throws OverflowException.
            Retorno = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The command is disposed and the connection closed on both paths. An exception from
            ' ExecuteNonQuery or CShort still reaches the caller after this cleanup, and in that
            ' case nothing is returned.
            Comando.Dispose()
            ' Close releases the connection whether or not ExecuteNonQuery succeeds.
            Conexion.Close()
        End Try

        ' Execution only gets here when both the procedure call and the CShort conversion
        ' succeeded, so Retorno holds the procedure's code.
        Return Retorno

    End Function

End Class
End Namespace
