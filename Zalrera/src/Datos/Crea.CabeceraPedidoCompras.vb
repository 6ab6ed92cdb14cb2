' Passes one order header's worth of values to the SQL Server stored procedure
' dbo.gestion_NuevoPedidoCompras1 and returns the integer that the procedure hands back. The
' single function opens its own connection, builds a stored-procedure command, attaches one
' explicitly typed input parameter per argument, then adds a return-value parameter and runs the
' call. Every argument except the first five is optional, so callers fill in only what they know
' and the rest travel as zeros, empty strings, False or the fixed default date. Errors while
' opening are shown to the user and rethrown; errors while executing simply propagate after
' cleanup.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms
Namespace Datos
Partial Public Class Crea
    ''' <summary>
    ''' Returns the procedure's RETURN value converted to Integer. Nothing is validated here: any
    ''' rule about which combinations of values are accepted lives in the procedure. The Date
    ''' defaults matter because SQL DateTime accepts no year before 1753, while an unset VB Date is
    ''' year 1; the fixed default in the signature stays inside that range, so omitted dates can be
    ''' sent without an overflow.
    ''' </summary>
    Public Function NuevoPedidoCompras1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, Optional ByVal Seriealbaran As String = "", Optional ByVal Numeroalbaran As Integer = 0, Optional ByVal Seriefactura As String = "", Optional ByVal Numerofactura As Integer = 0, Optional ByVal idcliente As Integer = 0,
                                      Optional ByVal Dto As Double = 0, Optional ByVal Dtopp As Double = 0, Optional ByVal Idfpago As Integer = 0, Optional ByVal Fecha As Date = #1/1/2000#, Optional ByVal Entregado As Double = 0, Optional ByVal Observaciones As String = "",
                                      Optional ByVal Facturado As Boolean = False, Optional ByVal Contabilizado As Boolean = False, Optional ByVal pagado As Boolean = False, Optional ByVal Naturaleza As String = "", Optional ByVal Idcuenta As String = "",
                                      Optional ByVal Idcuentaabono As String = "", Optional ByVal Iva As Integer = 0, Optional ByVal Bultos As Integer = 0, Optional ByVal Idagente1 As Integer = 0, Optional ByVal Comision1 As Double = 0, Optional ByVal Idagente2 As Integer = 0, Optional ByVal Comision2 As Double = 0, Optional ByVal Idmoneda As Integer = 0, Optional ByVal Kilos As Double = 0,
                                      Optional ByVal Completo As Boolean = False, Optional ByVal idzona As Integer = 0, Optional ByVal Idrepartidor As Integer = 0, Optional ByVal Aceptado As Boolean = False, Optional ByVal Portes As Double = 0, Optional ByVal Suplidos As Double = 0, Optional ByVal Pverde As Boolean = False, Optional ByVal Reqfinanciero As Double = 0,
                                      Optional ByVal Fecsalida As Date = #1/1/2000#, Optional ByVal Idtipoportes As Integer = 0, Optional ByVal Idtransporte As Integer = 0, Optional ByVal Expedicion As String = "", Optional ByVal tracking As String = "",
                                      Optional ByVal fecprevistasalida As Date = #1/1/2000#, Optional ByVal idcodigoespecia As Integer = 0, Optional ByVal fecprevisto As Date = #1/1/2000#, Optional ByVal caja As Integer = 0, Optional ByVal feccontable As Date = #1/1/2000#, Optional ByVal idincidencias As Integer = 0,
                                      Optional ByVal fecservicio As Date = #1/1/2000#, Optional ByVal fecvisita As Date = #1/1/2000#, Optional ByVal liqcomision1 As Boolean = False, Optional ByVal liqcomision2 As Boolean = False, Optional ByVal idtecnico As Integer = 0, Optional ByVal fecreparacion As Date = #1/1/2000#, Optional ByVal bi1 As Double = 0, Optional ByVal bi2 As Double = 0,
                                      Optional ByVal bi3 As Double = 0, Optional ByVal bi4 As Double = 0, Optional ByVal bi5 As Double = 0, Optional ByVal bi6 As Double = 0, Optional ByVal bi7 As Double = 0, Optional ByVal iva1 As Double = 0, Optional ByVal iva2 As Double = 0, Optional ByVal iva3 As Double = 0, Optional ByVal iva4 As Double = 0, Optional ByVal iva5 As Double = 0, Optional ByVal iva6 As Double = 0,
                                      Optional ByVal iva7 As Double = 0, Optional ByVal irq1 As Double = 0, Optional ByVal irq2 As Double = 0, Optional ByVal irq3 As Double = 0, Optional ByVal irq4 As Double = 0, Optional ByVal irq5 As Double = 0, Optional ByVal irq6 As Double = 0, Optional ByVal irq7 As Double = 0, Optional ByVal irpf1 As Double = 0, Optional ByVal irpf2 As Double = 0, Optional ByVal irpf3 As Double = 0, Optional ByVal irpf4 As Double = 0, Optional ByVal irpf5 As Double = 0,
                                      Optional ByVal irpf6 As Double = 0, Optional ByVal irpf7 As Double = 0, Optional ByVal asunto As String = "", Optional ByVal personacontacto As String = "", Optional ByVal feccomienzo As Date = #1/1/2000#, Optional ByVal fecfinalizacion As Date = #1/1/2000#, Optional ByVal estado As Integer = 0, Optional ByVal fectope As Date = #1/1/2000#, Optional ByVal idusuario As Integer = 0, Optional ByVal idproveedor As Integer = 0, Optional ByVal idserviciocontratado As Integer = 0,
                                      Optional ByVal idportes As Integer = 0, Optional ByVal idcde As Integer = 0, Optional ByVal idreembolso As Integer = 0, Optional ByVal copia As Boolean = False, Optional ByVal fechacopia As Date = #1/1/2000#) As Integer

        ' The connection belongs to this call alone and is closed and disposed in the Finally
        ' block at the end, so nothing is shared between calls.
        Dim cn As New SqlConnection(CadenaConexion)

        Try
            ' A freshly created connection is always closed at this point, so in practice Open
            ' always runs; it connects using whatever the connection string supplies.
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            ' Shows the server's error text in a message box before rethrowing, so the caller
            ' still receives the same SqlException and the command below is never built.
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' With CommandType.StoredProcedure, CommandText holds only the procedure name and the
        ' parameters are sent by name rather than spliced into SQL text, so argument values are
        ' never parsed as SQL.
        Dim cms As New SqlCommand
        cms.Connection = cn
        cms.CommandText = "dbo.gestion_NuevoPedidoCompras1"
        cms.CommandType = CommandType.StoredProcedure


        ' Each argument follows the same pattern: a parameter named after the procedure's
        ' parameter with an explicit SqlDbType, its value and then Add. A name that doesn't match
        ' a parameter of the procedure makes the call fail at execution time rather than here.
        Dim pEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        pEjercicio.Value = Ejercicio
        cms.Parameters.Add(pEjercicio)

        Dim pIdcentro As New SqlParameter("@Idcentro", SqlDbType.Int)
        pIdcentro.Value = Centro
        cms.Parameters.Add(pIdcentro)

        ' No Size is set on Char parameters, so the length sent follows the length of the string
        ' passed in.
        Dim pSerie As New SqlParameter("@Serie", SqlDbType.Char)
        pSerie.Value = Serie
        cms.Parameters.Add(pSerie)

        ' An Integer argument is sent as Decimal here; the value is widened, so a number such as
        ' 125 arrives as 125 with no fractional part.
        Dim pNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        pNumero.Value = Numero
        cms.Parameters.Add(pNumero)

        Dim pseriealbaran As New SqlParameter("@Seriealbaran", SqlDbType.Char)
        pseriealbaran.Value = Seriealbaran
        cms.Parameters.Add(pseriealbaran)

        Dim pnumeroalbaran As New SqlParameter("@Numeroalbaran", SqlDbType.Decimal)
        pnumeroalbaran.Value = Numeroalbaran
        cms.Parameters.Add(pnumeroalbaran)

        Dim pSeriefactura As New SqlParameter("@Seriefactura", SqlDbType.Char)
        pSeriefactura.Value = Seriefactura
        cms.Parameters.Add(pSeriefactura)

        Dim pnumerofactura As New SqlParameter("@Numerofactura", SqlDbType.Decimal)
        pnumerofactura.Value = Numerofactura
        cms.Parameters.Add(pnumerofactura)

        Dim pIdcliente As New SqlParameter("@Idcliente", SqlDbType.Decimal)
        pIdcliente.Value = idcliente
        cms.Parameters.Add(pIdcliente)

        Dim pDto As New SqlParameter("@Dto", SqlDbType.Float)
        pDto.Value = Dto
        cms.Parameters.Add(pDto)

        Dim pDtopp As New SqlParameter("@Dtopp", SqlDbType.Float)
        pDtopp.Value = Dtopp
        cms.Parameters.Add(pDtopp)

        Dim pIdfpago As New SqlParameter("@Idfpago", SqlDbType.Int)
        pIdfpago.Value = Idfpago
        cms.Parameters.Add(pIdfpago)

        ' Passed through exactly as given; when the caller omits it, the signature's fixed default
        ' is sent rather than a null.
        Dim pFecha As New SqlParameter("@Fecha", SqlDbType.DateTime)
        pFecha.Value = Fecha
        cms.Parameters.Add(pFecha)

        ' Money keeps four decimal places, so digits of the Double beyond the fourth do not reach
        ' the database.
        Dim pEntregado As New SqlParameter("@Entregado", SqlDbType.Money)
        pEntregado.Value = Entregado
        cms.Parameters.Add(pEntregado)

        ' NVarChar carries Unicode text, unlike the Char parameters, which are non-Unicode.
        Dim pObservaciones As New SqlParameter("@Observaciones", SqlDbType.NVarChar)
        pObservaciones.Value = Observaciones
        cms.Parameters.Add(pObservaciones)

        ' The Boolean maps to Bit: True becomes 1 and False becomes 0.
        Dim pFacturado As New SqlParameter("@Facturado", SqlDbType.Bit)
        pFacturado.Value = Facturado
        cms.Parameters.Add(pFacturado)

        Dim pContabilizado As New SqlParameter("@Contabilizado", SqlDbType.Bit)
        pContabilizado.Value = Contabilizado
        cms.Parameters.Add(pContabilizado)

        Dim pPagado As New SqlParameter("@Pagado", SqlDbType.Bit)
        pPagado.Value = pagado
        cms.Parameters.Add(pPagado)

        Dim pNaturaleza As New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        pNaturaleza.Value = Naturaleza
        cms.Parameters.Add(pNaturaleza)

        Dim pIdcuenta As New SqlParameter("@Idcuenta", SqlDbType.Char)
        pIdcuenta.Value = Idcuenta
        cms.Parameters.Add(pIdcuenta)

        Dim pIdcuentaabono As New SqlParameter("@Idcuentaabono", SqlDbType.Char)
        pIdcuentaabono.Value = Idcuentaabono
        cms.Parameters.Add(pIdcuentaabono)

        ' This Iva is a whole number sent as Int, separate from the seven Money amounts iva1 to
        ' iva7 further down.
        Dim pIva As New SqlParameter("@Iva", SqlDbType.Int)
        pIva.Value = Iva
        cms.Parameters.Add(pIva)

        ' Bultos is an Integer argument but is declared Decimal toward the procedure, like the
        ' other Decimal-typed fields.
        Dim pBultos As New SqlParameter("@Bultos", SqlDbType.Decimal)
        pBultos.Value = Bultos
        cms.Parameters.Add(pBultos)

        Dim pIdagente1 As New SqlParameter("@Idagente1", SqlDbType.Int)
        pIdagente1.Value = Idagente1
        cms.Parameters.Add(pIdagente1)

        Dim pComision1 As New SqlParameter("@Comision1", SqlDbType.Float)
        pComision1.Value = Comision1
        cms.Parameters.Add(pComision1)

        Dim pIdagente2 As New SqlParameter("@Idagente2", SqlDbType.Int)
        pIdagente2.Value = Idagente2
        cms.Parameters.Add(pIdagente2)

        Dim pComision2 As New SqlParameter("@Comision2", SqlDbType.Float)
        pComision2.Value = Comision2
        cms.Parameters.Add(pComision2)

        Dim pIdmoneda As New SqlParameter("@idmoneda", SqlDbType.Int)
        pIdmoneda.Value = Idmoneda
        cms.Parameters.Add(pIdmoneda)

        Dim pKilos As New SqlParameter("@Kilos", SqlDbType.Float)
        pKilos.Value = Kilos
        cms.Parameters.Add(pKilos)

        Dim pCompleto As New SqlParameter("@Completo", SqlDbType.Bit)
        pCompleto.Value = Completo
        cms.Parameters.Add(pCompleto)

        Dim pidzona As New SqlParameter("@Idzona", SqlDbType.Int)
        pidzona.Value = idzona
        cms.Parameters.Add(pidzona)


        Dim pIdrepartidor As New SqlParameter("@Idrepartidor", SqlDbType.Int)
        pIdrepartidor.Value = Idrepartidor
        cms.Parameters.Add(pIdrepartidor)

        Dim pAceptado As New SqlParameter("@Aceptado", SqlDbType.Bit)
        pAceptado.Value = Aceptado
        cms.Parameters.Add(pAceptado)

        ' Portes and Suplidos are amounts and use Money, so the four-decimal limit applies to them
        ' as well.
        Dim pPortes As New SqlParameter("@Portes", SqlDbType.Money)
        pPortes.Value = Portes
        cms.Parameters.Add(pPortes)

        Dim pSuplidos As New SqlParameter("@Suplidos", SqlDbType.Money)
        pSuplidos.Value = Suplidos
        cms.Parameters.Add(pSuplidos)

        Dim pPverde As New SqlParameter("@Pverde", SqlDbType.Bit)
        pPverde.Value = Pverde
        cms.Parameters.Add(pPverde)

        Dim pReqfinanciero As New SqlParameter("@Reqfinanciero", SqlDbType.Float)
        pReqfinanciero.Value = Reqfinanciero
        cms.Parameters.Add(pReqfinanciero)

        ' Like every optional date in this call, Fecsalida falls back to the signature's default
        ' when omitted, never to a null.
        Dim pFecsalida As New SqlParameter("@Fecsalida", SqlDbType.DateTime)
        pFecsalida.Value = Fecsalida
        cms.Parameters.Add(pFecsalida)

        Dim pidtipoportes As New SqlParameter("@Idtipoportes", SqlDbType.Int)
        pidtipoportes.Value = Idtipoportes
        cms.Parameters.Add(pidtipoportes)


        Dim pIdtransporte As New SqlParameter("@Idtransporte", SqlDbType.Int)
        pIdtransporte.Value = Idtransporte
        cms.Parameters.Add(pIdtransporte)

        ' Expedicion and tracking are sent as non-Unicode Char, so characters outside the server's
        ' code page may not survive the round trip.
        Dim pExpedicion As New SqlParameter("@expedicion", SqlDbType.Char)
        pExpedicion.Value = Expedicion
        cms.Parameters.Add(pExpedicion)

        Dim ptracking As New SqlParameter("@tracking", SqlDbType.Char)
        ptracking.Value = tracking
        cms.Parameters.Add(ptracking)
        'nuevos campos
        Dim pfecprevistasalida As New SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        pfecprevistasalida.Value = fecprevistasalida
        cms.Parameters.Add(pfecprevistasalida)

        ' Identifier-style fields such as this one are sent as Int, and an omitted value goes out
        ' as 0 rather than as a missing value.
        Dim pidcodigoespecia As New SqlParameter("@idcodigoespecia", SqlDbType.Int)
        pidcodigoespecia.Value = idcodigoespecia
        cms.Parameters.Add(pidcodigoespecia)

        Dim pfecprevisto As New SqlParameter("@fecprevisto", SqlDbType.DateTime)
        pfecprevisto.Value = fecprevisto
        cms.Parameters.Add(pfecprevisto)

        Dim pcaja As New SqlParameter("@caja", SqlDbType.Int)
        pcaja.Value = caja
        cms.Parameters.Add(pcaja)

        Dim pfeccontable As New SqlParameter("@feccontable", SqlDbType.DateTime)
        pfeccontable.Value = feccontable
        cms.Parameters.Add(pfeccontable)

        Dim pidincidencias As New SqlParameter("@idincidencias", SqlDbType.Int)
        pidincidencias.Value = idincidencias
        cms.Parameters.Add(pidincidencias)

        Dim pfecservicio As New SqlParameter("@fecservicio", SqlDbType.DateTime)
        pfecservicio.Value = fecservicio
        cms.Parameters.Add(pfecservicio)

        Dim pfecvisita As New SqlParameter("@fecvisita", SqlDbType.DateTime)
        pfecvisita.Value = fecvisita
        cms.Parameters.Add(pfecvisita)

        Dim pliqcomision1 As New SqlParameter("@liqcomision1", SqlDbType.Bit)
        pliqcomision1.Value = liqcomision1
        cms.Parameters.Add(pliqcomision1)

        Dim pliqcomision2 As New SqlParameter("@liqcomision2", SqlDbType.Bit)
        pliqcomision2.Value = liqcomision2
        cms.Parameters.Add(pliqcomision2)

        Dim pidtecnico As New SqlParameter("@idtecnico", SqlDbType.Int)
        pidtecnico.Value = idtecnico
        cms.Parameters.Add(pidtecnico)

        Dim pfecreparacion As New SqlParameter("@fecreparacion", SqlDbType.DateTime)
        pfecreparacion.Value = fecreparacion
        cms.Parameters.Add(pfecreparacion)

        ' The bi, iva, irq and irpf groups each hold seven Money slots numbered 1 to 7; a caller
        ' fills the slots that share a number with matching values, for example bi2 with iva2.
        Dim pbi1 As New SqlParameter("@bi1", SqlDbType.Money)
        pbi1.Value = bi1
        cms.Parameters.Add(pbi1)

        Dim pbi2 As New SqlParameter("@bi2", SqlDbType.Money)
        pbi2.Value = bi2
        cms.Parameters.Add(pbi2)

        Dim pbi3 As New SqlParameter("@bi3", SqlDbType.Money)
        pbi3.Value = bi3
        cms.Parameters.Add(pbi3)

        Dim pbi4 As New SqlParameter("@bi4", SqlDbType.Money)
        pbi4.Value = bi4
        cms.Parameters.Add(pbi4)

        Dim pbi5 As New SqlParameter("@bi5", SqlDbType.Money)
        pbi5.Value = bi5
        cms.Parameters.Add(pbi5)

        Dim pbi6 As New SqlParameter("@bi6", SqlDbType.Money)
        pbi6.Value = bi6
        cms.Parameters.Add(pbi6)

        Dim pbi7 As New SqlParameter("@bi7", SqlDbType.Money)
        pbi7.Value = bi7
        cms.Parameters.Add(pbi7)

        ' Second group of seven amounts, again matched to the procedure by the digit in the name.
        Dim piva1 As New SqlParameter("@iva1", SqlDbType.Money)
        piva1.Value = iva1
        cms.Parameters.Add(piva1)

        Dim piva2 As New SqlParameter("@iva2", SqlDbType.Money)
        piva2.Value = iva2
        cms.Parameters.Add(piva2)

        Dim piva3 As New SqlParameter("@iva3", SqlDbType.Money)
        piva3.Value = iva3
        cms.Parameters.Add(piva3)

        Dim piva4 As New SqlParameter("@iva4", SqlDbType.Money)
        piva4.Value = iva4
        cms.Parameters.Add(piva4)

        Dim piva5 As New SqlParameter("@iva5", SqlDbType.Money)
        piva5.Value = iva5
        cms.Parameters.Add(piva5)

        Dim piva6 As New SqlParameter("@iva6", SqlDbType.Money)
        piva6.Value = iva6
        cms.Parameters.Add(piva6)

        Dim piva7 As New SqlParameter("@iva7", SqlDbType.Money)
        piva7.Value = iva7
        cms.Parameters.Add(piva7)

        ' Third group of seven Money amounts, paired by index with the bi and iva slots above.
        Dim pirq1 As New SqlParameter("@irq1", SqlDbType.Money)
        pirq1.Value = irq1
        cms.Parameters.Add(pirq1)

        Dim pirq2 As New SqlParameter("@irq2", SqlDbType.Money)
        pirq2.Value = irq2
        cms.Parameters.Add(pirq2)

        Dim pirq3 As New SqlParameter("@irq3", SqlDbType.Money)
        pirq3.Value = irq3
        cms.Parameters.Add(pirq3)

        Dim pirq4 As New SqlParameter("@irq4", SqlDbType.Money)
        pirq4.Value = irq4
        cms.Parameters.Add(pirq4)

        Dim pirq5 As New SqlParameter("@irq5", SqlDbType.Money)
        pirq5.Value = irq5
        cms.Parameters.Add(pirq5)

        Dim pirq6 As New SqlParameter("@irq6", SqlDbType.Money)
        pirq6.Value = irq6
        cms.Parameters.Add(pirq6)

        Dim pirq7 As New SqlParameter("@irq7", SqlDbType.Money)
        pirq7.Value = irq7
        cms.Parameters.Add(pirq7)

        ' Fourth and last group of seven Money amounts, closing the numbered blocks.
        Dim pirpf1 As New SqlParameter("@irpf1", SqlDbType.Money)
        pirpf1.Value = irpf1
        cms.Parameters.Add(pirpf1)

        Dim pirpf2 As New SqlParameter("@irpf2", SqlDbType.Money)
        pirpf2.Value = irpf2
        cms.Parameters.Add(pirpf2)

        Dim pirpf3 As New SqlParameter("@irpf3", SqlDbType.Money)
        pirpf3.Value = irpf3
        cms.Parameters.Add(pirpf3)

        Dim pirpf4 As New SqlParameter("@irpf4", SqlDbType.Money)
        pirpf4.Value = irpf4
        cms.Parameters.Add(pirpf4)

        Dim pirpf5 As New SqlParameter("@irpf5", SqlDbType.Money)
        pirpf5.Value = irpf5
        cms.Parameters.Add(pirpf5)

        Dim pirpf6 As New SqlParameter("@irpf6", SqlDbType.Money)
        pirpf6.Value = irpf6
        cms.Parameters.Add(pirpf6)

        Dim pirpf7 As New SqlParameter("@irpf7", SqlDbType.Money)
        pirpf7.Value = irpf7
        cms.Parameters.Add(pirpf7)

        ' asunto and personacontacto are free text and use NVarChar, so accented or non-Latin
        ' characters are kept.
        Dim pAsunto As New SqlParameter("@asunto", SqlDbType.NVarChar)
        pAsunto.Value = asunto
        cms.Parameters.Add(pAsunto)

        Dim ppersonacontacto As New SqlParameter("@personacontacto", SqlDbType.NVarChar)
        ppersonacontacto.Value = personacontacto
        cms.Parameters.Add(ppersonacontacto)

        Dim pfeccomienzo As New SqlParameter("@feccomienzo", SqlDbType.DateTime)
        pfeccomienzo.Value = feccomienzo
        cms.Parameters.Add(pfeccomienzo)

        Dim pfecfinalizacion As New SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        pfecfinalizacion.Value = fecfinalizacion
        cms.Parameters.Add(pfecfinalizacion)

        ' estado is passed as a plain Int and the procedure decides what each value means; the
        ' default is 0.
        Dim pestado As New SqlParameter("@estado", SqlDbType.Int)
        pestado.Value = estado
        cms.Parameters.Add(pestado)


        Dim pfectope As New SqlParameter("@fectope", SqlDbType.DateTime)
        pfectope.Value = fectope
        cms.Parameters.Add(pfectope)

        Dim pidusuario As New SqlParameter("@idusuario", SqlDbType.Int)
        pidusuario.Value = idusuario
        cms.Parameters.Add(pidusuario)


        ' idproveedor, like idcliente, is declared Decimal even though the argument is an Integer.
        Dim pidproveedor As New SqlParameter("@idproveedor", SqlDbType.Decimal)
        pidproveedor.Value = idproveedor
        cms.Parameters.Add(pidproveedor)

        Dim pidserviciocontratado As New SqlParameter("@idserviciocontratado", SqlDbType.Int)
        pidserviciocontratado.Value = idserviciocontratado
        cms.Parameters.Add(pidserviciocontratado)

        Dim pidportes As New SqlParameter("@idportes", SqlDbType.Int)
        pidportes.Value = idportes
        cms.Parameters.Add(pidportes)


        Dim pidcde As New SqlParameter("@idcde", SqlDbType.Int)
        pidcde.Value = idcde
        cms.Parameters.Add(pidcde)

        Dim pidreembolso As New SqlParameter("@idreembolso", SqlDbType.Int)
        pidreembolso.Value = idreembolso
        cms.Parameters.Add(pidreembolso)

        ' copia and fechacopia travel together: a Bit flag and a DateTime that defaults to the
        ' same fixed date as the others.
        Dim pcopia As New SqlParameter("@copia", SqlDbType.Bit)
        pcopia.Value = copia
        cms.Parameters.Add(pcopia)

        Dim pfechacopia As New SqlParameter("@fechacopia", SqlDbType.DateTime)
        pfechacopia.Value = fechacopia
        cms.Parameters.Add(pfechacopia)

        ' A ReturnValue parameter receives the integer from the procedure's RETURN statement;
        ' SqlClient fills it by direction, not by the name given here. A procedure that ends
        ' without an explicit RETURN yields 0.
        Dim RETORNO As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETORNO.Direction = ParameterDirection.ReturnValue
        cms.Parameters.Add(RETORNO)

        ' Execution and reading the result sit inside Try/Finally, so the connection is released
        ' whether the call succeeds or throws; unlike the opening step, no message box is shown
        ' here.
        Try
            ' ExecuteNonQuery is used because only the return value is read back, not any rows.
            cms.ExecuteNonQuery()
            ' Assigning to the function name sets the result returned at End Function; CInt
            ' converts the boxed value, so a return of 7 comes back as the Integer 7.
            NuevoPedidoCompras1 = CInt(cms.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Close runs before the disposals, so with the connection pooling that SqlClient uses
            ' by default the physical connection can go back to the pool.
            cn.Close()
            cms.Dispose()
            ' Disposing the connection after Close is harmless and ends this method's ownership of
            ' it; nothing from the call outlives the method except the returned Integer.
            cn.Dispose()
        End Try

    End Function

End Class
End Namespace
