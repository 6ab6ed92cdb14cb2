' Reads single numeric values from SQL Server stored procedures: debit and credit sums for an
' account over a date range or a fiscal year, a user id for a login and password, an integer
' return status for a fiscal year and centre, and document totals. Each function works on its own.
' It opens a fresh connection from the connection string it is given, builds a stored-procedure
' command with typed inputs and one output, runs ExecuteNonQuery, reads the output, and closes the
' connection in a Finally. No state is shared between calls, and they may run in any order. A
' failed Open is shown in a message box and rethrown, while errors from the procedure itself reach
' the caller with no message.
Imports System.Data.SqlClient
Namespace Datos
Partial Public Class Existe
    Public Function LeeSaldoDebeSubCuentaIdCC(ByVal Cadena As String, ByVal Cuenta As String, ByVal DFecha As Date, ByVal HFecha As Date, ByVal cc As Integer, ByVal Tipo As Integer) As Double
        Dim Conexion As New SqlConnection(Cadena)

        Try
            ' A new SqlConnection starts out Closed, so Open always runs here. Only a SqlException
            ' from Open is caught; it is shown in a message box and then rethrown.
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlException
            ' MessageBox.Show is modal, so the calling thread waits here until the user dismisses
            ' the box, and only then does the exception continue upward.
            MessageBox.Show(ex.Message)
            ' A bare Throw rethrows the same SqlException with its original stack trace, so
            ' callers still see the failure and can handle it themselves.
            Throw
        End Try

        Dim Cmd As New SqlCommand
        Cmd.Connection = Conexion
        ' With CommandType.StoredProcedure, SqlClient binds parameters by name. The order of the
        ' Add calls below therefore doesn't need to match the procedure's declaration, but each
        ' name must match exactly.
        Cmd.CommandText = "dbo.conta_LeeSaldoDebeSubCuentaIdCC"
        Cmd.CommandType = CommandType.StoredProcedure

        ' No Size is set, so for this input parameter the length is taken from the string passed
        ' as Cuenta.
        Dim ParCuenta As New SqlParameter("@Cuenta", SqlDbType.Char)
        ParCuenta.Value = Cuenta
        Cmd.Parameters.Add(ParCuenta)

        Dim ParDFecha As New SqlParameter("@DFecha", SqlDbType.DateTime)
        ParDFecha.Value = DFecha
        Cmd.Parameters.Add(ParDFecha)

        Dim ParHFecha As New SqlParameter("@HFecha", SqlDbType.DateTime)
        ParHFecha.Value = HFecha
        Cmd.Parameters.Add(ParHFecha)

        Dim ParTipo As New SqlParameter("@Tipo", SqlDbType.Int)
        ParTipo.Value = Tipo
        Cmd.Parameters.Add(ParTipo)

        Dim Parcc As New SqlParameter("@cc", SqlDbType.Int)
        Parcc.Value = cc
        Cmd.Parameters.Add(Parcc)

        ' @Debe is InputOutput but gets no value before the call. Only what the procedure leaves
        ' in it afterwards is read, and a Money output comes back as a Decimal.
        Dim ParDebe As New SqlParameter("@Debe", SqlDbType.Money)
        ParDebe.Direction = ParameterDirection.InputOutput
        Cmd.Parameters.Add(ParDebe)
        Try
            ' ExecuteNonQuery returns once the procedure finishes, and output parameter values are
            ' available straight after it, because no reader is left open.
            Cmd.ExecuteNonQuery()
            ' The 0 is the fallback for a NULL output, because DBNull can't be converted to
            ' Double. If @Debe comes back NULL the function returns 0, and if it comes back
            ' 1250.75 it returns 1250.75.
            LeeSaldoDebeSubCuentaIdCC = 0
            If Not IsDBNull(Cmd.Parameters("@Debe").Value) Then
                ' The Decimal held in the Object Value is converted to Double by late-bound
                ' implicit conversion. Money keeps four decimal places, so the result is the
                ' nearest Double to that amount.
                LeeSaldoDebeSubCuentaIdCC = Cmd.Parameters("@Debe").Value
            End If
        Finally
            Conexion.Close()
        End Try
    End Function
    ''' <summary>
    ''' Credit-side twin of LeeSaldoDebeSubCuentaIdCC, with the same inputs and the same argument
    ''' order (cc before Tipo). It calls conta_LeeSaldoHaberSubCuentaIdCC and returns 0 when its
    ''' output is NULL.
    ''' </summary>
    Public Function LeeSaldoHaberSubCuentaIdCC(ByVal Cadena As String, ByVal Cuenta As String, ByVal DFecha As Date, ByVal HFecha As Date, ByVal cc As Integer, ByVal Tipo As Integer) As Double
        Dim Conexion As New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Cmd As New SqlCommand
        Cmd.Connection = Conexion
        Cmd.CommandText = "dbo.conta_LeeSaldoHaberSubCuentaIdCC"
        Cmd.CommandType = CommandType.StoredProcedure

        Dim ParCuenta As New SqlParameter("@Cuenta", SqlDbType.Char)
        ParCuenta.Value = Cuenta
        Cmd.Parameters.Add(ParCuenta)

        Dim ParDFecha As New SqlParameter("@DFecha", SqlDbType.DateTime)
        ParDFecha.Value = DFecha
        Cmd.Parameters.Add(ParDFecha)

        Dim ParHFecha As New SqlParameter("@HFecha", SqlDbType.DateTime)
        ParHFecha.Value = HFecha
        Cmd.Parameters.Add(ParHFecha)

        Dim ParTipo As New SqlParameter("@Tipo", SqlDbType.Int)
        ParTipo.Value = Tipo
        Cmd.Parameters.Add(ParTipo)

        Dim Parcc As New SqlParameter("@cc", SqlDbType.Int)
        Parcc.Value = cc
        Cmd.Parameters.Add(Parcc)

        ' The output is named "@haber" in lowercase here, and the two reads below use the same
        ' spelling, so a rename has to change all three places together.
        Dim ParHaber As New SqlParameter("@haber", SqlDbType.Money)
        ParHaber.Direction = ParameterDirection.InputOutput
        Cmd.Parameters.Add(ParHaber)
        Try
            Cmd.ExecuteNonQuery()
            LeeSaldoHaberSubCuentaIdCC = 0
            If Not IsDBNull(Cmd.Parameters("@haber").Value) Then
                LeeSaldoHaberSubCuentaIdCC = Cmd.Parameters("@haber").Value
            End If
        Finally
            Conexion.Close()
        End Try
    End Function
    ''' <summary>
    ''' Debit sum from conta_LeeSaldoDebeAnteriorSubCuentaSin. The arguments come as Tipo then cc,
    ''' the reverse of the IdCC functions. Both are Integer, so a caller that swaps them still
    ''' compiles and silently sends each value to the other parameter.
    ''' </summary>
    Public Function LeeSaldoDebeAnteriorSubCuentaSin(ByVal Cadena As String, ByVal Cuenta As String, ByVal DFecha As Date, ByVal HFecha As Date, ByVal Tipo As Integer, ByVal cc As Integer) As Double
        Dim Conexion As New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Cmd As New SqlCommand
        Cmd.Connection = Conexion
        Cmd.CommandText = "dbo.conta_LeeSaldoDebeAnteriorSubCuentaSin"
        Cmd.CommandType = CommandType.StoredProcedure

        Dim ParCuenta As New SqlParameter("@Cuenta", SqlDbType.Char)
        ParCuenta.Value = Cuenta
        Cmd.Parameters.Add(ParCuenta)

        Dim ParDFecha As New SqlParameter("@DFecha", SqlDbType.DateTime)
        ParDFecha.Value = DFecha
        Cmd.Parameters.Add(ParDFecha)

        Dim ParHFecha As New SqlParameter("@HFecha", SqlDbType.DateTime)
        ParHFecha.Value = HFecha
        Cmd.Parameters.Add(ParHFecha)

        Dim ParTipo As New SqlParameter("@Tipo", SqlDbType.Int)
        ParTipo.Value = Tipo
        Cmd.Parameters.Add(ParTipo)

        ' Parameters are bound by name, so the Tipo/cc swap in the signature affects only callers
        ' and not what the procedure receives.
        Dim Parcc As New SqlParameter("@cc", SqlDbType.Int)
        Parcc.Value = cc
        Cmd.Parameters.Add(Parcc)

        Dim ParDebe As New SqlParameter("@Debe", SqlDbType.Money)
        ParDebe.Direction = ParameterDirection.InputOutput
        Cmd.Parameters.Add(ParDebe)
        Try
            Cmd.ExecuteNonQuery()
            LeeSaldoDebeAnteriorSubCuentaSin = 0
            If Not IsDBNull(Cmd.Parameters("@Debe").Value) Then
                LeeSaldoDebeAnteriorSubCuentaSin = Cmd.Parameters("@Debe").Value
            End If
        Finally
            Conexion.Close()
        End Try
    End Function
    Public Function LeeSaldoHaberAnteriorSubCuentaContable(ByVal Cadena As String, ByVal Cuenta As String, ByVal DFecha As Date, ByVal HFecha As Date, ByVal Modo As Integer, ByVal Tipo As Integer) As Double
        Dim Conexion As New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Cmd As New SqlCommand
        Cmd.Connection = Conexion
        Cmd.CommandText = "dbo.conta_LeeSaldoHaberAnteriorSubCuenta"
        Cmd.CommandType = CommandType.StoredProcedure

        Dim ParCuenta As New SqlParameter("@Cuenta", SqlDbType.Char)
        ParCuenta.Value = Cuenta
        Cmd.Parameters.Add(ParCuenta)

        Dim ParDFecha As New SqlParameter("@DFecha", SqlDbType.DateTime)
        ParDFecha.Value = DFecha
        Cmd.Parameters.Add(ParDFecha)

        Dim ParHFecha As New SqlParameter("@HFecha", SqlDbType.DateTime)
        ParHFecha.Value = HFecha
        Cmd.Parameters.Add(ParHFecha)

        Dim ParTipo As New SqlParameter("@Tipo", SqlDbType.Int)
        ParTipo.Value = Tipo
        Cmd.Parameters.Add(ParTipo)

        ' Because lookups use the string "@Haber", this declaration and the two reads after the
        ' call must keep the same spelling.
        Dim ParHaber As New SqlParameter("@Haber", SqlDbType.Money)
        ParHaber.Direction = ParameterDirection.InputOutput
        Cmd.Parameters.Add(ParHaber)
        Try
            Cmd.ExecuteNonQuery()
            LeeSaldoHaberAnteriorSubCuentaContable = 0
            If Not IsDBNull(Cmd.Parameters("@Haber").Value) Then
                LeeSaldoHaberAnteriorSubCuentaContable = Cmd.Parameters("@Haber").Value
            End If
        Finally
            Conexion.Close()
        End Try
    End Function
    Public Function LeeSaldoHaberAnteriorSubCuentaSin(ByVal Cadena As String, ByVal Cuenta As String, ByVal DFecha As Date, ByVal HFecha As Date, ByVal Tipo As Integer, ByVal cc As Integer) As Double
        Dim Conexion As New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Cmd As New SqlCommand
        Cmd.Connection = Conexion
        Cmd.CommandText = "dbo.conta_LeeSaldoHaberAnteriorSubCuentaSin"
        Cmd.CommandType = CommandType.StoredProcedure

        Dim ParCuenta As New SqlParameter("@Cuenta", SqlDbType.Char)
        ParCuenta.Value = Cuenta
        Cmd.Parameters.Add(ParCuenta)

        Dim ParDFecha As New SqlParameter("@DFecha", SqlDbType.DateTime)
        ParDFecha.Value = DFecha
        Cmd.Parameters.Add(ParDFecha)

        Dim ParHFecha As New SqlParameter("@HFecha", SqlDbType.DateTime)
        ParHFecha.Value = HFecha
        Cmd.Parameters.Add(ParHFecha)

        Dim ParTipo As New SqlParameter("@Tipo", SqlDbType.Int)
        ParTipo.Value = Tipo
        Cmd.Parameters.Add(ParTipo)

        Dim Parcc As New SqlParameter("@cc", SqlDbType.Int)
        Parcc.Value = cc
        Cmd.Parameters.Add(Parcc)

        Dim ParHaber As New SqlParameter("@Haber", SqlDbType.Money)
        ParHaber.Direction = ParameterDirection.InputOutput
        Cmd.Parameters.Add(ParHaber)
        Try
            Cmd.ExecuteNonQuery()
            LeeSaldoHaberAnteriorSubCuentaSin = 0
            If Not IsDBNull(Cmd.Parameters("@Haber").Value) Then
                LeeSaldoHaberAnteriorSubCuentaSin = Cmd.Parameters("@Haber").Value
            End If
        Finally
            Conexion.Close()
        End Try
    End Function
    ''' <summary>
    ''' Debit sum for a whole fiscal year, selected only by Ejercicio, from
    ''' conta_LeeSaldoDebeEjercicio. The value goes into the local Debe and is returned after the
    ''' Finally. If ExecuteNonQuery throws, the Return is never reached, and the exception
    ''' propagates once the connection is closed.
    ''' </summary>
    Public Function LeeSaldoDebeEjercicio(ByVal Cadena As String, ByVal Ejercicio As Integer) As Double
        Dim Conexion As New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Debe As Double
        Dim SaldoD As Double
        Dim Cmd As New SqlCommand
        Cmd.Connection = Conexion
        Cmd.CommandText = "dbo.conta_LeeSaldoDebeEjercicio"
        Cmd.CommandType = CommandType.StoredProcedure

        Dim ParEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ParEjercicio.Value = Ejercicio
        Cmd.Parameters.Add(ParEjercicio)

        Dim ParDebe As New SqlParameter("@Debe", SqlDbType.Money)
        ParDebe.Direction = ParameterDirection.InputOutput
        Cmd.Parameters.Add(ParDebe)
        Try
            Cmd.ExecuteNonQuery()
            SaldoD = 0
            ' Debe is set to 0 after a successful call, so a NULL @Debe gives 0. A non-NULL Money
            ' value overwrites it on the next line, converted to Double.
            Debe = 0
            If Not IsDBNull(Cmd.Parameters("@Debe").Value) Then
                Debe = Cmd.Parameters("@Debe").Value
            End If
        Finally
            Conexion.Close()
        End Try
        Return Debe
    End Function
    ''' <summary>
    ''' Credit twin of LeeSaldoDebeEjercicio. It follows the same flow against
    ''' conta_LeeSaldoHaberEjercicio and returns the local Haber after the Finally.
    ''' </summary>
    Public Function LeeSaldoHaberEjercicio(ByVal Cadena As String, ByVal Ejercicio As Integer) As Double
        Dim Conexion As New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Haber As Double
        Dim SaldoH As Double
        Dim Cmd As New SqlCommand
        Cmd.Connection = Conexion
        Cmd.CommandText = "dbo.conta_LeeSaldoHaberEjercicio"
        Cmd.CommandType = CommandType.StoredProcedure

        Dim ParEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ParEjercicio.Value = Ejercicio
        Cmd.Parameters.Add(ParEjercicio)

        Dim ParHaber As New SqlParameter("@Haber", SqlDbType.Money)
        ParHaber.Direction = ParameterDirection.InputOutput
        Cmd.Parameters.Add(ParHaber)
        Try
            Cmd.ExecuteNonQuery()
            SaldoH = 0
            Haber = 0
            If Not IsDBNull(Cmd.Parameters("@Haber").Value) Then
                ' As on the debit side, the Money Decimal is converted to Double here. The 0 set
                ' just above remains when @Haber is NULL.
                Haber = Cmd.Parameters("@Haber").Value
            End If
        Finally
            Conexion.Close()
        End Try
        Return Haber
    End Function
    Public Function ExisteUsuario(ByVal Cadena As String, ByVal Usuario As String, ByVal Password As String) As Integer
        Dim Conexion As New SqlConnection(Cadena)
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim Cmd As New SqlCommand
        Cmd.Connection = Conexion
        Cmd.CommandText = "dbo.ges_LeeUsuario"
        Cmd.CommandType = CommandType.StoredProcedure

        Dim ParUsuario As New SqlParameter("@login", SqlDbType.NVarChar)
        ParUsuario.Value = Usuario
        Cmd.Parameters.Add(ParUsuario)

        Dim ParPassword As New SqlParameter("@password", SqlDbType.NVarChar)
        ParPassword.Value = Password
        Cmd.Parameters.Add(ParPassword)

        Dim ParIdusuario As New SqlParameter("@Idusuario", SqlDbType.Int)
        ParIdusuario.Direction = ParameterDirection.InputOutput
        Cmd.Parameters.Add(ParIdusuario)

        Try
            Cmd.ExecuteNonQuery()

            ' A NULL output and a procedure-set 0 both give 0, so callers can't tell the two cases
            ' apart from the returned value.
            ExisteUsuario = 0
            If Not IsDBNull(Cmd.Parameters("@Idusuario").Value) Then
                ' @Idusuario is an Int, so its Integer value is returned unchanged.
                ExisteUsuario = Cmd.Parameters("@Idusuario").Value
            End If
        Finally
            Conexion.Close()
        End Try
        Return ExisteUsuario
    End Function

    ''' <summary>
    ''' Unlike the other functions, this one reads the procedure's RETURN status instead of an
    ''' output parameter. A SQL Server return status is always a non-NULL int, and it is 0 when the
    ''' procedure ends without an explicit RETURN value, so no DBNull check is needed.
    ''' </summary>
    Public Function LeeEjercicio(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer) As Integer
        Dim Conexion As New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim Cmd As New SqlCommand
        Cmd.Connection = Conexion
        Cmd.CommandText = "dbo.gestion_LeeEjercicio"
        Cmd.CommandType = CommandType.StoredProcedure

        Dim ParEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ParEjercicio.Value = Ejercicio
        Cmd.Parameters.Add(ParEjercicio)

        Dim ParCentro As New SqlParameter("@Centro", SqlDbType.Int)
        ParCentro.Value = Centro
        Cmd.Parameters.Add(ParCentro)

        ' The name @RETURN_VALUE is only a label. Setting Direction to ReturnValue is what ties
        ' this parameter to the procedure's RETURN status.
        Dim ParReturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParReturn.Direction = ParameterDirection.ReturnValue
        Cmd.Parameters.Add(ParReturn)

        Try
            Cmd.ExecuteNonQuery()
            ' CShort narrows the int status to Short, and it is then widened back to Integer.
            ' Values from -32768 to 32767 pass through unchanged, so a return of 1 gives 1. A
            ' return of 40000 raises OverflowException, which propagates after the Finally closes
            ' the connection.
            LeeEjercicio = CShort(Cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
    End Function
    ''' <summary>
    ''' Gets a document total from gestion_CalculaTotalPresupuesto, keyed by Ejercicio, Centro,
    ''' Serie and Numero, with Iva passed through as an Int whose meaning is set by the procedure.
    ''' The other three Total functions below share this body and differ only in which procedure
    ''' they call.
    ''' </summary>
    Public Function TotalTipoPresupuestoVenta(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Iva As Integer) As Double
        Dim Conexion As New SqlConnection(Cadena)
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim Cmd As New SqlCommand
        Cmd.Connection = Conexion
        Cmd.CommandText = "dbo.gestion_CalculaTotalPresupuesto"
        Cmd.CommandType = CommandType.StoredProcedure

        Dim ParEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ParEjercicio.Value = Ejercicio
        Cmd.Parameters.Add(ParEjercicio)

        Dim ParCentro As New SqlParameter("@Centro", SqlDbType.Int)
        ParCentro.Value = Centro
        Cmd.Parameters.Add(ParCentro)

        ' Serie is sent as Char with no Size, so its length comes from the string given. Padding
        ' or trimming depends on the procedure's declaration.
        Dim ParSerie As New SqlParameter("@Serie", SqlDbType.Char)
        ParSerie.Value = Serie
        Cmd.Parameters.Add(ParSerie)

        ' Numero arrives as Integer but is sent as SqlDbType.Decimal. Any Integer converts
        ' exactly, so 157 is sent as 157.
        Dim ParNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        ParNumero.Value = Numero
        Cmd.Parameters.Add(ParNumero)

        Dim ParIva As New SqlParameter("@Iva", SqlDbType.Int)
        ParIva.Value = Iva
        Cmd.Parameters.Add(ParIva)

        Dim ParTotal As New SqlParameter("@Total", SqlDbType.Float)
        ' Unlike the balance functions, @Total is given 0 before the call, so the procedure
        ' receives 0 as its input value rather than no value.
        ParTotal.Value = 0
        ParTotal.Direction = ParameterDirection.InputOutput
        Cmd.Parameters.Add(ParTotal)

        Try
            Cmd.ExecuteNonQuery()
            TotalTipoPresupuestoVenta = 0
            If Not IsDBNull(Cmd.Parameters("@Total").Value) Then
                ' Float maps to Double, so a non-NULL @Total is returned with no loss of
                ' precision. A NULL gives 0.
                TotalTipoPresupuestoVenta = Cmd.Parameters("@Total").Value
            End If
        Finally
            Conexion.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same parameters and flow as TotalTipoPresupuestoVenta, but it calls
    ''' gestion_CalculaTotalPedido. Any change to the shared parameter set must be repeated in all
    ''' four Total functions.
    ''' </summary>
    Public Function TotalTipoPedidoventa(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Iva As Integer) As Double
        Dim Conexion As New SqlConnection(Cadena)
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim Cmd As New SqlCommand
        Cmd.Connection = Conexion
        Cmd.CommandText = "dbo.gestion_CalculaTotalPedido"
        Cmd.CommandType = CommandType.StoredProcedure

        Dim ParEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ParEjercicio.Value = Ejercicio
        Cmd.Parameters.Add(ParEjercicio)

        Dim ParCentro As New SqlParameter("@Centro", SqlDbType.Int)
        ParCentro.Value = Centro
        Cmd.Parameters.Add(ParCentro)

        Dim ParSerie As New SqlParameter("@Serie", SqlDbType.Char)
        ParSerie.Value = Serie
        Cmd.Parameters.Add(ParSerie)

        Dim ParNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        ParNumero.Value = Numero
        Cmd.Parameters.Add(ParNumero)

        Dim ParIva As New SqlParameter("@Iva", SqlDbType.Int)
        ParIva.Value = Iva
        Cmd.Parameters.Add(ParIva)

        Dim ParTotal As New SqlParameter("@Total", SqlDbType.Float)
        ParTotal.Value = 0
        ParTotal.Direction = ParameterDirection.InputOutput
        Cmd.Parameters.Add(ParTotal)

        Try
            Cmd.ExecuteNonQuery()
            TotalTipoPedidoventa = 0
            If Not IsDBNull(Cmd.Parameters("@Total").Value) Then
                TotalTipoPedidoventa = Cmd.Parameters("@Total").Value
            End If
        Finally
            Conexion.Close()
        End Try
    End Function
    Public Function TotalTipoAlbaranVenta(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Iva As Integer) As Double
        Dim Conexion As New SqlConnection(Cadena)
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim Cmd As New SqlCommand
        Cmd.Connection = Conexion
        Cmd.CommandText = "dbo.gestion_CalculaTotalAlbaran"
        Cmd.CommandType = CommandType.StoredProcedure

        Dim ParEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ParEjercicio.Value = Ejercicio
        Cmd.Parameters.Add(ParEjercicio)

        Dim ParCentro As New SqlParameter("@Centro", SqlDbType.Int)
        ParCentro.Value = Centro
        Cmd.Parameters.Add(ParCentro)

        Dim ParSerie As New SqlParameter("@Serie", SqlDbType.Char)
        ParSerie.Value = Serie
        Cmd.Parameters.Add(ParSerie)

        Dim ParNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        ParNumero.Value = Numero
        Cmd.Parameters.Add(ParNumero)

        Dim ParIva As New SqlParameter("@Iva", SqlDbType.Int)
        ParIva.Value = Iva
        Cmd.Parameters.Add(ParIva)

        Dim ParTotal As New SqlParameter("@Total", SqlDbType.Float)
        ParTotal.Value = 0
        ParTotal.Direction = ParameterDirection.InputOutput
        Cmd.Parameters.Add(ParTotal)

        Try
            Cmd.ExecuteNonQuery()
            TotalTipoAlbaranVenta = 0
            If Not IsDBNull(Cmd.Parameters("@Total").Value) Then
                TotalTipoAlbaranVenta = Cmd.Parameters("@Total").Value
            End If
        Finally
            Conexion.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same parameter set as the three functions above, calling gestion_CalculaTotalAlbaranCompra,
    ''' so only the procedure chosen decides which total comes back.
    ''' </summary>
    Public Function TotalTipoAlbaranCompra(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Iva As Integer) As Double
        Dim Conexion As New SqlConnection(Cadena)
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim Cmd As New SqlCommand
        Cmd.Connection = Conexion
        Cmd.CommandText = "dbo.gestion_CalculaTotalAlbaranCompra"
        Cmd.CommandType = CommandType.StoredProcedure

        Dim ParEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ParEjercicio.Value = Ejercicio
        Cmd.Parameters.Add(ParEjercicio)

        Dim ParCentro As New SqlParameter("@Centro", SqlDbType.Int)
        ParCentro.Value = Centro
        Cmd.Parameters.Add(ParCentro)

        Dim ParSerie As New SqlParameter("@Serie", SqlDbType.Char)
        ParSerie.Value = Serie
        Cmd.Parameters.Add(ParSerie)

        Dim ParNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        ParNumero.Value = Numero
        Cmd.Parameters.Add(ParNumero)

        Dim ParIva As New SqlParameter("@Iva", SqlDbType.Int)
        ParIva.Value = Iva
        Cmd.Parameters.Add(ParIva)

        Dim ParTotal As New SqlParameter("@Total", SqlDbType.Float)
        ParTotal.Value = 0
        ParTotal.Direction = ParameterDirection.InputOutput
        Cmd.Parameters.Add(ParTotal)

        Try
            Cmd.ExecuteNonQuery()
            TotalTipoAlbaranCompra = 0
            If Not IsDBNull(Cmd.Parameters("@Total").Value) Then
                ' A non-NULL Float @Total is returned as Double, and the earlier 0 remains when
                ' the procedure leaves it NULL.
                TotalTipoAlbaranCompra = Cmd.Parameters("@Total").Value
            End If
        Finally
            Conexion.Close()
        End Try
    End Function
End Class
End Namespace
