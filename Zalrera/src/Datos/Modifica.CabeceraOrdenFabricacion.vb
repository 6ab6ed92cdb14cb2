' Sends every header value of one production-order record to the SQL Server stored procedure
' dbo.gestion_ActualizaOrdenFabricacionC and hands back that procedure's integer return value. The
' single method opens its own connection from the string it is given. It then builds a
' stored-procedure command with one typed parameter per argument, plus a return-value parameter.
' It runs the command, reads the return value, and finally disposes the command and closes the
' connection. Nothing is kept between calls, so each call stands alone. What the procedure does
' with the values is decided on the server, not here.
Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' Passes each argument through unchanged; no value is checked, computed or defaulted in this
    ''' method except the optional ones in the signature. The result is the procedure's RETURN value
    ''' converted with CShort and then widened to Integer: a return of 3 comes back as 3. A return
    ''' value outside the Int16 range would make CShort throw OverflowException, and that happens
    ''' after the procedure has already run. Date arguments map to SqlDbType.DateTime, so they must
    ''' fall in that type's range (year 1753 onward); an uninitialized Date (year 1) is rejected
    ''' when the command executes.
    ''' </summary>
    Public Function ActualizaOrdenFabricacion1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Seriealbaran As String, ByVal Numeroalbaran As Integer, ByVal Seriefactura As String, ByVal Numerofactura As Integer, ByVal idcliente As Integer, ByVal Dto As Double, ByVal Dtopp As Double, ByVal Idfpago As Integer, ByVal Fecha As Date, ByVal Entregado As Double, ByVal Observaciones As String, ByVal Facturado As Boolean, ByVal Contabilizado As Boolean, ByVal pagado As Boolean, ByVal Naturaleza As String, ByVal Idcuenta As String, ByVal Idcuentaabono As String, ByVal Iva As Integer, ByVal Bultos As Integer, ByVal Idagente1 As Integer, ByVal Comision1 As Double, ByVal Idagente2 As Integer, ByVal Comision2 As Double, ByVal Idmoneda As Integer, ByVal Kilos As Double, ByVal Completo As Boolean, ByVal idzona As Integer, ByVal Idrepartidor As Integer, ByVal Aceptado As Boolean, ByVal Portes As Double, ByVal Suplidos As Double, ByVal Pverde As Boolean, ByVal Reqfinanciero As Double, ByVal Fecsalida As Date, ByVal Idtipoportes As Integer, ByVal Idtransporte As Integer, ByVal Expedicion As String, ByVal tracking As String, ByVal fecprevistasalida As Date, ByVal idcodigoespecia As Integer, ByVal fecprevisto As Date, ByVal caja As Integer, ByVal feccontable As Date, ByVal idincidencias As Integer, ByVal fecservicio As Date, ByVal fecvisita As Date, ByVal liqcomision1 As Boolean, ByVal liqcomision2 As Boolean, ByVal idtecnico As Integer, ByVal fecreparacion As Date, ByVal bi1 As Double, ByVal bi2 As Double, ByVal bi3 As Double, ByVal bi4 As Double, ByVal bi5 As Double, ByVal bi6 As Double, ByVal bi7 As Double, ByVal iva1 As Double, ByVal iva2 As Double, ByVal iva3 As Double, ByVal iva4 As Double, ByVal iva5 As Double, ByVal iva6 As Double, ByVal iva7 As Double, ByVal irq1 As Double, ByVal irq2 As Double, ByVal irq3 As Double, ByVal irq4 As Double, ByVal irq5 As Double, ByVal irq6 As Double, ByVal irq7 As Double, ByVal irpf1 As Double, ByVal irpf2 As Double, ByVal irpf3 As Double, ByVal irpf4 As Double, ByVal irpf5 As Double, ByVal irpf6 As Double, ByVal irpf7 As Double, ByVal asunto As String, ByVal personacontacto As String, ByVal feccomienzo As Date, ByVal fecfinalizacion As Date, ByVal estado As Integer, ByVal fectope As Date, ByVal idusuario As Integer, Optional ByVal idproveedor As Integer = 0, Optional ByVal idserviciocontratado As Integer = 0, Optional ByVal idportes As Integer = 0, Optional ByVal idcde As Integer = 0, Optional ByVal idreembolso As Integer = 0, Optional ByVal copia As Boolean = False, Optional ByVal fechacopia As Date = #1/1/2000#) As Integer

        ' A new connection object is made on every call, and no field of the class is used.
        ' Repeated calls with the same connection string can reuse pooled physical connections.
        Dim cnn As New SqlClient.SqlConnection(CadenaConexion)
        Try
            ' A freshly constructed SqlConnection starts in the Closed state, so in this method
            ' the check always leads to Open being called.
            If cnn.State <> ConnectionState.Open Then
                cnn.Open()
            End If
        Catch ex As SqlClient.SqlException
            ' Only SqlException is caught here, so the user sees the server's message for login or
            ' network failures while opening. Other exception types reach the caller without any
            ' message box.
            MessageBox.Show(ex.Message)
            ' A bare Throw rethrows the same exception with its original stack trace, so the
            ' caller still has to handle the failure after the message box is dismissed.
            Throw
        End Try

        ' The command starts with no connection and no text; both are filled in inside the With
        ' block below before any parameter is added.
        Dim sc As New SqlClient.SqlCommand

        ' One variable is declared per stored-procedure parameter, plus retval for the return
        ' value. Each is only assigned inside the With block, so adding a new procedure argument
        ' means declaring it here, creating and adding it below, and extending the signature.
        Dim pEjercicio As SqlClient.SqlParameter
        Dim pIdcentro As SqlClient.SqlParameter
        Dim pSerie As SqlClient.SqlParameter
        Dim pNumero As SqlClient.SqlParameter
        Dim pSeriealbaran As SqlClient.SqlParameter
        Dim pNumeroalbaran As SqlClient.SqlParameter
        Dim pSeriefactura As SqlClient.SqlParameter
        Dim pNumerofactura As SqlClient.SqlParameter
        Dim pIdcliente As SqlClient.SqlParameter
        Dim pDto As SqlClient.SqlParameter
        Dim pDtopp As SqlClient.SqlParameter
        Dim pIdfpago As SqlClient.SqlParameter
        Dim pFecha As SqlClient.SqlParameter
        Dim pEntregado As SqlClient.SqlParameter
        Dim pObservaciones As SqlClient.SqlParameter
        Dim pFacturado As SqlClient.SqlParameter
        Dim pContabilizado As SqlClient.SqlParameter
        Dim pPagado As SqlClient.SqlParameter
        Dim pNaturaleza As SqlClient.SqlParameter
        Dim pIdcuenta As SqlClient.SqlParameter
        Dim pIdcuentaabono As SqlClient.SqlParameter
        Dim pIva As SqlClient.SqlParameter
        Dim pBultos As SqlClient.SqlParameter
        Dim pIdagente1 As SqlClient.SqlParameter
        Dim pComision1 As SqlClient.SqlParameter
        Dim pIdagente2 As SqlClient.SqlParameter
        Dim pComision2 As SqlClient.SqlParameter
        Dim pIdmoneda As SqlClient.SqlParameter
        Dim pKilos As SqlClient.SqlParameter
        Dim pCompleto As SqlClient.SqlParameter
        Dim pIdzona As SqlClient.SqlParameter
        Dim pIdrepartidor As SqlClient.SqlParameter
        Dim pAceptado As SqlClient.SqlParameter
        Dim pPortes As SqlClient.SqlParameter
        Dim pSuplidos As SqlClient.SqlParameter
        Dim pPverde As SqlClient.SqlParameter
        Dim pReqfinanciero As SqlClient.SqlParameter
        Dim pFecsalida As SqlClient.SqlParameter
        Dim pIdtipoportes As SqlClient.SqlParameter
        Dim pIdtransporte As SqlClient.SqlParameter
        Dim pExpedicion As SqlClient.SqlParameter
        Dim pTracking As SqlClient.SqlParameter
        Dim pFecprevistasalida As SqlClient.SqlParameter
        Dim pIdcodigoespecia As SqlClient.SqlParameter
        Dim pFecprevisto As SqlClient.SqlParameter
        Dim pCaja As SqlClient.SqlParameter
        Dim pFeccontable As SqlClient.SqlParameter
        Dim pIdincidencia As SqlClient.SqlParameter
        Dim pFecservicio As SqlClient.SqlParameter
        Dim pFecvisita As SqlClient.SqlParameter
        Dim pLiqcomision1 As SqlClient.SqlParameter
        Dim pLiqcomision2 As SqlClient.SqlParameter
        Dim pIdtecnico As SqlClient.SqlParameter
        Dim pFecreparacion As SqlClient.SqlParameter
        Dim pBi1 As SqlClient.SqlParameter
        Dim pBi2 As SqlClient.SqlParameter
        Dim pBi3 As SqlClient.SqlParameter
        Dim pBi4 As SqlClient.SqlParameter
        Dim pBi5 As SqlClient.SqlParameter
        Dim pBi6 As SqlClient.SqlParameter
        Dim pBi7 As SqlClient.SqlParameter
        Dim pIva1 As SqlClient.SqlParameter
        Dim pIva2 As SqlClient.SqlParameter
        Dim pIva3 As SqlClient.SqlParameter
        Dim pIva4 As SqlClient.SqlParameter
        Dim pIva5 As SqlClient.SqlParameter
        Dim pIva6 As SqlClient.SqlParameter
        Dim pIva7 As SqlClient.SqlParameter
        Dim pIrq1 As SqlClient.SqlParameter
        Dim pIrq2 As SqlClient.SqlParameter
        Dim pIrq3 As SqlClient.SqlParameter
        Dim pIrq4 As SqlClient.SqlParameter
        Dim pIrq5 As SqlClient.SqlParameter
        Dim pIrq6 As SqlClient.SqlParameter
        Dim pIrq7 As SqlClient.SqlParameter
        Dim pIrpf1 As SqlClient.SqlParameter
        Dim pIrpf2 As SqlClient.SqlParameter
        Dim pIrpf3 As SqlClient.SqlParameter
        Dim pIrpf4 As SqlClient.SqlParameter
        Dim pIrpf5 As SqlClient.SqlParameter
        Dim pIrpf6 As SqlClient.SqlParameter
        Dim pIrpf7 As SqlClient.SqlParameter
        Dim pAsunto As SqlClient.SqlParameter
        Dim pPersonacontacto As SqlClient.SqlParameter
        Dim pFeccomienzo As SqlClient.SqlParameter
        Dim pFecfinalizacion As SqlClient.SqlParameter
        Dim pEstado As SqlClient.SqlParameter
        Dim pFectope As SqlClient.SqlParameter
        Dim pIdusuario As SqlClient.SqlParameter
        Dim pIdproveedor As SqlClient.SqlParameter
        Dim pIdserviciocontratado As SqlClient.SqlParameter
        Dim pIdportes As SqlClient.SqlParameter
        Dim pIdcde As SqlClient.SqlParameter
        Dim pIdreembolso As SqlClient.SqlParameter
        Dim pCopia As SqlClient.SqlParameter
        Dim pFechacopia As SqlClient.SqlParameter
        Dim retval As SqlClient.SqlParameter


        ' Everything from here to the end of the method configures and runs the same command
        ' object sc.
        With sc
            .Connection = cnn
            .CommandText = "dbo.gestion_ActualizaOrdenFabricacionC"
            ' With CommandType.StoredProcedure, SqlClient passes parameters to the procedure by
            ' name. The names below must therefore match the procedure's declared parameters,
            ' while the order in which they are added does not decide which value goes where.
            .CommandType = CommandType.StoredProcedure

            pEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
            pEjercicio.Value = Ejercicio
            .Parameters.Add(pEjercicio)

            ' The argument is called Centro, but it is sent under the name @Idcentro; the
            ' procedure sees only the parameter name.
            pIdcentro = New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
            pIdcentro.Value = Centro
            .Parameters.Add(pIdcentro)

            ' No Size is set on this Char parameter, so SqlClient takes the length from the string
            ' value at execution time. A Nothing string leaves the parameter with no value, so SQL
            ' Server uses the procedure's default for it or raises an error if it has none.
            pSerie = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
            pSerie.Value = Serie
            .Parameters.Add(pSerie)

            ' The Integer argument is sent as Decimal without Precision or Scale; SqlClient
            ' converts the whole number, so 1024 arrives as the decimal 1024.
            pNumero = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
            pNumero.Value = Numero
            .Parameters.Add(pNumero)

            pSeriealbaran = New SqlClient.SqlParameter("@Seriealbaran", SqlDbType.Char)
            pSeriealbaran.Value = Seriealbaran
            .Parameters.Add(pSeriealbaran)

            pNumeroalbaran = New SqlClient.SqlParameter("@Numeroalbaran", SqlDbType.Decimal)
            pNumeroalbaran.Value = Numeroalbaran
            .Parameters.Add(pNumeroalbaran)

            pSeriefactura = New SqlClient.SqlParameter("@Seriefactura", SqlDbType.Char)
            pSeriefactura.Value = Seriefactura
            .Parameters.Add(pSeriefactura)

            pNumerofactura = New SqlClient.SqlParameter("@Numerofactura", SqlDbType.Decimal)
            pNumerofactura.Value = Numerofactura
            .Parameters.Add(pNumerofactura)

            ' The customer identifier is also typed Decimal rather than Int, like the document
            ' numbers above it, even though the method receives it as Integer.
            pIdcliente = New SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
            pIdcliente.Value = idcliente
            .Parameters.Add(pIdcliente)

            ' Double arguments go as SqlDbType.Float, which keeps the full double precision,
            ' unlike the Money parameters further down.
            pDto = New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
            pDto.Value = Dto
            .Parameters.Add(pDto)

            pDtopp = New SqlClient.SqlParameter("@Dtopp", SqlDbType.Float)
            pDtopp.Value = Dtopp
            .Parameters.Add(pDtopp)

            pIdfpago = New SqlClient.SqlParameter("@Idfpago", SqlDbType.Int)
            pIdfpago.Value = Idfpago
            .Parameters.Add(pIdfpago)

            pFecha = New SqlClient.SqlParameter("@Fecha", SqlDbType.DateTime)
            pFecha.Value = Fecha
            .Parameters.Add(pFecha)

            ' Money keeps at most four decimal places, so a Double with more decimals than that
            ' cannot arrive exactly as passed. Every later Money parameter, including the bi, iva,
            ' irq and irpf groups, follows the same rule.
            pEntregado = New SqlClient.SqlParameter("@Entregado", SqlDbType.Money)
            pEntregado.Value = Entregado
            .Parameters.Add(pEntregado)

            ' NVarChar without a Size takes its length from the value, so long observation texts
            ' are sent whole; any limit is set by the procedure's own parameter declaration.
            pObservaciones = New SqlClient.SqlParameter("@Observaciones", SqlDbType.NVarChar)
            pObservaciones.Value = Observaciones
            .Parameters.Add(pObservaciones)

            ' Boolean values go as Bit: True arrives as 1 and False as 0.
            pFacturado = New SqlClient.SqlParameter("@Facturado", SqlDbType.Bit)
            pFacturado.Value = Facturado
            .Parameters.Add(pFacturado)

            pContabilizado = New SqlClient.SqlParameter("@Contabilizado", SqlDbType.Bit)
            pContabilizado.Value = Contabilizado
            .Parameters.Add(pContabilizado)

            pPagado = New SqlClient.SqlParameter("@Pagado", SqlDbType.Bit)
            pPagado.Value = pagado
            .Parameters.Add(pPagado)

            pNaturaleza = New SqlClient.SqlParameter("@Naturaleza", SqlDbType.NVarChar)
            pNaturaleza.Value = Naturaleza
            .Parameters.Add(pNaturaleza)

            ' Account codes are passed as String through Char parameters; like the series fields,
            ' their length comes from the value because no Size is given.
            pIdcuenta = New SqlClient.SqlParameter("@Idcuenta", SqlDbType.Char)
            pIdcuenta.Value = Idcuenta
            .Parameters.Add(pIdcuenta)

            pIdcuentaabono = New SqlClient.SqlParameter("@Idcuentaabono", SqlDbType.Char)
            pIdcuentaabono.Value = Idcuentaabono
            .Parameters.Add(pIdcuentaabono)

            pIva = New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
            pIva.Value = Iva
            .Parameters.Add(pIva)

            ' Bultos is an Integer argument sent as Decimal, the same as the numbering fields.
            pBultos = New SqlClient.SqlParameter("@Bultos", SqlDbType.Decimal)
            pBultos.Value = Bultos
            .Parameters.Add(pBultos)

            pIdagente1 = New SqlClient.SqlParameter("@Idagente1", SqlDbType.Int)
            pIdagente1.Value = Idagente1
            .Parameters.Add(pIdagente1)

            pComision1 = New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
            pComision1.Value = Comision1
            .Parameters.Add(pComision1)

            pIdagente2 = New SqlClient.SqlParameter("@Idagente2", SqlDbType.Int)
            pIdagente2.Value = Idagente2
            .Parameters.Add(pIdagente2)

            pComision2 = New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
            pComision2.Value = Comision2
            .Parameters.Add(pComision2)

            pIdmoneda = New SqlClient.SqlParameter("@Idmoneda", SqlDbType.Int)
            pIdmoneda.Value = Idmoneda
            .Parameters.Add(pIdmoneda)

            pKilos = New SqlClient.SqlParameter("@Kilos", SqlDbType.Float)
            pKilos.Value = Kilos
            .Parameters.Add(pKilos)

            pCompleto = New SqlClient.SqlParameter("@Completo", SqlDbType.Bit)
            pCompleto.Value = Completo
            .Parameters.Add(pCompleto)

            pIdzona = New SqlClient.SqlParameter("@Idzona", SqlDbType.Int)
            pIdzona.Value = idzona
            .Parameters.Add(pIdzona)

            pIdrepartidor = New SqlClient.SqlParameter("@Idrepartidor", SqlDbType.Int)
            pIdrepartidor.Value = Idrepartidor
            .Parameters.Add(pIdrepartidor)

            pAceptado = New SqlClient.SqlParameter("@Aceptado", SqlDbType.Bit)
            pAceptado.Value = Aceptado
            .Parameters.Add(pAceptado)

            pPortes = New SqlClient.SqlParameter("@Portes", SqlDbType.Money)
            pPortes.Value = Portes
            .Parameters.Add(pPortes)

            pSuplidos = New SqlClient.SqlParameter("@Suplidos", SqlDbType.Money)
            pSuplidos.Value = Suplidos
            .Parameters.Add(pSuplidos)

            pPverde = New SqlClient.SqlParameter("@Pverde", SqlDbType.Bit)
            pPverde.Value = Pverde
            .Parameters.Add(pPverde)

            pReqfinanciero = New SqlClient.SqlParameter("@Reqfinanciero", SqlDbType.Float)
            pReqfinanciero.Value = Reqfinanciero
            .Parameters.Add(pReqfinanciero)

            ' From here on the blocks are not separated by blank lines, but each one still follows
            ' the same create, assign and add pattern.
            pFecsalida = New SqlClient.SqlParameter("@Fecsalida", SqlDbType.DateTime)
            pFecsalida.Value = Fecsalida
            .Parameters.Add(pFecsalida)
            pIdtipoportes = New SqlClient.SqlParameter("@Idtipoportes", SqlDbType.Int)
            pIdtipoportes.Value = Idtipoportes
            .Parameters.Add(pIdtipoportes)
            pIdtransporte = New SqlClient.SqlParameter("@Idtransporte", SqlDbType.Int)
            pIdtransporte.Value = Idtransporte
            .Parameters.Add(pIdtransporte)
            ' Parameter names from here on are written in lower case, as in @expedicion; they must
            ' still match the procedure's parameter names exactly as the server compares them.
            pExpedicion = New SqlClient.SqlParameter("@expedicion", SqlDbType.Char)
            pExpedicion.Value = Expedicion
            .Parameters.Add(pExpedicion)
            pTracking = New SqlClient.SqlParameter("@tracking", SqlDbType.Char)
            pTracking.Value = tracking
            .Parameters.Add(pTracking)
            pFecprevistasalida = New SqlClient.SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
            pFecprevistasalida.Value = fecprevistasalida
            .Parameters.Add(pFecprevistasalida)
            pIdcodigoespecia = New SqlClient.SqlParameter("@idcodigoespecia", SqlDbType.Int)
            pIdcodigoespecia.Value = idcodigoespecia
            .Parameters.Add(pIdcodigoespecia)
            pFecprevisto = New SqlClient.SqlParameter("@fecprevisto", SqlDbType.DateTime)
            pFecprevisto.Value = fecprevisto
            .Parameters.Add(pFecprevisto)
            pCaja = New SqlClient.SqlParameter("@caja", SqlDbType.Int)
            pCaja.Value = caja
            .Parameters.Add(pCaja)
            pFeccontable = New SqlClient.SqlParameter("@feccontable", SqlDbType.DateTime)
            pFeccontable.Value = feccontable
            .Parameters.Add(pFeccontable)
            ' The local variable is pIdincidencia, but the parameter is sent as @idincidencias
            ' with the idincidencias argument; only the quoted name matters to the procedure.
            pIdincidencia = New SqlClient.SqlParameter("@idincidencias", SqlDbType.Int)
            pIdincidencia.Value = idincidencias
            .Parameters.Add(pIdincidencia)
            pFecservicio = New SqlClient.SqlParameter("@fecservicio", SqlDbType.DateTime)
            pFecservicio.Value = fecservicio
            .Parameters.Add(pFecservicio)
            pFecvisita = New SqlClient.SqlParameter("@fecvisita", SqlDbType.DateTime)
            pFecvisita.Value = fecvisita
            .Parameters.Add(pFecvisita)
            pLiqcomision1 = New SqlClient.SqlParameter("@liqcomision1", SqlDbType.Bit)
            pLiqcomision1.Value = liqcomision1
            .Parameters.Add(pLiqcomision1)
            pLiqcomision2 = New SqlClient.SqlParameter("@liqcomision2", SqlDbType.Bit)
            pLiqcomision2.Value = liqcomision2
            .Parameters.Add(pLiqcomision2)
            pIdtecnico = New SqlClient.SqlParameter("@idtecnico", SqlDbType.Int)
            pIdtecnico.Value = idtecnico
            .Parameters.Add(pIdtecnico)
            pFecreparacion = New SqlClient.SqlParameter("@fecreparacion", SqlDbType.DateTime)
            pFecreparacion.Value = fecreparacion
            .Parameters.Add(pFecreparacion)
            ' The bi, iva, irq and irpf values come as four groups of seven numbered slots each.
            ' Each slot n is sent under the matching numbered name, for example bi3 as @bi3, all
            ' typed Money.
            pBi1 = New SqlClient.SqlParameter("@bi1", SqlDbType.Money)
            pBi1.Value = bi1
            .Parameters.Add(pBi1)

            pBi2 = New SqlClient.SqlParameter("@bi2", SqlDbType.Money)
            pBi2.Value = bi2
            .Parameters.Add(pBi2)

            pBi3 = New SqlClient.SqlParameter("@bi3", SqlDbType.Money)
            pBi3.Value = bi3
            .Parameters.Add(pBi3)

            pBi4 = New SqlClient.SqlParameter("@bi4", SqlDbType.Money)
            pBi4.Value = bi4
            .Parameters.Add(pBi4)

            pBi5 = New SqlClient.SqlParameter("@bi5", SqlDbType.Money)
            pBi5.Value = bi5
            .Parameters.Add(pBi5)

            pBi6 = New SqlClient.SqlParameter("@bi6", SqlDbType.Money)
            pBi6.Value = bi6
            .Parameters.Add(pBi6)

            pBi7 = New SqlClient.SqlParameter("@bi7", SqlDbType.Money)
            pBi7.Value = bi7
            .Parameters.Add(pBi7)

            ' Slot numbers pair only by name; this method never relates iva1 to bi1 or checks any
            ' totals between the groups.
            pIva1 = New SqlClient.SqlParameter("@iva1", SqlDbType.Money)
            pIva1.Value = iva1
            .Parameters.Add(pIva1)

            pIva2 = New SqlClient.SqlParameter("@iva2", SqlDbType.Money)
            pIva2.Value = iva2
            .Parameters.Add(pIva2)

            pIva3 = New SqlClient.SqlParameter("@iva3", SqlDbType.Money)
            pIva3.Value = iva3
            .Parameters.Add(pIva3)

            pIva4 = New SqlClient.SqlParameter("@iva4", SqlDbType.Money)
            pIva4.Value = iva4
            .Parameters.Add(pIva4)

            pIva5 = New SqlClient.SqlParameter("@iva5", SqlDbType.Money)
            pIva5.Value = iva5
            .Parameters.Add(pIva5)

            pIva6 = New SqlClient.SqlParameter("@iva6", SqlDbType.Money)
            pIva6.Value = iva6
            .Parameters.Add(pIva6)

            pIva7 = New SqlClient.SqlParameter("@iva7", SqlDbType.Money)
            pIva7.Value = iva7
            .Parameters.Add(pIva7)

            ' The irq group uses the same seven-slot, Money-typed pattern as the groups before it.
            pIrq1 = New SqlClient.SqlParameter("@irq1", SqlDbType.Money)
            pIrq1.Value = irq1
            .Parameters.Add(pIrq1)

            pIrq2 = New SqlClient.SqlParameter("@irq2", SqlDbType.Money)
            pIrq2.Value = irq2
            .Parameters.Add(pIrq2)

            pIrq3 = New SqlClient.SqlParameter("@irq3", SqlDbType.Money)
            pIrq3.Value = irq3
            .Parameters.Add(pIrq3)
            pIrq4 = New SqlClient.SqlParameter("@irq4", SqlDbType.Money)
            pIrq4.Value = irq4
            .Parameters.Add(pIrq4)
            pIrq5 = New SqlClient.SqlParameter("@irq5", SqlDbType.Money)
            pIrq5.Value = irq5
            .Parameters.Add(pIrq5)
            pIrq6 = New SqlClient.SqlParameter("@irq6", SqlDbType.Money)
            pIrq6.Value = irq6
            .Parameters.Add(pIrq6)
            pIrq7 = New SqlClient.SqlParameter("@irq7", SqlDbType.Money)
            pIrq7.Value = irq7
            .Parameters.Add(pIrq7)
            ' The irpf group is the last of the four numbered groups and uses the same seven-slot
            ' pattern.
            pIrpf1 = New SqlClient.SqlParameter("@irpf1", SqlDbType.Money)
            pIrpf1.Value = irpf1
            .Parameters.Add(pIrpf1)
            pIrpf2 = New SqlClient.SqlParameter("@irpf2", SqlDbType.Money)
            pIrpf2.Value = irpf2
            .Parameters.Add(pIrpf2)
            pIrpf3 = New SqlClient.SqlParameter("@irpf3", SqlDbType.Money)
            pIrpf3.Value = irpf3
            .Parameters.Add(pIrpf3)
            pIrpf4 = New SqlClient.SqlParameter("@irpf4", SqlDbType.Money)
            pIrpf4.Value = irpf4
            .Parameters.Add(pIrpf4)
            pIrpf5 = New SqlClient.SqlParameter("@irpf5", SqlDbType.Money)
            pIrpf5.Value = irpf5
            .Parameters.Add(pIrpf5)
            pIrpf6 = New SqlClient.SqlParameter("@irpf6", SqlDbType.Money)
            pIrpf6.Value = irpf6
            .Parameters.Add(pIrpf6)
            pIrpf7 = New SqlClient.SqlParameter("@irpf7", SqlDbType.Money)
            pIrpf7.Value = irpf7
            .Parameters.Add(pIrpf7)

            ' Both free-text fields use NVarChar with the length taken from the value; a Nothing
            ' string here behaves like the Char case above.
            pAsunto = New SqlClient.SqlParameter("@asunto", SqlDbType.NVarChar)
            pAsunto.Value = asunto
            .Parameters.Add(pAsunto)
            pPersonacontacto = New SqlClient.SqlParameter("@personacontacto", SqlDbType.NVarChar)
            pPersonacontacto.Value = personacontacto
            .Parameters.Add(pPersonacontacto)
            pFeccomienzo = New SqlClient.SqlParameter("@feccomienzo", SqlDbType.DateTime)
            pFeccomienzo.Value = feccomienzo
            .Parameters.Add(pFeccomienzo)
            pFecfinalizacion = New SqlClient.SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
            pFecfinalizacion.Value = fecfinalizacion
            .Parameters.Add(pFecfinalizacion)
            pEstado = New SqlClient.SqlParameter("@estado", SqlDbType.Int)
            pEstado.Value = estado
            .Parameters.Add(pEstado)
            pFectope = New SqlClient.SqlParameter("@fectope", SqlDbType.DateTime)
            pFectope.Value = fectope
            .Parameters.Add(pFectope)
            ' idusuario is the last required argument; every parameter after it comes from an
            ' Optional argument in the signature.
            pIdusuario = New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
            pIdusuario.Value = idusuario
            .Parameters.Add(pIdusuario)
            ' When the caller omits the optional arguments, their defaults go to the procedure as
            ' real values, not DBNull. idproveedor becomes Decimal 0, and the other optional
            ' identifiers become Int 0.
            pIdproveedor = New SqlClient.SqlParameter("@idproveedor", SqlDbType.Decimal)
            pIdproveedor.Value = idproveedor
            .Parameters.Add(pIdproveedor)
            pIdserviciocontratado = New SqlClient.SqlParameter("@idserviciocontratado", SqlDbType.Int)
            pIdserviciocontratado.Value = idserviciocontratado
            .Parameters.Add(pIdserviciocontratado)
            pIdportes = New SqlClient.SqlParameter("@idportes", SqlDbType.Int)
            pIdportes.Value = idportes
            .Parameters.Add(pIdportes)
            pIdcde = New SqlClient.SqlParameter("@idcde", SqlDbType.Int)
            pIdcde.Value = idcde
            .Parameters.Add(pIdcde)
            pIdreembolso = New SqlClient.SqlParameter("@idreembolso", SqlDbType.Int)
            pIdreembolso.Value = idreembolso
            .Parameters.Add(pIdreembolso)
            ' copia defaults to False and is sent as Bit 0 when the caller leaves it out.
            pCopia = New SqlClient.SqlParameter("@copia", SqlDbType.Bit)
            pCopia.Value = copia
            .Parameters.Add(pCopia)
            ' When fechacopia is omitted, the fixed default date from the signature is sent as is,
            ' so the procedure always receives a date here and never NULL.
            pFechacopia = New SqlClient.SqlParameter("@fechacopia", SqlDbType.DateTime)
            pFechacopia.Value = fechacopia
            .Parameters.Add(pFechacopia)
            ' The name of a ReturnValue parameter is not matched against the procedure; SqlClient
            ' fills it with the integer from the procedure's RETURN statement. The name is still
            ' used below to read the value back.
            retval = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            retval.Direction = ParameterDirection.ReturnValue
            .Parameters.Add(retval)
            ' The Finally block runs whether ExecuteNonQuery succeeds or throws, so the command is
            ' disposed and the connection released on both paths. Exceptions raised here are not
            ' caught, so unlike the open step above, no message box is shown before they reach the
            ' caller.
            Try
                ' The row count returned by ExecuteNonQuery is discarded; the only result the
                ' caller sees is the procedure's return value.
                .ExecuteNonQuery()
                ' The return value is available only after execution has finished; reading it
                ' before ExecuteNonQuery would give no value. Assigning to the function name sets
                ' the result without leaving the method, so the Finally block still runs before
                ' the function returns.
                ActualizaOrdenFabricacion1 = CShort(.Parameters.Item("@RETURN_VALUE").Value)
            Finally
                ' The command is disposed before the connection is closed; the connection is not
                ' owned by the command, so it still has to be closed and disposed separately.
                sc.Dispose()
                ' Closing hands the connection back to the pool. The result was already set above, so
                ' closing does not change what the caller receives.
                cnn.Close()
                ' Dispose after Close releases the connection object itself. No reference to it is
                ' kept, so it is not reused after this call.
                cnn.Dispose()
            End Try
        End With
    End Function
End Class
End Namespace
