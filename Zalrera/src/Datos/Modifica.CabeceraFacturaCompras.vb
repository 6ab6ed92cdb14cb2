' Sends the full header of a purchase invoice to the database in one stored procedure call and
' returns the procedure's integer return value. One method does all the work in a fixed order:
' open a connection, build a command for dbo.gestion_ActualizaFacturaComprasC, attach one named,
' typed input parameter per argument, attach a return-value parameter, execute, read the result
' back, then dispose the command and close the connection. No state is kept between calls; each
' call builds its own connection and command from the arguments.
Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' Arguments map one to one onto procedure parameters by name, with no checks or arithmetic on
    ''' the values. The seven trailing Optional arguments let older callers omit them; the procedure
    ''' then gets 0, False or the date 1 January 2000. The result is whatever the procedure returns,
    ''' so its meaning is set by the procedure, not here.
    ''' </summary>
    Public Function ActualizaFacturaCompras1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, _
                                             ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, _
                                             ByVal Serieticke As String, ByVal Numeroticke As Integer, _
                                             ByVal Serieoferta As String, ByVal NumeroOferta As Integer, _
                                             ByVal Seriepedido As String, ByVal NumeroPedido As Integer, _
                                             ByVal Seriefactura As String, ByVal Numerofactura As Integer, _
                                             ByVal idcliente As Integer, ByVal Dto As Double, _
                                             ByVal Dtopp As Double, ByVal Idfpago As Integer, _
                                             ByVal Fecha As Date, ByVal Entregado As Double, ByVal Observaciones As String, _
                                             ByVal Facturado As Boolean, ByVal Contabilizado As Boolean, _
                                             ByVal pagado As Boolean, ByVal Naturaleza As String, _
                                             ByVal Idcuenta As String, ByVal Idcuentaabono As String, _
                                             ByVal Iva As Integer, ByVal Bultos As Integer, ByVal Idagente1 As Integer, _
                                             ByVal Comision1 As Double, ByVal Idagente2 As Integer, ByVal Comision2 As Double, _
                                             ByVal Idmoneda As Integer, ByVal Kilos As Double, ByVal Completo As Boolean, _
                                             ByVal idzona As Integer, ByVal Idrepartidor As Integer, ByVal Aceptado As Boolean, ByVal Portes As Double, ByVal Suplidos As Double, ByVal Pverde As Boolean, ByVal Reqfinanciero As Double, ByVal Fecsalida As Date, ByVal Idtipoportes As Integer, ByVal Idtransporte As Integer, ByVal Expedicion As String, ByVal tracking As String, ByVal fecprevistasalida As Date, ByVal idcodigoespecia As Integer, ByVal fecprevisto As Date, ByVal caja As Integer, ByVal feccontable As Date, ByVal idincidencias As Integer, ByVal fecservicio As Date, ByVal fecvisita As Date, ByVal liqcomision1 As Boolean, ByVal liqcomision2 As Boolean, ByVal idtecnico As Integer, ByVal fecreparacion As Date, _
                                             ByVal bi1 As Double, ByVal bi2 As Double, ByVal bi3 As Double, ByVal bi4 As Double, ByVal bi5 As Double, ByVal bi6 As Double, ByVal bi7 As Double, _
                                             ByVal iva1 As Double, ByVal iva2 As Double, ByVal iva3 As Double, ByVal iva4 As Double, ByVal iva5 As Double, ByVal iva6 As Double, ByVal iva7 As Double, _
                                             ByVal irq1 As Double, ByVal irq2 As Double, ByVal irq3 As Double, ByVal irq4 As Double, ByVal irq5 As Double, ByVal irq6 As Double, ByVal irq7 As Double, _
                                             ByVal irpf1 As Double, ByVal irpf2 As Double, ByVal irpf3 As Double, ByVal irpf4 As Double, ByVal irpf5 As Double, ByVal irpf6 As Double, ByVal irpf7 As Double, ByVal rectificativa As Integer, ByVal serierectificativa As String, ByVal numerorectificativa As Integer, ByVal asunto As String, ByVal personacontacto As String, ByVal feccomienzo As Date, ByVal fecfinalizacion As Date, ByVal estado As Integer, ByVal fectope As Date, ByVal idusuario As Integer, Optional ByVal idproveedor As Integer = 0, Optional ByVal idserviciocontratado As Integer = 0, Optional ByVal idportes As Integer = 0, Optional ByVal idcde As Integer = 0, Optional ByVal idreembolso As Integer = 0, Optional ByVal copia As Boolean = False, Optional ByVal fechacopia As DateTime = #1/1/2000#) As Integer
        ' Each call opens its own connection from the given string and closes it after the
        ' run, whether or not the command succeeds.
        Dim cnccomandos As New SqlClient.SqlConnection(CadenaConexion)
        ' Stays 0 until the procedure has run. If execution throws, the exception leaves the
        ' method after the Finally block, so a 0 result only ever comes from the procedure itself.
        Dim resultado As Integer
        ' Only a SqlException from opening is caught here; the user sees its message text, and it
        ' is then passed on to the caller.
        Try
            ' The connection was just created above, so it is closed at this point and Open always
            ' runs on the first pass.
            If cnccomandos.State <> ConnectionState.Open Then
                cnccomandos.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' The command is bound to the connection opened above, which must still be open when
        ' ExecuteNonQuery runs further down.
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = cnccomandos
        cmd.CommandText = "dbo.gestion_ActualizaFacturaComprasC"
        ' With StoredProcedure, SqlClient sends parameters by name, so the order of the Add calls
        ' below does not matter. Every name must exist on the procedure; an unknown name makes the
        ' call fail on the server.
        cmd.CommandType = CommandType.StoredProcedure

        ' Each parameter follows the same three steps: create it with a name and SQL type, set
        ' Value from the argument, and add it to the command.
        Dim p1 As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        p1.Value = Ejercicio
        cmd.Parameters.Add(p1)
        ' The procedure parameter is @Idcentro although the argument is Centro; renaming one side
        ' alone breaks the match.
        Dim p21 As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        p21.Value = Centro
        cmd.Parameters.Add(p21)
        ' Char parameters are given no Size, so SqlClient takes the size from the string's length.
        ' A string argument left as Nothing is not turned into DBNull.Value here, so SqlClient
        ' does not send that parameter and the procedure uses its default or reports it missing.
        Dim p2 As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        p2.Value = Serie
        cmd.Parameters.Add(p2)
        ' Integer numbers are sent as Decimal with no precision or scale set, so a whole value
        ' such as 1234 arrives as 1234 with no fraction. The same applies to every Decimal
        ' parameter below.
        Dim p3 As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        p3.Value = Numero
        cmd.Parameters.Add(p3)
        Dim p46 As New SqlClient.SqlParameter("@Serieticke", SqlDbType.Char)
        p46.Value = Serieticke
        cmd.Parameters.Add(p46)
        Dim p47 As New SqlClient.SqlParameter("@Numeroticke", SqlDbType.Decimal)
        p47.Value = Numeroticke
        cmd.Parameters.Add(p47)
        Dim p48 As New SqlClient.SqlParameter("@Serieoferta", SqlDbType.Char)
        p48.Value = Serieoferta
        cmd.Parameters.Add(p48)
        Dim p49 As New SqlClient.SqlParameter("@Numerooferta", SqlDbType.Decimal)
        p49.Value = NumeroOferta
        cmd.Parameters.Add(p49)

        Dim p38 As New SqlClient.SqlParameter("@Seriepedido", SqlDbType.Char)
        p38.Value = Seriepedido
        cmd.Parameters.Add(p38)
        Dim p20 As New SqlClient.SqlParameter("@Numeropedido", SqlDbType.Decimal)
        p20.Value = NumeroPedido
        cmd.Parameters.Add(p20)

        Dim p4 As New SqlClient.SqlParameter("@Seriefactura", SqlDbType.Char)
        p4.Value = Seriefactura
        cmd.Parameters.Add(p4)
        Dim p5 As New SqlClient.SqlParameter("@Numerofactura", SqlDbType.Decimal)
        p5.Value = Numerofactura
        cmd.Parameters.Add(p5)

        ' The customer id is also sent as Decimal, while most other ids in this method go as Int.
        Dim p6 As New SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
        p6.Value = idcliente
        cmd.Parameters.Add(p6)
        ' Float parameters take the Double unchanged, so discounts such as 7.5 reach the procedure
        ' without rounding.
        Dim p7 As New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
        p7.Value = Dto
        cmd.Parameters.Add(p7)
        Dim p8 As New SqlClient.SqlParameter("@Dtopp", SqlDbType.Float)
        p8.Value = Dtopp
        cmd.Parameters.Add(p8)
        Dim p9 As New SqlClient.SqlParameter("@Idfpago", SqlDbType.Int)
        p9.Value = Idfpago
        cmd.Parameters.Add(p9)
        ' DateTime parameters must lie within the SQL datetime range, which starts in 1753. An
        ' unset VB Date (1 January 0001) fails at execution with a SqlDateTime overflow. The same
        ' rule holds for every date argument in this method.
        Dim p10 As New SqlClient.SqlParameter("@Fecha", SqlDbType.DateTime)
        p10.Value = Fecha
        cmd.Parameters.Add(p10)
        ' Money keeps four decimal places, so a Double such as 12.345678 is stored as 12.3457.
        ' Every Money parameter below, including the bi, iva, irq and irpf groups, is rounded this
        ' way.
        Dim p11 As New SqlClient.SqlParameter("@Entregado", SqlDbType.Money)
        p11.Value = Entregado
        cmd.Parameters.Add(p11)
        ' NVarChar with no Size also takes its length from the value, so long remarks are sent in
        ' full.
        Dim p12 As New SqlClient.SqlParameter("@Observaciones", SqlDbType.NVarChar)
        p12.Value = Observaciones
        cmd.Parameters.Add(p12)
        ' Bit parameters turn True into 1 and False into 0.
        Dim p13 As New SqlClient.SqlParameter("@Facturado", SqlDbType.Bit)
        p13.Value = Facturado
        cmd.Parameters.Add(p13)
        Dim p14 As New SqlClient.SqlParameter("@Contabilizado", SqlDbType.Bit)
        p14.Value = Contabilizado
        cmd.Parameters.Add(p14)
        Dim p15 As New SqlClient.SqlParameter("@Pagado", SqlDbType.Bit)
        p15.Value = pagado
        cmd.Parameters.Add(p15)
        Dim p16 As New SqlClient.SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        p16.Value = Naturaleza
        cmd.Parameters.Add(p16)
        ' Account codes are passed as strings in fixed-length Char form, not as numbers.
        Dim p17 As New SqlClient.SqlParameter("@Idcuenta", SqlDbType.Char)
        p17.Value = Idcuenta
        cmd.Parameters.Add(p17)
        Dim p18 As New SqlClient.SqlParameter("@Idcuentaabono", SqlDbType.Char)
        p18.Value = Idcuentaabono
        cmd.Parameters.Add(p18)
        Dim p19 As New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        p19.Value = Iva
        cmd.Parameters.Add(p19)
        ' Bultos is an Integer argument but goes to the procedure as Decimal.
        Dim p20a As New SqlClient.SqlParameter("@Bultos", SqlDbType.Decimal)
        p20a.Value = Bultos
        cmd.Parameters.Add(p20a)
        Dim p21a As New SqlClient.SqlParameter("@Idagente1", SqlDbType.Int)
        p21a.Value = Idagente1
        cmd.Parameters.Add(p21a)
        Dim p22 As New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
        p22.Value = Comision1
        cmd.Parameters.Add(p22)
        Dim p23 As New SqlClient.SqlParameter("@Idagente2", SqlDbType.Int)
        p23.Value = Idagente2
        cmd.Parameters.Add(p23)
        Dim p24 As New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
        p24.Value = Comision2
        cmd.Parameters.Add(p24)
        ' The name is written in lower case here while its neighbours start with a capital letter;
        ' it must still match the procedure's parameter.
        Dim p25 As New SqlClient.SqlParameter("@idmoneda", SqlDbType.Int)
        p25.Value = Idmoneda
        cmd.Parameters.Add(p25)
        Dim p26 As New SqlClient.SqlParameter("@Kilos", SqlDbType.Float)
        p26.Value = Kilos
        cmd.Parameters.Add(p26)
        Dim p27 As New SqlClient.SqlParameter("@Completo", SqlDbType.Bit)
        p27.Value = Completo
        cmd.Parameters.Add(p27)
        Dim p26a As New SqlClient.SqlParameter("@Idzona", SqlDbType.Int)
        p26a.Value = idzona
        cmd.Parameters.Add(p26a)
        Dim p27a As New SqlClient.SqlParameter("@Idrepartidor", SqlDbType.Int)
        p27a.Value = Idrepartidor
        cmd.Parameters.Add(p27a)
        Dim p27a02 As New SqlClient.SqlParameter("@Aceptado", SqlDbType.Bit)
        p27a02.Value = Aceptado
        cmd.Parameters.Add(p27a02)
        Dim p27a03 As New SqlClient.SqlParameter("@Portes", SqlDbType.Money)
        p27a03.Value = Portes
        cmd.Parameters.Add(p27a03)
        Dim p27a04 As New SqlClient.SqlParameter("@Suplidos", SqlDbType.Money)
        p27a04.Value = Suplidos
        cmd.Parameters.Add(p27a04)
        Dim p27a05 As New SqlClient.SqlParameter("@Pverde", SqlDbType.Bit)
        p27a05.Value = Pverde
        cmd.Parameters.Add(p27a05)
        Dim p27a10 As New SqlClient.SqlParameter("@Reqfinanciero", SqlDbType.Float)
        p27a10.Value = Reqfinanciero
        cmd.Parameters.Add(p27a10)
        ' This is one of the several shipping and scheduling dates; each must be set to a real
        ' date by the caller, because the method does not supply a fallback.
        Dim p27a13 As New SqlClient.SqlParameter("@Fecsalida", SqlDbType.DateTime)
        p27a13.Value = Fecsalida
        cmd.Parameters.Add(p27a13)
        Dim p27a14 As New SqlClient.SqlParameter("@Idtipoportes", SqlDbType.Int)
        p27a14.Value = Idtipoportes
        cmd.Parameters.Add(p27a14)
        Dim p27a15 As New SqlClient.SqlParameter("@Idtransporte", SqlDbType.Int)
        p27a15.Value = Idtransporte
        cmd.Parameters.Add(p27a15)
        ' Expedicion and tracking are both sent as Char, taking their size from each string.
        Dim p27a16 As New SqlClient.SqlParameter("@expedicion", SqlDbType.Char)
        p27a16.Value = Expedicion
        cmd.Parameters.Add(p27a16)
        Dim p27a17 As New SqlClient.SqlParameter("@tracking", SqlDbType.Char)
        p27a17.Value = tracking
        cmd.Parameters.Add(p27a17)
        Dim p27a18 As New SqlClient.SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        p27a18.Value = fecprevistasalida
        cmd.Parameters.Add(p27a18)
        Dim p27a20 As New SqlClient.SqlParameter("@idcodigoespecia", SqlDbType.Int)
        p27a20.Value = idcodigoespecia
        cmd.Parameters.Add(p27a20)
        Dim p27a30 As New SqlClient.SqlParameter("@fecprevisto", SqlDbType.DateTime)
        p27a30.Value = fecprevisto
        cmd.Parameters.Add(p27a30)
        Dim p28 As New SqlClient.SqlParameter("@caja", SqlDbType.Int)
        p28.Value = caja
        cmd.Parameters.Add(p28)
        Dim p29 As New SqlClient.SqlParameter("@feccontable", SqlDbType.DateTime)
        p29.Value = feccontable
        cmd.Parameters.Add(p29)

        Dim p30 As New SqlClient.SqlParameter("@idincidencias", SqlDbType.Int)
        p30.Value = idincidencias
        cmd.Parameters.Add(p30)
        Dim p31 As New SqlClient.SqlParameter("@fecservicio", SqlDbType.DateTime)
        p31.Value = fecservicio
        cmd.Parameters.Add(p31)
        Dim p32 As New SqlClient.SqlParameter("@fecvisita", SqlDbType.DateTime)
        p32.Value = fecvisita
        cmd.Parameters.Add(p32)
        Dim p33 As New SqlClient.SqlParameter("@liqcomision1", SqlDbType.Bit)
        p33.Value = liqcomision1
        cmd.Parameters.Add(p33)
        Dim p34 As New SqlClient.SqlParameter("@liqcomision2", SqlDbType.Bit)
        p34.Value = liqcomision2
        cmd.Parameters.Add(p34)
        Dim p35 As New SqlClient.SqlParameter("@idtecnico", SqlDbType.Int)
        p35.Value = idtecnico
        cmd.Parameters.Add(p35)
        Dim p36 As New SqlClient.SqlParameter("@fecreparacion", SqlDbType.DateTime)
        p36.Value = fecreparacion
        cmd.Parameters.Add(p36)
        ' Four groups of seven values (bi, iva, irq, irpf) follow. They are sent slot by slot
        ' exactly as given; no total or relation between, for example, bi1 and iva1 is computed
        ' here.
        Dim p37 As New SqlClient.SqlParameter("@bi1", SqlDbType.Money)
        p37.Value = bi1
        cmd.Parameters.Add(p37)
        Dim p38a As New SqlClient.SqlParameter("@bi2", SqlDbType.Money)
        p38a.Value = bi2
        cmd.Parameters.Add(p38a)
        Dim p39 As New SqlClient.SqlParameter("@bi3", SqlDbType.Money)
        p39.Value = bi3
        cmd.Parameters.Add(p39)
        Dim p40 As New SqlClient.SqlParameter("@bi4", SqlDbType.Money)
        p40.Value = bi4
        cmd.Parameters.Add(p40)
        Dim p41 As New SqlClient.SqlParameter("@bi5", SqlDbType.Money)
        p41.Value = bi5
        cmd.Parameters.Add(p41)
        Dim p42 As New SqlClient.SqlParameter("@bi6", SqlDbType.Money)
        p42.Value = bi6
        cmd.Parameters.Add(p42)
        Dim p43 As New SqlClient.SqlParameter("@bi7", SqlDbType.Money)
        p43.Value = bi7
        cmd.Parameters.Add(p43)
        Dim p44 As New SqlClient.SqlParameter("@iva1", SqlDbType.Money)
        p44.Value = iva1
        cmd.Parameters.Add(p44)
        Dim p45 As New SqlClient.SqlParameter("@iva2", SqlDbType.Money)
        p45.Value = iva2
        cmd.Parameters.Add(p45)
        Dim p45a As New SqlClient.SqlParameter("@iva3", SqlDbType.Money)
        p45a.Value = iva3
        cmd.Parameters.Add(p45a)
        Dim p45b As New SqlClient.SqlParameter("@iva4", SqlDbType.Money)
        p45b.Value = iva4
        cmd.Parameters.Add(p45b)
        Dim p45c As New SqlClient.SqlParameter("@iva5", SqlDbType.Money)
        p45c.Value = iva5
        cmd.Parameters.Add(p45c)
        Dim p45d As New SqlClient.SqlParameter("@iva6", SqlDbType.Money)
        p45d.Value = iva6
        cmd.Parameters.Add(p45d)
        Dim p45e As New SqlClient.SqlParameter("@iva7", SqlDbType.Money)
        p45e.Value = iva7
        cmd.Parameters.Add(p45e)
        Dim p46a As New SqlClient.SqlParameter("@irq1", SqlDbType.Money)
        p46a.Value = irq1
        cmd.Parameters.Add(p46a)
        Dim p47a As New SqlClient.SqlParameter("@irq2", SqlDbType.Money)
        p47a.Value = irq2
        cmd.Parameters.Add(p47a)
        Dim p47b As New SqlClient.SqlParameter("@irq3", SqlDbType.Money)
        p47b.Value = irq3
        cmd.Parameters.Add(p47b)
        Dim p47c As New SqlClient.SqlParameter("@irq4", SqlDbType.Money)
        p47c.Value = irq4
        cmd.Parameters.Add(p47c)
        Dim p47d As New SqlClient.SqlParameter("@irq5", SqlDbType.Money)
        p47d.Value = irq5
        cmd.Parameters.Add(p47d)
        Dim p47e As New SqlClient.SqlParameter("@irq6", SqlDbType.Money)
        p47e.Value = irq6
        cmd.Parameters.Add(p47e)
        Dim p47f As New SqlClient.SqlParameter("@irq7", SqlDbType.Money)
        p47f.Value = irq7
        cmd.Parameters.Add(p47f)
        Dim p52a As New SqlClient.SqlParameter("@irpf1", SqlDbType.Money)
        p52a.Value = irpf1
        cmd.Parameters.Add(p52a)
        Dim p52b As New SqlClient.SqlParameter("@irpf2", SqlDbType.Money)
        p52b.Value = irpf2
        cmd.Parameters.Add(p52b)
        Dim p52c As New SqlClient.SqlParameter("@irpf3", SqlDbType.Money)
        p52c.Value = irpf3
        cmd.Parameters.Add(p52c)
        Dim p52d As New SqlClient.SqlParameter("@irpf4", SqlDbType.Money)
        p52d.Value = irpf4
        cmd.Parameters.Add(p52d)
        Dim p52e As New SqlClient.SqlParameter("@irpf5", SqlDbType.Money)
        p52e.Value = irpf5
        cmd.Parameters.Add(p52e)
        Dim p52f As New SqlClient.SqlParameter("@irpf6", SqlDbType.Money)
        p52f.Value = irpf6
        cmd.Parameters.Add(p52f)
        Dim p52g As New SqlClient.SqlParameter("@irpf7", SqlDbType.Money)
        p52g.Value = irpf7
        cmd.Parameters.Add(p52g)
        ' The corrective-invoice reference is made of three values: rectificativa as Int, plus a
        ' series and a number that follow the Char and Decimal pattern used for the other series
        ' and number pairs.
        Dim p48a As New SqlClient.SqlParameter("@rectificativa", SqlDbType.Int)
        p48a.Value = rectificativa
        cmd.Parameters.Add(p48a)
        Dim p49a As New SqlClient.SqlParameter("@serierectificativa", SqlDbType.Char)
        p49a.Value = serierectificativa
        cmd.Parameters.Add(p49a)
        Dim p50 As New SqlClient.SqlParameter("@numerorectificativa", SqlDbType.Decimal)
        p50.Value = numerorectificativa
        cmd.Parameters.Add(p50)

        ' Free-text fields go as NVarChar, so non-ASCII text is kept.
        Dim p53aa As New SqlClient.SqlParameter("@asunto", SqlDbType.NVarChar)
        p53aa.Value = asunto
        cmd.Parameters.Add(p53aa)
        Dim p53ba As New SqlClient.SqlParameter("@personacontacto", SqlDbType.NVarChar)
        p53ba.Value = personacontacto
        cmd.Parameters.Add(p53ba)
        Dim p53ca As New SqlClient.SqlParameter("@feccomienzo", SqlDbType.DateTime)
        p53ca.Value = feccomienzo
        cmd.Parameters.Add(p53ca)
        Dim p53da As New SqlClient.SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        p53da.Value = fecfinalizacion
        cmd.Parameters.Add(p53da)
        ' estado is passed as a plain integer; the values it can take are decided by the procedure
        ' and its callers.
        Dim p53ea As New SqlClient.SqlParameter("@estado", SqlDbType.Int)
        p53ea.Value = estado
        cmd.Parameters.Add(p53ea)
        Dim p53fa As New SqlClient.SqlParameter("@fectope", SqlDbType.DateTime)
        p53fa.Value = fectope
        cmd.Parameters.Add(p53fa)
        Dim p53ga As New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
        p53ga.Value = idusuario
        cmd.Parameters.Add(p53ga)
        ' The supplier id defaults to 0 when omitted, and is sent as Decimal like the customer id.
        Dim p53g As New SqlClient.SqlParameter("@idproveedor", SqlDbType.Decimal)
        p53g.Value = idproveedor
        cmd.Parameters.Add(p53g)
        Dim p53h As New SqlClient.SqlParameter("@idserviciocontratado", SqlDbType.Int)
        p53h.Value = idserviciocontratado
        cmd.Parameters.Add(p53h)
        Dim p53aax As New SqlClient.SqlParameter("@idportes", SqlDbType.Int)
        p53aax.Value = idportes
        cmd.Parameters.Add(p53aax)
        Dim p53aaxx As New SqlClient.SqlParameter("@idcde", SqlDbType.Int)
        p53aaxx.Value = idcde
        cmd.Parameters.Add(p53aaxx)
        Dim p53aaxxx As New SqlClient.SqlParameter("@idreembolso", SqlDbType.Int)
        p53aaxxx.Value = idreembolso
        cmd.Parameters.Add(p53aaxxx)
        ' copia and fechacopia are the last optional pair; when neither is given, the procedure
        ' receives False and 1 January 2000.
        Dim p53aaxxxx As New SqlClient.SqlParameter("@copia", SqlDbType.Bit)
        p53aaxxxx.Value = copia
        cmd.Parameters.Add(p53aaxxxx)
        ' The default date 1 January 2000 lies within the datetime range, so leaving this argument
        ' out cannot cause the overflow described above.
        Dim p53aaxxxxx As New SqlClient.SqlParameter("@fechacopia", SqlDbType.DateTime)
        p53aaxxxxx.Value = fechacopia
        cmd.Parameters.Add(p53aaxxxxx)


        ' A ReturnValue parameter receives the procedure's RETURN value after execution; it is
        ' read back by this same name below, so the two strings must stay identical.
        Dim p53 As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        p53.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(p53)
        Try
            ' Any rows-affected count is ignored; only the return value is used as the result.
            cmd.ExecuteNonQuery()
            ' The return value is narrowed to Short and then widened back to Integer. A return of
            ' 5 gives 5, but a value such as 40000 raises an OverflowException, which leaves the
            ' method after the Finally block runs. A procedure that ends without RETURN yields 0.
            resultado = CType(cmd.Parameters.Item("@RETURN_VALUE").Value, Short)
        Finally
            ' The command is disposed and the connection closed whether execution succeeds or
            ' throws; an exception still reaches the caller after these two steps.
            cmd.Dispose()
            cnccomandos.Close()
        End Try
        ' Reached only after a successful execution, so the value is always the one read from
        ' @RETURN_VALUE.
        Return resultado
    End Function

End Class
End Namespace
