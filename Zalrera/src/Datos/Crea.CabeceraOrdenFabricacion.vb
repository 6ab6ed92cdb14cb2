' Creates one record by calling the stored procedure dbo.gestion_NuevoOrdenFabricacion1 and
' returns the integer that the procedure hands back as its return value. The function opens its
' own connection from the given string and builds one typed SqlParameter for each argument. It
' then adds a return-value parameter, runs the procedure, reads that value, and finally disposes
' the command and closes the connection. Only Ejercicio, Centro, Serie and Numero must be
' supplied. Every other argument is optional and, when omitted, goes to the server as 0, False, an
' empty string or the fixed date 1/1/2000, never as NULL. Nothing is kept between calls, so each
' call owns its connection and command from start to finish.
Imports System.Data.SqlClient


Namespace Datos
Partial Public Class Crea


    'Funcion que crea un nuevo objeto en la base de datos
    Function NuevoOrdenFabricacion1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, Optional ByVal seriealbaran As String = "", Optional ByVal numeroalbaran As Integer = 0, Optional ByVal seriefactura As String = "", Optional ByVal numerofactura As Integer = 0, Optional ByVal idcliente As Integer = 0, Optional ByVal Dto As Double = 0, Optional ByVal Dtopp As Double = 0, Optional ByVal Idfpago As Integer = 0, Optional ByVal Fecha As Date = #1/1/2000#, Optional ByVal Entregado As Double = 0, Optional ByVal Observaciones As String = "", Optional ByVal Facturado As Boolean = False, Optional ByVal Contabilizado As Boolean = False, Optional ByVal pagado As Boolean = False, Optional ByVal Naturaleza As String = "", Optional ByVal Idcuenta As String = "", Optional ByVal Idcuentaabono As String = "", Optional ByVal Iva As Integer = 0, Optional ByVal Bultos As Integer = 0, Optional ByVal Idagente1 As Integer = 0, Optional ByVal Comision1 As Double = 0, Optional ByVal Idagente2 As Integer = 0, Optional ByVal Comision2 As Double = 0, Optional ByVal Idmoneda As Integer = 0, Optional ByVal Kilos As Double = 0, Optional ByVal Completo As Boolean = False, Optional ByVal idzona As Integer = 0, Optional ByVal Idrepartidor As Integer = 0, Optional ByVal Aceptado As Boolean = False, Optional ByVal Portes As Double = 0, Optional ByVal Suplidos As Double = 0, Optional ByVal Pverde As Boolean = False, Optional ByVal Reqfinanciero As Double = 0, Optional ByVal Fecsalida As Date = #1/1/2000#, Optional ByVal Idtipoportes As Integer = 0, Optional ByVal Idtransporte As Integer = 0, Optional ByVal Expedicion As String = "", Optional ByVal tracking As String = "", Optional ByVal fecprevistasalida As Date = #1/1/2000#, Optional ByVal idcodigoespecia As Integer = 0, Optional ByVal fecprevisto As Date = #1/1/2000#, Optional ByVal caja As Integer = 0, Optional ByVal feccontable As Date = #1/1/2000#, Optional ByVal idincidencias As Integer = 0, Optional ByVal fecservicio As Date = #1/1/2000#, Optional ByVal fecvisita As Date = #1/1/2000#, Optional ByVal liqcomision1 As Boolean = False, Optional ByVal liqcomision2 As Boolean = False, Optional ByVal idtecnico As Integer = 0, Optional ByVal fecreparacion As Date = #1/1/2000#, Optional ByVal bi1 As Double = 0, Optional ByVal bi2 As Double = 0, Optional ByVal bi3 As Double = 0, Optional ByVal bi4 As Double = 0, Optional ByVal bi5 As Double = 0, Optional ByVal bi6 As Double = 0, Optional ByVal bi7 As Double = 0, Optional ByVal iva1 As Double = 0, Optional ByVal iva2 As Double = 0, Optional ByVal iva3 As Double = 0, Optional ByVal iva4 As Double = 0, Optional ByVal iva5 As Double = 0, Optional ByVal iva6 As Double = 0, Optional ByVal iva7 As Double = 0, Optional ByVal irq1 As Double = 0, Optional ByVal irq2 As Double = 0, Optional ByVal irq3 As Double = 0, Optional ByVal irq4 As Double = 0, Optional ByVal irq5 As Double = 0, Optional ByVal irq6 As Double = 0, Optional ByVal irq7 As Double = 0, Optional ByVal irpf1 As Double = 0, Optional ByVal irpf2 As Double = 0, Optional ByVal irpf3 As Double = 0, Optional ByVal irpf4 As Double = 0, Optional ByVal irpf5 As Double = 0, Optional ByVal irpf6 As Double = 0, Optional ByVal irpf7 As Double = 0, Optional ByVal asunto As String = "", Optional ByVal personacontacto As String = "", Optional ByVal feccomienzo As Date = #1/1/2000#, Optional ByVal fecfinalizacion As Date = #1/1/2000#, Optional ByVal estado As Integer = 0, Optional ByVal fectope As Date = #1/1/2000#, Optional ByVal idusuario As Integer = 0, Optional ByVal idproveedor As Integer = 0, Optional ByVal idserviciocontratado As Integer = 0, Optional ByVal idportes As Integer = 0, Optional ByVal idcde As Integer = 0, Optional ByVal idreembolso As Integer = 0, Optional ByVal copia As Boolean = False, Optional ByVal fechacopia As Date = #1/1/2000# 
) As Integer
        ' The connection belongs to this call alone. A malformed connection string makes this
        ' constructor throw an ArgumentException before the Try below, so that error is neither
        ' shown in a message box nor caught here.
        Dim Conexion As New SqlConnection(CadenaConexion)
        ' Holds the procedure's return value. It starts at 0, but if execution throws, the Return
        ' is skipped, so a caller never receives this initial 0 from a failed run.
        Dim NuevoValor As Integer
        ' One command is built per call and disposed in the Finally block at the end.
        Dim Comando As SqlCommand
        Dim ParamEjer As SqlParameter
        Dim ParamCentro As SqlParameter
        ' ParamCODI carries @Serie and ParamNative carries @Numero. ParamId is kept for the return
        ' value, which is added after every input parameter.
        Dim ParamCODI As SqlParameter
        Dim ParamId As SqlParameter
        Dim ParamNative As SqlParameter

        ' There is one variable per procedure argument, and each is created, given its value and
        ' added to Comando exactly once below. Adding an argument therefore takes a new optional
        ' parameter in the signature, a new variable here and a new three-line block before the
        ' return-value parameter.
        Dim paramseriealbaran As SqlParameter
        Dim paramnumeroalbaran As SqlParameter
        Dim paramseriefactura As SqlParameter
        Dim paramnumerofactura As SqlParameter
        Dim paramidcliente As SqlParameter
        Dim paramDto As SqlParameter
        Dim paramDtopp As SqlParameter
        Dim paramIdfpago As SqlParameter
        Dim paramFecha As SqlParameter
        Dim paramEntregado As SqlParameter
        Dim paramObservaciones As SqlParameter
        Dim paramFacturado As SqlParameter
        Dim paramContabilizado As SqlParameter
        Dim parampagado As SqlParameter
        Dim paramNaturaleza As SqlParameter
        Dim paramIdcuenta As SqlParameter
        Dim paramIdcuentaabono As SqlParameter
        Dim paramIva As SqlParameter
        Dim paramBultos As SqlParameter
        Dim paramIdagente1 As SqlParameter
        Dim paramComision1 As SqlParameter
        Dim paramIdagente2 As SqlParameter
        Dim paramComision2 As SqlParameter
        Dim paramidmoneda As SqlParameter
        Dim paramKilos As SqlParameter
        Dim paramCompleto As SqlParameter
        Dim paramidzona As SqlParameter
        Dim paramIdrepartidor As SqlParameter
        Dim paramAceptado As SqlParameter
        Dim paramPortes As SqlParameter
        Dim paramSuplidos As SqlParameter
        Dim paramPverde As SqlParameter
        Dim paramReqfinanciero As SqlParameter
        Dim paramFecsalida As SqlParameter
        Dim paramIdtipoportes As SqlParameter
        Dim paramIdtransporte As SqlParameter
        Dim paramExpedicion As SqlParameter
        Dim paramtraking As SqlParameter
        Dim paramfecprevistasalida As SqlParameter
        Dim paramidcodigoespecia As SqlParameter
        Dim paramfecprevisto As SqlParameter
        Dim paramcaja As SqlParameter
        Dim paramfeccontable As SqlParameter
        Dim paramidincidencias As SqlParameter
        Dim paramfecservicio As SqlParameter
        Dim paramfecvisita As SqlParameter
        Dim paramliqcomision1 As SqlParameter
        Dim paramliqcomision2 As SqlParameter
        Dim paramidtecnico As SqlParameter
        Dim paramfecreparacion As SqlParameter
        Dim parambi1 As SqlParameter
        Dim parambi2 As SqlParameter
        Dim parambi3 As SqlParameter
        Dim parambi4 As SqlParameter
        Dim parambi5 As SqlParameter
        Dim parambi6 As SqlParameter
        Dim parambi7 As SqlParameter
        Dim pariva1 As SqlParameter
        Dim pariva2 As SqlParameter
        Dim pariva3 As SqlParameter
        Dim pariva4 As SqlParameter
        Dim pariva5 As SqlParameter
        Dim pariva6 As SqlParameter
        Dim pariva7 As SqlParameter
        Dim parirq1 As SqlParameter
        Dim parirq2 As SqlParameter
        Dim parirq3 As SqlParameter
        Dim parirq4 As SqlParameter
        Dim parirq5 As SqlParameter
        Dim parirq6 As SqlParameter
        Dim parirq7 As SqlParameter
        Dim parirpf1 As SqlParameter
        Dim parirpf2 As SqlParameter
        Dim parirpf3 As SqlParameter
        Dim parirpf4 As SqlParameter
        Dim parirpf5 As SqlParameter
        Dim parirpf6 As SqlParameter
        Dim parirpf7 As SqlParameter
        Dim paramasunto As SqlParameter
        Dim parampersonacontacto As SqlParameter
        Dim paramfeccomienzo As SqlParameter
        Dim paramfecfinalizacion As SqlParameter
        Dim paramestado As SqlParameter
        Dim paramfectope As SqlParameter
        Dim paramidusuario As SqlParameter
        Dim paramidproveedor As SqlParameter
        Dim paramidserviciocontratado As SqlParameter
        Dim paramidportes As SqlParameter
        Dim paramidcde As SqlParameter
        Dim paramidreembolso As SqlParameter
        Dim paramcopia As SqlParameter
        Dim paramfechacopia As SqlParameter

        ' Only an SqlException raised while opening is handled. Its message is shown to the user
        ' and the same exception is rethrown with Throw, which keeps the original stack trace. The
        ' caller must still handle the failure, and no command is built after it.
        Try
            ' Conexion was created a few lines above, so it is closed at this point and Open is
            ' always reached.
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch sqlexc As SqlException
            MessageBox.Show(sqlexc.Message)
            ' A bare Throw is used so the rethrown exception is the original one, not a new
            ' exception that would lose the stack trace.
            Throw
        End Try

        ' The command is bound to the connection opened above. The procedure therefore runs on
        ' that connection and no other.
        Comando = New SqlCommand
        Comando.Connection = Conexion
        ' With CommandType.StoredProcedure, CommandText holds only the schema-qualified procedure
        ' name. SqlClient sends each parameter by name, not by its position in the collection, so
        ' the order of the Add calls does not matter to the server. Every name must be one that
        ' the procedure declares, or the execution fails.
        Comando.CommandText = "dbo.gestion_NuevoOrdenFabricacion1"
        Comando.CommandType = CommandType.StoredProcedure

        ' Add Parameters to Command Parameters collection.
        ParamEjer = New SqlParameter("@Ejercicio", SqlDbType.Int)
        ' Ejercicio is passed straight through as Int. No range or validity check is made on the
        ' client side.
        ParamEjer.Value = Ejercicio
        Comando.Parameters.Add(ParamEjer)

        ' The argument is called Centro, but the name sent to the server is @Idcentro. That name
        ' must match the procedure's declaration.
        ParamCentro = New SqlParameter("@Idcentro", SqlDbType.Int)
        ParamCentro.Value = Centro
        Comando.Parameters.Add(ParamCentro)

        ' Char parameters are created without a Size, so SqlClient sizes each one from the string
        ' actually passed. A Serie of "A" is sent as a single character, and any fitting to the
        ' procedure's declared width happens on the server.
        ParamCODI = New SqlParameter("@Serie", SqlDbType.Char)
        ParamCODI.Value = Serie
        Comando.Parameters.Add(ParamCODI)

        ' Numero is an Integer but is sent as Decimal. No Precision or Scale is set, so they are
        ' taken from the value; for example, 42 arrives as the exact decimal 42 with no fractional
        ' digits.
        ParamNative = New SqlParameter("@Numero", SqlDbType.Decimal)
        ParamNative.Value = Numero
        Comando.Parameters.Add(ParamNative)

        ' The delivery-note and invoice references default to an empty series and number 0 when
        ' the caller omits them. Because these defaults are real values rather than DBNull, the
        ' procedure receives 0 and not NULL.
        paramseriealbaran = New SqlParameter("@Seriealbaran", SqlDbType.Char)
        paramseriealbaran.Value = seriealbaran
        Comando.Parameters.Add(paramseriealbaran)

        ' This Integer argument is sent as Decimal, in the same way as Numero above.
        paramnumeroalbaran = New SqlParameter("@Numeroalbaran", SqlDbType.Decimal)
        paramnumeroalbaran.Value = numeroalbaran
        Comando.Parameters.Add(paramnumeroalbaran)

        paramseriefactura = New SqlParameter("@Seriefactura", SqlDbType.Char)
        paramseriefactura.Value = seriefactura
        Comando.Parameters.Add(paramseriefactura)

        paramnumerofactura = New SqlParameter("@Numerofactura", SqlDbType.Decimal)
        paramnumerofactura.Value = numerofactura
        Comando.Parameters.Add(paramnumerofactura)

        ' idcliente is an Integer sent as Decimal. idproveedor further down is handled the same
        ' way, while most other ids go as Int.
        paramidcliente = New SqlParameter("@Idcliente", SqlDbType.Decimal)
        paramidcliente.Value = idcliente
        Comando.Parameters.Add(paramidcliente)

        ' Float parameters take the Double unchanged, so a discount of 12.5 arrives as 12.5. This
        ' applies to Dto, Dtopp, the two commissions, Kilos and Reqfinanciero.
        paramDto = New SqlParameter("@Dto", SqlDbType.Float)
        paramDto.Value = Dto
        Comando.Parameters.Add(paramDto)

        paramDtopp = New SqlParameter("@Dtopp", SqlDbType.Float)
        paramDtopp.Value = Dtopp
        Comando.Parameters.Add(paramDtopp)

        ' Id arguments default to 0 rather than NULL. Whether 0 means "none" is decided by the
        ' procedure, not here.
        paramIdfpago = New SqlParameter("@Idfpago", SqlDbType.Int)
        paramIdfpago.Value = Idfpago
        Comando.Parameters.Add(paramIdfpago)

        ' Every date defaults to #1/1/2000#, which lies inside the DateTime range, so unset dates
        ' are sent as that real date. A caller passing Date.MinValue would instead make the
        ' execution fail, because SQL DateTime cannot hold year 1.
        paramFecha = New SqlParameter("@Fecha", SqlDbType.DateTime)
        paramFecha.Value = Fecha
        Comando.Parameters.Add(paramFecha)

        ' Money is a fixed-point type with four decimal places, unlike the Float parameters.
        ' Entregado, Portes, Suplidos and all the bi, iva, irq and irpf amounts go through this
        ' type.
        paramEntregado = New SqlParameter("@Entregado", SqlDbType.Money)
        paramEntregado.Value = Entregado
        Comando.Parameters.Add(paramEntregado)

        ' NVarChar is also created without a Size, so it is sized from the text passed and no
        ' characters are cut on the client side.
        paramObservaciones = New SqlParameter("@Observaciones", SqlDbType.NVarChar)
        paramObservaciones.Value = Observaciones
        Comando.Parameters.Add(paramObservaciones)

        ' Booleans map straight to Bit, with True sent as 1 and False as 0. This holds for every
        ' flag in this function.
        paramFacturado = New SqlParameter("@Facturado", SqlDbType.Bit)
        paramFacturado.Value = Facturado
        Comando.Parameters.Add(paramFacturado)

        paramContabilizado = New SqlParameter("@Contabilizado", SqlDbType.Bit)
        paramContabilizado.Value = Contabilizado
        Comando.Parameters.Add(paramContabilizado)

        parampagado = New SqlParameter("@Pagado", SqlDbType.Bit)
        parampagado.Value = pagado
        Comando.Parameters.Add(parampagado)

        paramNaturaleza = New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        paramNaturaleza.Value = Naturaleza
        Comando.Parameters.Add(paramNaturaleza)

        ' Both account codes go as Char, while Naturaleza above goes as NVarChar. Each type must
        ' be one the procedure's declared parameter can accept.
        paramIdcuenta = New SqlParameter("@Idcuenta", SqlDbType.Char)
        paramIdcuenta.Value = Idcuenta
        Comando.Parameters.Add(paramIdcuenta)

        paramIdcuentaabono = New SqlParameter("@Idcuentaabono", SqlDbType.Char)
        paramIdcuentaabono.Value = Idcuentaabono
        Comando.Parameters.Add(paramIdcuentaabono)

        ' Iva here is a single Integer. It is separate from the seven Double amounts iva1 to iva7,
        ' which are sent as Money further down.
        paramIva = New SqlParameter("@Iva", SqlDbType.Int)
        paramIva.Value = Iva
        Comando.Parameters.Add(paramIva)

        ' Bultos is an Integer sent as Decimal, so a count such as 3 arrives as the decimal 3.
        paramBultos = New SqlParameter("@Bultos", SqlDbType.Decimal)
        paramBultos.Value = Bultos
        Comando.Parameters.Add(paramBultos)

        ' Each Idagente goes as Int and its Comision as Float. The two pairs are independent, and
        ' nothing here checks a commission against the presence of its agent.
        paramIdagente1 = New SqlParameter("@Idagente1", SqlDbType.Int)
        paramIdagente1.Value = Idagente1
        Comando.Parameters.Add(paramIdagente1)

        paramComision1 = New SqlParameter("@Comision1", SqlDbType.Float)
        paramComision1.Value = Comision1
        Comando.Parameters.Add(paramComision1)

        paramIdagente2 = New SqlParameter("@Idagente2", SqlDbType.Int)
        paramIdagente2.Value = Idagente2
        Comando.Parameters.Add(paramIdagente2)

        paramComision2 = New SqlParameter("@Comision2", SqlDbType.Float)
        paramComision2.Value = Comision2
        Comando.Parameters.Add(paramComision2)

        paramidmoneda = New SqlParameter("@idmoneda", SqlDbType.Int)
        paramidmoneda.Value = Idmoneda
        Comando.Parameters.Add(paramidmoneda)

        paramKilos = New SqlParameter("@Kilos", SqlDbType.Float)
        paramKilos.Value = Kilos
        Comando.Parameters.Add(paramKilos)

        paramCompleto = New SqlParameter("@Completo", SqlDbType.Bit)
        paramCompleto.Value = Completo
        Comando.Parameters.Add(paramCompleto)

        ' Zone and delivery-person ids are passed through without any lookup. An id of 0 reaches
        ' the procedure as 0.
        paramidzona = New SqlParameter("@Idzona", SqlDbType.Int)
        paramidzona.Value = idzona
        Comando.Parameters.Add(paramidzona)

        paramIdrepartidor = New SqlParameter("@Idrepartidor", SqlDbType.Int)
        paramIdrepartidor.Value = Idrepartidor
        Comando.Parameters.Add(paramIdrepartidor)

        paramAceptado = New SqlParameter("@Aceptado", SqlDbType.Bit)
        paramAceptado.Value = Aceptado
        Comando.Parameters.Add(paramAceptado)

        ' Portes and Suplidos are money amounts. Idtipoportes further down and idportes near the
        ' end are separate Int ids, sent independently of these amounts.
        paramPortes = New SqlParameter("@Portes", SqlDbType.Money)
        paramPortes.Value = Portes
        Comando.Parameters.Add(paramPortes)

        paramSuplidos = New SqlParameter("@Suplidos", SqlDbType.Money)
        paramSuplidos.Value = Suplidos
        Comando.Parameters.Add(paramSuplidos)

        paramPverde = New SqlParameter("@Pverde", SqlDbType.Bit)
        paramPverde.Value = Pverde
        Comando.Parameters.Add(paramPverde)

        paramReqfinanciero = New SqlParameter("@Reqfinanciero", SqlDbType.Float)
        paramReqfinanciero.Value = Reqfinanciero
        Comando.Parameters.Add(paramReqfinanciero)

        paramFecsalida = New SqlParameter("@Fecsalida", SqlDbType.DateTime)
        paramFecsalida.Value = Fecsalida
        Comando.Parameters.Add(paramFecsalida)

        paramIdtipoportes = New SqlParameter("@Idtipoportes", SqlDbType.Int)
        paramIdtipoportes.Value = Idtipoportes
        Comando.Parameters.Add(paramIdtipoportes)

        paramIdtransporte = New SqlParameter("@Idtransporte", SqlDbType.Int)
        paramIdtransporte.Value = Idtransporte
        Comando.Parameters.Add(paramIdtransporte)

        ' This Char parameter and the tracking one below are sized from their values in the same
        ' way as Serie.
        paramExpedicion = New SqlParameter("@expedicion", SqlDbType.Char)
        paramExpedicion.Value = Expedicion
        Comando.Parameters.Add(paramExpedicion)

        ' The variable is spelled paramtraking, but the name sent is "@tracking", which is the one
        ' the procedure must declare.
        paramtraking = New SqlParameter("@tracking", SqlDbType.Char)
        paramtraking.Value = tracking
        Comando.Parameters.Add(paramtraking)

        ' This is another date defaulting to 1/1/2000. The function does not order or compare any
        ' of its dates; for example, a planned exit date earlier than Fecha is sent as given.
        paramfecprevistasalida = New SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        paramfecprevistasalida.Value = fecprevistasalida
        Comando.Parameters.Add(paramfecprevistasalida)

        paramidcodigoespecia = New SqlParameter("@idcodigoespecia", SqlDbType.Int)
        paramidcodigoespecia.Value = idcodigoespecia
        Comando.Parameters.Add(paramidcodigoespecia)

        paramfecprevisto = New SqlParameter("@fecprevisto", SqlDbType.DateTime)
        paramfecprevisto.Value = fecprevisto
        Comando.Parameters.Add(paramfecprevisto)

        paramcaja = New SqlParameter("@caja", SqlDbType.Int)
        paramcaja.Value = caja
        Comando.Parameters.Add(paramcaja)

        paramfeccontable = New SqlParameter("@feccontable", SqlDbType.DateTime)
        paramfeccontable.Value = feccontable
        Comando.Parameters.Add(paramfeccontable)

        paramidincidencias = New SqlParameter("@idincidencias", SqlDbType.Int)
        paramidincidencias.Value = idincidencias
        Comando.Parameters.Add(paramidincidencias)

        paramfecservicio = New SqlParameter("@fecservicio", SqlDbType.DateTime)
        paramfecservicio.Value = fecservicio
        Comando.Parameters.Add(paramfecservicio)

        paramfecvisita = New SqlParameter("@fecvisita", SqlDbType.DateTime)
        paramfecvisita.Value = fecvisita
        Comando.Parameters.Add(paramfecvisita)

        ' The two commission-settlement flags go as Bit. They are not tied to Idagente1 or
        ' Idagente2 here.
        paramliqcomision1 = New SqlParameter("@liqcomision1", SqlDbType.Bit)
        paramliqcomision1.Value = liqcomision1
        Comando.Parameters.Add(paramliqcomision1)

        paramliqcomision2 = New SqlParameter("@liqcomision2", SqlDbType.Bit)
        paramliqcomision2.Value = liqcomision2
        Comando.Parameters.Add(paramliqcomision2)

        paramidtecnico = New SqlParameter("@idtecnico", SqlDbType.Int)
        paramidtecnico.Value = idtecnico
        Comando.Parameters.Add(paramidtecnico)

        paramfecreparacion = New SqlParameter("@fecreparacion", SqlDbType.DateTime)
        paramfecreparacion.Value = fecreparacion
        Comando.Parameters.Add(paramfecreparacion)

        ' The bi, iva, irq and irpf groups each hold seven Money values, numbered 1 to 7 and added
        ' one by one. The function neither sums nor checks them, so any relation between bi1 and
        ' iva1 is left to the caller and the procedure.
        parambi1 = New SqlParameter("@bi1", SqlDbType.Money)
        parambi1.Value = bi1
        Comando.Parameters.Add(parambi1)

        parambi2 = New SqlParameter("@bi2", SqlDbType.Money)
        parambi2.Value = bi2
        Comando.Parameters.Add(parambi2)

        parambi3 = New SqlParameter("@bi3", SqlDbType.Money)
        parambi3.Value = bi3
        Comando.Parameters.Add(parambi3)

        parambi4 = New SqlParameter("@bi4", SqlDbType.Money)
        parambi4.Value = bi4
        Comando.Parameters.Add(parambi4)

        parambi5 = New SqlParameter("@bi5", SqlDbType.Money)
        parambi5.Value = bi5
        Comando.Parameters.Add(parambi5)

        parambi6 = New SqlParameter("@bi6", SqlDbType.Money)
        parambi6.Value = bi6
        Comando.Parameters.Add(parambi6)

        parambi7 = New SqlParameter("@bi7", SqlDbType.Money)
        parambi7.Value = bi7
        Comando.Parameters.Add(parambi7)

        pariva1 = New SqlParameter("@iva1", SqlDbType.Money)
        pariva1.Value = iva1
        Comando.Parameters.Add(pariva1)

        pariva2 = New SqlParameter("@iva2", SqlDbType.Money)
        pariva2.Value = iva2
        Comando.Parameters.Add(pariva2)

        pariva3 = New SqlParameter("@iva3", SqlDbType.Money)
        pariva3.Value = iva3
        Comando.Parameters.Add(pariva3)

        pariva4 = New SqlParameter("@iva4", SqlDbType.Money)
        pariva4.Value = iva4
        Comando.Parameters.Add(pariva4)

        pariva5 = New SqlParameter("@iva5", SqlDbType.Money)
        pariva5.Value = iva5
        Comando.Parameters.Add(pariva5)

        pariva6 = New SqlParameter("@iva6", SqlDbType.Money)
        pariva6.Value = iva6
        Comando.Parameters.Add(pariva6)

        pariva7 = New SqlParameter("@iva7", SqlDbType.Money)
        pariva7.Value = iva7
        Comando.Parameters.Add(pariva7)

        parirq1 = New SqlParameter("@irq1", SqlDbType.Money)
        parirq1.Value = irq1
        Comando.Parameters.Add(parirq1)

        parirq2 = New SqlParameter("@irq2", SqlDbType.Money)
        parirq2.Value = irq2
        Comando.Parameters.Add(parirq2)

        parirq3 = New SqlParameter("@irq3", SqlDbType.Money)
        parirq3.Value = irq3
        Comando.Parameters.Add(parirq3)

        parirq4 = New SqlParameter("@irq4", SqlDbType.Money)
        parirq4.Value = irq4
        Comando.Parameters.Add(parirq4)

        parirq5 = New SqlParameter("@irq5", SqlDbType.Money)
        parirq5.Value = irq5
        Comando.Parameters.Add(parirq5)

        parirq6 = New SqlParameter("@irq6", SqlDbType.Money)
        parirq6.Value = irq6
        Comando.Parameters.Add(parirq6)

        parirq7 = New SqlParameter("@irq7", SqlDbType.Money)
        parirq7.Value = irq7
        Comando.Parameters.Add(parirq7)

        parirpf1 = New SqlParameter("@irpf1", SqlDbType.Money)
        parirpf1.Value = irpf1
        Comando.Parameters.Add(parirpf1)

        parirpf2 = New SqlParameter("@irpf2", SqlDbType.Money)
        parirpf2.Value = irpf2
        Comando.Parameters.Add(parirpf2)

        parirpf3 = New SqlParameter("@irpf3", SqlDbType.Money)
        parirpf3.Value = irpf3
        Comando.Parameters.Add(parirpf3)

        parirpf4 = New SqlParameter("@irpf4", SqlDbType.Money)
        parirpf4.Value = irpf4
        Comando.Parameters.Add(parirpf4)

        parirpf5 = New SqlParameter("@irpf5", SqlDbType.Money)
        parirpf5.Value = irpf5
        Comando.Parameters.Add(parirpf5)

        parirpf6 = New SqlParameter("@irpf6", SqlDbType.Money)
        parirpf6.Value = irpf6
        Comando.Parameters.Add(parirpf6)

        parirpf7 = New SqlParameter("@irpf7", SqlDbType.Money)
        parirpf7.Value = irpf7
        Comando.Parameters.Add(parirpf7)

        ' asunto and personacontacto go as NVarChar and are sized from the text passed.
        paramasunto = New SqlParameter("@asunto", SqlDbType.NVarChar)
        paramasunto.Value = asunto
        Comando.Parameters.Add(paramasunto)

        parampersonacontacto = New SqlParameter("@personacontacto", SqlDbType.NVarChar)
        parampersonacontacto.Value = personacontacto
        Comando.Parameters.Add(parampersonacontacto)

        ' The start and end dates both default to 1/1/2000 and are not compared with each other
        ' before sending.
        paramfeccomienzo = New SqlParameter("@feccomienzo", SqlDbType.DateTime)
        paramfeccomienzo.Value = feccomienzo
        Comando.Parameters.Add(paramfeccomienzo)

        paramfecfinalizacion = New SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        paramfecfinalizacion.Value = fecfinalizacion
        Comando.Parameters.Add(paramfecfinalizacion)

        ' estado is sent as a plain Int with no range check. Its default of 0 reaches the
        ' procedure as 0.
        paramestado = New SqlParameter("@estado", SqlDbType.Int)
        paramestado.Value = estado
        Comando.Parameters.Add(paramestado)

        paramfectope = New SqlParameter("@fectope", SqlDbType.DateTime)
        paramfectope.Value = fectope
        Comando.Parameters.Add(paramfectope)

        ' idusuario defaults to 0 like the other ids. Nothing here fills it from the running
        ' session.
        paramidusuario = New SqlParameter("@idusuario", SqlDbType.Int)
        paramidusuario.Value = idusuario
        Comando.Parameters.Add(paramidusuario)

        ' idproveedor is an Integer sent as Decimal, matching the way idcliente is sent.
        paramidproveedor = New SqlParameter("@idproveedor", SqlDbType.Decimal)
        paramidproveedor.Value = idproveedor
        Comando.Parameters.Add(paramidproveedor)

        paramidserviciocontratado = New SqlParameter("@idserviciocontratado", SqlDbType.Int)
        paramidserviciocontratado.Value = idserviciocontratado
        Comando.Parameters.Add(paramidserviciocontratado)

        paramidportes = New SqlParameter("@idportes", SqlDbType.Int)
        paramidportes.Value = idportes
        Comando.Parameters.Add(paramidportes)

        paramidcde = New SqlParameter("@idcde", SqlDbType.Int)
        paramidcde.Value = idcde
        Comando.Parameters.Add(paramidcde)

        ' idreembolso goes as Int. Its default of 0 is sent as a value, not NULL.
        paramidreembolso = New SqlParameter("@idreembolso", SqlDbType.Int)
        paramidreembolso.Value = idreembolso
        Comando.Parameters.Add(paramidreembolso)

        ' copia and fechacopia are not linked here. copia may be False with a real fechacopia, or
        ' True while fechacopia stays at 1/1/2000.
        paramcopia = New SqlParameter("@copia", SqlDbType.Bit)
        paramcopia.Value = copia
        Comando.Parameters.Add(paramcopia)

        paramfechacopia = New SqlParameter("@fechacopia", SqlDbType.DateTime)
        paramfechacopia.Value = fechacopia
        Comando.Parameters.Add(paramfechacopia)

        ' A ReturnValue parameter is filled by the server with the integer from the procedure's
        ' RETURN statement, or with 0 if the procedure ends without one. The name given here only
        ' serves to find it again below, so both strings must stay identical.
        ParamId = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' Without this direction the parameter would be sent as an input named @RETURN_VALUE. The
        ' procedure does not declare that name, so the call would fail.
        ParamId.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ParamId)

        Try
            ' ExecuteNonQuery runs the procedure and discards any result sets it produces. The
            ' return-value parameter is filled only after this call completes.
            Comando.ExecuteNonQuery()
            ' The value is read back by the same name used when it was added, and CInt converts
            ' the boxed Integer. For example, a procedure ending in RETURN 1532 gives 1532 here.
            ' If ExecuteNonQuery throws, this line is skipped and the exception reaches the caller
            ' after the Finally block runs.
            NuevoValor = CInt(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            'Liberamos recursos
            Comando.Dispose()
            ' This runs whether the procedure succeeded or failed, so the connection opened above
            ' is closed on both paths. When pooling is enabled, Close returns the physical
            ' connection to the pool.
            Conexion.Close()
        End Try

        ' Returns whatever the procedure returned, without interpretation. A caller that expects
        ' the new record's number depends on the procedure returning it, and receives 0 if the
        ' procedure returns nothing.
        Return NuevoValor
    End Function


End Class
End Namespace
