' Sends one full set of document header values (series and numbers, customer, discounts, dates,
' agents and commissions, per-rate tax amounts and more) to the SQL Server stored procedure
' dbo.gestion_ActualizaFacturaVentasC and returns that procedure's return status.
' ActualizaFacturaVentas1 opens its own connection from the string it is given, builds one typed
' parameter per argument plus a return-value slot, runs the procedure and closes the connection
' whether or not execution succeeded. Each call creates its own connection and command, so no
' state is shared between calls and callers need no set-up order. A failure to open is shown in a
' message box and rethrown, while failures during execution reach the caller without a message
' box.
Namespace Datos
Partial Public Class Modifica

    'gestion_ActualizaFacturaVentasC
    Function ActualizaFacturaVentas1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Serieticke As String, ByVal Numeroticke As Integer, ByVal Serieoferta As String, ByVal NumeroOferta As Integer, ByVal Seriepedido As String, ByVal NumeroPedido As Integer, ByVal Seriefactura As String, ByVal Numerofactura As Integer, ByVal idcliente As Integer, ByVal Dto As Double, ByVal Dtopp As Double, ByVal Idfpago As Integer, ByVal Fecha As Date, ByVal Entregado As Double, ByVal Observaciones As String, ByVal Facturado As Boolean, ByVal Contabilizado As Boolean, ByVal pagado As Boolean, ByVal Naturaleza As String, ByVal Idcuenta As String, ByVal Idcuentaabono As String, ByVal Iva As Integer, ByVal Bultos As Integer, ByVal Idagente1 As Integer, ByVal Comision1 As Double, ByVal Idagente2 As Integer, ByVal Comision2 As Double, ByVal Idmoneda As Integer, ByVal Kilos As Double, ByVal Completo As Boolean, ByVal idzona As Integer, ByVal Idrepartidor As Integer, ByVal Aceptado As Boolean, ByVal Portes As Double, ByVal Suplidos As Double, ByVal Pverde As Boolean, ByVal Reqfinanciero As Double, ByVal Fecsalida As Date, ByVal Idtipoportes As Integer, ByVal Idtransporte As Integer, ByVal Expedicion As String, ByVal tracking As String, ByVal fecprevistasalida As Date, ByVal idcodigoespecia As Integer, ByVal fecprevisto As Date, ByVal caja As Integer, ByVal feccontable As Date, ByVal idincidencias As Integer, ByVal fecservicio As Date, ByVal fecvisita As Date, ByVal liqcomision1 As Boolean, ByVal liqcomision2 As Boolean, ByVal idtecnico As Integer, ByVal fecreparacion As Date, ByVal bi1 As Double, ByVal bi2 As Double, ByVal bi3 As Double, ByVal bi4 As Double, ByVal bi5 As Double, ByVal bi6 As Double, ByVal bi7 As Double, ByVal iva1 As Double, ByVal iva2 As Double, ByVal iva3 As Double, ByVal iva4 As Double, ByVal iva5 As Double, ByVal iva6 As Double, ByVal iva7 As Double, ByVal irq1 As Double, ByVal irq2 As Double, ByVal irq3 As Double, ByVal irq4 As Double, ByVal irq5 As Double, ByVal irq6 As Double, ByVal irq7 As Double, ByVal irpf1 As Double, ByVal irpf2 As Double, ByVal irpf3 As Double, ByVal irpf4 As Double, ByVal irpf5 As Double, ByVal irpf6 As Double, ByVal irpf7 As Double, ByVal rectificativa As Integer, ByVal serierectificativa As String, ByVal numerorectificativa As Integer, ByVal asunto As String, ByVal personacontacto As String, ByVal feccomienzo As Date, ByVal fecfinalizacion As Date, ByVal estado As Integer, ByVal fectope As Date, ByVal idusuario As Integer, Optional ByVal idproveedor As Integer = 0, Optional ByVal idserviciocontratado As Integer = 0, Optional ByVal idportes As Integer = 0, Optional ByVal idcde As Integer = 0, Optional ByVal idreembolso As Integer = 0, Optional ByVal copia As Integer = 0, Optional ByVal fechacopia As Date = #1/1/2000#) As Integer
        ' A new connection is created on each call from the caller's connection string. It is
        ' closed only in the Finally at the end, so it stays open while every parameter below is
        ' built and while the procedure runs.
        Dim Sqlcn As New SqlClient.SqlConnection(CadenaConexion)
        Try
            ' A freshly created SqlConnection starts out Closed, so Open runs on each call; the
            ' state test only skips Open if the object is already open.
            If Sqlcn.State <> ConnectionState.Open Then Sqlcn.Open()
        Catch ex As SqlClient.SqlException
            ' Only SqlException is caught and shown to the user, and it is then passed on to the
            ' caller. Any other exception from Open goes straight to the caller.
            MessageBox.Show(ex.Message)
            ' Throw with no argument rethrows the same SqlException with its stack trace intact,
            ' and because MessageBox.Show blocks, this happens only after the user dismisses the
            ' message.
            Throw
        End Try
        Dim Sqlcm As New SqlClient.SqlCommand

        ' No SqlTransaction is attached to the command, so nothing in this method groups the
        ' procedure call with other database work.
        Sqlcm.Connection = Sqlcn
        Sqlcm.CommandText = "dbo.gestion_ActualizaFacturaVentasC"
        ' With CommandType.StoredProcedure, SqlClient passes parameters to the procedure by name,
        ' so the order in which they are added below does not have to follow the procedure's
        ' declared order. Each name must still match a parameter of the procedure, or the server
        ' rejects the call.
        Sqlcm.CommandType = CommandType.StoredProcedure

        ' Eighty-seven variables are declared, and several are assigned a second time further
        ' down. Once a parameter is in Sqlcm.Parameters, pointing its variable at a new
        ' SqlParameter leaves the added one in place, so every New below becomes a separate
        ' parameter of the command. The numeric suffixes carry no meaning for order or name.
        Dim SqlParam1, SqlParam2, SqlParam3, SqlParam4, SqlParam5, SqlParam6, SqlParam7, SqlParam8, SqlParam9, SqlParam10, SqlParam11, SqlParam12, SqlParam13, SqlParam14, SqlParam15, SqlParam16, SqlParam17, SqlParam18, SqlParam19, SqlParam20, SqlParam21, SqlParam22, SqlParam23, SqlParam24, SqlParam25, SqlParam26, SqlParam27, SqlParam28, SqlParam29, SqlParam30, SqlParam31, SqlParam32, SqlParam33, SqlParam34, SqlParam35, SqlParam36, SqlParam37, SqlParam38, SqlParam39, SqlParam40, SqlParam41, SqlParam42, SqlParam43, SqlParam44, SqlParam45, SqlParam46, SqlParam47, SqlParam48, SqlParam49, SqlParam50, SqlParam51, SqlParam52, SqlParam53, SqlParam54, SqlParam55, SqlParam56, SqlParam57, SqlParam58, SqlParam59, SqlParam60, SqlParam61, SqlParam62, SqlParam63, SqlParam64, SqlParam65, SqlParam66, SqlParam67, SqlParam68, SqlParam69, SqlParam70, SqlParam71, SqlParam72, SqlParam73, SqlParam74, SqlParam75, SqlParam76, SqlParam77, SqlParam78, SqlParam79, SqlParam80, SqlParam81, SqlParam82, SqlParam83, SqlParam84, SqlParam85, SqlParam86, SqlParam87 As SqlClient.SqlParameter
        ' Each pair of lines creates a parameter with an explicit SqlDbType, copies in the
        ' matching argument and adds it. The SqlDbType decides how the .NET value is converted on
        ' the way to the server, not the argument's own type.
        SqlParam1 = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        SqlParam1.Value = Ejercicio : Sqlcm.Parameters.Add(SqlParam1)
        SqlParam23 = New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        SqlParam23.Value = Centro : Sqlcm.Parameters.Add(SqlParam23)
        ' No size is given for Char and NVarChar parameters, so SqlClient sizes each one from the
        ' string it carries. A string argument passed as Nothing leaves Value as Nothing, which
        ' SqlClient treats as the parameter not being supplied, not as SQL NULL.
        SqlParam32 = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        SqlParam32.Value = Serie : Sqlcm.Parameters.Add(SqlParam32)
        ' Numero is an Integer sent as Decimal; the value keeps no fractional part, so 42 arrives
        ' as 42. The other number arguments below that are sent as Decimal (ticket, offer, order
        ' and invoice numbers, customer id, Bultos) follow the same rule.
        SqlParam49 = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        SqlParam49.Value = Numero : Sqlcm.Parameters.Add(SqlParam49)
        SqlParam57 = New SqlClient.SqlParameter("@Serieticke", SqlDbType.Char)
        SqlParam57.Value = Serieticke : Sqlcm.Parameters.Add(SqlParam57)
        SqlParam58 = New SqlClient.SqlParameter("@Numeroticke", SqlDbType.Decimal)
        SqlParam58.Value = Numeroticke : Sqlcm.Parameters.Add(SqlParam58)
        SqlParam59 = New SqlClient.SqlParameter("@Serieoferta", SqlDbType.Char)
        SqlParam59.Value = Serieoferta : Sqlcm.Parameters.Add(SqlParam59)
        SqlParam60 = New SqlClient.SqlParameter("@Numerooferta", SqlDbType.Decimal)
        SqlParam60.Value = NumeroOferta : Sqlcm.Parameters.Add(SqlParam60)
        SqlParam63 = New SqlClient.SqlParameter("@Seriepedido", SqlDbType.Char)
        SqlParam63.Value = Seriepedido : Sqlcm.Parameters.Add(SqlParam63)
        SqlParam2 = New SqlClient.SqlParameter("@Numeropedido", SqlDbType.Decimal)
        SqlParam2.Value = NumeroPedido : Sqlcm.Parameters.Add(SqlParam2)
        SqlParam6 = New SqlClient.SqlParameter("@Seriefactura", SqlDbType.Char)
        SqlParam6.Value = Seriefactura : Sqlcm.Parameters.Add(SqlParam6)
        SqlParam7 = New SqlClient.SqlParameter("@Numerofactura", SqlDbType.Decimal)
        SqlParam7.Value = Numerofactura : Sqlcm.Parameters.Add(SqlParam7)
        SqlParam8 = New SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
        SqlParam8.Value = idcliente : Sqlcm.Parameters.Add(SqlParam8)
        ' Dto and Dtopp are Doubles sent as Float, so they reach the server with double precision
        ' and no rounding to a fixed scale.
        SqlParam9 = New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
        SqlParam9.Value = Dto : Sqlcm.Parameters.Add(SqlParam9)
        SqlParam10 = New SqlClient.SqlParameter("@Dtopp", SqlDbType.Float)
        SqlParam10.Value = Dtopp : Sqlcm.Parameters.Add(SqlParam10)
        SqlParam11 = New SqlClient.SqlParameter("@Idfpago", SqlDbType.Int)
        SqlParam11.Value = Idfpago : Sqlcm.Parameters.Add(SqlParam11)
        ' Date arguments can never be Nothing, because Date is a value type. SqlDbType.DateTime
        ' only holds dates from the year 1753 onward, so a Date left at its default of 1 January
        ' of year 1 fails when the command runs, not when it is added here.
        SqlParam12 = New SqlClient.SqlParameter("@Fecha", SqlDbType.DateTime)
        SqlParam12.Value = Fecha : Sqlcm.Parameters.Add(SqlParam12)
        ' Money keeps four decimal places, so Double amounts sent through Money parameters (here
        ' and in the tax groups below) arrive at that scale rather than with full double
        ' precision.
        SqlParam13 = New SqlClient.SqlParameter("@Entregado", SqlDbType.Money)
        SqlParam13.Value = Entregado : Sqlcm.Parameters.Add(SqlParam13)
        SqlParam14 = New SqlClient.SqlParameter("@Observaciones", SqlDbType.NVarChar)
        SqlParam14.Value = Observaciones : Sqlcm.Parameters.Add(SqlParam14)
        ' Boolean arguments sent as Bit go out as 1 for True and 0 for False.
        SqlParam15 = New SqlClient.SqlParameter("@Facturado", SqlDbType.Bit)
        SqlParam15.Value = Facturado : Sqlcm.Parameters.Add(SqlParam15)
        SqlParam16 = New SqlClient.SqlParameter("@Contabilizado", SqlDbType.Bit)
        SqlParam16.Value = Contabilizado : Sqlcm.Parameters.Add(SqlParam16)
        SqlParam17 = New SqlClient.SqlParameter("@Pagado", SqlDbType.Bit)
        SqlParam17.Value = pagado : Sqlcm.Parameters.Add(SqlParam17)
        SqlParam18 = New SqlClient.SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        SqlParam18.Value = Naturaleza : Sqlcm.Parameters.Add(SqlParam18)
        SqlParam19 = New SqlClient.SqlParameter("@Idcuenta", SqlDbType.Char)
        SqlParam19.Value = Idcuenta : Sqlcm.Parameters.Add(SqlParam19)
        SqlParam20 = New SqlClient.SqlParameter("@Idcuentaabono", SqlDbType.Char)
        SqlParam20.Value = Idcuentaabono : Sqlcm.Parameters.Add(SqlParam20)
        ' Iva here is a single Integer sent as Int, separate from the seven Money amounts iva1 to
        ' iva7 added further down.
        SqlParam21 = New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        SqlParam21.Value = Iva : Sqlcm.Parameters.Add(SqlParam21)
        SqlParam22 = New SqlClient.SqlParameter("@Bultos", SqlDbType.Decimal)
        SqlParam22.Value = Bultos : Sqlcm.Parameters.Add(SqlParam22)
        SqlParam24 = New SqlClient.SqlParameter("@Idagente1", SqlDbType.Int)
        SqlParam24.Value = Idagente1 : Sqlcm.Parameters.Add(SqlParam24)
        SqlParam25 = New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
        SqlParam25.Value = Comision1 : Sqlcm.Parameters.Add(SqlParam25)
        SqlParam27 = New SqlClient.SqlParameter("@Idagente2", SqlDbType.Int)
        SqlParam27.Value = Idagente2 : Sqlcm.Parameters.Add(SqlParam27)
        SqlParam28 = New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
        SqlParam28.Value = Comision2 : Sqlcm.Parameters.Add(SqlParam28)
        SqlParam29 = New SqlClient.SqlParameter("@idmoneda", SqlDbType.Int)
        SqlParam29.Value = Idmoneda : Sqlcm.Parameters.Add(SqlParam29)
        SqlParam30 = New SqlClient.SqlParameter("@Kilos", SqlDbType.Float)
        SqlParam30.Value = Kilos : Sqlcm.Parameters.Add(SqlParam30)
        SqlParam31 = New SqlClient.SqlParameter("@Completo", SqlDbType.Bit)
        SqlParam31.Value = Completo : Sqlcm.Parameters.Add(SqlParam31)
        SqlParam33 = New SqlClient.SqlParameter("@Idzona", SqlDbType.Int)
        SqlParam33.Value = idzona : Sqlcm.Parameters.Add(SqlParam33)
        SqlParam34 = New SqlClient.SqlParameter("@Idrepartidor", SqlDbType.Int)
        SqlParam34.Value = Idrepartidor : Sqlcm.Parameters.Add(SqlParam34)
        SqlParam35 = New SqlClient.SqlParameter("@Aceptado", SqlDbType.Bit)
        SqlParam35.Value = Aceptado : Sqlcm.Parameters.Add(SqlParam35)
        SqlParam36 = New SqlClient.SqlParameter("@Portes", SqlDbType.Money)
        SqlParam36.Value = Portes : Sqlcm.Parameters.Add(SqlParam36)
        SqlParam37 = New SqlClient.SqlParameter("@Suplidos", SqlDbType.Money)
        SqlParam37.Value = Suplidos : Sqlcm.Parameters.Add(SqlParam37)
        SqlParam38 = New SqlClient.SqlParameter("@Pverde", SqlDbType.Bit)
        SqlParam38.Value = Pverde : Sqlcm.Parameters.Add(SqlParam38)
        SqlParam39 = New SqlClient.SqlParameter("@Reqfinanciero", SqlDbType.Float)
        SqlParam39.Value = Reqfinanciero : Sqlcm.Parameters.Add(SqlParam39)
        SqlParam40 = New SqlClient.SqlParameter("@Fecsalida", SqlDbType.DateTime)
        SqlParam40.Value = Fecsalida : Sqlcm.Parameters.Add(SqlParam40)
        SqlParam41 = New SqlClient.SqlParameter("@Idtipoportes", SqlDbType.Int)
        SqlParam41.Value = Idtipoportes : Sqlcm.Parameters.Add(SqlParam41)
        SqlParam42 = New SqlClient.SqlParameter("@Idtransporte", SqlDbType.Int)
        SqlParam42.Value = Idtransporte : Sqlcm.Parameters.Add(SqlParam42)
        SqlParam43 = New SqlClient.SqlParameter("@expedicion", SqlDbType.Char)
        SqlParam43.Value = Expedicion : Sqlcm.Parameters.Add(SqlParam43)
        SqlParam44 = New SqlClient.SqlParameter("@tracking", SqlDbType.Char)
        SqlParam44.Value = tracking : Sqlcm.Parameters.Add(SqlParam44)
        SqlParam45 = New SqlClient.SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        SqlParam45.Value = fecprevistasalida : Sqlcm.Parameters.Add(SqlParam45)
        SqlParam46 = New SqlClient.SqlParameter("@idcodigoespecia", SqlDbType.Int)
        SqlParam46.Value = idcodigoespecia : Sqlcm.Parameters.Add(SqlParam46)
        SqlParam47 = New SqlClient.SqlParameter("@fecprevisto", SqlDbType.DateTime)
        SqlParam47.Value = fecprevisto : Sqlcm.Parameters.Add(SqlParam47)
        SqlParam48 = New SqlClient.SqlParameter("@caja", SqlDbType.Int)
        SqlParam48.Value = caja : Sqlcm.Parameters.Add(SqlParam48)
        SqlParam50 = New SqlClient.SqlParameter("@feccontable", SqlDbType.DateTime)
        SqlParam50.Value = feccontable : Sqlcm.Parameters.Add(SqlParam50)
        SqlParam51 = New SqlClient.SqlParameter("@idincidencias", SqlDbType.Int)
        SqlParam51.Value = idincidencias : Sqlcm.Parameters.Add(SqlParam51)
        SqlParam52 = New SqlClient.SqlParameter("@fecservicio", SqlDbType.DateTime)
        SqlParam52.Value = fecservicio : Sqlcm.Parameters.Add(SqlParam52)
        SqlParam53 = New SqlClient.SqlParameter("@fecvisita", SqlDbType.DateTime)
        SqlParam53.Value = fecvisita : Sqlcm.Parameters.Add(SqlParam53)
        SqlParam54 = New SqlClient.SqlParameter("@liqcomision1", SqlDbType.Bit)
        SqlParam54.Value = liqcomision1 : Sqlcm.Parameters.Add(SqlParam54)
        SqlParam55 = New SqlClient.SqlParameter("@liqcomision2", SqlDbType.Bit)
        SqlParam55.Value = liqcomision2 : Sqlcm.Parameters.Add(SqlParam55)
        SqlParam56 = New SqlClient.SqlParameter("@idtecnico", SqlDbType.Int)
        SqlParam56.Value = idtecnico : Sqlcm.Parameters.Add(SqlParam56)
        SqlParam61 = New SqlClient.SqlParameter("@fecreparacion", SqlDbType.DateTime)
        SqlParam61.Value = fecreparacion : Sqlcm.Parameters.Add(SqlParam61)
        ' The next twenty-eight parameters form four groups of seven amounts, bi, iva, irq and
        ' irpf, numbered 1 to 7 and all sent as Money. None of them is Optional, so a caller must
        ' supply every slot, including any it does not use.
        SqlParam62 = New SqlClient.SqlParameter("@bi1", SqlDbType.Money)
        SqlParam62.Value = bi1 : Sqlcm.Parameters.Add(SqlParam62)
        SqlParam64 = New SqlClient.SqlParameter("@bi2", SqlDbType.Money)
        SqlParam64.Value = bi2 : Sqlcm.Parameters.Add(SqlParam64)
        SqlParam65 = New SqlClient.SqlParameter("@bi3", SqlDbType.Money)
        SqlParam65.Value = bi3 : Sqlcm.Parameters.Add(SqlParam65)
        SqlParam66 = New SqlClient.SqlParameter("@bi4", SqlDbType.Money)
        SqlParam66.Value = bi4 : Sqlcm.Parameters.Add(SqlParam66)
        SqlParam67 = New SqlClient.SqlParameter("@bi5", SqlDbType.Money)
        SqlParam67.Value = bi5 : Sqlcm.Parameters.Add(SqlParam67)
        SqlParam68 = New SqlClient.SqlParameter("@bi6", SqlDbType.Money)
        SqlParam68.Value = bi6 : Sqlcm.Parameters.Add(SqlParam68)
        SqlParam69 = New SqlClient.SqlParameter("@bi7", SqlDbType.Money)
        SqlParam69.Value = bi7 : Sqlcm.Parameters.Add(SqlParam69)
        SqlParam70 = New SqlClient.SqlParameter("@iva1", SqlDbType.Money)
        SqlParam70.Value = iva1 : Sqlcm.Parameters.Add(SqlParam70)
        SqlParam71 = New SqlClient.SqlParameter("@iva2", SqlDbType.Money)
        SqlParam71.Value = iva2 : Sqlcm.Parameters.Add(SqlParam71)
        SqlParam72 = New SqlClient.SqlParameter("@iva3", SqlDbType.Money)
        SqlParam72.Value = iva3 : Sqlcm.Parameters.Add(SqlParam72)
        SqlParam73 = New SqlClient.SqlParameter("@iva4", SqlDbType.Money)
        SqlParam73.Value = iva4 : Sqlcm.Parameters.Add(SqlParam73)
        SqlParam74 = New SqlClient.SqlParameter("@iva5", SqlDbType.Money)
        SqlParam74.Value = iva5 : Sqlcm.Parameters.Add(SqlParam74)
        SqlParam75 = New SqlClient.SqlParameter("@iva6", SqlDbType.Money)
        SqlParam75.Value = iva6 : Sqlcm.Parameters.Add(SqlParam75)
        SqlParam76 = New SqlClient.SqlParameter("@iva7", SqlDbType.Money)
        SqlParam76.Value = iva7 : Sqlcm.Parameters.Add(SqlParam76)
        SqlParam77 = New SqlClient.SqlParameter("@irq1", SqlDbType.Money)
        SqlParam77.Value = irq1 : Sqlcm.Parameters.Add(SqlParam77)
        SqlParam78 = New SqlClient.SqlParameter("@irq2", SqlDbType.Money)
        SqlParam78.Value = irq2 : Sqlcm.Parameters.Add(SqlParam78)
        SqlParam79 = New SqlClient.SqlParameter("@irq3", SqlDbType.Money)
        SqlParam79.Value = irq3 : Sqlcm.Parameters.Add(SqlParam79)
        SqlParam80 = New SqlClient.SqlParameter("@irq4", SqlDbType.Money)
        SqlParam80.Value = irq4 : Sqlcm.Parameters.Add(SqlParam80)
        SqlParam81 = New SqlClient.SqlParameter("@irq5", SqlDbType.Money)
        SqlParam81.Value = irq5 : Sqlcm.Parameters.Add(SqlParam81)
        SqlParam82 = New SqlClient.SqlParameter("@irq6", SqlDbType.Money)
        SqlParam82.Value = irq6 : Sqlcm.Parameters.Add(SqlParam82)
        SqlParam83 = New SqlClient.SqlParameter("@irq7", SqlDbType.Money)
        SqlParam83.Value = irq7 : Sqlcm.Parameters.Add(SqlParam83)
        SqlParam84 = New SqlClient.SqlParameter("@irpf1", SqlDbType.Money)
        SqlParam84.Value = irpf1 : Sqlcm.Parameters.Add(SqlParam84)
        SqlParam85 = New SqlClient.SqlParameter("@irpf2", SqlDbType.Money)
        SqlParam85.Value = irpf2 : Sqlcm.Parameters.Add(SqlParam85)
        SqlParam86 = New SqlClient.SqlParameter("@irpf3", SqlDbType.Money)
        SqlParam86.Value = irpf3 : Sqlcm.Parameters.Add(SqlParam86)
        SqlParam87 = New SqlClient.SqlParameter("@irpf4", SqlDbType.Money)
        SqlParam87.Value = irpf4 : Sqlcm.Parameters.Add(SqlParam87)
        ' SqlParam3, SqlParam4 and SqlParam5 are first used here for irpf5 to irpf7, which shows
        ' again that variable numbers do not follow parameter order.
        SqlParam3 = New SqlClient.SqlParameter("@irpf5", SqlDbType.Money)
        SqlParam3.Value = irpf5 : Sqlcm.Parameters.Add(SqlParam3)
        SqlParam4 = New SqlClient.SqlParameter("@irpf6", SqlDbType.Money)
        SqlParam4.Value = irpf6 : Sqlcm.Parameters.Add(SqlParam4)
        SqlParam5 = New SqlClient.SqlParameter("@irpf7", SqlDbType.Money)
        SqlParam5.Value = irpf7 : Sqlcm.Parameters.Add(SqlParam5)
        SqlParam26 = New SqlClient.SqlParameter("@rectificativa", SqlDbType.Int)
        SqlParam26.Value = rectificativa : Sqlcm.Parameters.Add(SqlParam26)
        ' From here on, variables 45 to 48 and 50 to 62 are assigned a second time. The parameters
        ' they held before (fecprevistasalida through fecreparacion, the ticket and offer series
        ' and numbers, and bi1) are already in the collection and are still sent.
        SqlParam45 = New SqlClient.SqlParameter("@serierectificativa", SqlDbType.Char)
        SqlParam45.Value = serierectificativa : Sqlcm.Parameters.Add(SqlParam45)
        SqlParam46 = New SqlClient.SqlParameter("@numerorectificativa", SqlDbType.Decimal)
        SqlParam46.Value = numerorectificativa : Sqlcm.Parameters.Add(SqlParam46)
        SqlParam47 = New SqlClient.SqlParameter("@asunto", SqlDbType.NVarChar)
        SqlParam47.Value = asunto : Sqlcm.Parameters.Add(SqlParam47)
        SqlParam48 = New SqlClient.SqlParameter("@personacontacto", SqlDbType.NVarChar)
        SqlParam48.Value = personacontacto : Sqlcm.Parameters.Add(SqlParam48)
        SqlParam50 = New SqlClient.SqlParameter("@feccomienzo", SqlDbType.DateTime)
        SqlParam50.Value = feccomienzo : Sqlcm.Parameters.Add(SqlParam50)
        SqlParam51 = New SqlClient.SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        SqlParam51.Value = fecfinalizacion : Sqlcm.Parameters.Add(SqlParam51)
        SqlParam52 = New SqlClient.SqlParameter("@estado", SqlDbType.Int)
        SqlParam52.Value = estado : Sqlcm.Parameters.Add(SqlParam52)
        SqlParam53 = New SqlClient.SqlParameter("@fectope", SqlDbType.DateTime)
        SqlParam53.Value = fectope : Sqlcm.Parameters.Add(SqlParam53)
        SqlParam54 = New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
        SqlParam54.Value = idusuario : Sqlcm.Parameters.Add(SqlParam54)
        ' This and the following parameters come from Optional arguments that default to 0, so a
        ' caller who omits them sends 0, not NULL. The procedure cannot tell an omitted argument
        ' from an explicit 0.
        SqlParam55 = New SqlClient.SqlParameter("@idproveedor", SqlDbType.Decimal)
        SqlParam55.Value = idproveedor : Sqlcm.Parameters.Add(SqlParam55)
        SqlParam56 = New SqlClient.SqlParameter("@idserviciocontratado", SqlDbType.Int)
        SqlParam56.Value = idserviciocontratado : Sqlcm.Parameters.Add(SqlParam56)
        SqlParam57 = New SqlClient.SqlParameter("@idportes", SqlDbType.Int)
        SqlParam57.Value = idportes : Sqlcm.Parameters.Add(SqlParam57)
        SqlParam58 = New SqlClient.SqlParameter("@idcde", SqlDbType.Int)
        SqlParam58.Value = idcde : Sqlcm.Parameters.Add(SqlParam58)
        SqlParam59 = New SqlClient.SqlParameter("@idreembolso", SqlDbType.Int)
        SqlParam59.Value = idreembolso : Sqlcm.Parameters.Add(SqlParam59)
        SqlParam60 = New SqlClient.SqlParameter("@copia", SqlDbType.Int)
        SqlParam60.Value = copia : Sqlcm.Parameters.Add(SqlParam60)
        ' When fechacopia is omitted it is sent as 1 January 2000, a real date inside the DateTime
        ' range, not as NULL.
        SqlParam61 = New SqlClient.SqlParameter("@fechacopia", SqlDbType.DateTime)
        SqlParam61.Value = fechacopia : Sqlcm.Parameters.Add(SqlParam61)
        ' This slot has no argument behind it. With Direction set to ReturnValue, SqlClient fills
        ' it after execution with the integer from the procedure's RETURN statement, and 0 if the
        ' procedure ends without one.
        SqlParam62 = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        SqlParam62.Direction = ParameterDirection.ReturnValue : Sqlcm.Parameters.Add(SqlParam62)
        Try
            ' The row count from ExecuteNonQuery is discarded, so the method's result comes only
            ' from the return status. Errors raised by the server surface here as SqlException and
            ' reach the caller with no message box, after the Finally has closed the connection.
            Sqlcm.ExecuteNonQuery()

            ' The Int status is narrowed with CShort and then widened back to the Integer result.
            ' A status of 3 comes back as 3, but one outside -32768 to 32767 throws
            ' OverflowException, and this happens after the procedure has already run.
            ActualizaFacturaVentas1 = CShort(Sqlcm.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' Close runs whether ExecuteNonQuery succeeded or threw, so the connection opened at
            ' the start is released on both paths of this Try.
            Sqlcn.Close()
        End Try
    End Function

End Class
End Namespace
