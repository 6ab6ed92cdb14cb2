' Creates a contract by calling the stored procedure dbo.gestion_NuevoContrato1 and returns the
' integer that the procedure gives back. The single method opens its own connection from the
' connection string it receives. It binds every other argument to a named procedure parameter with
' an explicit SQL type, then adds a return-value parameter. It runs the command and reads that
' return value once execution has finished. Nothing is kept between calls, because the connection,
' command and parameters are all built and released within one call. If the connection fails to
' open, the error is shown in a message box and then rethrown, while errors during execution go
' straight to the caller.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Crea
    Public Function NuevoContrato1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, _
                               ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, _
                               ByVal ejeralbaran As Integer, _
                               ByVal centroalbaran As Integer, ByVal Seriealbaran As String, _
                               ByVal Numeroalbaran As Integer, _
                               ByVal ejerfactura As Integer, ByVal centrofactura As Integer, _
                               ByVal Seriefactura As String, ByVal Numerofactura As Integer, _
                               ByVal idcliente As Integer, _
                               ByVal Dto As Double, ByVal Dtopp As Double, _
                               ByVal Idfpago As Integer, ByVal Fecha As Date, ByVal Entregado As Double, _
                               ByVal Observaciones As String, _
                               ByVal Facturado As Boolean, ByVal Contabilizado As Boolean, ByVal pagado As Boolean,
                               ByVal Naturaleza As String, ByVal Idcuenta As String, ByVal Idcuentaabono As String, _
                               ByVal Iva As Integer, ByVal Bultos As Integer, _
                               ByVal Idagente1 As Integer, _
                               ByVal Comision1 As Double, ByVal Idagente2 As Integer, ByVal Comision2 As Double, _
                               ByVal Idmoneda As Integer, _
                               ByVal Kilos As Double, ByVal Completo As Boolean, ByVal idzona As Integer, _
                               ByVal Idrepartidor As Integer, _
                               ByVal Aceptado As Boolean, _
                               ByVal Portes As Double, ByVal Suplidos As Double, _
                               ByVal Pverde As Boolean, _
                               ByVal Reqfinanciero As Double, ByVal Fecsalida As Date, ByVal Idtipoportes As Integer, _
                               ByVal Idtransporte As Integer, ByVal Expedicion As String, ByVal tracking As String, _
                               ByVal fecprevistasalida As Date, ByVal idcodigoespecia As Integer, ByVal fecprevisto As Date, _
                               ByVal caja As Integer, ByVal feccontable As Date, ByVal idincidencias As Integer, _
                               ByVal fecservicio As Date, ByVal fecvisita As Date, ByVal liqcomision1 As Boolean, _
                               ByVal liqcomision2 As Boolean, ByVal idtecnico As Integer, ByVal fecreparacion As Date, _
                               ByVal bi1 As Double, ByVal bi2 As Double, ByVal bi3 As Double, ByVal bi4 As Double, _
                               ByVal bi5 As Double, ByVal bi6 As Double, ByVal bi7 As Double, _
                               ByVal iva1 As Double, ByVal iva2 As Double, ByVal iva3 As Double, ByVal iva4 As Double, _
                               ByVal iva5 As Double, ByVal iva6 As Double, ByVal iva7 As Double, _
                               ByVal irq1 As Double, ByVal irq2 As Double, ByVal irq3 As Double, ByVal irq4 As Double, _
                               ByVal irq5 As Double, ByVal irq6 As Double, ByVal irq7 As Double, _
                               ByVal irpf1 As Double, ByVal irpf2 As Double, ByVal irpf3 As Double, ByVal irpf4 As Double, _
                               ByVal irpf5 As Double, ByVal irpf6 As Double, ByVal irpf7 As Double, _
                               ByVal asunto As String, ByVal personacontacto As String, _
                               ByVal feccomienzo As Date, ByVal fecfinalizacion As Date, ByVal estado As Integer, _
                               ByVal fectope As Date, ByVal idusuario As Integer, ByVal idproveedor As Integer, _
                               ByVal idserviciocontratado As Integer, ByVal idportes As Integer, ByVal idcde As Integer, _
                               ByVal idreembolso As Integer,
                               ByVal copia As Boolean, ByVal fechacopia As Date, ByVal mesesduracion As Integer, _
                               ByVal renovacionautomatica As Boolean, ByVal periocidad As Integer, ByVal modofacturacion As Integer, _
                               ByVal ipc As Double, ByVal fecultimoipc As Date) As Integer

        ' A new connection is built on every call and starts Closed, so the Open below runs each
        ' time. Closing it in the Finally block at the end releases it, and under SqlClient's
        ' default pooling it goes back to the pool.
        Dim sqlconexion As New SqlConnection(CadenaConexion)
        Dim sqlComm As SqlCommand
        ' In VB the As clause at the end applies to every name in this list, so all of these
        ' variables are SqlParameter. Each one is assigned once below, given its value and added
        ' to the command.
        Dim parFecha, parEjercicio, parIdcentro, parSerie, parNumero, parejeralbaran, _
            parcentroalbaran, parseriealbaran, parnumeroalbaran, parejerfactura, parcentrofactura, _
            parseriefactura, parnumerofactura, parIdcliente, _
            parDto, parDtopp, parIdfpago, parEntregado, parObservaciones, parFacturado, parContabilizado, parPagado, _
            parNaturaleza, parIdcuenta, parIdcuentaabono, _
            parIva, parBultos, parIdagente1, parComision1, parIdagente2, parComision2, parIdmoneda, parKilos, _
            parCompleto, paridzona, paridrepartidor, paraceptado, _
            parportes, parsuplidos, _
            parpverde, parreqfinanciero, parfecsalida, paridtipoportes, paridtransporte, _
            parExpedicion, partracking, parfecprevistasalida, paridcodigoespecia, _
            parfecprevisto, parcaja, parfeccontable, paridincidencias, parfecservicio, parfecvisita, _
            parliqcomision1, parliqcomision2, paridtecnico, parfecreparacion, _
            parbi1, parbi2, parbi3, parbi4, parbi5, parbi6, parbi7, _
            pariva1, pariva2, pariva3, pariva4, pariva5, pariva6, pariva7, _
            parireq1, parireq2, parireq3, parireq4, parireq5, parireq6, parireq7, _
            parirpf1, parirpf2, parirpf3, parirpf4, parirpf5, parirpf6, parirpf7, _
            parasunto, parpersonacontacto, parfeccomienzo, parfecfinalizacion, parestado, _
            parfectope, paridusuario, paridproveedor, paridserviciocontratado, paridportes, paridcde, _
            paridreembolso, _
            parcopia,
            parfechacopia,
            parmesesduracion,
            parrenovacionautomatica,
            parperiocidad, parmodofacturacion, paripc, parfecultimoipc, parReturn As System.Data.SqlClient.SqlParameter

        Try
            If sqlconexion.State <> ConnectionState.Open Then
                sqlconexion.Open()
            End If
        Catch ex As SqlException
            ' Only SqlException is caught, shown to the user and rethrown. Any other exception
            ' thrown by Open, such as InvalidOperationException, goes to the caller.
            MessageBox.Show(ex.Message)
            ' Throw with no argument keeps the original stack trace, so the caller gets the
            ' SqlException from Open after the user has already seen its message. The command has
            ' not been created at this point.
            Throw
        End Try

        sqlComm = New SqlCommand
        sqlComm.Connection = sqlconexion
        ' With CommandType.StoredProcedure the command text is only the procedure name. SqlClient
        ' passes each parameter by name, so the order of the Add calls below need not follow the
        ' procedure's declaration, but every name must match one that the procedure declares.
        sqlComm.CommandText = "dbo.gestion_NuevoContrato1"
        sqlComm.CommandType = CommandType.StoredProcedure

        ' Every input follows the same three steps: create the parameter with a name and
        ' SqlDbType, set its Value, add it to the collection. Because the type is set explicitly,
        ' SqlClient converts each .NET value to that type instead of inferring a type from the
        ' value.
        parEjercicio = New SqlParameter("@Ejercicio", SqlDbType.Int)
        parEjercicio.Value = Ejercicio
        sqlComm.Parameters.Add(parEjercicio)

        ' The argument is named Centro but the parameter is @Idcentro, so a search by name will
        ' not pair them.
        parIdcentro = New SqlParameter("@Idcentro", SqlDbType.Int)
        parIdcentro.Value = Centro
        sqlComm.Parameters.Add(parIdcentro)

        ' Char and NVarChar parameters here get no Size, so SqlClient takes the length from the
        ' string passed; a one-letter Serie goes as a one-character value. A Nothing string leaves
        ' Value null, which SqlClient does not send. The procedure then uses its default for that
        ' parameter, or fails if it has none.
        parSerie = New SqlParameter("@Serie", SqlDbType.Char)
        parSerie.Value = Serie
        sqlComm.Parameters.Add(parSerie)

        ' @Numero is Decimal although Numero is an Integer. With no Precision or Scale set, a
        ' whole number such as 125 still arrives as 125.
        parNumero = New SqlParameter("@Numero", SqlDbType.Decimal)
        parNumero.Value = Numero
        sqlComm.Parameters.Add(parNumero)

        parejeralbaran = New SqlParameter("@ejeralbaran", SqlDbType.Int)
        parejeralbaran.Value = ejeralbaran
        sqlComm.Parameters.Add(parejeralbaran)

        parcentroalbaran = New SqlParameter("@centroalbaran", SqlDbType.Int)
        parcentroalbaran.Value = centroalbaran
        sqlComm.Parameters.Add(parcentroalbaran)

        parseriealbaran = New SqlParameter("@seriealbaran", SqlDbType.Char)
        parseriealbaran.Value = Seriealbaran
        sqlComm.Parameters.Add(parseriealbaran)

        ' Unlike @Numero and @Numerofactura, which are Decimal, @numeroalbaran goes as Int.
        parnumeroalbaran = New SqlParameter("@numeroalbaran", SqlDbType.Int)
        parnumeroalbaran.Value = Numeroalbaran
        sqlComm.Parameters.Add(parnumeroalbaran)

        parejerfactura = New SqlParameter("@ejerfactura", SqlDbType.Int)
        parejerfactura.Value = ejerfactura
        sqlComm.Parameters.Add(parejerfactura)

        ' VB names are case-insensitive, so parCentrofactura is the same variable as
        ' parcentrofactura declared above; the same holds for parSerieFactura and
        ' parNumeroFactura.
        parCentrofactura = New SqlParameter("@centrofactura", SqlDbType.Int)
        parCentrofactura.Value = centrofactura
        sqlComm.Parameters.Add(parCentrofactura)

        parSerieFactura = New SqlParameter("@Seriefactura", SqlDbType.Char)
        parSerieFactura.Value = Seriefactura
        sqlComm.Parameters.Add(parSerieFactura)

        parNumeroFactura = New SqlParameter("@Numerofactura", SqlDbType.Decimal)
        parNumeroFactura.Value = Numerofactura
        sqlComm.Parameters.Add(parNumeroFactura)

        ' @Idcliente and @idproveedor are also Decimal while carrying Integer values, and every
        ' Integer fits exactly.
        parIdcliente = New SqlParameter("@Idcliente", SqlDbType.Decimal)
        parIdcliente.Value = idcliente
        sqlComm.Parameters.Add(parIdcliente)

        ' SqlDbType.Float is SQL Server's 8-byte float and matches a Double. @Dto, @Dtopp, the two
        ' commissions, @Kilos, @reqfinanciero and @ipc therefore keep every digit the caller
        ' passes.
        parDto = New SqlParameter("@Dto", SqlDbType.Float)
        parDto.Value = Dto
        sqlComm.Parameters.Add(parDto)

        parDtopp = New SqlParameter("@Dtopp", SqlDbType.Float)
        parDtopp.Value = Dtopp
        sqlComm.Parameters.Add(parDtopp)

        parIdfpago = New SqlParameter("@Idfpago", SqlDbType.Int)
        parIdfpago.Value = Idfpago
        sqlComm.Parameters.Add(parIdfpago)

        ' A VB Date left at its default holds year 1, which is far below the start of SQL
        ' DateTime's range. Such a date makes execution throw before the procedure runs. The same
        ' rule applies to every DateTime parameter below, fechacopia and fecultimoipc included.
        parFecha = New SqlParameter("@Fecha", SqlDbType.DateTime)
        parFecha.Value = Fecha
        sqlComm.Parameters.Add(parFecha)

        ' Money keeps four decimal places, so a Double such as 10.123456 arrives with only four of
        ' them. The same applies to @Portes, @Suplidos and all of the bi, iva, req and irpf
        ' amounts.
        parEntregado = New SqlParameter("@Entregado", SqlDbType.Money)
        parEntregado.Value = Entregado
        sqlComm.Parameters.Add(parEntregado)

        parObservaciones = New SqlParameter("@Observaciones", SqlDbType.NVarChar)
        parObservaciones.Value = Observaciones
        sqlComm.Parameters.Add(parObservaciones)

        ' Bit sends True as 1 and False as 0; the same applies to each Boolean argument below.
        parFacturado = New SqlParameter("@Facturado", SqlDbType.Bit)
        parFacturado.Value = Facturado
        sqlComm.Parameters.Add(parFacturado)

        parContabilizado = New SqlParameter("@Contabilizado", SqlDbType.Bit)
        parContabilizado.Value = Contabilizado
        sqlComm.Parameters.Add(parContabilizado)

        parPagado = New SqlParameter("@Pagado", SqlDbType.Bit)
        parPagado.Value = pagado
        sqlComm.Parameters.Add(parPagado)

        parNaturaleza = New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        parNaturaleza.Value = Naturaleza
        sqlComm.Parameters.Add(parNaturaleza)

        ' The account identifiers are strings sent as fixed-length Char, unlike the numeric
        ' identifiers around them.
        parIdcuenta = New SqlParameter("@Idcuenta", SqlDbType.Char)
        parIdcuenta.Value = Idcuenta
        sqlComm.Parameters.Add(parIdcuenta)

        parIdcuentaabono = New SqlParameter("@Idcuentaabono", SqlDbType.Char)
        parIdcuentaabono.Value = Idcuentaabono
        sqlComm.Parameters.Add(parIdcuentaabono)

        parIva = New SqlParameter("@Iva", SqlDbType.Int)
        parIva.Value = Iva
        sqlComm.Parameters.Add(parIva)

        ' @Bultos is Decimal while Bultos is an Integer, so the count always arrives as a whole
        ' number.
        parBultos = New SqlParameter("@Bultos", SqlDbType.Decimal)
        parBultos.Value = Bultos
        sqlComm.Parameters.Add(parBultos)

        parIdagente1 = New SqlParameter("@Idagente1", SqlDbType.Int)
        parIdagente1.Value = Idagente1
        sqlComm.Parameters.Add(parIdagente1)

        parComision1 = New SqlParameter("@Comision1", SqlDbType.Float)
        parComision1.Value = Comision1
        sqlComm.Parameters.Add(parComision1)

        parIdagente2 = New SqlParameter("@Idagente2", SqlDbType.Int)
        parIdagente2.Value = Idagente2
        sqlComm.Parameters.Add(parIdagente2)

        parComision2 = New SqlParameter("@Comision2", SqlDbType.Float)
        parComision2.Value = Comision2
        sqlComm.Parameters.Add(parComision2)

        parIdmoneda = New SqlParameter("@idmoneda", SqlDbType.Int)
        parIdmoneda.Value = Idmoneda
        sqlComm.Parameters.Add(parIdmoneda)

        parKilos = New SqlParameter("@Kilos", SqlDbType.Float)
        parKilos.Value = Kilos
        sqlComm.Parameters.Add(parKilos)

        parCompleto = New SqlParameter("@Completo", SqlDbType.Bit)
        parCompleto.Value = Completo
        sqlComm.Parameters.Add(parCompleto)

        paridzona = New SqlParameter("@Idzona", SqlDbType.Int)
        paridzona.Value = idzona
        sqlComm.Parameters.Add(paridzona)

        paridrepartidor = New SqlParameter("@Idrepartidor", SqlDbType.Int)
        paridrepartidor.Value = Idrepartidor
        sqlComm.Parameters.Add(paridrepartidor)
        
        paraceptado = New SqlParameter("@Aceptado", SqlDbType.Bit)
        paraceptado.Value = Aceptado
        sqlComm.Parameters.Add(paraceptado)

        parportes = New SqlParameter("@Portes", SqlDbType.Money)
        parportes.Value = Portes
        sqlComm.Parameters.Add(parportes)

        parsuplidos = New SqlParameter("@Suplidos", SqlDbType.Money)
        parsuplidos.Value = Suplidos
        sqlComm.Parameters.Add(parsuplidos)

        parpverde = New SqlParameter("@pverde", SqlDbType.Bit)
        parpverde.Value = Pverde
        sqlComm.Parameters.Add(parpverde)

        parreqfinanciero = New SqlParameter("@reqfinanciero", SqlDbType.Float)
        parreqfinanciero.Value = Reqfinanciero
        sqlComm.Parameters.Add(parreqfinanciero)

        parfecsalida = New SqlParameter("@fecsalida", SqlDbType.DateTime)
        parfecsalida.Value = Fecsalida
        sqlComm.Parameters.Add(parfecsalida)

        paridtipoportes = New SqlParameter("@Idtipoportes", SqlDbType.Int)
        paridtipoportes.Value = Idtipoportes
        sqlComm.Parameters.Add(paridtipoportes)

        paridtransporte = New SqlParameter("@Idtransporte", SqlDbType.Int)
        paridtransporte.Value = Idtransporte
        sqlComm.Parameters.Add(paridtransporte)

        ' @expedicion and @tracking are Char with no Size, so the length of each call's string
        ' decides the length sent.
        parExpedicion = New SqlParameter("@expedicion", SqlDbType.Char)
        parExpedicion.Value = Expedicion
        sqlComm.Parameters.Add(parExpedicion)

        partracking = New SqlParameter("@tracking", SqlDbType.Char)
        partracking.Value = tracking
        sqlComm.Parameters.Add(partracking)

        parfecprevistasalida = New SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        parfecprevistasalida.Value = fecprevistasalida
        sqlComm.Parameters.Add(parfecprevistasalida)

        paridcodigoespecia = New SqlParameter("@idcodigoespecia", SqlDbType.Int)
        paridcodigoespecia.Value = idcodigoespecia
        sqlComm.Parameters.Add(paridcodigoespecia)

        parfecprevisto = New SqlParameter("@fecprevisto", SqlDbType.DateTime)
        parfecprevisto.Value = fecprevisto
        sqlComm.Parameters.Add(parfecprevisto)

        parcaja = New SqlParameter("@caja", SqlDbType.Int)
        parcaja.Value = caja
        sqlComm.Parameters.Add(parcaja)

        parfeccontable = New SqlParameter("@feccontable", SqlDbType.DateTime)
        parfeccontable.Value = feccontable
        sqlComm.Parameters.Add(parfeccontable)

        paridincidencias = New SqlParameter("@idincidencias", SqlDbType.Int)
        paridincidencias.Value = idincidencias
        sqlComm.Parameters.Add(paridincidencias)

        parfecservicio = New SqlParameter("@fecservicio", SqlDbType.DateTime)
        parfecservicio.Value = fecservicio
        sqlComm.Parameters.Add(parfecservicio)

        parfecvisita = New SqlParameter("@fecvisita", SqlDbType.DateTime)
        parfecvisita.Value = fecvisita
        sqlComm.Parameters.Add(parfecvisita)

        parliqcomision1 = New SqlParameter("@liqcomision1", SqlDbType.Bit)
        parliqcomision1.Value = liqcomision1
        sqlComm.Parameters.Add(parliqcomision1)

        parliqcomision2 = New SqlParameter("@liqcomision2", SqlDbType.Bit)
        parliqcomision2.Value = liqcomision2
        sqlComm.Parameters.Add(parliqcomision2)

        paridtecnico = New SqlParameter("@idtecnico", SqlDbType.Int)
        paridtecnico.Value = idtecnico
        sqlComm.Parameters.Add(paridtecnico)

        parfecreparacion = New SqlParameter("@fecreparacion", SqlDbType.DateTime)
        parfecreparacion.Value = fecreparacion
        sqlComm.Parameters.Add(parfecreparacion)

        ' The bi, iva, req and irpf groups each send seven Money values exactly as given. This
        ' method does no arithmetic on them, so any relation between those amounts must already
        ' hold when the method is called.
        parbi1 = New SqlParameter("@bi1", SqlDbType.Money)
        parbi1.Value = bi1
        sqlComm.Parameters.Add(parbi1)

        parbi2 = New SqlParameter("@bi2", SqlDbType.Money)
        parbi2.Value = bi2
        sqlComm.Parameters.Add(parbi2)

        parbi3 = New SqlParameter("@bi3", SqlDbType.Money)
        parbi3.Value = bi3
        sqlComm.Parameters.Add(parbi3)

        parbi4 = New SqlParameter("@bi4", SqlDbType.Money)
        parbi4.Value = bi4
        sqlComm.Parameters.Add(parbi4)

        parbi5 = New SqlParameter("@bi5", SqlDbType.Money)
        parbi5.Value = bi5
        sqlComm.Parameters.Add(parbi5)

        parbi6 = New SqlParameter("@bi6", SqlDbType.Money)
        parbi6.Value = bi6
        sqlComm.Parameters.Add(parbi6)

        parbi7 = New SqlParameter("@bi7", SqlDbType.Money)
        parbi7.Value = bi7
        sqlComm.Parameters.Add(parbi7)

        pariva1 = New SqlParameter("@iva1", SqlDbType.Money)
        pariva1.Value = iva1
        sqlComm.Parameters.Add(pariva1)

        pariva2 = New SqlParameter("@iva2", SqlDbType.Money)
        pariva2.Value = iva2
        sqlComm.Parameters.Add(pariva2)

        pariva3 = New SqlParameter("@iva3", SqlDbType.Money)
        pariva3.Value = iva3
        sqlComm.Parameters.Add(pariva3)

        pariva4 = New SqlParameter("@iva4", SqlDbType.Money)
        pariva4.Value = iva4
        sqlComm.Parameters.Add(pariva4)

        pariva5 = New SqlParameter("@iva5", SqlDbType.Money)
        pariva5.Value = iva5
        sqlComm.Parameters.Add(pariva5)

        pariva6 = New SqlParameter("@iva6", SqlDbType.Money)
        pariva6.Value = iva6
        sqlComm.Parameters.Add(pariva6)

        pariva7 = New SqlParameter("@iva7", SqlDbType.Money)
        pariva7.Value = iva7
        sqlComm.Parameters.Add(pariva7)

        ' Each @reqN parameter takes the irqN argument with the same digit, for example @req3
        ' takes irq3. The variables are named parireq, so the argument, variable and parameter
        ' names all differ.
        parireq1 = New SqlParameter("@req1", SqlDbType.Money)
        parireq1.Value = irq1
        sqlComm.Parameters.Add(parireq1)

        parireq2 = New SqlParameter("@req2", SqlDbType.Money)
        parireq2.Value = irq2
        sqlComm.Parameters.Add(parireq2)

        parireq3 = New SqlParameter("@req3", SqlDbType.Money)
        parireq3.Value = irq3
        sqlComm.Parameters.Add(parireq3)

        parireq4 = New SqlParameter("@req4", SqlDbType.Money)
        parireq4.Value = irq4
        sqlComm.Parameters.Add(parireq4)

        parireq5 = New SqlParameter("@req5", SqlDbType.Money)
        parireq5.Value = irq5
        sqlComm.Parameters.Add(parireq5)

        parireq6 = New SqlParameter("@req6", SqlDbType.Money)
        parireq6.Value = irq6
        sqlComm.Parameters.Add(parireq6)

        parireq7 = New SqlParameter("@req7", SqlDbType.Money)
        parireq7.Value = irq7
        sqlComm.Parameters.Add(parireq7)

        parirpf1 = New SqlParameter("@irpf1", SqlDbType.Money)
        parirpf1.Value = irpf1
        sqlComm.Parameters.Add(parirpf1)

        parirpf2 = New SqlParameter("@irpf2", SqlDbType.Money)
        parirpf2.Value = irpf2
        sqlComm.Parameters.Add(parirpf2)

        parirpf3 = New SqlParameter("@irpf3", SqlDbType.Money)
        parirpf3.Value = irpf3
        sqlComm.Parameters.Add(parirpf3)

        parirpf4 = New SqlParameter("@irpf4", SqlDbType.Money)
        parirpf4.Value = irpf4
        sqlComm.Parameters.Add(parirpf4)

        parirpf5 = New SqlParameter("@irpf5", SqlDbType.Money)
        parirpf5.Value = irpf5
        sqlComm.Parameters.Add(parirpf5)

        parirpf6 = New SqlParameter("@irpf6", SqlDbType.Money)
        parirpf6.Value = irpf6
        sqlComm.Parameters.Add(parirpf6)

        parirpf7 = New SqlParameter("@irpf7", SqlDbType.Money)
        parirpf7.Value = irpf7
        sqlComm.Parameters.Add(parirpf7)

        ' NVarChar sends the text as Unicode, so accented characters in asunto or personacontacto
        ' pass unchanged. A longer text simply gives a longer inferred size.
        parasunto = New SqlParameter("@asunto", SqlDbType.NVarChar)
        parasunto.Value = asunto
        sqlComm.Parameters.Add(parasunto)

        parpersonacontacto = New SqlParameter("@personacontacto", SqlDbType.NVarChar)
        parpersonacontacto.Value = personacontacto
        sqlComm.Parameters.Add(parpersonacontacto)

        parfeccomienzo = New SqlParameter("@feccomienzo", SqlDbType.DateTime)
        parfeccomienzo.Value = feccomienzo
        sqlComm.Parameters.Add(parfeccomienzo)

        parfecfinalizacion = New SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        parfecfinalizacion.Value = fecfinalizacion
        sqlComm.Parameters.Add(parfecfinalizacion)

        ' estado goes as a plain Int, and no range check is made here.
        parestado = New SqlParameter("@estado", SqlDbType.Int)
        parestado.Value = estado
        sqlComm.Parameters.Add(parestado)

        parfectope = New SqlParameter("@fectope", SqlDbType.DateTime)
        parfectope.Value = fectope
        sqlComm.Parameters.Add(parfectope)

        paridusuario = New SqlParameter("@idusuario", SqlDbType.Int)
        paridusuario.Value = idusuario
        sqlComm.Parameters.Add(paridusuario)


        ' @idproveedor is Decimal like @Idcliente, even though its neighbours are Int.
        paridproveedor = New SqlParameter("@idproveedor", SqlDbType.Decimal)
        paridproveedor.Value = idproveedor
        sqlComm.Parameters.Add(paridproveedor)

        paridserviciocontratado = New SqlParameter("@idserviciocontratado", SqlDbType.Int)
        paridserviciocontratado.Value = idserviciocontratado
        sqlComm.Parameters.Add(paridserviciocontratado)

        paridportes = New SqlParameter("@idportes", SqlDbType.Int)
        paridportes.Value = idportes
        sqlComm.Parameters.Add(paridportes)

        paridcde = New SqlParameter("@idcde", SqlDbType.Int)
        paridcde.Value = idcde
        sqlComm.Parameters.Add(paridcde)

        paridreembolso = New SqlParameter("@idreembolso", SqlDbType.Int)
        paridreembolso.Value = idreembolso
        sqlComm.Parameters.Add(paridreembolso)


        parcopia = New SqlParameter("@copia", SqlDbType.Bit)
        parcopia.Value = copia
        sqlComm.Parameters.Add(parcopia)

        parfechacopia = New SqlParameter("@fechacopia", SqlDbType.DateTime)
        parfechacopia.Value = fechacopia
        sqlComm.Parameters.Add(parfechacopia)

        ' mesesduracion, periocidad and modofacturacion go as Int without checks, so zero or
        ' negative values reach the procedure as given.
        parmesesduracion = New SqlParameter("@mesesduracion", SqlDbType.Int)
        parmesesduracion.Value = mesesduracion
        sqlComm.Parameters.Add(parmesesduracion)

        parrenovacionautomatica = New SqlParameter("@renovacionautomatica", SqlDbType.Bit)
        parrenovacionautomatica.Value = renovacionautomatica
        sqlComm.Parameters.Add(parrenovacionautomatica)

        parperiocidad = New SqlParameter("@periocidad", SqlDbType.Int)
        parperiocidad.Value = periocidad
        sqlComm.Parameters.Add(parperiocidad)

        parmodofacturacion = New SqlParameter("@modofacturacion", SqlDbType.Int)
        parmodofacturacion.Value = modofacturacion
        sqlComm.Parameters.Add(parmodofacturacion)

        ' ipc goes as Float rather than Money, so it is not cut to four decimal places.
        paripc = New SqlParameter("@ipc", SqlDbType.Float)
        paripc.Value = ipc
        sqlComm.Parameters.Add(paripc)

        parfecultimoipc = New SqlParameter("@fecultimoipc", SqlDbType.DateTime)
        parfecultimoipc.Value = fecultimoipc
        sqlComm.Parameters.Add(parfecultimoipc)

        ' The ReturnValue direction receives the integer from the procedure's RETURN statement.
        ' This parameter is not sent as an input, and it gets its value only after execution
        ' finishes.
        parReturn = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parReturn.Direction = ParameterDirection.ReturnValue
        sqlComm.Parameters.Add(parReturn)

        ' Any error raised by the procedure, or a failed parameter conversion, is thrown from this
        ' call to the caller. The connection is still closed in that case.
        Try
            ' The row count that ExecuteNonQuery returns is discarded; only the return value read
            ' next is used.
            sqlComm.ExecuteNonQuery()

            ' Assigning to the function name sets the result without leaving the method, and the
            ' Finally block still runs before control returns. For example, if the procedure ends
            ' with RETURN 42, this call returns 42.
            NuevoContrato1 = CInt(sqlComm.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The command is disposed and the connection closed whether execution succeeded or
            ' threw, so a failure during execution leaves no connection open.
            sqlComm.Dispose()
            sqlconexion.Close()
        End Try

    End Function

End Class
End Namespace
