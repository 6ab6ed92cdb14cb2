' Wraps a set of single-value lookups, each of which runs one SQL Server stored procedure and
' hands back an Integer, String or Double. Every function follows the same sequence: it builds a
' fresh connection from the connection string, opens it, and prepares a stored-procedure command
' with typed parameters. It then runs the command with ExecuteNonQuery and reads either the
' procedure's return code or an InputOutput parameter. Finally it closes the connection in a
' Finally block. The class holds no fields, so the functions share no state and can be called in
' any order.
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Namespace Datos
Partial Public Class Existe
    ''' <summary>
    ''' Each lookup opens its own connection from Cadena, runs one stored procedure and closes the
    ''' connection before returning, so no connection is shared between calls. A failed open is
    ''' shown to the user in a message box and then passed to the caller.
    ''' </summary>
    Function LeePago(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        ' The constructor parses the connection string above the Try, so a malformed string throws
        ' there and reaches the caller with no message box. Only a SqlException from Open is
        ' shown.
        Dim CN As New SqlConnection(Cadena)
        Try
            ' A connection that was just constructed is always Closed, so this test always leads
            ' to Open. Each call therefore costs one open and one close, which SqlClient's default
            ' connection pooling can make cheap.
            If CN.State <> ConnectionState.Open Then CN.Open()
        Catch ex As SqlException
            ' MessageBox.Show blocks until the user dismisses the box, so the exception is
            ' rethrown only after that.
            MessageBox.Show(ex.Message)
            ' Throw with no operand rethrows the same SqlException with its original stack trace.
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = CN
        cmd.CommandText = "dbo.gestion_LeePago"
        cmd.CommandType = CommandType.StoredProcedure
        ' For a stored-procedure command, SqlClient binds parameters by name. Each name here must
        ' therefore match a parameter of gestion_LeePago, while the order of the Add calls does
        ' not matter.
        Dim param As New SqlParameter("@Ejercicio", SqlDbType.Int) : param.Value = Ejercicio : cmd.Parameters.Add(param)
        Dim param2 As New SqlParameter("@Centro", SqlDbType.Int) : param2.Value = Centro : cmd.Parameters.Add(param2)
        ' @Serie is typed Char with no Size set, so its length is taken from the string passed in.
        Dim param3 As New SqlParameter("@Serie", SqlDbType.Char) : param3.Value = Serie : cmd.Parameters.Add(param3)
        Dim param4 As New SqlParameter("@Numero", SqlDbType.Int) : param4.Value = Numero : cmd.Parameters.Add(param4)
        ' This parameter receives the integer from the procedure's RETURN statement. It holds that
        ' value only after the command has finished running.
        Dim paramR As New SqlParameter("@RETURN_VALUE", SqlDbType.Int) : paramR.Direction = ParameterDirection.ReturnValue : cmd.Parameters.Add(paramR)
        Dim Existe As Integer
        Try
            ' A SqlException raised while the procedure runs is not caught here. Unlike a failed
            ' Open, it reaches the caller without a message box, and the Finally still closes the
            ' connection.
            cmd.ExecuteNonQuery()
            ' CShort narrows the return code to the Short range, -32768 to 32767, before it is
            ' widened back to Integer. For example, a return of 40000 raises OverflowException,
            ' which leaves the method after the connection has been closed.
            Existe = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Closing in Finally covers a failed ExecuteNonQuery and a failed conversion alike, so
            ' no path out of the Try leaves this connection open.
            CN.Close()
        End Try
        Return Existe
    End Function
    ''' <summary>
    ''' Keys the lookup by the same four values as LeePago plus the line number Nli. It returns the
    ''' procedure's return code, narrowed through CShort exactly as LeePago does.
    ''' </summary>
    Function LeeLineaFacturaVentas(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Nli As Integer) As Integer
        Dim CN As New SqlConnection(Cadena)
        Try
            If CN.State <> ConnectionState.Open Then CN.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = CN
        cmd.CommandText = "dbo.gestion_LeeLineaFacturaVentas"
        cmd.CommandType = CommandType.StoredProcedure
        Dim param As New SqlParameter("@Ejercicio", SqlDbType.Int) : param.Value = Ejercicio : cmd.Parameters.Add(param)
        ' The centre is sent under the name @Idcentro, not @Centro as in LeePago, because the name
        ' has to match this procedure's own parameter.
        Dim param2 As New SqlParameter("@Idcentro", SqlDbType.Int) : param2.Value = Centro : cmd.Parameters.Add(param2)
        Dim param3 As New SqlParameter("@Serie", SqlDbType.Char) : param3.Value = Serie : cmd.Parameters.Add(param3)
        ' @Numero is declared Decimal although the argument is an Integer; the boxed Integer is
        ' converted to decimal when the command is sent.
        Dim param4 As New SqlParameter("@Numero", SqlDbType.Decimal) : param4.Value = Numero : cmd.Parameters.Add(param4)
        Dim param5 As New SqlParameter("@Nli", SqlDbType.Int) : param5.Value = Nli : cmd.Parameters.Add(param5)
        ' The return slot is declared Decimal here, but whatever the procedure returns is still
        ' passed through CShort below, with the same Short range limit.
        Dim paramR As New SqlParameter("@RETURN_VALUE", SqlDbType.Decimal) : paramR.Direction = ParameterDirection.ReturnValue : cmd.Parameters.Add(paramR)
        Dim Existe As Integer
        Try
            cmd.ExecuteNonQuery()
            Existe = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            CN.Close()
        End Try
        Return Existe
    End Function
    ''' <summary>
    ''' This lookup is keyed by date, series and number with no exercise or centre. It converts the
    ''' return code with CInt, so any value in the Integer range comes back whole rather than being
    ''' narrowed to Short.
    ''' </summary>
    Function LeeExisteApuntesFactura(ByVal Cadena As String, ByVal Fecha As Date, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim CN As New SqlConnection(Cadena)
        Try
            If CN.State <> ConnectionState.Open Then CN.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = CN
        cmd.CommandText = "dbo.conta_ExisteApuntesFactura"
        cmd.CommandType = CommandType.StoredProcedure
        ' The whole Date value, time of day included, is sent as DateTime, so whether the time
        ' part matters is decided by the procedure.
        Dim param As New SqlParameter("@Fecha", SqlDbType.DateTime) : param.Value = Fecha : cmd.Parameters.Add(param)
        Dim param3 As New SqlParameter("@Serie", SqlDbType.Char) : param3.Value = Serie : cmd.Parameters.Add(param3)
        Dim param4 As New SqlParameter("@Numero", SqlDbType.Int) : param4.Value = Numero : cmd.Parameters.Add(param4)
        Dim paramR As New SqlParameter("@RETURN_VALUE", SqlDbType.Int) : paramR.Direction = ParameterDirection.ReturnValue : cmd.Parameters.Add(paramR)
        Dim Resultado As Integer
        Try
            cmd.ExecuteNonQuery()
            Resultado = CInt(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            CN.Close()
        End Try
        Return Resultado
    End Function
    Function LeeMarcaArticulo(ByVal Cadena As String, ByVal Codigo As String) As Integer
        Dim CN As New SqlConnection(Cadena)
        Try
            If CN.State <> ConnectionState.Open Then CN.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = CN
        cmd.CommandText = "dbo.gestion_LeeMarcaArticulo"
        cmd.CommandType = CommandType.StoredProcedure
        Dim param As New SqlParameter("@Codigo", SqlDbType.NVarChar) : param.Value = Codigo : cmd.Parameters.Add(param)
        ' @Marca is given no starting Value, so the procedure has to assign it. CInt on a DBNull
        ' left in it raises InvalidCastException inside the Try, and the Finally still closes the
        ' connection.
        Dim param2 As New SqlParameter("@Marca", SqlDbType.Int) : param2.Direction = ParameterDirection.InputOutput : cmd.Parameters.Add(param2)
        Dim Resultado As Integer
        Try
            cmd.ExecuteNonQuery()
            Resultado = CInt(cmd.Parameters("@Marca").Value)
        Finally
            CN.Close()
        End Try
        Return Resultado
    End Function
    Function LeeModeloArticulo(ByVal Cadena As String, ByVal Codigo As String) As Integer
        Dim CN As New SqlConnection(Cadena)
        Try
            If CN.State <> ConnectionState.Open Then CN.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = CN
        cmd.CommandText = "dbo.gestion_LeeModeloArticulo"
        cmd.CommandType = CommandType.StoredProcedure
        Dim param As New SqlParameter("@Codigo", SqlDbType.NVarChar) : param.Value = Codigo : cmd.Parameters.Add(param)
        Dim param2 As New SqlParameter("@Modelo", SqlDbType.Int) : param2.Direction = ParameterDirection.InputOutput : cmd.Parameters.Add(param2)
        Dim Resultado As Integer
        Try
            cmd.ExecuteNonQuery()
            Resultado = CInt(cmd.Parameters("@Modelo").Value)
        Finally
            CN.Close()
        End Try
        Return Resultado
    End Function
    Function LeeCuentaContableVentasArticulo(ByVal Cadena As String, ByVal Codigo As String) As String
        Dim CN As New SqlConnection(Cadena)
        Try
            If CN.State <> ConnectionState.Open Then CN.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = CN
        cmd.CommandText = "dbo.gestion_LeeCuentaContableVentasArticulo"
        cmd.CommandType = CommandType.StoredProcedure
        Dim param As New SqlParameter("@codigo", SqlDbType.NVarChar) : param.Value = Codigo : cmd.Parameters.Add(param)
        ' No Size is set, so seeding @Cuenta with Space(13) gives this InputOutput parameter a
        ' size of 13 taken from that value. This bounds the account text that comes back, and a
        ' procedure that leaves the parameter untouched returns thirteen spaces.
        Dim param2 As New SqlParameter("@Cuenta", SqlDbType.NVarChar) : param2.Value = Space(13) : param2.Direction = ParameterDirection.InputOutput : cmd.Parameters.Add(param2)
        Dim paramR As New SqlParameter("@RETURN_VALUE", SqlDbType.Int) : paramR.Direction = ParameterDirection.ReturnValue : cmd.Parameters.Add(paramR)
        Dim Resultado As String
        Try
            cmd.ExecuteNonQuery()
            ' CStr on a DBNull raises InvalidCastException, so a NULL @Cuenta surfaces as an
            ' exception rather than an empty string. The connection is still closed by the
            ' Finally.
            Resultado = CStr(cmd.Parameters("@Cuenta").Value)
        Finally
            CN.Close()
        End Try
        Return Resultado
    End Function
    ''' <summary>
    ''' Same shape as LeeCuentaContableVentasArticulo, differing only in the procedure called. The
    ''' 13-character seed and the NULL rule apply in the same way.
    ''' </summary>
    Function LeeCuentaContableComprasArticulo(ByVal Cadena As String, ByVal Codigo As String) As String
        Dim CN As New SqlConnection(Cadena)
        Try
            If CN.State <> ConnectionState.Open Then CN.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = CN
        cmd.CommandText = "dbo.gestion_LeeCuentaContableComprasArticulo"
        cmd.CommandType = CommandType.StoredProcedure
        Dim param As New SqlParameter("@codigo", SqlDbType.NVarChar) : param.Value = Codigo : cmd.Parameters.Add(param)
        Dim param2 As New SqlParameter("@Cuenta", SqlDbType.NVarChar) : param2.Value = Space(13) : param2.Direction = ParameterDirection.InputOutput : cmd.Parameters.Add(param2)
        Dim paramR As New SqlParameter("@RETURN_VALUE", SqlDbType.Int) : paramR.Direction = ParameterDirection.ReturnValue : cmd.Parameters.Add(paramR)
        Dim Resultado As String
        Try
            cmd.ExecuteNonQuery()
            Resultado = CStr(cmd.Parameters("@Cuenta").Value)
        Finally
            CN.Close()
        End Try
        Return Resultado
    End Function
    Function LeeBIIVAS(ByVal Cadena As String, ByVal DFecha As Date, ByVal HFecha As Date, ByVal Tipo As Integer) As Double
        Dim CN As New SqlConnection(Cadena)
        Try
            If CN.State <> ConnectionState.Open Then CN.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = CN
        cmd.CommandText = "dbo.gestion_ImporteTotalBIIVAS"
        cmd.CommandType = CommandType.StoredProcedure
        Dim param As New SqlParameter("@DFecha", SqlDbType.DateTime) : param.Value = DFecha : cmd.Parameters.Add(param)
        Dim param2 As New SqlParameter("@HFecha", SqlDbType.DateTime) : param2.Value = HFecha : cmd.Parameters.Add(param2)
        Dim param3 As New SqlParameter("@tipo", SqlDbType.Int) : param3.Value = Tipo : cmd.Parameters.Add(param3)
        ' @Importe is sent as Money with a starting Value of 0, so a procedure that does not
        ' assign it hands the 0 back. A NULL assigned by the procedure is caught by the IsDBNull
        ' test below and also yields 0.
        Dim param4 As New SqlParameter("@Importe", SqlDbType.Money) : param4.Value = 0 : param4.Direction = ParameterDirection.InputOutput : cmd.Parameters.Add(param4)
        Dim paramR As New SqlParameter("@RETURN_VALUE", SqlDbType.Int) : paramR.Direction = ParameterDirection.ReturnValue : cmd.Parameters.Add(paramR)
        Dim Importe As Double = 0
        Try
            cmd.ExecuteNonQuery()
            ' A Money value arrives as Decimal and CDbl turns it into the nearest Double. For
            ' example, 1234.5678 is stored as a binary approximation, so tiny rounding differences
            ' can show up in later sums.
            If Not IsDBNull(cmd.Parameters("@Importe").Value) Then Importe = CDbl(cmd.Parameters("@Importe").Value)
        Finally
            CN.Close()
        End Try
        ' Assigning to the function name sets the result just as Return would. It runs after the
        ' Finally, so the connection is already closed when the value leaves.
        LeeBIIVAS = Importe
    End Function
    ''' <summary>
    ''' Passes exercise and period to conta_LeeExisteM130 and returns the procedure's return code
    ''' through CInt, keeping the whole Integer range.
    ''' </summary>
    Function LeeExisteM130(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal periodo As Integer) As Integer
        'Comprobar que no existe la autoliquidacion
        Dim cn As New SqlConnection(Cadena)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = cn : cmd.CommandText = "dbo.conta_LeeExisteM130" : cmd.CommandType = CommandType.StoredProcedure
        Dim param13 As New SqlParameter("@Ejercicio", SqlDbType.Int) : param13.Value = Ejercicio : cmd.Parameters.Add(param13)
        Dim param14 As New SqlParameter("@periodo", SqlDbType.Int) : param14.Value = periodo : cmd.Parameters.Add(param14)
        Dim paramR As New SqlParameter("@RETURN_VALUE", SqlDbType.Int) : paramR.Direction = ParameterDirection.ReturnValue : cmd.Parameters.Add(paramR)
        ' The local named Nli only holds the return code read below.
        Dim Nli As Integer
        Try
            cmd.ExecuteNonQuery() : Nli = CInt(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            cn.Close()
        End Try
        Return Nli
    End Function
    ''' <summary>
    ''' Runs conta_LeeSaldoSubCuentaSin for one account, level, date range and Tipo, then chooses
    ''' between the two Money outputs according to Modo.
    ''' </summary>
    Function LeeSaldoSubCuentaSin(ByVal Cadena As String, ByVal Cuenta As String, ByVal Nivel As Integer, ByVal DFecha As Date, ByVal HFecha As Date, ByVal Tipo As Integer, ByVal Modo As Integer) As Double
        'Leer el saldo de una cuenta
        Dim cn As New SqlConnection(Cadena)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.conta_LeeSaldoSubCuentaSin"
        cmd.CommandType = CommandType.StoredProcedure
        ' @Cuenta is Char with its length taken from the argument, so any trailing spaces in
        ' Cuenta are sent exactly as given.
        Dim param1 As New SqlParameter("@Cuenta", SqlDbType.Char) : param1.Value = Cuenta : cmd.Parameters.Add(param1)
        Dim param2 As New SqlParameter("@Nivel", SqlDbType.Int) : param2.Value = Nivel : cmd.Parameters.Add(param2)
        Dim param3 As New SqlParameter("@DFecha", SqlDbType.DateTime) : param3.Value = DFecha : cmd.Parameters.Add(param3)
        Dim param4 As New SqlParameter("@HFecha", SqlDbType.DateTime) : param4.Value = HFecha : cmd.Parameters.Add(param4)
        Dim param5 As New SqlParameter("@Tipo", SqlDbType.Int) : param5.Value = Tipo : cmd.Parameters.Add(param5)
        ' @Debe and @Haber start with no Value and are read back only as the procedure sets them.
        ' Each read below is guarded by IsDBNull, so a NULL counts as 0.
        Dim param6 As New SqlParameter("@Debe", SqlDbType.Money) : param6.Direction = ParameterDirection.InputOutput : cmd.Parameters.Add(param6)
        Dim param7 As New SqlParameter("@Haber", SqlDbType.Money) : param7.Direction = ParameterDirection.InputOutput : cmd.Parameters.Add(param7)
        Dim paramR As New SqlParameter("@RETURN_VALUE", SqlDbType.Int) : paramR.Direction = ParameterDirection.ReturnValue : cmd.Parameters.Add(paramR)
        Dim Saldo As Double = 0 : Dim Debe As Double = 0 : Dim Haber As Double = 0
        Try
            cmd.ExecuteNonQuery()
            ' Modo 0 returns @Debe, 1 returns @Haber, and 2 returns @Debe minus @Haber. For
            ' example, Debe 1500.00 with Haber 400.00 gives 1500, 400 and 1100 in turn, and with
            ' Haber NULL mode 2 gives 1500. Any other Modo matches no Case and returns 0, even
            ' though the procedure has already run.
            Select Case Modo
                Case 0
                    If Not IsDBNull(cmd.Parameters("@Debe").Value) Then Saldo = CDbl(cmd.Parameters("@Debe").Value)
                Case 1
                    If Not IsDBNull(cmd.Parameters("@Haber").Value) Then Saldo = CDbl(cmd.Parameters("@Haber").Value)
                Case 2
                    If Not IsDBNull(cmd.Parameters("@Debe").Value) Then Debe = CDbl(cmd.Parameters("@Debe").Value)
                    If Not IsDBNull(cmd.Parameters("@Haber").Value) Then Haber = CDbl(cmd.Parameters("@Haber").Value)
                    Saldo = Debe - Haber
            End Select
        Finally
            cn.Close()
        End Try
        Return Saldo
    End Function
    Function UltimaLineaRemesa2(ByVal Cadena As String, ByVal Numero As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_UltNliRemesa"
        cmd.CommandType = CommandType.StoredProcedure
        ' Numero is sent as Decimal, as LeeRemesa also does, while the result comes back in the
        ' Int parameter @Nli.
        Dim param As New SqlParameter("@Numero", SqlDbType.Decimal) : param.Value = Numero : cmd.Parameters.Add(param)
        Dim param2 As New SqlParameter("@Nli", SqlDbType.Int) : param2.Direction = ParameterDirection.InputOutput : cmd.Parameters.Add(param2)
        Dim UltimaLinea As Integer
        Try
            cmd.ExecuteNonQuery()
            ' CInt keeps the whole Int range of the line number; a NULL @Nli raises
            ' InvalidCastException, so the procedure has to assign it.
            UltimaLinea = CInt(cmd.Parameters("@Nli").Value)
        Finally
            cn.Close()
        End Try
        Return UltimaLinea
    End Function
    ''' <summary>
    ''' Calls gestion_LeeRemesa with Numero and returns the return code through CShort, so the Short
    ''' range limit described for LeePago applies here too.
    ''' </summary>
    Function LeeRemesa(ByVal Cadena As String, ByVal Numero As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "dbo.gestion_LeeRemesa"
        cmd.CommandType = CommandType.StoredProcedure
        Dim param13 As New SqlParameter("@Numero", SqlDbType.Decimal) : param13.Value = Numero : cmd.Parameters.Add(param13)
        Dim paramR As New SqlParameter("@RETURN_VALUE", SqlDbType.Decimal) : paramR.Direction = ParameterDirection.ReturnValue : cmd.Parameters.Add(paramR)
        Dim Resultado As Integer
        Try
            cmd.ExecuteNonQuery()
            Resultado = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            cn.Close()
        End Try
        Return Resultado
    End Function
    ''' <summary>
    ''' Sends exercise, account, level and Tipo to conta_LeeNivelCuentaContable and returns the
    ''' return code narrowed through CShort. The local named Existe simply carries that code.
    ''' </summary>
    Function LeeNivelCuentaContable(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Cuenta As String, ByVal Nivel As Integer, ByVal Tipo As Integer) As Integer
        Dim CN As New SqlConnection(Cadena)
        Try
            If CN.State <> ConnectionState.Open Then CN.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = CN
        cmd.CommandText = "dbo.conta_LeeNivelCuentaContable"
        cmd.CommandType = CommandType.StoredProcedure
        Dim param1 As New SqlParameter("@Ejercicio", SqlDbType.Int) : param1.Value = Ejercicio : cmd.Parameters.Add(param1)
        ' @Cuenta is typed Char with no Size set, so its length, trailing spaces included, comes
        ' from the string passed in.
        Dim param2 As New SqlParameter("@Cuenta", SqlDbType.Char) : param2.Value = Cuenta : cmd.Parameters.Add(param2)
        Dim param3 As New SqlParameter("@Nivel", SqlDbType.Int) : param3.Value = Nivel : cmd.Parameters.Add(param3)
        Dim param4 As New SqlParameter("@Tipo", SqlDbType.Int) : param4.Value = Tipo : cmd.Parameters.Add(param4)
        Dim paramR As New SqlParameter("@RETURN_VALUE", SqlDbType.Int) : paramR.Direction = ParameterDirection.ReturnValue : cmd.Parameters.Add(paramR)
        Dim Existe As Integer
        Try
            cmd.ExecuteNonQuery()
            Existe = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            CN.Close()
        End Try
        Return Existe
    End Function
    Function LeeImporteBIIVAR(ByVal Cadena As String, ByVal DFecha As Date, ByVal HFecha As Date, ByVal Tipo As Integer) As Double
        Dim CN As New SqlConnection(Cadena)
        Try
            If CN.State <> ConnectionState.Open Then CN.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = CN
        cmd.CommandText = "dbo.gestion_ImporteBIIVAR"
        cmd.CommandType = CommandType.StoredProcedure
        Dim param As New SqlParameter("@DFecha", SqlDbType.DateTime) : param.Value = DFecha : cmd.Parameters.Add(param)
        Dim param2 As New SqlParameter("@HFecha", SqlDbType.DateTime) : param2.Value = HFecha : cmd.Parameters.Add(param2)
        Dim param3 As New SqlParameter("@tipo", SqlDbType.Int) : param3.Value = Tipo : cmd.Parameters.Add(param3)
        Dim param4 As New SqlParameter("@Importe", SqlDbType.Money) : param4.Value = 0 : param4.Direction = ParameterDirection.InputOutput : cmd.Parameters.Add(param4)
        Dim paramR As New SqlParameter("@RETURN_VALUE", SqlDbType.Int) : paramR.Direction = ParameterDirection.ReturnValue : cmd.Parameters.Add(paramR)
        Dim Importe As Double = 0
        Try
            cmd.ExecuteNonQuery()
            If Not IsDBNull(cmd.Parameters("@Importe").Value) Then Importe = CDbl(cmd.Parameters("@Importe").Value)
        Finally
            CN.Close()
        End Try
        LeeImporteBIIVAR = Importe
    End Function
    ''' <summary>
    ''' Calls gestion_ImporteBIIVAS, not the gestion_ImporteTotalBIIVAS used by LeeBIIVAS. The
    ''' arguments are identical, so the choice between the two procedures rests only on which
    ''' function the caller names.
    ''' </summary>
    Function LeeImporteBIIVAS(ByVal Cadena As String, ByVal DFecha As Date, ByVal HFecha As Date, ByVal Tipo As Integer) As Double
        Dim CN As New SqlConnection(Cadena)
        Try
            If CN.State <> ConnectionState.Open Then CN.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = CN
        cmd.CommandText = "dbo.gestion_ImporteBIIVAS"
        cmd.CommandType = CommandType.StoredProcedure
        Dim param As New SqlParameter("@DFecha", SqlDbType.DateTime) : param.Value = DFecha : cmd.Parameters.Add(param)
        Dim param2 As New SqlParameter("@HFecha", SqlDbType.DateTime) : param2.Value = HFecha : cmd.Parameters.Add(param2)
        Dim param3 As New SqlParameter("@tipo", SqlDbType.Int) : param3.Value = Tipo : cmd.Parameters.Add(param3)
        Dim param4 As New SqlParameter("@Importe", SqlDbType.Money) : param4.Value = 0 : param4.Direction = ParameterDirection.InputOutput : cmd.Parameters.Add(param4)
        Dim paramR As New SqlParameter("@RETURN_VALUE", SqlDbType.Int) : paramR.Direction = ParameterDirection.ReturnValue : cmd.Parameters.Add(paramR)
        Dim Importe As Double = 0
        Try
            cmd.ExecuteNonQuery()
            If Not IsDBNull(cmd.Parameters("@Importe").Value) Then Importe = CDbl(cmd.Parameters("@Importe").Value)
        Finally
            CN.Close()
        End Try
        ' The result is set through the function name after the Finally, so the connection is
        ' closed before the amount is returned.
        LeeImporteBIIVAS = Importe
    End Function
End Class
End Namespace
