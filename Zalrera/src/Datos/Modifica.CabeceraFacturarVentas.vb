' Forwards one sales-invoicing header record to the stored procedure
' dbo.gestion_ActualizaFacturarVentasC and hands back the integer that procedure returns.
' ActualizaFacturarVentas1 opens a connection of its own from the given connection string, builds
' one typed SqlParameter per argument, adds a return-value slot last, runs the command and closes
' the connection in a Finally block. No state is kept between calls: each call creates and
' discards its own connection and command, so calls need no particular order. What the values mean
' and how they are stored is decided by the procedure on the server; this code only sends them and
' reads back the result.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms

Namespace Datos
    Partial Public Class Modifica

        ''' <summary>
        ''' Every mandatory argument must be supplied. The seven trailing Optional ones default to
        ''' 0, False and a fixed date, and those defaults are still sent as real values, so the
        ''' procedure never falls back on defaults of its own for them. Each Date argument must lie
        ''' within the range SQL Server datetime accepts; an unset VB Date, which is year 1, falls
        ''' outside it and makes execution fail with an overflow error before any result is read.
        ''' </summary>
        Public Function ActualizaFacturarVentas1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Serieticke As String, ByVal Numeroticke As Integer, ByVal Serieoferta As String, ByVal NumeroOferta As Integer, ByVal Seriepedido As String, ByVal NumeroPedido As Integer, ByVal Seriefactura As String, ByVal Numerofactura As Integer, ByVal idcliente As Integer, ByVal Dto As Double, ByVal Dtopp As Double, ByVal Idfpago As Integer, ByVal Fecha As Date, ByVal Entregado As Double, ByVal Observaciones As String, ByVal Facturado As Boolean, ByVal Contabilizado As Boolean, ByVal pagado As Boolean, ByVal Naturaleza As String, ByVal Idcuenta As String, ByVal Idcuentaabono As String, ByVal Iva As Integer, ByVal Bultos As Integer, ByVal Idagente1 As Integer, ByVal Comision1 As Double, ByVal Idagente2 As Integer, ByVal Comision2 As Double, ByVal Idmoneda As Integer, ByVal Kilos As Double, ByVal Completo As Boolean, ByVal idzona As Integer, ByVal Idrepartidor As Integer, ByVal Aceptado As Boolean, ByVal Portes As Double, ByVal Suplidos As Double, ByVal Pverde As Boolean, ByVal Reqfinanciero As Double, ByVal Fecsalida As Date, ByVal Idtipoportes As Integer, ByVal Idtransporte As Integer, ByVal Expedicion As String, ByVal tracking As String, ByVal fecprevistasalida As Date, ByVal idcodigoespecia As Integer, ByVal fecprevisto As Date, ByVal caja As Integer, ByVal feccontable As Date, ByVal idincidencias As Integer, ByVal fecservicio As Date, ByVal fecvisita As Date, ByVal liqcomision1 As Boolean, ByVal liqcomision2 As Boolean, ByVal idtecnico As Integer, ByVal fecreparacion As Date, ByVal bi1 As Double, ByVal bi2 As Double, ByVal bi3 As Double, ByVal bi4 As Double, ByVal bi5 As Double, ByVal bi6 As Double, ByVal bi7 As Double, ByVal iva1 As Double, ByVal iva2 As Double, ByVal iva3 As Double, ByVal iva4 As Double, ByVal iva5 As Double, ByVal iva6 As Double, ByVal iva7 As Double, ByVal irq1 As Double, ByVal irq2 As Double, ByVal irq3 As Double, ByVal irq4 As Double, ByVal irq5 As Double, ByVal irq6 As Double, ByVal irq7 As Double, ByVal irpf1 As Double, ByVal irpf2 As Double, ByVal irpf3 As Double, ByVal irpf4 As Double, ByVal irpf5 As Double, ByVal irpf6 As Double, ByVal irpf7 As Double, ByVal rectificativa As Integer, ByVal serierectificativa As String, ByVal numerorectificativa As Integer, ByVal asunto As String, ByVal personacontacto As String, ByVal feccomienzo As Date, ByVal fecfinalizacion As Date, ByVal estado As Integer, ByVal fectope As Date, ByVal idusuario As Integer, Optional ByVal idproveedor As Integer = 0, Optional ByVal idserviciocontratado As Integer = 0, Optional ByVal idportes As Integer = 0, Optional ByVal idcde As Integer = 0, Optional ByVal idreembolso As Integer = 0, Optional ByVal copia As Boolean = False, Optional ByVal fechacopia As Date = #1/1/2000#) As Integer
            ' The connection belongs to this call alone: created here, opened just below and
            ' closed in the Finally after execution.
            Dim cnn As New SqlConnection(CadenaConexion)
            ' Declared Int16 although the function returns Integer, so the procedure's result
            ' passes through this narrower type on its way out.
            Dim RetVal As Int16
            Try
                ' Only SqlException is caught while opening. It is shown to the user in a message
                ' box and then rethrown to the caller.
                If cnn.State <> ConnectionState.Open Then
                    ' A connection constructed one line earlier is always in the Closed state, so
                    ' on this path Open always runs.
                    cnn.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                ' Throw without an argument rethrows the same exception with its stack trace
                ' intact, so the caller still sees where the open failed.
                Throw
            End Try
            Dim cmp As New SqlCommand
            cmp.Connection = cnn
            ' With CommandType.StoredProcedure the CommandText holds only the procedure name, and
            ' SqlClient passes every parameter to it by name.
            cmp.CommandText = "dbo.gestion_ActualizaFacturarVentasC"
            cmp.CommandType = System.Data.CommandType.StoredProcedure

            'valores de entrada
            Dim parEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
            ' Each parameter name must match a parameter of the stored procedure in spelling.
            ' Because binding is by name, the order of the Add calls below does not decide which
            ' value goes to which procedure parameter.
            parEjercicio.Value = Ejercicio
            cmp.Parameters.Add(parEjercicio)

            Dim parcentro As New SqlParameter("@Idcentro", SqlDbType.Int)
            ' The Centro argument is sent as @Idcentro, so it is the parameter name, not the
            ' argument name, that has to stay in step with the procedure.
            parcentro.Value = Centro
            cmp.Parameters.Add(parcentro)


            ' No Size is set on any Char parameter here, so SqlClient takes the length from the
            ' string value on each call.
            Dim parserie As New SqlParameter("@Serie", SqlDbType.Char)
            parserie.Value = Serie
            cmp.Parameters.Add(parserie)

            ' Integer document numbers go out as SqlDbType.Decimal with no precision or scale set;
            ' a whole number such as 1523 converts exactly.
            Dim parnumero As New SqlParameter("@Numero", SqlDbType.Decimal)
            parnumero.Value = Numero
            cmp.Parameters.Add(parnumero)

            ' The Serieticke/Numeroticke, Serieoferta/Numerooferta, Seriepedido/Numeropedido and
            ' Seriefactura/Numerofactura pairs follow the same pattern as Serie/Numero: a Char
            ' series plus a Decimal number.
            Dim parserieticke As New SqlParameter("@Serieticke", SqlDbType.Char)
            parserieticke.Value = Serieticke
            cmp.Parameters.Add(parserieticke)

            Dim parnumeroticke As New SqlParameter("@Numeroticke", SqlDbType.Decimal)
            parnumeroticke.Value = Numeroticke
            cmp.Parameters.Add(parnumeroticke)

            Dim parserieoferta As New SqlParameter("@Serieoferta", SqlDbType.Char)
            parserieoferta.Value = Serieoferta
            cmp.Parameters.Add(parserieoferta)

            Dim parnumerooferta As New SqlParameter("@Numerooferta", SqlDbType.Decimal)
            parnumerooferta.Value = NumeroOferta
            cmp.Parameters.Add(parnumerooferta)

            Dim parseriepedido As New SqlParameter("@Seriepedido", SqlDbType.Char)
            parseriepedido.Value = Seriepedido
            cmp.Parameters.Add(parseriepedido)

            Dim parnumeropedido As New SqlParameter("@Numeropedido", SqlDbType.Decimal)
            parnumeropedido.Value = NumeroPedido
            cmp.Parameters.Add(parnumeropedido)

            Dim parseriefactura As New SqlParameter("@Seriefactura", SqlDbType.Char)
            parseriefactura.Value = Seriefactura
            cmp.Parameters.Add(parseriefactura)

            Dim parnumerofactura As New SqlParameter("@Numerofactura", SqlDbType.Decimal)
            parnumerofactura.Value = Numerofactura
            cmp.Parameters.Add(parnumerofactura)

            ' idcliente is an Integer argument sent as Decimal, the same way as the document
            ' numbers above.
            Dim paridcliente As New SqlParameter("@Idcliente", SqlDbType.Decimal)
            paridcliente.Value = idcliente
            cmp.Parameters.Add(paridcliente)

            ' Dto and Dtopp are sent as Float, which holds the Double unchanged, whereas amounts
            ' such as Entregado use Money.
            Dim pardto As New SqlParameter("@Dto", SqlDbType.Float)
            pardto.Value = Dto
            cmp.Parameters.Add(pardto)

            Dim pardtopp As New SqlParameter("@Dtopp", SqlDbType.Float)
            pardtopp.Value = Dtopp
            cmp.Parameters.Add(pardtopp)

            Dim paridfpago As New SqlParameter("@Idfpago", SqlDbType.Int)
            paridfpago.Value = Idfpago
            cmp.Parameters.Add(paridfpago)

            ' Fecha, like every Date argument in this method, goes out as DateTime, which keeps
            ' both day and time of day; a Date holding only a day arrives with midnight as its
            ' time.
            Dim parfecha As New SqlParameter("@Fecha", SqlDbType.DateTime)
            parfecha.Value = Fecha
            cmp.Parameters.Add(parfecha)

            ' Money keeps four decimal places, so a Double such as 10.5 is stored as 10.5000, and
            ' digits beyond the fourth decimal are not kept.
            Dim parentregado As New SqlParameter("@Entregado", SqlDbType.Money)
            parentregado.Value = Entregado
            cmp.Parameters.Add(parentregado)

            ' NVarChar carries Unicode text for the free-text Observaciones; no Size is set, so
            ' the length follows the value.
            Dim parobservaciones As New SqlParameter("@Observaciones", SqlDbType.NVarChar)
            parobservaciones.Value = Observaciones
            cmp.Parameters.Add(parobservaciones)

            ' Boolean arguments map to Bit: True is sent as 1 and False as 0. The same holds for
            ' Contabilizado, Pagado, Completo, Aceptado, Pverde and the later bit flags.
            Dim parfacturado As New SqlParameter("@Facturado", SqlDbType.Bit)
            parfacturado.Value = Facturado
            cmp.Parameters.Add(parfacturado)

            Dim parcontabilizado As New SqlParameter("@Contabilizado", SqlDbType.Bit)
            parcontabilizado.Value = Contabilizado
            cmp.Parameters.Add(parcontabilizado)

            Dim parpagado As New SqlParameter("@Pagado", SqlDbType.Bit)
            parpagado.Value = pagado
            cmp.Parameters.Add(parpagado)

            ' Naturaleza is sent as NVarChar, unlike the account fields just below, which use
            ' Char.
            Dim parnaturaleza As New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
            parnaturaleza.Value = Naturaleza
            cmp.Parameters.Add(parnaturaleza)

            ' Idcuenta and Idcuentaabono arrive as strings and are sent as Char, like the series
            ' fields, not as numbers.
            Dim paridcuenta As New SqlParameter("@Idcuenta", SqlDbType.Char)
            paridcuenta.Value = Idcuenta
            cmp.Parameters.Add(paridcuenta)

            Dim paridcuentaabono As New SqlParameter("@Idcuentaabono", SqlDbType.Char)
            paridcuentaabono.Value = Idcuentaabono
            cmp.Parameters.Add(paridcuentaabono)

            ' Iva here is a single Integer, separate from the seven Money slots iva1 to iva7
            ' further down.
            Dim pariva As New SqlParameter("@Iva", SqlDbType.Int)
            pariva.Value = Iva
            cmp.Parameters.Add(pariva)

            ' Bultos is an Integer in .NET but is sent as Decimal, like the document numbers.
            Dim parbultos As New SqlParameter("@Bultos", SqlDbType.Decimal)
            parbultos.Value = Bultos
            cmp.Parameters.Add(parbultos)

            ' Two agent/commission pairs follow, each an Int identifier plus a Float commission;
            ' the first pair is sent exactly like the second.
            Dim paridagente1 As New SqlParameter("@Idagente1", SqlDbType.Int)
            paridagente1.Value = Idagente1
            cmp.Parameters.Add(paridagente1)

            Dim parcomision1 As New SqlParameter("@Comision1", SqlDbType.Float)
            parcomision1.Value = Comision1
            cmp.Parameters.Add(parcomision1)

            Dim paridagente2 As New SqlParameter("@Idagente2", SqlDbType.Int)
            paridagente2.Value = Idagente2
            cmp.Parameters.Add(paridagente2)

            Dim parcomision2 As New SqlParameter("@Comision2", SqlDbType.Float)
            parcomision2.Value = Comision2
            cmp.Parameters.Add(parcomision2)

            Dim paridmoneda As New SqlParameter("@idmoneda", SqlDbType.Int)
            paridmoneda.Value = Idmoneda
            cmp.Parameters.Add(paridmoneda)

            ' Kilos is sent as Float, so fractional weights pass through without the four-decimal
            ' limit that Money has.
            Dim parkilos As New SqlParameter("@Kilos", SqlDbType.Float)
            parkilos.Value = Kilos
            cmp.Parameters.Add(parkilos)

            Dim parcompleto As New SqlParameter("@Completo", SqlDbType.Bit)
            parcompleto.Value = Completo
            cmp.Parameters.Add(parcompleto)

            Dim paridzona As New SqlParameter("@Idzona", SqlDbType.Int)
            paridzona.Value = idzona
            cmp.Parameters.Add(paridzona)

            Dim paridrepartidor As New SqlParameter("@Idrepartidor", SqlDbType.Int)
            paridrepartidor.Value = Idrepartidor
            cmp.Parameters.Add(paridrepartidor)

            Dim paraceptado As New SqlParameter("@Aceptado", SqlDbType.Bit)
            paraceptado.Value = Aceptado
            cmp.Parameters.Add(paraceptado)

            ' Portes and Suplidos are amounts and use Money with its four decimal places.
            Dim parportes As New SqlParameter("@Portes", SqlDbType.Money)
            parportes.Value = Portes
            cmp.Parameters.Add(parportes)

            Dim parsuplidos As New SqlParameter("@Suplidos", SqlDbType.Money)
            parsuplidos.Value = Suplidos
            cmp.Parameters.Add(parsuplidos)

            Dim parpverde As New SqlParameter("@Pverde", SqlDbType.Bit)
            parpverde.Value = Pverde
            cmp.Parameters.Add(parpverde)

            Dim parreqfinanciero As New SqlParameter("@Reqfinanciero", SqlDbType.Float)
            parreqfinanciero.Value = Reqfinanciero
            cmp.Parameters.Add(parreqfinanciero)

            ' Fecsalida is the first of several DateTime values in this part; each is subject to
            ' the datetime range rule described on the method.
            Dim parfecsalida As New SqlParameter("@Fecsalida", SqlDbType.DateTime)
            parfecsalida.Value = Fecsalida
            cmp.Parameters.Add(parfecsalida)

            Dim paridtipoportes As New SqlParameter("@Idtipoportes", SqlDbType.Int)
            paridtipoportes.Value = Idtipoportes
            cmp.Parameters.Add(paridtipoportes)

            Dim paridtransporte As New SqlParameter("@Idtransporte", SqlDbType.Int)
            paridtransporte.Value = Idtransporte
            cmp.Parameters.Add(paridtransporte)

            ' expedicion and tracking are Char strings sized from their values, as with the series
            ' fields.
            Dim parexpedicion As New SqlParameter("@expedicion", SqlDbType.Char)
            parexpedicion.Value = Expedicion
            cmp.Parameters.Add(parexpedicion)

            Dim partracking As New SqlParameter("@tracking", SqlDbType.Char)
            partracking.Value = tracking
            cmp.Parameters.Add(partracking)

            ' fecprevistasalida, fecprevisto, feccontable, fecservicio and fecvisita all follow
            ' the same DateTime pattern, each interleaved with the Int or Bit value that comes
            ' next in the procedure's parameter list.
            Dim parfecprevistasalida As New SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
            parfecprevistasalida.Value = fecprevistasalida
            cmp.Parameters.Add(parfecprevistasalida)

            Dim paridcodigoespecia As New SqlParameter("@idcodigoespecia", SqlDbType.Int)
            paridcodigoespecia.Value = idcodigoespecia
            cmp.Parameters.Add(paridcodigoespecia)

            Dim parfecprevisto As New SqlParameter("@fecprevisto", SqlDbType.DateTime)
            parfecprevisto.Value = fecprevisto
            cmp.Parameters.Add(parfecprevisto)

            Dim parcaja As New SqlParameter("@caja", SqlDbType.Int)
            parcaja.Value = caja
            cmp.Parameters.Add(parcaja)

            Dim parfeccontable As New SqlParameter("@feccontable", SqlDbType.DateTime)
            parfeccontable.Value = feccontable
            cmp.Parameters.Add(parfeccontable)

            Dim paridincidencias As New SqlParameter("@idincidencias", SqlDbType.Int)
            paridincidencias.Value = idincidencias
            cmp.Parameters.Add(paridincidencias)

            Dim parfecservicio As New SqlParameter("@fecservicio", SqlDbType.DateTime)
            parfecservicio.Value = fecservicio
            cmp.Parameters.Add(parfecservicio)

            Dim parfecvisita As New SqlParameter("@fecvisita", SqlDbType.DateTime)
            parfecvisita.Value = fecvisita
            cmp.Parameters.Add(parfecvisita)

            ' liqcomision1 and liqcomision2 are independent bit flags; nothing here ties them to
            ' Comision1 or Comision2.
            Dim parliqcomision1 As New SqlParameter("@liqcomision1", SqlDbType.Bit)
            parliqcomision1.Value = liqcomision1
            cmp.Parameters.Add(parliqcomision1)

            Dim parliqcomision2 As New SqlParameter("@liqcomision2", SqlDbType.Bit)
            parliqcomision2.Value = liqcomision2
            cmp.Parameters.Add(parliqcomision2)

            Dim paridtecnico As New SqlParameter("@idtecnico", SqlDbType.Int)
            paridtecnico.Value = idtecnico
            cmp.Parameters.Add(paridtecnico)

            ' fecreparacion is the last date before the Money blocks.
            Dim parfecreparacion As New SqlParameter("@fecreparacion", SqlDbType.DateTime)
            parfecreparacion.Value = fecreparacion
            cmp.Parameters.Add(parfecreparacion)

            ' Seven numbered slots follow for each of bi, iva, irq and irpf, 28 Money parameters
            ' in all. Each takes its Double argument with the four-decimal Money storage described
            ' above, and each slot is sent on its own, so this code never checks that slots of
            ' different groups agree with one another.
            Dim parbi1 As New SqlParameter("@bi1", SqlDbType.Money)
            parbi1.Value = bi1
            cmp.Parameters.Add(parbi1)

            Dim parbi2 As New SqlParameter("@bi2", SqlDbType.Money)
            parbi2.Value = bi2
            cmp.Parameters.Add(parbi2)

            Dim parbi3 As New SqlParameter("@bi3", SqlDbType.Money)
            parbi3.Value = bi3
            cmp.Parameters.Add(parbi3)

            Dim parbi4 As New SqlParameter("@bi4", SqlDbType.Money)
            parbi4.Value = bi4
            cmp.Parameters.Add(parbi4)

            Dim parbi5 As New SqlParameter("@bi5", SqlDbType.Money)
            parbi5.Value = bi5
            cmp.Parameters.Add(parbi5)

            Dim parbi6 As New SqlParameter("@bi6", SqlDbType.Money)
            parbi6.Value = bi6
            cmp.Parameters.Add(parbi6)

            Dim parbi7 As New SqlParameter("@bi7", SqlDbType.Money)
            parbi7.Value = bi7
            cmp.Parameters.Add(parbi7)

            ' iva1 to iva7 repeat the bi pattern: one Money parameter per numbered slot.
            Dim pariva1 As New SqlParameter("@iva1", SqlDbType.Money)
            pariva1.Value = iva1
            cmp.Parameters.Add(pariva1)

            Dim pariva2 As New SqlParameter("@iva2", SqlDbType.Money)
            pariva2.Value = iva2
            cmp.Parameters.Add(pariva2)

            Dim pariva3 As New SqlParameter("@iva3", SqlDbType.Money)
            pariva3.Value = iva3
            cmp.Parameters.Add(pariva3)

            Dim pariva4 As New SqlParameter("@iva4", SqlDbType.Money)
            pariva4.Value = iva4
            cmp.Parameters.Add(pariva4)

            Dim pariva5 As New SqlParameter("@iva5", SqlDbType.Money)
            pariva5.Value = iva5
            cmp.Parameters.Add(pariva5)

            Dim pariva6 As New SqlParameter("@iva6", SqlDbType.Money)
            pariva6.Value = iva6
            cmp.Parameters.Add(pariva6)

            Dim pariva7 As New SqlParameter("@iva7", SqlDbType.Money)
            pariva7.Value = iva7
            cmp.Parameters.Add(pariva7)

            ' irq1 to irq7 repeat the same pattern again.
            Dim parirq1 As New SqlParameter("@irq1", SqlDbType.Money)
            parirq1.Value = irq1
            cmp.Parameters.Add(parirq1)

            Dim parirq2 As New SqlParameter("@irq2", SqlDbType.Money)
            parirq2.Value = irq2
            cmp.Parameters.Add(parirq2)

            Dim parirq3 As New SqlParameter("@irq3", SqlDbType.Money)
            parirq3.Value = irq3
            cmp.Parameters.Add(parirq3)

            Dim parirq4 As New SqlParameter("@irq4", SqlDbType.Money)
            parirq4.Value = irq4
            cmp.Parameters.Add(parirq4)

            Dim parirq5 As New SqlParameter("@irq5", SqlDbType.Money)
            parirq5.Value = irq5
            cmp.Parameters.Add(parirq5)

            Dim parirq6 As New SqlParameter("@irq6", SqlDbType.Money)
            parirq6.Value = irq6
            cmp.Parameters.Add(parirq6)

            Dim parirq7 As New SqlParameter("@irq7", SqlDbType.Money)
            parirq7.Value = irq7
            cmp.Parameters.Add(parirq7)

            ' irpf1 to irpf7 complete the four seven-slot groups.
            Dim parirpf1 As New SqlParameter("@irpf1", SqlDbType.Money)
            parirpf1.Value = irpf1
            cmp.Parameters.Add(parirpf1)

            Dim parirpf2 As New SqlParameter("@irpf2", SqlDbType.Money)
            parirpf2.Value = irpf2
            cmp.Parameters.Add(parirpf2)

            Dim parirpf3 As New SqlParameter("@irpf3", SqlDbType.Money)
            parirpf3.Value = irpf3
            cmp.Parameters.Add(parirpf3)

            Dim parirpf4 As New SqlParameter("@irpf4", SqlDbType.Money)
            parirpf4.Value = irpf4
            cmp.Parameters.Add(parirpf4)

            Dim parirpf5 As New SqlParameter("@irpf5", SqlDbType.Money)
            parirpf5.Value = irpf5
            cmp.Parameters.Add(parirpf5)

            Dim parirpf6 As New SqlParameter("@irpf6", SqlDbType.Money)
            parirpf6.Value = irpf6
            cmp.Parameters.Add(parirpf6)

            Dim parirpf7 As New SqlParameter("@irpf7", SqlDbType.Money)
            parirpf7.Value = irpf7
            cmp.Parameters.Add(parirpf7)

            ' rectificativa is an Int, and the serierectificativa/numerorectificativa pair that
            ' follows uses Char and Decimal, like the other series/number pairs.
            Dim parrectificativa As New SqlParameter("@rectificativa", SqlDbType.Int)
            parrectificativa.Value = rectificativa
            cmp.Parameters.Add(parrectificativa)

            Dim parserierectificativa As New SqlParameter("@serierectificativa", SqlDbType.Char)
            parserierectificativa.Value = serierectificativa
            cmp.Parameters.Add(parserierectificativa)

            Dim parnumerorectificativa As New SqlParameter("@numerorectificativa", SqlDbType.Decimal)
            parnumerorectificativa.Value = numerorectificativa
            cmp.Parameters.Add(parnumerorectificativa)

            ' asunto and personacontacto are NVarChar text, sized from their values like
            ' Observaciones.
            Dim parasunto As New SqlParameter("@asunto", SqlDbType.NVarChar)
            parasunto.Value = asunto
            cmp.Parameters.Add(parasunto)

            Dim parpersonacontacto As New SqlParameter("@personacontacto", SqlDbType.NVarChar)
            parpersonacontacto.Value = personacontacto
            cmp.Parameters.Add(parpersonacontacto)

            Dim parfeccomienzo As New SqlParameter("@feccomienzo", SqlDbType.DateTime)
            parfeccomienzo.Value = feccomienzo
            cmp.Parameters.Add(parfeccomienzo)

            Dim parfecfinalizacion As New SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
            parfecfinalizacion.Value = fecfinalizacion
            cmp.Parameters.Add(parfecfinalizacion)

            Dim parestado As New SqlParameter("@estado", SqlDbType.Int)
            parestado.Value = estado
            cmp.Parameters.Add(parestado)

            ' fectope is the last mandatory date and follows the same datetime range rule as the
            ' others.
            Dim parfectope As New SqlParameter("@fectope", SqlDbType.DateTime)
            parfectope.Value = fectope
            cmp.Parameters.Add(parfectope)

            ' idusuario is the last mandatory argument; everything after it comes from Optional
            ' arguments.
            Dim paridusuario As New SqlParameter("@idusuario", SqlDbType.Int)
            paridusuario.Value = idusuario
            cmp.Parameters.Add(paridusuario)

            ' When a caller omits the Optional arguments, the defaults still go out as 0, False or
            ' the default fechacopia, so the procedure always receives these parameters.
            ' idproveedor goes out as Decimal, unlike the Int identifiers that follow it.
            Dim paridproveedor As New SqlParameter("@idproveedor", SqlDbType.Decimal)
            paridproveedor.Value = idproveedor
            cmp.Parameters.Add(paridproveedor)

            Dim paridserviciocontratado As New SqlParameter("@idserviciocontratado", SqlDbType.Int)
            paridserviciocontratado.Value = idserviciocontratado
            cmp.Parameters.Add(paridserviciocontratado)

            Dim paridportes As New SqlParameter("@idportes", SqlDbType.Int)
            paridportes.Value = idportes
            cmp.Parameters.Add(paridportes)

            Dim paridcde As New SqlParameter("@idcde", SqlDbType.Int)
            paridcde.Value = idcde
            cmp.Parameters.Add(paridcde)

            Dim paridreembolso As New SqlParameter("@idreembolso", SqlDbType.Int)
            paridreembolso.Value = idreembolso
            cmp.Parameters.Add(paridreembolso)

            ' copia is a Bit whose default, False, is sent as 0.
            Dim parcopia As New SqlParameter("@copia", SqlDbType.Bit)
            parcopia.Value = copia
            cmp.Parameters.Add(parcopia)

            ' The default fechacopia lies inside the datetime range, so omitting it does not
            ' trigger the overflow that an unset Date would.
            Dim parfechacopia As New SqlParameter("@fechacopia", SqlDbType.DateTime)
            parfechacopia.Value = fechacopia
            cmp.Parameters.Add(parfechacopia)

            ' This slot receives the integer from the procedure's RETURN statement. Its name
            ' serves only to read it back below, and a procedure that ends without RETURN yields 0
            ' here.
            Dim paridsalidaalmacen As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            paridsalidaalmacen.Direction = ParameterDirection.ReturnValue
            cmp.Parameters.Add(paridsalidaalmacen)

            Try
                ' ExecuteNonQuery runs the procedure and its rows-affected count is discarded; the
                ' return-value slot is filled only once execution has finished.
                cmp.ExecuteNonQuery()
                ' Reads the return value by name. For example, if the procedure executes RETURN 7,
                ' the slot holds 7, RetVal becomes 7 and the function returns 7.
                RetVal = cmp.Parameters("@RETURN_VALUE").Value
            Finally
                ' Closing in Finally releases the connection whether execution succeeds or throws.
                ' On a throw, the exception reaches the caller and no value is returned.
                cnn.Close()
            End Try
            ' The Int16 value is widened back to Integer here, so a result of 7 is returned as 7.
            Return RetVal
        End Function

    End Class
End Namespace
