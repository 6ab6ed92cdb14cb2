' Wraps a set of SQL Server stored procedures that record payment data, invoice collection and
' payment flags, serial-number records, ledger-entry account changes and printer settings. Each
' public function follows the same sequence: build a SqlConnection from the caller's connection
' string, open it, fill a StoredProcedure SqlCommand with typed parameters taken from its
' arguments, add a @RETURN_VALUE parameter, run ExecuteNonQuery and hand back the procedure's
' integer status. No state is shared between calls, because each call creates, opens and closes
' its own connection, so the functions can be called in any order. A SqlException from Open is
' shown in a message box and rethrown, and exceptions during execution pass straight to the
' caller.
Namespace Datos
Partial Public Class Modifica

    Public Function ActualizaPago(ByVal CadenaConexion As String, ByVal Ejercicio As Int32, ByVal Serie As String, ByVal Numero As Integer, ByVal Centro As Integer, ByVal Cliente As Integer, ByVal Banco As Integer _
     , ByVal importe As Double, ByVal Gastos As Double, ByVal Impcobrado As Double, ByVal Femision As Date, ByVal Fvto As Date, ByVal Tipo As Integer, ByVal Concepto As String, ByVal Cobrado As Boolean, ByVal FP As Integer _
     , ByVal Remesa As Integer, ByVal Cheque As String, ByVal Cta As String, ByVal Nli As Integer, ByVal Ejerciciodoc As Integer, ByVal Centrodoc As Integer, ByVal Seriedoc As String, ByVal numerodoc As Integer) As Integer

        'se conecta a la base de datos

        Dim conn As New SqlClient.SqlConnection(CadenaConexion)

        ' If Open fails, the message is shown and the exception is then passed on to the caller.
        Try

            ' A SqlConnection created on the line above starts in the Closed state, so this test
            ' always leads to Open here.
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch sqlException As SqlClient.SqlException
            ' MessageBox.Show blocks until the user dismisses the box, so the rethrow below, and
            ' with it the caller's error handling, waits on the user.
            System.Windows.Forms.MessageBox.Show(sqlException.Message)
            ' Throw with no operand rethrows the same exception with its stack trace kept; only
            ' SqlException is caught, so other failures from Open, such as an
            ' InvalidOperationException for a bad connection string state, skip the message box.
            Throw
        End Try

        'ejecutar sp

        ' Create a sqlCommand object.
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand()

        ' Define cmd as a SPROC.
        cmd.Connection = conn
        cmd.CommandText = "dbo.gestion_ActualizaPago"
        ' With CommandType.StoredProcedure, CommandText is the procedure name and SqlClient binds
        ' the parameters below by name, so the order they are added in does not have to match the
        ' procedure's declaration.
        cmd.CommandType = CommandType.StoredProcedure

        ' Add the parameters to the SPROC.
        Dim paramAmount As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        paramAmount.Value = Ejercicio
        cmd.Parameters.Add(paramAmount)

        Dim paramdescription As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        paramdescription.Value = Centro
        cmd.Parameters.Add(paramdescription)

        ' Char parameters here have no Size set, so the length sent is taken from the string
        ' passed; a Nothing string leaves the parameter without a value, which SQL Server reports
        ' as a missing parameter unless the procedure declares a default.
        Dim paramDate As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        paramDate.Value = Serie
        cmd.Parameters.Add(paramDate)

        Dim paramAcctDR As New SqlClient.SqlParameter("@Numero", SqlDbType.Int)
        paramAcctDR.Value = Numero
        cmd.Parameters.Add(paramAcctDR)

        ' The Cliente argument is the one that reaches the procedure as @Idproveedor.
        Dim paramAcctCR As New SqlClient.SqlParameter("@Idproveedor", SqlDbType.Int)
        paramAcctCR.Value = Cliente
        cmd.Parameters.Add(paramAcctCR)

        Dim paramdescription9 As New SqlClient.SqlParameter("@Idbanco", SqlDbType.Int)
        paramdescription9.Value = Banco
        cmd.Parameters.Add(paramdescription9)

        ' Money parameters receive a Double; money keeps four decimal places, so finer fractions
        ' of the Double do not survive the trip.
        Dim paramdescription10 As New SqlClient.SqlParameter("@Importe", SqlDbType.Money)
        paramdescription10.Value = importe
        cmd.Parameters.Add(paramdescription10)

        Dim paramdescription1 As New SqlClient.SqlParameter("@Impcobrado", SqlDbType.Money)
        paramdescription1.Value = Impcobrado
        cmd.Parameters.Add(paramdescription1)

        ' Femision and Fvto are non-nullable Date values, so some date is always sent; an unset
        ' Date lies below the earliest DateTime value SQL Server accepts and makes ExecuteNonQuery
        ' throw.
        Dim paramdescription2 As New SqlClient.SqlParameter("@Femision", SqlDbType.DateTime)
        paramdescription2.Value = Femision
        cmd.Parameters.Add(paramdescription2)

        Dim paramdescription3 As New SqlClient.SqlParameter("@Fvto", SqlDbType.DateTime)
        paramdescription3.Value = Fvto
        cmd.Parameters.Add(paramdescription3)

        Dim paramdescription4 As New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        paramdescription4.Value = Tipo
        cmd.Parameters.Add(paramdescription4)

        Dim paramdescription5 As New SqlClient.SqlParameter("@Concepto", SqlDbType.Char)
        paramdescription5.Value = Concepto
        cmd.Parameters.Add(paramdescription5)

        Dim paramdescription6 As New SqlClient.SqlParameter("@Cobrado", SqlDbType.Bit)
        paramdescription6.Value = Cobrado
        cmd.Parameters.Add(paramdescription6)

        Dim paramdescription8 As New SqlClient.SqlParameter("@Idfpago", SqlDbType.Int)
        paramdescription8.Value = FP
        cmd.Parameters.Add(paramdescription8)

        Dim paramdescription11 As New SqlClient.SqlParameter("@Remesa", SqlDbType.Int)
        paramdescription11.Value = Remesa
        cmd.Parameters.Add(paramdescription11)

        Dim paramdescription12 As New SqlClient.SqlParameter("@Numerocheque", SqlDbType.Char)
        paramdescription12.Value = Cheque
        cmd.Parameters.Add(paramdescription12)

        Dim paramdescription17 As New SqlClient.SqlParameter("@Cta", SqlDbType.Char)
        paramdescription17.Value = Cta
        cmd.Parameters.Add(paramdescription17)

        Dim paramdescription18 As New SqlClient.SqlParameter("@Gastos", SqlDbType.Money)
        paramdescription18.Value = Gastos
        cmd.Parameters.Add(paramdescription18)

        ' This value is fixed to an empty string on every call, whatever the caller has.
        Dim paramdescription19 As New SqlClient.SqlParameter("@Documento", SqlDbType.NVarChar)
        paramdescription19.Value = ""
        cmd.Parameters.Add(paramdescription19)

        Dim paramdescription20 As New SqlClient.SqlParameter("@Nli", SqlDbType.Int)
        paramdescription20.Value = Nli
        cmd.Parameters.Add(paramdescription20)

        Dim paramdescription21 As New SqlClient.SqlParameter("@Ejerciciodoc", SqlDbType.Int)
        paramdescription21.Value = Ejerciciodoc
        cmd.Parameters.Add(paramdescription21)

        Dim paramdescription22 As New SqlClient.SqlParameter("@Centrodoc", SqlDbType.Int)
        paramdescription22.Value = Centrodoc
        cmd.Parameters.Add(paramdescription22)

        Dim paramdescription23 As New SqlClient.SqlParameter("@Seriedoc", SqlDbType.Char)
        paramdescription23.Value = Seriedoc
        cmd.Parameters.Add(paramdescription23)

        Dim paramdescription24 As New SqlClient.SqlParameter("@Numerodoc", SqlDbType.Int)
        paramdescription24.Value = numerodoc
        cmd.Parameters.Add(paramdescription24)

        ' ReturnValue direction captures the integer from the procedure's RETURN statement; SQL
        ' Server yields 0 when a procedure ends without one.
        Dim parameterReturnValue As SqlClient.SqlParameter = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameterReturnValue.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(parameterReturnValue)

        ' The status is held in an Int16 although the parameter and the function are Integer: the
        ' Object read from Value is narrowed on assignment, so a status of 7 comes back as 7, but
        ' one above 32767, for example 40000, raises OverflowException after the procedure has
        ' already run.
        Dim returnValue As Int16
        ' Execute the sproc.
        Try
            ' The rows-affected count returned here is ignored; the return parameter is only
            ' filled once execution completes, which is why it is read after this call.
            cmd.ExecuteNonQuery()

            returnValue = cmd.Parameters("@RETURN_VALUE").Value
        Finally
            ' Close runs whether or not ExecuteNonQuery returns normally; an exception from it goes
            ' on to the caller after the Close.
            conn.Close()
        End Try

        ' Widening the Int16 back to the Integer return type cannot fail.
        Return returnValue

    End Function

    ''' <summary>
    ''' Sends the four-part document key (Ejercicio, Centro, Serie, Numero) with a date and the
    ''' Pagado flag to dbo.gestion_ActualizaCobroFactura and returns its status.
    ''' ActualizaPagoFactura has the same arguments, parameter names and types, differing only in
    ''' the procedure it calls, so a change to the key or to the flag usually belongs in both.
    ''' </summary>
    Public Function ActualizaCobroFactura(ByVal CadenaConexion As String, ByVal Ejercicio As Int32, ByVal Serie As String, ByVal Numero As Integer, ByVal Centro As Integer, ByVal Fecha As Date, ByVal Pagado As Boolean) As Integer
        'se conecta a la base de datos
        Dim conn As New SqlClient.SqlConnection(CadenaConexion)

        ' As in ActualizaPago, only a SqlException from Open is displayed before it is rethrown.
        Try

            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch sqlException As SqlClient.SqlException
            System.Windows.Forms.MessageBox.Show(sqlException.Message)
            Throw
        End Try

        'ejecutar sp

        ' Create a sqlCommand object.
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand()

        ' Define cmd as a SPROC.
        cmd.Connection = conn
        cmd.CommandText = "dbo.gestion_ActualizaCobroFactura"
        cmd.CommandType = CommandType.StoredProcedure

        ' Add the parameters to the SPROC.
        Dim paramAmount As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        paramAmount.Value = Ejercicio
        cmd.Parameters.Add(paramAmount)

        Dim paramdescription As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        paramdescription.Value = Centro
        cmd.Parameters.Add(paramdescription)

        ' @Serie is sent at the length of the string given, so any padding or trimming to the
        ' column width is left to the procedure.
        Dim paramDate As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        paramDate.Value = Serie
        cmd.Parameters.Add(paramDate)

        Dim paramAcctDR As New SqlClient.SqlParameter("@Numero", SqlDbType.Int)
        paramAcctDR.Value = Numero
        cmd.Parameters.Add(paramAcctDR)

        Dim paramdescription2 As New SqlClient.SqlParameter("@Fecha", SqlDbType.DateTime)
        paramdescription2.Value = Fecha
        cmd.Parameters.Add(paramdescription2)

        ' A Boolean maps to bit as 1 for True and 0 for False.
        Dim paramdescription6 As New SqlClient.SqlParameter("@Pagado", SqlDbType.Bit)
        paramdescription6.Value = Pagado
        cmd.Parameters.Add(paramdescription6)

        Dim parameterReturnValue As SqlClient.SqlParameter = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameterReturnValue.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(parameterReturnValue)

        ' Same Int16 narrowing as in ActualizaPago: a status outside -32768 to 32767 raises
        ' OverflowException.
        Dim returnValue As Int16
        ' Execute the sproc.
        Try
            cmd.ExecuteNonQuery()

            returnValue = cmd.Parameters("@RETURN_VALUE").Value
        Finally
            ' Closing in Finally releases the connection even when ExecuteNonQuery throws; that
            ' exception then continues to the caller.
            conn.Close()
        End Try

        Return returnValue
    End Function

    ''' <summary>
    ''' Counterpart of ActualizaCobroFactura for dbo.gestion_ActualizaPagoFactura: same seven
    ''' arguments, same parameter names and types, same open, execute and status handling.
    ''' </summary>
    Public Function ActualizaPagoFactura(ByVal CadenaConexion As String, ByVal Ejercicio As Int32, ByVal Serie As String, ByVal Numero As Integer, ByVal Centro As Integer, ByVal Fecha As Date, ByVal Pagado As Boolean) As Integer
        'se conecta a la base de datos
        Dim conn As New SqlClient.SqlConnection(CadenaConexion)

        Try

            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch sqlException As SqlClient.SqlException
            System.Windows.Forms.MessageBox.Show(sqlException.Message)
            Throw
        End Try

        'ejecutar sp

        ' Create a sqlCommand object.
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand()

        ' Define cmd as a SPROC.
        cmd.Connection = conn
        ' This procedure name is the only thing that distinguishes the function from
        ' ActualizaCobroFactura.
        cmd.CommandText = "dbo.gestion_ActualizaPagoFactura"
        cmd.CommandType = CommandType.StoredProcedure

        ' Add the parameters to the SPROC.
        Dim paramAmount As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        paramAmount.Value = Ejercicio
        cmd.Parameters.Add(paramAmount)

        Dim paramdescription As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        paramdescription.Value = Centro
        cmd.Parameters.Add(paramdescription)

        Dim paramDate As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        paramDate.Value = Serie
        cmd.Parameters.Add(paramDate)

        Dim paramAcctDR As New SqlClient.SqlParameter("@Numero", SqlDbType.Int)
        paramAcctDR.Value = Numero
        cmd.Parameters.Add(paramAcctDR)

        Dim paramdescription2 As New SqlClient.SqlParameter("@Fecha", SqlDbType.DateTime)
        paramdescription2.Value = Fecha
        cmd.Parameters.Add(paramdescription2)

        ' No combination of Fecha and Pagado is checked on this side; both are passed exactly as
        ' given.
        Dim paramdescription6 As New SqlClient.SqlParameter("@Pagado", SqlDbType.Bit)
        paramdescription6.Value = Pagado
        cmd.Parameters.Add(paramdescription6)

        Dim parameterReturnValue As SqlClient.SqlParameter = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameterReturnValue.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(parameterReturnValue)

        Dim returnValue As Int16
        ' Execute the sproc.
        Try
            cmd.ExecuteNonQuery()

            returnValue = cmd.Parameters("@RETURN_VALUE").Value
        Finally
            ' The connection is closed whether or not the procedure succeeds.
            conn.Close()
        End Try

        Return returnValue
    End Function

    Public Function ActualizaLenCuenta(ByVal CadenaConexion As String, ByVal cuenta As String, ByVal ejercicio As Integer, ByVal fecha As Date, ByVal Apunte As Integer) As Integer

        'se conecta a la base de datos

        Dim conn As New SqlClient.SqlConnection(CadenaConexion)

        Try

            If conn.State <> ConnectionState.Open Then
                ' A SqlException here is shown and rethrown before any parameter is built.
                conn.Open()
            End If
        Catch sqlException As SqlClient.SqlException
            System.Windows.Forms.MessageBox.Show(sqlException.Message)
            Throw
        End Try

        'ejecutar sp

        ' Create a sqlCommand object.
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand()

        ' Define cmd as a SPROC.
        cmd.Connection = conn
        cmd.CommandText = "dbo.conta_ActualizaLenCuenta"
        cmd.CommandType = CommandType.StoredProcedure

        ' Add the parameters to the SPROC.

        Dim paramAmount As New SqlClient.SqlParameter("@ejercicio", SqlDbType.Int)
        paramAmount.Value = ejercicio
        cmd.Parameters.Add(paramAmount)

        ' fecha is a non-nullable Date; an unset value lies below the DateTime range and makes
        ' ExecuteNonQuery throw.
        Dim paramDate As New SqlClient.SqlParameter("@fecapunte", SqlDbType.DateTime)
        paramDate.Value = fecha
        cmd.Parameters.Add(paramDate)

        Dim paramAcctDR As New SqlClient.SqlParameter("@apunte", SqlDbType.Int)
        paramAcctDR.Value = Apunte
        cmd.Parameters.Add(paramAcctDR)

        ' The account code is added last although it is the first argument after the connection
        ' string; binding is by name, so order does not matter.
        Dim paramdescription As New SqlClient.SqlParameter("@idcuenta", SqlDbType.Char)
        paramdescription.Value = cuenta
        cmd.Parameters.Add(paramdescription)

        Dim parameterReturnValue As SqlClient.SqlParameter = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameterReturnValue.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(parameterReturnValue)

        Dim returnValue As Int16
        ' Execute the sproc.
        Try
            cmd.ExecuteNonQuery()

            ' Narrowed into Int16 as in the other functions.
            returnValue = cmd.Parameters("@RETURN_VALUE").Value
        Finally
            conn.Close()
        End Try

        Return returnValue

    End Function

    ''' <summary>
    ''' Writes every field of one serial-number record through dbo.gestion_ActualizaNSerie and
    ''' returns the status: article and brand, model and colour ids, the document key (ejerdoc,
    ''' centrodoc, seriedoc, numerodoc, tipodoc), supplier and customer fields, ticket, albaran and
    ''' invoice references, and the rma block. All 34 values are sent on every call; there is no way
    ''' to leave a field out.
    ''' </summary>
    Public Function ActualizaNSerie(ByVal CadenaConexion As String, ByVal nserie As String, ByVal articulo As String, ByVal idmarca As Integer, ByVal idmodelo As Int16, ByVal idcolor As Int16, ByVal ejerciciodoc As Int16, ByVal centrodoc As Integer, ByVal seriedoc As String, ByVal numerodoc As Integer, ByVal tipodoc As Integer, ByVal documento As String, ByVal fecrecepcion As Date, ByVal fecdocumento As Date, ByVal garantiaprov As String, ByVal proveedor As Integer, ByVal fecsalidaprov As Date, ByVal agenciaenvioprov As Integer, ByVal observaciones As String, ByVal garantiacli As String, ByVal Cliente As Integer, ByVal serieticket As String, ByVal numeroticket As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer, ByVal seriefactura As String, ByVal numerofactura As Integer, ByVal accesorios As String, ByVal serierma As String, ByVal numerorma As Integer, ByVal documentorma As String, ByVal idagenciaenvio As Integer, ByVal fecenviorma As Date, ByVal estadorma As Integer, ByVal nli As Integer) As Integer
        'se conecta a la base de datos
        Dim conn As New SqlClient.SqlConnection(CadenaConexion)

        Try

            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch sqlException As SqlClient.SqlException
            System.Windows.Forms.MessageBox.Show(sqlException.Message)
            ' Rethrown after the message, so nothing below runs when Open fails.
            Throw
        End Try

        'ejecutar sp

        ' Create a sqlCommand object.
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand()

        ' Define cmd as a SPROC.
        cmd.Connection = conn
        cmd.CommandText = "dbo.gestion_ActualizaNSerie"
        cmd.CommandType = CommandType.StoredProcedure

        ' Add the parameters to the SPROC.

        Dim paramAmount As New SqlClient.SqlParameter("@nserie", SqlDbType.NVarChar)
        paramAmount.Value = nserie
        cmd.Parameters.Add(paramAmount)

        Dim paramdescription As New SqlClient.SqlParameter("@articulo", SqlDbType.NVarChar)
        paramdescription.Value = articulo
        cmd.Parameters.Add(paramdescription)

        Dim paramdescription23 As New SqlClient.SqlParameter("@idmarca", SqlDbType.Int)
        paramdescription23.Value = idmarca
        cmd.Parameters.Add(paramdescription23)

        ' idmodelo, idcolor and ejerciciodoc arrive as Int16 arguments widened into Int
        ' parameters, so callers are limited to -32768 through 32767 for them even though the
        ' parameters are typed Int.
        Dim paramdescription9 As New SqlClient.SqlParameter("@idmodelo", SqlDbType.Int)
        paramdescription9.Value = idmodelo
        cmd.Parameters.Add(paramdescription9)

        Dim paramdescription33 As New SqlClient.SqlParameter("@Idcolor", SqlDbType.Int)
        paramdescription33.Value = idcolor
        cmd.Parameters.Add(paramdescription33)

        Dim paramdescription34 As New SqlClient.SqlParameter("@ejerdoc", SqlDbType.Int)
        paramdescription34.Value = ejerciciodoc
        cmd.Parameters.Add(paramdescription34)

        Dim paramdescription28 As New SqlClient.SqlParameter("@centrodoc", SqlDbType.Int)
        paramdescription28.Value = centrodoc
        cmd.Parameters.Add(paramdescription28)

        ' Char and NVarChar parameters in this function have no Size, so each string is sent at
        ' its own length.
        Dim paramdescription35 As New SqlClient.SqlParameter("@seriedoc", SqlDbType.Char)
        paramdescription35.Value = seriedoc
        cmd.Parameters.Add(paramdescription35)

        Dim paramDate As New SqlClient.SqlParameter("@numerodoc", SqlDbType.Int)
        paramDate.Value = numerodoc
        cmd.Parameters.Add(paramDate)

        Dim paramAcctDR As New SqlClient.SqlParameter("@tipodoc", SqlDbType.Int)
        paramAcctDR.Value = tipodoc
        cmd.Parameters.Add(paramAcctDR)

        ' documento here comes from the caller, unlike ActualizaPago where @Documento is always
        ' empty.
        Dim paramdescription2 As New SqlClient.SqlParameter("@documento", SqlDbType.NVarChar)
        paramdescription2.Value = documento
        cmd.Parameters.Add(paramdescription2)

        Dim paramAcctCR As New SqlClient.SqlParameter("@fecrecepcion", SqlDbType.DateTime)
        paramAcctCR.Value = fecrecepcion
        cmd.Parameters.Add(paramAcctCR)

        Dim paramdescription5 As New SqlClient.SqlParameter("@fecdocumento", SqlDbType.DateTime)
        paramdescription5.Value = fecdocumento
        cmd.Parameters.Add(paramdescription5)

        Dim paramdescription7 As New SqlClient.SqlParameter("@garantiaprov", SqlDbType.NVarChar)
        paramdescription7.Value = garantiaprov
        cmd.Parameters.Add(paramdescription7)

        Dim paramdescription36 As New SqlClient.SqlParameter("@proveedor", SqlDbType.Int)
        paramdescription36.Value = proveedor
        cmd.Parameters.Add(paramdescription36)

        ' Every date in this function is a non-nullable Date, so even a record with no
        ' fecsalidaprov or fecenviorma still sends some date; an unset value falls below the
        ' DateTime range and fails at execution.
        Dim paramdescription4 As New SqlClient.SqlParameter("@fecsalidaprov", SqlDbType.DateTime)
        paramdescription4.Value = fecsalidaprov
        cmd.Parameters.Add(paramdescription4)

        Dim paramdescription10 As New SqlClient.SqlParameter("@agenciaenvioprov", SqlDbType.Int)
        paramdescription10.Value = agenciaenvioprov
        cmd.Parameters.Add(paramdescription10)

        Dim paramdescription6 As New SqlClient.SqlParameter("@observaciones", SqlDbType.NVarChar)
        paramdescription6.Value = observaciones
        cmd.Parameters.Add(paramdescription6)

        Dim paramdescription3 As New SqlClient.SqlParameter("@garantiacli", SqlDbType.NVarChar)
        paramdescription3.Value = garantiacli
        cmd.Parameters.Add(paramdescription3)

        ' Cliente is sent under its own name here, unlike ActualizaPago where an argument named
        ' Cliente goes out as @Idproveedor.
        Dim paramdescription37 As New SqlClient.SqlParameter("@cliente", SqlDbType.Int)
        paramdescription37.Value = Cliente
        cmd.Parameters.Add(paramdescription37)

        Dim paramdescription15 As New SqlClient.SqlParameter("@serieticket", SqlDbType.Char)
        paramdescription15.Value = serieticket
        cmd.Parameters.Add(paramdescription15)

        Dim paramdescription8 As New SqlClient.SqlParameter("@numeroticket", SqlDbType.Int)
        paramdescription8.Value = numeroticket
        cmd.Parameters.Add(paramdescription8)

        Dim paramdescription16 As New SqlClient.SqlParameter("@seriealbaran", SqlDbType.Char)
        paramdescription16.Value = seriealbaran
        cmd.Parameters.Add(paramdescription16)

        Dim paramdescription22 As New SqlClient.SqlParameter("@numeroalbaran", SqlDbType.Int)
        paramdescription22.Value = numeroalbaran
        cmd.Parameters.Add(paramdescription22)

        Dim paramdescription17 As New SqlClient.SqlParameter("@seriefactura", SqlDbType.Char)
        paramdescription17.Value = seriefactura
        cmd.Parameters.Add(paramdescription17)

        Dim paramdescription26 As New SqlClient.SqlParameter("@numerofactura", SqlDbType.Int)
        paramdescription26.Value = numerofactura
        cmd.Parameters.Add(paramdescription26)

        Dim paramdescription25 As New SqlClient.SqlParameter("@accesorios", SqlDbType.NVarChar)
        paramdescription25.Value = accesorios
        cmd.Parameters.Add(paramdescription25)

        ' The rma series, number, document, agency, date and state are sent together with the
        ' rest, even when the caller has no rma data to record.
        Dim paramdescription38 As New SqlClient.SqlParameter("@serierma", SqlDbType.Char)
        paramdescription38.Value = serierma
        cmd.Parameters.Add(paramdescription38)

        Dim paramdescription29 As New SqlClient.SqlParameter("@numerorma", SqlDbType.Int)
        paramdescription29.Value = numerorma
        cmd.Parameters.Add(paramdescription29)

        Dim paramdescription30 As New SqlClient.SqlParameter("@documentorma", SqlDbType.NVarChar)
        paramdescription30.Value = documentorma
        cmd.Parameters.Add(paramdescription30)

        Dim paramdescription31 As New SqlClient.SqlParameter("@idagenciaenvio", SqlDbType.Int)
        paramdescription31.Value = idagenciaenvio
        cmd.Parameters.Add(paramdescription31)

        Dim paramdescription32 As New SqlClient.SqlParameter("@fecenviorma", SqlDbType.DateTime)
        paramdescription32.Value = fecenviorma
        cmd.Parameters.Add(paramdescription32)

        Dim paramdescription11 As New SqlClient.SqlParameter("@estadorma", SqlDbType.Int)
        paramdescription11.Value = estadorma
        cmd.Parameters.Add(paramdescription11)

        Dim paramdescription12 As New SqlClient.SqlParameter("@nli", SqlDbType.Int)
        paramdescription12.Value = nli
        cmd.Parameters.Add(paramdescription12)

        Dim parameterReturnValue As SqlClient.SqlParameter = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameterReturnValue.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(parameterReturnValue)

        Dim returnValue As Int16
        ' Execute the sproc.
        Try
            cmd.ExecuteNonQuery()

            ' Read only after execution completes, and narrowed into Int16 as elsewhere.
            returnValue = cmd.Parameters("@RETURN_VALUE").Value
        Finally
            ' Closing here runs whether the procedure succeeded or threw.
            conn.Close()
        End Try

        Return returnValue
    End Function

    ''' <summary>
    ''' Sends nserie with a document type and key (Ejercicio, Centro, Serie, Numero) to
    ''' dbo.gestion_ActualizaTipoNserie, using the same parameter names ActualizaNSerie uses for its
    ''' document fields, and returns the status.
    ''' </summary>
    Public Function ActualizaTipoNserie(ByVal CadenaConexion As String, ByVal nserie As String, ByVal Tipo As Integer, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        'se conecta a la base de datos
        Dim conn As New SqlClient.SqlConnection(CadenaConexion)

        Try

            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch sqlException As SqlClient.SqlException
            System.Windows.Forms.MessageBox.Show(sqlException.Message)
            Throw
        End Try

        'ejecutar sp

        ' Create a sqlCommand object.
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand()

        ' Define cmd as a SPROC.
        cmd.Connection = conn
        cmd.CommandText = "dbo.gestion_ActualizaTipoNserie"
        cmd.CommandType = CommandType.StoredProcedure

        ' Add the parameters to the SPROC.

        Dim paramAmount As New SqlClient.SqlParameter("@nserie", SqlDbType.NVarChar)
        paramAmount.Value = nserie
        cmd.Parameters.Add(paramAmount)

        ' The argument names differ from the parameter names: Tipo becomes @tipodoc, Ejercicio
        ' @ejerdoc, Centro @centrodoc, Serie @seriedoc and Numero @numerodoc, and this mapping is
        ' only visible in these lines.
        Dim paramdescription4 As New SqlClient.SqlParameter("@tipodoc", SqlDbType.Int)
        paramdescription4.Value = Tipo
        cmd.Parameters.Add(paramdescription4)

        Dim paramdescription2 As New SqlClient.SqlParameter("@ejerdoc", SqlDbType.Int)
        paramdescription2.Value = Ejercicio
        cmd.Parameters.Add(paramdescription2)

        Dim paramDate As New SqlClient.SqlParameter("@centrodoc", SqlDbType.Int)
        paramDate.Value = Centro
        cmd.Parameters.Add(paramDate)

        Dim paramAcctDR As New SqlClient.SqlParameter("@seriedoc", SqlDbType.Char)
        paramAcctDR.Value = Serie
        cmd.Parameters.Add(paramAcctDR)

        Dim paramdescription As New SqlClient.SqlParameter("@numerodoc", SqlDbType.Int)
        paramdescription.Value = Numero
        cmd.Parameters.Add(paramdescription)

        Dim parameterReturnValue As SqlClient.SqlParameter = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameterReturnValue.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(parameterReturnValue)

        Dim returnValue As Int16
        ' Execute the sproc.
        Try
            cmd.ExecuteNonQuery()

            ' Same Int16 narrowing of the status as in the other functions.
            returnValue = cmd.Parameters("@RETURN_VALUE").Value
        Finally
            conn.Close()
        End Try

        Return returnValue
    End Function

    ''' <summary>
    ''' Calls dbo.conta_ActualizaCuentaApunte with an entry key (ejercicio, fecha, apunte) and an
    ''' account code, and returns the status; its arguments put idcuenta last, unlike
    ''' ActualizaLenCuenta where the account comes first.
    ''' </summary>
    Public Function ActualizaCuentaApunte(ByVal CadenaConexion As String, ByVal ejercicio As Integer, ByVal fecha As Date, ByVal apunte As Integer, ByVal idcuenta As String) As Integer

        'se conecta a la base de datos

        Dim conn As New SqlClient.SqlConnection(CadenaConexion)

        Try

            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch sqlException As SqlClient.SqlException
            System.Windows.Forms.MessageBox.Show(sqlException.Message)
            Throw
        End Try

        'ejecutar sp

        ' Create a sqlCommand object.
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand()

        ' Define cmd as a SPROC.
        cmd.Connection = conn
        cmd.CommandText = "dbo.conta_ActualizaCuentaApunte"
        cmd.CommandType = CommandType.StoredProcedure

        ' Add the parameters to the SPROC.

        Dim paramAmount As New SqlClient.SqlParameter("@ejercicio", SqlDbType.Int)
        paramAmount.Value = ejercicio
        cmd.Parameters.Add(paramAmount)

        Dim paramDate As New SqlClient.SqlParameter("@fecapunte", SqlDbType.DateTime)
        paramDate.Value = fecha
        cmd.Parameters.Add(paramDate)

        ' @apunte is declared Decimal here while an Integer is passed; the whole number arrives
        ' unchanged, for example 125 as 125, although ActualizaLenCuenta sends the same parameter
        ' name as Int.
        Dim paramAcctDR As New SqlClient.SqlParameter("@apunte", SqlDbType.Decimal)
        paramAcctDR.Value = apunte
        cmd.Parameters.Add(paramAcctDR)

        ' The account code goes out as Char at the length of the string passed.
        Dim paramdescription As New SqlClient.SqlParameter("@idcuenta", SqlDbType.Char)
        paramdescription.Value = idcuenta
        cmd.Parameters.Add(paramdescription)

        Dim parameterReturnValue As SqlClient.SqlParameter = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameterReturnValue.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(parameterReturnValue)

        Dim returnValue As Int16
        ' Execute the sproc.
        Try
            cmd.ExecuteNonQuery()

            ' A status outside the Int16 range raises OverflowException here, after the procedure
            ' has run.
            returnValue = cmd.Parameters("@RETURN_VALUE").Value
        Finally
            conn.Close()
        End Try

        Return returnValue

    End Function

    ''' <summary>
    ''' Sends a tipodocumento and documento pair with an impresora name, idusuario, a copias count,
    ''' a puesto string and the seleccionar flag to dbo.gestion_ActualizaImpresora, and returns the
    ''' status.
    ''' </summary>
    Public Function ActualizaImpresora(ByVal CadenaConexion As String, ByVal tipodocumento As Integer, ByVal documento As String, ByVal impresora As String, ByVal idusuario As Integer, ByVal copias As Integer, ByVal puesto As String, ByVal seleccionar As Boolean) As Integer

        'se conecta a la base de datos

        Dim conn As New SqlClient.SqlConnection(CadenaConexion)

        Try

            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch sqlException As SqlClient.SqlException
            System.Windows.Forms.MessageBox.Show(sqlException.Message)
            ' Rethrown after the message, so the caller still sees the failure.
            Throw
        End Try

        'ejecutar sp

        ' Create a sqlCommand object.
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand()

        ' Define cmd as a SPROC.
        cmd.Connection = conn
        cmd.CommandText = "dbo.gestion_ActualizaImpresora"
        cmd.CommandType = CommandType.StoredProcedure

        ' Add the parameters to the SPROC.

        Dim paramAmount As New SqlClient.SqlParameter("@tipodocumento", SqlDbType.Int)
        paramAmount.Value = tipodocumento
        cmd.Parameters.Add(paramAmount)

        ' documento, impresora and puesto are NVarChar with no Size, so each is sent at the length
        ' of its string.
        Dim paramDate As New SqlClient.SqlParameter("@documento", SqlDbType.NVarChar)
        paramDate.Value = documento
        cmd.Parameters.Add(paramDate)

        Dim paramAcctDR As New SqlClient.SqlParameter("@impresora", SqlDbType.NVarChar)
        paramAcctDR.Value = impresora
        cmd.Parameters.Add(paramAcctDR)

        Dim paramdescription1 As New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
        paramdescription1.Value = idusuario
        cmd.Parameters.Add(paramdescription1)

        ' copias is passed unchecked; zero or negative counts are not rejected on this side.
        Dim paramdescription As New SqlClient.SqlParameter("@copias", SqlDbType.Int)
        paramdescription.Value = copias
        cmd.Parameters.Add(paramdescription)

        Dim paramdescription2 As New SqlClient.SqlParameter("@puesto", SqlDbType.NVarChar)
        paramdescription2.Value = puesto
        cmd.Parameters.Add(paramdescription2)

        ' seleccionar becomes bit 1 for True and 0 for False.
        Dim paramdescription3 As New SqlClient.SqlParameter("@seleccionar", SqlDbType.Bit)
        paramdescription3.Value = seleccionar
        cmd.Parameters.Add(paramdescription3)

        Dim parameterReturnValue As SqlClient.SqlParameter = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameterReturnValue.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(parameterReturnValue)

        Dim returnValue As Int16
        ' Execute the sproc.
        Try
            cmd.ExecuteNonQuery()

            returnValue = cmd.Parameters("@RETURN_VALUE").Value
        Finally
            ' Released in Finally so a failing procedure does not leave the connection open.
            conn.Close()
        End Try

        ' Returns the narrowed status, widened back to Integer.
        Return returnValue

    End Function

End Class

End Namespace
