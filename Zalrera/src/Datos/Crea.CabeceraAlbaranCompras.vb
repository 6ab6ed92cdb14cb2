' Creates a purchase albaran record by running the stored procedure
' dbo.gestion_NuevoAlbaranCompras1 on a new SqlConnection built from the caller's connection
' string, and returns the procedure's integer return value. The one method belongs to the partial
' class Crea. It opens the connection, builds one SqlCommand, adds a typed input parameter for
' each mapped argument plus a ReturnValue parameter, executes the command, reads the return value
' and then closes the connection. Connection, command and parameters are all local, so no state is
' kept between calls and each call stands on its own. Failures from opening or executing reach the
' caller as exceptions.
Imports System.Data.SqlClient
Imports Zalrera.Entidades.ControlEntidades


Namespace Datos
Partial Public Class Crea

#Region "Albaran Compras"

    ''' <summary>
    ''' Only Ejercicio, Centro, Serie and Numero are required. The optional arguments mapped below
    ''' are always sent with their defaults, so when a caller omits them the procedure gets empty
    ''' strings, zeros, False and the date 1/1/2000, not NULL. There are many positional optionals,
    ''' many of the same type, so a value passed one position off lands in the next parameter
    ''' without a compile error. Named arguments such as Numero:=5, idproveedor:=12 avoid that.
    ''' </summary>
    Public Function NuevoAlbaranCompas1( _
                      ByVal CadenaConexion As String, _
                      ByVal Ejercicio As Integer, _
                      ByVal Centro As Integer, _
                      ByVal Serie As String, _
                      ByVal Numero As Integer, _
                      Optional ByVal serieticke As String = "", _
                      Optional ByVal numeroticke As Integer = 0, _
                      Optional ByVal serieoferta As String = "", _
                      Optional ByVal numerooferta As Integer = 0, _
                      Optional ByVal seriepedido As String = "", _
                      Optional ByVal numeropedido As Integer = 0, _
                      Optional ByVal Seriealbaran As String = "", _
                      Optional ByVal Numeroalbaran As Integer = 0, _
                      Optional ByVal Seriefactura As String = "", _
                      Optional ByVal Numerofactura As Integer = 0, _
                      Optional ByVal idcliente As Integer = 0, _
                      Optional ByVal Dto As Double = 0.0, _
                      Optional ByVal Dtopp As Double = 0.0, _
                      Optional ByVal Idfpago As Integer = 0, _
                      Optional ByVal Fecha As Date = #1/1/2000#, _
                      Optional ByVal Entregado As Double = 0.0, _
                      Optional ByVal Observaciones As String = "", _
                      Optional ByVal Facturado As Boolean = False, _
                      Optional ByVal Contabilizado As Boolean = False, _
                      Optional ByVal pagado As Boolean = False, _
                      Optional ByVal Naturaleza As String = "", _
                      Optional ByVal Idcuenta As String = "", _
                      Optional ByVal Idcuentaabono As String = "", _
                      Optional ByVal Iva As Integer = 0, _
                      Optional ByVal Bultos As Integer = 0, _
                      Optional ByVal Idagente1 As Integer = 0, _
                      Optional ByVal Comision1 As Double = 0.0, _
                      Optional ByVal Idagente2 As Integer = 0, _
                      Optional ByVal Comision2 As Double = 0.0, _
                      Optional ByVal Idmoneda As Integer = 0, _
                      Optional ByVal Kilos As Double = 0.0, _
                      Optional ByVal Completo As Boolean = False, _
                      Optional ByVal idzona As Integer = 0, _
                      Optional ByVal Idrepartidor As Integer = 0, _
                      Optional ByVal Aceptado As Boolean = False, _
                      Optional ByVal Portes As Double = 0.0, _
                      Optional ByVal Suplidos As Double = 0.0, _
                      Optional ByVal Pverde As Boolean = False, _
                      Optional ByVal Reqfinanciero As Double = 0.0, _
                      Optional ByVal Fecsalida As Date = #1/1/2000#, _
                      Optional ByVal Idtipoportes As Integer = 0, _
                      Optional ByVal Idtransporte As Integer = 0, _
                      Optional ByVal Expedicion As String = "", _
                      Optional ByVal tracking As String = "", _
                      Optional ByVal fecprevistasalida As Date = #1/1/2000#, _
                      Optional ByVal idcodigoespecia As Integer = 0, _
                      Optional ByVal fecprevisto As Date = #1/1/2000#, _
                      Optional ByVal caja As Integer = 0, _
                      Optional ByVal feccontable As Date = #1/1/2000#, _
                      Optional ByVal idincidencias As Integer = 0, _
                      Optional ByVal fecservicio As Date = #1/1/2000#, _
                      Optional ByVal fecvisita As Date = #1/1/2000#, _
                      Optional ByVal liqcomision1 As Boolean = False, _
                      Optional ByVal liqcomision2 As Boolean = False, _
                      Optional ByVal idtecnico As Integer = 0, _
                      Optional ByVal fecreparacion As Date = #1/1/2000#, _
                      Optional ByVal bi1 As Double = 0.0, _
                      Optional ByVal bi2 As Double = 0.0, _
                      Optional ByVal bi3 As Double = 0.0, _
                      Optional ByVal bi4 As Double = 0.0, _
                      Optional ByVal bi5 As Double = 0.0, _
                      Optional ByVal bi6 As Double = 0.0, _
                      Optional ByVal bi7 As Double = 0.0, _
                      Optional ByVal iva1 As Double = 0.0, _
                      Optional ByVal iva2 As Double = 0.0, _
                      Optional ByVal iva3 As Double = 0.0, _
                      Optional ByVal iva4 As Double = 0.0, _
                      Optional ByVal iva5 As Double = 0.0, _
                      Optional ByVal iva6 As Double = 0.0, _
                      Optional ByVal iva7 As Double = 0.0, _
                      Optional ByVal irq1 As Double = 0.0, _
                      Optional ByVal irq2 As Double = 0.0, _
                      Optional ByVal irq3 As Double = 0.0, _
                      Optional ByVal irq4 As Double = 0.0, _
                      Optional ByVal irq5 As Double = 0.0, _
                      Optional ByVal irq6 As Double = 0.0, _
                      Optional ByVal irq7 As Double = 0.0, _
                      Optional ByVal irpf1 As Double = 0.0, _
                      Optional ByVal irpf2 As Double = 0.0, _
                      Optional ByVal irpf3 As Double = 0.0, _
                      Optional ByVal irpf4 As Double = 0.0, _
                      Optional ByVal irpf5 As Double = 0.0, _
                      Optional ByVal irpf6 As Double = 0.0, _
                      Optional ByVal irpf7 As Double = 0.0, _
                      Optional ByVal asunto As String = "", _
                      Optional ByVal personacontacto As String = "", _
                      Optional ByVal feccomienzo As Date = #1/1/2000#, _
                      Optional ByVal fecfinalizacion As Date = #1/1/2000#, _
                      Optional ByVal estado As Integer = 0, _
                      Optional ByVal fectope As Date = #1/1/2000#, _
                      Optional ByVal idusuario As Integer = 0, _
                      Optional ByVal idproveedor As Integer = 0, _
                      Optional ByVal idserviciocontratado As Integer = 0, _
                      Optional ByVal idportes As Integer = 0, _
                      Optional ByVal idcde As Integer = 0, _
                      Optional ByVal idreembolso As Integer = 0, _
                      Optional ByVal copia As Boolean = False, _
                      Optional ByVal fechacopia As Date = #1/1/2000# _
                      ) As Integer

        '-----------------------------------------------------------------------
        ' Descripcion: Función que inserta un nuevo albaran de compras
        '              mediante el procedimiento almacenado
        ' Devuelve 
        '       El valor devuelto por el procedimiento almacenado
        '-----------------------------------------------------------------------

        'Sentencia de insercion
        Dim scInsercion As SqlConnection
        ' Holds the procedure's return value after CShort narrows it to Short. The function widens
        ' it back to Integer on return, so results stay within -32768 to 32767.
        Dim valor As Short
        Dim Comando As SqlCommand
        ' A SqlParameter variable only has to live until it is added to Comando.Parameters,
        ' because the collection keeps its own reference. That is why some of these variables are
        ' reassigned later to build further parameters.
        Dim parEjercicio, parTicke1, parNumTicke1 As SqlParameter
        Dim seriealbaranvalorado, numeroalbaranvalorado As SqlParameter

        Dim parSerie, parNumero, pcliente, pDto, pDtoPP, pfpago, Pfecha As SqlParameter
        Dim parPerso, parEnt As SqlParameter
        Dim pFacturado, pContab, pPagado As SqlParameter
        Dim pnaturaleza, pcuenta, pcuentaAbono As SqlParameter
        Dim piva, pbultos As SqlParameter
        Dim pidagente1, pcomision1, pidagente2, pcomision2 As SqlParameter
        Dim pkilos, pcompleto, pidzona As SqlParameter
        Dim pidmoneda As SqlParameter
        Dim pidrepartidor As SqlParameter
        Dim paceptado As SqlParameter
        Dim pportes, psuplidos, ppverde, preqfinanciero, pfecsalida As SqlParameter
        Dim pidtipoportes, pidtransporte, pserieoferta, pnumerooferta, pexpedicion, ptracking, pfecprevistasalida, pidcodigoespecia As SqlParameter
        Dim parFecprevisto As SqlParameter
        Dim pcaja As SqlParameter
        Dim pfeccontable, pidincidencias As SqlParameter
        Dim pfecservicio, pfecvisita, pliqcomision1, pliqcomision2, pidtecnico As SqlParameter
        Dim pfecreparacion, pbi1, pbi2, pbi3, pbi4, pbi5, pbi6, pbi7, piva1, piva2, piva3, piva4, piva5, piva6, piva7 As SqlParameter
        Dim preq1, preq2, preq3, preq4, preq5, preq6, preq7, pirpf1, pirpf2, pirpf3, pirpf4, pirpf5, pirpf6, pirpf7 As SqlParameter
        Dim pasunto, ppersonacontacto, pfeccomienzo, pfecfinalizacion, pestado, pfectope As SqlParameter
        Dim pidusuario, pidproveedor, pidserviciocontratado, pidportes, pidcde, pidreembolso As SqlParameter
        Dim pcopia, pfechacopia, pidcentroplantilla As SqlParameter
        ' ret is the only parameter that is not an input. After execution it receives the
        ' procedure's RETURN value.
        Dim ret As SqlParameter
        'Abrimos la conexion
        scInsercion = New SqlConnection(CadenaConexion)
        ' Opening the connection is the only step with a Catch. A SqlException here, for example
        ' an unreachable server or a rejected login in CadenaConexion, is shown to the user and
        ' then rethrown, so no command is built on a connection that failed to open.
        Try
            ' A newly constructed SqlConnection starts Closed, so Open runs on every call. The
            ' state check only prevents an InvalidOperationException from opening a connection
            ' that is already open.
            If scInsercion.State <> ConnectionState.Open Then scInsercion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            ' Throw with no argument rethrows the same exception and keeps its original stack
            ' trace, so the caller still sees the failure once the message box is dismissed.
            Throw
        End Try

        'Inicializamos el objeto Comando
        Comando = New SqlCommand()
        Comando.Connection = scInsercion

        'Indicamos el nombre del procedimiento almacenado
        Comando.CommandText = "dbo.gestion_NuevoAlbaranCompras1"
        ' With CommandType.StoredProcedure, CommandText is sent as a procedure name and SqlClient
        ' binds each parameter by its @name. The names below must therefore match the procedure's
        ' declared parameters, but the order in which they are added has no effect.
        Comando.CommandType = CommandType.StoredProcedure

        'Ejercicio
        parEjercicio = New SqlParameter("@Ejercicio", SqlDbType.Int)
        ' Ejercicio, Centro, Serie and Numero are the four required arguments. They are added
        ' first, but because binding is by name that position carries no meaning.
        parEjercicio.Value = Ejercicio
        Comando.Parameters.Add(parEjercicio)

        'Idcentro
        pidcentroplantilla = New SqlParameter("@Idcentro", SqlDbType.Int)
        ' The Centro argument feeds @Idcentro through the variable pidcentroplantilla. The
        ' variable name has no bearing on what is sent.
        pidcentroplantilla.Value = Centro
        Comando.Parameters.Add(pidcentroplantilla)

        'Serie
        parSerie = New SqlParameter("@Serie", SqlDbType.Char)
        ' No Size is set on this or any other string parameter, so ADO.NET infers it from the
        ' value's length. A Serie of "AB" is sent as a two-character value.
        parSerie.Value = Serie
        Comando.Parameters.Add(parSerie)

        'Numero
        parNumero = New SqlParameter("@Numero", SqlDbType.Decimal)
        ' The Integer Numero is sent as SQL decimal. A value such as 1024 arrives as 1024 with no
        ' fractional part, so nothing is lost in the conversion.
        parNumero.Value = Numero
        Comando.Parameters.Add(parNumero)

        parTicke1 = New SqlParameter("@Serieticke", SqlDbType.Char)
        ' When no ticket series is given, the default string is sent as a value, not as DBNull.
        ' The procedure therefore sees a non-NULL parameter.
        parTicke1.Value = serieticke
        Comando.Parameters.Add(parTicke1)

        'Numeroticket
        parNumTicke1 = New SqlParameter("@Numeroticke", SqlDbType.Decimal)
        ' numeroticke defaults to 0, so a call that names no ticket sends 0 for @Numeroticke.
        parNumTicke1.Value = numeroticke
        Comando.Parameters.Add(parNumTicke1)

        pserieoferta = New SqlParameter("@Serieoferta", SqlDbType.Char)
        pserieoferta.Value = serieoferta
        Comando.Parameters.Add(pserieoferta)

        'Numerooferta
        pnumerooferta = New SqlParameter("@Numerooferta", SqlDbType.Decimal)
        pnumerooferta.Value = numerooferta
        Comando.Parameters.Add(pnumerooferta)

        ' pserieoferta is reused here. Assigning a new SqlParameter to it leaves the @Serieoferta
        ' parameter already in the collection untouched, so both @Serieoferta and @Seriepedido are
        ' sent, each with its own value.
        pserieoferta = New SqlParameter("@Seriepedido", SqlDbType.Char)
        pserieoferta.Value = seriepedido
        Comando.Parameters.Add(pserieoferta)

        'numeropedido
        pnumerooferta = New SqlParameter("@Numeropedido", SqlDbType.Decimal)
        pnumerooferta.Value = numeropedido
        Comando.Parameters.Add(pnumerooferta)

        'Seriefactura
        seriealbaranvalorado = New SqlParameter("@Seriefactura", SqlDbType.Char)
        seriealbaranvalorado.Value = Seriefactura
        Comando.Parameters.Add(seriealbaranvalorado)

        'Numerofactura
        numeroalbaranvalorado = New SqlParameter("@Numerofactura", SqlDbType.Decimal)
        numeroalbaranvalorado.Value = Numerofactura
        Comando.Parameters.Add(numeroalbaranvalorado)

        'Idcliente
        pcliente = New SqlParameter("@Idcliente", SqlDbType.Decimal)
        ' idcliente is an Integer but is sent as SQL decimal, the same way as idproveedor further
        ' down. A value such as 42 arrives as 42 with no fraction.
        pcliente.Value = idcliente
        Comando.Parameters.Add(pcliente)

        'Descuento
        pDto = New SqlParameter("@Dto", SqlDbType.Float)
        ' SQL float holds a VB Double exactly, so a discount such as 12.5 reaches the procedure
        ' unchanged. The same holds for Dtopp, the commissions, Kilos and Reqfinanciero.
        pDto.Value = Dto
        Comando.Parameters.Add(pDto)

        'Descuento P.P
        pDtoPP = New SqlParameter("@Dtopp", SqlDbType.Float)
        pDtoPP.Value = Dtopp
        Comando.Parameters.Add(pDtoPP)

        'Identificador tabla forma de pago
        pfpago = New SqlParameter("@Idfpago", SqlDbType.Int)
        pfpago.Value = Idfpago
        Comando.Parameters.Add(pfpago)

        'Fecha del albaran
        Pfecha = New SqlParameter("@Fecha", SqlDbType.DateTime)
        ' Fecha and all the other Date arguments default to 1/1/2000, not Nothing. That date is
        ' inside the SQL datetime range, which starts in 1753. An unset VB Date of 1/1/0001 would
        ' be rejected when the command executes.
        Pfecha.Value = Fecha
        Comando.Parameters.Add(Pfecha)

        'Cantidad entregada
        parEnt = New SqlParameter("@Entregado", SqlDbType.Money)
        ' Money keeps only four decimal places, so a Double such as 10.123456 reaches the database
        ' with four decimals. This also applies to Portes, Suplidos and all the bi, iva, req and
        ' irpf amounts.
        parEnt.Value = Entregado
        Comando.Parameters.Add(parEnt)

        'Observaciones del albaran
        parPerso = New SqlParameter("@Observaciones", SqlDbType.NVarChar)
        ' NVarChar carries Unicode text. Its size is inferred from the length of Observaciones, so
        ' the whole text given is sent.
        parPerso.Value = Observaciones
        Comando.Parameters.Add(parPerso)

        'Nos indica si se ha facturado el albaran
        pFacturado = New SqlParameter("@Facturado", SqlDbType.Bit)
        ' Boolean arguments are sent as bit, with True becoming 1 and False 0. Facturado,
        ' Contabilizado and pagado all default to False.
        pFacturado.Value = Facturado
        Comando.Parameters.Add(pFacturado)


        'Nos indica si se ha contabilizado el albaran
        pContab = New SqlParameter("@Contabilizado", SqlDbType.Bit)
        pContab.Value = Contabilizado
        Comando.Parameters.Add(pContab)

        'Nos indica si se ha pagado el albaran
        pPagado = New SqlParameter("@Pagado", SqlDbType.Bit)
        pPagado.Value = pagado
        Comando.Parameters.Add(pPagado)


        'Naturaleza
        pnaturaleza = New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        pnaturaleza.Value = Naturaleza
        Comando.Parameters.Add(pnaturaleza)

        'Nos dice la cuenta de caja donde va el dinero
        pcuenta = New SqlParameter("@Idcuenta", SqlDbType.Char)
        ' Account codes are sent as char text with a size inferred from the value. Idcuenta and
        ' Idcuentaabono default to the empty string.
        pcuenta.Value = Idcuenta
        Comando.Parameters.Add(pcuenta)

        'Cuenta de abono
        pcuentaAbono = New SqlParameter("@Idcuentaabono", SqlDbType.Char)
        pcuentaAbono.Value = Idcuentaabono
        Comando.Parameters.Add(pcuentaAbono)

        'Nos indica el iva
        piva = New SqlParameter("@Iva", SqlDbType.Int)
        ' @Iva is a whole-number Int taken from the Integer Iva argument. It is separate from the
        ' seven money amounts @iva1 to @iva7 added later.
        piva.Value = Iva
        Comando.Parameters.Add(piva)

        'Nos indica los bultos que van en el envio de ese albaran
        pbultos = New SqlParameter("@Bultos", SqlDbType.Decimal)
        ' Bultos is an Integer count but the parameter type is decimal, so a value such as 3
        ' arrives as 3 with no fraction.
        pbultos.Value = Bultos
        Comando.Parameters.Add(pbultos)

        'nos ded id del agente 1 que lleva la operacion
        pidagente1 = New SqlParameter("@Idagente1", SqlDbType.Int)
        ' Two agents can be recorded, each with an id and a commission. When a caller gives none,
        ' id 0 and commission 0.0 are sent for each.
        pidagente1.Value = Idagente1
        Comando.Parameters.Add(pidagente1)

        'nos indica la comision del agnete 1
        pcomision1 = New SqlParameter("@Comision1", SqlDbType.Float)
        pcomision1.Value = Comision1
        Comando.Parameters.Add(pcomision1)

        'nos ded id del agente 2 que lleva la operacion
        pidagente2 = New SqlParameter("@Idagente2", SqlDbType.Int)
        pidagente2.Value = Idagente2
        Comando.Parameters.Add(pidagente2)

        'nos indica la comision del agnete 2
        pcomision2 = New SqlParameter("@Comision2", SqlDbType.Float)
        pcomision2.Value = Comision2
        Comando.Parameters.Add(pcomision2)

        'Idmoneda
        pidmoneda = New SqlParameter("@idmoneda", SqlDbType.Int)
        pidmoneda.Value = Idmoneda
        Comando.Parameters.Add(pidmoneda)

        'Nos indica los kilos que van en el envio de ese albaran
        pkilos = New SqlParameter("@Kilos", SqlDbType.Float)
        ' Kilos is a Double sent as float, so a fractional weight such as 2.75 keeps its decimals.
        ' Bultos, by contrast, can only be whole because its argument is Integer.
        pkilos.Value = Kilos
        Comando.Parameters.Add(pkilos)

        'Completo
        pcompleto = New SqlParameter("@Completo", SqlDbType.Bit)
        pcompleto.Value = Completo
        Comando.Parameters.Add(pcompleto)

        ' idzona and the Idrepartidor, Idtipoportes and Idtransporte ids that follow are plain Int
        ' parameters. Each is sent as 0 when not given.
        pidzona = New SqlParameter("@Idzona", SqlDbType.Int)
        pidzona.Value = idzona
        Comando.Parameters.Add(pidzona)

        pidrepartidor = New SqlParameter("@Idrepartidor", SqlDbType.Int)
        pidrepartidor.Value = Idrepartidor
        Comando.Parameters.Add(pidrepartidor)

        paceptado = New SqlParameter("@Aceptado", SqlDbType.Bit)
        paceptado.Value = Aceptado
        Comando.Parameters.Add(paceptado)

        pportes = New SqlParameter("@Portes", SqlDbType.Money)
        pportes.Value = Portes
        Comando.Parameters.Add(pportes)

        psuplidos = New SqlParameter("@Suplidos", SqlDbType.Money)
        psuplidos.Value = Suplidos
        Comando.Parameters.Add(psuplidos)

        ppverde = New SqlParameter("@Pverde", SqlDbType.Bit)
        ppverde.Value = Pverde
        Comando.Parameters.Add(ppverde)

        ' Reqfinanciero is sent as float, not money, so it keeps full Double precision. Portes and
        ' Suplidos are limited to four decimals.
        preqfinanciero = New SqlParameter("@Reqfinanciero", SqlDbType.Float)
        preqfinanciero.Value = Reqfinanciero
        Comando.Parameters.Add(preqfinanciero)

        pfecsalida = New SqlParameter("@Fecsalida", SqlDbType.DateTime)
        pfecsalida.Value = Fecsalida
        Comando.Parameters.Add(pfecsalida)

        pidtipoportes = New SqlParameter("@Idtipoportes", SqlDbType.Int)
        pidtipoportes.Value = Idtipoportes
        Comando.Parameters.Add(pidtipoportes)

        pidtransporte = New SqlParameter("@Idtransporte", SqlDbType.Int)
        pidtransporte.Value = Idtransporte
        Comando.Parameters.Add(pidtransporte)

        ' Expedicion and tracking use Char with an inferred size, so a code such as "EXP123" is
        ' sent as exactly six characters.
        pexpedicion = New SqlParameter("@expedicion", SqlDbType.Char)
        pexpedicion.Value = Expedicion
        Comando.Parameters.Add(pexpedicion)

        ptracking = New SqlParameter("@tracking", SqlDbType.Char)
        ptracking.Value = tracking
        Comando.Parameters.Add(ptracking)

        pfecprevistasalida = New SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        pfecprevistasalida.Value = fecprevistasalida
        Comando.Parameters.Add(pfecprevistasalida)

        pidcodigoespecia = New SqlParameter("@idcodigoespecia", SqlDbType.Int)
        pidcodigoespecia.Value = idcodigoespecia
        Comando.Parameters.Add(pidcodigoespecia)

        'Fecha Previsto
        parFecprevisto = New SqlParameter("@fecprevisto", SqlDbType.DateTime)
        parFecprevisto.Value = fecprevisto
        Comando.Parameters.Add(parFecprevisto)

        pcaja = New SqlParameter("@caja", SqlDbType.Int)
        pcaja.Value = caja
        Comando.Parameters.Add(pcaja)

        'Campo feccontable
        pfeccontable = New SqlParameter("@feccontable", SqlDbType.DateTime)
        pfeccontable.Value = feccontable
        Comando.Parameters.Add(pfeccontable)

        pidincidencias = New SqlParameter("@idincidencias", SqlDbType.Int)
        pidincidencias.Value = idincidencias
        Comando.Parameters.Add(pidincidencias)

        pfecservicio = New SqlParameter("@fecservicio", SqlDbType.DateTime)
        pfecservicio.Value = fecservicio
        Comando.Parameters.Add(pfecservicio)

        pfecvisita = New SqlParameter("@fecvisita", SqlDbType.DateTime)
        pfecvisita.Value = fecvisita
        Comando.Parameters.Add(pfecvisita)

        pliqcomision1 = New SqlParameter("@liqcomision1", SqlDbType.Bit)
        pliqcomision1.Value = liqcomision1
        Comando.Parameters.Add(pliqcomision1)

        pliqcomision2 = New SqlParameter("@liqcomision2", SqlDbType.Bit)
        pliqcomision2.Value = liqcomision2
        Comando.Parameters.Add(pliqcomision2)

        pidtecnico = New SqlParameter("@idtecnico", SqlDbType.Int)
        pidtecnico.Value = idtecnico
        Comando.Parameters.Add(pidtecnico)

        pfecreparacion = New SqlParameter("@fecreparacion", SqlDbType.DateTime)
        pfecreparacion.Value = fecreparacion
        Comando.Parameters.Add(pfecreparacion)

        ' Four groups of seven money amounts follow: bi1 to bi7, iva1 to iva7, req1 to req7 and
        ' irpf1 to irpf7. Slot n in one group is independent of slot n in the others, so a pair
        ' such as bi1 = 100 and iva1 = 21 is passed exactly as given, with no cross-check here.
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

        ' The caller's arguments irq1 to irq7 feed parameters named @req1 to @req7. The argument
        ' and parameter names are spelled differently, so match them by their number.
        preq1 = New SqlParameter("@req1", SqlDbType.Money)
        preq1.Value = irq1
        Comando.Parameters.Add(preq1)

        preq2 = New SqlParameter("@req2", SqlDbType.Money)
        preq2.Value = irq2
        Comando.Parameters.Add(preq2)

        preq3 = New SqlParameter("@req3", SqlDbType.Money)
        preq3.Value = irq3
        Comando.Parameters.Add(preq3)

        preq4 = New SqlParameter("@req4", SqlDbType.Money)
        preq4.Value = irq4
        Comando.Parameters.Add(preq4)

        preq5 = New SqlParameter("@req5", SqlDbType.Money)
        preq5.Value = irq5
        Comando.Parameters.Add(preq5)

        preq6 = New SqlParameter("@req6", SqlDbType.Money)
        preq6.Value = irq6
        Comando.Parameters.Add(preq6)

        preq7 = New SqlParameter("@req7", SqlDbType.Money)
        preq7.Value = irq7
        Comando.Parameters.Add(preq7)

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

        ' asunto and personacontacto are NVarChar like Observaciones, so accented or non-Latin
        ' characters pass through unchanged.
        pasunto = New SqlParameter("@asunto", SqlDbType.NVarChar)
        pasunto.Value = asunto
        Comando.Parameters.Add(pasunto)

        ppersonacontacto = New SqlParameter("@personacontacto", SqlDbType.NVarChar)
        ppersonacontacto.Value = personacontacto
        Comando.Parameters.Add(ppersonacontacto)

        ' feccomienzo and fecfinalizacion are sent independently. Nothing here compares them, so a
        ' start after the end is forwarded as given.
        pfeccomienzo = New SqlParameter("@feccomienzo", SqlDbType.DateTime)
        pfeccomienzo.Value = feccomienzo
        Comando.Parameters.Add(pfeccomienzo)

        pfecfinalizacion = New SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        pfecfinalizacion.Value = fecfinalizacion
        Comando.Parameters.Add(pfecfinalizacion)

        ' estado is a plain Int code. No range is enforced here, so any Integer, including 0 or a
        ' negative value, is forwarded.
        pestado = New SqlParameter("@estado", SqlDbType.Int)
        pestado.Value = estado
        Comando.Parameters.Add(pestado)

        pfectope = New SqlParameter("@fectope", SqlDbType.DateTime)
        pfectope.Value = fectope
        Comando.Parameters.Add(pfectope)

        pidusuario = New SqlParameter("@idusuario", SqlDbType.Int)
        pidusuario.Value = idusuario
        Comando.Parameters.Add(pidusuario)

        ' idproveedor is sent as decimal, the same type as @Idcliente. The other id arguments that
        ' follow go out as Int.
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

        ' copia and fechacopia are the last input parameters. With their defaults the procedure
        ' receives False and 1/1/2000.
        pcopia = New SqlParameter("@copia", SqlDbType.Bit)
        pcopia.Value = copia
        Comando.Parameters.Add(pcopia)

        pfechacopia = New SqlParameter("@fechacopia", SqlDbType.DateTime)
        pfechacopia.Value = fechacopia
        Comando.Parameters.Add(pfechacopia)

        'Valor devuelto por el procedimiento almacenado
        ret = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ret.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ret)


        Try
            ' ExecuteNonQuery runs the procedure. Return and output parameters are filled only
            ' once execution has finished, which is why the value is read on the next line and not
            ' before.
            Comando.ExecuteNonQuery()

            ' CShort converts the returned Int. A result such as 40000 would raise an
            ' OverflowException here, and the Finally block would still close the connection
            ' before the exception leaves the function.
            valor = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Close hands the connection back to the ADO.NET pool. It runs after the return
            ' value has been read, or when execution fails.
            scInsercion.Close()
            ' The command is disposed whether execution succeeded or threw, so neither the command
            ' nor the connection is left open after this call.
            Comando.Dispose()
        End Try
        ' This line is reached only after a successful execution. valor is widened from Short to
        ' Integer, so a procedure result of 5 comes back as 5.
        Return valor
    End Function

#End Region        'Fin region Albaran Compras

End Class
End Namespace
