' Wraps SQL Server stored procedures that answer single-value questions about ledgers, invoices
' and treasury: account balances over account and date ranges, last line or payment numbers, bank
' account names, and existence or collection checks on invoices. Every function follows the same
' path: it opens a fresh SqlConnection from the connection string Cadena, builds a
' stored-procedure command with typed parameters, runs ExecuteNonQuery, reads one value from an
' output parameter or the procedure's return status, and closes the connection in a Finally block.
' No connection or other state is shared between calls, so the functions can be called in any
' order.
Namespace Datos
Partial Public Class Existe
    Public Function UltimaLineaM347(ByVal Cadena As String, ByVal Ejercicio As Integer) As Integer
        Dim db As New SqlClient.SqlConnection(Cadena)
        Try
            ' A newly constructed SqlConnection starts Closed, so this test always leads to Open;
            ' every function in the class repeats the same guard.
            If db.State <> ConnectionState.Open Then db.Open()
        Catch ex As SqlClient.SqlException
            ' Only SqlException is caught here. The message is shown to the user, and Throw then
            ' rethrows the same exception with its stack intact, so the caller still sees the
            ' failure and gets no return value. Other exceptions raised by Open pass through
            ' without a message box.
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = db
        Comando.CommandText = "dbo.gestion_UltNliM347"
        Comando.CommandType = CommandType.StoredProcedure

        Dim pEje As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        pEje.Value = Ejercicio
        Comando.Parameters.Add(pEje)

        Dim pNli As New SqlClient.SqlParameter("@Nli", SqlDbType.Int)
        ' No input value is assigned, so only what the procedure writes into @Nli is read back.
        ' SqlClient binds stored-procedure parameters by name, so this name must match the
        ' procedure's parameter exactly.
        pNli.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(pNli)


        Try
            Comando.ExecuteNonQuery()

            ' CShort narrows to a 16-bit value before it widens to the Integer result. For
            ' example, 120 comes back as 120, but anything outside -32768 to 32767 raises
            ' OverflowException and DBNull raises InvalidCastException. Either exception occurs
            ' after the connection has been closed by Finally.
            UltimaLineaM347 = CShort(Comando.Parameters.Item("@Nli").Value)
        Finally
            ' Runs whether the execute or the conversion succeeds or throws, so the connection is
            ' released on every path once Open has succeeded.
            db.Close()
        End Try
    End Function
    ''' <summary>
    ''' Asks dbo.conta_LeeExisteCuentaExistencia about Cuenta within Ejercicio and Tipo, and returns
    ''' the procedure's RETURN status rather than an output parameter.
    ''' </summary>
    Public Function LeeExisteCuentaExistencias(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Cuenta As String, _
                                               ByVal Tipo As Integer) As Integer
        Dim db As New SqlClient.SqlConnection(Cadena)
        Try
            If db.State <> ConnectionState.Open Then db.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = db
        Comando.CommandText = "dbo.conta_LeeExisteCuentaExistencia"
        Comando.CommandType = CommandType.StoredProcedure

        Dim pEje As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        pEje.Value = Ejercicio
        Comando.Parameters.Add(pEje)

        ' The Char parameter has no explicit Size, so SqlClient takes the length from the string
        ' that is passed in.
        Dim pCta As New SqlClient.SqlParameter("@Cuenta", SqlDbType.Char)
        pCta.Value = Cuenta
        Comando.Parameters.Add(pCta)

        Dim pTip As New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        pTip.Value = Tipo
        Comando.Parameters.Add(pTip)

        ' A SQL Server procedure's return status is always an integer, and it is 0 when the
        ' procedure ends without an explicit RETURN value, so this parameter holds a number after
        ' a successful execute.
        Dim Valor As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Valor.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(Valor)

        Try
            Comando.ExecuteNonQuery()

            ' Converted from Object to Integer by Visual Basic's implicit conversion. A return
            ' status is never DBNull, so no null test precedes it.
            LeeExisteCuentaExistencias = Comando.Parameters("@RETURN_VALUE").Value
        Finally
            db.Close()
        End Try
    End Function
    Public Function LeeSaldoSCuenta(ByVal Cadena As String, ByVal DCuenta As String, ByVal HCuenta As String, _
                                    ByVal DFecha As Date, ByVal HFecha As Date, ByVal Nivel As Integer, ByVal Tipo As Integer) As Double
        Dim db As New SqlClient.SqlConnection(Cadena)
        Try
            If db.State <> ConnectionState.Open Then db.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = db
        Comando.CommandText = "dbo.conta_LeeSaldoSCuenta"
        Comando.CommandType = CommandType.StoredProcedure

        Dim pinD As New SqlClient.SqlParameter("@DCuenta", SqlDbType.Char)
        pinD.Value = DCuenta
        Comando.Parameters.Add(pinD)

        Dim pinH As New SqlClient.SqlParameter("@HCuenta", SqlDbType.Char)
        pinH.Value = HCuenta
        Comando.Parameters.Add(pinH)

        ' SqlDbType.DateTime keeps the time of day from DFecha and HFecha. It cannot hold dates
        ' before the year 1753, so passing Date.MinValue makes the execute fail.
        Dim pinDF As New SqlClient.SqlParameter("@DFecha", SqlDbType.DateTime)
        pinDF.Value = DFecha
        Comando.Parameters.Add(pinDF)

        Dim pinHF As New SqlClient.SqlParameter("@HFecha", SqlDbType.DateTime)
        pinHF.Value = HFecha
        Comando.Parameters.Add(pinHF)

        Dim pinN As New SqlClient.SqlParameter("@Nivel", SqlDbType.Int)
        pinN.Value = Nivel
        Comando.Parameters.Add(pinN)

        Dim pinT As New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        pinT.Value = Tipo
        Comando.Parameters.Add(pinT)

        ' @Saldo is a Money InputOutput parameter with no initial value. It comes back as a
        ' Decimal, or as DBNull when the procedure leaves it unassigned.
        Dim outS As New SqlClient.SqlParameter("@Saldo", SqlDbType.Money)
        outS.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(outS)

        Dim Valor As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Valor.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(Valor)

        Try
            Comando.ExecuteNonQuery()

            ' The result is preset to 0, so a DBNull saldo yields 0 instead of a cast error.
            ' Otherwise the Decimal is converted to Double; for example, 1234.5600 becomes
            ' 1234.56.
            LeeSaldoSCuenta = 0
            If Not IsDBNull(Comando.Parameters.Item("@Saldo").Value) Then LeeSaldoSCuenta = Comando.Parameters.Item("@Saldo").Value
        Finally
            db.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same inputs and the same result handling as LeeSaldoSCuenta, but it runs
    ''' dbo.conta_LeeSaldoSCuentaDebe.
    ''' </summary>
    Public Function LeeSaldoSCuentaDebe(ByVal Cadena As String, ByVal DCuenta As String, ByVal HCuenta As String, _
                                        ByVal DFecha As Date, ByVal HFecha As Date, ByVal Nivel As Integer, ByVal Tipo As Integer) As Double
        Dim db As New SqlClient.SqlConnection(Cadena)
        Try
            If db.State <> ConnectionState.Open Then db.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = db
        Comando.CommandText = "dbo.conta_LeeSaldoSCuentaDebe"
        Comando.CommandType = CommandType.StoredProcedure

        Dim pinD As New SqlClient.SqlParameter("@DCuenta", SqlDbType.Char)
        pinD.Value = DCuenta
        Comando.Parameters.Add(pinD)

        Dim pinH As New SqlClient.SqlParameter("@HCuenta", SqlDbType.Char)
        pinH.Value = HCuenta
        Comando.Parameters.Add(pinH)

        Dim pinDF As New SqlClient.SqlParameter("@DFecha", SqlDbType.DateTime)
        pinDF.Value = DFecha
        Comando.Parameters.Add(pinDF)

        Dim pinHF As New SqlClient.SqlParameter("@HFecha", SqlDbType.DateTime)
        pinHF.Value = HFecha
        Comando.Parameters.Add(pinHF)

        Dim pinN As New SqlClient.SqlParameter("@Nivel", SqlDbType.Int)
        pinN.Value = Nivel
        Comando.Parameters.Add(pinN)

        Dim pinT As New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        pinT.Value = Tipo
        Comando.Parameters.Add(pinT)

        Dim outS As New SqlClient.SqlParameter("@Saldo", SqlDbType.Money)
        outS.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(outS)

        Dim Valor As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Valor.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(Valor)

        Try
            Comando.ExecuteNonQuery()

            ' As in LeeSaldoSCuenta, a DBNull @Saldo gives 0, and a Money value is converted from
            ' Decimal to Double.
            LeeSaldoSCuentaDebe = 0
            If Not IsDBNull(Comando.Parameters.Item("@Saldo").Value) Then LeeSaldoSCuentaDebe = Comando.Parameters.Item("@Saldo").Value
        Finally
            db.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same inputs and the same result handling as LeeSaldoSCuenta, but it runs
    ''' dbo.conta_LeeSaldoSCuentaHaber.
    ''' </summary>
    Public Function LeeSaldoSCuentaHaber(ByVal Cadena As String, ByVal DCuenta As String, ByVal HCuenta As String, _
                                         ByVal DFecha As Date, ByVal HFecha As Date, ByVal Nivel As Integer, ByVal Tipo As Integer) As Double
        Dim db As New SqlClient.SqlConnection(Cadena)
        Try
            If db.State <> ConnectionState.Open Then db.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = db
        Comando.CommandText = "dbo.conta_LeeSaldoSCuentaHaber"
        Comando.CommandType = CommandType.StoredProcedure

        Dim pinD As New SqlClient.SqlParameter("@DCuenta", SqlDbType.Char)
        pinD.Value = DCuenta
        Comando.Parameters.Add(pinD)

        Dim pinH As New SqlClient.SqlParameter("@HCuenta", SqlDbType.Char)
        pinH.Value = HCuenta
        Comando.Parameters.Add(pinH)

        Dim pinDF As New SqlClient.SqlParameter("@DFecha", SqlDbType.DateTime)
        pinDF.Value = DFecha
        Comando.Parameters.Add(pinDF)

        Dim pinHF As New SqlClient.SqlParameter("@HFecha", SqlDbType.DateTime)
        pinHF.Value = HFecha
        Comando.Parameters.Add(pinHF)

        Dim pinN As New SqlClient.SqlParameter("@Nivel", SqlDbType.Int)
        pinN.Value = Nivel
        Comando.Parameters.Add(pinN)

        Dim pinT As New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        pinT.Value = Tipo
        Comando.Parameters.Add(pinT)

        Dim outS As New SqlClient.SqlParameter("@Saldo", SqlDbType.Money)
        outS.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(outS)

        Dim Valor As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Valor.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(Valor)

        Try
            Comando.ExecuteNonQuery()

            ' A DBNull @Saldo gives 0; any other value is returned as a Double.
            LeeSaldoSCuentaHaber = 0
            If Not IsDBNull(Comando.Parameters.Item("@Saldo").Value) Then LeeSaldoSCuentaHaber = Comando.Parameters.Item("@Saldo").Value
        Finally
            db.Close()
        End Try
    End Function
    ''' <summary>
    ''' Checks invoice nFactura of Serie in Ejercicio for the given CC, and returns the RETURN
    ''' status of dbo.conta_LeeExisteContabilizadaFactura.
    ''' </summary>
    Public Function LeeExisteContabilizadaFactura(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Serie As String, ByVal nFactura As Integer, ByVal CC As Integer) As Integer
        Dim db As New SqlClient.SqlConnection(Cadena)

        Try
            If db.State <> ConnectionState.Open Then db.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = db
        Comando.CommandText = "dbo.conta_LeeExisteContabilizadaFactura"
        Comando.CommandType = CommandType.StoredProcedure

        Dim pEle As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        pEle.Value = Ejercicio
        Comando.Parameters.Add(pEle)

        Dim pser As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        pser.Value = Serie
        Comando.Parameters.Add(pser)

        Dim pnfac As New SqlClient.SqlParameter("@NFactura", SqlDbType.Int)
        pnfac.Value = nFactura
        Comando.Parameters.Add(pnfac)

        ' The argument CC is sent under the name @IdCC. Binding is by name, so it is this name,
        ' not the position, that has to match the procedure.
        Dim pCC As New SqlClient.SqlParameter("@IdCC", SqlDbType.Int)
        pCC.Value = CC
        Comando.Parameters.Add(pCC)

        Dim Valor As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Valor.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(Valor)

        Try
            Comando.ExecuteNonQuery()

            ' The return status is read directly with no DBNull guard, which matches
            ' LeeExisteCuentaExistencias.
            LeeExisteContabilizadaFactura = Comando.Parameters("@RETURN_VALUE").Value
        Finally
            db.Close()
        End Try
    End Function
    Public Function LeeCtaContableBanco(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim db As New SqlClient.SqlConnection(Cadena)

        Try
            If db.State <> ConnectionState.Open Then db.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = db
        Comando.CommandText = "dbo.gestion_LeeCtaContableBanco"
        Comando.CommandType = CommandType.StoredProcedure

        Dim pNum As New SqlClient.SqlParameter("@Codigo", SqlDbType.Int)
        pNum.Value = Codigo
        Comando.Parameters.Add(pNum)

        Dim oNom As New SqlClient.SqlParameter("@Nombre", SqlDbType.NVarChar)
        ' The parameter has no explicit Size, so SqlClient sizes a variable-length InputOutput
        ' parameter from its initial value. The 255 spaces therefore leave room for up to 255
        ' returned characters.
        oNom.Value = Space(255)
        oNom.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(oNom)

        Try
            Comando.ExecuteNonQuery()
            ' DBNull is turned into an empty string, so callers always receive a String and never
            ' a DBNull.
            If IsDBNull(Comando.Parameters.Item("@Nombre").Value) Then
                LeeCtaContableBanco = ""
            Else
                LeeCtaContableBanco = Comando.Parameters.Item("@Nombre").Value
            End If
        Finally
            db.Close()
        End Try

    End Function
    Public Function UltimoCobroTesoreriaVentas(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String) As Integer
        Dim db As New SqlClient.SqlConnection(Cadena)

        Try
            If db.State <> ConnectionState.Open Then db.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = db
        Comando.CommandText = "dbo.gestion_UltimoCobroTesoreriaVentas"
        Comando.CommandType = CommandType.StoredProcedure

        Dim pEle As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        pEle.Value = Ejercicio
        Comando.Parameters.Add(pEle)


        Dim pCen As New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        pCen.Value = Centro
        Comando.Parameters.Add(pCen)

        Dim pser As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        pser.Value = Serie
        Comando.Parameters.Add(pser)

        Dim oNum As New SqlClient.SqlParameter("@Ultimo", SqlDbType.Int)
        ' Because no input value is set, the result depends only on what the procedure assigns to
        ' @Ultimo.
        oNum.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(oNum)

        Try
            Comando.ExecuteNonQuery()

            ' Presetting 0 covers the DBNull case. Any other value is converted to Integer, so a
            ' returned 57 is returned as 57.
            UltimoCobroTesoreriaVentas = 0
            If Not IsDBNull(Comando.Parameters("@Ultimo").Value) Then UltimoCobroTesoreriaVentas = Comando.Parameters("@Ultimo").Value
        Finally
            db.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same parameters and the same DBNull-to-0 handling as UltimoCobroTesoreriaVentas, but it runs
    ''' dbo.gestion_UltimoPagoTesoreriaCompras.
    ''' </summary>
    Public Function UltimoPagoTesoreriaCompras(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String) As Integer
        Dim db As New SqlClient.SqlConnection(Cadena)
        Try
            If db.State <> ConnectionState.Open Then db.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = db
        Comando.CommandText = "dbo.gestion_UltimoPagoTesoreriaCompras"
        Comando.CommandType = CommandType.StoredProcedure

        Dim pEle As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        pEle.Value = Ejercicio
        Comando.Parameters.Add(pEle)


        Dim pCen As New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        pCen.Value = Centro
        Comando.Parameters.Add(pCen)

        Dim pser As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        pser.Value = Serie
        Comando.Parameters.Add(pser)

        Dim oNum As New SqlClient.SqlParameter("@Ultimo", SqlDbType.Int)
        oNum.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(oNum)

        Try
            Comando.ExecuteNonQuery()

            UltimoPagoTesoreriaCompras = 0
            ' A DBNull @Ultimo leaves the preset 0; any other value is returned as an Integer.
            If Not IsDBNull(Comando.Parameters("@Ultimo").Value) Then UltimoPagoTesoreriaCompras = Comando.Parameters("@Ultimo").Value
        Finally
            db.Close()
        End Try

    End Function
    Public Function LeeCobroFacturaCliente(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, _
                                           ByVal Numero As Integer, ByVal tipo As Integer) As Integer
        Dim db As New SqlClient.SqlConnection(Cadena)
        Try
            If db.State <> ConnectionState.Open Then db.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = db
        Comando.CommandText = "dbo.gestion_LeeCobroFacturaCliente"
        Comando.CommandType = CommandType.StoredProcedure

        Dim pEle As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        pEle.Value = Ejercicio
        Comando.Parameters.Add(pEle)


        Dim pCen As New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        pCen.Value = Centro
        Comando.Parameters.Add(pCen)

        Dim pser As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        pser.Value = Serie
        Comando.Parameters.Add(pser)

        Dim pnum As New SqlClient.SqlParameter("@Numero", SqlDbType.Int)
        pnum.Value = Numero
        Comando.Parameters.Add(pnum)

        Dim ptip As New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        ptip.Value = tipo
        Comando.Parameters.Add(ptip)

        Dim outEle As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        outEle.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(outEle)

        Try
            Comando.ExecuteNonQuery()

            ' The 0 preset and IsDBNull test follow the same pattern as the output-parameter
            ' functions. A return status is never DBNull, so the value is always the procedure's
            ' status; for example, a status of 3 comes back as 3.
            LeeCobroFacturaCliente = 0
            If Not IsDBNull(Comando.Parameters("@RETURN_VALUE").Value) Then LeeCobroFacturaCliente = Comando.Parameters("@RETURN_VALUE").Value
        Finally
            db.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same five lookup values and the same result handling as LeeCobroFacturaCliente, but it runs
    ''' dbo.gestion_LeePagoFacturaProveedor.
    ''' </summary>
    Public Function LeePagoFacturaProveedor(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, _
                                           ByVal Numero As Integer, ByVal tipo As Integer) As Integer
        Dim db As New SqlClient.SqlConnection(Cadena)
        Try
            If db.State <> ConnectionState.Open Then db.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = db
        Comando.CommandText = "dbo.gestion_LeePagoFacturaProveedor"
        Comando.CommandType = CommandType.StoredProcedure

        Dim pEle As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        pEle.Value = Ejercicio
        Comando.Parameters.Add(pEle)


        Dim pCen As New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        pCen.Value = Centro
        Comando.Parameters.Add(pCen)

        Dim pser As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        pser.Value = Serie
        Comando.Parameters.Add(pser)

        Dim pnum As New SqlClient.SqlParameter("@Numero", SqlDbType.Int)
        pnum.Value = Numero
        Comando.Parameters.Add(pnum)

        Dim ptip As New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        ptip.Value = tipo
        Comando.Parameters.Add(ptip)

        Dim outEle As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        outEle.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(outEle)

        Try
            Comando.ExecuteNonQuery()

            LeePagoFacturaProveedor = 0
            ' Returns the procedure's status unchanged, with 0 as the default.
            If Not IsDBNull(Comando.Parameters("@RETURN_VALUE").Value) Then LeePagoFacturaProveedor = Comando.Parameters("@RETURN_VALUE").Value
        Finally
            db.Close()
        End Try
    End Function

    Public Function LeeCobroFacturaProveedor(ByVal Cadena As String, ByVal Ejercicio As Integer, _
                                             ByVal Centro As Integer, ByVal Serie As String, _
                                             ByVal Numero As Integer) As Integer
        Dim db As New SqlClient.SqlConnection(Cadena)
        Try
            If db.State <> ConnectionState.Open Then db.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = db
        Comando.CommandText = "dbo.gestion_LeeCobroFacturaProveedor"
        Comando.CommandType = CommandType.StoredProcedure

        Dim pEle As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        pEle.Value = Ejercicio
        Comando.Parameters.Add(pEle)


        Dim pCen As New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        pCen.Value = Centro
        Comando.Parameters.Add(pCen)

        Dim pser As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        pser.Value = Serie
        Comando.Parameters.Add(pser)

        Dim pnum As New SqlClient.SqlParameter("@Numero", SqlDbType.Int)
        pnum.Value = Numero
        Comando.Parameters.Add(pnum)


        Dim outEle As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        outEle.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(outEle)

        Try
            Comando.ExecuteNonQuery()

            ' CShort limits the status to -32768 to 32767 before it is widened to Integer. A
            ' larger status, such as 40000, raises OverflowException once the connection has been
            ' closed.
            LeeCobroFacturaProveedor = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            db.Close()
        End Try
    End Function

    ''' <summary>
    ''' Takes the same four lookup values as LeeCobroFacturaProveedor, runs dbo.gestion_LeeCobro,
    ''' and returns its RETURN status.
    ''' </summary>
    Public Function LeeCobro(ByVal Cadena As String, ByVal Ejercicio As Integer, _
                                         ByVal Centro As Integer, ByVal Serie As String, _
                                         ByVal Numero As Integer) As Integer
        Dim db As New SqlClient.SqlConnection(Cadena)
        Try
            If db.State <> ConnectionState.Open Then db.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim Comando As New SqlClient.SqlCommand

        Comando.Connection = db
        Comando.CommandText = "dbo.gestion_LeeCobro"
        Comando.CommandType = CommandType.StoredProcedure

        Dim pEle As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        pEle.Value = Ejercicio
        Comando.Parameters.Add(pEle)


        Dim pCen As New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        pCen.Value = Centro
        Comando.Parameters.Add(pCen)

        Dim pser As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        pser.Value = Serie
        Comando.Parameters.Add(pser)

        Dim pnum As New SqlClient.SqlParameter("@Numero", SqlDbType.Int)
        pnum.Value = Numero
        Comando.Parameters.Add(pnum)


        Dim outEle As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        outEle.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(outEle)

        Try
            Comando.ExecuteNonQuery()

            ' The same 16-bit narrowing applies as in LeeCobroFacturaProveedor: statuses outside
            ' the Short range throw instead of being returned.
            LeeCobro = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            db.Close()
        End Try
    End Function
End Class
End Namespace
