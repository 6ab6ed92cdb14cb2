' Sends updates for three kinds of record to SQL Server stored procedures and returns each
' procedure's integer return code to the caller. Each method follows the same path: open a new
' SqlConnection from the given connection string, build a StoredProcedure command, add one typed
' input parameter for each value it forwards plus a ReturnValue parameter, execute, read the
' return code, and close the connection in a Finally block. No state is shared between calls,
' because each call opens and closes its own connection, so the methods can be called in any
' order. A SqlException while opening is shown in a message box and rethrown, while failures
' during execution reach the caller without a message box.
Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' Forwards a valuation record to dbo.gestion_ActualizaValoracion and returns the procedure's
    ''' RETURN code. It covers the header values (client, vessel, engine data, registration date),
    ''' eleven fixed line slots of five values each, then appointment, status, payment and numbering
    ''' values. No value is computed or checked here, so totals such as importe must already be
    ''' worked out by the caller. The return code is whatever the procedure's RETURN statement
    ''' yields, which is 0 when the procedure has no explicit RETURN.
    ''' </summary>
    Function ActualizaValoracion(ByVal CadenaConexion As String, ByVal Codigo As Integer, ByVal Descripcion As String, ByVal fecha As DateTime, ByVal idcliente As Integer, ByVal idbuque As Integer, ByVal idpropulsion As Integer, ByVal idfabricante As Integer, ByVal idmodelo As Integer, ByVal idcombustible As Integer, ByVal idmaxmotores As Integer, ByVal potenciau As Integer, ByVal nserie1 As String, ByVal nserie2 As String, ByVal anosuso As Integer, ByVal fecmatri As DateTime, ByVal idgestion1 As Integer, ByVal texto1 As String, ByVal cantidad1 As Double, ByVal precio1 As Double, ByVal dto1 As Double, ByVal idgestion2 As Integer, ByVal texto2 As String, ByVal cantidad2 As Double, ByVal precio2 As Double, ByVal dto2 As Double, ByVal idgestion3 As Integer, ByVal texto3 As String, ByVal cantidad3 As Double, ByVal precio3 As Double, ByVal dto3 As Double, ByVal idgestion4 As Integer, ByVal texto4 As String, ByVal cantidad4 As Double, ByVal precio4 As Double, ByVal dto4 As Double, ByVal idgestion5 As Integer, ByVal texto5 As String, ByVal cantidad5 As Double, ByVal precio5 As Double, ByVal dto5 As Double, ByVal idgestion6 As Integer, ByVal texto6 As String, ByVal cantidad6 As Double, ByVal precio6 As Double, ByVal dto6 As Double, ByVal idgestion7 As Integer, ByVal texto7 As String, ByVal cantidad7 As Double, ByVal precio7 As Double, ByVal dto7 As Double, ByVal idgestion8 As Integer, ByVal texto8 As String, ByVal cantidad8 As Double, ByVal precio8 As Double, ByVal dto8 As Double, ByVal idgestion9 As Integer, ByVal texto9 As String, ByVal cantidad9 As Double, ByVal precio9 As Double, ByVal dto9 As Double, ByVal idgestion10 As Integer, ByVal texto10 As String, ByVal cantidad10 As Double, ByVal precio10 As Double, ByVal dto10 As Double, ByVal idgestion11 As Integer, ByVal texto11 As String, ByVal cantidad11 As Double, ByVal precio11 As Double, ByVal dto11 As Double, ByVal idcita As Integer, ByVal idestado As Integer, ByVal cta As String, ByVal pagado As Boolean, ByVal fecpago As DateTime, ByVal entregado As Double, ByVal importe As Double, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer, ByVal idfpago As Integer, ByVal idcaja As Integer, ByVal idusuario As Integer, ByVal idarticulo As String) As Integer

        ' The constructor runs outside the Try below, so a malformed connection string raises its
        ' ArgumentException straight to the caller, with no message box.
        Dim conex As New SqlClient.SqlConnection(CadenaConexion)
        Try
            ' A freshly constructed connection is always Closed, so this test always passes and
            ' Open always runs.
            If conex.State <> ConnectionState.Open Then
                conex.Open()
            End If
        Catch exc As SqlClient.SqlException
            ' A SqlException from Open is shown in a message box and then rethrown.
            MessageBox.Show(exc.Message)
            ' A bare Throw rethrows the same exception with its stack intact, so the caller still
            ' has to handle the failure after the user dismisses the modal message box.
            Throw
        End Try

        ' The command is bound to the connection opened above, and this must happen before
        ' ExecuteNonQuery, which needs an open connection.
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = conex
        cmd.CommandText = "dbo.gestion_ActualizaValoracion"
        ' With CommandType.StoredProcedure, SqlClient matches parameters to the procedure by name
        ' rather than by position, so each name string below must match a parameter the procedure
        ' declares, or execution fails.
        cmd.CommandType = CommandType.StoredProcedure

        Dim prmidCodigo As New SqlClient.SqlParameter("@idCodigo", SqlDbType.Int)
        prmidCodigo.Value = Codigo
        cmd.Parameters.Add(prmidCodigo)

        ' No Size is given for NVarChar, so SqlClient infers it from the length of each string it
        ' sends. A Nothing string leaves Value null, which SqlClient treats as an unsupplied
        ' parameter rather than as SQL NULL; sending NULL would need DBNull.Value.
        Dim prmdescripcion As New SqlClient.SqlParameter("@descripcion", SqlDbType.NVarChar)
        prmdescripcion.Value = Descripcion
        cmd.Parameters.Add(prmdescripcion)

        ' SqlDbType.DateTime only accepts dates inside the SQL datetime range, so an unset
        ' DateTime (DateTime.MinValue) makes execution fail with an exception. This holds for
        ' fecha, fecmatri and fecpago alike.
        Dim prmfecha As New SqlClient.SqlParameter("@fecha", SqlDbType.DateTime)
        prmfecha.Value = fecha
        cmd.Parameters.Add(prmfecha)

        Dim prmidcliente As New SqlClient.SqlParameter("@idcliente", SqlDbType.Int)
        prmidcliente.Value = idcliente
        cmd.Parameters.Add(prmidcliente)

        Dim prmidbuque As New SqlClient.SqlParameter("@idbuque", SqlDbType.Int)
        prmidbuque.Value = idbuque
        cmd.Parameters.Add(prmidbuque)

        Dim prmidpropulsion As New SqlClient.SqlParameter("@idpropulsion", SqlDbType.Int)
        prmidpropulsion.Value = idpropulsion
        cmd.Parameters.Add(prmidpropulsion)

        Dim prmidfabricante As New SqlClient.SqlParameter("@idfabricante", SqlDbType.Int)
        prmidfabricante.Value = idfabricante
        cmd.Parameters.Add(prmidfabricante)

        Dim prmidmodelo As New SqlClient.SqlParameter("@idmodelo", SqlDbType.Int)
        prmidmodelo.Value = idmodelo
        cmd.Parameters.Add(prmidmodelo)

        Dim prmidcombustible As New SqlClient.SqlParameter("@idcombustible", SqlDbType.Int)
        prmidcombustible.Value = idcombustible
        cmd.Parameters.Add(prmidcombustible)

        Dim prmidmaxmotores As New SqlClient.SqlParameter("@idmaxmotores", SqlDbType.Int)
        prmidmaxmotores.Value = idmaxmotores
        cmd.Parameters.Add(prmidmaxmotores)

        Dim prmpotenciau As New SqlClient.SqlParameter("@potenciau", SqlDbType.Int)
        prmpotenciau.Value = potenciau
        cmd.Parameters.Add(prmpotenciau)

        Dim prmnserie1 As New SqlClient.SqlParameter("@nserie1", SqlDbType.NVarChar)
        prmnserie1.Value = nserie1
        cmd.Parameters.Add(prmnserie1)

        Dim prmnserie2 As New SqlClient.SqlParameter("@nserie2", SqlDbType.NVarChar)
        prmnserie2.Value = nserie2
        cmd.Parameters.Add(prmnserie2)

        Dim prmanosuso As New SqlClient.SqlParameter("@anosuso", SqlDbType.Int)
        prmanosuso.Value = anosuso
        cmd.Parameters.Add(prmanosuso)

        Dim prmfecmatri As New SqlClient.SqlParameter("@fecmatri", SqlDbType.DateTime)
        prmfecmatri.Value = fecmatri
        cmd.Parameters.Add(prmfecmatri)

        ' Eleven line slots follow, each sent as the same five-parameter group with its number as
        ' a suffix. For example, the third line travels as @idgestion3, @texto3, @cantidad3,
        ' @precio3 and @dto3. Every slot is sent on each call, so the caller must fill unused
        ' slots with placeholder values.
        Dim prmidgestion1 As New SqlClient.SqlParameter("@idgestion1", SqlDbType.Int)
        prmidgestion1.Value = idgestion1
        cmd.Parameters.Add(prmidgestion1)

        Dim prmtexto1 As New SqlClient.SqlParameter("@texto1", SqlDbType.NVarChar)
        prmtexto1.Value = texto1
        cmd.Parameters.Add(prmtexto1)

        ' Quantities go as SQL float, which holds a .NET Double exactly, so cantidad values reach
        ' the procedure unchanged.
        Dim prmcantidad1 As New SqlClient.SqlParameter("@cantidad1", SqlDbType.Float)
        prmcantidad1.Value = cantidad1
        cmd.Parameters.Add(prmcantidad1)

        ' Prices go as SQL money, which keeps four decimal places. A Double carrying more decimals
        ' is reduced to that scale on the way, so 12.34567 cannot arrive with all five digits.
        Dim prmprecio1 As New SqlClient.SqlParameter("@precio1", SqlDbType.Money)
        prmprecio1.Value = precio1
        cmd.Parameters.Add(prmprecio1)

        ' The discount is sent as float, not money. Whether it is a percentage or an amount is
        ' decided by the procedure, not here.
        Dim prmdto1 As New SqlClient.SqlParameter("@dto1", SqlDbType.Float)
        prmdto1.Value = dto1
        cmd.Parameters.Add(prmdto1)

        Dim prmidgestion2 As New SqlClient.SqlParameter("@idgestion2", SqlDbType.Int)
        prmidgestion2.Value = idgestion2
        cmd.Parameters.Add(prmidgestion2)

        Dim prmtexto2 As New SqlClient.SqlParameter("@texto2", SqlDbType.NVarChar)
        prmtexto2.Value = texto2
        cmd.Parameters.Add(prmtexto2)

        Dim prmcantidad2 As New SqlClient.SqlParameter("@cantidad2", SqlDbType.Float)
        prmcantidad2.Value = cantidad2
        cmd.Parameters.Add(prmcantidad2)

        Dim prmprecio2 As New SqlClient.SqlParameter("@precio2", SqlDbType.Money)
        prmprecio2.Value = precio2
        cmd.Parameters.Add(prmprecio2)

        Dim prmdto2 As New SqlClient.SqlParameter("@dto2", SqlDbType.Float)
        prmdto2.Value = dto2
        cmd.Parameters.Add(prmdto2)

        Dim prmidgestion3 As New SqlClient.SqlParameter("@idgestion3", SqlDbType.Int)
        prmidgestion3.Value = idgestion3
        cmd.Parameters.Add(prmidgestion3)

        Dim prmtexto3 As New SqlClient.SqlParameter("@texto3", SqlDbType.NVarChar)
        prmtexto3.Value = texto3
        cmd.Parameters.Add(prmtexto3)

        Dim prmcantidad3 As New SqlClient.SqlParameter("@cantidad3", SqlDbType.Float)
        prmcantidad3.Value = cantidad3
        cmd.Parameters.Add(prmcantidad3)

        Dim prmprecio3 As New SqlClient.SqlParameter("@precio3", SqlDbType.Money)
        prmprecio3.Value = precio3
        cmd.Parameters.Add(prmprecio3)

        Dim prmdto3 As New SqlClient.SqlParameter("@dto3", SqlDbType.Float)
        prmdto3.Value = dto3
        cmd.Parameters.Add(prmdto3)

        Dim prmidgestion4 As New SqlClient.SqlParameter("@idgestion4", SqlDbType.Int)
        prmidgestion4.Value = idgestion4
        cmd.Parameters.Add(prmidgestion4)

        Dim prmtexto4 As New SqlClient.SqlParameter("@texto4", SqlDbType.NVarChar)
        prmtexto4.Value = texto4
        cmd.Parameters.Add(prmtexto4)

        Dim prmcantidad4 As New SqlClient.SqlParameter("@cantidad4", SqlDbType.Float)
        prmcantidad4.Value = cantidad4
        cmd.Parameters.Add(prmcantidad4)

        Dim prmprecio4 As New SqlClient.SqlParameter("@precio4", SqlDbType.Money)
        prmprecio4.Value = precio4
        cmd.Parameters.Add(prmprecio4)

        Dim prmdto4 As New SqlClient.SqlParameter("@dto4", SqlDbType.Float)
        prmdto4.Value = dto4
        cmd.Parameters.Add(prmdto4)

        Dim prmidgestion5 As New SqlClient.SqlParameter("@idgestion5", SqlDbType.Int)
        prmidgestion5.Value = idgestion5
        cmd.Parameters.Add(prmidgestion5)

        Dim prmtexto5 As New SqlClient.SqlParameter("@texto5", SqlDbType.NVarChar)
        prmtexto5.Value = texto5
        cmd.Parameters.Add(prmtexto5)

        Dim prmcantidad5 As New SqlClient.SqlParameter("@cantidad5", SqlDbType.Float)
        prmcantidad5.Value = cantidad5
        cmd.Parameters.Add(prmcantidad5)

        Dim prmprecio5 As New SqlClient.SqlParameter("@precio5", SqlDbType.Money)
        prmprecio5.Value = precio5
        cmd.Parameters.Add(prmprecio5)

        Dim prmdto5 As New SqlClient.SqlParameter("@dto5", SqlDbType.Float)
        prmdto5.Value = dto5
        cmd.Parameters.Add(prmdto5)


        Dim prmidgestion6 As New SqlClient.SqlParameter("@idgestion6", SqlDbType.Int)
        prmidgestion6.Value = idgestion6
        cmd.Parameters.Add(prmidgestion6)

        Dim prmtexto6 As New SqlClient.SqlParameter("@texto6", SqlDbType.NVarChar)
        prmtexto6.Value = texto6
        cmd.Parameters.Add(prmtexto6)

        Dim prmcantidad6 As New SqlClient.SqlParameter("@cantidad6", SqlDbType.Float)
        prmcantidad6.Value = cantidad6
        cmd.Parameters.Add(prmcantidad6)

        Dim prmprecio6 As New SqlClient.SqlParameter("@precio6", SqlDbType.Money)
        prmprecio6.Value = precio6
        cmd.Parameters.Add(prmprecio6)

        Dim prmdto6 As New SqlClient.SqlParameter("@dto6", SqlDbType.Float)
        prmdto6.Value = dto6
        cmd.Parameters.Add(prmdto6)

        Dim prmidgestion7 As New SqlClient.SqlParameter("@idgestion7", SqlDbType.Int)
        prmidgestion7.Value = idgestion7
        cmd.Parameters.Add(prmidgestion7)

        Dim prmtexto7 As New SqlClient.SqlParameter("@texto7", SqlDbType.NVarChar)
        prmtexto7.Value = texto7
        cmd.Parameters.Add(prmtexto7)

        Dim prmcantidad7 As New SqlClient.SqlParameter("@cantidad7", SqlDbType.Float)
        prmcantidad7.Value = cantidad7
        cmd.Parameters.Add(prmcantidad7)

        Dim prmprecio7 As New SqlClient.SqlParameter("@precio7", SqlDbType.Money)
        prmprecio7.Value = precio7
        cmd.Parameters.Add(prmprecio7)

        Dim prmdto7 As New SqlClient.SqlParameter("@dto7", SqlDbType.Float)
        prmdto7.Value = dto7
        cmd.Parameters.Add(prmdto7)

        Dim prmidgestion8 As New SqlClient.SqlParameter("@idgestion8", SqlDbType.Int)
        prmidgestion8.Value = idgestion8
        cmd.Parameters.Add(prmidgestion8)

        Dim prmtexto8 As New SqlClient.SqlParameter("@texto8", SqlDbType.NVarChar)
        prmtexto8.Value = texto8
        cmd.Parameters.Add(prmtexto8)

        Dim prmcantidad8 As New SqlClient.SqlParameter("@cantidad8", SqlDbType.Float)
        prmcantidad8.Value = cantidad8
        cmd.Parameters.Add(prmcantidad8)

        Dim prmprecio8 As New SqlClient.SqlParameter("@precio8", SqlDbType.Money)
        prmprecio8.Value = precio8
        cmd.Parameters.Add(prmprecio8)

        Dim prmdto8 As New SqlClient.SqlParameter("@dto8", SqlDbType.Float)
        prmdto8.Value = dto8
        cmd.Parameters.Add(prmdto8)
        Dim prmidgestion9 As New SqlClient.SqlParameter("@idgestion9", SqlDbType.Int)
        prmidgestion9.Value = idgestion9
        cmd.Parameters.Add(prmidgestion9)

        Dim prmtexto9 As New SqlClient.SqlParameter("@texto9", SqlDbType.NVarChar)
        prmtexto9.Value = texto9
        cmd.Parameters.Add(prmtexto9)

        Dim prmcantidad9 As New SqlClient.SqlParameter("@cantidad9", SqlDbType.Float)
        prmcantidad9.Value = cantidad9
        cmd.Parameters.Add(prmcantidad9)

        Dim prmprecio9 As New SqlClient.SqlParameter("@precio9", SqlDbType.Money)
        prmprecio9.Value = precio9
        cmd.Parameters.Add(prmprecio9)

        Dim prmdto9 As New SqlClient.SqlParameter("@dto9", SqlDbType.Float)
        prmdto9.Value = dto9
        cmd.Parameters.Add(prmdto9)

        Dim prmidgestion10 As New SqlClient.SqlParameter("@idgestion10", SqlDbType.Int)
        prmidgestion10.Value = idgestion10
        cmd.Parameters.Add(prmidgestion10)

        Dim prmtexto10 As New SqlClient.SqlParameter("@texto10", SqlDbType.NVarChar)
        prmtexto10.Value = texto10
        cmd.Parameters.Add(prmtexto10)

        Dim prmcantidad10 As New SqlClient.SqlParameter("@cantidad10", SqlDbType.Float)
        prmcantidad10.Value = cantidad10
        cmd.Parameters.Add(prmcantidad10)

        Dim prmprecio10 As New SqlClient.SqlParameter("@precio10", SqlDbType.Money)
        prmprecio10.Value = precio10
        cmd.Parameters.Add(prmprecio10)

        Dim prmdto10 As New SqlClient.SqlParameter("@dto10", SqlDbType.Float)
        prmdto10.Value = dto10
        cmd.Parameters.Add(prmdto10)

        Dim prmidgestion11 As New SqlClient.SqlParameter("@idgestion11", SqlDbType.Int)
        prmidgestion11.Value = idgestion11
        cmd.Parameters.Add(prmidgestion11)

        Dim prmtexto11 As New SqlClient.SqlParameter("@texto11", SqlDbType.NVarChar)
        prmtexto11.Value = texto11
        cmd.Parameters.Add(prmtexto11)

        Dim prmcantidad11 As New SqlClient.SqlParameter("@cantidad11", SqlDbType.Float)
        prmcantidad11.Value = cantidad11
        cmd.Parameters.Add(prmcantidad11)

        Dim prmprecio11 As New SqlClient.SqlParameter("@precio11", SqlDbType.Money)
        prmprecio11.Value = precio11
        cmd.Parameters.Add(prmprecio11)

        Dim prmdto11 As New SqlClient.SqlParameter("@dto11", SqlDbType.Float)
        prmdto11.Value = dto11
        cmd.Parameters.Add(prmdto11)

        ' The values after the eleven slots are single header values again, each sent once per
        ' call.
        Dim prmidcita As New SqlClient.SqlParameter("@idcita", SqlDbType.Int)
        prmidcita.Value = idcita
        cmd.Parameters.Add(prmidcita)

        Dim prmidestado As New SqlClient.SqlParameter("@idestado", SqlDbType.Int)
        prmidestado.Value = idestado
        cmd.Parameters.Add(prmidestado)

        ' SqlDbType.Char is fixed-length and non-Unicode. With no Size set, the length is taken
        ' from the string passed, so characters outside the database code page cannot be carried
        ' by cta.
        Dim prmcta As New SqlClient.SqlParameter("@cta", SqlDbType.Char)
        prmcta.Value = cta
        cmd.Parameters.Add(prmcta)

        ' A Boolean maps directly to SQL bit: True becomes 1 and False becomes 0.
        Dim prmpagado As New SqlClient.SqlParameter("@pagado", SqlDbType.Bit)
        prmpagado.Value = pagado
        cmd.Parameters.Add(prmpagado)

        ' fecpago is sent even when pagado is False, so the caller still needs a date inside the
        ' SQL datetime range in that case.
        Dim prmfecpago As New SqlClient.SqlParameter("@fecpago", SqlDbType.DateTime)
        prmfecpago.Value = fecpago
        cmd.Parameters.Add(prmfecpago)

        ' entregado and importe are passed through as money exactly as given. Neither is compared
        ' with the line totals here.
        Dim prmentregado As New SqlClient.SqlParameter("@entregado", SqlDbType.Money)
        prmentregado.Value = entregado
        cmd.Parameters.Add(prmentregado)

        Dim prmimporte As New SqlClient.SqlParameter("@importe", SqlDbType.Money)
        prmimporte.Value = importe
        cmd.Parameters.Add(prmimporte)

        Dim prmejercicio As New SqlClient.SqlParameter("@ejercicio", SqlDbType.Int)
        prmejercicio.Value = ejercicio
        cmd.Parameters.Add(prmejercicio)

        ' serie uses fixed-length Char like cta, with its length inferred from the value.
        Dim prmserie As New SqlClient.SqlParameter("@serie", SqlDbType.Char)
        prmserie.Value = serie
        cmd.Parameters.Add(prmserie)

        Dim prmnumero As New SqlClient.SqlParameter("@numero", SqlDbType.Int)
        prmnumero.Value = numero
        cmd.Parameters.Add(prmnumero)

        Dim prmidfpago As New SqlClient.SqlParameter("@idfpago", SqlDbType.Int)
        prmidfpago.Value = idfpago
        cmd.Parameters.Add(prmidfpago)

        Dim prmidcaja As New SqlClient.SqlParameter("@idcaja", SqlDbType.Int)
        prmidcaja.Value = idcaja
        cmd.Parameters.Add(prmidcaja)

        Dim prmidusuario As New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
        prmidusuario.Value = idusuario
        cmd.Parameters.Add(prmidusuario)

        Dim prmidarticulo As New SqlClient.SqlParameter("@idarticulo", SqlDbType.NVarChar)
        prmidarticulo.Value = idarticulo
        cmd.Parameters.Add(prmidarticulo)

        ' A ReturnValue parameter receives the integer from the procedure's RETURN statement. Its
        ' name only serves to look it up again after execution.
        Dim prmanswer As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmanswer.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(prmanswer)

        Try
            ' Errors raised by the procedure or by parameter conversion (for example, an
            ' out-of-range date) escape from here. The Finally still closes the connection, but no
            ' message box is shown for them.
            cmd.ExecuteNonQuery()
            ' The return code goes through CShort before widening to the Integer result, so it
            ' must lie between -32768 and 32767 or an OverflowException is raised. Assigning to
            ' the function name sets the value returned.
            ActualizaValoracion = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Closing in Finally returns the connection whether execution succeeded or threw. It
            ' must stay after the return code is read, because the ReturnValue parameter is only
            ' filled once ExecuteNonQuery completes.
            conex.Close()
        End Try

    End Function

    ''' <summary>
    ''' Forwards a worker's record to dbo.gestion_ActualizaTrabajador and returns the procedure's
    ''' RETURN code through the same open, bind, execute and close sequence as ActualizaValoracion.
    ''' The values cover identity and contact data, driving licence, contract and pay amounts,
    ''' clothing, training, enrolment ports and dates, the medical certificate, the position and
    ''' document identifiers. Nothing is validated or derived here; each argument is copied into a
    ''' parameter of fixed SQL type, so type limits are the only checks applied before the procedure
    ''' runs.
    ''' </summary>
    Function ActualizaTrabajador(ByVal CadenaConexion As String, ByVal Codigo As Integer, ByVal nombre As String, ByVal direccion As String, ByVal poblacion As String, ByVal cp As String, ByVal provincia As String, ByVal telefono As String, ByVal movil As String, ByVal cif As String, ByVal nss As String, ByVal fnacimiento As DateTime, ByVal estadocivil As Integer, ByVal hijos As Integer, ByVal carnetconducir As Boolean, ByVal fechacarne As DateTime, ByVal tipocarnre As String, ByVal contrato As String, ByVal falta As DateTime, ByVal fbaja As DateTime, ByVal nomina As Double, ByVal extras As Integer, ByVal imprteextra As Double, ByVal retenciones As Double, ByVal ss As Double, ByVal vestuario As Boolean, ByVal descripcionvesturario As String, ByVal estudio As String, ByVal curso As String, ByVal observaciones As String, ByVal importehora As Double, ByVal fechacontrato As DateTime, ByVal duracioncontrato As Integer, ByVal idpais As Integer, ByVal idpuertoenrole As Integer, ByVal fecenrole As DateTime, ByVal idpuertodesenrole As Integer, ByVal fecdesenrole As DateTime, ByVal cermedicoaptitud As DateTime, ByVal idcermedico As Integer, ByVal fecmedcadu As DateTime, ByVal cargo As Integer, ByVal nim As String, ByVal naf As String, ByVal ed As Integer, ByVal folio As String, ByVal idtitulo As Integer, ByVal numdoc As String, ByVal imagen As String) As Integer

        ' As in ActualizaValoracion, the connection belongs to this call alone and is closed in
        ' the Finally at the end of the method.
        Dim conex As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If conex.State <> ConnectionState.Open Then
                conex.Open()
            End If
        Catch exc As SqlClient.SqlException
            ' Only SqlException is caught. Any other exception from Open passes straight to the
            ' caller, with no message box.
            MessageBox.Show(exc.Message)
            Throw
        End Try

        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = conex
        cmd.CommandText = "dbo.gestion_ActualizaTrabajador"
        cmd.CommandType = CommandType.StoredProcedure

        ' The key is sent as @idcodigo, so the procedure must declare that exact parameter name.
        Dim prmidCodigo As New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        prmidCodigo.Value = Codigo
        cmd.Parameters.Add(prmidCodigo)

        ' The text fields below are all NVarChar with inferred sizes. An empty string is sent as
        ' an empty value, while Nothing is treated as unsupplied.
        Dim prmnombre As New SqlClient.SqlParameter("@nombre", SqlDbType.NVarChar)
        prmnombre.Value = nombre
        cmd.Parameters.Add(prmnombre)

        Dim prmdireccion As New SqlClient.SqlParameter("@direccion", SqlDbType.NVarChar)
        prmdireccion.Value = direccion
        cmd.Parameters.Add(prmdireccion)

        Dim prmpoblacion As New SqlClient.SqlParameter("@poblacion", SqlDbType.NVarChar)
        prmpoblacion.Value = poblacion
        cmd.Parameters.Add(prmpoblacion)


        Dim prmcp As New SqlClient.SqlParameter("@cp", SqlDbType.NVarChar)
        prmcp.Value = cp
        cmd.Parameters.Add(prmcp)

        Dim prmprovincia As New SqlClient.SqlParameter("@provincia", SqlDbType.NVarChar)
        prmprovincia.Value = provincia
        cmd.Parameters.Add(prmprovincia)

        Dim prmtelefono As New SqlClient.SqlParameter("@telefono", SqlDbType.NVarChar)
        prmtelefono.Value = telefono
        cmd.Parameters.Add(prmtelefono)

        Dim prmmovil As New SqlClient.SqlParameter("@movil", SqlDbType.NVarChar)
        prmmovil.Value = movil
        cmd.Parameters.Add(prmmovil)

        Dim prmcif As New SqlClient.SqlParameter("@cif", SqlDbType.NVarChar)
        prmcif.Value = cif
        cmd.Parameters.Add(prmcif)

        Dim prmnss As New SqlClient.SqlParameter("@nss", SqlDbType.NVarChar)
        prmnss.Value = nss
        cmd.Parameters.Add(prmnss)

        ' This is the first of nine DateTime arguments in this method. Each one must fall inside
        ' the SQL datetime range, including dates such as fbaja or fecdesenrole that may not apply
        ' to the worker.
        Dim prmfnacimiento As New SqlClient.SqlParameter("@fnacimiento", SqlDbType.DateTime)
        prmfnacimiento.Value = fnacimiento
        cmd.Parameters.Add(prmfnacimiento)


        Dim prmestadocivil As New SqlClient.SqlParameter("@estadocivil", SqlDbType.Int)
        prmestadocivil.Value = estadocivil
        cmd.Parameters.Add(prmestadocivil)

        Dim prmhijos As New SqlClient.SqlParameter("@hijos", SqlDbType.Int)
        prmhijos.Value = hijos
        cmd.Parameters.Add(prmhijos)

        ' carnetconducir is sent as bit, independently of fechacarne and tipocarnre, which are
        ' sent whatever its value.
        Dim prmcarnetconducir As New SqlClient.SqlParameter("@carnetconducir", SqlDbType.Bit)
        prmcarnetconducir.Value = carnetconducir
        cmd.Parameters.Add(prmcarnetconducir)

        Dim prmfechacarne As New SqlClient.SqlParameter("@fechacarne", SqlDbType.DateTime)
        prmfechacarne.Value = fechacarne
        cmd.Parameters.Add(prmfechacarne)


        Dim prmtipocarnre As New SqlClient.SqlParameter("@tipocarnre", SqlDbType.NVarChar)
        prmtipocarnre.Value = tipocarnre
        cmd.Parameters.Add(prmtipocarnre)

        Dim prmcontrato As New SqlClient.SqlParameter("@contrato", SqlDbType.NVarChar)
        prmcontrato.Value = contrato
        cmd.Parameters.Add(prmcontrato)

        Dim prmfalta As New SqlClient.SqlParameter("@falta", SqlDbType.DateTime)
        prmfalta.Value = falta
        cmd.Parameters.Add(prmfalta)

        Dim prmfbaja As New SqlClient.SqlParameter("@fbaja", SqlDbType.DateTime)
        prmfbaja.Value = fbaja
        cmd.Parameters.Add(prmfbaja)

        ' Pay amounts go as SQL money with four decimal places: nomina, imprteextra, retenciones,
        ' ss and later importehora.
        Dim prmnomina As New SqlClient.SqlParameter("@nomina", SqlDbType.Money)
        prmnomina.Value = nomina
        cmd.Parameters.Add(prmnomina)

        ' extras is a whole count sent as Int, while the matching amount, imprteextra, travels
        ' separately as money.
        Dim prmextras As New SqlClient.SqlParameter("@extras", SqlDbType.Int)
        prmextras.Value = extras
        cmd.Parameters.Add(prmextras)

        Dim prmimprteextra As New SqlClient.SqlParameter("@imprteextra", SqlDbType.Money)
        prmimprteextra.Value = imprteextra
        cmd.Parameters.Add(prmimprteextra)

        Dim prmretenciones As New SqlClient.SqlParameter("@retenciones", SqlDbType.Money)
        prmretenciones.Value = retenciones
        cmd.Parameters.Add(prmretenciones)

        Dim prmss As New SqlClient.SqlParameter("@ss", SqlDbType.Money)
        prmss.Value = ss
        cmd.Parameters.Add(prmss)

        ' vestuario is a bit flag. descripcionvesturario is sent whether the flag is True or
        ' False.
        Dim prmvestuario As New SqlClient.SqlParameter("@vestuario", SqlDbType.Bit)
        prmvestuario.Value = vestuario
        cmd.Parameters.Add(prmvestuario)

        Dim prmdescripcionvesturario As New SqlClient.SqlParameter("@descripcionvesturario", SqlDbType.NVarChar)
        prmdescripcionvesturario.Value = descripcionvesturario
        cmd.Parameters.Add(prmdescripcionvesturario)

        Dim prmestudio As New SqlClient.SqlParameter("@estudio", SqlDbType.NVarChar)
        prmestudio.Value = estudio
        cmd.Parameters.Add(prmestudio)

        Dim prmcurso As New SqlClient.SqlParameter("@curso", SqlDbType.NVarChar)
        prmcurso.Value = curso
        cmd.Parameters.Add(prmcurso)

        Dim prmobservaciones As New SqlClient.SqlParameter("@observaciones", SqlDbType.NVarChar)
        prmobservaciones.Value = observaciones
        cmd.Parameters.Add(prmobservaciones)


        Dim prmimportehora As New SqlClient.SqlParameter("@importehora", SqlDbType.Money)
        prmimportehora.Value = importehora
        cmd.Parameters.Add(prmimportehora)

        Dim prmfechacontrato As New SqlClient.SqlParameter("@fechacontrato", SqlDbType.DateTime)
        prmfechacontrato.Value = fechacontrato
        cmd.Parameters.Add(prmfechacontrato)

        Dim prmduracioncontrato As New SqlClient.SqlParameter("@duracioncontrato", SqlDbType.Int)
        prmduracioncontrato.Value = duracioncontrato
        cmd.Parameters.Add(prmduracioncontrato)

        Dim prmidpais As New SqlClient.SqlParameter("@idpais", SqlDbType.Int)
        prmidpais.Value = idpais
        cmd.Parameters.Add(prmidpais)

        Dim prmidpuertoenrole As New SqlClient.SqlParameter("@idpuertoenrole", SqlDbType.Int)
        prmidpuertoenrole.Value = idpuertoenrole
        cmd.Parameters.Add(prmidpuertoenrole)

        Dim prmfecenrole As New SqlClient.SqlParameter("@fecenrole", SqlDbType.DateTime)
        prmfecenrole.Value = fecenrole
        cmd.Parameters.Add(prmfecenrole)


        Dim prmidpuertodesenrole As New SqlClient.SqlParameter("@idpuertodesenrole", SqlDbType.Int)
        prmidpuertodesenrole.Value = idpuertodesenrole
        cmd.Parameters.Add(prmidpuertodesenrole)

        Dim prmfecdesenrole As New SqlClient.SqlParameter("@fecdesenrole", SqlDbType.DateTime)
        prmfecdesenrole.Value = fecdesenrole
        cmd.Parameters.Add(prmfecdesenrole)


        ' cermedicoaptitud is typed DateTime, so it carries a date, while idcermedico carries the
        ' integer key next to it.
        Dim prmcermedicoaptitud As New SqlClient.SqlParameter("@cermedicoaptitud", SqlDbType.DateTime)
        prmcermedicoaptitud.Value = cermedicoaptitud
        cmd.Parameters.Add(prmcermedicoaptitud)

        Dim prmidcermedico As New SqlClient.SqlParameter("@idcermedico", SqlDbType.Int)
        prmidcermedico.Value = idcermedico
        cmd.Parameters.Add(prmidcermedico)


        Dim prmfecmedcadu As New SqlClient.SqlParameter("@fecmedcadu", SqlDbType.DateTime)
        prmfecmedcadu.Value = fecmedcadu
        cmd.Parameters.Add(prmfecmedcadu)


        Dim prmcargo As New SqlClient.SqlParameter("@cargo", SqlDbType.Int)
        prmcargo.Value = cargo
        cmd.Parameters.Add(prmcargo)


        Dim prmnim As New SqlClient.SqlParameter("@nim", SqlDbType.NVarChar)
        prmnim.Value = nim
        cmd.Parameters.Add(prmnim)

        Dim prmnaf As New SqlClient.SqlParameter("@naf", SqlDbType.NVarChar)
        prmnaf.Value = naf
        cmd.Parameters.Add(prmnaf)

        Dim prmed As New SqlClient.SqlParameter("@ed", SqlDbType.Int)
        prmed.Value = ed
        cmd.Parameters.Add(prmed)

        Dim prmfolio As New SqlClient.SqlParameter("@folio", SqlDbType.NVarChar)
        prmfolio.Value = folio
        cmd.Parameters.Add(prmfolio)


        Dim prmidtitulo As New SqlClient.SqlParameter("@idtitulo", SqlDbType.Int)
        prmidtitulo.Value = idtitulo
        cmd.Parameters.Add(prmidtitulo)


        Dim prmnumdoc As New SqlClient.SqlParameter("@numdoc", SqlDbType.NVarChar)
        prmnumdoc.Value = numdoc
        cmd.Parameters.Add(prmnumdoc)

        ' imagen is sent as NVarChar text, not binary, so the caller must pass the image in string
        ' form.
        Dim prmimagen As New SqlClient.SqlParameter("@imagen", SqlDbType.NVarChar)
        prmimagen.Value = imagen
        cmd.Parameters.Add(prmimagen)

        ' This is the same return-code mechanism as in ActualizaValoracion, read after execution.
        Dim prmanswer As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmanswer.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(prmanswer)

        Try
            cmd.ExecuteNonQuery()
            ' CShort limits the code to the Int16 range before it widens to Integer, so codes
            ' outside -32768 to 32767 raise an OverflowException.
            ActualizaTrabajador = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The Finally closes the connection on both success and failure of ExecuteNonQuery.
            conex.Close()
        End Try

    End Function
    ''' <summary>
    ''' Sends a record code and a list id to dbo.gestion_ActualizaListaEmbarcacion and returns its
    ''' RETURN code. It has the same connection handling and error behaviour as the two methods
    ''' above, with only two input parameters.
    ''' </summary>
    Function ActualizaListaEmbarcacion(ByVal CadenaConexion As String, ByVal Codigo As Integer, ByVal Lista As Integer) As Integer

        Dim conex As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If conex.State <> ConnectionState.Open Then
                conex.Open()
            End If
        Catch exc As SqlClient.SqlException
            ' A SqlException from Open is shown to the user and rethrown, so callers receive the
            ' exception either way.
            MessageBox.Show(exc.Message)
            Throw
        End Try

        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = conex
        cmd.CommandText = "dbo.gestion_ActualizaListaEmbarcacion"
        cmd.CommandType = CommandType.StoredProcedure

        ' Codigo is sent as @idcodigo and Lista as @idlista. Both are plain Int values with no
        ' checks here, so zero or negative ids reach the procedure as given.
        Dim prmidCodigo As New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        prmidCodigo.Value = Codigo
        cmd.Parameters.Add(prmidCodigo)

        Dim prmidlista As New SqlClient.SqlParameter("@idlista", SqlDbType.Int)
        prmidlista.Value = Lista
        cmd.Parameters.Add(prmidlista)

        Dim prmanswer As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmanswer.Direction = ParameterDirection.ReturnValue
        ' The ReturnValue parameter must be added before execution for SqlClient to fill it.
        cmd.Parameters.Add(prmanswer)

        Try
            cmd.ExecuteNonQuery()
            ' The code is read from the parameter collection by name, which gives the same object
            ' as prmanswer. CShort makes it overflow outside the Int16 range.
            ActualizaListaEmbarcacion = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The connection is closed here after every attempt, so a later call starts again with
            ' its own new connection.
            conex.Close()
        End Try

    End Function
End Class
End Namespace
