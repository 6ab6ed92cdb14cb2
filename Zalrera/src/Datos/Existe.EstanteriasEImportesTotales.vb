Imports System.Data.SqlClient
Namespace Datos
Partial Public Class Existe
    ''' <summary>
    ''' Calls dbo.gestion_LeeEstanteria with the shelf type, container type and shelf code, and
    ''' returns the procedure's RETURN value. A NULL return comes back as 0.
    ''' </summary>
    Public Function LeeEstanteria(ByVal Cadena As String, ByVal tipoestanteria As Integer, ByVal tipocontenedor As Integer, ByVal codestanteria As String) As Integer
        ' Each call builds its own connection from the connection string in Cadena and closes it
        ' before returning, so no connection is shared between calls or with the other methods of
        ' the class. A malformed connection string throws here, outside the Try, so it raises no
        ' message box.
        Dim SqlConnection1 As New SqlConnection(Cadena)
        Try
            ' A freshly created connection is always Closed, so this test never skips Open. If
            ' Open fails, the server message is shown to the user in a message box.
            If Not SqlConnection1.State = ConnectionState.Open Then
                SqlConnection1.Open()
            End If
        Catch SQLexc As System.Data.SqlClient.SqlException
            MessageBox.Show(SQLexc.Message)
            ' Throw with no argument rethrows the same SqlException after the user has seen the
            ' message, so the caller still gets the original error and stack trace. The method
            ' never goes on without an open connection. Exceptions other than SqlException from
            ' Open are not caught and show no message box.
            Throw
        End Try
        Dim sqlCommand1 As New SqlCommand()
        sqlCommand1.Connection = SqlConnection1
        ' With CommandType.StoredProcedure, CommandText holds only the procedure name and the
        ' parameters are sent by name. The order they are added in therefore need not match the
        ' procedure's declaration order, but each name must match one of the procedure's
        ' parameters.
        sqlCommand1.CommandText = "dbo.gestion_LeeEstanteria"
        sqlCommand1.CommandType = CommandType.StoredProcedure

        Dim paramTipoEstanteria As SqlParameter = New SqlParameter("@tipoestanteria", SqlDbType.Int)
        ' An Integer goes straight to SQL int, so every value, including 0 and negatives, reaches
        ' the procedure unchanged; any range check is left to the procedure.
        paramTipoEstanteria.Value = tipoestanteria
        sqlCommand1.Parameters.Add(paramTipoEstanteria)

        Dim paramTipoContenedor As SqlParameter = New SqlParameter("@tipocontenedor", SqlDbType.Int)
        paramTipoContenedor.Value = tipocontenedor
        sqlCommand1.Parameters.Add(paramTipoContenedor)

        ' No Size is set, so SqlClient takes the NVarChar length from the string passed in. For
        ' example, a 4-character code is sent as a 4-character value.
        Dim paramCodEstanteria As SqlParameter = New SqlParameter("@codestanteria", SqlDbType.NVarChar)
        ' If codestanteria is Nothing, Value is null and SqlClient sends no value for this
        ' parameter. The procedure then uses its declared default or fails with a
        ' missing-parameter error. To send SQL NULL, pass DBNull.Value instead.
        paramCodEstanteria.Value = codestanteria
        sqlCommand1.Parameters.Add(paramCodEstanteria)

        ' A ReturnValue parameter receives the integer from the procedure's RETURN statement. The
        ' server never sees its name; "@RETURN_VALUE" is only the key used to read it back below.
        Dim paramReturn As SqlParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramReturn.Direction = ParameterDirection.ReturnValue
        sqlCommand1.Parameters.Add(paramReturn)
        ' Because the Try begins only after the command is built, the Finally closes the
        ' connection on every path from here: normal completion, Exit Function, or an exception
        ' from ExecuteNonQuery. Errors raised by the procedure are not caught and reach the caller
        ' without a message box, unlike errors from Open.
        Try
            ' Output and return values are filled in only once the call has completed, so they are
            ' read after ExecuteNonQuery.
            sqlCommand1.ExecuteNonQuery()

            ' The function-name variable is set to 0 before the test, so Exit Function on a NULL
            ' result returns 0.
            LeeEstanteria = 0

            ' The value is read through the collection by name, not through paramReturn. Both
            ' refer to the same object, so renaming "@RETURN_VALUE" means changing the constructor
            ' and both lookups together.
            If IsDBNull(sqlCommand1.Parameters("@RETURN_VALUE").Value) Then
                Exit Function
            Else
                ' Value is an Object, so assigning it to an Integer depends on late-bound conversion.
                ' That works only while Option Strict is Off.
                LeeEstanteria = sqlCommand1.Parameters("@RETURN_VALUE").Value
            End If
        Finally
            ' Finally runs whenever control leaves the Try, so this Close also runs after Exit
            ' Function and after an exception. With SqlClient's default pooling, Close returns the
            ' physical connection to the pool.
            SqlConnection1.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same call shape as LeeEstanteria, but it runs dbo.gestion_LeeTipoEstanteria. It returns that
    ''' procedure's RETURN value, or 0 when the value is NULL.
    ''' </summary>
    Public Function LeeTipoEstanteria(ByVal Cadena As String, ByVal tipoestanteria As Integer, ByVal tipocontenedor As Integer, ByVal codestanteria As String) As Integer
        Dim SqlConnection1 As New SqlConnection(Cadena)
        Try
            If Not SqlConnection1.State = ConnectionState.Open Then
                SqlConnection1.Open()
            End If
        Catch SQLexc As System.Data.SqlClient.SqlException
            MessageBox.Show(SQLexc.Message)
            Throw
        End Try
        Dim sqlCommand1 As New SqlCommand()
        sqlCommand1.Connection = SqlConnection1
        ' Only this CommandText sets the method apart from LeeEstanteria and LeeCodigoEstanteria.
        ' Each of the three builds its own command, so a change to the shared parameter list must
        ' be repeated in all of them.
        sqlCommand1.CommandText = "dbo.gestion_LeeTipoEstanteria"
        sqlCommand1.CommandType = CommandType.StoredProcedure

        Dim paramTipoEstanteria As SqlParameter = New SqlParameter("@tipoestanteria", SqlDbType.Int)
        paramTipoEstanteria.Value = tipoestanteria
        sqlCommand1.Parameters.Add(paramTipoEstanteria)

        Dim paramTipoContenedor As SqlParameter = New SqlParameter("@tipocontenedor", SqlDbType.Int)
        paramTipoContenedor.Value = tipocontenedor
        sqlCommand1.Parameters.Add(paramTipoContenedor)

        Dim paramCodEstanteria As SqlParameter = New SqlParameter("@codestanteria", SqlDbType.NVarChar)
        paramCodEstanteria.Value = codestanteria
        sqlCommand1.Parameters.Add(paramCodEstanteria)

        Dim paramReturn As SqlParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramReturn.Direction = ParameterDirection.ReturnValue
        sqlCommand1.Parameters.Add(paramReturn)
        Try
            sqlCommand1.ExecuteNonQuery()

            ' Without this line the function-name variable would still hold the Integer default,
            ' which is also 0, so the NULL path would return the same value. The assignment makes
            ' that result explicit.
            LeeTipoEstanteria = 0

            If IsDBNull(sqlCommand1.Parameters("@RETURN_VALUE").Value) Then
                Exit Function
            Else
                ' Example: if the procedure ends with RETURN 3, the parameter holds 3 and the
                ' method returns 3. A procedure that finishes without a RETURN statement gives 0.
                LeeTipoEstanteria = sqlCommand1.Parameters("@RETURN_VALUE").Value
            End If
        Finally
            SqlConnection1.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same call shape as LeeEstanteria, but it runs dbo.gestion_LeeCodigoEstanteria. It returns
    ''' that procedure's RETURN value, or 0 when the value is NULL.
    ''' </summary>
    Public Function LeeCodigoEstanteria(ByVal Cadena As String, ByVal tipoestanteria As Integer, ByVal tipocontenedor As Integer, ByVal codestanteria As String) As Integer
        Dim SqlConnection1 As New SqlConnection(Cadena)
        Try
            If Not SqlConnection1.State = ConnectionState.Open Then
                SqlConnection1.Open()
            End If
        Catch SQLexc As System.Data.SqlClient.SqlException
            MessageBox.Show(SQLexc.Message)
            Throw
        End Try
        Dim sqlCommand1 As New SqlCommand()
        sqlCommand1.Connection = SqlConnection1
        ' dbo.gestion_LeeCodigoEstanteria gets the same three inputs, with the same SQL types, as
        ' the two procedures above. One set of caller values can therefore be passed to all three
        ' methods.
        sqlCommand1.CommandText = "dbo.gestion_LeeCodigoEstanteria"
        sqlCommand1.CommandType = CommandType.StoredProcedure

        Dim paramTipoEstanteria As SqlParameter = New SqlParameter("@tipoestanteria", SqlDbType.Int)
        paramTipoEstanteria.Value = tipoestanteria
        sqlCommand1.Parameters.Add(paramTipoEstanteria)

        Dim paramTipoContenedor As SqlParameter = New SqlParameter("@tipocontenedor", SqlDbType.Int)
        paramTipoContenedor.Value = tipocontenedor
        sqlCommand1.Parameters.Add(paramTipoContenedor)

        Dim paramCodEstanteria As SqlParameter = New SqlParameter("@codestanteria", SqlDbType.NVarChar)
        paramCodEstanteria.Value = codestanteria
        sqlCommand1.Parameters.Add(paramCodEstanteria)

        Dim paramReturn As SqlParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramReturn.Direction = ParameterDirection.ReturnValue
        sqlCommand1.Parameters.Add(paramReturn)
        Try
            sqlCommand1.ExecuteNonQuery()

            LeeCodigoEstanteria = 0

            If IsDBNull(sqlCommand1.Parameters("@RETURN_VALUE").Value) Then
                Exit Function
            Else
                ' Late binding converts the boxed Int32 to Integer; the value is passed on as the
                ' procedure returned it, with no range or sign check here.
                LeeCodigoEstanteria = sqlCommand1.Parameters("@RETURN_VALUE").Value
            End If
        Finally
            SqlConnection1.Close()
        End Try
    End Function

    Public Function NombreMarinaSeca(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim SqlConnection1 As New SqlConnection(Cadena)
        Try
            If Not SqlConnection1.State = ConnectionState.Open Then
                SqlConnection1.Open()
            End If
        Catch SQLexc As System.Data.SqlClient.SqlException
            MessageBox.Show(SQLexc.Message)
            Throw
        End Try
        Dim sqlCommand1 As New SqlCommand()
        sqlCommand1.Connection = SqlConnection1
        sqlCommand1.CommandText = "dbo.gestion_LeeNombreMarinaSeca"
        sqlCommand1.CommandType = CommandType.StoredProcedure

        ' The local variable names do not match what they hold: paramTipoEstanteria carries
        ' @Codigo and paramTipoContenedor carries @Nombre. Go by the parameter names.
        Dim paramTipoEstanteria As SqlParameter = New SqlParameter("@Codigo", SqlDbType.Int)
        paramTipoEstanteria.Value = Codigo
        sqlCommand1.Parameters.Add(paramTipoEstanteria)

        ' The parameter is InputOutput rather than Output, so the procedure also receives the
        ' value set below as its input.
        Dim paramTipoContenedor As SqlParameter = New SqlParameter("@Nombre", SqlDbType.NVarChar)
        ' With no Size set, the size of an output NVarChar is taken from the value's length. The
        ' 150 spaces therefore reserve room for up to 150 characters in the returned name.
        paramTipoContenedor.Value = Space(150)
        paramTipoContenedor.Direction = ParameterDirection.InputOutput
        sqlCommand1.Parameters.Add(paramTipoContenedor)

        Try
            ' If the procedure leaves @Nombre unassigned, the value sent in comes back unchanged.
            ' In that case the method returns a string of 150 spaces rather than "".
            sqlCommand1.ExecuteNonQuery()

            ' The output value is DBNull when the procedure leaves @Nombre NULL. The function then
            ' returns an empty string instead of failing on the conversion.
            If IsDBNull(sqlCommand1.Parameters("@Nombre").Value) Then
                NombreMarinaSeca = "" : Exit Function
            Else
                ' Example: Codigo 7, with a procedure that sets @Nombre to a 12-character name,
                ' returns those 12 characters. Late binding converts the Object value to String.
                NombreMarinaSeca = sqlCommand1.Parameters("@Nombre").Value
            End If
        Finally
            SqlConnection1.Close()
        End Try

    End Function

    Public Function LeeNombreTipoEstanteria(ByVal Cadena As String, ByVal Codigo As Integer) As String
        'Tipo estanteria
        Dim SqlConnection1 As New SqlConnection(Cadena)
        Try
            If Not SqlConnection1.State = ConnectionState.Open Then
                SqlConnection1.Open()
            End If
        Catch SQLexc As System.Data.SqlClient.SqlException
            MessageBox.Show(SQLexc.Message)
            Throw
        End Try
        Dim sqlCommand1 As New SqlCommand()
        sqlCommand1.Connection = SqlConnection1
        sqlCommand1.CommandText = "dbo.gestion_LeeNombreTipoEstanteria"
        sqlCommand1.CommandType = CommandType.StoredProcedure

        ' Again, the variable names come from the shelf methods: paramTipoEstanteria carries
        ' @registro and paramTipoContenedor carries @Nombre.
        Dim paramTipoEstanteria As SqlParameter = New SqlParameter("@registro", SqlDbType.Int)
        paramTipoEstanteria.Value = Codigo
        sqlCommand1.Parameters.Add(paramTipoEstanteria)

        Dim paramTipoContenedor As SqlParameter = New SqlParameter("@Nombre", SqlDbType.NVarChar)
        ' This value reserves room for only 50 characters, not 150 as in NombreMarinaSeca, because
        ' the output size is inferred from this value's length.
        paramTipoContenedor.Value = Space(50)
        paramTipoContenedor.Direction = ParameterDirection.InputOutput
        sqlCommand1.Parameters.Add(paramTipoContenedor)

        Try
            sqlCommand1.ExecuteNonQuery()

            ' NULL gives "", as in NombreMarinaSeca. If the procedure never assigns @Nombre, the
            ' method instead returns the 50 spaces that were sent in.
            If IsDBNull(sqlCommand1.Parameters("@Nombre").Value) Then
                LeeNombreTipoEstanteria = "" : Exit Function
            Else
                LeeNombreTipoEstanteria = sqlCommand1.Parameters("@Nombre").Value
            End If
        Finally
            SqlConnection1.Close()
        End Try
    End Function

    ''' <summary>
    ''' Calls dbo.gestion_LeeHuecoBloqueado for one slot, identified by shelf type, container type,
    ''' shelf code and reference. It returns the RETURN value, or 0 when NULL.
    ''' </summary>
    Public Function LeeHuecoBloqueado(ByVal Cadena As String, ByVal tipoestanteria As Integer, ByVal tipocontenedor As Integer, ByVal codestanteria As String, ByVal referencia As String) As Integer
        ' Same connection handling as LeeEstanteria; a failed Open again shows the message box and
        ' rethrows before any parameter is built.
        Dim SqlConnection1 As New SqlConnection(Cadena)
        Try
            If Not SqlConnection1.State = ConnectionState.Open Then
                SqlConnection1.Open()
            End If
        Catch SQLexc As System.Data.SqlClient.SqlException
            MessageBox.Show(SQLexc.Message)
            Throw
        End Try
        Dim sqlCommand1 As New SqlCommand()
        sqlCommand1.Connection = SqlConnection1
        sqlCommand1.CommandText = "dbo.gestion_LeeHuecoBloqueado"
        sqlCommand1.CommandType = CommandType.StoredProcedure

        Dim paramTipoEstanteria As SqlParameter = New SqlParameter("@tipoestanteria", SqlDbType.Int)
        paramTipoEstanteria.Value = tipoestanteria
        sqlCommand1.Parameters.Add(paramTipoEstanteria)

        Dim paramTipoContenedor As SqlParameter = New SqlParameter("@tipocontenedor", SqlDbType.Int)
        paramTipoContenedor.Value = tipocontenedor
        sqlCommand1.Parameters.Add(paramTipoContenedor)

        Dim paramCodEstanteria As SqlParameter = New SqlParameter("@codestanteria", SqlDbType.NVarChar)
        paramCodEstanteria.Value = codestanteria
        sqlCommand1.Parameters.Add(paramCodEstanteria)

        ' Like @codestanteria, this is sent without a Size, so its length follows the string
        ' passed in.
        Dim paramReferencia As SqlParameter = New SqlParameter("@referencia", SqlDbType.NVarChar)
        ' A Nothing referencia is handled like a Nothing codestanteria: no value is sent, and the
        ' procedure's default or a missing-parameter error decides what happens.
        paramReferencia.Value = referencia
        sqlCommand1.Parameters.Add(paramReferencia)


        Dim paramReturn As SqlParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramReturn.Direction = ParameterDirection.ReturnValue
        sqlCommand1.Parameters.Add(paramReturn)
        Try
            ' Example: with tipoestanteria 2, tipocontenedor 1, codestanteria "A01" and referencia
            ' "R5", the method returns the integer the procedure RETURNs for that combination, or
            ' 0 when that value is NULL.
            sqlCommand1.ExecuteNonQuery()

            LeeHuecoBloqueado = 0

            If IsDBNull(sqlCommand1.Parameters("@RETURN_VALUE").Value) Then
                Exit Function
            Else
                ' This is the only Lee method that takes a fourth input; otherwise the result
                ' handling is the same as LeeEstanteria.
                LeeHuecoBloqueado = sqlCommand1.Parameters("@RETURN_VALUE").Value
            End If
        Finally
            SqlConnection1.Close()
        End Try

    End Function

    Public Function LeeExisteDeclaradoM347(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Clave As String, ByVal Nif As String) As Integer
        Dim SqlConnection1 As New SqlConnection(Cadena)
        Try
            If Not SqlConnection1.State = ConnectionState.Open Then
                SqlConnection1.Open()
            End If
        Catch SQLexc As System.Data.SqlClient.SqlException
            MessageBox.Show(SQLexc.Message)
            Throw
        End Try
        Dim sqlCommand1 As New SqlCommand()
        sqlCommand1.Connection = SqlConnection1
        sqlCommand1.CommandText = "dbo.gestion_LeeExisteDeclaradoM3472"
        sqlCommand1.CommandType = CommandType.StoredProcedure

        ' The variable names paramRegistro, paramTipo and paramCod do not match the parameters
        ' they carry, which are @Ejercicio, @clavecodigo and @nif. Go by the parameter names.
        Dim paramRegistro As SqlParameter = New SqlParameter("@Ejercicio", SqlDbType.Int)
        paramRegistro.Value = Ejercicio
        sqlCommand1.Parameters.Add(paramRegistro)

        ' Clave and Nif are sent as NVarChar with no Size, so each length follows the string
        ' passed in. Nothing for either one sends no value for that parameter.
        Dim paramTipo As SqlParameter = New SqlParameter("@clavecodigo", SqlDbType.NVarChar)
        paramTipo.Value = Clave
        sqlCommand1.Parameters.Add(paramTipo)

        Dim paramCod As SqlParameter = New SqlParameter("@nif", SqlDbType.NVarChar)
        paramCod.Value = Nif
        sqlCommand1.Parameters.Add(paramCod)

        ' No input value is given to @nli; only the value the procedure writes back is used.
        Dim paramNLI As SqlParameter = New SqlParameter("@nli", SqlDbType.Int)
        paramNLI.Direction = ParameterDirection.InputOutput
        sqlCommand1.Parameters.Add(paramNLI)

        Try
            ' No default is assigned before the read. The Integer returned is exactly @nli's value
            ' after late-bound conversion from Object.
            sqlCommand1.ExecuteNonQuery()
            ' Read only after ExecuteNonQuery, because the output value is available only once the
            ' call has completed.
            LeeExisteDeclaradoM347 = sqlCommand1.Parameters("@nli").Value
        Finally
            SqlConnection1.Close()
        End Try

    End Function

    Public Function CalculaImporteTotalFactura(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Double
        Dim SqlConnection1 As New SqlConnection(Cadena)
        Try
            If Not SqlConnection1.State = ConnectionState.Open Then
                SqlConnection1.Open()
            End If
        Catch SQLexc As System.Data.SqlClient.SqlException
            MessageBox.Show(SQLexc.Message)
            Throw
        End Try
        Dim sqlCommand1 As New SqlCommand()
        sqlCommand1.Connection = SqlConnection1
        sqlCommand1.CommandText = "dbo.gestion_CalculaImporteTotalFactura"
        sqlCommand1.CommandType = CommandType.StoredProcedure

        ' Ejercicio and Centro go as SQL int, like the shelf type codes above, so their values
        ' reach the procedure unchanged.
        Dim paramEjercicio As SqlParameter = New SqlParameter("@Ejercicio", SqlDbType.Int)
        paramEjercicio.Value = Ejercicio
        sqlCommand1.Parameters.Add(paramEjercicio)

        Dim paramCentro As SqlParameter = New SqlParameter("@Centro", SqlDbType.Int)
        paramCentro.Value = Centro
        sqlCommand1.Parameters.Add(paramCentro)

        ' A Char parameter with no Size takes its length from Serie. For example, "A" is sent as a
        ' 1-character value.
        Dim paramSerie As SqlParameter = New SqlParameter("@Serie", SqlDbType.Char)
        paramSerie.Value = Serie
        sqlCommand1.Parameters.Add(paramSerie)

        ' The Integer number is sent as SQL decimal, so the procedure's @Numero must accept a
        ' decimal. Converting from Integer loses nothing.
        Dim paramNumero As SqlParameter = New SqlParameter("@Numero", SqlDbType.Decimal)
        paramNumero.Value = Numero
        sqlCommand1.Parameters.Add(paramNumero)

        ' SQL float maps to .NET Double, which matches the function's return type.
        Dim paramTotal As SqlParameter = New SqlParameter("@Total", SqlDbType.Float)
        ' Starting at 0 gives the InputOutput parameter a defined input value when the procedure
        ' reads @Total.
        paramTotal.Value = 0
        ' With InputOutput the 0 is sent to the procedure and the final value is read back. If the
        ' procedure never assigns @Total, the method returns that 0 converted to Double.
        paramTotal.Direction = ParameterDirection.InputOutput
        sqlCommand1.Parameters.Add(paramTotal)

        Try
            ' ExecuteNonQuery's affected-row count is discarded; the result comes only from @Total
            ' after the call. A SqlException from the procedure propagates to the caller once
            ' Finally has closed the connection.
            sqlCommand1.ExecuteNonQuery()

            ' 0.0 is the result when the procedure leaves @Total NULL.
            CalculaImporteTotalFactura = 0.0#
            If IsDBNull(sqlCommand1.Parameters("@Total").Value) = False Then
                ' Example: a procedure that sets @Total to 121.5 makes the method return 121.5,
                ' while one that sets it to NULL leaves the 0.0 assigned above. Late binding
                ' converts the boxed Double.
                CalculaImporteTotalFactura = sqlCommand1.Parameters("@Total").Value
            End If
        Finally
            SqlConnection1.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same call shape as CalculaImporteTotalFactura, but it totals a delivery note through
    ''' dbo.gestion_CalculaImporteTotalAlbaran. A NULL total is returned as 0.0.
    ''' </summary>
    Public Function CalculaImporteTotalAlbaran(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Double
        Dim SqlConnection1 As New SqlConnection(Cadena)
        Try
            If Not SqlConnection1.State = ConnectionState.Open Then
                SqlConnection1.Open()
            End If
        Catch SQLexc As System.Data.SqlClient.SqlException
            MessageBox.Show(SQLexc.Message)
            Throw
        End Try
        Dim sqlCommand1 As New SqlCommand()
        sqlCommand1.Connection = SqlConnection1
        ' Only this procedure name differs from CalculaImporteTotalFactura. The five parameters,
        ' their SQL types and the @Total handling are identical.
        sqlCommand1.CommandText = "dbo.gestion_CalculaImporteTotalAlbaran"
        sqlCommand1.CommandType = CommandType.StoredProcedure

        Dim paramEjercicio As SqlParameter = New SqlParameter("@Ejercicio", SqlDbType.Int)
        paramEjercicio.Value = Ejercicio
        sqlCommand1.Parameters.Add(paramEjercicio)

        Dim paramCentro As SqlParameter = New SqlParameter("@Centro", SqlDbType.Int)
        paramCentro.Value = Centro
        sqlCommand1.Parameters.Add(paramCentro)

        Dim paramSerie As SqlParameter = New SqlParameter("@Serie", SqlDbType.Char)
        paramSerie.Value = Serie
        sqlCommand1.Parameters.Add(paramSerie)

        ' As in the invoice total, the Integer Numero is sent as SQL decimal.
        Dim paramNumero As SqlParameter = New SqlParameter("@Numero", SqlDbType.Decimal)
        paramNumero.Value = Numero
        sqlCommand1.Parameters.Add(paramNumero)


        Dim paramTotal As SqlParameter = New SqlParameter("@Total", SqlDbType.Float)
        paramTotal.Value = 0
        paramTotal.Direction = ParameterDirection.InputOutput
        sqlCommand1.Parameters.Add(paramTotal)

        Try
            sqlCommand1.ExecuteNonQuery()

            ' The 0.0 written here is what the caller receives whenever @Total comes back NULL.
            CalculaImporteTotalAlbaran = 0.0#
            If IsDBNull(sqlCommand1.Parameters("@Total").Value) = False Then
                CalculaImporteTotalAlbaran = sqlCommand1.Parameters("@Total").Value
            End If
        Finally
            SqlConnection1.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same call shape as CalculaImporteTotalFactura, but it totals an order through
    ''' dbo.gestion_CalculaImporteTotalPedido. A NULL total is returned as 0.0.
    ''' </summary>
    Public Function CalculaImporteTotalPedido(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Double
        Dim SqlConnection1 As New SqlConnection(Cadena)
        Try
            If Not SqlConnection1.State = ConnectionState.Open Then
                SqlConnection1.Open()
            End If
        Catch SQLexc As System.Data.SqlClient.SqlException
            MessageBox.Show(SQLexc.Message)
            Throw
        End Try
        Dim sqlCommand1 As New SqlCommand()
        sqlCommand1.Connection = SqlConnection1
        ' Only this procedure name separates the order total from the invoice and delivery-note
        ' totals; the key values are sent in the same types.
        sqlCommand1.CommandText = "dbo.gestion_CalculaImporteTotalPedido"
        sqlCommand1.CommandType = CommandType.StoredProcedure

        Dim paramEjercicio As SqlParameter = New SqlParameter("@Ejercicio", SqlDbType.Int)
        paramEjercicio.Value = Ejercicio
        sqlCommand1.Parameters.Add(paramEjercicio)

        Dim paramCentro As SqlParameter = New SqlParameter("@Centro", SqlDbType.Int)
        paramCentro.Value = Centro
        sqlCommand1.Parameters.Add(paramCentro)

        Dim paramSerie As SqlParameter = New SqlParameter("@Serie", SqlDbType.Char)
        paramSerie.Value = Serie
        sqlCommand1.Parameters.Add(paramSerie)

        Dim paramNumero As SqlParameter = New SqlParameter("@Numero", SqlDbType.Decimal)
        paramNumero.Value = Numero
        sqlCommand1.Parameters.Add(paramNumero)


        Dim paramTotal As SqlParameter = New SqlParameter("@Total", SqlDbType.Float)
        paramTotal.Value = 0
        paramTotal.Direction = ParameterDirection.InputOutput
        sqlCommand1.Parameters.Add(paramTotal)

        Try
            sqlCommand1.ExecuteNonQuery()

            CalculaImporteTotalPedido = 0.0#
            ' The single-line If with colons works like the block form in
            ' CalculaImporteTotalFactura: the assignment runs only when @Total is not DBNull, and
            ' otherwise the 0.0 from the line above stays.
            If IsDBNull(sqlCommand1.Parameters("@Total").Value) = False Then : CalculaImporteTotalPedido = sqlCommand1.Parameters("@Total").Value : End If
        Finally
            SqlConnection1.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same call shape as CalculaImporteTotalFactura, but it totals a quote through
    ''' dbo.gestion_CalculaImporteTotalPresupuesto. A NULL total is returned as 0.0.
    ''' </summary>
    Public Function CalculaImporteTotalPresupuesto(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Double
        Dim SqlConnection1 As New SqlConnection(Cadena)
        Try
            If Not SqlConnection1.State = ConnectionState.Open Then
                SqlConnection1.Open()
            End If
        Catch SQLexc As System.Data.SqlClient.SqlException
            MessageBox.Show(SQLexc.Message)
            Throw
        End Try
        Dim sqlCommand1 As New SqlCommand()
        sqlCommand1.Connection = SqlConnection1
        ' Same inputs and result handling as the other totals; only the quote procedure's name
        ' differs.
        sqlCommand1.CommandText = "dbo.gestion_CalculaImporteTotalPresupuesto"
        sqlCommand1.CommandType = CommandType.StoredProcedure

        Dim paramEjercicio As SqlParameter = New SqlParameter("@Ejercicio", SqlDbType.Int)
        paramEjercicio.Value = Ejercicio
        sqlCommand1.Parameters.Add(paramEjercicio)

        Dim paramCentro As SqlParameter = New SqlParameter("@Centro", SqlDbType.Int)
        paramCentro.Value = Centro
        sqlCommand1.Parameters.Add(paramCentro)

        Dim paramSerie As SqlParameter = New SqlParameter("@Serie", SqlDbType.Char)
        paramSerie.Value = Serie
        sqlCommand1.Parameters.Add(paramSerie)

        Dim paramNumero As SqlParameter = New SqlParameter("@Numero", SqlDbType.Decimal)
        paramNumero.Value = Numero
        sqlCommand1.Parameters.Add(paramNumero)


        Dim paramTotal As SqlParameter = New SqlParameter("@Total", SqlDbType.Float)
        ' Integer 0 is stored in a Float parameter, and SqlClient sends it as float 0 because
        ' SqlDbType is set explicitly.
        paramTotal.Value = 0
        paramTotal.Direction = ParameterDirection.InputOutput
        sqlCommand1.Parameters.Add(paramTotal)

        Try
            sqlCommand1.ExecuteNonQuery()

            CalculaImporteTotalPresupuesto = 0.0#
            ' Example: a quote totalling 80.25 comes back as 80.25, and a NULL total gives 0.0.
            If IsDBNull(sqlCommand1.Parameters("@Total").Value) = False Then : CalculaImporteTotalPresupuesto = sqlCommand1.Parameters("@Total").Value : End If
        Finally
            SqlConnection1.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same call shape as CalculaImporteTotalFactura, but it totals a ticket through
    ''' dbo.gestion_CalculaImporteTotalTicket. A NULL total is returned as 0.0.
    ''' </summary>
    Public Function CalculaImporteTotalTicket(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Double
        Dim SqlConnection1 As New SqlConnection(Cadena)
        Try
            If Not SqlConnection1.State = ConnectionState.Open Then
                SqlConnection1.Open()
            End If
        Catch SQLexc As System.Data.SqlClient.SqlException
            MessageBox.Show(SQLexc.Message)
            Throw
        End Try
        Dim sqlCommand1 As New SqlCommand()
        sqlCommand1.Connection = SqlConnection1
        ' The ticket total uses the same key and @Total contract as the invoice, delivery-note,
        ' order and quote totals.
        sqlCommand1.CommandText = "dbo.gestion_CalculaImporteTotalTicket"
        sqlCommand1.CommandType = CommandType.StoredProcedure

        Dim paramEjercicio As SqlParameter = New SqlParameter("@Ejercicio", SqlDbType.Int)
        paramEjercicio.Value = Ejercicio
        sqlCommand1.Parameters.Add(paramEjercicio)

        Dim paramCentro As SqlParameter = New SqlParameter("@Centro", SqlDbType.Int)
        paramCentro.Value = Centro
        sqlCommand1.Parameters.Add(paramCentro)

        Dim paramSerie As SqlParameter = New SqlParameter("@Serie", SqlDbType.Char)
        paramSerie.Value = Serie
        sqlCommand1.Parameters.Add(paramSerie)

        Dim paramNumero As SqlParameter = New SqlParameter("@Numero", SqlDbType.Decimal)
        paramNumero.Value = Numero
        sqlCommand1.Parameters.Add(paramNumero)


        Dim paramTotal As SqlParameter = New SqlParameter("@Total", SqlDbType.Float)
        paramTotal.Value = 0
        paramTotal.Direction = ParameterDirection.InputOutput
        sqlCommand1.Parameters.Add(paramTotal)

        Try
            sqlCommand1.ExecuteNonQuery()

            CalculaImporteTotalTicket = 0.0#
            ' A NULL @Total returns 0.0, the same as the other totals.
            If IsDBNull(sqlCommand1.Parameters("@Total").Value) = False Then : CalculaImporteTotalTicket = sqlCommand1.Parameters("@Total").Value : End If
        Finally
            SqlConnection1.Close()
        End Try
    End Function


    Public Function CalculaEntregadoTotalFactura(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Double
        Dim SqlConnection1 As New SqlConnection(Cadena)
        Try
            If Not SqlConnection1.State = ConnectionState.Open Then
                SqlConnection1.Open()
            End If
        Catch SQLexc As System.Data.SqlClient.SqlException
            MessageBox.Show(SQLexc.Message)
            Throw
        End Try
        Dim sqlCommand1 As New SqlCommand()
        sqlCommand1.Connection = SqlConnection1
        sqlCommand1.CommandText = "dbo.gestion_CalculaEntregadoTotalFactura"
        sqlCommand1.CommandType = CommandType.StoredProcedure

        Dim paramEjercicio As SqlParameter = New SqlParameter("@Ejercicio", SqlDbType.Int)
        paramEjercicio.Value = Ejercicio
        sqlCommand1.Parameters.Add(paramEjercicio)

        Dim paramCentro As SqlParameter = New SqlParameter("@Centro", SqlDbType.Int)
        paramCentro.Value = Centro
        sqlCommand1.Parameters.Add(paramCentro)

        Dim paramSerie As SqlParameter = New SqlParameter("@Serie", SqlDbType.Char)
        paramSerie.Value = Serie
        sqlCommand1.Parameters.Add(paramSerie)

        Dim paramNumero As SqlParameter = New SqlParameter("@Numero", SqlDbType.Decimal)
        paramNumero.Value = Numero
        sqlCommand1.Parameters.Add(paramNumero)


        Dim paramTotal As SqlParameter = New SqlParameter("@Total", SqlDbType.Float)
        ' As in the other totals, 0 is sent in @Total. An unassigned @Total and a NULL one both
        ' make the method return zero, the first through the value sent in and the second through
        ' the 0.0 default.
        paramTotal.Value = 0
        paramTotal.Direction = ParameterDirection.InputOutput
        sqlCommand1.Parameters.Add(paramTotal)

        Try
            sqlCommand1.ExecuteNonQuery()

            CalculaEntregadoTotalFactura = 0.0#
            ' Example: if the procedure sets @Total to 50, the method returns 50.0.
            If IsDBNull(sqlCommand1.Parameters("@Total").Value) = False Then : CalculaEntregadoTotalFactura = sqlCommand1.Parameters("@Total").Value : End If
        Finally
            SqlConnection1.Close()
        End Try
    End Function

    Public Function CalculaEntregadoTotalAlbaran(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Double
        Dim SqlConnection1 As New SqlConnection(Cadena)
        Try
            If Not SqlConnection1.State = ConnectionState.Open Then
                SqlConnection1.Open()
            End If
        Catch SQLexc As System.Data.SqlClient.SqlException
            MessageBox.Show(SQLexc.Message)
            Throw
        End Try
        Dim sqlCommand1 As New SqlCommand()
        sqlCommand1.Connection = SqlConnection1
        sqlCommand1.CommandText = "dbo.gestion_CalculaEntregadoTotalAlbaran"
        sqlCommand1.CommandType = CommandType.StoredProcedure

        Dim paramEjercicio As SqlParameter = New SqlParameter("@Ejercicio", SqlDbType.Int)
        paramEjercicio.Value = Ejercicio
        sqlCommand1.Parameters.Add(paramEjercicio)

        Dim paramCentro As SqlParameter = New SqlParameter("@Centro", SqlDbType.Int)
        paramCentro.Value = Centro
        sqlCommand1.Parameters.Add(paramCentro)

        Dim paramSerie As SqlParameter = New SqlParameter("@Serie", SqlDbType.Char)
        paramSerie.Value = Serie
        sqlCommand1.Parameters.Add(paramSerie)

        Dim paramNumero As SqlParameter = New SqlParameter("@Numero", SqlDbType.Decimal)
        paramNumero.Value = Numero
        sqlCommand1.Parameters.Add(paramNumero)


        Dim paramTotal As SqlParameter = New SqlParameter("@Total", SqlDbType.Float)
        paramTotal.Value = 0
        paramTotal.Direction = ParameterDirection.InputOutput
        sqlCommand1.Parameters.Add(paramTotal)

        Try
            sqlCommand1.ExecuteNonQuery()

            CalculaEntregadoTotalAlbaran = 0.0#
            ' Only the procedure name differs from CalculaEntregadoTotalFactura; a value of @Total
            ' that is not NULL is returned as a Double without rounding.
            If IsDBNull(sqlCommand1.Parameters("@Total").Value) = False Then : CalculaEntregadoTotalAlbaran = sqlCommand1.Parameters("@Total").Value : End If
        Finally
            SqlConnection1.Close()
        End Try
    End Function

End Class
End Namespace
