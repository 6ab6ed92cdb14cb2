Option Strict Off
Option Explicit On 

Imports System.Data.SqlClient
Namespace Datos
Partial Public Class Borra

    ''' <summary>
    ''' Every routine in this class follows the same pattern: it opens its own connection, runs one
    ''' stored procedure, and returns that procedure's RETURN code as the result.
    ''' </summary>
    Public Function BorraApuntesDocumento(ByVal Cadena As String, ByVal Tipo As Integer, ByVal Ejercicio As Integer, ByVal Centro As Integer, _
        ByVal DFecha As Date, ByVal HFecha As Date, ByVal IdCC As Integer) As Integer

        ' The SqlConnection constructor parses the connection string at once, so a badly formed
        ' string raises ArgumentException on this line. That happens outside the Try below, so no
        ' message box is shown for it and nothing needs closing yet.
        Dim ConnServidor As New SqlClient.SqlConnection(Cadena)
        Dim cmdServidor As SqlClient.SqlCommand

        ' These variable names do not match what they carry: PidPago holds @tipo, PidEmpresa holds
        ' @Ejercicio and PidCentro holds @Centro. Only the name passed to each SqlParameter
        ' reaches the procedure, so edit by that name, not by the variable.
        Dim PidPago As SqlClient.SqlParameter
        Dim PidEmpresa As SqlClient.SqlParameter
        Dim PidCentro As SqlClient.SqlParameter
        Dim PDFecha As SqlClient.SqlParameter
        Dim PHFecha As SqlClient.SqlParameter
        Dim PCC As SqlClient.SqlParameter
        Dim PRETURN_VALUE As SqlClient.SqlParameter

        Try
            ' A connection built on the line above always starts Closed, so this test always
            ' passes and Open always runs. With pooling, Open may reuse a physical connection that
            ' an earlier Close handed back to the pool.
            If ConnServidor.State <> ConnectionState.Open Then
                ConnServidor.Open()
            End If
        Catch Err As SqlClient.SqlException
            ' The message box is shown before the bare Throw, which passes the same SqlException
            ' on with its original stack. The caller therefore still has to handle the failure;
            ' the box only informs the user.
            MessageBox.Show(Err.Message)
            Throw

        End Try


        ' The command has no transaction, and CommandTimeout keeps its default of 30 seconds. A
        ' procedure that runs longer fails with a SqlException from ExecuteNonQuery.
        cmdServidor = New SqlClient.SqlCommand()
        cmdServidor.Connection = ConnServidor
        ' The name is schema-qualified with dbo, so the procedure is found in that schema whatever
        ' the login's default schema is.
        cmdServidor.CommandText = "dbo.conta_BorraApuntesDocumento"
        cmdServidor.CommandType = CommandType.StoredProcedure

        ' For a StoredProcedure command, SqlClient passes each parameter by name, so every name
        ' has to match the procedure's own parameter. The order of the Add calls does not matter.
        PidPago = New SqlClient.SqlParameter("@tipo", SqlDbType.Int)
        ' Tipo is sent as given. No range or value check is made on this side, so any Integer
        ' reaches the procedure.
        PidPago.Value = Tipo
        cmdServidor.Parameters.Add(PidPago)

        PidEmpresa = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        PidEmpresa.Value = Ejercicio
        cmdServidor.Parameters.Add(PidEmpresa)

        PidCentro = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        PidCentro.Value = Centro
        cmdServidor.Parameters.Add(PidCentro)

        ' Unlike BorraFacturasAntiguas, both dates here use SqlDbType.DateTime, which keeps the
        ' time of day. An HFecha of 31/12 at 00:00 therefore reaches the procedure as midnight at
        ' the start of that day, not its end.
        PDFecha = New SqlClient.SqlParameter("@DFecha", SqlDbType.DateTime)
        PDFecha.Value = DFecha
        cmdServidor.Parameters.Add(PDFecha)

        PHFecha = New SqlClient.SqlParameter("@HFecha", SqlDbType.DateTime)
        PHFecha.Value = HFecha
        cmdServidor.Parameters.Add(PHFecha)

        PCC = New SqlClient.SqlParameter("@CC", SqlDbType.Int)
        ' IdCC goes to @CC here, while BorraFacturasAntiguas sends its Cc as @Idcc. Each procedure
        ' fixes its own spelling.
        PCC.Value = IdCC
        cmdServidor.Parameters.Add(PCC)

        ' With Direction set to ReturnValue, this parameter is filled with the procedure's RETURN
        ' code once ExecuteNonQuery completes. Its name is local and does not need to exist in the
        ' procedure.
        PRETURN_VALUE = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmdServidor.Parameters.Add(PRETURN_VALUE)

        Try
            ' The affected-row count that ExecuteNonQuery returns is discarded. Only the RETURN
            ' code is kept. An error raised inside the procedure surfaces here as a SqlException
            ' that is not caught, so no message box appears and it reaches the caller once Finally
            ' has run.
            cmdServidor.ExecuteNonQuery()

            ' CShort narrows the 32-bit return code to 16 bits before it widens back to Integer. Codes
            ' outside -32768..32767 raise OverflowException, so 40000 would throw while -1 or 300 pass
            ' through unchanged.
            BorraApuntesDocumento = CShort(cmdServidor.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Because Close sits in Finally, it runs whether ExecuteNonQuery succeeds or throws.
            ' The connection goes back to the pool either way.
            ConnServidor.Close()
        End Try

    End Function

    ''' <summary>
    ''' This runs dbo.gestion_BorraEntradaAlmacenVentasC. The document is keyed by exercise, centre,
    ''' series and number.
    ''' </summary>
    Public Function EntradaAlmacenVentasC(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        ' The connection string is the only link between calls. Each routine builds, opens and
        ' closes its own connection, so no state carries over from one routine to the next.
        Dim ConnServidor As New SqlClient.SqlConnection(CadenaConexion)
        Dim cmdServidor As SqlClient.SqlCommand

        Dim PEjercicio As SqlClient.SqlParameter
        Dim PCentro As SqlClient.SqlParameter
        Dim PSerie As SqlClient.SqlParameter
        Dim PNumero As SqlClient.SqlParameter
        Dim PRETURN_VALUE As SqlClient.SqlParameter

        Try
            If ConnServidor.State <> ConnectionState.Open Then
                ConnServidor.Open()
            End If
        Catch Err As SqlClient.SqlException
            ' As in every routine of this class, only a SqlException raised while opening is shown
            ' to the user before being rethrown.
            MessageBox.Show(Err.Message)
            Throw

        End Try

        cmdServidor = New SqlClient.SqlCommand()
        cmdServidor.Connection = ConnServidor
        ' The procedure here uses the gestion_ prefix, while BorraApuntesDocumento calls a conta_
        ' procedure. The prefix is part of the name and has to match exactly.
        cmdServidor.CommandText = "dbo.gestion_BorraEntradaAlmacenVentasC"
        cmdServidor.CommandType = CommandType.StoredProcedure

        ' @Ejercicio keeps the same spelling and Int type in every routine of this class,
        ' including BorraLineaM347 and both BorraDeclaradosM347 overloads.
        PEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        PEjercicio.Value = Ejercicio
        cmdServidor.Parameters.Add(PEjercicio)

        ' This procedure names the centre @Idcentro, whereas the journal-entry procedure above
        ' calls it @Centro. Each name has to follow its own procedure.
        PCentro = New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        PCentro.Value = Centro
        cmdServidor.Parameters.Add(PCentro)

        ' Size is not set, so SqlClient takes it from the length of Serie. A Nothing value counts
        ' as not supplied, which leaves the procedure to use its default or fail for a missing
        ' argument.
        PSerie = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        ' Serie is bound as Char, a fixed-length type. SQL Server pads a shorter value with spaces
        ' up to the width declared in the procedure.
        PSerie.Value = Serie
        cmdServidor.Parameters.Add(PSerie)

        ' @Numero is declared Decimal with no precision or scale. The Integer is sent as a whole
        ' number, so 1234 goes as 1234.
        PNumero = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        ' The Integer Numero is converted to Decimal by SqlClient. A value such as 1234 keeps its
        ' digits and carries no fractional part.
        PNumero.Value = Numero
        cmdServidor.Parameters.Add(PNumero)

        PRETURN_VALUE = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmdServidor.Parameters.Add(PRETURN_VALUE)

        Try
            ' ExecuteNonQuery sends a remote procedure call that names each parameter. The
            ' RETURN_VALUE parameter is filled only after the call has finished.
            cmdServidor.ExecuteNonQuery()

            ' The value goes straight into CShort here, as in BorraApuntesDocumento. The routines
            ' from BorraLineaMovimientoAlmacen onward test for DBNull first and fall back to 0.
            EntradaAlmacenVentasC = CShort(cmdServidor.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Close runs even if the return-code conversion on the line above throws, so an
            ' out-of-range code does not leave the connection open.
            ConnServidor.Close()
        End Try

    End Function

    ''' <summary>
    ''' This removes one line of a warehouse movement, keyed by the same four values as the document
    ''' plus the line number.
    ''' </summary>
    Public Function BorraLineaMovimientoAlmacen(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, _
                                                 ByVal Serie As String, ByVal Numero As Integer, ByVal Linea As Integer) As Integer

        ' This routine repeats the EntradaAlmacenVentasC key of exercise, centre, series and
        ' number, and adds a line number to narrow it to one line.
        Dim ConnServidor As New SqlClient.SqlConnection(CadenaConexion)
        Dim cmdServidor As SqlClient.SqlCommand

        Dim PEjercicio As SqlClient.SqlParameter
        Dim PCentro As SqlClient.SqlParameter
        Dim PSerie As SqlClient.SqlParameter
        Dim PNumero As SqlClient.SqlParameter
        Dim PNli As SqlClient.SqlParameter
        Dim PRETURN_VALUE As SqlClient.SqlParameter

        Try
            If ConnServidor.State <> ConnectionState.Open Then
                ' Opening happens before any parameter is built. A server that cannot be reached
                ' is therefore reported before the procedure call is prepared.
                ConnServidor.Open()
            End If
        Catch Err As SqlClient.SqlException
            MessageBox.Show(Err.Message)
            Throw

        End Try

        cmdServidor = New SqlClient.SqlCommand()
        cmdServidor.Connection = ConnServidor
        ' Only this procedure name separates this routine from BorraLineaInventarioAlmacen. Their
        ' arguments and parameter names are identical.
        cmdServidor.CommandText = "dbo.gestion_BorraLineaMovimientoAlmacen"
        cmdServidor.CommandType = CommandType.StoredProcedure

        PEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        PEjercicio.Value = Ejercicio
        cmdServidor.Parameters.Add(PEjercicio)

        ' The centre goes as @Idcentro, following the gestion_ procedures, not @Centro as in
        ' BorraApuntesDocumento.
        PCentro = New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        PCentro.Value = Centro
        cmdServidor.Parameters.Add(PCentro)

        PSerie = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        PSerie.Value = Serie
        cmdServidor.Parameters.Add(PSerie)

        PNumero = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        PNumero.Value = Numero
        cmdServidor.Parameters.Add(PNumero)

        PNli = New SqlClient.SqlParameter("@Nli", SqlDbType.Decimal)
        PNli.Value = Linea
        cmdServidor.Parameters.Add(PNli)

        PRETURN_VALUE = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmdServidor.Parameters.Add(PRETURN_VALUE)

        Try
            ' The call and the conversion share one Try. If either throws, the Finally closes the
            ' connection and no result is assigned.
            cmdServidor.ExecuteNonQuery()

            ' The result starts at 0 so that a DBNull return still gives a defined value. Callers
            ' cannot tell that case apart from a procedure that returned 0.
            BorraLineaMovimientoAlmacen = 0
            ' The parameter is read back by its name. That name must equal the one given when the
            ' ReturnValue parameter was created, or the lookup fails with
            ' IndexOutOfRangeException.
            If Not IsDBNull(cmdServidor.Parameters("@RETURN_VALUE").Value) Then
                BorraLineaMovimientoAlmacen = CShort(cmdServidor.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ConnServidor.Close()
        End Try

    End Function
    ''' <summary>
    ''' This has the same key and parameter set as BorraLineaMovimientoAlmacen but calls the
    ''' stock-count procedure instead.
    ''' </summary>
    Public Function BorraLineaInventarioAlmacen(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, _
                                                 ByVal Serie As String, ByVal Numero As Integer, ByVal Linea As Integer) As Integer

        ' The connection is built from CadenaConexion alone, so the target database is whichever
        ' one that string selects.
        Dim ConnServidor As New SqlClient.SqlConnection(CadenaConexion)
        Dim cmdServidor As SqlClient.SqlCommand

        Dim PEjercicio As SqlClient.SqlParameter
        Dim PCentro As SqlClient.SqlParameter
        Dim PSerie As SqlClient.SqlParameter
        Dim PNumero As SqlClient.SqlParameter
        Dim PNli As SqlClient.SqlParameter
        Dim PRETURN_VALUE As SqlClient.SqlParameter

        Try
            If ConnServidor.State <> ConnectionState.Open Then
                ConnServidor.Open()
            End If
        Catch Err As SqlClient.SqlException
            MessageBox.Show(Err.Message)
            Throw

        End Try

        cmdServidor = New SqlClient.SqlCommand()
        cmdServidor.Connection = ConnServidor
        ' The stock-count procedure takes the same five named arguments as
        ' gestion_BorraLineaMovimientoAlmacen. A rename on either procedure needs a matching
        ' change only in its own routine.
        cmdServidor.CommandText = "dbo.gestion_BorraLineaInventarioAlmacen"
        cmdServidor.CommandType = CommandType.StoredProcedure

        PEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        PEjercicio.Value = Ejercicio
        cmdServidor.Parameters.Add(PEjercicio)

        PCentro = New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        PCentro.Value = Centro
        cmdServidor.Parameters.Add(PCentro)

        PSerie = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        PSerie.Value = Serie
        cmdServidor.Parameters.Add(PSerie)

        PNumero = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        PNumero.Value = Numero
        cmdServidor.Parameters.Add(PNumero)

        ' @Nli has the same spelling and Decimal type here as in BorraLineaMovimientoAlmacen and
        ' BorraLineaM347.
        PNli = New SqlClient.SqlParameter("@Nli", SqlDbType.Decimal)
        PNli.Value = Linea
        cmdServidor.Parameters.Add(PNli)

        PRETURN_VALUE = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmdServidor.Parameters.Add(PRETURN_VALUE)

        Try
            cmdServidor.ExecuteNonQuery()

            BorraLineaInventarioAlmacen = 0
            If Not IsDBNull(cmdServidor.Parameters("@RETURN_VALUE").Value) Then
                ' In VB, assigning to the function name sets its return value. The 0 stays in
                ' place only when the code came back as DBNull.
                BorraLineaInventarioAlmacen = CShort(cmdServidor.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ConnServidor.Close()
        End Try

    End Function

    ''' <summary>
    ''' One line is identified here by exercise and line number alone, with no centre, series or
    ''' document number.
    ''' </summary>
    Public Function BorraLineaM347(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Linea As Integer) As Integer

        ' This routine sends only two keys. Any narrowing by centre or document has to come from
        ' the procedure itself.
        Dim ConnServidor As New SqlClient.SqlConnection(CadenaConexion)
        Dim cmdServidor As SqlClient.SqlCommand

        Dim PEjercicio As SqlClient.SqlParameter
        Dim PNli As SqlClient.SqlParameter
        Dim PRETURN_VALUE As SqlClient.SqlParameter

        Try
            If ConnServidor.State <> ConnectionState.Open Then
                ConnServidor.Open()
            End If
        Catch Err As SqlClient.SqlException
            MessageBox.Show(Err.Message)
            Throw

        End Try

        cmdServidor = New SqlClient.SqlCommand()
        cmdServidor.Connection = ConnServidor
        ' Besides @RETURN_VALUE, the procedure receives exactly two named arguments: @Ejercicio
        ' and @Nli.
        cmdServidor.CommandText = "dbo.gestion_BorraLineaM347"
        cmdServidor.CommandType = CommandType.StoredProcedure

        PEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        PEjercicio.Value = Ejercicio
        cmdServidor.Parameters.Add(PEjercicio)

        ' Here @Nli is the only key other than the exercise, so it alone picks the line within
        ' that exercise.
        PNli = New SqlClient.SqlParameter("@Nli", SqlDbType.Decimal)
        PNli.Value = Linea
        cmdServidor.Parameters.Add(PNli)

        PRETURN_VALUE = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmdServidor.Parameters.Add(PRETURN_VALUE)

        Try
            cmdServidor.ExecuteNonQuery()

            BorraLineaM347 = 0
            ' A DBNull return code becomes 0, the same value a procedure returns when it ends
            ' normally with RETURN 0.
            If Not IsDBNull(cmdServidor.Parameters("@RETURN_VALUE").Value) Then
                BorraLineaM347 = CShort(cmdServidor.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ConnServidor.Close()
        End Try

    End Function

    ''' <summary>
    ''' This overload takes only Ejercicio and runs dbo.gestion_BorraDeclaradosM347. The
    ''' four-argument overload below reaches a different procedure.
    ''' </summary>
    Public Function BorraDeclaradosM347(ByVal CadenaConexion As String, ByVal Ejercicio As Integer) As Integer

        ' The two-argument call selects this overload. Passing Cuenta and Tipo as well switches to
        ' dbo.conta_BorraExistencias.
        Dim ConnServidor As New SqlClient.SqlConnection(CadenaConexion)
        Dim cmdServidor As SqlClient.SqlCommand

        Dim PEjercicio As SqlClient.SqlParameter
        Dim PRETURN_VALUE As SqlClient.SqlParameter

        Try
            If ConnServidor.State <> ConnectionState.Open Then
                ConnServidor.Open()
            End If
        Catch Err As SqlClient.SqlException
            MessageBox.Show(Err.Message)
            Throw

        End Try

        cmdServidor = New SqlClient.SqlCommand()
        cmdServidor.Connection = ConnServidor
        cmdServidor.CommandText = "dbo.gestion_BorraDeclaradosM347"
        cmdServidor.CommandType = CommandType.StoredProcedure

        ' Ejercicio is the only input, so this routine passes no narrower filter to the procedure.
        PEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        PEjercicio.Value = Ejercicio
        cmdServidor.Parameters.Add(PEjercicio)

        PRETURN_VALUE = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmdServidor.Parameters.Add(PRETURN_VALUE)

        Try
            cmdServidor.ExecuteNonQuery()

            BorraDeclaradosM347 = 0
            If Not IsDBNull(cmdServidor.Parameters("@RETURN_VALUE").Value) Then
                ' With a single input, the RETURN code is the only result this overload hands
                ' back. Any rows the procedure affects are not counted here.
                BorraDeclaradosM347 = CShort(cmdServidor.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ConnServidor.Close()
        End Try

    End Function

    ''' <summary>
    ''' Although it shares the name, this overload runs dbo.conta_BorraExistencias with Cuenta and
    ''' Tipo. The call is routed by argument count alone, so adding or removing a parameter on
    ''' either overload can change which procedure a caller reaches.
    ''' </summary>
    Public Function BorraDeclaradosM347(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Cuenta As String, ByVal Tipo As Integer) As Integer

        ' This routine takes four arguments, compared with two for the first overload. That
        ' difference in count is what the compiler uses to pick between them.
        Dim ConnServidor As New SqlClient.SqlConnection(CadenaConexion)
        Dim cmdServidor As SqlClient.SqlCommand

        Dim PEjercicio As SqlClient.SqlParameter
        Dim PCuenta As SqlClient.SqlParameter
        Dim PTipo As SqlClient.SqlParameter
        Dim PRETURN_VALUE As SqlClient.SqlParameter

        Try
            If ConnServidor.State <> ConnectionState.Open Then
                ConnServidor.Open()
            End If
        Catch Err As SqlClient.SqlException
            MessageBox.Show(Err.Message)
            Throw

        End Try

        cmdServidor = New SqlClient.SqlCommand()
        cmdServidor.Connection = ConnServidor
        ' The method name and the procedure name differ here, so a search for the procedure will
        ' not find this overload by its method name.
        cmdServidor.CommandText = "dbo.conta_BorraExistencias"
        cmdServidor.CommandType = CommandType.StoredProcedure

        PEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        PEjercicio.Value = Ejercicio
        cmdServidor.Parameters.Add(PEjercicio)

        ' @idcuenta is Char with no Size, so its length comes from Cuenta as passed. Any padding
        ' to the column width is left to SQL Server.
        PCuenta = New SqlClient.SqlParameter("@idcuenta", SqlDbType.Char)
        PCuenta.Value = Cuenta
        cmdServidor.Parameters.Add(PCuenta)

        ' @tipo is written in lower case here, as in BorraApuntesDocumento and
        ' BorraFacturasAntiguas. BorraCobroFactura and BorraPagoFactura send @Tipo.
        PTipo = New SqlClient.SqlParameter("@tipo", SqlDbType.Int)
        PTipo.Value = Tipo
        cmdServidor.Parameters.Add(PTipo)

        PRETURN_VALUE = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmdServidor.Parameters.Add(PRETURN_VALUE)

        Try
            cmdServidor.ExecuteNonQuery()

            BorraDeclaradosM347 = 0
            If Not IsDBNull(cmdServidor.Parameters("@RETURN_VALUE").Value) Then
                BorraDeclaradosM347 = CShort(cmdServidor.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ConnServidor.Close()
        End Try

    End Function

    ''' <summary>
    ''' This removes old invoices within a date range for one Cc and Tipo. Unlike the document
    ''' routines, it has no exercise or centre key.
    ''' </summary>
    Public Function BorraFacturasAntiguas(ByVal CadenaConexion As String, ByVal DFecha As Date, ByVal HFecha As Date, ByVal Cc As Integer, ByVal Tipo As Integer) As Integer

        ' The only filters are the date range, Cc and Tipo. No exercise, centre, series or number
        ' is sent.
        Dim ConnServidor As New SqlClient.SqlConnection(CadenaConexion)
        Dim cmdServidor As SqlClient.SqlCommand

        Dim PDFecha As SqlClient.SqlParameter
        Dim PHFecha As SqlClient.SqlParameter
        Dim PCC As SqlClient.SqlParameter
        Dim PTipo As SqlClient.SqlParameter
        Dim PRETURN_VALUE As SqlClient.SqlParameter

        Try
            If ConnServidor.State <> ConnectionState.Open Then
                ConnServidor.Open()
            End If
        Catch Err As SqlClient.SqlException
            MessageBox.Show(Err.Message)
            Throw

        End Try

        cmdServidor = New SqlClient.SqlCommand()
        cmdServidor.Connection = ConnServidor
        ' This routine runs a conta_ procedure, like BorraApuntesDocumento. The document-level
        ' routines in this class run gestion_ procedures.
        cmdServidor.CommandText = "dbo.conta_BorraFacturasAntiguas"
        cmdServidor.CommandType = CommandType.StoredProcedure

        ' SqlDbType.Date drops the time of day: 31/12 23:59 is sent as 31/12. A range from 01/01
        ' to 31/12 therefore covers whole days whatever times the caller's Date values carry.
        PDFecha = New SqlClient.SqlParameter("@DFecha", SqlDbType.Date)
        PDFecha.Value = DFecha
        cmdServidor.Parameters.Add(PDFecha)

        PHFecha = New SqlClient.SqlParameter("@HFecha", SqlDbType.Date)
        PHFecha.Value = HFecha
        cmdServidor.Parameters.Add(PHFecha)

        ' Cc goes as @Idcc, which differs from the @CC used by BorraApuntesDocumento even though
        ' both carry an Integer cost-centre value.
        PCC = New SqlClient.SqlParameter("@Idcc", SqlDbType.Int)
        PCC.Value = Cc
        cmdServidor.Parameters.Add(PCC)

        ' Tipo is the last argument. Because parameters are matched by name, its place in the
        ' collection does not affect the call.
        PTipo = New SqlClient.SqlParameter("@tipo", SqlDbType.Int)
        PTipo.Value = Tipo
        cmdServidor.Parameters.Add(PTipo)

        PRETURN_VALUE = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmdServidor.Parameters.Add(PRETURN_VALUE)

        Try
            cmdServidor.ExecuteNonQuery()

            BorraFacturasAntiguas = 0
            If Not IsDBNull(cmdServidor.Parameters("@RETURN_VALUE").Value) Then
                BorraFacturasAntiguas = CShort(cmdServidor.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ConnServidor.Close()
        End Try

    End Function

    ''' <summary>
    ''' This routine runs whichever procedure NombreBaseDatos names and passes it one argument,
    ''' NombreProcedimiento. It returns that procedure's RETURN code.
    ''' </summary>
    Public Function BorraProcedimientoAlmacenado(ByVal CadenaConexion As String, ByVal NombreBaseDatos As String, ByVal NombreProcedimiento As String) As Integer
        ' Borra Procedimiento Almacenado

        Dim ConnServidor As New SqlClient.SqlConnection(CadenaConexion)
        Dim cmdServidor As SqlClient.SqlCommand

        ' Only one input parameter is declared, so whatever procedure NombreBaseDatos names must
        ' need no other argument, or must give defaults for the rest.
        Dim PNombreProcedimiento As SqlClient.SqlParameter
        Dim PRETURN_VALUE As SqlClient.SqlParameter

        Try
            If ConnServidor.State <> ConnectionState.Open Then
                ConnServidor.Open()
            End If
        Catch Err As SqlClient.SqlException
            MessageBox.Show(Err.Message)
            Throw

        End Try

        cmdServidor = New SqlClient.SqlCommand()
        cmdServidor.Connection = ConnServidor
        ' This CommandText comes straight from the caller and is sent as a procedure name. It has
        ' to name a procedure the connection can execute and that accepts @nombreprocedimiento.
        cmdServidor.CommandText = NombreBaseDatos
        cmdServidor.CommandType = CommandType.StoredProcedure

        ' VarChar with no Size takes its length from NombreProcedimiento. A name of 40 characters
        ' is sent as varchar(40).
        PNombreProcedimiento = New SqlClient.SqlParameter("@nombreprocedimiento", SqlDbType.VarChar)
        ' NombreProcedimiento is bound as a value, not spliced into the command text, so it
        ' reaches the procedure as data.
        PNombreProcedimiento.Value = NombreProcedimiento
        cmdServidor.Parameters.Add(PNombreProcedimiento)

        PRETURN_VALUE = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmdServidor.Parameters.Add(PRETURN_VALUE)

        Try
            cmdServidor.ExecuteNonQuery()

            BorraProcedimientoAlmacenado = 0
            If Not IsDBNull(cmdServidor.Parameters("@RETURN_VALUE").Value) Then
                ' If the named procedure ends with RETURN, its code arrives here in the same way
                ' as for the fixed-name routines.
                BorraProcedimientoAlmacenado = CShort(cmdServidor.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ConnServidor.Close()
        End Try

    End Function

    Public Function BorraCobroFactura(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, _
                                                ByVal Serie As String, ByVal Numero As Integer, ByVal tipo As Integer) As Integer

        Dim ConnServidor As New SqlClient.SqlConnection(CadenaConexion)
        Dim cmdServidor As SqlClient.SqlCommand

        Dim PEjercicio As SqlClient.SqlParameter
        Dim PCentro As SqlClient.SqlParameter
        Dim PSerie As SqlClient.SqlParameter
        Dim PNumero As SqlClient.SqlParameter
        Dim Ptipo As SqlClient.SqlParameter
        Dim PRETURN_VALUE As SqlClient.SqlParameter

        Try
            If ConnServidor.State <> ConnectionState.Open Then
                ConnServidor.Open()
            End If
        Catch Err As SqlClient.SqlException
            MessageBox.Show(Err.Message)
            Throw

        End Try

        cmdServidor = New SqlClient.SqlCommand()
        cmdServidor.Connection = ConnServidor
        ' This call and the one in BorraPagoFactura differ only in the procedure name, Cobro here
        ' against Pago there.
        cmdServidor.CommandText = "dbo.gestion_BorraCobroFactura"
        cmdServidor.CommandType = CommandType.StoredProcedure

        PEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        PEjercicio.Value = Ejercicio
        cmdServidor.Parameters.Add(PEjercicio)

        ' The centre is Int and named @Idcentro, as in every other gestion_ document routine in
        ' this class.
        PCentro = New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        PCentro.Value = Centro
        cmdServidor.Parameters.Add(PCentro)

        PSerie = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        PSerie.Value = Serie
        cmdServidor.Parameters.Add(PSerie)

        PNumero = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        PNumero.Value = Numero
        cmdServidor.Parameters.Add(PNumero)

        ' The other routines name their type parameter @tipo, but this procedure's is written
        ' @Tipo. Keep whatever spelling the procedure declares.
        Ptipo = New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        Ptipo.Value = tipo
        cmdServidor.Parameters.Add(Ptipo)

        PRETURN_VALUE = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmdServidor.Parameters.Add(PRETURN_VALUE)

        Try
            ' Any error raised by the cobro procedure comes back from this call as a SqlException
            ' and reaches the caller after the connection is closed.
            cmdServidor.ExecuteNonQuery()

            BorraCobroFactura = 0
            If Not IsDBNull(cmdServidor.Parameters("@RETURN_VALUE").Value) Then
                BorraCobroFactura = CShort(cmdServidor.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ConnServidor.Close()
        End Try

    End Function

    ''' <summary>
    ''' This has the same arguments as BorraCobroFactura and differs only in calling the payment
    ''' procedure. Mixing up the two calls would delete from the wrong side.
    ''' </summary>
    Public Function BorraPagoFactura(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, _
                                               ByVal Serie As String, ByVal Numero As Integer, ByVal tipo As Integer) As Integer

        ' This routine takes the same six arguments in the same order as BorraCobroFactura, so the
        ' compiler cannot catch a call made to the wrong one of the two.
        Dim ConnServidor As New SqlClient.SqlConnection(CadenaConexion)
        Dim cmdServidor As SqlClient.SqlCommand

        Dim PEjercicio As SqlClient.SqlParameter
        Dim PCentro As SqlClient.SqlParameter
        Dim PSerie As SqlClient.SqlParameter
        Dim PNumero As SqlClient.SqlParameter
        Dim Ptipo As SqlClient.SqlParameter
        Dim PRETURN_VALUE As SqlClient.SqlParameter

        Try
            If ConnServidor.State <> ConnectionState.Open Then
                ConnServidor.Open()
            End If
        Catch Err As SqlClient.SqlException
            MessageBox.Show(Err.Message)
            Throw

        End Try

        cmdServidor = New SqlClient.SqlCommand()
        cmdServidor.Connection = ConnServidor
        ' The payment procedure gets exactly the same five named arguments as the cobro one.
        cmdServidor.CommandText = "dbo.gestion_BorraPagoFactura"
        cmdServidor.CommandType = CommandType.StoredProcedure

        PEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        PEjercicio.Value = Ejercicio
        cmdServidor.Parameters.Add(PEjercicio)

        PCentro = New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        PCentro.Value = Centro
        cmdServidor.Parameters.Add(PCentro)

        PSerie = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        PSerie.Value = Serie
        cmdServidor.Parameters.Add(PSerie)

        PNumero = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        PNumero.Value = Numero
        cmdServidor.Parameters.Add(PNumero)

        ' @Tipo is capitalised as in BorraCobroFactura, and unlike the @tipo used by the conta_
        ' procedures.
        Ptipo = New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        Ptipo.Value = tipo
        cmdServidor.Parameters.Add(Ptipo)

        PRETURN_VALUE = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmdServidor.Parameters.Add(PRETURN_VALUE)

        Try
            cmdServidor.ExecuteNonQuery()

            BorraPagoFactura = 0
            If Not IsDBNull(cmdServidor.Parameters("@RETURN_VALUE").Value) Then
                BorraPagoFactura = CShort(cmdServidor.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ConnServidor.Close()
        End Try

    End Function
    ''' <summary>
    ''' This uses the same document key as BorraCobroFactura but sends no Tipo, so the procedure
    ''' receives only exercise, centre, series and number.
    ''' </summary>
    Public Function BorraCobroFacturaProveedor(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, _
                                               ByVal Serie As String, ByVal Numero As Integer) As Integer

        ' This routine takes five arguments, dropping the tipo that BorraCobroFactura takes. It
        ' sends four named keys.
        Dim ConnServidor As New SqlClient.SqlConnection(CadenaConexion)
        Dim cmdServidor As SqlClient.SqlCommand

        Dim PEjercicio As SqlClient.SqlParameter
        Dim PCentro As SqlClient.SqlParameter
        Dim PSerie As SqlClient.SqlParameter
        Dim PNumero As SqlClient.SqlParameter
        Dim PRETURN_VALUE As SqlClient.SqlParameter

        Try
            If ConnServidor.State <> ConnectionState.Open Then
                ConnServidor.Open()
            End If
        Catch Err As SqlClient.SqlException
            MessageBox.Show(Err.Message)
            Throw

        End Try

        cmdServidor = New SqlClient.SqlCommand()
        cmdServidor.Connection = ConnServidor
        ' The procedure name adds Proveedor to gestion_BorraCobroFactura. That suffix is the only
        ' thing telling the two targets apart.
        cmdServidor.CommandText = "dbo.gestion_BorraCobroFacturaProveedor"
        cmdServidor.CommandType = CommandType.StoredProcedure

        PEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        PEjercicio.Value = Ejercicio
        cmdServidor.Parameters.Add(PEjercicio)

        PCentro = New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        PCentro.Value = Centro
        cmdServidor.Parameters.Add(PCentro)

        PSerie = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        PSerie.Value = Serie
        cmdServidor.Parameters.Add(PSerie)

        PNumero = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        PNumero.Value = Numero
        cmdServidor.Parameters.Add(PNumero)

        PRETURN_VALUE = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmdServidor.Parameters.Add(PRETURN_VALUE)

        Try
            ' Since no Tipo is sent, the procedure has to work from the four-value key alone.
            cmdServidor.ExecuteNonQuery()

            BorraCobroFacturaProveedor = 0
            If Not IsDBNull(cmdServidor.Parameters("@RETURN_VALUE").Value) Then
                BorraCobroFacturaProveedor = CShort(cmdServidor.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ConnServidor.Close()
        End Try

    End Function


    ''' <summary>
    ''' This uses the same four-value key as BorraCobroFacturaProveedor but runs
    ''' dbo.gestion_BorraCobro.
    ''' </summary>
    Public Function BorraCobro(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, _
                                               ByVal Serie As String, ByVal Numero As Integer) As Integer

        ' This routine has the same signature as BorraCobroFacturaProveedor. Only the procedure
        ' name on the CommandText line distinguishes them.
        Dim ConnServidor As New SqlClient.SqlConnection(CadenaConexion)
        Dim cmdServidor As SqlClient.SqlCommand

        Dim PEjercicio As SqlClient.SqlParameter
        Dim PCentro As SqlClient.SqlParameter
        Dim PSerie As SqlClient.SqlParameter
        Dim PNumero As SqlClient.SqlParameter
        Dim PRETURN_VALUE As SqlClient.SqlParameter

        Try
            If ConnServidor.State <> ConnectionState.Open Then
                ConnServidor.Open()
            End If
        Catch Err As SqlClient.SqlException
            MessageBox.Show(Err.Message)
            Throw

        End Try

        cmdServidor = New SqlClient.SqlCommand()
        cmdServidor.Connection = ConnServidor
        ' gestion_BorraCobro receives the same four named arguments as
        ' gestion_BorraCobroFacturaProveedor.
        cmdServidor.CommandText = "dbo.gestion_BorraCobro"
        cmdServidor.CommandType = CommandType.StoredProcedure

        PEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        PEjercicio.Value = Ejercicio
        cmdServidor.Parameters.Add(PEjercicio)

        PCentro = New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        PCentro.Value = Centro
        cmdServidor.Parameters.Add(PCentro)

        PSerie = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        PSerie.Value = Serie
        cmdServidor.Parameters.Add(PSerie)

        PNumero = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        PNumero.Value = Numero
        cmdServidor.Parameters.Add(PNumero)

        PRETURN_VALUE = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmdServidor.Parameters.Add(PRETURN_VALUE)

        Try
            ' As in the other routines, a failure here skips the assignment and goes through
            ' Finally. No value is returned and the exception reaches the caller.
            cmdServidor.ExecuteNonQuery()

            BorraCobro = 0
            If Not IsDBNull(cmdServidor.Parameters("@RETURN_VALUE").Value) Then
                BorraCobro = CShort(cmdServidor.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ' Closing here also ends this routine's hold on the connection, so the next call in
            ' this class opens its own connection again.
            ConnServidor.Close()
        End Try

    End Function
End Class
End Namespace
