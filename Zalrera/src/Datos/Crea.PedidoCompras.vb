Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Crea

    '------------------------ PEDIDOS DE COMPRAS ----------------------

#Region " PEDIDOS COMPRAS "

    ''' <summary>
    ''' Inserts a purchase order by calling dbo.gestion_NuevoPedidoCompras1 and returns the
    ''' procedure's return code. Omitted arguments are never sent as NULL. Strings go as empty,
    ''' numbers as zero, flags as False and dates as the shared default date literal, so the
    ''' procedure has to treat those values as "not set".
    ''' </summary>
    Public Function NuevoPedidoCompras(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, _
                                ByVal Numero As Integer, Optional ByVal Seriepedido As String = "", Optional ByVal Numeropedido As Integer = 0, _
                                Optional ByVal Seriealbaran As String = "", Optional ByVal Numeroalbaran As Integer = 0, Optional ByVal Seriefactura As String = "", _
                                Optional ByVal Numerofactura As Integer = 0, Optional ByVal Idproveedor As Integer = 0, Optional ByVal Dto As Double = 0, Optional ByVal Dtopp As Double = 0, _
                                Optional ByVal Idfpago As Integer = 0, Optional ByVal Fecha As Date = #1/1/2000#, Optional ByVal Entregado As Decimal = 0, Optional ByVal Observaciones As String = "", _
                                Optional ByVal facturado As Boolean = False, Optional ByVal Contabilizado As Boolean = False, Optional ByVal Pagado As Boolean = False, _
                                Optional ByVal Naturaleza As String = "", Optional ByVal Cuenta As String = "", Optional ByVal Cuentaabono As String = "", _
                                Optional ByVal Iva As Boolean = False, Optional ByVal Bultos As Integer = 0, Optional ByVal Idagente1 As Integer = 0, Optional ByVal Comision1 As Double = 0, _
                                Optional ByVal Idagente2 As Integer = 0, Optional ByVal Comision2 As Double = 0, Optional ByVal Idmoneda As Integer = 0, Optional ByVal Kilos As Double = 0, _
                                Optional ByVal Completo As Boolean = False, Optional ByVal Idrepartidor As Integer = 0, Optional ByVal Idzona As Integer = 0, Optional ByVal Aceptado As Boolean = False, _
                                Optional ByVal Portes As Integer = 0, Optional ByVal Suplidos As Integer = 0, Optional ByVal Pverde As Boolean = False, Optional ByVal Reqfinanciero As Double = 0, _
                                Optional ByVal Fecsalida As Date = #1/1/2000#, Optional ByVal Idtransporte As Integer = 0, Optional ByVal Expedicion As String = "", Optional ByVal Tracking As String = "", _
                                Optional ByVal Fecprevistasalida As Date = #1/1/2000#, Optional ByVal Codespecial As Integer = 0, Optional ByVal Fecprevisto As Date = #1/1/2000#, Optional ByVal Caja As Integer = 0, _
                                Optional ByVal Feccontable As Date = #1/1/2000#, Optional ByVal Idincidencias As Integer = 0, Optional ByVal Fecservicio As Date = #1/1/2000#, Optional ByVal Fecvisita As Date = #1/1/2000#, _
                                Optional ByVal Liqcomision1 As Boolean = False, Optional ByVal Liqcomision2 As Boolean = False, Optional ByVal idtecnico As Integer = 0, Optional ByVal Freparacion As Date = #1/1/2000#, _
                                Optional ByVal Bi1 As Integer = 0, Optional ByVal Bi2 As Integer = 0, Optional ByVal Bi3 As Integer = 0, Optional ByVal Bi4 As Integer = 0, Optional ByVal Bi5 As Integer = 0, _
                                Optional ByVal Bi6 As Integer = 0, Optional ByVal Bi7 As Integer = 0, Optional ByVal Iva1 As Integer = 0, Optional ByVal Iva2 As Integer = 0, Optional ByVal Iva3 As Integer = 0, _
                                Optional ByVal Iva4 As Integer = 0, Optional ByVal Iva5 As Integer = 0, Optional ByVal Iva6 As Integer = 0, Optional ByVal Iva7 As Integer = 0, Optional ByVal Req1 As Integer = 0, _
                                Optional ByVal Req2 As Integer = 0, Optional ByVal Req3 As Integer = 0, Optional ByVal Req4 As Integer = 0, Optional ByVal Req5 As Integer = 0, Optional ByVal Req6 As Integer = 0, _
                                Optional ByVal Req7 As Integer = 0, Optional ByVal Irpf1 As Integer = 0, Optional ByVal Irpf2 As Integer = 0, Optional ByVal Irpf3 As Integer = 0, Optional ByVal Irpf4 As Integer = 0, _
                                Optional ByVal Irpf5 As Integer = 0, Optional ByVal Irpf6 As Integer = 0, Optional ByVal Irpf7 As Integer = 0, Optional ByVal Norden As Integer = 0, Optional ByVal Documento As String = "", _
                                Optional ByVal Fecdocumento As Date = #1/1/2000#, Optional ByVal Fcontabiliza As Date = #1/1/2000#, Optional ByVal Npedido As Decimal = 0, Optional ByVal Rectificativa As Boolean = False, _
                                Optional ByVal Serierectificativa As String = "", Optional ByVal Numerorectificativa As Integer = 0, Optional ByVal Asunto As String = "", Optional ByVal personacontacto As String = "", _
                                Optional ByVal feccomienzo As Date = #1/1/2000#, Optional ByVal Fecfinalizacion As Date = #1/1/2000#, Optional ByVal estado As Integer = 0, Optional ByVal fectope As Date = #1/1/2000#, _
                                Optional ByVal Referenciapedido As String = "", Optional ByVal Idtipoportes As Integer = 0, Optional ByVal Ruta As String = "") As Integer
        ' A new connection is created for every call. Nothing is shared or kept between calls.
        Dim Conn As New SqlConnection(CadenaConexion)
        ' The return code is held as a Short and widened back to Integer by the Return statement.
        Dim RetError As Short
        ' Opening comes before any parameter is built, so if the server cannot be reached the call
        ' ends before the procedure is touched. The failure is shown in a message box and then
        ' rethrown with Throw, which keeps the original stack trace, so the caller still receives
        ' the same SqlException. Exceptions of other types from Open are not caught here.
        Try ' Open
            If Conn.State <> ConnectionState.Open Then Conn.Open()
        Catch mySqlEx As SqlException
            ' MessageBox.Show blocks until the user closes the box, so the exception only reaches
            ' the caller after that.
            MessageBox.Show(mySqlEx.Message)
            Throw
        End Try
        ' Connection, text and type are all set before ExecuteNonQuery. Their order among
        ' themselves does not matter, but the connection must already be open when the command
        ' runs.
        Dim cmd As New SqlCommand
        cmd.Connection = Conn
        ' With the dbo schema prefix, SQL Server does not have to resolve the name through the
        ' login's default schema.
        cmd.CommandText = "dbo.gestion_NuevoPedidoCompras1"
        ' With CommandType.StoredProcedure, SqlClient binds parameters by name, not by the order
        ' they are added. Each "@..." string must match the procedure definition exactly. The
        ' ParamN numbering has no meaning.
        cmd.CommandType = CommandType.StoredProcedure
        '
        'Los parámetros de entrada (nombre del parámetro en procedimiento almacenado 
        'y tipo del parámetro)
        '
        Dim Param1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ' Ejercicio, Centro, Serie and Numero are the only arguments without a default, so every
        ' caller supplies them. Each of the others falls back to the value declared in the
        ' signature.
        Param1.Value = Ejercicio
        cmd.Parameters.Add(Param1)
        ' The Centro argument is sent as @Idcentro.
        Dim Param20 As New SqlParameter("@Idcentro", SqlDbType.Int)
        Param20.Value = Centro
        cmd.Parameters.Add(Param20)
        ' Char, NChar and NVarChar parameters are created without a size, so SqlClient takes the
        ' length from each value as it is sent.
        Dim Param31 As New SqlParameter("@Serie", SqlDbType.Char)
        Param31.Value = Serie
        ' The Char type suits a fixed-width series. If the procedure declares the parameter as
        ' char(n), SQL Server pads a shorter value with spaces and cuts off a longer one without
        ' an error.
        cmd.Parameters.Add(Param31)
        ' Integer arguments such as Numero are sent as Decimal with no precision or scale set, so
        ' the digits of the value itself decide both.
        Dim Param36 As New SqlParameter("@Numero", SqlDbType.Decimal)
        Param36.Value = Numero
        cmd.Parameters.Add(Param36)
        Dim Param42 As New SqlParameter("@Seriepedido", SqlDbType.Char)
        Param42.Value = Seriepedido
        cmd.Parameters.Add(Param42)
        Dim Param47 As New SqlParameter("@Numeropedido", SqlDbType.Decimal)
        ' An omitted Numeropedido reaches the procedure as the decimal 0, not NULL, and the same
        ' holds for the albarán and factura numbers that follow.
        Param47.Value = Numeropedido
        cmd.Parameters.Add(Param47)
        Dim Param53 As New SqlParameter("@Seriealbaran", SqlDbType.Char)
        Param53.Value = Seriealbaran
        cmd.Parameters.Add(Param53)
        Dim Param58 As New SqlParameter("@Numeroalbaran", SqlDbType.Decimal)
        Param58.Value = Numeroalbaran
        cmd.Parameters.Add(Param58)
        Dim Param64 As New SqlParameter("@Seriefactura", SqlDbType.Char)
        Param64.Value = Seriefactura
        cmd.Parameters.Add(Param64)
        Dim Param2 As New SqlParameter("@Numerofactura", SqlDbType.Decimal)
        Param2.Value = Numerofactura
        cmd.Parameters.Add(Param2)
        ' The Integer supplier id is sent as Decimal, while the other ids are sent as Int.
        Dim Param3 As New SqlParameter("@Idproveedor", SqlDbType.Decimal)
        ' Leaving Idproveedor out sends supplier 0.
        Param3.Value = Idproveedor
        cmd.Parameters.Add(Param3)
        ' Dto, Dtopp, the commissions, Kilos and Reqfinanciero are Doubles sent as Float, so they
        ' carry binary floating-point precision rather than exact decimals.
        Dim Param4 As New SqlParameter("@Dto", SqlDbType.Float)
        Param4.Value = Dto
        cmd.Parameters.Add(Param4)
        Dim Param5 As New SqlParameter("@Dtopp", SqlDbType.Float)
        Param5.Value = Dtopp
        cmd.Parameters.Add(Param5)
        Dim Param6 As New SqlParameter("@Idfpago", SqlDbType.Int)
        Param6.Value = Idfpago
        cmd.Parameters.Add(Param6)
        Dim Param7 As New SqlParameter("@Fecha", SqlDbType.DateTime)
        ' The #1/1/2000# default that every date argument shares lies inside the SQL datetime
        ' range, which starts in 1753, so an omitted date never makes the call fail.
        Param7.Value = Fecha
        cmd.Parameters.Add(Param7)
        ' Entregado is a Decimal sent as Money, which keeps four decimal places.
        Dim Param8 As New SqlParameter("@Entregado", SqlDbType.Money)
        ' Money covers roughly plus or minus 922 trillion. A Decimal beyond that range makes the
        ' call fail when it is sent.
        Param8.Value = Entregado
        cmd.Parameters.Add(Param8)
        Dim Param9 As New SqlParameter("@Observaciones", SqlDbType.NVarChar)
        ' Observaciones defaults to an empty string, and NVarChar keeps any non-Latin characters
        ' the user typed.
        Param9.Value = Observaciones
        cmd.Parameters.Add(Param9)
        Dim Param10 As New SqlParameter("@Facturado", SqlDbType.Bit)
        ' Each Bit flag that is left out is sent as 0.
        Param10.Value = facturado
        cmd.Parameters.Add(Param10)
        Dim Param11 As New SqlParameter("@Contabilizado", SqlDbType.Bit)
        Param11.Value = Contabilizado
        cmd.Parameters.Add(Param11)
        Dim Param12 As New SqlParameter("@Pagado", SqlDbType.Bit)
        Param12.Value = Pagado
        cmd.Parameters.Add(Param12)
        Dim Param13 As New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        Param13.Value = Naturaleza
        cmd.Parameters.Add(Param13)
        Dim Param14 As New SqlParameter("@Cuenta", SqlDbType.Char)
        ' Cuenta and Cuentaabono go as Char like the series, so the padding and truncation noted
        ' for Serie apply to account codes as well.
        Param14.Value = Cuenta
        cmd.Parameters.Add(Param14)
        Dim Param15 As New SqlParameter("@Cuentaabono", SqlDbType.Char)
        Param15.Value = Cuentaabono
        cmd.Parameters.Add(Param15)
        Dim Param16 As New SqlParameter("@Iva", SqlDbType.Bit)
        Param16.Value = Iva
        cmd.Parameters.Add(Param16)
        Dim Param17 As New SqlParameter("@Bultos", SqlDbType.Decimal)
        ' Bultos is a whole-number count sent as Decimal, so a value such as 12 reaches the
        ' procedure without a fractional part.
        Param17.Value = Bultos
        cmd.Parameters.Add(Param17)
        Dim Param18 As New SqlParameter("@Idagente1", SqlDbType.Int)
        Param18.Value = Idagente1
        cmd.Parameters.Add(Param18)
        Dim Param19 As New SqlParameter("@Comision1", SqlDbType.Float)
        ' As a Float, a commission such as 0.1 is held as the nearest binary fraction, not exactly
        ' 0.1.
        Param19.Value = Comision1
        cmd.Parameters.Add(Param19)
        Dim Param21 As New SqlParameter("@Idagente2", SqlDbType.Int)
        Param21.Value = Idagente2
        cmd.Parameters.Add(Param21)
        Dim Param22 As New SqlParameter("@Comision2", SqlDbType.Float)
        Param22.Value = Comision2
        cmd.Parameters.Add(Param22)
        Dim Param23 As New SqlParameter("@Idmoneda", SqlDbType.Int)
        Param23.Value = Idmoneda
        cmd.Parameters.Add(Param23)
        Dim Param24 As New SqlParameter("@Kilos", SqlDbType.Float)
        Param24.Value = Kilos
        cmd.Parameters.Add(Param24)
        Dim Param25 As New SqlParameter("@Completo", SqlDbType.Bit)
        Param25.Value = Completo
        cmd.Parameters.Add(Param25)
        Dim Param26 As New SqlParameter("@Idrepartidor", SqlDbType.Int)
        Param26.Value = Idrepartidor
        cmd.Parameters.Add(Param26)
        Dim Param27 As New SqlParameter("@Idzona", SqlDbType.Int)
        Param27.Value = Idzona
        cmd.Parameters.Add(Param27)
        Dim Param28 As New SqlParameter("@Aceptado", SqlDbType.Bit)
        Param28.Value = Aceptado
        cmd.Parameters.Add(Param28)
        ' Portes and Suplidos are also Integer arguments, so the same whole-unit rule applies to
        ' them.
        Dim Param29 As New SqlParameter("@Portes", SqlDbType.Money)
        ' Portes and Suplidos go as Money even though they are whole numbers, so the procedure
        ' receives them with a zero fractional part.
        Param29.Value = Portes
        cmd.Parameters.Add(Param29)
        Dim Param30 As New SqlParameter("@Suplidos", SqlDbType.Money)
        Param30.Value = Suplidos
        cmd.Parameters.Add(Param30)
        Dim Param32 As New SqlParameter("@Pverde", SqlDbType.Bit)
        Param32.Value = Pverde
        cmd.Parameters.Add(Param32)
        Dim Param33 As New SqlParameter("@Reqfinanciero", SqlDbType.Float)
        Param33.Value = Reqfinanciero
        cmd.Parameters.Add(Param33)
        Dim Param34 As New SqlParameter("@Fecsalida", SqlDbType.DateTime)
        Param34.Value = Fecsalida
        ' Fecsalida, Fecprevistasalida and Fecprevisto are independent arguments. Nothing here
        ' checks that a planned date falls before or after the actual one.
        cmd.Parameters.Add(Param34)
        Dim Param35 As New SqlParameter("@Idtransporte", SqlDbType.Int)
        Param35.Value = Idtransporte
        cmd.Parameters.Add(Param35)
        Dim Param37 As New SqlParameter("@Expedicion", SqlDbType.Char)
        ' Expedicion and Tracking use Char like the series. An empty default therefore becomes
        ' blanks if the procedure declares a fixed char width.
        Param37.Value = Expedicion
        cmd.Parameters.Add(Param37)
        Dim Param38 As New SqlParameter("@Tracking", SqlDbType.Char)
        Param38.Value = Tracking
        cmd.Parameters.Add(Param38)
        Dim Param39 As New SqlParameter("@Fecprevistasalida", SqlDbType.DateTime)
        Param39.Value = Fecprevistasalida
        cmd.Parameters.Add(Param39)
        Dim Param40 As New SqlParameter("@Codespecial", SqlDbType.Int)
        Param40.Value = Codespecial
        cmd.Parameters.Add(Param40)
        Dim Param41 As New SqlParameter("@Fecprevisto", SqlDbType.DateTime)
        Param41.Value = Fecprevisto
        cmd.Parameters.Add(Param41)
        Dim Param43 As New SqlParameter("@Caja", SqlDbType.Int)
        Param43.Value = Caja
        cmd.Parameters.Add(Param43)
        Dim Param44 As New SqlParameter("@Feccontable", SqlDbType.DateTime)
        Param44.Value = Feccontable
        ' Feccontable is sent apart from Fcontabiliza further down. Each argument is bound to its
        ' own procedure parameter, and neither is derived from the other.
        cmd.Parameters.Add(Param44)
        Dim Param45 As New SqlParameter("@Idincidencias", SqlDbType.Int)
        Param45.Value = Idincidencias
        cmd.Parameters.Add(Param45)
        Dim Param46 As New SqlParameter("@Fecservicio", SqlDbType.DateTime)
        Param46.Value = Fecservicio
        cmd.Parameters.Add(Param46)
        Dim Param48 As New SqlParameter("@Fecvisita", SqlDbType.DateTime)
        Param48.Value = Fecvisita
        cmd.Parameters.Add(Param48)
        Dim Param49 As New SqlParameter("@Liqcomision1", SqlDbType.Bit)
        Param49.Value = Liqcomision1
        cmd.Parameters.Add(Param49)
        Dim Param50 As New SqlParameter("@Liqcomision2", SqlDbType.Bit)
        Param50.Value = Liqcomision2
        cmd.Parameters.Add(Param50)
        Dim Param51 As New SqlParameter("@Idtecnico", SqlDbType.Int)
        Param51.Value = idtecnico
        ' The lower-case argument idtecnico is bound by the name "@Idtecnico". Only the string on
        ' the SqlParameter has to match the procedure.
        cmd.Parameters.Add(Param51)
        ' The Freparacion argument is sent as @Fecreparacion.
        Dim Param52 As New SqlParameter("@Fecreparacion", SqlDbType.DateTime)
        Param52.Value = Freparacion
        cmd.Parameters.Add(Param52)
        ' Bi, Iva, Req and Irpf amounts are Integer arguments sent as Money, so only whole units
        ' reach the database. A Double converted to fit them rounds halves to even: 12.5 becomes
        ' 12 and 13.5 becomes 14.
        Dim Param54 As New SqlParameter("@Bi1", SqlDbType.Money)
        ' The seven slots each of Bi, Iva, Req and Irpf are sent as given. Nothing here sums them
        ' or checks that an Iva slot matches its Bi slot, so any totals come from the caller or
        ' the procedure.
        Param54.Value = Bi1
        cmd.Parameters.Add(Param54)
        Dim Param55 As New SqlParameter("@Bi2", SqlDbType.Money)
        Param55.Value = Bi2
        cmd.Parameters.Add(Param55)
        Dim Param56 As New SqlParameter("@Bi3", SqlDbType.Money)
        Param56.Value = Bi3
        cmd.Parameters.Add(Param56)
        Dim Param57 As New SqlParameter("@Bi4", SqlDbType.Money)
        Param57.Value = Bi4
        cmd.Parameters.Add(Param57)
        Dim Param59 As New SqlParameter("@Bi5", SqlDbType.Money)
        Param59.Value = Bi5
        cmd.Parameters.Add(Param59)
        Dim Param60 As New SqlParameter("@Bi6", SqlDbType.Money)
        Param60.Value = Bi6
        cmd.Parameters.Add(Param60)
        Dim Param61 As New SqlParameter("@Bi7", SqlDbType.Money)
        Param61.Value = Bi7
        cmd.Parameters.Add(Param61)
        Dim Param62 As New SqlParameter("@Iva1", SqlDbType.Money)
        Param62.Value = Iva1
        cmd.Parameters.Add(Param62)
        Dim Param63 As New SqlParameter("@Iva2", SqlDbType.Money)
        Param63.Value = Iva2
        cmd.Parameters.Add(Param63)
        Dim Param65 As New SqlParameter("@Iva3", SqlDbType.Money)
        Param65.Value = Iva3
        cmd.Parameters.Add(Param65)
        Dim Param66 As New SqlParameter("@Iva4", SqlDbType.Money)
        Param66.Value = Iva4
        cmd.Parameters.Add(Param66)
        Dim Param67 As New SqlParameter("@Iva5", SqlDbType.Money)
        Param67.Value = Iva5
        cmd.Parameters.Add(Param67)
        Dim Param68 As New SqlParameter("@Iva6", SqlDbType.Money)
        Param68.Value = Iva6
        cmd.Parameters.Add(Param68)
        Dim Param69 As New SqlParameter("@Iva7", SqlDbType.Money)
        Param69.Value = Iva7
        cmd.Parameters.Add(Param69)
        Dim Param70 As New SqlParameter("@Req1", SqlDbType.Money)
        Param70.Value = Req1
        cmd.Parameters.Add(Param70)
        Dim Param71 As New SqlParameter("@Req2", SqlDbType.Money)
        Param71.Value = Req2
        cmd.Parameters.Add(Param71)
        Dim Param72 As New SqlParameter("@Req3", SqlDbType.Money)
        Param72.Value = Req3
        cmd.Parameters.Add(Param72)
        Dim Param73 As New SqlParameter("@Req4", SqlDbType.Money)
        Param73.Value = Req4
        cmd.Parameters.Add(Param73)
        Dim Param74 As New SqlParameter("@Req5", SqlDbType.Money)
        Param74.Value = Req5
        cmd.Parameters.Add(Param74)
        Dim Param75 As New SqlParameter("@Req6", SqlDbType.Money)
        Param75.Value = Req6
        cmd.Parameters.Add(Param75)
        Dim Param76 As New SqlParameter("@Req7", SqlDbType.Money)
        Param76.Value = Req7
        cmd.Parameters.Add(Param76)
        Dim Param77 As New SqlParameter("@Irpf1", SqlDbType.Money)
        Param77.Value = Irpf1
        cmd.Parameters.Add(Param77)
        Dim Param78 As New SqlParameter("@Irpf2", SqlDbType.Money)
        Param78.Value = Irpf2
        cmd.Parameters.Add(Param78)
        Dim Param79 As New SqlParameter("@Irpf3", SqlDbType.Money)
        Param79.Value = Irpf3
        cmd.Parameters.Add(Param79)
        Dim Param80 As New SqlParameter("@Irpf4", SqlDbType.Money)
        Param80.Value = Irpf4
        cmd.Parameters.Add(Param80)
        Dim Param81 As New SqlParameter("@Irpf5", SqlDbType.Money)
        Param81.Value = Irpf5
        cmd.Parameters.Add(Param81)
        Dim Param82 As New SqlParameter("@Irpf6", SqlDbType.Money)
        Param82.Value = Irpf6
        cmd.Parameters.Add(Param82)
        Dim Param83 As New SqlParameter("@Irpf7", SqlDbType.Money)
        Param83.Value = Irpf7
        cmd.Parameters.Add(Param83)
        ' Norden is an Integer sent as Decimal, in the same way as the order numbers above.
        Dim Param84 As New SqlParameter("@Norden", SqlDbType.Decimal)
        Param84.Value = Norden
        cmd.Parameters.Add(Param84)
        Dim Param85 As New SqlParameter("@Documento", SqlDbType.NVarChar)
        Param85.Value = Documento
        cmd.Parameters.Add(Param85)
        Dim Param86 As New SqlParameter("@Fecdocumento", SqlDbType.DateTime)
        Param86.Value = Fecdocumento
        cmd.Parameters.Add(Param86)
        Dim Param87 As New SqlParameter("@Fcontabiliza", SqlDbType.DateTime)
        Param87.Value = Fcontabiliza
        cmd.Parameters.Add(Param87)
        Dim Param88 As New SqlParameter("@Npedido", SqlDbType.Decimal)
        ' Npedido is the one order-number argument declared as Decimal, so it alone can carry a
        ' fractional part into the procedure.
        Param88.Value = Npedido
        cmd.Parameters.Add(Param88)
        Dim Param89 As New SqlParameter("@Rectificativa", SqlDbType.Bit)
        ' Setting Rectificativa to True does not make Serierectificativa or Numerorectificativa
        ' required here. Callers can flag a rectifying document and leave both at their defaults.
        Param89.Value = Rectificativa
        cmd.Parameters.Add(Param89)
        ' This series is sent as NChar (Unicode), while the other series parameters use Char.
        Dim Param90 As New SqlParameter("@Serierectificativa", SqlDbType.NChar)
        ' Because NChar is Unicode, an empty default arrives as Unicode blanks if the procedure
        ' declares a fixed nchar width.
        Param90.Value = Serierectificativa
        cmd.Parameters.Add(Param90)
        Dim Param91 As New SqlParameter("@Numerorectificativa", SqlDbType.Decimal)
        Param91.Value = Numerorectificativa
        cmd.Parameters.Add(Param91)
        Dim Param92 As New SqlParameter("@Asunto", SqlDbType.NVarChar)
        Param92.Value = Asunto
        cmd.Parameters.Add(Param92)
        Dim Param93 As New SqlParameter("@Personacontacto", SqlDbType.NVarChar)
        Param93.Value = personacontacto
        cmd.Parameters.Add(Param93)
        Dim Param94 As New SqlParameter("@Feccomienzo", SqlDbType.DateTime)
        Param94.Value = feccomienzo
        cmd.Parameters.Add(Param94)
        ' The Fecfinalizacion argument is bound to the procedure parameter @Fecfinanciacion.
        ' Renaming either side breaks the binding, because stored procedure parameters are matched
        ' by name.
        Dim Param95 As New SqlParameter("@Fecfinanciacion", SqlDbType.DateTime)
        Param95.Value = Fecfinalizacion
        cmd.Parameters.Add(Param95)
        Dim Param96 As New SqlParameter("@Estado", SqlDbType.Int)
        ' An omitted estado is sent as 0. The meaning of each state value is left to the procedure
        ' and the caller.
        Param96.Value = estado
        cmd.Parameters.Add(Param96)
        Dim Param97 As New SqlParameter("@Fectope", SqlDbType.DateTime)
        Param97.Value = fectope
        cmd.Parameters.Add(Param97)
        Dim Param98 As New SqlParameter("@Referenciapedido", SqlDbType.Char)
        ' Referenciapedido goes as Char, unlike the free-text fields, so the fixed-width padding
        ' rule applies to it as well.
        Param98.Value = Referenciapedido
        cmd.Parameters.Add(Param98)
        Dim Param99 As New SqlParameter("@Idtipoportes", SqlDbType.Int)
        Param99.Value = Idtipoportes
        cmd.Parameters.Add(Param99)
        Dim Param100 As New SqlParameter("@Ruta", SqlDbType.NVarChar)
        Param100.Value = Ruta
        ' Ruta is the last of the one hundred input parameters. A procedure parameter without a
        ' default that is missing from this list makes SQL Server reject the call with an error.
        cmd.Parameters.Add(Param100)

        'Los parámetros de salida 
        Dim ParamOut1 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' ReturnValue carries the procedure's RETURN status, not an output parameter or a result
        ' set. The name "@RETURN_VALUE" is only used to look the value up after execution.
        ParamOut1.Direction = ParameterDirection.ReturnValue
        ' The return parameter can be added at any point in the collection, because it is matched
        ' by direction and not by position.
        cmd.Parameters.Add(ParamOut1)

        ' Errors raised inside the procedure surface here as SqlException, outside the Try above.
        ' Any rows the procedure returns are discarded.
        Try
            ' No CommandTimeout is set, so the SqlClient default of 30 seconds applies. A
            ' procedure that runs longer throws a SqlException, and nothing is returned.
            cmd.ExecuteNonQuery()
            ' The return value is only filled in after ExecuteNonQuery has run. It arrives as an
            ' Object holding an Int and is narrowed into a Short, so a code outside -32768 to 32767
            ' raises OverflowException here instead of being returned.
            RetError = cmd.Parameters.Item("@RETURN_VALUE").Value
        Finally
            ' The Finally block closes the connection whether the procedure succeeded or raised an
            ' error, so a failed insert does not leave a connection open.
            Conn.Close()
        End Try
        ' A procedure that ends without an explicit RETURN gives 0, so a caller cannot tell that
        ' case apart from a procedure that returns 0 on purpose. A RETURN -1 comes back here as
        ' -1.
        Return RetError
    End Function
#End Region

End Class
End Namespace
