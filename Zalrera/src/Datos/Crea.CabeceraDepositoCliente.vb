' Passes one customer deposit header's values to the stored procedure
' dbo.gestion_NuevoDepositoCliente1 and returns the integer that procedure hands back with RETURN.
' Control runs straight through one function: open a connection from the caller's string, build
' one named parameter per argument, execute, read the return parameter, then dispose the command
' and close the connection in a Finally block. No state survives between calls, because each call
' builds and closes its own connection and command. Arguments left at their defaults are still
' sent as real values (0, empty text, False or 1 January 2000), never as database nulls.
Imports System.Data
Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Crea
    ''' <summary>
    ''' Only the connection string, Ejercicio, Centro, Serie and Numero are required; every other
    ''' argument falls back to a default that is sent to the procedure as an ordinary value. The
    ''' result is the procedure's RETURN value, narrowed through CShort and widened back to Integer.
    ''' A SqlException while opening the connection is shown to the user and rethrown. A failure
    ''' while executing propagates without a message, after the command and connection are released.
    ''' </summary>
    Public Function NuevoDepositoCliente1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, _
                                          Optional ByVal serieticke As String = "", Optional ByVal numeroticke As Integer = 0, _
                                          Optional ByVal serieoferta As String = "", Optional ByVal numerooferta As Integer = 0, _
                                          Optional ByVal seriepedido As String = "", Optional ByVal numeropedido As Integer = 0, _
                                          Optional ByVal Seriealbaran As String = "", Optional ByVal Numeroalbaran As Integer = 0, _
                                          Optional ByVal Seriefactura As String = "", Optional ByVal Numerofactura As Integer = 0, Optional ByVal idcliente As Integer = 0, _
                                          Optional ByVal Dto As Double = 0, Optional ByVal Dtopp As Double = 0, Optional ByVal Idfpago As Integer = 0, _
                                          Optional ByVal Fecha As Date = #1/1/2000#, Optional ByVal Entregado As Double = 0, Optional ByVal Observaciones As String = "", _
                                          Optional ByVal Facturado As Boolean = False, Optional ByVal Contabilizado As Boolean = False, Optional ByVal pagado As Boolean = False, _
                                          Optional ByVal Naturaleza As String = "", Optional ByVal Idcuenta As String = "", Optional ByVal Idcuentaabono As String = "", _
                                          Optional ByVal Iva As Integer = 0, Optional ByVal Bultos As Integer = 0, Optional ByVal Idagente1 As Integer = 0, _
                                          Optional ByVal Comision1 As Double = 0, Optional ByVal Idagente2 As Integer = 0, Optional ByVal Comision2 As Double = 0, _
                                          Optional ByVal Idmoneda As Integer = 0, Optional ByVal Kilos As Double = 0, Optional ByVal Completo As Boolean = False, Optional ByVal idzona As Integer = 0, _
                                          Optional ByVal Idrepartidor As Integer = 0, Optional ByVal Aceptado As Boolean = False, Optional ByVal Portes As Double = 0, Optional ByVal Suplidos As Double = 0, _
                                          Optional ByVal Pverde As Boolean = False, Optional ByVal Reqfinanciero As Double = 0, Optional ByVal Fecsalida As Date = #1/1/2000#, _
                                          Optional ByVal Idtipoportes As Integer = 0, Optional ByVal Idtransporte As Integer = 0, Optional ByVal Expedicion As String = "", _
                                          Optional ByVal tracking As String = "", Optional ByVal fecprevistasalida As Date = #1/1/2000#, Optional ByVal idcodigoespecia As Integer = 0, _
                                          Optional ByVal fecprevisto As Date = #1/1/2000#, Optional ByVal caja As Integer = 0, Optional ByVal feccontable As Date = #1/1/2000#, _
                                          Optional ByVal idincidencias As Integer = 0, Optional ByVal fecservicio As Date = #1/1/2000#, Optional ByVal fecvisita As Date = #1/1/2000#, _
                                          Optional ByVal liqcomision1 As Boolean = False, Optional ByVal liqcomision2 As Boolean = False, _
                                          Optional ByVal idtecnico As Integer = 0, Optional ByVal fecreparacion As Date = #1/1/2000#, _
                                          Optional ByVal bi1 As Double = 0, Optional ByVal bi2 As Double = 0, Optional ByVal bi3 As Double = 0, Optional ByVal bi4 As Double = 0, _
                                          Optional ByVal bi5 As Double = 0, Optional ByVal bi6 As Double = 0, Optional ByVal bi7 As Double = 0, Optional ByVal iva1 As Double = 0, _
                                          Optional ByVal iva2 As Double = 0, Optional ByVal iva3 As Double = 0, Optional ByVal iva4 As Double = 0, Optional ByVal iva5 As Double = 0, _
                                          Optional ByVal iva6 As Double = 0, Optional ByVal iva7 As Double = 0, Optional ByVal irq1 As Double = 0, Optional ByVal irq2 As Double = 0, _
                                          Optional ByVal irq3 As Double = 0, Optional ByVal irq4 As Double = 0, Optional ByVal irq5 As Double = 0, Optional ByVal irq6 As Double = 0, _
                                          Optional ByVal irq7 As Double = 0, Optional ByVal irpf1 As Double = 0, Optional ByVal irpf2 As Double = 0, Optional ByVal irpf3 As Double = 0, _
                                          Optional ByVal irpf4 As Double = 0, Optional ByVal irpf5 As Double = 0, Optional ByVal irpf6 As Double = 0, Optional ByVal irpf7 As Double = 0, Optional ByVal asunto As String = "", Optional ByVal personacontacto As String = "", Optional ByVal feccomienzo As Date = #1/1/2000#, Optional ByVal fecfinalizacion As Date = #1/1/2000#, Optional ByVal estado As Integer = 0, Optional ByVal fectope As Date = #1/1/2000#, Optional ByVal idusuario As Integer = 0, Optional ByVal idproveedor As Integer = 0, Optional ByVal idserviciocontratado As Integer = 0, Optional ByVal idportes As Integer = 0, Optional ByVal idcde As Integer = 0, Optional ByVal idreembolso As Integer = 0, Optional ByVal copia As Boolean = False, Optional ByVal fechacopia As Date = #1/1/2000#) As Integer

        ' The connection string is parsed here, before the first Try, so a badly formed string
        ' raises its ArgumentException straight to the caller without the message box below.
        Dim conn As SqlConnection = New SqlConnection(CadenaConexion)
        ' Only opening the connection is guarded here; building the parameters cannot touch the
        ' server, so the next server error can only come from the execution at the end.
        Try

            ' Open the connection if it isn't already open
            If conn.State <> ConnectionState.Open Then
                ' A freshly constructed SqlConnection starts Closed, so in this method the state
                ' check always passes and Open runs on every call.
                conn.Open()
            End If

        Catch ex As SqlException
            ' Only SqlException is caught; any other exception from Open passes straight through
            ' without a message.
            MessageBox.Show(ex.Message)
            ' A bare Throw rethrows the same exception with its original stack trace, so the
            ' caller still sees the failure and nothing after this block runs.
            Throw
        End Try

        Dim cmd As SqlCommand = New SqlCommand

        cmd.Connection = conn
        ' With CommandType.StoredProcedure the CommandText is the procedure name rather than SQL
        ' text, and each parameter below is sent to the server by name.
        cmd.CommandText = "dbo.gestion_NuevoDepositoCliente1"
        cmd.CommandType = CommandType.StoredProcedure

        ' Parameters are matched by name, so the order of the Add calls does not need to follow
        ' the procedure's declaration. Every name added must exist on the procedure, or SQL Server
        ' rejects the call when it executes.
        Dim param1 As SqlParameter = New SqlParameter("@Ejercicio", SqlDbType.Int)
        param1.Value = Ejercicio
        cmd.Parameters.Add(param1)

        ' The Centro argument is bound to a parameter named @Idcentro, so the names in this method
        ' and in the procedure differ here.
        Dim param16 As SqlParameter = New SqlParameter("@Idcentro", SqlDbType.Int)
        param16.Value = Centro
        cmd.Parameters.Add(param16)


        ' No size is given for Char parameters, so SqlClient takes the length from the value
        ' itself; for example a Serie of "A" travels as one character, and the procedure's
        ' declared type decides any padding.
        Dim param4 As SqlParameter = New SqlParameter("@Serie", SqlDbType.Char)
        param4.Value = Serie
        cmd.Parameters.Add(param4)

        ' The Integer Numero is sent as a Decimal with no fractional part, so 125 arrives as 125.
        Dim param5 As SqlParameter = New SqlParameter("@Numero", SqlDbType.Decimal)
        param5.Value = Numero
        cmd.Parameters.Add(param5)

        ' The albaran and factura series and numbers default to "" and 0, and those values, not
        ' NULL, reach the procedure when the caller omits them.
        Dim param11 As SqlParameter = New SqlParameter("@Seriealbaran", SqlDbType.Char)
        param11.Value = Seriealbaran
        cmd.Parameters.Add(param11)

        Dim param12 As SqlParameter = New SqlParameter("@Numeroalbaran", SqlDbType.Decimal)
        param12.Value = Numeroalbaran
        cmd.Parameters.Add(param12)

        Dim param13 As SqlParameter = New SqlParameter("@Seriefactura", SqlDbType.Char)
        param13.Value = Seriefactura
        cmd.Parameters.Add(param13)

        Dim param14 As SqlParameter = New SqlParameter("@Numerofactura", SqlDbType.Decimal)
        param14.Value = Numerofactura
        cmd.Parameters.Add(param14)

        ' idcliente is an Integer on the .NET side but is declared as Decimal here, like Numero
        ' and idproveedor.
        Dim param15 As SqlParameter = New SqlParameter("@Idcliente", SqlDbType.Decimal)
        param15.Value = idcliente
        cmd.Parameters.Add(param15)

        ' Double maps directly onto SQL float, which is also eight bytes, so discounts arrive
        ' without conversion loss.
        Dim param7 As SqlParameter = New SqlParameter("@Dto", SqlDbType.Float)
        param7.Value = Dto
        cmd.Parameters.Add(param7)

        Dim param8 As SqlParameter = New SqlParameter("@Dtopp", SqlDbType.Float)
        param8.Value = Dtopp
        cmd.Parameters.Add(param8)

        Dim param9 As SqlParameter = New SqlParameter("@Idfpago", SqlDbType.Int)
        param9.Value = Idfpago
        cmd.Parameters.Add(param9)

        ' Dates default to 1 January 2000 rather than NULL. A caller passing Date.MinValue would
        ' fail at execution, because SQL datetime cannot hold years before 1753.
        Dim param10 As SqlParameter = New SqlParameter("@Fecha", SqlDbType.DateTime)
        param10.Value = Fecha
        cmd.Parameters.Add(param10)

        ' Money keeps four decimal places, so a Double such as 10.12345 cannot travel with all its
        ' digits.
        Dim param17 As SqlParameter = New SqlParameter("@Entregado", SqlDbType.Money)
        param17.Value = Entregado
        cmd.Parameters.Add(param17)

        ' Like the Char parameters, NVarChar is sized from the value, so an empty Observaciones
        ' goes through as an empty Unicode string.
        Dim param18 As SqlParameter = New SqlParameter("@Observaciones", SqlDbType.NVarChar)
        param18.Value = Observaciones
        cmd.Parameters.Add(param18)

        ' Booleans become bit values: True is sent as 1 and False as 0.
        Dim param20 As SqlParameter = New SqlParameter("@Facturado", SqlDbType.Bit)
        param20.Value = Facturado
        cmd.Parameters.Add(param20)

        Dim param21 As SqlParameter = New SqlParameter("@Contabilizado", SqlDbType.Bit)
        param21.Value = Contabilizado
        cmd.Parameters.Add(param21)

        Dim param26 As SqlParameter = New SqlParameter("@Pagado", SqlDbType.Bit)
        param26.Value = pagado
        cmd.Parameters.Add(param26)

        Dim param22 As SqlParameter = New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        param22.Value = Naturaleza
        cmd.Parameters.Add(param22)

        ' Idcuenta and Idcuentaabono are strings despite their names, and go through as Char.
        Dim param2 As SqlParameter = New SqlParameter("@Idcuenta", SqlDbType.Char)
        param2.Value = Idcuenta
        cmd.Parameters.Add(param2)

        Dim param3 As SqlParameter = New SqlParameter("@Idcuentaabono", SqlDbType.Char)
        param3.Value = Idcuentaabono
        cmd.Parameters.Add(param3)

        Dim param37 As SqlParameter = New SqlParameter("@Iva", SqlDbType.Int)
        param37.Value = Iva
        cmd.Parameters.Add(param37)

        ' The Integer Bultos count goes through as Decimal, while Kilos, a Double, goes through as
        ' float below.
        Dim param38 As SqlParameter = New SqlParameter("@Bultos", SqlDbType.Decimal)
        param38.Value = Bultos
        cmd.Parameters.Add(param38)

        ' Each agent id is paired with its own commission, sent as separate Int and float
        ' parameters.
        Dim param40 As SqlParameter = New SqlParameter("@Idagente1", SqlDbType.Int)
        param40.Value = Idagente1
        cmd.Parameters.Add(param40)

        Dim param41 As SqlParameter = New SqlParameter("@Comision1", SqlDbType.Float)
        param41.Value = Comision1
        cmd.Parameters.Add(param41)

        Dim param42 As SqlParameter = New SqlParameter("@Idagente2", SqlDbType.Int)
        param42.Value = Idagente2
        cmd.Parameters.Add(param42)

        Dim param43 As SqlParameter = New SqlParameter("@Comision2", SqlDbType.Float)
        param43.Value = Comision2
        cmd.Parameters.Add(param43)

        Dim param44 As SqlParameter = New SqlParameter("@idmoneda", SqlDbType.Int)
        param44.Value = Idmoneda
        cmd.Parameters.Add(param44)

        Dim param45 As SqlParameter = New SqlParameter("@Kilos", SqlDbType.Float)
        param45.Value = Kilos
        cmd.Parameters.Add(param45)

        Dim param47 As SqlParameter = New SqlParameter("@Completo", SqlDbType.Bit)
        param47.Value = Completo
        cmd.Parameters.Add(param47)

        Dim param48 As SqlParameter = New SqlParameter("@Idzona", SqlDbType.Int)
        param48.Value = idzona
        cmd.Parameters.Add(param48)

        Dim param54 As SqlParameter = New SqlParameter("@Idrepartidor", SqlDbType.Int)
        param54.Value = Idrepartidor
        cmd.Parameters.Add(param54)

        Dim param55 As SqlParameter = New SqlParameter("@Aceptado", SqlDbType.Bit)
        param55.Value = Aceptado
        cmd.Parameters.Add(param55)

        ' Portes and Suplidos are both Money, so the four-decimal limit noted for Entregado
        ' applies to them too.
        Dim param56 As SqlParameter = New SqlParameter("@Portes", SqlDbType.Money)
        param56.Value = Portes
        cmd.Parameters.Add(param56)

        Dim param57 As SqlParameter = New SqlParameter("@Suplidos", SqlDbType.Money)
        param57.Value = Suplidos
        cmd.Parameters.Add(param57)

        Dim param58 As SqlParameter = New SqlParameter("@Pverde", SqlDbType.Bit)
        param58.Value = Pverde
        cmd.Parameters.Add(param58)

        Dim param60 As SqlParameter = New SqlParameter("@Reqfinanciero", SqlDbType.Float)
        param60.Value = Reqfinanciero
        cmd.Parameters.Add(param60)

        ' Fecsalida and the other dates that follow share the 1 January 2000 default and the
        ' datetime range limit noted for Fecha.
        Dim param61 As SqlParameter = New SqlParameter("@Fecsalida", SqlDbType.DateTime)
        param61.Value = Fecsalida
        cmd.Parameters.Add(param61)

        Dim param71 As SqlParameter = New SqlParameter("@Idtipoportes", SqlDbType.Int)
        param71.Value = Idtipoportes
        cmd.Parameters.Add(param71)

        Dim param73 As SqlParameter = New SqlParameter("@Idtransporte", SqlDbType.Int)
        param73.Value = Idtransporte
        cmd.Parameters.Add(param73)

        ' Expedicion and tracking are sent as Char, sized from the string passed, so an empty
        ' value goes through as an empty fixed-length string.
        Dim param74 As SqlParameter = New SqlParameter("@expedicion", SqlDbType.Char)
        param74.Value = Expedicion
        cmd.Parameters.Add(param74)

        Dim param75 As SqlParameter = New SqlParameter("@tracking", SqlDbType.Char)
        param75.Value = tracking
        cmd.Parameters.Add(param75)

        Dim param77 As SqlParameter = New SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        param77.Value = fecprevistasalida
        cmd.Parameters.Add(param77)

        Dim param78 As SqlParameter = New SqlParameter("@idcodigoespecia", SqlDbType.Int)
        param78.Value = idcodigoespecia
        cmd.Parameters.Add(param78)

        Dim param79 As SqlParameter = New SqlParameter("@fecprevisto", SqlDbType.DateTime)
        param79.Value = fecprevisto
        cmd.Parameters.Add(param79)

        ' caja is a plain Int and defaults to 0 when omitted.
        Dim param86 As SqlParameter = New SqlParameter("@caja", SqlDbType.Int)
        param86.Value = caja
        cmd.Parameters.Add(param86)

        Dim param87 As SqlParameter = New SqlParameter("@feccontable", SqlDbType.DateTime)
        param87.Value = feccontable
        cmd.Parameters.Add(param87)

        Dim param88 As SqlParameter = New SqlParameter("@idincidencias", SqlDbType.Int)
        param88.Value = idincidencias
        cmd.Parameters.Add(param88)

        Dim param89 As SqlParameter = New SqlParameter("@fecservicio", SqlDbType.DateTime)
        param89.Value = fecservicio
        cmd.Parameters.Add(param89)

        Dim param90 As SqlParameter = New SqlParameter("@fecvisita", SqlDbType.DateTime)
        param90.Value = fecvisita
        cmd.Parameters.Add(param90)

        ' The two liqcomision flags line up with Idagente1/Comision1 and Idagente2/Comision2 only
        ' by their numbering; the procedure receives them as independent bits.
        Dim param91 As SqlParameter = New SqlParameter("@liqcomision1", SqlDbType.Bit)
        param91.Value = liqcomision1
        cmd.Parameters.Add(param91)

        Dim param92 As SqlParameter = New SqlParameter("@liqcomision2", SqlDbType.Bit)
        param92.Value = liqcomision2
        cmd.Parameters.Add(param92)

        Dim param93 As SqlParameter = New SqlParameter("@idtecnico", SqlDbType.Int)
        param93.Value = idtecnico
        cmd.Parameters.Add(param93)

        Dim param94 As SqlParameter = New SqlParameter("@fecreparacion", SqlDbType.DateTime)
        param94.Value = fecreparacion
        cmd.Parameters.Add(param94)

        ' The seven numbered bi, iva, irq and irpf values form four parallel groups of seven Money
        ' parameters. Each group is sent under the same numbered names, so bi3, iva3, irq3 and
        ' irpf3 share the slot number 3.
        Dim param95 As SqlParameter = New SqlParameter("@bi1", SqlDbType.Money)
        param95.Value = bi1
        cmd.Parameters.Add(param95)

        Dim param96 As SqlParameter = New SqlParameter("@bi2", SqlDbType.Money)
        param96.Value = bi2
        cmd.Parameters.Add(param96)

        Dim param97 As SqlParameter = New SqlParameter("@bi3", SqlDbType.Money)
        param97.Value = bi3
        cmd.Parameters.Add(param97)

        Dim param98 As SqlParameter = New SqlParameter("@bi4", SqlDbType.Money)
        param98.Value = bi4
        cmd.Parameters.Add(param98)

        Dim param99 As SqlParameter = New SqlParameter("@bi5", SqlDbType.Money)
        param99.Value = bi5
        cmd.Parameters.Add(param99)

        Dim param100 As SqlParameter = New SqlParameter("@bi6", SqlDbType.Money)
        param100.Value = bi6
        cmd.Parameters.Add(param100)

        Dim param101 As SqlParameter = New SqlParameter("@bi7", SqlDbType.Money)
        param101.Value = bi7
        cmd.Parameters.Add(param101)

        ' The iva1 to iva7 Money parameters are separate from the Integer Iva sent earlier as
        ' @Iva.
        Dim param102 As SqlParameter = New SqlParameter("@iva1", SqlDbType.Money)
        param102.Value = iva1
        cmd.Parameters.Add(param102)

        Dim param103 As SqlParameter = New SqlParameter("@iva2", SqlDbType.Money)
        param103.Value = iva2
        cmd.Parameters.Add(param103)

        Dim param104 As SqlParameter = New SqlParameter("@iva3", SqlDbType.Money)
        param104.Value = iva3
        cmd.Parameters.Add(param104)

        Dim param105 As SqlParameter = New SqlParameter("@iva4", SqlDbType.Money)
        param105.Value = iva4
        cmd.Parameters.Add(param105)

        Dim param106 As SqlParameter = New SqlParameter("@iva5", SqlDbType.Money)
        param106.Value = iva5
        cmd.Parameters.Add(param106)

        Dim param107 As SqlParameter = New SqlParameter("@iva6", SqlDbType.Money)
        param107.Value = iva6
        cmd.Parameters.Add(param107)

        Dim param108 As SqlParameter = New SqlParameter("@iva7", SqlDbType.Money)
        param108.Value = iva7
        cmd.Parameters.Add(param108)

        ' The irq group follows the same one-to-seven numbering as bi and iva.
        Dim param109 As SqlParameter = New SqlParameter("@irq1", SqlDbType.Money)
        param109.Value = irq1
        cmd.Parameters.Add(param109)

        Dim param110 As SqlParameter = New SqlParameter("@irq2", SqlDbType.Money)
        param110.Value = irq2
        cmd.Parameters.Add(param110)

        Dim param111 As SqlParameter = New SqlParameter("@irq3", SqlDbType.Money)
        param111.Value = irq3
        cmd.Parameters.Add(param111)

        Dim param112 As SqlParameter = New SqlParameter("@irq4", SqlDbType.Money)
        param112.Value = irq4
        cmd.Parameters.Add(param112)

        Dim param113 As SqlParameter = New SqlParameter("@irq5", SqlDbType.Money)
        param113.Value = irq5
        cmd.Parameters.Add(param113)

        Dim param114 As SqlParameter = New SqlParameter("@irq6", SqlDbType.Money)
        param114.Value = irq6
        cmd.Parameters.Add(param114)

        Dim param115 As SqlParameter = New SqlParameter("@irq7", SqlDbType.Money)
        param115.Value = irq7
        cmd.Parameters.Add(param115)

        ' The irpf group completes the four groups of seven; these are the last Money parameters
        ' the method sends.
        Dim param116 As SqlParameter = New SqlParameter("@irpf1", SqlDbType.Money)
        param116.Value = irpf1
        cmd.Parameters.Add(param116)

        Dim param117 As SqlParameter = New SqlParameter("@irpf2", SqlDbType.Money)
        param117.Value = irpf2
        cmd.Parameters.Add(param117)

        Dim param118 As SqlParameter = New SqlParameter("@irpf3", SqlDbType.Money)
        param118.Value = irpf3
        cmd.Parameters.Add(param118)

        Dim param119 As SqlParameter = New SqlParameter("@irpf4", SqlDbType.Money)
        param119.Value = irpf4
        cmd.Parameters.Add(param119)

        Dim param120 As SqlParameter = New SqlParameter("@irpf5", SqlDbType.Money)
        param120.Value = irpf5
        cmd.Parameters.Add(param120)

        Dim param121 As SqlParameter = New SqlParameter("@irpf6", SqlDbType.Money)
        param121.Value = irpf6
        cmd.Parameters.Add(param121)

        Dim param122 As SqlParameter = New SqlParameter("@irpf7", SqlDbType.Money)
        param122.Value = irpf7
        cmd.Parameters.Add(param122)

        ' asunto and personacontacto are free text sent as NVarChar, sized from the values passed.
        Dim param123 As SqlParameter = New SqlParameter("@asunto", SqlDbType.NVarChar)
        param123.Value = asunto
        cmd.Parameters.Add(param123)

        Dim param124 As SqlParameter = New SqlParameter("@personacontacto", SqlDbType.NVarChar)
        param124.Value = personacontacto
        cmd.Parameters.Add(param124)

        Dim param125 As SqlParameter = New SqlParameter("@feccomienzo", SqlDbType.DateTime)
        param125.Value = feccomienzo
        cmd.Parameters.Add(param125)

        Dim param126 As SqlParameter = New SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        param126.Value = fecfinalizacion
        cmd.Parameters.Add(param126)

        ' estado is passed through as a plain Int; this method places no range on it.
        Dim param127 As SqlParameter = New SqlParameter("@estado", SqlDbType.Int)
        param127.Value = estado
        cmd.Parameters.Add(param127)

        Dim param128 As SqlParameter = New SqlParameter("@fectope", SqlDbType.DateTime)
        param128.Value = fectope
        cmd.Parameters.Add(param128)

        Dim param129 As SqlParameter = New SqlParameter("@idusuario", SqlDbType.Int)
        param129.Value = idusuario
        cmd.Parameters.Add(param129)

        ' idproveedor is declared Decimal even though it arrives as an Integer, the same treatment
        ' as idcliente.
        Dim param130 As SqlParameter = New SqlParameter("@idproveedor", SqlDbType.Decimal)
        param130.Value = idproveedor
        cmd.Parameters.Add(param130)

        Dim param131 As SqlParameter = New SqlParameter("@idserviciocontratado", SqlDbType.Int)
        param131.Value = idserviciocontratado
        cmd.Parameters.Add(param131)

        Dim param132 As SqlParameter = New SqlParameter("@idportes", SqlDbType.Int)
        param132.Value = idportes
        cmd.Parameters.Add(param132)

        Dim param133 As SqlParameter = New SqlParameter("@idcde", SqlDbType.Int)
        param133.Value = idcde
        cmd.Parameters.Add(param133)


        ' idreembolso, like idportes and idcde above, is an Int that defaults to 0.
        Dim param134 As SqlParameter = New SqlParameter("@idreembolso", SqlDbType.Int)
        param134.Value = idreembolso
        cmd.Parameters.Add(param134)

        ' copia and fechacopia travel as a bit and a datetime; an omitted fechacopia still sends 1
        ' January 2000.
        Dim param135 As SqlParameter = New SqlParameter("@copia", SqlDbType.Bit)
        param135.Value = copia
        cmd.Parameters.Add(param135)

        Dim param136 As SqlParameter = New SqlParameter("@fechacopia", SqlDbType.DateTime)
        param136.Value = fechacopia
        cmd.Parameters.Add(param136)

        ' A ReturnValue parameter receives the integer from the procedure's RETURN statement
        ' rather than any row data. Its Value is filled only after execution completes, and it is
        ' read back by this name below.
        Dim param6 As SqlParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        param6.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(param6)

        Try
            ' ExecuteNonQuery runs the procedure and its affected-row count is discarded; only the
            ' return parameter is used.
            cmd.ExecuteNonQuery()

            ' CShort narrows the return value before it is widened back to Integer. For example, a
            ' RETURN of 57 yields 57, while any value outside -32768 to 32767 raises
            ' OverflowException. A procedure that ends without RETURN gives 0, so the function
            ' then returns 0.
            NuevoDepositoCliente1 = CShort(cmd.Parameters("@RETURN_VALUE").Value)

        Finally
            ' Finally runs on both success and failure. A failing ExecuteNonQuery therefore still
            ' releases the command and connection before its exception reaches the caller, and no
            ' message box is shown for it.
            cmd.Dispose()
            ' Closing the connection here ends this call's use of it, so nothing stays open
            ' between calls.
            conn.Close()
        End Try

    End Function

End Class
End Namespace
