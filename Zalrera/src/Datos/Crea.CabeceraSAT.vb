' Inserts one service-job header row through a SQL Server stored procedure and hands the
' procedure's RETURN code back to the caller. Control runs straight through one method: it opens a
' fresh connection, builds a stored-procedure command, appends one typed parameter per argument
' plus a return-value slot, executes, reads the code and closes the connection. Nothing is kept
' between calls; the connection, command and parameters all live only inside one call. Failure to
' open is reported on screen and rethrown, while failure during execution skips the message and is
' left to the caller.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Namespace Datos
    Partial Public Class Crea


        ''' <summary>
        ''' Inserts one technical-service job by calling dbo.gestion_NuevoSAT1 and returns that
        ''' procedure's RETURN code. Only Ejercicio, Centro, Serie and Numero are required. Every
        ''' optional value is sent as given, so an omitted argument reaches the procedure as 0,
        ''' False, an empty string or 1/1/2000, never as NULL. Seriealbaran and Numeroalbaran are
        ''' the exception: as in the invoice headers, a service job's header (table sat, and
        ''' ActualizaSAT1) keeps no delivery note, so they are not sent. Each call opens its own
        ''' connection from CadenaConexion.
        ''' </summary>
        Public Function NuevoSAT1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, _
        ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, Optional ByVal serieticke As String = "", Optional ByVal numeroticke As Integer = 0, Optional ByVal serieoferta As String = "", Optional ByVal numerooferta As Integer = 0, Optional ByVal seriepedido As String = "", Optional ByVal numeropedido As Integer = 0, Optional ByVal Seriealbaran As String = "", Optional ByVal Numeroalbaran As Integer = 0, Optional ByVal Seriefactura As String = "", Optional ByVal Numerofactura As Integer = 0, Optional ByVal idcliente As Integer = 0, Optional ByVal Dto As Double = 0, Optional ByVal Dtopp As Double = 0, Optional ByVal Idfpago As Integer = 0, Optional ByVal Fecha As DateTime = #1/1/2000#, Optional ByVal Entregado As Double = 0, Optional ByVal Observaciones As String = "", Optional ByVal Facturado As Boolean = False, Optional ByVal Contabilizado As Boolean = False, Optional ByVal pagado As Boolean = False, Optional ByVal Naturaleza As String = "", Optional ByVal Idcuenta As String = "", Optional ByVal Idcuentaabono As String = "", Optional ByVal Iva As Integer = 0, Optional ByVal Bultos As Integer = 0, Optional ByVal Idagente1 As Integer = 0, Optional ByVal Comision1 As Double = 0, Optional ByVal Idagente2 As Integer = 0, Optional ByVal Comision2 As Double = 0, Optional ByVal Idmoneda As Integer = 0, Optional ByVal Kilos As Double = 0, Optional ByVal Completo As Boolean = False, Optional ByVal idzona As Integer = 0, Optional ByVal Idrepartidor As Integer = 0, Optional ByVal Aceptado As Boolean = False, Optional ByVal Portes As Double = 0, Optional ByVal Suplidos As Double = 0, Optional ByVal Pverde As Boolean = False, Optional ByVal Reqfinanciero As Double = 0, Optional ByVal Fecsalida As Date = #1/1/2000#, Optional ByVal Idtipoportes As Integer = 0, Optional ByVal Idtransporte As Integer = 0, Optional ByVal Expedicion As String = "", Optional ByVal tracking As String = "", Optional ByVal fecprevistasalida As DateTime = #1/1/2000#, Optional ByVal idcodigoespecia As Integer = 0, Optional ByVal fecprevisto As DateTime = #1/1/2000#, Optional ByVal caja As Integer = 0, Optional ByVal feccontable As DateTime = #1/1/2000#, Optional ByVal idincidencias As Integer = 0, Optional ByVal fecservicio As DateTime = #1/1/2000#, Optional ByVal fecvisita As DateTime = #1/1/2000#, Optional ByVal liqcomision1 As Boolean = False, Optional ByVal liqcomision2 As Boolean = False, Optional ByVal idtecnico As Integer = 0, Optional ByVal fecreparacion As DateTime = #1/1/2000#, Optional ByVal bi1 As Double = 0, Optional ByVal bi2 As Double = 0, Optional ByVal bi3 As Double = 0, Optional ByVal bi4 As Double = 0, Optional ByVal bi5 As Double = 0, Optional ByVal bi6 As Double = 0, Optional ByVal bi7 As Double = 0, Optional ByVal iva1 As Double = 0, Optional ByVal iva2 As Double = 0, Optional ByVal iva3 As Double = 0, Optional ByVal iva4 As Double = 0, Optional ByVal iva5 As Double = 0, Optional ByVal iva6 As Double = 0, Optional ByVal iva7 As Double = 0, Optional ByVal irq1 As Double = 0, Optional ByVal irq2 As Double = 0, Optional ByVal irq3 As Double = 0, Optional ByVal irq4 As Double = 0, Optional ByVal irq5 As Double = 0, Optional ByVal irq6 As Double = 0, Optional ByVal irq7 As Double = 0, Optional ByVal irpf1 As Double = 0, Optional ByVal irpf2 As Double = 0, Optional ByVal irpf3 As Double = 0, Optional ByVal irpf4 As Double = 0, Optional ByVal irpf5 As Double = 0, Optional ByVal irpf6 As Double = 0, Optional ByVal irpf7 As Double = 0, Optional ByVal rectificativa As Integer = 0, Optional ByVal serierectificativa As String = "", Optional ByVal numerorectificativa As Integer = 0, Optional ByVal asunto As String = "", Optional ByVal personacontacto As String = "", Optional ByVal feccomienzo As DateTime = #1/1/2000#, Optional ByVal fecfinalizacion As DateTime = #1/1/2000#, Optional ByVal estado As Integer = 0, Optional ByVal fectope As DateTime = #1/1/2000#, Optional ByVal idusuario As Integer = 0, Optional ByVal idproveedor As Integer = 0, Optional ByVal idserviciocontratado As Integer = 0, Optional ByVal idportes As Integer = 0, Optional ByVal idcde As Integer = 0, Optional ByVal idreembolso As Integer = 0, Optional ByVal copia As Boolean = False, Optional ByVal fechacopia As DateTime = #1/1/2000#) As Integer
            ' The connection string is parsed here, outside the Try below, so a malformed string
            ' raises its exception before any message box can appear and before any command is
            ' built.
            Dim cn As SqlConnection = New SqlConnection(CadenaConexion)
            Try
                ' A connection created on the line above always starts Closed, so Open always
                ' runs on this path.
                If cn.State <> ConnectionState.Open Then cn.Open()
            Catch ex As SqlException
                ' Only SqlException is caught here. Its message text is shown to the user and
                ' the exception is then passed on to the caller.
                MessageBox.Show(ex.Message)
                ' A bare Throw passes the same exception object on with its original stack trace,
                ' and the method stops here, so no command is built against a connection that
                ' failed to open.
                Throw
            End Try
            ' The command is bound to the connection opened above; the order matters only in that
            ' the connection must already be open when ExecuteNonQuery runs, which the Try above
            ' guarantees by leaving the method on any open failure.
            Dim cms As SqlCommand = New SqlCommand
            ' Starts at 0 and is only assigned after a successful execute; because every failure
            ' path leaves the method by an exception, the caller never receives this untouched 0
            ' as a result.
            Dim returnvalue As Short
            With cms
                .Connection = cn
                .CommandText = "dbo.gestion_NuevoSAT1"
                ' With CommandType.StoredProcedure, SqlClient matches each parameter to the
                ' procedure's own parameter by its name string, so the names used below must match
                ' the procedure's declarations; the order they are added in is not what pairs
                ' them.
                .CommandType = CommandType.StoredProcedure
            End With
            ' Each block below follows the same three steps: create a parameter with a name and
            ' SqlDbType, set its Value from the matching argument, add it to the command. The
            ' sparam variable numbers carry no meaning; only the name string and type reach the
            ' server.
            Dim sparam01 As SqlParameter
            sparam01 = New SqlParameter("@Ejercicio", SqlDbType.Int)
            sparam01.Value = Ejercicio
            cms.Parameters.Add(sparam01)
            Dim sparam22 As SqlParameter
            sparam22 = New SqlParameter("@Idcentro", SqlDbType.Int)
            sparam22.Value = Centro
            cms.Parameters.Add(sparam22)
            Dim sparam49 As SqlParameter
            ' Serie travels as SqlDbType.Char, fixed-length non-Unicode text, and no Size is set,
            ' so SqlClient takes the length from the string given. If a caller passes Nothing here
            ' or for any other string argument, the Value is Nothing, and SqlClient then sends the
            ' parameter as if it had not been supplied at all.
            sparam49 = New SqlParameter("@Serie", SqlDbType.Char)
            sparam49.Value = Serie
            cms.Parameters.Add(sparam49)
            Dim sparam75 As SqlParameter
            ' An Integer sent as SqlDbType.Decimal with no precision or scale set goes as a whole
            ' number with scale 0; for example Numero 125 reaches the procedure as 125, with no
            ' fractional digits.
            sparam75 = New SqlParameter("@Numero", SqlDbType.Decimal)
            sparam75.Value = Numero
            cms.Parameters.Add(sparam75)
            Dim sparam83 As SqlParameter
            ' Serieticke and Numeroticke form a series/number pair like Serie and Numero; the same
            ' pattern repeats for oferta, pedido, factura and rectificativa below, each series as
            ' Char and each number as Decimal.
            sparam83 = New SqlParameter("@Serieticke", SqlDbType.Char)
            sparam83.Value = serieticke
            cms.Parameters.Add(sparam83)
            Dim sparam98 As SqlParameter
            sparam98 = New SqlParameter("@Numeroticke", SqlDbType.Decimal)
            sparam98.Value = numeroticke
            cms.Parameters.Add(sparam98)
            Dim sparam113 As SqlParameter
            sparam113 = New SqlParameter("@Serieoferta", SqlDbType.Char)
            sparam113.Value = serieoferta
            cms.Parameters.Add(sparam113)
            Dim sparam130 As SqlParameter
            sparam130 = New SqlParameter("@Numerooferta", SqlDbType.Decimal)
            sparam130.Value = numerooferta
            cms.Parameters.Add(sparam130)
            Dim sparam147 As SqlParameter
            sparam147 = New SqlParameter("@Seriepedido", SqlDbType.Char)
            sparam147.Value = seriepedido
            cms.Parameters.Add(sparam147)
            Dim sparam5 As SqlParameter
            sparam5 = New SqlParameter("@Numeropedido", SqlDbType.Decimal)
            sparam5.Value = numeropedido
            cms.Parameters.Add(sparam5)
            Dim sparam11 As SqlParameter
            sparam11 = New SqlParameter("@Seriefactura", SqlDbType.Char)
            sparam11.Value = Seriefactura
            cms.Parameters.Add(sparam11)
            Dim sparam12 As SqlParameter
            sparam12 = New SqlParameter("@Numerofactura", SqlDbType.Decimal)
            sparam12.Value = Numerofactura
            cms.Parameters.Add(sparam12)
            Dim sparam13 As SqlParameter
            ' The customer id is declared as Decimal rather than Int, like the numbering fields,
            ' even though the argument is an Integer; the whole-number value is carried over
            ' unchanged.
            sparam13 = New SqlParameter("@Idcliente", SqlDbType.Decimal)
            sparam13.Value = idcliente
            cms.Parameters.Add(sparam13)
            Dim sparam14 As SqlParameter
            ' SqlDbType.Float is SQL Server's 8-byte floating type, the same size as a .NET
            ' Double, so Dto and the other Float parameters reach the procedure exactly as given.
            sparam14 = New SqlParameter("@Dto", SqlDbType.Float)
            sparam14.Value = Dto
            cms.Parameters.Add(sparam14)
            Dim sparam15 As SqlParameter
            sparam15 = New SqlParameter("@Dtopp", SqlDbType.Float)
            sparam15.Value = Dtopp
            cms.Parameters.Add(sparam15)
            Dim sparam16 As SqlParameter
            sparam16 = New SqlParameter("@Idfpago", SqlDbType.Int)
            sparam16.Value = Idfpago
            cms.Parameters.Add(sparam16)
            Dim sparam17 As SqlParameter
            ' SqlDbType.DateTime only accepts dates from 1 January 1753 onwards and rounds times
            ' to steps of about 3 milliseconds. The 1/1/2000 default fits that range, but a Date
            ' like New Date() passed here or to any DateTime parameter below makes ExecuteNonQuery
            ' fail.
            sparam17 = New SqlParameter("@Fecha", SqlDbType.DateTime)
            sparam17.Value = Fecha
            cms.Parameters.Add(sparam17)
            Dim sparam18 As SqlParameter
            ' SqlDbType.Money keeps four decimal places, so a Double with finer fractions does not
            ' reach the server digit for digit; Entregado, Portes, Suplidos and the bi, iva, req
            ' and irpf amounts all take this type.
            sparam18 = New SqlParameter("@Entregado", SqlDbType.Money)
            sparam18.Value = Entregado
            cms.Parameters.Add(sparam18)
            Dim sparam19 As SqlParameter
            ' NVarChar carries Unicode text, unlike the Char parameters, and no Size is set, so
            ' the length is taken from the string's own length.
            sparam19 = New SqlParameter("@Observaciones", SqlDbType.NVarChar)
            sparam19.Value = Observaciones
            cms.Parameters.Add(sparam19)
            Dim sparam20 As SqlParameter
            ' A Boolean sent as SqlDbType.Bit arrives as 1 for True and 0 for False; the same
            ' holds for Contabilizado, Pagado and the other flag parameters below.
            sparam20 = New SqlParameter("@Facturado", SqlDbType.Bit)
            sparam20.Value = Facturado
            cms.Parameters.Add(sparam20)
            Dim sparam21 As SqlParameter
            sparam21 = New SqlParameter("@Contabilizado", SqlDbType.Bit)
            sparam21.Value = Contabilizado
            cms.Parameters.Add(sparam21)
            Dim sparam22R2 As SqlParameter
            sparam22R2 = New SqlParameter("@Pagado", SqlDbType.Bit)
            sparam22R2.Value = pagado
            cms.Parameters.Add(sparam22R2)
            Dim sparam23 As SqlParameter
            sparam23 = New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
            sparam23.Value = Naturaleza
            cms.Parameters.Add(sparam23)
            Dim sparam24 As SqlParameter
            ' The two account codes go as Char text, not as numbers, so any leading zeros in the
            ' string reach the procedure as written.
            sparam24 = New SqlParameter("@Idcuenta", SqlDbType.Char)
            sparam24.Value = Idcuenta
            cms.Parameters.Add(sparam24)
            Dim sparam25 As SqlParameter
            sparam25 = New SqlParameter("@Idcuentaabono", SqlDbType.Char)
            sparam25.Value = Idcuentaabono
            cms.Parameters.Add(sparam25)
            Dim sparam26 As SqlParameter
            sparam26 = New SqlParameter("@Iva", SqlDbType.Int)
            sparam26.Value = Iva
            cms.Parameters.Add(sparam26)
            Dim sparam27 As SqlParameter
            ' Bultos is an Integer argument but is sent as Decimal, so a count of 3 reaches the
            ' procedure as a decimal 3 with scale 0.
            sparam27 = New SqlParameter("@Bultos", SqlDbType.Decimal)
            sparam27.Value = Bultos
            cms.Parameters.Add(sparam27)
            Dim sparam28 As SqlParameter
            sparam28 = New SqlParameter("@Idagente1", SqlDbType.Int)
            sparam28.Value = Idagente1
            cms.Parameters.Add(sparam28)
            Dim sparam29 As SqlParameter
            sparam29 = New SqlParameter("@Comision1", SqlDbType.Float)
            sparam29.Value = Comision1
            cms.Parameters.Add(sparam29)
            Dim sparam30 As SqlParameter
            sparam30 = New SqlParameter("@Idagente2", SqlDbType.Int)
            sparam30.Value = Idagente2
            cms.Parameters.Add(sparam30)
            Dim sparam31 As SqlParameter
            sparam31 = New SqlParameter("@Comision2", SqlDbType.Float)
            sparam31.Value = Comision2
            cms.Parameters.Add(sparam31)
            Dim sparam32 As SqlParameter
            ' This parameter name is written in lower case (@idmoneda), unlike its neighbours; it
            ' reaches the server exactly as this string spells it.
            sparam32 = New SqlParameter("@idmoneda", SqlDbType.Int)
            sparam32.Value = Idmoneda
            cms.Parameters.Add(sparam32)
            Dim sparam33 As SqlParameter
            sparam33 = New SqlParameter("@Kilos", SqlDbType.Float)
            sparam33.Value = Kilos
            cms.Parameters.Add(sparam33)
            Dim sparam34 As SqlParameter
            sparam34 = New SqlParameter("@Completo", SqlDbType.Bit)
            sparam34.Value = Completo
            cms.Parameters.Add(sparam34)
            Dim sparam35 As SqlParameter
            sparam35 = New SqlParameter("@Idzona", SqlDbType.Int)
            sparam35.Value = idzona
            cms.Parameters.Add(sparam35)
            Dim sparam36 As SqlParameter
            sparam36 = New SqlParameter("@Idrepartidor", SqlDbType.Int)
            sparam36.Value = Idrepartidor
            cms.Parameters.Add(sparam36)
            Dim sparam37 As SqlParameter
            sparam37 = New SqlParameter("@Aceptado", SqlDbType.Bit)
            sparam37.Value = Aceptado
            cms.Parameters.Add(sparam37)
            Dim sparam38 As SqlParameter
            sparam38 = New SqlParameter("@Portes", SqlDbType.Money)
            sparam38.Value = Portes
            cms.Parameters.Add(sparam38)
            Dim sparam39 As SqlParameter
            sparam39 = New SqlParameter("@Suplidos", SqlDbType.Money)
            sparam39.Value = Suplidos
            cms.Parameters.Add(sparam39)
            Dim sparam41 As SqlParameter
            sparam41 = New SqlParameter("@Pverde", SqlDbType.Bit)
            sparam41.Value = Pverde
            cms.Parameters.Add(sparam41)
            Dim sparam42 As SqlParameter
            sparam42 = New SqlParameter("@Reqfinanciero", SqlDbType.Float)
            sparam42.Value = Reqfinanciero
            cms.Parameters.Add(sparam42)
            Dim sparam43 As SqlParameter
            ' Like Fecha, this and the other date arguments default to 1/1/2000 when omitted, so
            ' an omitted date is stored as that day, not as NULL.
            sparam43 = New SqlParameter("@Fecsalida", SqlDbType.DateTime)
            sparam43.Value = Fecsalida
            cms.Parameters.Add(sparam43)
            Dim sparam44 As SqlParameter
            sparam44 = New SqlParameter("@Idtipoportes", SqlDbType.Int)
            sparam44.Value = Idtipoportes
            cms.Parameters.Add(sparam44)
            Dim sparam45 As SqlParameter
            sparam45 = New SqlParameter("@Idtransporte", SqlDbType.Int)
            sparam45.Value = Idtransporte
            cms.Parameters.Add(sparam45)
            Dim sparam46 As SqlParameter
            ' Expedicion and tracking go as Char text with their length taken from the value, so
            ' an omitted argument sends an empty string rather than NULL.
            sparam46 = New SqlParameter("@expedicion", SqlDbType.Char)
            sparam46.Value = Expedicion
            cms.Parameters.Add(sparam46)
            Dim sparam47 As SqlParameter
            sparam47 = New SqlParameter("@tracking", SqlDbType.Char)
            sparam47.Value = tracking
            cms.Parameters.Add(sparam47)
            Dim sparam48 As SqlParameter
            sparam48 = New SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
            sparam48.Value = fecprevistasalida
            cms.Parameters.Add(sparam48)
            Dim sparam50 As SqlParameter
            sparam50 = New SqlParameter("@idcodigoespecia", SqlDbType.Int)
            sparam50.Value = idcodigoespecia
            cms.Parameters.Add(sparam50)
            Dim sparam51 As SqlParameter
            sparam51 = New SqlParameter("@fecprevisto", SqlDbType.DateTime)
            sparam51.Value = fecprevisto
            cms.Parameters.Add(sparam51)
            Dim sparam52 As SqlParameter
            sparam52 = New SqlParameter("@caja", SqlDbType.Int)
            sparam52.Value = caja
            cms.Parameters.Add(sparam52)
            Dim sparam53 As SqlParameter
            sparam53 = New SqlParameter("@feccontable", SqlDbType.DateTime)
            sparam53.Value = feccontable
            cms.Parameters.Add(sparam53)
            Dim sparam54 As SqlParameter
            sparam54 = New SqlParameter("@idincidencias", SqlDbType.Int)
            sparam54.Value = idincidencias
            cms.Parameters.Add(sparam54)
            Dim sparam55 As SqlParameter
            sparam55 = New SqlParameter("@fecservicio", SqlDbType.DateTime)
            sparam55.Value = fecservicio
            cms.Parameters.Add(sparam55)
            Dim sparam56 As SqlParameter
            sparam56 = New SqlParameter("@fecvisita", SqlDbType.DateTime)
            sparam56.Value = fecvisita
            cms.Parameters.Add(sparam56)
            Dim sparam57 As SqlParameter
            sparam57 = New SqlParameter("@liqcomision1", SqlDbType.Bit)
            sparam57.Value = liqcomision1
            cms.Parameters.Add(sparam57)
            Dim sparam58 As SqlParameter
            sparam58 = New SqlParameter("@liqcomision2", SqlDbType.Bit)
            sparam58.Value = liqcomision2
            cms.Parameters.Add(sparam58)
            Dim sparam59 As SqlParameter
            sparam59 = New SqlParameter("@idtecnico", SqlDbType.Int)
            sparam59.Value = idtecnico
            cms.Parameters.Add(sparam59)
            Dim sparam60 As SqlParameter
            sparam60 = New SqlParameter("@fecreparacion", SqlDbType.DateTime)
            sparam60.Value = fecreparacion
            cms.Parameters.Add(sparam60)
            Dim sparam61 As SqlParameter
            ' The seven bi amounts, then iva1 to iva7, req1 to req7 and irpf1 to irpf7, are sent
            ' as four parallel groups of seven Money values, each numbered 1 to 7 in the same
            ' order.
            sparam61 = New SqlParameter("@bi1", SqlDbType.Money)
            sparam61.Value = bi1
            cms.Parameters.Add(sparam61)
            Dim sparam62 As SqlParameter
            sparam62 = New SqlParameter("@bi2", SqlDbType.Money)
            sparam62.Value = bi2
            cms.Parameters.Add(sparam62)
            Dim sparam63 As SqlParameter
            sparam63 = New SqlParameter("@bi3", SqlDbType.Money)
            sparam63.Value = bi3
            cms.Parameters.Add(sparam63)
            Dim sparam64 As SqlParameter
            sparam64 = New SqlParameter("@bi4", SqlDbType.Money)
            sparam64.Value = bi4
            cms.Parameters.Add(sparam64)
            Dim sparam65 As SqlParameter
            sparam65 = New SqlParameter("@bi5", SqlDbType.Money)
            sparam65.Value = bi5
            cms.Parameters.Add(sparam65)
            Dim sparam66 As SqlParameter
            sparam66 = New SqlParameter("@bi6", SqlDbType.Money)
            sparam66.Value = bi6
            cms.Parameters.Add(sparam66)
            Dim sparam67 As SqlParameter
            sparam67 = New SqlParameter("@bi7", SqlDbType.Money)
            sparam67.Value = bi7
            cms.Parameters.Add(sparam67)
            Dim sparam68 As SqlParameter
            sparam68 = New SqlParameter("@iva1", SqlDbType.Money)
            sparam68.Value = iva1
            cms.Parameters.Add(sparam68)
            Dim sparam69 As SqlParameter
            sparam69 = New SqlParameter("@iva2", SqlDbType.Money)
            sparam69.Value = iva2
            cms.Parameters.Add(sparam69)
            Dim sparam70 As SqlParameter
            sparam70 = New SqlParameter("@iva3", SqlDbType.Money)
            sparam70.Value = iva3
            cms.Parameters.Add(sparam70)
            Dim sparam71 As SqlParameter
            sparam71 = New SqlParameter("@iva4", SqlDbType.Money)
            sparam71.Value = iva4
            cms.Parameters.Add(sparam71)
            Dim sparam72 As SqlParameter
            sparam72 = New SqlParameter("@iva5", SqlDbType.Money)
            sparam72.Value = iva5
            cms.Parameters.Add(sparam72)
            Dim sparam73 As SqlParameter
            sparam73 = New SqlParameter("@iva6", SqlDbType.Money)
            sparam73.Value = iva6
            cms.Parameters.Add(sparam73)
            Dim sparam74 As SqlParameter
            sparam74 = New SqlParameter("@iva7", SqlDbType.Money)
            sparam74.Value = iva7
            cms.Parameters.Add(sparam74)
            Dim sparam76 As SqlParameter
            ' The arguments named irq1 to irq7 are sent under the parameter names @req1 to @req7;
            ' a caller supplies irq, and the procedure receives req, with the digit matched one to
            ' one.
            sparam76 = New SqlParameter("@req1", SqlDbType.Money)
            sparam76.Value = irq1
            cms.Parameters.Add(sparam76)
            Dim sparam77 As SqlParameter
            sparam77 = New SqlParameter("@req2", SqlDbType.Money)
            sparam77.Value = irq2
            cms.Parameters.Add(sparam77)
            Dim sparam78 As SqlParameter
            sparam78 = New SqlParameter("@req3", SqlDbType.Money)
            sparam78.Value = irq3
            cms.Parameters.Add(sparam78)
            Dim sparam79 As SqlParameter
            sparam79 = New SqlParameter("@req4", SqlDbType.Money)
            sparam79.Value = irq4
            cms.Parameters.Add(sparam79)
            Dim sparam80 As SqlParameter
            sparam80 = New SqlParameter("@req5", SqlDbType.Money)
            sparam80.Value = irq5
            cms.Parameters.Add(sparam80)
            Dim sparam81 As SqlParameter
            sparam81 = New SqlParameter("@req6", SqlDbType.Money)
            sparam81.Value = irq6
            cms.Parameters.Add(sparam81)
            Dim sparam82 As SqlParameter
            sparam82 = New SqlParameter("@req7", SqlDbType.Money)
            sparam82.Value = irq7
            cms.Parameters.Add(sparam82)
            Dim sparam84 As SqlParameter
            sparam84 = New SqlParameter("@irpf1", SqlDbType.Money)
            sparam84.Value = irpf1
            cms.Parameters.Add(sparam84)
            Dim sparam85 As SqlParameter
            sparam85 = New SqlParameter("@irpf2", SqlDbType.Money)
            sparam85.Value = irpf2
            cms.Parameters.Add(sparam85)
            Dim sparam86 As SqlParameter
            sparam86 = New SqlParameter("@irpf3", SqlDbType.Money)
            sparam86.Value = irpf3
            cms.Parameters.Add(sparam86)
            Dim sparam87 As SqlParameter
            sparam87 = New SqlParameter("@irpf4", SqlDbType.Money)
            sparam87.Value = irpf4
            cms.Parameters.Add(sparam87)
            Dim sparam88 As SqlParameter
            sparam88 = New SqlParameter("@irpf5", SqlDbType.Money)
            sparam88.Value = irpf5
            cms.Parameters.Add(sparam88)
            Dim sparam89 As SqlParameter
            sparam89 = New SqlParameter("@irpf6", SqlDbType.Money)
            sparam89.Value = irpf6
            cms.Parameters.Add(sparam89)
            Dim sparam90 As SqlParameter
            sparam90 = New SqlParameter("@irpf7", SqlDbType.Money)
            sparam90.Value = irpf7
            cms.Parameters.Add(sparam90)
            Dim sparam91 As SqlParameter
            ' The rectificativa value is an Integer flag or reference sent as Int, while its
            ' series and number below follow the same Char and Decimal pairing as the other
            ' document references.
            sparam91 = New SqlParameter("@rectificativa", SqlDbType.Int)
            sparam91.Value = rectificativa
            cms.Parameters.Add(sparam91)
            Dim sparam92 As SqlParameter
            sparam92 = New SqlParameter("@serierectificativa", SqlDbType.Char)
            sparam92.Value = serierectificativa
            cms.Parameters.Add(sparam92)
            Dim sparam93 As SqlParameter
            sparam93 = New SqlParameter("@numerorectificativa", SqlDbType.Decimal)
            sparam93.Value = numerorectificativa
            cms.Parameters.Add(sparam93)
            Dim sparam95 As SqlParameter
            ' Asunto and personacontacto are free text and go as NVarChar, so accented or other
            ' non-Latin characters survive, which the Char parameters above do not promise.
            sparam95 = New SqlParameter("@asunto", SqlDbType.NVarChar)
            sparam95.Value = asunto
            cms.Parameters.Add(sparam95)
            Dim sparam96 As SqlParameter
            sparam96 = New SqlParameter("@personacontacto", SqlDbType.NVarChar)
            sparam96.Value = personacontacto
            cms.Parameters.Add(sparam96)
            Dim sparam97 As SqlParameter
            sparam97 = New SqlParameter("@feccomienzo", SqlDbType.DateTime)
            sparam97.Value = feccomienzo
            cms.Parameters.Add(sparam97)
            Dim sparam99 As SqlParameter
            sparam99 = New SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
            sparam99.Value = fecfinalizacion
            cms.Parameters.Add(sparam99)
            Dim sparam100 As SqlParameter
            sparam100 = New SqlParameter("@estado", SqlDbType.Int)
            sparam100.Value = estado
            cms.Parameters.Add(sparam100)
            Dim sparam101 As SqlParameter
            sparam101 = New SqlParameter("@fectope", SqlDbType.DateTime)
            sparam101.Value = fectope
            cms.Parameters.Add(sparam101)
            Dim sparam102 As SqlParameter
            sparam102 = New SqlParameter("@idusuario", SqlDbType.Int)
            sparam102.Value = idusuario
            cms.Parameters.Add(sparam102)
            Dim sparam103 As SqlParameter
            ' The supplier id is sent as Decimal like the customer id, not as Int like most other
            ' ids in this list.
            sparam103 = New SqlParameter("@idproveedor", SqlDbType.Decimal)
            sparam103.Value = idproveedor
            cms.Parameters.Add(sparam103)
            Dim sparam104 As SqlParameter
            sparam104 = New SqlParameter("@idserviciocontratado", SqlDbType.Int)
            sparam104.Value = idserviciocontratado
            cms.Parameters.Add(sparam104)
            Dim sparam105 As SqlParameter
            sparam105 = New SqlParameter("@idportes", SqlDbType.Int)
            sparam105.Value = idportes
            cms.Parameters.Add(sparam105)
            Dim sparam106 As SqlParameter
            sparam106 = New SqlParameter("@idcde", SqlDbType.Int)
            sparam106.Value = idcde
            cms.Parameters.Add(sparam106)
            Dim sparam107 As SqlParameter
            sparam107 = New SqlParameter("@idreembolso", SqlDbType.Int)
            sparam107.Value = idreembolso
            cms.Parameters.Add(sparam107)
            Dim sparam108 As SqlParameter
            ' Copia and fechacopia are sent together as a flag and its date; when copia is
            ' omitted, fechacopia still carries its 1/1/2000 default.
            sparam108 = New SqlParameter("@copia", SqlDbType.Bit)
            sparam108.Value = copia
            cms.Parameters.Add(sparam108)
            Dim sparam109 As SqlParameter
            sparam109 = New SqlParameter("@fechacopia", SqlDbType.DateTime)
            sparam109.Value = fechacopia
            cms.Parameters.Add(sparam109)
            Dim sparam110 As SqlParameter
            ' A ReturnValue parameter receives the integer from the procedure's RETURN statement;
            ' SqlClient fills it by its direction, not by its name, and only once execution
            ' finishes.
            sparam110 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            sparam110.Direction = ParameterDirection.ReturnValue
            cms.Parameters.Add(sparam110)
            Try
                ' The row count returned by ExecuteNonQuery is discarded; the only result this
                ' method reports is the procedure's return code. A SqlException raised here, for
                ' example from a date out of range, is not caught or shown, and goes straight to
                ' the caller after the Finally runs.
                cms.ExecuteNonQuery()
                ' The Int return code is narrowed to Short. A code within -32768 to 32767 passes
                ' unchanged, but a RETURN of 40000 would make CShort throw OverflowException, and
                ' the caller would get that exception instead of a code.
                returnvalue = CShort(cms.Parameters("@RETURN_VALUE").Value)
            Finally
                ' The connection is closed whether the execute and the read above succeed or fail,
                ' so a failed call leaves no open connection behind.
                cn.Close()
            End Try
            ' The Short code is widened back to the Integer return type with its value unchanged;
            ' for example a procedure RETURN of -1 reaches the caller as -1.
            Return returnvalue
        End Function
    End Class
End Namespace
