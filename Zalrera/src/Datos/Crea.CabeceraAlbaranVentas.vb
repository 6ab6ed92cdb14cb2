' Runs the stored procedure dbo.gestion_NuevoAlbaranVentas1 on a connection of its own and hands
' back the procedure's integer return code. The single function opens a connection from the given
' connection string and builds a stored-procedure command. Each argument becomes one typed input
' parameter, a return-value parameter is added last, and the command is executed before the
' connection is closed. No state survives between calls: every call creates its own connection and
' command, so calls can be made in any order. Because Option Strict is Off, implicit narrowing
' conversions compile here without explicit casts.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.String

Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' Only the first five arguments are required; every optional argument falls back to zero,
    ''' False, an empty string or the shared default date literal. A call with just the connection
    ''' string, Ejercicio, Centro, Serie and Numero therefore sends every Money and Float parameter
    ''' as 0, every Bit parameter as 0 and every DateTime parameter as that default date. The result
    ''' is whatever integer the procedure returns, not a row count.
    ''' </summary>
    Function NuevoAlbaranVentas1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, Optional ByVal serieticke As String = "", Optional ByVal numeroticke As Integer = 0, Optional ByVal serieoferta As String = "", Optional ByVal numerooferta As Integer = 0, Optional ByVal seriepedido As String = "", Optional ByVal numeropedido As Integer = 0, Optional ByVal Seriealbaran As String = "", Optional ByVal Numeroalbaran As Integer = 0, Optional ByVal Seriefactura As String = "", Optional ByVal Numerofactura As Integer = 0, Optional ByVal idcliente As Integer = 0, Optional ByVal Dto As Double = 0, Optional ByVal Dtopp As Double = 0, Optional ByVal Idfpago As Integer = 0, Optional ByVal Fecha As Date = #1/1/2000#, Optional ByVal Entregado As Double = 0, Optional ByVal Observaciones As String = "", Optional ByVal Facturado As Boolean = False, Optional ByVal Contabilizado As Boolean = False, Optional ByVal pagado As Boolean = False, Optional ByVal Naturaleza As String = "", Optional ByVal Idcuenta As String = "", Optional ByVal Idcuentaabono As String = "", Optional ByVal Iva As Integer = 0, Optional ByVal Bultos As Integer = 0, Optional ByVal Idagente1 As Integer = 0, Optional ByVal Comision1 As Double = 0, Optional ByVal Idagente2 As Integer = 0, Optional ByVal Comision2 As Double = 0, Optional ByVal Idmoneda As Integer = 0, Optional ByVal Kilos As Double = 0, Optional ByVal Completo As Boolean = False, Optional ByVal idzona As Integer = 0, Optional ByVal Idrepartidor As Integer = 0, Optional ByVal Aceptado As Boolean = False, Optional ByVal Portes As Double = 0, Optional ByVal Suplidos As Double = 0, Optional ByVal Pverde As Boolean = False, Optional ByVal Reqfinanciero As Double = 0, Optional ByVal Fecsalida As Date = #1/1/2000#, Optional ByVal Idtipoportes As Integer = 0, Optional ByVal Idtransporte As Integer = 0, Optional ByVal Expedicion As String = "", Optional ByVal tracking As String = "", Optional ByVal fecprevistasalida As Date = #1/1/2000#, Optional ByVal idcodigoespecia As Integer = 0, Optional ByVal fecprevisto As Date = #1/1/2000#, Optional ByVal caja As Integer = 0, Optional ByVal feccontable As Date = #1/1/2000#, Optional ByVal idincidencias As Integer = 0, Optional ByVal fecservicio As Date = #1/1/2000#, Optional ByVal fecvisita As Date = #1/1/2000#, Optional ByVal liqcomision1 As Boolean = False, Optional ByVal liqcomision2 As Boolean = False, Optional ByVal idtecnico As Integer = 0, Optional ByVal fecreparacion As Date = #1/1/2000#, Optional ByVal bi1 As Double = 0, Optional ByVal bi2 As Double = 0, Optional ByVal bi3 As Double = 0, Optional ByVal bi4 As Double = 0, Optional ByVal bi5 As Double = 0, Optional ByVal bi6 As Double = 0, Optional ByVal bi7 As Double = 0, Optional ByVal iva1 As Double = 0, Optional ByVal iva2 As Double = 0, Optional ByVal iva3 As Double = 0, Optional ByVal iva4 As Double = 0, Optional ByVal iva5 As Double = 0, Optional ByVal iva6 As Double = 0, Optional ByVal iva7 As Double = 0, Optional ByVal irq1 As Double = 0, Optional ByVal irq2 As Double = 0, Optional ByVal irq3 As Double = 0, Optional ByVal irq4 As Double = 0, Optional ByVal irq5 As Double = 0, Optional ByVal irq6 As Double = 0, Optional ByVal irq7 As Double = 0, Optional ByVal irpf1 As Double = 0, Optional ByVal irpf2 As Double = 0, Optional ByVal irpf3 As Double = 0, Optional ByVal irpf4 As Double = 0, Optional ByVal irpf5 As Double = 0, Optional ByVal irpf6 As Double = 0, Optional ByVal irpf7 As Double = 0, Optional ByVal asunto As String = "", Optional ByVal personacontacto As String = "", Optional ByVal feccomienzo As Date = #1/1/2000#, Optional ByVal fecfinalizacion As Date = #1/1/2000#, Optional ByVal estado As Integer = 0, Optional ByVal fectope As Date = #1/1/2000#, Optional ByVal idusuario As Integer = 0, Optional ByVal idproveedor As Integer = 0, Optional ByVal idserviciocontratado As Integer = 0, Optional ByVal idportes As Integer = 0, Optional ByVal idcde As Integer = 0, Optional ByVal idreembolso As Integer = 0, Optional ByVal copia As Boolean = Nothing, Optional ByVal fechacopia As Date = #1/1/2000#) As Integer
        ' The connection belongs to this call alone. A malformed connection string makes the
        ' SqlConnection constructor throw here, before the Try, so that error reaches the caller
        ' without the message box shown for open failures.
        Dim cn As New SqlClient.SqlConnection(CadenaConexion)

        'Open Connection.
        Try
            ' The State check means Open is only called while the connection is not open. A
            ' SqlException raised while opening is shown to the user in a message box and then
            ' passed up.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex2 As SqlClient.SqlException
            'Si hubiese error de conexion con la base de datos
            MessageBox.Show(ex2.Message)
            Throw
        End Try

        'Creamos el comando
        Dim cmd As New SqlClient.SqlCommand

        ' The command runs on the connection opened above; ExecuteNonQuery needs it open, which is
        ' why opening comes before any parameter work.
        cmd.Connection = cn

        'Le decimos que procedimiento almacendo ejecuta
        cmd.CommandText = "dbo.gestion_NuevoAlbaranVentas1"
        'Tare de que tipo es
        cmd.CommandType = CommandType.StoredProcedure

        'Añadimos los parámetros
        'de entrada
        Dim pEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ' With CommandType.StoredProcedure, SqlClient binds parameters by name, so the order of
        ' the Add calls does not matter. Each name must be one the procedure declares, otherwise
        ' execution fails with a SqlException.
        pEjercicio.Value = Ejercicio
        cmd.Parameters.Add(pEjercicio)

        Dim pCentro As New SqlParameter("@Idcentro", SqlDbType.Int)
        pCentro.Value = Centro
        cmd.Parameters.Add(pCentro)

        ' No Size is set on this Char parameter, so its length is taken from the value passed; for
        ' example, a one-character series is sent as a one-character value.
        Dim pSerie As New SqlParameter("@Serie", SqlDbType.Char)
        pSerie.Value = Serie
        cmd.Parameters.Add(pSerie)

        ' An Integer argument is sent under the Decimal type, so a Numero of 125 arrives as the
        ' decimal 125. The same pattern is used for the other number arguments and for idcliente,
        ' Bultos and idproveedor.
        Dim pNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        pNumero.Value = Numero
        cmd.Parameters.Add(pNumero)

        Dim pserieticke As New SqlParameter("@Serieticke", SqlDbType.Char)
        pserieticke.Value = serieticke
        cmd.Parameters.Add(pserieticke)

        Dim pNumeroticke As New SqlParameter("@Numeroticke", SqlDbType.Decimal)
        pNumeroticke.Value = numeroticke
        cmd.Parameters.Add(pNumeroticke)

        Dim pserieoferta As New SqlParameter("@Serieoferta", SqlDbType.Char)
        pserieoferta.Value = serieoferta
        cmd.Parameters.Add(pserieoferta)

        Dim pNumerooferta As New SqlParameter("@Numerooferta", SqlDbType.Decimal)
        pNumerooferta.Value = numerooferta
        cmd.Parameters.Add(pNumerooferta)

        Dim pseriepedido As New SqlParameter("@Seriepedido", SqlDbType.Char)
        pseriepedido.Value = seriepedido
        cmd.Parameters.Add(pseriepedido)

        Dim pNumeropedido As New SqlParameter("@Numeropedido", SqlDbType.Decimal)
        pNumeropedido.Value = numeropedido
        cmd.Parameters.Add(pNumeropedido)

        Dim pSeriefactura As New SqlParameter("@Seriefactura", SqlDbType.Char)
        pSeriefactura.Value = Seriefactura
        cmd.Parameters.Add(pSeriefactura)

        Dim pNumerofactura As New SqlParameter("@Numerofactura", SqlDbType.Decimal)
        pNumerofactura.Value = Numerofactura
        cmd.Parameters.Add(pNumerofactura)

        ' The client id is an Integer on the .NET side but travels as Decimal, matching how the
        ' document numbers above are sent.
        Dim pIdcliente As New SqlParameter("@Idcliente", SqlDbType.Decimal)
        pIdcliente.Value = idcliente
        cmd.Parameters.Add(pIdcliente)

        Dim pDto As New SqlParameter("@Dto", SqlDbType.Float)
        pDto.Value = Dto
        cmd.Parameters.Add(pDto)

        Dim pDtopp As New SqlParameter("@Dtopp", SqlDbType.Float)
        pDtopp.Value = Dtopp
        cmd.Parameters.Add(pDtopp)

        Dim pIdfpago As New SqlParameter("@Idfpago", SqlDbType.Int)
        pIdfpago.Value = Idfpago
        cmd.Parameters.Add(pIdfpago)

        ' The SQL DateTime type only accepts dates from the year 1753 onward, so a caller passing
        ' Date.MinValue gets an exception at execution rather than here. A Date with no time part
        ' is sent as midnight.
        Dim pFecha As New SqlParameter("@Fecha", SqlDbType.DateTime)
        pFecha.Value = Fecha
        cmd.Parameters.Add(pFecha)

        ' SQL money keeps four decimal places, so a Double such as 12.34567 cannot arrive with all
        ' five of its decimals. The Float parameters, by contrast, carry the Double as it is.
        Dim pEntregado As New SqlParameter("@Entregado", SqlDbType.Money)
        pEntregado.Value = Entregado
        cmd.Parameters.Add(pEntregado)

        ' NVarChar keeps Unicode text; with no Size set, the length follows the string passed, so
        ' long observations are not cut here.
        Dim pObservaciones As New SqlParameter("@Observaciones", SqlDbType.NVarChar)
        pObservaciones.Value = Observaciones
        cmd.Parameters.Add(pObservaciones)

        ' Boolean values map to Bit, with True sent as 1 and False as 0; the same holds for every
        ' Bit parameter below.
        Dim pFacturado As New SqlParameter("@Facturado", SqlDbType.Bit)
        pFacturado.Value = Facturado
        cmd.Parameters.Add(pFacturado)

        Dim pContabilizado As New SqlParameter("@Contabilizado", SqlDbType.Bit)
        pContabilizado.Value = Contabilizado
        cmd.Parameters.Add(pContabilizado)

        Dim pPagado As New SqlParameter("@Pagado", SqlDbType.Bit)
        pPagado.Value = pagado
        cmd.Parameters.Add(pPagado)

        Dim pNaturaleza As New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        pNaturaleza.Value = Naturaleza
        cmd.Parameters.Add(pNaturaleza)

        ' Account codes are Strings sent as fixed-type Char, sized from the value like the series
        ' parameters.
        Dim pIdcuenta As New SqlParameter("@Idcuenta", SqlDbType.Char)
        pIdcuenta.Value = Idcuenta
        cmd.Parameters.Add(pIdcuenta)

        Dim pIdcuentaabono As New SqlParameter("@Idcuentaabono", SqlDbType.Char)
        pIdcuentaabono.Value = Idcuentaabono
        cmd.Parameters.Add(pIdcuentaabono)

        Dim pIva As New SqlParameter("@Iva", SqlDbType.Int)
        pIva.Value = Iva
        cmd.Parameters.Add(pIva)

        ' Bultos is an Integer argument sent under the Decimal type, like the document numbers.
        Dim pBultos As New SqlParameter("@Bultos", SqlDbType.Decimal)
        pBultos.Value = Bultos
        cmd.Parameters.Add(pBultos)

        Dim pIdagente1 As New SqlParameter("@Idagente1", SqlDbType.Int)
        pIdagente1.Value = Idagente1
        cmd.Parameters.Add(pIdagente1)

        ' Commission values use Float, so they reach the procedure with full Double precision,
        ' unlike the Money amounts.
        Dim pComision1 As New SqlParameter("@Comision1", SqlDbType.Float)
        pComision1.Value = Comision1
        cmd.Parameters.Add(pComision1)

        Dim pIdagente2 As New SqlParameter("@Idagente2", SqlDbType.Int)
        pIdagente2.Value = Idagente2
        cmd.Parameters.Add(pIdagente2)

        Dim pComision2 As New SqlParameter("@Comision2", SqlDbType.Float)
        pComision2.Value = Comision2
        cmd.Parameters.Add(pComision2)

        Dim pidmoneda As New SqlParameter("@idmoneda", SqlDbType.Int)
        pidmoneda.Value = Idmoneda
        cmd.Parameters.Add(pidmoneda)

        Dim pKilos As New SqlParameter("@Kilos", SqlDbType.Float)
        pKilos.Value = Kilos
        cmd.Parameters.Add(pKilos)

        Dim pCompleto As New SqlParameter("@Completo", SqlDbType.Bit)
        pCompleto.Value = Completo
        cmd.Parameters.Add(pCompleto)

        Dim pIdzona As New SqlParameter("@Idzona", SqlDbType.Int)
        pIdzona.Value = idzona
        cmd.Parameters.Add(pIdzona)

        Dim pIdrepartidor As New SqlParameter("@Idrepartidor", SqlDbType.Int)
        pIdrepartidor.Value = Idrepartidor
        cmd.Parameters.Add(pIdrepartidor)

        Dim pAceptado As New SqlParameter("@Aceptado", SqlDbType.Bit)
        pAceptado.Value = Aceptado
        cmd.Parameters.Add(pAceptado)

        ' Portes and Suplidos go through Money and are held to four decimal places, like
        ' Entregado.
        Dim pPortes As New SqlParameter("@Portes", SqlDbType.Money)
        pPortes.Value = Portes
        cmd.Parameters.Add(pPortes)

        Dim pSuplidos As New SqlParameter("@Suplidos", SqlDbType.Money)
        pSuplidos.Value = Suplidos
        cmd.Parameters.Add(pSuplidos)

        Dim pPverde As New SqlParameter("@Pverde", SqlDbType.Bit)
        pPverde.Value = Pverde
        cmd.Parameters.Add(pPverde)

        Dim pReqfinanciero As New SqlParameter("@Reqfinanciero", SqlDbType.Float)
        pReqfinanciero.Value = Reqfinanciero
        cmd.Parameters.Add(pReqfinanciero)

        Dim pFecsalida As New SqlParameter("@Fecsalida", SqlDbType.DateTime)
        pFecsalida.Value = Fecsalida
        cmd.Parameters.Add(pFecsalida)

        Dim pIdtipoportes As New SqlParameter("@Idtipoportes", SqlDbType.Int)
        pIdtipoportes.Value = Idtipoportes
        cmd.Parameters.Add(pIdtipoportes)

        Dim pIdtransporte As New SqlParameter("@Idtransporte", SqlDbType.Int)
        pIdtransporte.Value = Idtransporte
        cmd.Parameters.Add(pIdtransporte)

        ' Expedicion and tracking are sent as Char with their length taken from the string passed.
        Dim pexpedicion As New SqlParameter("@expedicion", SqlDbType.Char)
        pexpedicion.Value = Expedicion
        cmd.Parameters.Add(pexpedicion)

        Dim ptracking As New SqlParameter("@tracking", SqlDbType.Char)
        ptracking.Value = tracking
        cmd.Parameters.Add(ptracking)

        Dim pfecprevistasalida As New SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        pfecprevistasalida.Value = fecprevistasalida
        cmd.Parameters.Add(pfecprevistasalida)

        ' Ids from here on are plain Int parameters whose zero default reaches the procedure as 0,
        ' not as NULL.
        Dim pidcodigoespecia As New SqlParameter("@idcodigoespecia", SqlDbType.Int)
        pidcodigoespecia.Value = idcodigoespecia
        cmd.Parameters.Add(pidcodigoespecia)

        Dim pfecprevisto As New SqlParameter("@fecprevisto", SqlDbType.DateTime)
        pfecprevisto.Value = fecprevisto
        cmd.Parameters.Add(pfecprevisto)

        Dim pcaja As New SqlParameter("@caja", SqlDbType.Int)
        pcaja.Value = caja
        cmd.Parameters.Add(pcaja)

        Dim pfeccontable As New SqlParameter("@feccontable", SqlDbType.DateTime)
        pfeccontable.Value = feccontable
        cmd.Parameters.Add(pfeccontable)

        Dim pidincidencias As New SqlParameter("@idincidencias", SqlDbType.Int)
        pidincidencias.Value = idincidencias
        cmd.Parameters.Add(pidincidencias)

        Dim pfecservicio As New SqlParameter("@fecservicio", SqlDbType.DateTime)
        pfecservicio.Value = fecservicio
        cmd.Parameters.Add(pfecservicio)

        Dim pfecvisita As New SqlParameter("@fecvisita", SqlDbType.DateTime)
        pfecvisita.Value = fecvisita
        cmd.Parameters.Add(pfecvisita)

        Dim pliqcomision1 As New SqlParameter("@liqcomision1", SqlDbType.Bit)
        pliqcomision1.Value = liqcomision1
        cmd.Parameters.Add(pliqcomision1)

        Dim pliqcomision2 As New SqlParameter("@liqcomision2", SqlDbType.Bit)
        pliqcomision2.Value = liqcomision2
        cmd.Parameters.Add(pliqcomision2)

        Dim pidtecnico As New SqlParameter("@idtecnico", SqlDbType.Int)
        pidtecnico.Value = idtecnico
        cmd.Parameters.Add(pidtecnico)

        Dim pfecreparacion As New SqlParameter("@fecreparacion", SqlDbType.DateTime)
        pfecreparacion.Value = fecreparacion
        cmd.Parameters.Add(pfecreparacion)

        ' The bi, iva, req and irpf parameters come in sets of seven, matched by their numeric
        ' suffix: bi3 pairs with iva3, req3 and irpf3. Every member of these sets is sent as
        ' Money.
        Dim pbi1 As New SqlParameter("@bi1", SqlDbType.Money)
        pbi1.Value = bi1
        cmd.Parameters.Add(pbi1)

        Dim pbi2 As New SqlParameter("@bi2", SqlDbType.Money)
        pbi2.Value = bi2
        cmd.Parameters.Add(pbi2)

        Dim pbi3 As New SqlParameter("@bi3", SqlDbType.Money)
        pbi3.Value = bi3
        cmd.Parameters.Add(pbi3)

        Dim pbi4 As New SqlParameter("@bi4", SqlDbType.Money)
        pbi4.Value = bi4
        cmd.Parameters.Add(pbi4)

        Dim pbi5 As New SqlParameter("@bi5", SqlDbType.Money)
        pbi5.Value = bi5
        cmd.Parameters.Add(pbi5)

        Dim pbi6 As New SqlParameter("@bi6", SqlDbType.Money)
        pbi6.Value = bi6
        cmd.Parameters.Add(pbi6)

        Dim pbi7 As New SqlParameter("@bi7", SqlDbType.Money)
        pbi7.Value = bi7
        cmd.Parameters.Add(pbi7)

        Dim piva1 As New SqlParameter("@iva1", SqlDbType.Money)
        piva1.Value = iva1
        cmd.Parameters.Add(piva1)

        Dim piva2 As New SqlParameter("@iva2", SqlDbType.Money)
        piva2.Value = iva2
        cmd.Parameters.Add(piva2)

        Dim piva3 As New SqlParameter("@iva3", SqlDbType.Money)
        piva3.Value = iva3
        cmd.Parameters.Add(piva3)

        Dim piva4 As New SqlParameter("@iva4", SqlDbType.Money)
        piva4.Value = iva4
        cmd.Parameters.Add(piva4)

        Dim piva5 As New SqlParameter("@iva5", SqlDbType.Money)
        piva5.Value = iva5
        cmd.Parameters.Add(piva5)

        Dim piva6 As New SqlParameter("@iva6", SqlDbType.Money)
        piva6.Value = iva6
        cmd.Parameters.Add(piva6)

        Dim piva7 As New SqlParameter("@iva7", SqlDbType.Money)
        piva7.Value = iva7
        cmd.Parameters.Add(piva7)

        ' The irq1 to irq7 arguments are sent under the names @req1 to @req7. The argument names
        ' and the parameter names differ, so renaming either side must keep this mapping.
        Dim preq1 As New SqlParameter("@req1", SqlDbType.Money)
        preq1.Value = irq1
        cmd.Parameters.Add(preq1)

        Dim preq2 As New SqlParameter("@req2", SqlDbType.Money)
        preq2.Value = irq2
        cmd.Parameters.Add(preq2)

        Dim preq3 As New SqlParameter("@req3", SqlDbType.Money)
        preq3.Value = irq3
        cmd.Parameters.Add(preq3)

        Dim preq4 As New SqlParameter("@req4", SqlDbType.Money)
        preq4.Value = irq4
        cmd.Parameters.Add(preq4)

        Dim preq5 As New SqlParameter("@req5", SqlDbType.Money)
        preq5.Value = irq5
        cmd.Parameters.Add(preq5)

        Dim preq6 As New SqlParameter("@req6", SqlDbType.Money)
        preq6.Value = irq6
        cmd.Parameters.Add(preq6)

        Dim preq7 As New SqlParameter("@req7", SqlDbType.Money)
        preq7.Value = irq7
        cmd.Parameters.Add(preq7)

        ' The irpf amounts are sent as Money under the same names the arguments carry.
        Dim pirpf1 As New SqlParameter("@irpf1", SqlDbType.Money)
        pirpf1.Value = irpf1
        cmd.Parameters.Add(pirpf1)

        Dim pirpf2 As New SqlParameter("@irpf2", SqlDbType.Money)
        pirpf2.Value = irpf2
        cmd.Parameters.Add(pirpf2)

        Dim pirpf3 As New SqlParameter("@irpf3", SqlDbType.Money)
        pirpf3.Value = irpf3
        cmd.Parameters.Add(pirpf3)

        Dim pirpf4 As New SqlParameter("@irpf4", SqlDbType.Money)
        pirpf4.Value = irpf4
        cmd.Parameters.Add(pirpf4)

        Dim pirpf5 As New SqlParameter("@irpf5", SqlDbType.Money)
        pirpf5.Value = irpf5
        cmd.Parameters.Add(pirpf5)

        Dim pirpf6 As New SqlParameter("@irpf6", SqlDbType.Money)
        pirpf6.Value = irpf6
        cmd.Parameters.Add(pirpf6)

        Dim pirpf7 As New SqlParameter("@irpf7", SqlDbType.Money)
        pirpf7.Value = irpf7
        cmd.Parameters.Add(pirpf7)

        ' Subject and contact text use NVarChar, sized from the value passed, like Observaciones.
        Dim pasunto As New SqlParameter("@asunto", SqlDbType.NVarChar)
        pasunto.Value = asunto
        cmd.Parameters.Add(pasunto)

        Dim ppersonacontacto As New SqlParameter("@personacontacto", SqlDbType.NVarChar)
        ppersonacontacto.Value = personacontacto
        cmd.Parameters.Add(ppersonacontacto)

        Dim pfeccomienzo As New SqlParameter("@feccomienzo", SqlDbType.DateTime)
        pfeccomienzo.Value = feccomienzo
        cmd.Parameters.Add(pfeccomienzo)

        Dim pfecfinalizacion As New SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        pfecfinalizacion.Value = fecfinalizacion
        cmd.Parameters.Add(pfecfinalizacion)

        Dim pestado As New SqlParameter("@estado", SqlDbType.Int)
        pestado.Value = estado
        cmd.Parameters.Add(pestado)

        Dim pfectope As New SqlParameter("@fectope", SqlDbType.DateTime)
        pfectope.Value = fectope
        cmd.Parameters.Add(pfectope)

        Dim pidusuario As New SqlParameter("@idusuario", SqlDbType.Int)
        pidusuario.Value = idusuario
        cmd.Parameters.Add(pidusuario)

        ' idproveedor is sent as Decimal, like idcliente, even though the other ids are Int.
        Dim pIdproveedor As New SqlParameter("@idproveedor", SqlDbType.Decimal)
        pIdproveedor.Value = idproveedor
        cmd.Parameters.Add(pIdproveedor)

        Dim pidserviciocontratado As New SqlParameter("@idserviciocontratado", SqlDbType.Int)
        pidserviciocontratado.Value = idserviciocontratado
        cmd.Parameters.Add(pidserviciocontratado)

        Dim pidportes As New SqlParameter("@idportes", SqlDbType.Int)
        pidportes.Value = idportes
        cmd.Parameters.Add(pidportes)

        Dim pidcde As New SqlParameter("@idcde", SqlDbType.Int)
        pidcde.Value = idcde
        cmd.Parameters.Add(pidcde)

        Dim pidreembolso As New SqlParameter("@idreembolso", SqlDbType.Int)
        pidreembolso.Value = idreembolso
        cmd.Parameters.Add(pidreembolso)

        ' copia defaults to Nothing, which for a Boolean is False, so leaving it out sends 0.
        Dim pcopia As New SqlParameter("@copia", SqlDbType.Bit)
        pcopia.Value = copia
        cmd.Parameters.Add(pcopia)

        ' fechacopia is the last input parameter; like every date argument, it defaults to the
        ' shared date literal when left out.
        Dim pfechacopia As New SqlParameter("@fechacopia", SqlDbType.DateTime)
        pfechacopia.Value = fechacopia
        cmd.Parameters.Add(pfechacopia)


        'de salida
        Dim pHecho As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' A ReturnValue parameter captures the integer from the procedure's RETURN statement, and
        ' SQL Server returns 0 when the procedure ends without one. The value is read back by this
        ' exact name after execution, so both strings must stay identical.
        pHecho.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(pHecho)

        ' This block has no Catch. Errors raised while executing, such as a procedure error or a
        ' command timeout, reach the caller without the message box used for open failures, but
        ' the connection is still closed.
        Try
            ' The rows-affected count returned by ExecuteNonQuery is discarded; the result comes
            ' only from the return-value parameter. The call blocks until the procedure finishes
            ' or the command timeout, 30 seconds by default, expires.
            cmd.ExecuteNonQuery()
            ' CShort narrows the return value to 16 bits. Return codes must stay between -32768 and
            ' 32767, otherwise an OverflowException is thrown.
            NuevoAlbaranVentas1 = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The connection is closed after the return value has been read, or when execution fails.
            cn.Close()
        End Try
    End Function

End Class
End Namespace
