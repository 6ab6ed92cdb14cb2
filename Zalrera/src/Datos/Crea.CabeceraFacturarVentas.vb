Imports System.Data.SqlClient
Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' Creates a sales invoice through dbo.gestion_NuevoFacturaVentasr1 and returns the procedure's
    ''' return code. Omitted arguments are never sent as NULL: strings go as "", numbers as 0, flags
    ''' as False and dates as 1 January 2000, and the procedure receives those values as given.
    ''' </summary>
    Public Function NuevoFacturaVentasr1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, Optional ByVal serieticke As String = "", Optional ByVal numeroticke As Integer = 0, Optional ByVal serieoferta As String = "", Optional ByVal numerooferta As Integer = 0, Optional ByVal seriepedido As String = "", Optional ByVal numeropedido As Integer = 0, Optional ByVal Seriealbaran As String = "", Optional ByVal Numeroalbaran As Integer = 0, Optional ByVal Seriefactura As String = "", Optional ByVal Numerofactura As Integer = 0, Optional ByVal idcliente As Integer = 0, Optional ByVal Dto As Double = 0, Optional ByVal Dtopp As Double = 0, Optional ByVal Idfpago As Integer = 0, Optional ByVal Fecha As Date = #1/1/2000#, Optional ByVal Entregado As Double = 0, Optional ByVal Observaciones As String = "", Optional ByVal Facturado As Boolean = False, Optional ByVal Contabilizado As Boolean = False, Optional ByVal pagado As Boolean = False, Optional ByVal Naturaleza As String = "", Optional ByVal Idcuenta As String = "", Optional ByVal Idcuentaabono As String = "", Optional ByVal Iva As Integer = 0, Optional ByVal Bultos As Integer = 0, Optional ByVal Idagente1 As Integer = 0, Optional ByVal Comision1 As Double = 0, Optional ByVal Idagente2 As Integer = 0, Optional ByVal Comision2 As Double = 0, Optional ByVal Idmoneda As Integer = 0, Optional ByVal Kilos As Double = 0, Optional ByVal Completo As Boolean = False, Optional ByVal idzona As Integer = 0, Optional ByVal Idrepartidor As Integer = 0, Optional ByVal Aceptado As Boolean = False, Optional ByVal Portes As Double = 0, Optional ByVal Suplidos As Double = 0, Optional ByVal Pverde As Boolean = False, Optional ByVal Reqfinanciero As Double = 0, Optional ByVal Fecsalida As Date = #1/1/2000#, Optional ByVal Idtipoportes As Integer = 0, Optional ByVal Idtransporte As Integer = 0, Optional ByVal Expedicion As String = "", Optional ByVal tracking As String = "", Optional ByVal fecprevistasalida As Date = #1/1/2000#, Optional ByVal idcodigoespecia As Integer = 0, Optional ByVal fecprevisto As Date = #1/1/2000#, Optional ByVal caja As Integer = 0, Optional ByVal feccontable As Date = #1/1/2000#, Optional ByVal idincidencias As Integer = 0, Optional ByVal fecservicio As Date = #1/1/2000#, Optional ByVal fecvisita As Date = #1/1/2000#, Optional ByVal liqcomision1 As Boolean = False, Optional ByVal liqcomision2 As Boolean = False, Optional ByVal idtecnico As Integer = 0, Optional ByVal fecreparacion As Date = #1/1/2000#, Optional ByVal bi1 As Double = 0, Optional ByVal bi2 As Double = 0, Optional ByVal bi3 As Double = 0, Optional ByVal bi4 As Double = 0, Optional ByVal bi5 As Double = 0, Optional ByVal bi6 As Double = 0, Optional ByVal bi7 As Double = 0, Optional ByVal iva1 As Double = 0, Optional ByVal iva2 As Double = 0, Optional ByVal iva3 As Double = 0, Optional ByVal iva4 As Double = 0, Optional ByVal iva5 As Double = 0, Optional ByVal iva6 As Double = 0, Optional ByVal iva7 As Double = 0, Optional ByVal irq1 As Double = 0, Optional ByVal irq2 As Double = 0, Optional ByVal irq3 As Double = 0, Optional ByVal irq4 As Double = 0, Optional ByVal irq5 As Double = 0, Optional ByVal irq6 As Double = 0, Optional ByVal irq7 As Double = 0, Optional ByVal irpf1 As Double = 0, Optional ByVal irpf2 As Double = 0, Optional ByVal irpf3 As Double = 0, Optional ByVal irpf4 As Double = 0, Optional ByVal irpf5 As Double = 0, Optional ByVal irpf6 As Double = 0, Optional ByVal irpf7 As Double = 0, Optional ByVal rectificativa As Integer = 0, Optional ByVal serierectificativa As String = "", Optional ByVal numerorectificativa As Integer = 0, Optional ByVal asunto As String = "", Optional ByVal personacontacto As String = "", Optional ByVal feccomienzo As Date = #1/1/2000#, Optional ByVal fecfinalizacion As Date = #1/1/2000#, Optional ByVal estado As Integer = 0, Optional ByVal fectope As Date = #1/1/2000#, Optional ByVal idusuario As Integer = 0, Optional ByVal idproveedor As Integer = 0, Optional ByVal idserviciocontratado As Integer = 0, Optional ByVal idportes As Integer = 0, Optional ByVal idcde As Integer = 0, Optional ByVal idreembolso As Integer = 0, Optional ByVal copia As Boolean = False, Optional ByVal fechacopia As Date = #1/1/2000#) As Integer
        ' The constructor parses the connection string outside the Try, so a malformed string
        ' throws ArgumentException before any other step runs.
        Dim con As New SqlConnection(CadenaConexion)
        ' orden receives the procedure's RETURN code only after the command has executed, and that
        ' value becomes the method's result, for example 0 when the procedure ends without an
        ' explicit RETURN.
        Dim orden As Integer
        'Abrimos la Conexion
        Try
            ' The connection was created just above, so it is always closed here and Open always
            ' runs. Only SqlException is caught; any other exception from Open goes straight to
            ' the caller.
            If con.State <> ConnectionState.Open Then
                ' With pooling on, which is the SqlClient default, Open takes a physical
                ' connection from the pool. The Close in the Finally after execution hands it
                ' back. The connection stays open while the parameter list is built.
                con.Open()
            End If
        Catch ex As SqlException
            ' A failed open is shown to the user and the SqlException is then passed on to the
            ' caller, so no command runs on a closed connection.
            MessageBox.Show(ex.Message)
            ' MessageBox.Show is modal, so the rethrow happens only after the user dismisses the
            ' dialog. Throw with no operand rethrows the same SqlException with its original stack
            ' trace.
            Throw
        End Try

        ' Creamos el Comando sqlcommand apuntando al SP
        Dim cmd As New SqlCommand
        ' The command uses the connection opened above. ExecuteNonQuery needs an open connection,
        ' which is why the open is done before anything else.
        cmd.Connection = con
        ' With CommandType.StoredProcedure the parameters are matched by name, not by position, so
        ' the order of the Add calls below does not matter, but every name must be one the
        ' procedure declares or the call fails.
        cmd.CommandText = "dbo.gestion_NuevoFacturaVentasr1"
        ' CommandText holds only the schema-qualified procedure name. SqlClient builds the call
        ' from that name plus the parameter collection, with no SQL text written here.
        cmd.CommandType = CommandType.StoredProcedure

        ' Creamos los Parametros y le asignamos a cada uno su valor
        '   -Parametros de entrada
        '   -Parámetro de retorno
        Dim parametroEj As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ' Ejercicio is an Integer and @Ejercicio is Int, so the value travels unchanged, for
        ' example 2024 arrives as 2024.
        parametroEj.Value = Ejercicio
        ' Parameters.Add returns the same object that was passed in. That return value is ignored
        ' here and after every later Add.
        cmd.Parameters.Add(parametroEj)
        '##################################
        Dim parametroCen As New SqlParameter("@Idcentro", SqlDbType.Int)
        ' The argument is called Centro but the procedure parameter is @Idcentro. Renaming either
        ' one must keep this pairing.
        parametroCen.Value = Centro
        cmd.Parameters.Add(parametroCen)
        '#############################
        Dim parametroSer As New SqlParameter("@Serie", SqlDbType.Char)
        ' Char with no Size set, so SqlClient takes the length from the string passed in. If a
        ' caller passes Nothing explicitly, the parameter counts as not supplied, and the
        ' procedure must then have its own default for it.
        parametroSer.Value = Serie
        cmd.Parameters.Add(parametroSer)
        '############################
        Dim parametroNum As New SqlParameter("@Numero", SqlDbType.Decimal)
        ' Decimal is set with no precision or scale, so an Integer such as 1234 is sent exactly as
        ' 1234.
        parametroNum.Value = Numero
        cmd.Parameters.Add(parametroNum)
        '#############################
        Dim parametroSerT As New SqlParameter("@Serieticke", SqlDbType.Char)
        ' An omitted ticket series arrives as an empty string, not NULL. Logic in the procedure
        ' that means "no ticket" has to test for an empty value, not IS NULL.
        parametroSerT.Value = serieticke
        cmd.Parameters.Add(parametroSerT)
        '#############################
        Dim parametroNumT As New SqlParameter("@Numeroticke", SqlDbType.Decimal)
        ' An omitted ticket number arrives as 0. Together with the empty series above, that pair
        ' is what the procedure sees when no ticket is given.
        parametroNumT.Value = numeroticke
        cmd.Parameters.Add(parametroNumT)
        '#############################
        Dim parametroSerO As New SqlParameter("@Serieoferta", SqlDbType.Char)
        ' The offer series follows the same rule as the ticket series: it is an empty string by
        ' default, never NULL.
        parametroSerO.Value = serieoferta
        cmd.Parameters.Add(parametroSerO)
        '#############################
        Dim parametroNumO As New SqlParameter("@Numerooferta", SqlDbType.Decimal)
        ' The offer number is an Integer sent as Decimal and defaults to 0 when the caller leaves
        ' it out.
        parametroNumO.Value = numerooferta
        cmd.Parameters.Add(parametroNumO)
        '#############################
        Dim parametroSerP As New SqlParameter("@Seriepedido", SqlDbType.Char)
        ' The order series is sent as Char, with its length taken from the string. When it is
        ' omitted, an empty value is sent.
        parametroSerP.Value = seriepedido
        cmd.Parameters.Add(parametroSerP)
        '#############################
        Dim parametroNumP As New SqlParameter("@Numeropedido", SqlDbType.Decimal)
        ' The order number defaults to 0 and is converted exactly from Integer to Decimal, as with
        ' @Numero.
        parametroNumP.Value = numeropedido
        cmd.Parameters.Add(parametroNumP)
        '#############################
        Dim parametroSerA As New SqlParameter("@Seriefactura", SqlDbType.Char)
        ' The Seriefactura argument is sent as @Seriefactura. It pairs with the Numerofactura
        ' value that follows.
        parametroSerA.Value = Seriefactura
        cmd.Parameters.Add(parametroSerA)
        '#############################
        Dim parametroNumA As New SqlParameter("@Numerofactura", SqlDbType.Decimal)
        ' Numerofactura is an Integer sent as Decimal, and 0 is sent when the caller does not
        ' supply it.
        parametroNumA.Value = Numerofactura
        cmd.Parameters.Add(parametroNumA)
        '#############################
        Dim parametroClt As New SqlParameter("@Idcliente", SqlDbType.Decimal)
        ' Idcliente is an Integer but the parameter is Decimal, as with @Numero, @Bultos and
        ' @Idproveedor; every Integer converts to a decimal exactly.
        parametroClt.Value = idcliente
        ' This Add puts the client identifier in the collection. After this point, the order of
        ' the Add calls has no effect on binding.
        cmd.Parameters.Add(parametroClt)
        '#############################
        Dim parametroDto As New SqlParameter("@Dto", SqlDbType.Float)
        ' Float maps to a Double on both sides, so Dto, Dtopp, the commissions, Kilos and
        ' Reqfinanciero travel without the four-decimal limit of the Money amounts.
        parametroDto.Value = Dto
        ' This Add places the discount in the collection. A negative Double is passed unchanged,
        ' since nothing in this method checks ranges.
        cmd.Parameters.Add(parametroDto)
        '#############################
        Dim parametrodtopp As New SqlParameter("@Dtopp", SqlDbType.Float)
        ' Dtopp travels as Float just like Dto, so a value such as 2.5 reaches the procedure as
        ' 2.5.
        parametrodtopp.Value = Dtopp
        cmd.Parameters.Add(parametrodtopp)
        '#############################
        Dim parametroIdfpago As New SqlParameter("@Idfpago", SqlDbType.Int)
        ' Idfpago is an Int. An omitted payment method arrives as 0, not NULL, so the procedure
        ' must treat 0 as "none" if that is what is meant.
        parametroIdfpago.Value = Idfpago
        cmd.Parameters.Add(parametroIdfpago)
        '#############################
        Dim parametroFec As New SqlParameter("@Fecha", SqlDbType.DateTime)
        ' SqlDbType.DateTime only accepts dates from 1 January 1753 onward, so passing Nothing
        ' (01/01/0001) for this or any other Date argument makes the command fail when executed;
        ' the optional dates default to #1/1/2000#, which is inside that range.
        parametroFec.Value = Fecha
        ' This Add queues the main document date. Its time part is kept to SQL datetime precision
        ' of about 3.33 ms, so 10:00:00.001 is stored as 10:00:00.000.
        cmd.Parameters.Add(parametroFec)
        '#############################
        Dim parametroent As New SqlParameter("@Entregado", SqlDbType.Money)
        ' Money keeps four decimal places, so any fraction beyond the fourth decimal of this
        ' Double is lost; the same holds for Portes, Suplidos and the bi, iva, req and irpf
        ' amounts below.
        parametroent.Value = Entregado
        ' The Entregado amount is added here with SqlDbType Money. An omitted amount is sent as 0.
        cmd.Parameters.Add(parametroent)
        '#############################
        Dim parametroobser As New SqlParameter("@Observaciones", SqlDbType.NVarChar)
        ' NVarChar with no Size, so the length follows the text and Unicode characters reach the
        ' procedure as written.
        parametroobser.Value = Observaciones
        cmd.Parameters.Add(parametroobser)
        '#############################
        Dim parametroFac As New SqlParameter("@Facturado", SqlDbType.Bit)
        ' Boolean maps to Bit, so True arrives as 1 and False as 0. The same holds for every Bit
        ' parameter below.
        parametroFac.Value = Facturado
        cmd.Parameters.Add(parametroFac)
        '#############################
        Dim parametrocon As New SqlParameter("@Contabilizado", SqlDbType.Bit)
        parametrocon.Value = Contabilizado
        cmd.Parameters.Add(parametrocon)
        '#############################
        Dim parametropag As New SqlParameter("@Pagado", SqlDbType.Bit)
        parametropag.Value = pagado
        cmd.Parameters.Add(parametropag)
        '#############################
        Dim parametronat As New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        ' Naturaleza is NVarChar, unlike the Char series fields. An omitted value arrives as an
        ' empty string.
        parametronat.Value = Naturaleza
        cmd.Parameters.Add(parametronat)
        '##############################
        Dim parametroCta As New SqlParameter("@Idcuenta", SqlDbType.Char)
        ' Idcuenta is a String sent as Char, while the other Id parameters are numeric. Account
        ' codes therefore keep any leading zeros, for example "0043".
        parametroCta.Value = Idcuenta
        cmd.Parameters.Add(parametroCta)
        '###############################
        'Siguiente
        Dim parametroAbn As New SqlParameter("@Idcuentaabono", SqlDbType.Char)
        ' The credit account follows the same Char rule as Idcuenta and defaults to an empty
        ' string.
        parametroAbn.Value = Idcuentaabono
        cmd.Parameters.Add(parametroAbn)
        '###############################
        Dim parametroIva As New SqlParameter("@Iva", SqlDbType.Int)
        ' This Iva is a single Integer sent as Int. It is separate from the seven Money parameters
        ' iva1 to iva7 further down.
        parametroIva.Value = Iva
        cmd.Parameters.Add(parametroIva)
        '#############################
        Dim parametroBlt As New SqlParameter("@Bultos", SqlDbType.Decimal)
        ' Bultos is an Integer sent as Decimal, so a count of 3 arrives as 3 with no fractional
        ' part.
        parametroBlt.Value = Bultos
        cmd.Parameters.Add(parametroBlt)
        '##############################
        Dim parametroAgte As New SqlParameter("@Idagente1", SqlDbType.Int)
        ' Agent 1 pairs with Comision1 below. An omitted agent arrives as 0, together with a 0
        ' commission.
        parametroAgte.Value = Idagente1
        cmd.Parameters.Add(parametroAgte)
        '#############################
        Dim parametroComi As New SqlParameter("@Comision1", SqlDbType.Float)
        ' Comision1 travels as Float, so a rate such as 7.5 is passed as the Double 7.5 and is not
        ' cut to four decimals.
        parametroComi.Value = Comision1
        cmd.Parameters.Add(parametroComi)
        '############################
        Dim parametroAgte2 As New SqlParameter("@Idagente2", SqlDbType.Int)
        ' Agent 2 has the same shape as agent 1 and its own commission, sent independently.
        parametroAgte2.Value = Idagente2
        cmd.Parameters.Add(parametroAgte2)
        '###############################
        Dim parametroComi2 As New SqlParameter("@Comision2", SqlDbType.Float)
        ' Comision2 is a Float with the same mapping as Comision1.
        parametroComi2.Value = Comision2
        cmd.Parameters.Add(parametroComi2)
        '###############################
        Dim parametromon As New SqlParameter("@idmoneda", SqlDbType.Int)
        ' The Idmoneda argument is sent under the lower-case name @idmoneda.
        parametromon.Value = Idmoneda
        cmd.Parameters.Add(parametromon)
        '###############################
        Dim parametroklos As New SqlParameter("@Kilos", SqlDbType.Float)
        ' Kilos is a Double sent as Float, so fractional weights such as 12.375 pass unchanged.
        parametroklos.Value = Kilos
        cmd.Parameters.Add(parametroklos)
        '###############################
        Dim parametrocomp As New SqlParameter("@Completo", SqlDbType.Bit)
        ' Completo is sent as Bit and is 0 when the caller leaves it out.
        parametrocomp.Value = Completo
        cmd.Parameters.Add(parametrocomp)
        '##############################
        Dim parametroidzona As New SqlParameter("@Idzona", SqlDbType.Int)
        ' Idzona defaults to 0, so an omitted zone reaches the procedure as 0, never NULL.
        parametroidzona.Value = idzona
        cmd.Parameters.Add(parametroidzona)
        '##############################
        Dim parametroidrepa As New SqlParameter("@Idrepartidor", SqlDbType.Int)
        ' The delivery-person identifier is an Int and defaults to 0.
        parametroidrepa.Value = Idrepartidor
        cmd.Parameters.Add(parametroidrepa)
        '##############################
        Dim parametroaceptado As New SqlParameter("@Aceptado", SqlDbType.Bit)
        ' Aceptado is a Bit flag and is False unless the caller sets it.
        parametroaceptado.Value = Aceptado
        cmd.Parameters.Add(parametroaceptado)
        '###############################
        Dim parametroporte As New SqlParameter("@Portes", SqlDbType.Money)
        ' Portes is sent as Money, so a Double such as 12.345678 keeps only four decimal places in
        ' the procedure.
        parametroporte.Value = Portes
        cmd.Parameters.Add(parametroporte)
        '##############################
        Dim parametrosuplidos As New SqlParameter("@Suplidos", SqlDbType.Money)
        ' Suplidos follows the same Money mapping as Portes.
        parametrosuplidos.Value = Suplidos
        cmd.Parameters.Add(parametrosuplidos)
        '###############################
        Dim parametropverde As New SqlParameter("@Pverde", SqlDbType.Bit)
        ' Pverde is a Bit and defaults to False.
        parametropverde.Value = Pverde
        cmd.Parameters.Add(parametropverde)
        '#############################
        Dim parametroreq As New SqlParameter("@Reqfinanciero", SqlDbType.Float)
        ' Reqfinanciero is sent as Float, unlike the req1 to req7 amounts, which are Money.
        parametroreq.Value = Reqfinanciero
        cmd.Parameters.Add(parametroreq)
        '###############################
        Dim parametrofecsal As New SqlParameter("@Fecsalida", SqlDbType.DateTime)
        ' An omitted departure date arrives as 1 January 2000, which the procedure cannot tell
        ' apart from a real date with that value.
        parametrofecsal.Value = Fecsalida
        cmd.Parameters.Add(parametrofecsal)
        '################################
        Dim parametroidtp As New SqlParameter("@Idtipoportes", SqlDbType.Int)
        ' The carriage-type identifier is an Int and defaults to 0.
        parametroidtp.Value = Idtipoportes
        cmd.Parameters.Add(parametroidtp)
        '###############################
        Dim parametroidtr As New SqlParameter("@Idtransporte", SqlDbType.Int)
        ' The transport identifier is an Int and defaults to 0.
        parametroidtr.Value = Idtransporte
        cmd.Parameters.Add(parametroidtr)
        '#################################
        Dim parametroexp As New SqlParameter("@expedicion", SqlDbType.Char)
        ' The Expedicion argument is sent as @expedicion with Char type, and its length is taken
        ' from the string.
        parametroexp.Value = Expedicion
        cmd.Parameters.Add(parametroexp)
        '################################
        Dim parametrotrck As New SqlParameter("@tracking", SqlDbType.Char)
        ' Tracking text is sent as Char and defaults to an empty string.
        parametrotrck.Value = tracking
        cmd.Parameters.Add(parametrotrck)
        '####################################
        Dim parametrofprev As New SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        ' The planned departure date defaults to 1 January 2000, like the other dates, so that
        ' value also stands for "not given".
        parametrofprev.Value = fecprevistasalida
        cmd.Parameters.Add(parametrofprev)
        '#################################
        Dim parametroidcod As New SqlParameter("@idcodigoespecia", SqlDbType.Int)
        ' idcodigoespecia is passed as an Int, 0 when omitted.
        parametroidcod.Value = idcodigoespecia
        cmd.Parameters.Add(parametroidcod)
        '################################
        Dim parametroprevs As New SqlParameter("@fecprevisto", SqlDbType.DateTime)
        ' fecprevisto is DateTime, with the same 1753 lower bound and millisecond rounding as
        ' @Fecha.
        parametroprevs.Value = fecprevisto
        cmd.Parameters.Add(parametroprevs)
        '###################################
        Dim parametrocaja As New SqlParameter("@caja", SqlDbType.Int)
        ' caja is sent as Int and defaults to 0.
        parametrocaja.Value = caja
        cmd.Parameters.Add(parametrocaja)
        '###################################
        Dim parametrofeccon As New SqlParameter("@feccontable", SqlDbType.DateTime)
        ' The accounting date is a separate DateTime from @Fecha. Both are sent even when both are
        ' left at their defaults.
        parametrofeccon.Value = feccontable
        cmd.Parameters.Add(parametrofeccon)
        '##########################################
        Dim parametroidincid As New SqlParameter("@idincidencias", SqlDbType.Int)
        ' The incident identifier is an Int and defaults to 0.
        parametroidincid.Value = idincidencias
        cmd.Parameters.Add(parametroidincid)
        '###########################################
        Dim parametrofecserv As New SqlParameter("@fecservicio", SqlDbType.DateTime)
        ' The service date defaults to 1 January 2000 when the caller omits it.
        parametrofecserv.Value = fecservicio
        cmd.Parameters.Add(parametrofecserv)
        '############################################
        Dim parametrofecvis As New SqlParameter("@fecvisita", SqlDbType.DateTime)
        ' The visit date follows the same DateTime rule and default.
        parametrofecvis.Value = fecvisita
        cmd.Parameters.Add(parametrofecvis)
        '##########################################
        Dim parametroliqcom1 As New SqlParameter("@liqcomision1", SqlDbType.Bit)
        ' liqcomision1 is a Bit flag tied by name to Comision1 above, and is sent as 0 unless set.
        parametroliqcom1.Value = liqcomision1
        cmd.Parameters.Add(parametroliqcom1)
        '##########################################
        Dim parametroliqcom2 As New SqlParameter("@liqcomision2", SqlDbType.Bit)
        ' liqcomision2 is the matching Bit for the second commission.
        parametroliqcom2.Value = liqcomision2
        cmd.Parameters.Add(parametroliqcom2)
        '###########################################
        Dim parametroidpecnico As New SqlParameter("@idtecnico", SqlDbType.Int)
        ' The Idtecnico argument is sent as @idtecnico with Int type and defaults to 0.
        parametroidpecnico.Value = idtecnico
        cmd.Parameters.Add(parametroidpecnico)
        '#############################################
        Dim parametrofecrepar As New SqlParameter("@fecreparacion", SqlDbType.DateTime)
        ' The repair date is DateTime and defaults to 1 January 2000.
        parametrofecrepar.Value = fecreparacion
        cmd.Parameters.Add(parametrofecrepar)
        '#########################################
        Dim parametrobi1 As New SqlParameter("@bi1", SqlDbType.Money)
        ' bi1 to bi7 are seven independent Money slots. All seven are sent on every call, so
        ' unused slots arrive as 0.
        parametrobi1.Value = bi1
        cmd.Parameters.Add(parametrobi1)
        '#####################################################
        Dim parametrobi2 As New SqlParameter("@bi2", SqlDbType.Money)
        parametrobi2.Value = bi2
        cmd.Parameters.Add(parametrobi2)
        '#####################################################
        Dim parametrobi3 As New SqlParameter("@bi3", SqlDbType.Money)
        parametrobi3.Value = bi3
        cmd.Parameters.Add(parametrobi3)
        '#####################################################
        Dim parametrobi4 As New SqlParameter("@bi4", SqlDbType.Money)
        parametrobi4.Value = bi4
        cmd.Parameters.Add(parametrobi4)
        '####################################################
        Dim parametrobi5 As New SqlParameter("@bi5", SqlDbType.Money)
        parametrobi5.Value = bi5
        cmd.Parameters.Add(parametrobi5)
        '###################################################
        Dim parametrobi6 As New SqlParameter("@bi6", SqlDbType.Money)
        parametrobi6.Value = bi6
        cmd.Parameters.Add(parametrobi6)
        '###################################################
        Dim parametrobi7 As New SqlParameter("@bi7", SqlDbType.Money)
        parametrobi7.Value = bi7
        cmd.Parameters.Add(parametrobi7)
        '###################################################
        Dim parametroiva1 As New SqlParameter("@iva1", SqlDbType.Money)
        ' iva1 to iva7 follow the bi slots one to one by number. Each is Money and defaults to 0.
        parametroiva1.Value = iva1
        cmd.Parameters.Add(parametroiva1)
        '##################################################
        Dim parametroiva2 As New SqlParameter("@iva2", SqlDbType.Money)
        parametroiva2.Value = iva2
        cmd.Parameters.Add(parametroiva2)
        '##################################################
        Dim parametroiva3 As New SqlParameter("@iva3", SqlDbType.Money)
        parametroiva3.Value = iva3
        cmd.Parameters.Add(parametroiva3)
        '##################################################
        Dim parametroiva4 As New SqlParameter("@iva4", SqlDbType.Money)
        parametroiva4.Value = iva4
        cmd.Parameters.Add(parametroiva4)
        '##################################################
        Dim parametroiva5 As New SqlParameter("@iva5", SqlDbType.Money)
        parametroiva5.Value = iva5
        cmd.Parameters.Add(parametroiva5)
        '#################################################
        Dim parametroiva6 As New SqlParameter("@iva6", SqlDbType.Money)
        parametroiva6.Value = iva6
        cmd.Parameters.Add(parametroiva6)
        '#################################################
        Dim parametroiva7 As New SqlParameter("@iva7", SqlDbType.Money)
        parametroiva7.Value = iva7
        cmd.Parameters.Add(parametroiva7)
        '################################################
        Dim parametroreq1 As New SqlParameter("@req1", SqlDbType.Money)
        ' The irq1 to irq7 arguments reach the procedure as @req1 to @req7; renaming either side
        ' must keep this pairing.
        parametroreq1.Value = irq1
        ' This Add places req1. The req slots, like the others, are all sent even when zero.
        cmd.Parameters.Add(parametroreq1)
        '############################################
        Dim parametroreq2 As New SqlParameter("@req2", SqlDbType.Money)
        parametroreq2.Value = irq2
        cmd.Parameters.Add(parametroreq2)
        '############################################
        Dim parametroreq3 As New SqlParameter("@req3", SqlDbType.Money)
        parametroreq3.Value = irq3
        cmd.Parameters.Add(parametroreq3)
        '############################################
        Dim parametroreq4 As New SqlParameter("@req4", SqlDbType.Money)
        parametroreq4.Value = irq4
        cmd.Parameters.Add(parametroreq4)
        '##################################################
        Dim parametroreq5 As New SqlParameter("@req5", SqlDbType.Money)
        parametroreq5.Value = irq5
        cmd.Parameters.Add(parametroreq5)
        '##################################################
        Dim parametroreq6 As New SqlParameter("@req6", SqlDbType.Money)
        parametroreq6.Value = irq6
        cmd.Parameters.Add(parametroreq6)
        '##################################################
        Dim parametroreq7 As New SqlParameter("@req7", SqlDbType.Money)
        parametroreq7.Value = irq7
        cmd.Parameters.Add(parametroreq7)
        '#################################################
        Dim parametroirpf1 As New SqlParameter("@irpf1", SqlDbType.Money)
        ' irpf1 to irpf7 complete the four groups of seven Money amounts. Each defaults to 0 when
        ' omitted.
        parametroirpf1.Value = irpf1
        cmd.Parameters.Add(parametroirpf1)
        '##################################################
        Dim parametroirpf2 As New SqlParameter("@irpf2", SqlDbType.Money)
        parametroirpf2.Value = irpf2
        cmd.Parameters.Add(parametroirpf2)
        '##################################################
        Dim parametroirpf3 As New SqlParameter("@irpf3", SqlDbType.Money)
        parametroirpf3.Value = irpf3
        cmd.Parameters.Add(parametroirpf3)
        '##################################################
        Dim parametroirpf4 As New SqlParameter("@irpf4", SqlDbType.Money)
        parametroirpf4.Value = irpf4
        cmd.Parameters.Add(parametroirpf4)
        '###################################################
        Dim parametroirpf5 As New SqlParameter("@irpf5", SqlDbType.Money)
        parametroirpf5.Value = irpf5
        cmd.Parameters.Add(parametroirpf5)
        '##################################################
        Dim parametroirpf6 As New SqlParameter("@irpf6", SqlDbType.Money)
        parametroirpf6.Value = irpf6
        cmd.Parameters.Add(parametroirpf6)
        '##################################################
        Dim parametroirpf7 As New SqlParameter("@irpf7", SqlDbType.Money)
        parametroirpf7.Value = irpf7
        cmd.Parameters.Add(parametroirpf7)
        '############################################
        Dim parametrorect As New SqlParameter("@rectificativa", SqlDbType.Int)
        ' rectificativa is an Int sent on its own. It is separate from the series and number of
        ' the rectified document that follow.
        parametrorect.Value = rectificativa
        cmd.Parameters.Add(parametrorect)
        '############################################
        Dim parametroserrect As New SqlParameter("@serierectificativa", SqlDbType.Char)
        ' The rectified series is Char and defaults to an empty string.
        parametroserrect.Value = serierectificativa
        cmd.Parameters.Add(parametroserrect)
        '############################################
        Dim parametronumrect As New SqlParameter("@numerorectificativa", SqlDbType.Decimal)
        ' The rectified number is an Integer sent as Decimal, 0 when omitted.
        parametronumrect.Value = numerorectificativa
        cmd.Parameters.Add(parametronumrect)
        '###############################################
        Dim parametroasunto As New SqlParameter("@asunto", SqlDbType.NVarChar)
        ' asunto is NVarChar, so its length follows the text passed in.
        parametroasunto.Value = asunto
        cmd.Parameters.Add(parametroasunto)
        '###############################################
        Dim parametropcto As New SqlParameter("@personacontacto", SqlDbType.NVarChar)
        ' The contact name is also NVarChar and defaults to an empty string.
        parametropcto.Value = personacontacto
        cmd.Parameters.Add(parametropcto)
        '###############################################
        Dim parametrofecha As New SqlParameter("@feccomienzo", SqlDbType.DateTime)
        ' The start date defaults to 1 January 2000, so when both dates are omitted the start
        ' equals the end below.
        parametrofecha.Value = feccomienzo
        cmd.Parameters.Add(parametrofecha)
        '#############################################
        Dim parametrofecha2 As New SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        ' The end date is DateTime and shares the 1 January 2000 default with the start date.
        parametrofecha2.Value = fecfinalizacion
        cmd.Parameters.Add(parametrofecha2)
        '#############################################
        Dim parametroestado As New SqlParameter("@estado", SqlDbType.Int)
        ' estado is sent as Int and defaults to 0.
        parametroestado.Value = estado
        cmd.Parameters.Add(parametroestado)
        '##############################################
        Dim parametrofecha3 As New SqlParameter("@fectope", SqlDbType.DateTime)
        ' The deadline date is DateTime with the same default.
        parametrofecha3.Value = fectope
        cmd.Parameters.Add(parametrofecha3)
        '#############################################
        Dim parametroidusu As New SqlParameter("@idusuario", SqlDbType.Int)
        ' The user identifier is an Int, 0 when the caller does not give it.
        parametroidusu.Value = idusuario
        cmd.Parameters.Add(parametroidusu)
        '#############################################
        Dim parametroidprov As New SqlParameter("@idproveedor", SqlDbType.Decimal)
        ' idproveedor is an Integer sent as Decimal, so a value such as 57 arrives exactly as 57.
        parametroidprov.Value = idproveedor
        cmd.Parameters.Add(parametroidprov)
        '##############################################
        Dim parametroidservi As New SqlParameter("@idserviciocontratado", SqlDbType.Int)
        ' The contracted-service identifier is an Int and defaults to 0.
        parametroidservi.Value = idserviciocontratado
        cmd.Parameters.Add(parametroidservi)
        '###############################################
        Dim parametroidportes As New SqlParameter("@idportes", SqlDbType.Int)
        ' idportes is an Int and is separate from the Portes Money amount above.
        parametroidportes.Value = idportes
        cmd.Parameters.Add(parametroidportes)
        '###############################################
        Dim parametroidcde As New SqlParameter("@idcde", SqlDbType.Int)
        ' idcde is passed as an Int, 0 by default.
        parametroidcde.Value = idcde
        cmd.Parameters.Add(parametroidcde)
        '###############################################
        Dim parametroidreem As New SqlParameter("@idreembolso", SqlDbType.Int)
        ' The refund identifier is an Int and defaults to 0.
        parametroidreem.Value = idreembolso
        cmd.Parameters.Add(parametroidreem)
        '#################################################
        Dim parametrocopia As New SqlParameter("@copia", SqlDbType.Bit)
        ' copia is a Bit flag, False unless set.
        parametrocopia.Value = copia
        cmd.Parameters.Add(parametrocopia)
        '################################################
        Dim parametrofechacopia As New SqlParameter("@fechacopia", SqlDbType.DateTime)
        ' fechacopia is the last input. It defaults to 1 January 2000 like every other omitted
        ' date.
        parametrofechacopia.Value = fechacopia
        cmd.Parameters.Add(parametrofechacopia)
        '################################################
        Dim parametroRet As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' The name @RETURN_VALUE is only used to read the value back after execution; the
        ' procedure's RETURN code fills it, and a procedure that ends without an explicit RETURN
        ' yields 0.
        parametroRet.Direction = ParameterDirection.ReturnValue
        ' Before execution this parameter's Value is Nothing. SqlClient writes the procedure's
        ' RETURN code into it only once ExecuteNonQuery completes.
        cmd.Parameters.Add(parametroRet)
        '#################################################
        Try
            ' Ejecutamos
            cmd.ExecuteNonQuery()
            ' The return value is narrowed with CShort before being widened back to Integer, so it
            ' must lie between -32768 and 32767; a procedure returning 40000 raises OverflowException
            ' here, after the procedure has already run.
            orden = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Cerramos la conexión
            con.Close()
        End Try
        ' Only reached when the procedure ran without error; a SqlException raised during
        ' execution propagates to the caller and no code is returned.
        Return orden
    End Function
End Class
End Namespace
