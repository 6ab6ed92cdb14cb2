' Updates one customer consignment header in SQL Server through a single stored-procedure call on
' the partial Modifica data-access class. The function opens its own connection from the string it
' is given, builds one typed parameter per argument, adds a return-value parameter last, executes,
' and closes the connection in a Finally block. No connection, command or parameter outlives a
' call, so separate calls share no state and need no set-up order. The caller gets back only the
' integer the procedure returns.
Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' Sends every field of one customer consignment document to the stored procedure and returns
    ''' the procedure's integer result code. Every argument is always sent, including the optional
    ''' ones, so the procedure's own defaults for those parameters never take effect. Optional
    ''' arguments that are left out go as 0, False or the fechacopia default. A failed open is
    ''' shown to the user and rethrown; any exception from the command itself reaches the caller.
    ''' </summary>
    Function ActualizaDepositoCliente1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Seriealbaran As String, ByVal Numeroalbaran As Integer, ByVal Seriefactura As String, ByVal Numerofactura As Integer, ByVal idcliente As Integer, ByVal Dto As Double, ByVal Dtopp As Double, ByVal Idfpago As Integer, ByVal Fecha As Date, ByVal Entregado As Double, ByVal Observaciones As String, ByVal Facturado As Boolean, ByVal Contabilizado As Boolean, ByVal pagado As Boolean, ByVal Naturaleza As String, ByVal Idcuenta As String, ByVal Idcuentaabono As String, ByVal Iva As Integer, ByVal Bultos As Integer, ByVal Idagente1 As Integer, ByVal Comision1 As Double, ByVal Idagente2 As Integer, ByVal Comision2 As Double, ByVal Idmoneda As Integer, ByVal Kilos As Double, ByVal Completo As Boolean, ByVal idzona As Integer, ByVal Idrepartidor As Integer, ByVal Aceptado As Boolean, ByVal Portes As Double, ByVal Suplidos As Double, ByVal Pverde As Boolean, ByVal Reqfinanciero As Double, ByVal Fecsalida As Date, ByVal Idtipoportes As Integer, ByVal Idtransporte As Integer, ByVal Expedicion As String, ByVal tracking As String, ByVal fecprevistasalida As Date, ByVal idcodigoespecia As Integer, ByVal fecprevisto As Date, ByVal caja As Integer, ByVal feccontable As Date, ByVal idincidencias As Integer, ByVal fecservicio As Date, ByVal fecvisita As Date, ByVal liqcomision1 As Boolean, ByVal liqcomision2 As Boolean, ByVal idtecnico As Integer, ByVal fecreparacion As Date, ByVal bi1 As Double, ByVal bi2 As Double, ByVal bi3 As Double, ByVal bi4 As Double, ByVal bi5 As Double, ByVal bi6 As Double, ByVal bi7 As Double, ByVal iva1 As Double, ByVal iva2 As Double, ByVal iva3 As Double, ByVal iva4 As Double, ByVal iva5 As Double, ByVal iva6 As Double, ByVal iva7 As Double, ByVal irq1 As Double, ByVal irq2 As Double, ByVal irq3 As Double, ByVal irq4 As Double, ByVal irq5 As Double, ByVal irq6 As Double, ByVal irq7 As Double, ByVal irpf1 As Double, ByVal irpf2 As Double, ByVal irpf3 As Double, ByVal irpf4 As Double, ByVal irpf5 As Double, ByVal irpf6 As Double, ByVal irpf7 As Double, ByVal asunto As String, ByVal personacontacto As String, ByVal feccomienzo As Date, ByVal fecfinalizacion As Date, ByVal estado As Integer, ByVal fectope As Date, ByVal idusuario As Integer, Optional ByVal idproveedor As Integer = 0, Optional ByVal idserviciocontratado As Integer = 0, Optional ByVal idportes As Integer = 0, Optional ByVal idcde As Integer = 0, Optional ByVal idreembolso As Integer = 0, Optional ByVal copia As Boolean = False, Optional ByVal fechacopia As Date = #1/1/2000#) As Integer


        ' Abrimos   conexion 
        Dim oConexion As New SqlClient.SqlConnection(CadenaConexion)
        ' Holds the procedure's status code; it stays 0 only until the assignment after
        ' ExecuteNonQuery, and that assignment runs whenever the function returns normally.
        Dim RETURN_VALUE As Integer
        ' Shared scratch variable: each block points it at a new SqlParameter before adding it, so
        ' the command still receives a distinct parameter object every time.
        Dim oParam As SqlClient.SqlParameter

        ' Only a SqlException raised while opening is caught and shown to the user, then rethrown;
        ' other exception types from Open propagate to the caller.
        Try
            ' The connection was created just above, so it is always closed at this point and Open
            ' always runs; the state check never skips it here.
            If oConexion.State <> ConnectionState.Open Then oConexion.Open()
        Catch Excp As SqlClient.SqlException
            MessageBox.Show(Excp.Message)
            Throw
        End Try


        ' The command runs on the connection opened above. It inherits no timeout or transaction
        ' setting from elsewhere, so it uses SqlClient's defaults.
        Dim oCommand As New SqlClient.SqlCommand

        oCommand.Connection = oConexion
        ' With CommandType.StoredProcedure, SqlClient binds parameters by name, not position.
        ' Every "@..." name below must match a parameter of this procedure, and the order of the
        ' Add calls does not matter.
        oCommand.CommandText = "dbo.gestion_ActualizaDepositoClienteC"
        oCommand.CommandType = CommandType.StoredProcedure

        'nuevo

        oParam = New System.Data.SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        oParam.Value = Ejercicio
        oCommand.Parameters.Add(oParam)


        ' Centro goes to the procedure under the name @Idcentro; the VB argument name and the SQL
        ' parameter name differ here.
        Dim Idcentro As New System.Data.SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        Idcentro.Value = Centro
        oCommand.Parameters.Add(Idcentro)


        ' Char parameters are built without a size, so SqlClient takes the length from the string
        ' itself. A string argument passed as Nothing leaves Value null, and SqlClient then sends
        ' no value and lets the procedure's default apply.
        oParam = New System.Data.SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        oParam.Value = Serie
        oCommand.Parameters.Add(oParam)

        ' The Integer Numero is sent as a Decimal. For example, 42 goes as decimal 42 with no
        ' fraction, and precision and scale are inferred from the value because none are set.
        Dim numeros As New System.Data.SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        numeros.Value = Numero
        oCommand.Parameters.Add(numeros)

        Dim parSeriealbaran As New System.Data.SqlClient.SqlParameter("@Seriealbaran", SqlDbType.Char)
        parSeriealbaran.Value = Seriealbaran
        oCommand.Parameters.Add(parSeriealbaran)


        Dim parNumeroalbaran As New System.Data.SqlClient.SqlParameter("@Numeroalbaran", SqlDbType.Decimal)
        parNumeroalbaran.Value = Numeroalbaran
        oCommand.Parameters.Add(parNumeroalbaran)

        Dim parSeriefactura As New System.Data.SqlClient.SqlParameter("@Seriefactura", SqlDbType.Char)
        parSeriefactura.Value = Seriefactura
        oCommand.Parameters.Add(parSeriefactura)


        Dim parNumerofactura As New System.Data.SqlClient.SqlParameter("@Numerofactura", SqlDbType.Decimal)
        parNumerofactura.Value = Numerofactura
        oCommand.Parameters.Add(parNumerofactura)


        ' This is the last key column, after Ejercicio, Idcentro, the three series and the three
        ' numbers. Idcliente, like the document numbers, travels as a Decimal even though the
        ' argument is an Integer.
        Dim cliente As New System.Data.SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
        cliente.Value = idcliente
        oCommand.Parameters.Add(cliente)

        'aqui acaba el pk

        oParam = New System.Data.SqlClient.SqlParameter("@Dto", SqlDbType.Float)
        ' Float maps directly to a VB Double, so Dto and Dtopp reach the procedure with no
        ' rounding on the client side.
        oParam.Value = Dto
        oCommand.Parameters.Add(oParam)

        oParam = New System.Data.SqlClient.SqlParameter("@Dtopp", SqlDbType.Float)
        oParam.Value = Dtopp
        oCommand.Parameters.Add(oParam)

        oParam = New System.Data.SqlClient.SqlParameter("@Idfpago", SqlDbType.Int)
        oParam.Value = Idfpago
        oCommand.Parameters.Add(oParam)

        ' A DateTime parameter only accepts values inside SQL Server's datetime range. A Date
        ' argument left at its VB default falls below the earliest value that type accepts, and
        ' the failure surfaces when the command executes, not here.
        oParam = New System.Data.SqlClient.SqlParameter("@Fecha", SqlDbType.DateTime)
        oParam.Value = Fecha
        oCommand.Parameters.Add(oParam)


        ' SQL Server's money type keeps four decimal places. A Double such as 12.34567 therefore
        ' cannot be stored with its fifth decimal.
        oParam = New System.Data.SqlClient.SqlParameter("@Entregado", SqlDbType.Money)
        oParam.Value = Entregado
        oCommand.Parameters.Add(oParam)

        ' NVarChar without a size also takes its length from the value. Unlike the Char
        ' parameters, Unicode text passes through unchanged.
        oParam = New System.Data.SqlClient.SqlParameter("@Observaciones", SqlDbType.NVarChar)
        oParam.Value = Observaciones
        oCommand.Parameters.Add(oParam)

        ' Each Boolean is sent as a Bit, so True arrives as 1 and False as 0.
        oParam = New System.Data.SqlClient.SqlParameter("@Facturado", SqlDbType.Bit)
        oParam.Value = Facturado
        oCommand.Parameters.Add(oParam)

        oParam = New System.Data.SqlClient.SqlParameter("@Contabilizado", SqlDbType.Bit)
        oParam.Value = Contabilizado
        oCommand.Parameters.Add(oParam)

        oParam = New System.Data.SqlClient.SqlParameter("@Pagado", SqlDbType.Bit)
        oParam.Value = pagado
        oCommand.Parameters.Add(oParam)

        oParam = New System.Data.SqlClient.SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        oParam.Value = Naturaleza
        oCommand.Parameters.Add(oParam)

        ' The two account identifiers are strings sent as Char, so any padding or trimming follows
        ' the procedure's column definitions, not this code.
        oParam = New System.Data.SqlClient.SqlParameter("@Idcuenta", SqlDbType.Char)
        oParam.Value = Idcuenta
        oCommand.Parameters.Add(oParam)

        oParam = New System.Data.SqlClient.SqlParameter("@Idcuentaabono", SqlDbType.Char)
        oParam.Value = Idcuentaabono
        oCommand.Parameters.Add(oParam)

        oParam = New System.Data.SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        oParam.Value = Iva
        oCommand.Parameters.Add(oParam)

        ' Bultos is an Integer argument but is declared Decimal on the wire, like the document
        ' numbers.
        oParam = New System.Data.SqlClient.SqlParameter("@Bultos", SqlDbType.Decimal)
        oParam.Value = Bultos
        oCommand.Parameters.Add(oParam)

        oParam = New System.Data.SqlClient.SqlParameter("@Idagente1", SqlDbType.Int)
        oParam.Value = Idagente1
        oCommand.Parameters.Add(oParam)

        oParam = New System.Data.SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
        oParam.Value = Comision1
        oCommand.Parameters.Add(oParam)

        oParam = New System.Data.SqlClient.SqlParameter("@Idagente2", SqlDbType.Int)
        oParam.Value = Idagente2
        oCommand.Parameters.Add(oParam)

        oParam = New System.Data.SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
        oParam.Value = Comision2
        oCommand.Parameters.Add(oParam)

        oParam = New System.Data.SqlClient.SqlParameter("@Idmoneda", SqlDbType.Int)
        oParam.Value = Idmoneda
        oCommand.Parameters.Add(oParam)

        oParam = New System.Data.SqlClient.SqlParameter("@Kilos", SqlDbType.Float)
        oParam.Value = Kilos
        oCommand.Parameters.Add(oParam)

        oParam = New System.Data.SqlClient.SqlParameter("@Completo", SqlDbType.Bit)
        oParam.Value = Completo
        oCommand.Parameters.Add(oParam)

        ' From here on, most parameters get their own named variable instead of reusing oParam.
        ' This changes nothing in what is sent; each variable is used only for its own Add.
        Dim par3 As New System.Data.SqlClient.SqlParameter("@Idzona", SqlDbType.Int)
        par3.Value = idzona
        oCommand.Parameters.Add(par3)

        oParam = New System.Data.SqlClient.SqlParameter("@Idrepartidor", SqlDbType.Int)
        oParam.Value = Idrepartidor
        oCommand.Parameters.Add(oParam)


        oParam = New System.Data.SqlClient.SqlParameter("@Aceptado", SqlDbType.Bit)
        oParam.Value = Aceptado
        oCommand.Parameters.Add(oParam)

        oParam = New System.Data.SqlClient.SqlParameter("@Portes", SqlDbType.Money)
        oParam.Value = Portes
        oCommand.Parameters.Add(oParam)

        oParam = New System.Data.SqlClient.SqlParameter("@Suplidos", SqlDbType.Money)
        oParam.Value = Suplidos
        oCommand.Parameters.Add(oParam)

        oParam = New System.Data.SqlClient.SqlParameter("@Pverde", SqlDbType.Bit)
        oParam.Value = Pverde
        oCommand.Parameters.Add(oParam)

        oParam = New System.Data.SqlClient.SqlParameter("@Reqfinanciero", SqlDbType.Float)
        oParam.Value = Reqfinanciero
        oCommand.Parameters.Add(oParam)


        ' Fecsalida, fecprevistasalida and the later date arguments follow the same datetime range
        ' rule as @Fecha. The caller must pass an in-range value even when the date does not apply
        ' to the document.
        Dim par4 As New System.Data.SqlClient.SqlParameter("@Fecsalida", SqlDbType.DateTime)
        par4.Value = Fecsalida
        oCommand.Parameters.Add(par4)

        oParam = New System.Data.SqlClient.SqlParameter("@Idtipoportes", SqlDbType.Int)
        oParam.Value = Idtipoportes
        oCommand.Parameters.Add(oParam)

        Dim par6 As New System.Data.SqlClient.SqlParameter("@Idtransporte", SqlDbType.Int)
        par6.Value = Idtransporte
        oCommand.Parameters.Add(par6)

        ' Expedicion and tracking are sent as Char sized to the string, like the series parameters
        ' above.
        Dim par7 As New System.Data.SqlClient.SqlParameter("@expedicion", SqlDbType.Char)
        par7.Value = Expedicion
        oCommand.Parameters.Add(par7)

        Dim par8 As New System.Data.SqlClient.SqlParameter("@tracking", SqlDbType.Char)
        par8.Value = tracking
        oCommand.Parameters.Add(par8)

        Dim par9 As New System.Data.SqlClient.SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        par9.Value = fecprevistasalida
        oCommand.Parameters.Add(par9)

        Dim par10 As New System.Data.SqlClient.SqlParameter("@idcodigoespecia", SqlDbType.Int)
        par10.Value = idcodigoespecia
        oCommand.Parameters.Add(par10)

        Dim par13 As New System.Data.SqlClient.SqlParameter("@fecprevisto", SqlDbType.DateTime)
        par13.Value = fecprevisto
        oCommand.Parameters.Add(par13)


        Dim par14 As New System.Data.SqlClient.SqlParameter("@caja", SqlDbType.Int)
        par14.Value = caja
        oCommand.Parameters.Add(par14)


        Dim par15 As New System.Data.SqlClient.SqlParameter("@feccontable", SqlDbType.DateTime)
        par15.Value = feccontable
        oCommand.Parameters.Add(par15)


        Dim par16 As New System.Data.SqlClient.SqlParameter("@idincidencias", SqlDbType.Int)
        par16.Value = idincidencias
        oCommand.Parameters.Add(par16)

        Dim par17 As New System.Data.SqlClient.SqlParameter("@fecservicio", SqlDbType.DateTime)
        par17.Value = fecservicio
        oCommand.Parameters.Add(par17)

        Dim par18 As New System.Data.SqlClient.SqlParameter("@fecvisita", SqlDbType.DateTime)
        par18.Value = fecvisita
        oCommand.Parameters.Add(par18)

        Dim par19 As New System.Data.SqlClient.SqlParameter("@liqcomision1", SqlDbType.Bit)
        par19.Value = liqcomision1
        oCommand.Parameters.Add(par19)

        Dim par20 As New System.Data.SqlClient.SqlParameter("@liqcomision2", SqlDbType.Bit)
        par20.Value = liqcomision2
        oCommand.Parameters.Add(par20)

        Dim par21 As New System.Data.SqlClient.SqlParameter("@idtecnico", SqlDbType.Int)
        par21.Value = idtecnico
        oCommand.Parameters.Add(par21)

        Dim par22 As New System.Data.SqlClient.SqlParameter("@fecreparacion", SqlDbType.DateTime)
        par22.Value = fecreparacion
        oCommand.Parameters.Add(par22)

        ' The seven bi values form one group, and the iva, irq and irpf groups that follow mirror
        ' it one for one. Slot n of each group goes to parameters ending in n, so the caller must
        ' keep the slots aligned across all four groups.
        Dim par23 As New System.Data.SqlClient.SqlParameter("@bi1", SqlDbType.Money)
        par23.Value = bi1
        oCommand.Parameters.Add(par23)

        Dim par24 As New System.Data.SqlClient.SqlParameter("@bi2", SqlDbType.Money)
        par24.Value = bi2
        oCommand.Parameters.Add(par24)

        Dim par25 As New System.Data.SqlClient.SqlParameter("@bi3", SqlDbType.Money)
        par25.Value = bi3
        oCommand.Parameters.Add(par25)

        Dim par26 As New System.Data.SqlClient.SqlParameter("@bi4", SqlDbType.Money)
        par26.Value = bi4
        oCommand.Parameters.Add(par26)

        Dim par27 As New System.Data.SqlClient.SqlParameter("@bi5", SqlDbType.Money)
        par27.Value = bi5
        oCommand.Parameters.Add(par27)

        Dim par28 As New System.Data.SqlClient.SqlParameter("@bi6", SqlDbType.Money)
        par28.Value = bi6
        oCommand.Parameters.Add(par28)

        Dim par29 As New System.Data.SqlClient.SqlParameter("@bi7", SqlDbType.Money)
        par29.Value = bi7
        oCommand.Parameters.Add(par29)


        ' The iva amounts are Money values, separate from the Integer @Iva sent earlier. Both are
        ' passed exactly as the caller supplies them, and nothing here derives one from the other.
        Dim par30 As New System.Data.SqlClient.SqlParameter("@iva1", SqlDbType.Money)
        par30.Value = iva1
        oCommand.Parameters.Add(par30)

        Dim par31 As New System.Data.SqlClient.SqlParameter("@iva2", SqlDbType.Money)
        par31.Value = iva2
        oCommand.Parameters.Add(par31)

        Dim par32 As New System.Data.SqlClient.SqlParameter("@iva3", SqlDbType.Money)
        par32.Value = iva3
        oCommand.Parameters.Add(par32)

        Dim par33 As New System.Data.SqlClient.SqlParameter("@iva4", SqlDbType.Money)
        par33.Value = iva4
        oCommand.Parameters.Add(par33)

        Dim par34 As New System.Data.SqlClient.SqlParameter("@iva5", SqlDbType.Money)
        par34.Value = iva5
        oCommand.Parameters.Add(par34)

        Dim par35 As New System.Data.SqlClient.SqlParameter("@iva6", SqlDbType.Money)
        par35.Value = iva6
        oCommand.Parameters.Add(par35)

        Dim par36 As New System.Data.SqlClient.SqlParameter("@iva7", SqlDbType.Money)
        par36.Value = iva7
        oCommand.Parameters.Add(par36)

        ' These seven slot values are sent as Money with the same four-decimal limit as the bi and
        ' iva groups.
        Dim par37 As New System.Data.SqlClient.SqlParameter("@irq1", SqlDbType.Money)
        par37.Value = irq1
        oCommand.Parameters.Add(par37)


        Dim par38 As New System.Data.SqlClient.SqlParameter("@irq2", SqlDbType.Money)
        par38.Value = irq2
        oCommand.Parameters.Add(par38)

        Dim par39 As New System.Data.SqlClient.SqlParameter("@irq3", SqlDbType.Money)
        par39.Value = irq3
        oCommand.Parameters.Add(par39)

        Dim par40 As New System.Data.SqlClient.SqlParameter("@irq4", SqlDbType.Money)
        par40.Value = irq4
        oCommand.Parameters.Add(par40)

        Dim par41 As New System.Data.SqlClient.SqlParameter("@irq5", SqlDbType.Money)
        par41.Value = irq5
        oCommand.Parameters.Add(par41)

        Dim par42 As New System.Data.SqlClient.SqlParameter("@irq6", SqlDbType.Money)
        par42.Value = irq6
        oCommand.Parameters.Add(par42)

        Dim par43 As New System.Data.SqlClient.SqlParameter("@irq7", SqlDbType.Money)
        par43.Value = irq7
        oCommand.Parameters.Add(par43)


        ' The irpf group is the last of the four slot groups, and all seven values are Money.
        Dim par44 As New System.Data.SqlClient.SqlParameter("@irpf1", SqlDbType.Money)
        par44.Value = irpf1
        oCommand.Parameters.Add(par44)

        Dim par45 As New System.Data.SqlClient.SqlParameter("@irpf2", SqlDbType.Money)
        par45.Value = irpf2
        oCommand.Parameters.Add(par45)

        Dim par46 As New System.Data.SqlClient.SqlParameter("@irpf3", SqlDbType.Money)
        par46.Value = irpf3
        oCommand.Parameters.Add(par46)


        Dim par47 As New System.Data.SqlClient.SqlParameter("@irpf4", SqlDbType.Money)
        par47.Value = irpf4
        oCommand.Parameters.Add(par47)


        Dim par48 As New System.Data.SqlClient.SqlParameter("@irpf5", SqlDbType.Money)
        par48.Value = irpf5
        oCommand.Parameters.Add(par48)


        Dim par49 As New System.Data.SqlClient.SqlParameter("@irpf6", SqlDbType.Money)
        par49.Value = irpf6
        oCommand.Parameters.Add(par49)


        Dim par50 As New System.Data.SqlClient.SqlParameter("@irpf7", SqlDbType.Money)
        par50.Value = irpf7
        oCommand.Parameters.Add(par50)


        ' asunto and personacontacto are NVarChar, so a Nothing argument again means no value is
        ' sent for that parameter.
        Dim par51 As New System.Data.SqlClient.SqlParameter("@asunto", SqlDbType.NVarChar)
        par51.Value = asunto
        oCommand.Parameters.Add(par51)

        Dim par52 As New System.Data.SqlClient.SqlParameter("@personacontacto", SqlDbType.NVarChar)
        par52.Value = personacontacto
        oCommand.Parameters.Add(par52)

        Dim par53 As New System.Data.SqlClient.SqlParameter("@feccomienzo", SqlDbType.DateTime)
        par53.Value = feccomienzo
        oCommand.Parameters.Add(par53)

        Dim par54 As New System.Data.SqlClient.SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        par54.Value = fecfinalizacion
        oCommand.Parameters.Add(par54)

        Dim par55 As New System.Data.SqlClient.SqlParameter("@estado", SqlDbType.Int)
        par55.Value = estado
        oCommand.Parameters.Add(par55)

        Dim par56 As New System.Data.SqlClient.SqlParameter("@fectope", SqlDbType.DateTime)
        par56.Value = fectope
        oCommand.Parameters.Add(par56)

        ' idusuario is the last required argument. Everything after it comes from an Optional
        ' parameter and is sent whether or not the caller supplied it.
        Dim par57 As New System.Data.SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
        par57.Value = idusuario
        oCommand.Parameters.Add(par57)


        ' idproveedor is an Integer sent as Decimal. When omitted it goes as decimal 0, not as an
        ' absent value.
        Dim par58 As New System.Data.SqlClient.SqlParameter("@idproveedor", SqlDbType.Decimal)
        par58.Value = idproveedor
        oCommand.Parameters.Add(par58)

        Dim par59 As New System.Data.SqlClient.SqlParameter("@idserviciocontratado", SqlDbType.Int)
        par59.Value = idserviciocontratado
        oCommand.Parameters.Add(par59)

        Dim par60 As New System.Data.SqlClient.SqlParameter("@idportes", SqlDbType.Int)
        par60.Value = idportes
        oCommand.Parameters.Add(par60)

        Dim par61 As New System.Data.SqlClient.SqlParameter("@idcde", SqlDbType.Int)
        par61.Value = idcde
        oCommand.Parameters.Add(par61)

        Dim par62 As New System.Data.SqlClient.SqlParameter("@idreembolso", SqlDbType.Int)
        par62.Value = idreembolso
        oCommand.Parameters.Add(par62)

        ' copia and fechacopia are always sent as a pair. A caller that sets copia to True without
        ' passing fechacopia sends the default date declared in the signature.
        Dim par63 As New System.Data.SqlClient.SqlParameter("@copia", SqlDbType.Bit)
        par63.Value = copia
        oCommand.Parameters.Add(par63)

        Dim par64 As New System.Data.SqlClient.SqlParameter("@fechacopia", SqlDbType.DateTime)
        par64.Value = fechacopia
        oCommand.Parameters.Add(par64)


        ' The ReturnValue direction captures the integer from the procedure's RETURN statement.
        ' SQL Server yields 0 when the procedure ends without an explicit RETURN value.
        Dim oParam2 As New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        oParam2.Direction = ParameterDirection.ReturnValue
        oCommand.Parameters.Add(oParam2)


        Try
            ' Rows affected, the count that ExecuteNonQuery returns, are discarded. Only the
            ' return-value parameter is read back.
            oCommand.ExecuteNonQuery()
            ' The value passes through CShort before widening to Integer, so it must lie between
            ' -32768 and 32767. Outside that range, CShort raises OverflowException, and the
            ' Finally block still closes the connection.
            RETURN_VALUE = CShort(oCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            ' This close runs after both success and failure of the execute or the read-back. A
            ' failed Open never reaches this block.
            oConexion.Close()
        End Try
        ' When control reaches this point, RETURN_VALUE holds the procedure's code.
        Return RETURN_VALUE

    End Function


End Class
End Namespace
