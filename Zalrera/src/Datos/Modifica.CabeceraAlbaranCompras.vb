' Calls the SQL Server stored procedure dbo.gestion_ActualizaAlbaranComprasC with the values
' passed in and returns the integer status that the procedure hands back. The single function
' opens its own connection from the given connection string and builds a stored-procedure command.
' It adds one named input parameter for every argument except the connection string, in the same
' order as the argument list, and then a return-value parameter. It runs the command and reads the
' status back. Nothing is kept in fields between calls, so callers need no setup beyond a usable
' connection string.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Windows.Forms
Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' Every Date argument is sent as SqlDbType.DateTime, whose range starts in 1753, so a Date
    ''' left at its VB default of 1 January 0001 makes the call throw when the command executes
    ''' instead of storing a blank date. Callers must therefore pass a real date for each of them.
    ''' The Optional arguments at the end are never left out of the call: when omitted they reach
    ''' the procedure as 0, False and 1 January 2000.
    ''' </summary>
    Public Function ActualizaAlbaranCompras1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, _
                                        ByVal Serie As String, ByVal Numero As Integer, _
                                        ByVal Serieticke As String, ByVal Numeroticke As Integer, _
                                        ByVal Serieoferta As String, ByVal NumeroOferta As Integer, _
                                        ByVal Seriepedido As String, ByVal NumeroPedido As Integer, _
                                        ByVal Seriefactura As String, ByVal Numerofactura As Integer, _
                                        ByVal idcliente As Integer, _
                                        ByVal Dto As Double, ByVal Dtopp As Double, _
                                        ByVal Idfpago As Integer, _
                                        ByVal Fecha As Date, _
                                        ByVal Entregado As Double, _
                                        ByVal Observaciones As String, _
                                        ByVal Facturado As Boolean, _
                                        ByVal Contabilizado As Boolean, _
                                        ByVal pagado As Boolean, _
                                        ByVal Naturaleza As String, _
                                        ByVal Idcuenta As String, _
                                        ByVal Idcuentaabono As String, _
                                        ByVal Iva As Integer, _
                                        ByVal Bultos As Integer, _
                                        ByVal Idagente1 As Integer, ByVal Comision1 As Double, _
                                        ByVal Idagente2 As Integer, ByVal Comision2 As Double, _
                                        ByVal Idmoneda As Integer, ByVal Kilos As Double, _
                                        ByVal Completo As Boolean, _
                                        ByVal idzona As Integer, _
                                        ByVal Idrepartidor As Integer, _
                                        ByVal Aceptado As Boolean, _
                                        ByVal Portes As Double, _
                                        ByVal Suplidos As Double, _
                                        ByVal Pverde As Boolean, _
                                        ByVal Reqfinanciero As Double, _
                                        ByVal Fecsalida As Date, _
                                        ByVal Idtipoportes As Integer, _
                                        ByVal Idtransporte As Integer, _
                                        ByVal Expedicion As String, _
                                        ByVal tracking As String, _
                                        ByVal fecprevistasalida As Date, _
                                        ByVal idcodigoespecia As Integer, _
                                        ByVal fecprevisto As Date, _
                                        ByVal caja As Integer, _
                                        ByVal feccontable As DateTime, _
                                        ByVal idincidencias As Integer, _
                                        ByVal fecservicio As Date, _
                                        ByVal fecvisita As Date, _
                                        ByVal liqcomision1 As Boolean, _
                                        ByVal liqcomision2 As Boolean, _
                                        ByVal idtecnico As Integer, _
                                        ByVal fecreparacion As Date, _
                                        ByVal bi1 As Double, _
                                        ByVal bi2 As Double, _
                                        ByVal bi3 As Double, _
                                        ByVal bi4 As Double, _
                                        ByVal bi5 As Double, _
                                        ByVal bi6 As Double, _
                                        ByVal bi7 As Double, _
                                        ByVal iva1 As Double, _
                                        ByVal iva2 As Double, _
                                        ByVal iva3 As Double, _
                                        ByVal iva4 As Double, _
                                        ByVal iva5 As Double, _
                                        ByVal iva6 As Double, _
                                        ByVal iva7 As Double, _
                                        ByVal irq1 As Double, _
                                        ByVal irq2 As Double, _
                                        ByVal irq3 As Double, _
                                        ByVal irq4 As Double, _
                                        ByVal irq5 As Double, _
                                        ByVal irq6 As Double, _
                                        ByVal irq7 As Double, _
                                        ByVal irpf1 As Double, _
                                        ByVal irpf2 As Double, _
                                        ByVal irpf3 As Double, _
                                        ByVal irpf4 As Double, _
                                        ByVal irpf5 As Double, _
                                        ByVal irpf6 As Double, _
                                        ByVal irpf7 As Double, _
                                        ByVal asunto As String, _
                                        ByVal personacontacto As String, _
                                        ByVal feccomienzo As Date, _
                                        ByVal fecfinalizacion As Date, _
                                        ByVal estado As Integer, _
                                        ByVal fectope As Date, _
                                        ByVal idusuario As Integer, _
                                        Optional ByVal idproveedor As Integer = 0, _
                                        Optional ByVal idserviciocontratado As Integer = 0, _
                                        Optional ByVal idportes As Integer = 0, _
                                        Optional ByVal idcde As Integer = 0, _
                                        Optional ByVal idreembolso As Integer = 0, Optional ByVal copia As Boolean = False, Optional ByVal fechacopia As Date = #01/01/2000#) As Integer

        ' A new connection is built from CadenaConexion on every call. A malformed connection
        ' string throws here, before the Try below, so that failure reaches the caller without a
        ' message box.
        Dim cn As New SqlConnection(CadenaConexion)
        ' Holds the procedure's status. It is returned only after the read at the end succeeds,
        ' because any exception from execution or conversion skips the Return.
        Dim iValorDevuelto As Integer
        ' Only SqlException gets the message box. Other failures from Open, such as
        ' InvalidOperationException for a connection string with no server, pass straight to the
        ' caller.
        Try
            ' A connection created on the line above always starts closed, so this test is true on
            ' every call and Open always runs.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch en As System.Data.SqlClient.SqlException
            ' Only a SqlException raised while opening is caught, and it is shown to the user in a
            ' message box and then passed on to the caller.
            MessageBox.Show(en.Message)
            ' Throw without an operand rethrows the same SqlException with its original stack
            ' trace, so the caller sees the real failure once the message box has closed.
            Throw
        End Try


        ' The command uses the connection opened above. Setting CommandType to StoredProcedure
        ' makes SqlClient send the text below as a procedure name with named parameters, not as
        ' SQL text.
        Dim cm As New SqlCommand

        cm.Connection = cn
        cm.CommandText = "dbo.gestion_ActualizaAlbaranComprasC"
        cm.CommandType = CommandType.StoredProcedure

        ' For a stored procedure SqlClient binds each parameter by its name. The names here must
        ' match the procedure's parameter names, while the order of the Add calls does not matter.
        ' The P numbers are only variable names and imply no order.
        Dim P1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        P1.Value = Ejercicio
        cm.Parameters.Add(P1)

        Dim P20 As New SqlParameter("@Idcentro", SqlDbType.Int)
        P20.Value = Centro
        cm.Parameters.Add(P20)

        ' No size is set, so SqlClient sizes the parameter from the string it receives. If the
        ' string is Nothing, Value stays Nothing, and SqlClient treats that as a parameter not
        ' supplied rather than SQL NULL. The procedure's default is then used, or the call fails
        ' if it has none. The same holds for every Char and NVarChar parameter below.
        Dim P8 As New SqlParameter("@Serie", SqlDbType.Char)
        P8.Value = Serie
        cm.Parameters.Add(P8)

        ' The VB Integer goes as SqlDbType.Decimal with no precision or scale set, so SqlClient
        ' derives both from the value. For example, 1234 is sent as a decimal with no fractional
        ' digits.
        Dim P14 As New SqlParameter("@Numero", SqlDbType.Decimal)
        P14.Value = Numero
        cm.Parameters.Add(P14)

        Dim P26 As New SqlParameter("@Serieticke", SqlDbType.Char)
        P26.Value = Serieticke
        cm.Parameters.Add(P26)

        Dim P32 As New SqlParameter("@Numeroticke", SqlDbType.Decimal)
        P32.Value = Numeroticke
        cm.Parameters.Add(P32)


        Dim P47 As New SqlParameter("@Serieoferta", SqlDbType.Char)
        P47.Value = Serieoferta
        cm.Parameters.Add(P47)

        Dim P54 As New SqlParameter("@Numerooferta", SqlDbType.Decimal)
        P54.Value = NumeroOferta
        cm.Parameters.Add(P54)

        Dim P65 As New SqlParameter("@Seriepedido", SqlDbType.Char)
        P65.Value = Seriepedido
        cm.Parameters.Add(P65)

        Dim P2 As New SqlParameter("@Numeropedido", SqlDbType.Decimal)
        P2.Value = NumeroPedido
        cm.Parameters.Add(P2)

        Dim P11 As New SqlParameter("@Seriefactura", SqlDbType.Char)
        P11.Value = Seriefactura
        cm.Parameters.Add(P11)

        Dim P12 As New SqlParameter("@Numerofactura", SqlDbType.Decimal)
        P12.Value = Numerofactura
        cm.Parameters.Add(P12)

        ' Idcliente arrives as an Integer but, like Numero, is sent as Decimal.
        Dim P13 As New SqlParameter("@Idcliente", SqlDbType.Decimal)
        P13.Value = idcliente
        cm.Parameters.Add(P13)

        ' Dto and Dtopp go as SqlDbType.Float, which holds a VB Double without loss, unlike the
        ' Money parameters further down.
        Dim P15 As New SqlParameter("@Dto", SqlDbType.Float)
        P15.Value = Dto
        cm.Parameters.Add(P15)

        Dim P16 As New SqlParameter("@Dtopp", SqlDbType.Float)
        P16.Value = Dtopp
        cm.Parameters.Add(P16)


        Dim P17 As New SqlParameter("@Idfpago", SqlDbType.Int)
        P17.Value = Idfpago
        cm.Parameters.Add(P17)

        ' Fecha is the first of the DateTime parameters. A value before 1753 cannot be converted
        ' and makes ExecuteNonQuery throw, after which the Finally closes the connection.
        Dim P18 As New SqlParameter("@Fecha", SqlDbType.DateTime)
        P18.Value = Fecha
        cm.Parameters.Add(P18)

        ' SqlDbType.Money keeps at most four decimal places, so a Double with more digits, such as
        ' 12.34567, cannot reach the server unchanged. This applies to Portes, Suplidos and all
        ' the numbered Money parameters below.
        Dim P19 As New SqlParameter("@Entregado", SqlDbType.Money)
        P19.Value = Entregado
        cm.Parameters.Add(P19)

        ' NVarChar carries Unicode text. As with the Char parameters, its size comes from the
        ' string and a Nothing value counts as not supplied.
        Dim P21 As New SqlParameter("@Observaciones", SqlDbType.NVarChar)
        P21.Value = Observaciones
        cm.Parameters.Add(P21)

        ' Booleans are sent as Bit, with True as 1 and False as 0. The same holds for every Bit
        ' parameter that follows.
        Dim P23 As New SqlParameter("@Facturado", SqlDbType.Bit)
        P23.Value = Facturado
        cm.Parameters.Add(P23)


        Dim P77 As New SqlParameter("@Contabilizado", SqlDbType.Bit)
        P77.Value = Contabilizado
        cm.Parameters.Add(P77)

        Dim P78 As New SqlParameter("@Pagado", SqlDbType.Bit)
        P78.Value = pagado
        cm.Parameters.Add(P78)

        Dim P80 As New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        P80.Value = Naturaleza
        cm.Parameters.Add(P80)

        Dim P81 As New SqlParameter("@Idcuenta", SqlDbType.Char)
        P81.Value = Idcuenta
        cm.Parameters.Add(P81)

        Dim P82 As New SqlParameter("@Idcuentaabono", SqlDbType.Char)
        P82.Value = Idcuentaabono
        cm.Parameters.Add(P82)

        Dim P83 As New SqlParameter("@Iva", SqlDbType.Int)
        P83.Value = Iva
        cm.Parameters.Add(P83)

        ' Bultos is an Integer sent as Decimal, in the same way as Numero.
        Dim P84 As New SqlParameter("@Bultos", SqlDbType.Decimal)
        P84.Value = Bultos
        cm.Parameters.Add(P84)

        Dim P85 As New SqlParameter("@Idagente1", SqlDbType.Int)
        P85.Value = Idagente1
        cm.Parameters.Add(P85)

        Dim P6 As New SqlParameter("@Comision1", SqlDbType.Float)
        P6.Value = Comision1
        cm.Parameters.Add(P6)

        Dim P86 As New SqlParameter("@Idagente2", SqlDbType.Int)
        P86.Value = Idagente2
        cm.Parameters.Add(P86)

        Dim P87 As New SqlParameter("@Comision2", SqlDbType.Float)
        P87.Value = Comision2
        cm.Parameters.Add(P87)

        Dim P88 As New SqlParameter("@idmoneda", SqlDbType.Int)
        P88.Value = Idmoneda
        cm.Parameters.Add(P88)

        Dim P89 As New SqlParameter("@Kilos", SqlDbType.Float)
        P89.Value = Kilos
        cm.Parameters.Add(P89)

        Dim P90 As New SqlParameter("@Completo", SqlDbType.Bit)
        P90.Value = Completo
        cm.Parameters.Add(P90)

        Dim P105 As New SqlParameter("@Idzona", SqlDbType.Int)
        P105.Value = idzona
        cm.Parameters.Add(P105)

        Dim P91 As New SqlParameter("@Idrepartidor", SqlDbType.Int)
        P91.Value = Idrepartidor
        cm.Parameters.Add(P91)

        Dim P92 As New SqlParameter("@Aceptado", SqlDbType.Bit)
        P92.Value = Aceptado
        cm.Parameters.Add(P92)

        Dim P93 As New SqlParameter("@Portes", SqlDbType.Money)
        P93.Value = Portes
        cm.Parameters.Add(P93)

        Dim P94 As New SqlParameter("@Suplidos", SqlDbType.Money)
        P94.Value = Suplidos
        cm.Parameters.Add(P94)

        Dim P96 As New SqlParameter("@Pverde", SqlDbType.Bit)
        P96.Value = Pverde
        cm.Parameters.Add(P96)

        Dim P97 As New SqlParameter("@Reqfinanciero", SqlDbType.Float)
        P97.Value = Reqfinanciero
        cm.Parameters.Add(P97)

        Dim P98 As New SqlParameter("@Fecsalida", SqlDbType.DateTime)
        P98.Value = Fecsalida
        cm.Parameters.Add(P98)

        Dim P99 As New SqlParameter("@Idtipoportes", SqlDbType.Int)
        P99.Value = Idtipoportes
        cm.Parameters.Add(P99)

        Dim P100 As New SqlParameter("@Idtransporte", SqlDbType.Int)
        P100.Value = Idtransporte
        cm.Parameters.Add(P100)

        ' Expedicion and tracking are Char like the series fields, so an empty string is sent as
        ' an empty value, while Nothing counts as not supplied.
        Dim P107 As New SqlParameter("@expedicion", SqlDbType.Char)
        P107.Value = Expedicion
        cm.Parameters.Add(P107)

        Dim P108 As New SqlParameter("@tracking", SqlDbType.Char)
        P108.Value = tracking
        cm.Parameters.Add(P108)

        Dim P118 As New SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        P118.Value = fecprevistasalida
        cm.Parameters.Add(P118)

        Dim P119 As New SqlParameter("@idcodigoespecia", SqlDbType.Int)
        P119.Value = idcodigoespecia
        cm.Parameters.Add(P119)

        Dim P120 As New SqlParameter("@fecprevisto", SqlDbType.DateTime)
        P120.Value = fecprevisto
        cm.Parameters.Add(P120)

        Dim P122 As New SqlParameter("@caja", SqlDbType.Int)
        P122.Value = caja
        cm.Parameters.Add(P122)

        ' feccontable is declared as DateTime rather than Date, but in VB both are
        ' System.DateTime. It is therefore handled like the other dates, including the 1753 lower
        ' bound.
        Dim P123 As New SqlParameter("@feccontable", SqlDbType.DateTime)
        P123.Value = feccontable
        cm.Parameters.Add(P123)

        Dim P124 As New SqlParameter("@idincidencias", SqlDbType.Int)
        P124.Value = idincidencias
        cm.Parameters.Add(P124)

        Dim P125 As New SqlParameter("@fecservicio", SqlDbType.DateTime)
        P125.Value = fecservicio
        cm.Parameters.Add(P125)

        Dim P126 As New SqlParameter("@fecvisita", SqlDbType.DateTime)
        P126.Value = fecvisita
        cm.Parameters.Add(P126)

        Dim P127 As New SqlParameter("@liqcomision1", SqlDbType.Bit)
        P127.Value = liqcomision1
        cm.Parameters.Add(P127)

        Dim P128 As New SqlParameter("@liqcomision2", SqlDbType.Bit)
        P128.Value = liqcomision2
        cm.Parameters.Add(P128)

        Dim P129 As New SqlParameter("@idtecnico", SqlDbType.Int)
        P129.Value = idtecnico
        cm.Parameters.Add(P129)

        Dim P130 As New SqlParameter("@fecreparacion", SqlDbType.DateTime)
        P130.Value = fecreparacion
        cm.Parameters.Add(P130)

        ' The bi, iva, irq and irpf groups each run from 1 to 7, and all 28 are Money. Each
        ' argument goes to the parameter with the same name and digit. Because the arguments are
        ' positional and all are Double, two swapped arguments in a call compile and land in the
        ' wrong parameters.
        Dim P131 As New SqlParameter("@bi1", SqlDbType.Money)
        P131.Value = bi1
        cm.Parameters.Add(P131)

        Dim P132 As New SqlParameter("@bi2", SqlDbType.Money)
        P132.Value = bi2
        cm.Parameters.Add(P132)

        Dim P133 As New SqlParameter("@bi3", SqlDbType.Money)
        P133.Value = bi3
        cm.Parameters.Add(P133)

        Dim P134 As New SqlParameter("@bi4", SqlDbType.Money)
        P134.Value = bi4
        cm.Parameters.Add(P134)

        Dim P135 As New SqlParameter("@bi5", SqlDbType.Money)
        P135.Value = bi5
        cm.Parameters.Add(P135)

        Dim P136 As New SqlParameter("@bi6", SqlDbType.Money)
        P136.Value = bi6
        cm.Parameters.Add(P136)

        Dim P137 As New SqlParameter("@bi7", SqlDbType.Money)
        P137.Value = bi7
        cm.Parameters.Add(P137)

        Dim P138 As New SqlParameter("@iva1", SqlDbType.Money)
        P138.Value = iva1
        cm.Parameters.Add(P138)

        Dim P139 As New SqlParameter("@iva2", SqlDbType.Money)
        P139.Value = iva2
        cm.Parameters.Add(P139)

        Dim P140 As New SqlParameter("@iva3", SqlDbType.Money)
        P140.Value = iva3
        cm.Parameters.Add(P140)

        Dim P141 As New SqlParameter("@iva4", SqlDbType.Money)
        P141.Value = iva4
        cm.Parameters.Add(P141)

        Dim P142 As New SqlParameter("@iva5", SqlDbType.Money)
        P142.Value = iva5
        cm.Parameters.Add(P142)

        Dim P143 As New SqlParameter("@iva6", SqlDbType.Money)
        P143.Value = iva6
        cm.Parameters.Add(P143)

        Dim P144 As New SqlParameter("@iva7", SqlDbType.Money)
        P144.Value = iva7
        cm.Parameters.Add(P144)

        Dim P145 As New SqlParameter("@irq1", SqlDbType.Money)
        P145.Value = irq1
        cm.Parameters.Add(P145)

        Dim P146 As New SqlParameter("@irq2", SqlDbType.Money)
        P146.Value = irq2
        cm.Parameters.Add(P146)

        Dim P147 As New SqlParameter("@irq3", SqlDbType.Money)
        P147.Value = irq3
        cm.Parameters.Add(P147)

        Dim P148 As New SqlParameter("@irq4", SqlDbType.Money)
        P148.Value = irq4
        cm.Parameters.Add(P148)

        Dim P149 As New SqlParameter("@irq5", SqlDbType.Money)
        P149.Value = irq5
        cm.Parameters.Add(P149)

        Dim P150 As New SqlParameter("@irq6", SqlDbType.Money)
        P150.Value = irq6
        cm.Parameters.Add(P150)

        Dim P151 As New SqlParameter("@irq7", SqlDbType.Money)
        P151.Value = irq7
        cm.Parameters.Add(P151)

        Dim P153 As New SqlParameter("@irpf1", SqlDbType.Money)
        P153.Value = irpf1
        cm.Parameters.Add(P153)

        Dim P154 As New SqlParameter("@irpf2", SqlDbType.Money)
        P154.Value = irpf2
        cm.Parameters.Add(P154)

        Dim P155 As New SqlParameter("@irpf3", SqlDbType.Money)
        P155.Value = irpf3
        cm.Parameters.Add(P155)

        Dim P156 As New SqlParameter("@irpf4", SqlDbType.Money)
        P156.Value = irpf4
        cm.Parameters.Add(P156)

        Dim P157 As New SqlParameter("@irpf5", SqlDbType.Money)
        P157.Value = irpf5
        cm.Parameters.Add(P157)

        Dim P158 As New SqlParameter("@irpf6", SqlDbType.Money)
        P158.Value = irpf6
        cm.Parameters.Add(P158)

        Dim P159 As New SqlParameter("@irpf7", SqlDbType.Money)
        P159.Value = irpf7
        cm.Parameters.Add(P159)

        ' asunto and personacontacto are the last free-text values. As NVarChar, they follow the
        ' same size and Nothing rules as Observaciones.
        Dim P160 As New SqlParameter("@asunto", SqlDbType.NVarChar)
        P160.Value = asunto
        cm.Parameters.Add(P160)

        Dim P161 As New SqlParameter("@personacontacto", SqlDbType.NVarChar)
        P161.Value = personacontacto
        cm.Parameters.Add(P161)

        ' feccomienzo, fecfinalizacion and fectope are further DateTime parameters, so each must
        ' lie on or after 1753 for the call to run.
        Dim P162 As New SqlParameter("@feccomienzo", SqlDbType.DateTime)
        P162.Value = feccomienzo
        cm.Parameters.Add(P162)

        Dim P163 As New SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        P163.Value = fecfinalizacion
        cm.Parameters.Add(P163)

        Dim P164 As New SqlParameter("@estado", SqlDbType.Int)
        P164.Value = estado
        cm.Parameters.Add(P164)

        Dim P165 As New SqlParameter("@fectope", SqlDbType.DateTime)
        P165.Value = fectope
        cm.Parameters.Add(P165)

        Dim P166 As New SqlParameter("@idusuario", SqlDbType.Int)
        P166.Value = idusuario
        cm.Parameters.Add(P166)

        ' idproveedor is the first Optional argument. When a caller omits it, the procedure
        ' receives 0 as a Decimal, not NULL, so an omitted value cannot be told apart from an
        ' explicit 0.
        Dim P167 As New SqlParameter("@idproveedor", SqlDbType.Decimal)
        P167.Value = idproveedor
        cm.Parameters.Add(P167)

        ' idserviciocontratado, idportes, idcde and idreembolso also default to 0 and are sent as
        ' Int. An omitted argument and a passed 0 therefore look the same to the procedure.
        Dim P168 As New SqlParameter("@idserviciocontratado", SqlDbType.Int)
        P168.Value = idserviciocontratado
        cm.Parameters.Add(P168)

        Dim P169 As New SqlParameter("@idportes", SqlDbType.Int)
        P169.Value = idportes
        cm.Parameters.Add(P169)

        Dim P170 As New SqlParameter("@idcde", SqlDbType.Int)
        P170.Value = idcde
        cm.Parameters.Add(P170)

        Dim P171 As New SqlParameter("@idreembolso", SqlDbType.Int)
        P171.Value = idreembolso
        cm.Parameters.Add(P171)


        ' copia defaults to False and so reaches the procedure as 0 unless a caller sets it.
        Dim P172 As New SqlParameter("@copia", SqlDbType.Bit)
        P172.Value = copia
        cm.Parameters.Add(P172)

        ' fechacopia defaults to 1 January 2000. That date lies inside the DateTime range, so
        ' omitting this argument never hits the 1753 limit that an unset Date would.
        Dim P7 As New SqlParameter("@fechacopia", SqlDbType.DateTime)
        P7.Value = fechacopia
        cm.Parameters.Add(P7)


        ' This parameter receives the integer from the procedure's RETURN statement, and SQL
        ' Server reports 0 when the procedure ends without one. Its name matters only for the
        ' lookup after execution, so both spellings must stay identical.
        Dim P101 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        P101.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(P101)

        Try
            ' ExecuteNonQuery runs the procedure and its row count is discarded. The return-value
            ' parameter is filled only once the call has finished, which is why it is read
            ' afterwards.
            cm.ExecuteNonQuery()

            ' The Object value is converted to Short and then widened to Integer for the return.
            ' Only codes from -32768 to 32767 convert; a larger code throws here, and the Finally
            ' still closes the connection.
            iValorDevuelto = CType(cm.Parameters("@RETURN_VALUE").Value, Short)
        Finally
            ' The connection is closed after the return code has been read, or when ExecuteNonQuery
            ' or the conversion throws. If Open throws, execution never reaches this line.
            cn.Close()
        End Try
        ' This line is reached only when execution and the read both succeed, so the value
        ' returned is always the status the procedure itself produced.
        Return (iValorDevuelto)
    End Function

End Class
End Namespace
