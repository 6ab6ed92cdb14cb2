Namespace Datos
Partial Public Class Existe
    Public Function LeeAlmacenCentro(ByVal Cadena As String, ByVal Codigo As Integer) As Integer
        ' A new connection starts out Closed, so the State check below always leads to Open on
        ' this path.
        Dim sqlConexion As New SqlClient.SqlConnection(cadena)

        ' If Open fails, a message box is shown and the SqlException is then passed on, so the
        ' caller still gets an exception. Every method in this class follows the same pattern.
        Try
            If sqlConexion.State <> ConnectionState.Open Then sqlConexion.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' The command runs the stored procedure by name. With CommandType.StoredProcedure,
        ' SqlClient binds parameters by name, so the order of the Add calls below does not have to
        ' match the procedure's declaration.
        Dim SqlComando As New SqlClient.SqlCommand
        SqlComando.Connection = sqlConexion
        SqlComando.CommandText = "dbo.gestion_LeeAlmacenCentro"
        SqlComando.CommandType = CommandType.StoredProcedure

        ' Codigo is sent as Decimal although it arrives as Integer; every Integer converts
        ' exactly.
        Dim Parametro1 As New SqlClient.SqlParameter("@Codigo", SqlDbType.Decimal)
        Parametro1.Value = Codigo
        SqlComando.Parameters.Add(Parametro1)
        ' @Almacen carries the answer back. Because it is InputOutput, SqlClient copies the
        ' procedure's final value into this parameter once the call completes.
        Dim Parametro2 As New SqlClient.SqlParameter("@Almacen", SqlDbType.Int)
        Parametro2.Direction = ParameterDirection.InputOutput
        SqlComando.Parameters.Add(Parametro2)

        ' Starting at 0 makes a null @Almacen return 0, the same value a warehouse id of 0 would
        ' give.
        Dim dato As Integer = 0
        Try
            ' Output values can only be read after ExecuteNonQuery returns. Any exception from the
            ' procedure skips the read and reaches the caller after Finally closes the connection.
            SqlComando.ExecuteNonQuery()

            If (Not IsDBNull(SqlComando.Parameters("@Almacen").Value)) Then
                ' CInt keeps the whole int range of the warehouse id.
                dato = CInt(SqlComando.Parameters("@Almacen").Value)
            End If
        Finally
            ' Close runs in Finally, so the connection is released whether the call succeeds, the
            ' procedure fails or the conversion throws.
            sqlConexion.Close()
        End Try

        Return dato

    End Function

    Public Function UltimaLineaSAT2(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim sqlConexion As New SqlClient.SqlConnection(Cadena)

        Try
            If sqlConexion.State <> ConnectionState.Open Then sqlConexion.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim SqlComando As New SqlClient.SqlCommand
        SqlComando.Connection = sqlConexion
        SqlComando.CommandText = "dbo.gestion_UltNliSAT"
        SqlComando.CommandType = CommandType.StoredProcedure

        Dim Parametro1 As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro1.Value = Ejercicio
        SqlComando.Parameters.Add(Parametro1)
        Dim Parametro2 As New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        Parametro2.Value = Centro
        SqlComando.Parameters.Add(Parametro2)
        ' Char without a Size takes its length from the Serie string passed in. No padding or
        ' trimming is applied here.
        Dim Parametro3 As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        Parametro3.Value = Serie
        SqlComando.Parameters.Add(Parametro3)
        ' Numero is sent as Decimal, the same type every document-number parameter in this class
        ' uses.
        Dim Parametro4 As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        Parametro4.Value = Numero
        SqlComando.Parameters.Add(Parametro4)
        Dim Parametro5 As New SqlClient.SqlParameter("@Nli", SqlDbType.Int)
        Parametro5.Direction = ParameterDirection.InputOutput
        SqlComando.Parameters.Add(Parametro5)

        ' dato has no initializer because the only path to Return goes through a successful
        ' assignment; any exception leaves the method before Return.
        Dim dato As Integer
        Try
            SqlComando.ExecuteNonQuery()

            ' A null @Nli throws InvalidCastException, and a line number above 32767 throws
            ' OverflowException. The Short is then widened back to Integer.
            dato = CShort(SqlComando.Parameters("@Nli").Value)
        Finally
            sqlConexion.Close()
        End Try

        Return dato

    End Function


    Public Function TotalTipoSAT(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Iva As Integer) As Double
        Dim sqlConexion As New SqlClient.SqlConnection(Cadena)

        Try
            If sqlConexion.State <> ConnectionState.Open Then sqlConexion.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim SqlComando As New SqlClient.SqlCommand
        SqlComando.Connection = sqlConexion
        SqlComando.CommandText = "dbo.gestion_CalculaTotalSAT"
        SqlComando.CommandType = CommandType.StoredProcedure

        Dim Parametro1 As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro1.Value = Ejercicio
        SqlComando.Parameters.Add(Parametro1)
        Dim Parametro2 As New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        Parametro2.Value = Centro
        SqlComando.Parameters.Add(Parametro2)
        Dim Parametro3 As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        Parametro3.Value = Serie
        SqlComando.Parameters.Add(Parametro3)
        Dim Parametro4 As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        Parametro4.Value = Numero
        SqlComando.Parameters.Add(Parametro4)
        ' Iva is passed through unchanged; how it affects the total is decided by the procedure.
        Dim Parameto5 As New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        Parameto5.Value = Iva
        SqlComando.Parameters.Add(Parameto5)
        Dim Parametro6 As New SqlClient.SqlParameter("@Total", SqlDbType.Float)
        ' The procedure receives 0 in @Total, not null.
        Parametro6.Value = 0
        Parametro6.Direction = ParameterDirection.InputOutput
        SqlComando.Parameters.Add(Parametro6)

        ' Starting at 0 gives the null result described below. A real total of 0 looks the same to
        ' the caller.
        Dim dato As Double = 0
        Try
            SqlComando.ExecuteNonQuery()

            If Not IsDBNull(SqlComando.Parameters("@Total").Value) Then
                ' Under late binding, the Float output converts to Double. A null total leaves the
                ' result at 0.
                dato = SqlComando.Parameters("@Total").Value
            End If
        Finally
            sqlConexion.Close()
        End Try

        Return dato


    End Function

    ''' <summary>
    ''' Returns the procedure's return code, not an output parameter, for the document keyed by
    ''' Ejercicio, Centro, Serie and Numero.
    ''' </summary>
    Public Function LeeSATCliente(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        ' Same open, call and close sequence as the other lookups. The only result is the RETURN
        ' status, so no InputOutput parameter is added.
        Dim sqlConexion As New SqlClient.SqlConnection(Cadena)

        Try
            If sqlConexion.State <> ConnectionState.Open Then sqlConexion.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim SqlComando As New SqlClient.SqlCommand
        SqlComando.Connection = sqlConexion
        SqlComando.CommandText = "dbo.gestion_LeeDocumentoSATCliente"
        SqlComando.CommandType = CommandType.StoredProcedure

        Dim Parametro1 As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro1.Value = Ejercicio
        SqlComando.Parameters.Add(Parametro1)
        Dim Parametro2 As New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        Parametro2.Value = Centro
        SqlComando.Parameters.Add(Parametro2)
        Dim Parametro3 As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        Parametro3.Value = Serie
        SqlComando.Parameters.Add(Parametro3)
        Dim Parametro4 As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        Parametro4.Value = Numero
        SqlComando.Parameters.Add(Parametro4)
        ' ReturnValue direction binds the procedure's RETURN status. The name @RETURN_VALUE is
        ' only the key used to read it back below.
        Dim Parametro5 As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        Parametro5.Direction = ParameterDirection.ReturnValue
        SqlComando.Parameters.Add(Parametro5)

        ' Example: a RETURN of 1 arrives as Decimal 1 and CShort gives 1, which is then widened to
        ' Integer 1. A RETURN of 40000 throws OverflowException instead.
        Dim dato As Integer
        Try
            SqlComando.ExecuteNonQuery()

            ' The return value is declared Decimal. CShort rounds it to a whole number and throws
            ' outside -32768..32767.
            dato = CShort(SqlComando.Parameters("@RETURN_VALUE").Value)
        Finally
            sqlConexion.Close()
        End Try

        Return dato

    End Function


    ''' <summary>
    ''' Returns the return code of dbo.conta_LeeExisteApunte for Tipo and the document key. Here the
    ''' return value is declared Int, not Decimal.
    ''' </summary>
    Public Function LeeExisteApunte(ByVal Cadena As String, ByVal Tipo As Integer, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim sqlConexion As New SqlClient.SqlConnection(Cadena)


        Try
            If sqlConexion.State <> ConnectionState.Open Then sqlConexion.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim SqlComando As New SqlClient.SqlCommand
        SqlComando.Connection = sqlConexion
        SqlComando.CommandText = "dbo.conta_LeeExisteApunte"
        SqlComando.CommandType = CommandType.StoredProcedure

        ' @tipo is the only input ahead of the document key. It is passed unchanged as Int.
        Dim Parametro1 As New SqlClient.SqlParameter("@tipo", SqlDbType.Int)
        Parametro1.Value = Tipo
        SqlComando.Parameters.Add(Parametro1)
        Dim Parametro2 As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro2.Value = Ejercicio
        SqlComando.Parameters.Add(Parametro2)
        Dim Parametro3 As New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        Parametro3.Value = Centro
        SqlComando.Parameters.Add(Parametro3)
        Dim Parametro4 As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        Parametro4.Value = Serie
        SqlComando.Parameters.Add(Parametro4)
        Dim Parametro5 As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        Parametro5.Value = Numero
        SqlComando.Parameters.Add(Parametro5)
        ' Declared Int, so the value read below is already a whole number. CShort only checks its
        ' range.
        Dim Parametro6 As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Parametro6.Direction = ParameterDirection.ReturnValue
        SqlComando.Parameters.Add(Parametro6)
        ' No default is set. A failed read leaves through the exception, not through a fallback
        ' value.
        Dim dato As Integer
        Try
            SqlComando.ExecuteNonQuery()

            ' The return value is read directly with no DBNull check and narrowed to the -32768..32767
            ' range.
            dato = CShort(SqlComando.Parameters("@RETURN_VALUE").Value)
        Finally
            sqlConexion.Close()
        End Try

        Return dato

    End Function

    Public Function LeeCuentaContableCliente(ByVal Cadena As String, ByVal Codigo As Integer) As String

        Dim sqlConexion As New SqlClient.SqlConnection(cadena)

        Try
            If sqlConexion.State <> ConnectionState.Open Then sqlConexion.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim SqlComando As New SqlClient.SqlCommand
        SqlComando.Connection = sqlConexion
        SqlComando.CommandText = "dbo.gestion_LeeCuentaContableCliente"
        SqlComando.CommandType = CommandType.StoredProcedure

        ' The customer code goes as Decimal, as in LeeAlmacenCentro.
        Dim Parametro1 As New SqlClient.SqlParameter("@codigo", SqlDbType.Decimal)
        Parametro1.Value = Codigo
        SqlComando.Parameters.Add(Parametro1)
        Dim Parametro2 As New SqlClient.SqlParameter("@Cuenta", SqlDbType.Char)
        ' With no Size set on the parameter, SqlClient takes the output length from this value, so
        ' at most 13 characters of the account come back.
        Parametro2.Value = Space(13)
        Parametro2.Direction = ParameterDirection.InputOutput
        SqlComando.Parameters.Add(Parametro2)
        ' This gives the procedure's return code a slot. It is never read; only @Cuenta is
        ' returned.
        Dim Parametro3 As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Parametro3.Direction = ParameterDirection.ReturnValue
        SqlComando.Parameters.Add(Parametro3)

        ' Starting at "" makes a null account come back as an empty string rather than Nothing.
        Dim dato As String = ""
        Try
            SqlComando.ExecuteNonQuery()

            ' A null @Cuenta returns "".
            If Not IsDBNull(SqlComando.Parameters("@Cuenta").Value) Then
                ' The Object value is assigned to a String by implicit conversion. No trimming is
                ' done, so any padding in the returned Char value reaches the caller unchanged.
                dato = SqlComando.Parameters("@Cuenta").Value
            End If
        Finally
            ' The return code slot added above is discarded when the connection closes. Only the
            ' account string leaves this method.
            sqlConexion.Close()
        End Try

        Return dato


    End Function

    ''' <summary>
    ''' Supplier counterpart of LeeCuentaContableCliente. It has the same parameters, 13-character
    ''' output limit and "" default, but calls dbo.gestion_LeeCuentaContableProveedor.
    ''' </summary>
    Public Function LeeCuentaContableProveedor(ByVal Cadena As String, ByVal Codigo As Integer) As String

        Dim sqlConexion As New SqlClient.SqlConnection(cadena)

        Try
            If sqlConexion.State <> ConnectionState.Open Then sqlConexion.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim SqlComando As New SqlClient.SqlCommand
        SqlComando.Connection = sqlConexion
        SqlComando.CommandText = "dbo.gestion_LeeCuentaContableProveedor"
        SqlComando.CommandType = CommandType.StoredProcedure

        Dim Parametro1 As New SqlClient.SqlParameter("@codigo", SqlDbType.Decimal)
        Parametro1.Value = Codigo
        SqlComando.Parameters.Add(Parametro1)
        Dim Parametro2 As New SqlClient.SqlParameter("@Cuenta", SqlDbType.Char)
        ' The same 13-character length applies here. As in the customer lookup, a null @Cuenta
        ' returns "".
        Parametro2.Value = Space(13)
        Parametro2.Direction = ParameterDirection.InputOutput
        SqlComando.Parameters.Add(Parametro2)
        ' As in the customer lookup, a slot for the return code is added but never read.
        Dim Parametro3 As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Parametro3.Direction = ParameterDirection.ReturnValue
        SqlComando.Parameters.Add(Parametro3)

        Dim dato As String = ""
        Try
            SqlComando.ExecuteNonQuery()

            If Not IsDBNull(SqlComando.Parameters("@Cuenta").Value) Then
                ' Assigned through the same implicit Object-to-String conversion as in the
                ' customer lookup, with no trimming.
                dato = SqlComando.Parameters("@Cuenta").Value
            End If
        Finally
            sqlConexion.Close()
        End Try

        Return dato


    End Function

    Public Function LeePrimerCodigoTabla(ByVal Cadena As String, ByVal Tabla As String) As Integer
        Dim sqlConexion As New SqlClient.SqlConnection(Cadena)

        Try
            If sqlConexion.State <> ConnectionState.Open Then sqlConexion.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim SqlComando As New SqlClient.SqlCommand
        SqlComando.Connection = sqlConexion
        SqlComando.CommandText = "dbo.gestion_LeePrimeroUnique"
        SqlComando.CommandType = CommandType.StoredProcedure

        ' VarChar without a Size takes its length from the trimmed name.
        Dim Parametro1 As New SqlClient.SqlParameter("@NombreTabla", SqlDbType.VarChar)
        ' Leading and trailing spaces are stripped before the table name is passed to the
        ' procedure.
        Parametro1.Value = Trim(Tabla)
        SqlComando.Parameters.Add(Parametro1)
        ' @PrimerNumero is sent with no input value set; only what the procedure writes back is
        ' used.
        Dim Parametro2 As New SqlClient.SqlParameter("@PrimerNumero", SqlDbType.Int)
        Parametro2.Direction = ParameterDirection.InputOutput
        SqlComando.Parameters.Add(Parametro2)
        ' The RETURN status is bound here but never read; only @PrimerNumero decides the result.
        Dim Parametro3 As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Parametro3.Direction = ParameterDirection.ReturnValue
        SqlComando.Parameters.Add(Parametro3)

        Dim dato As Integer
        Try
            SqlComando.ExecuteNonQuery()

            ' A null @PrimerNumero throws InvalidCastException on assignment to Integer; no default
            ' value is applied.
            dato = SqlComando.Parameters("@PrimerNumero").Value
        Finally
            sqlConexion.Close()
        End Try

        Return dato

    End Function

    Public Function LeeUltimoCodigoTabla(ByVal Cadena As String, ByVal Tabla As String) As Integer
        Dim sqlConexion As New SqlClient.SqlConnection(Cadena)

        Try
            If sqlConexion.State <> ConnectionState.Open Then sqlConexion.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim SqlComando As New SqlClient.SqlCommand
        SqlComando.Connection = sqlConexion
        SqlComando.CommandText = "dbo.gestion_LeeUltimoUnique"
        SqlComando.CommandType = CommandType.StoredProcedure

        Dim Parametro1 As New SqlClient.SqlParameter("@NombreTabla", SqlDbType.VarChar)
        ' VB's Trim also turns a Nothing Tabla into "", so the procedure receives an empty name
        ' rather than a missing parameter.
        Parametro1.Value = Trim(Tabla)
        SqlComando.Parameters.Add(Parametro1)
        Dim Parametro2 As New SqlClient.SqlParameter("@UltimoNumero", SqlDbType.Int)
        Parametro2.Direction = ParameterDirection.InputOutput
        SqlComando.Parameters.Add(Parametro2)
        Dim Parametro3 As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Parametro3.Direction = ParameterDirection.ReturnValue
        SqlComando.Parameters.Add(Parametro3)

        Dim dato As Integer
        Try
            SqlComando.ExecuteNonQuery()

            ' A null @UltimoNumero throws InvalidCastException on assignment to Integer; no default
            ' value is applied.
            dato = SqlComando.Parameters("@UltimoNumero").Value
        Finally
            sqlConexion.Close()
        End Try

        Return dato

    End Function


    Public Function LeeArticuloUnidadesEnvase(ByVal Cadena As String, ByVal Codigo As String) As Double

        Dim sqlConexion As New SqlClient.SqlConnection(Cadena)

        Try
            If sqlConexion.State <> ConnectionState.Open Then sqlConexion.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim SqlComando As New SqlClient.SqlCommand
        SqlComando.Connection = sqlConexion
        SqlComando.CommandText = "dbo.gestion_LeeArticuloUnidadesEnvase"
        SqlComando.CommandType = CommandType.StoredProcedure

        ' The item code goes as NVarChar, unlike the Char series keys of the document functions.
        ' Its length is taken from Codigo.
        Dim Parametro1 As New SqlClient.SqlParameter("@Codigo", SqlDbType.NVarChar)
        Parametro1.Value = Codigo
        SqlComando.Parameters.Add(Parametro1)
        ' Float maps directly to Double, so CDbl below adds no rounding.
        Dim Parametro2 As New SqlClient.SqlParameter("@Unidades", SqlDbType.Float)
        Parametro2.Direction = ParameterDirection.InputOutput
        SqlComando.Parameters.Add(Parametro2)


        ' There is no 0 default here. A null @Unidades surfaces as the exception noted below, not
        ' as 0 units.
        Dim dato As Double
        Try
            SqlComando.ExecuteNonQuery()

            ' The Float output is converted to Double with its decimals kept. A null result
            ' throws InvalidCastException.
            dato = CDbl(SqlComando.Parameters("@Unidades").Value)
        Finally
            sqlConexion.Close()
        End Try

        Return dato

    End Function


    Public Function UltimaLineaMovimientoAlmacen2(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim sqlConexion As New SqlClient.SqlConnection(Cadena)

        Try
            If sqlConexion.State <> ConnectionState.Open Then sqlConexion.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim SqlComando As New SqlClient.SqlCommand
        SqlComando.Connection = sqlConexion
        SqlComando.CommandText = "dbo.gestion_UltNliMovimientoAlmacen"
        SqlComando.CommandType = CommandType.StoredProcedure


        Dim Parametro1 As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro1.Value = Ejercicio
        SqlComando.Parameters.Add(Parametro1)
        Dim Parametro2 As New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        Parametro2.Value = Centro
        SqlComando.Parameters.Add(Parametro2)
        Dim Parametro3 As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        Parametro3.Value = Serie
        SqlComando.Parameters.Add(Parametro3)
        Dim Parametro4 As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        Parametro4.Value = Numero
        SqlComando.Parameters.Add(Parametro4)
        Dim Parametro5 As New SqlClient.SqlParameter("@Nli", SqlDbType.Int)
        Parametro5.Direction = ParameterDirection.InputOutput
        SqlComando.Parameters.Add(Parametro5)

        Dim dato As Integer
        Try
            SqlComando.ExecuteNonQuery()

            ' As in UltimaLineaSAT2, a null @Nli throws InvalidCastException and a value above
            ' 32767 throws OverflowException, because the value passes through Short before it is
            ' widened to Integer.
            dato = CShort(SqlComando.Parameters("@Nli").Value)
        Finally
            sqlConexion.Close()
        End Try

        Return dato
    End Function


    ''' <summary>
    ''' Returns the return code of dbo.gestion_LeeDocumentoMovimientoAlmacen for the document key,
    ''' narrowed through CShort.
    ''' </summary>
    Public Function LeeDocumentoMovimientoAlmacen(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim sqlConexion As New SqlClient.SqlConnection(Cadena)

        Try
            If sqlConexion.State <> ConnectionState.Open Then sqlConexion.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim SqlComando As New SqlClient.SqlCommand
        SqlComando.Connection = sqlConexion
        SqlComando.CommandText = "dbo.gestion_LeeDocumentoMovimientoAlmacen"
        SqlComando.CommandType = CommandType.StoredProcedure

        Dim Parametro1 As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro1.Value = Ejercicio
        SqlComando.Parameters.Add(Parametro1)
        Dim Parametro2 As New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        Parametro2.Value = Centro
        SqlComando.Parameters.Add(Parametro2)
        Dim Parametro3 As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        Parametro3.Value = Serie
        SqlComando.Parameters.Add(Parametro3)
        Dim Parametro4 As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        Parametro4.Value = Numero
        SqlComando.Parameters.Add(Parametro4)
        ' Declared Decimal, as in LeeSATCliente and unlike LeeExisteApunte. CShort accepts both
        ' types, rounding a Decimal to a whole number first.
        Dim Parametro5 As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        Parametro5.Direction = ParameterDirection.ReturnValue
        SqlComando.Parameters.Add(Parametro5)

        Dim dato As Integer
        Try
            SqlComando.ExecuteNonQuery()

            ' Example: a RETURN of 0 comes back as Decimal 0 and CShort gives 0. Outside
            ' -32768..32767, OverflowException reaches the caller after Finally closes the
            ' connection.
            dato = CShort(SqlComando.Parameters("@RETURN_VALUE").Value)
        Finally
            sqlConexion.Close()
        End Try

        Return dato

    End Function


    Public Function LeeMediaEntradaAlmacen2(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Articulo As String) As Double

        Dim sqlConexion As New SqlClient.SqlConnection(Cadena)

        Try
            If sqlConexion.State <> ConnectionState.Open Then sqlConexion.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim SqlComando As New SqlClient.SqlCommand
        SqlComando.Connection = sqlConexion
        SqlComando.CommandText = "dbo.gestion_LeeMediaEntradaAlmacen"
        SqlComando.CommandType = CommandType.StoredProcedure

        Dim Parametro1 As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro1.Value = Ejercicio
        SqlComando.Parameters.Add(Parametro1)
        ' The item code goes as NVarChar, matching LeeArticuloUnidadesEnvase.
        Dim parametro2 As New SqlClient.SqlParameter("@articulo", SqlDbType.NVarChar)
        parametro2.Value = Articulo
        SqlComando.Parameters.Add(parametro2)
        ' Money holds four decimal places. For example, 12.3456 arrives as Decimal 12.3456 and
        ' becomes the nearest Double.
        Dim Parametro3 As New SqlClient.SqlParameter("@PrecioMedio", SqlDbType.Money)
        Parametro3.Direction = ParameterDirection.InputOutput
        SqlComando.Parameters.Add(Parametro3)

        Dim dato As Double
        Try
            SqlComando.ExecuteNonQuery()

            ' A Money output arrives as a Decimal and is converted to Double. A null @PrecioMedio
            ' throws InvalidCastException.
            dato = SqlComando.Parameters("@PrecioMedio").Value
        Finally
            sqlConexion.Close()
        End Try

        Return dato

    End Function

    Public Function UltimaLineaInventario(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim sqlConexion As New SqlClient.SqlConnection(Cadena)

        Try
            If sqlConexion.State <> ConnectionState.Open Then sqlConexion.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim SqlComando As New SqlClient.SqlCommand
        SqlComando.Connection = sqlConexion
        SqlComando.CommandText = "dbo.gestion_UltNliInventario"
        SqlComando.CommandType = CommandType.StoredProcedure

        Dim Parametro1 As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro1.Value = Ejercicio
        SqlComando.Parameters.Add(Parametro1)
        Dim Parametro2 As New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        Parametro2.Value = Centro
        SqlComando.Parameters.Add(Parametro2)
        Dim Parametro3 As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        Parametro3.Value = Serie
        SqlComando.Parameters.Add(Parametro3)
        Dim Parametro4 As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        Parametro4.Value = Numero
        SqlComando.Parameters.Add(Parametro4)
        Dim Parametro5 As New SqlClient.SqlParameter("@Nli", SqlDbType.Int)
        Parametro5.Direction = ParameterDirection.InputOutput
        SqlComando.Parameters.Add(Parametro5)

        Dim dato As Integer
        Try
            SqlComando.ExecuteNonQuery()

            ' Narrowed through CShort, so null and values above 32767 throw as they do in the
            ' other line-number functions.
            dato = CShort(SqlComando.Parameters("@Nli").Value)
        Finally
            sqlConexion.Close()
        End Try

        Return dato

    End Function

    Public Function LeePrimerProveedor(ByVal Cadena As String) As Integer
        Dim sqlConexion As New SqlClient.SqlConnection(Cadena)

        Try
            If sqlConexion.State <> ConnectionState.Open Then sqlConexion.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' The local variable is named SqlCommand. Inside this method that name refers to the
        ' variable, which is why the type is written as SqlClient.SqlCommand.
        Dim SqlCommand As New SqlClient.SqlCommand
        SqlCommand.Connection = sqlConexion
        SqlCommand.CommandText = "dbo.gestion_LeePrimerProveedor"
        SqlCommand.CommandType = CommandType.StoredProcedure

        ' Decimal here, while the warehouse and ledger-account lookups send codes as Decimal
        ' inputs. In this method the code comes back out the same way.
        Dim Parametro1 As New SqlClient.SqlParameter("@Codigo", SqlDbType.Decimal)
        Parametro1.Direction = ParameterDirection.InputOutput
        SqlCommand.Parameters.Add(Parametro1)

        ' Starting at 0 makes a null supplier code return 0.
        Dim dato As Integer = 0
        Try
            SqlCommand.ExecuteNonQuery()

            If (Not IsDBNull(SqlCommand.Parameters("@Codigo").Value)) Then
                ' The Decimal code converts to Integer, rounding ties to the even number, and throws
                ' OverflowException beyond the Integer range. A null code gives 0.
                dato = SqlCommand.Parameters("@Codigo").Value
            End If
        Finally
            sqlConexion.Close()
        End Try

        Return dato

    End Function


    Public Function LeePrimerArticulo(ByVal Cadena As String) As String
        Dim sqlConexion As New SqlClient.SqlConnection(Cadena)

        Try
            If sqlConexion.State <> ConnectionState.Open Then sqlConexion.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim SqlCommand As New SqlClient.SqlCommand
        SqlCommand.Connection = sqlConexion
        SqlCommand.CommandText = "dbo.gestion_LeePrimerArticulo"
        SqlCommand.CommandType = CommandType.StoredProcedure

        ' NVarChar, matching how the other item functions send item codes.
        Dim Parametro1 As New SqlClient.SqlParameter("@Codigo", SqlDbType.NVarChar)
        ' The 50 spaces set the output length, so at most 50 characters of the item code come
        ' back. A null code returns "".
        Parametro1.Value = Space(50)
        Parametro1.Direction = ParameterDirection.InputOutput
        SqlCommand.Parameters.Add(Parametro1)

        Dim dato As String = ""
        Try
            SqlCommand.ExecuteNonQuery()

            If (Not IsDBNull(SqlCommand.Parameters("@Codigo").Value)) Then
                ' The Object value becomes a String by implicit conversion. It is returned as
                ' received, without trimming.
                dato = SqlCommand.Parameters("@Codigo").Value
            End If
        Finally
            sqlConexion.Close()
        End Try

        Return dato

    End Function

End Class
End Namespace
