' Updates article stock, the ledger account of a customer or supplier, and the header and lines of
' a Modelo 347 declaration, each by calling one SQL Server stored procedure. Every function
' follows the same sequence: build a new connection from the given connection string, open it
' (showing and rethrowing any SqlException), bind its arguments as typed input parameters plus one
' return-value parameter, run ExecuteNonQuery, and close the connection in a Finally block. The
' functions share no state and may be called in any order. Each call owns its own connection and
' command, so separate calls are separate round trips with no common transaction. The result is
' the procedure's integer return code, narrowed through CShort.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms

Namespace Datos
Partial Public Class Modifica


    ''' <summary>
    ''' Sends article code, centre, warehouse, quantity, type and location to
    ''' gestion_ActualizaExistenciasArticulo and returns the procedure's return code, or 0 when that
    ''' value comes back as DBNull. How the quantity and Tipo change stock is decided by the
    ''' procedure, not here.
    ''' </summary>
    Public Function ActualizaExistenciasArticulo(ByVal CadenaConexion As String, ByVal Articulo As String, ByVal centro As Integer, ByVal almacen As Integer, ByVal cantidad As Double, ByVal Tipo As Integer, ByVal localizacion As String) As Integer

        ' The connection belongs to this call alone and is closed in the Finally below, so nothing
        ' is left open between calls.
        Dim cnConexion As New SqlConnection(CadenaConexion)

        ' If Open raises SqlException, the message is shown and the exception is passed on to the
        ' caller. Only SqlException is caught here, and a malformed connection string already
        ' throws in the constructor above.
        Try
            ' A newly constructed SqlConnection is always Closed, so this test always passes and
            ' Open always runs. With pooling, the physical connection may be reused from the pool.
            If cnConexion.State <> ConnectionState.Open Then cnConexion.Open()
        Catch exsql As SqlException
            MessageBox.Show(exsql.Message)
            Throw
        End Try

        ' The command is built only after Open has succeeded. Setting CommandType to
        ' StoredProcedure makes CommandText a procedure name rather than SQL text, and the
        ' parameters are matched to the procedure by name.
        Dim cmd As New SqlCommand
        cmd.Connection = cnConexion
        cmd.CommandText = "dbo.gestion_ActualizaExistenciasArticulo"
        cmd.CommandType = CommandType.StoredProcedure

        ' An NVarChar parameter with no Size takes its size from the string's length on each call.
        ' A Nothing Articulo leaves Value as Nothing, which SqlClient treats as an omitted
        ' argument: the procedure's default applies, or the call fails if it has none.
        ' DBNull.Value would be needed to send SQL NULL.
        Dim p_Articulo As New SqlParameter("@idcodigo", SqlDbType.NVarChar)
        p_Articulo.Value = Articulo
        cmd.Parameters.Add(p_Articulo)

        Dim p_centro As New SqlParameter("@centro", SqlDbType.Int)
        p_centro.Value = centro
        cmd.Parameters.Add(p_centro)

        Dim p_almacen As New SqlParameter("@almacen", SqlDbType.Int)
        p_almacen.Value = almacen
        cmd.Parameters.Add(p_almacen)


        ' A Double maps directly to SQL float, so the quantity is sent unrounded and with its sign
        ' as given.
        Dim p_cantidad As New SqlParameter("@cantidad", SqlDbType.Float)
        p_cantidad.Value = cantidad
        cmd.Parameters.Add(p_cantidad)

        Dim p_tipo As New SqlParameter("@tipo", SqlDbType.Int)
        p_tipo.Value = Tipo
        cmd.Parameters.Add(p_tipo)

        Dim p_Localizacion As New SqlParameter("@Localizacion", SqlDbType.NVarChar)
        p_Localizacion.Value = localizacion
        cmd.Parameters.Add(p_Localizacion)

        ' This parameter is not sent as input. It is filled with the integer from the procedure's
        ' RETURN statement, and only after ExecuteNonQuery completes.
        Dim preturn_value As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        preturn_value.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(preturn_value)

        Dim valor_retorno As Integer = 0
        Try
            ' The affected-row count from ExecuteNonQuery is discarded; only the return code is
            ' reported. If execution throws, no message box is shown, because only Open is
            ' wrapped. The Finally still closes the connection, and the exception reaches the
            ' caller.
            cmd.ExecuteNonQuery()


            ' CShort narrows the return code to 16 bits before it is widened back into the
            ' Integer. Codes from -32768 to 32767 pass unchanged (for example 5 gives 5), while
            ' 40000 raises OverflowException, which leaves through the Finally. A DBNull keeps the
            ' 0 set above.
            If IsDBNull(cmd.Parameters("@RETURN_VALUE").Value) = False Then valor_retorno = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Runs whether ExecuteNonQuery succeeds or throws, so a pooled connection is always
            ' handed back.
            cnConexion.Close()
        End Try
        Return valor_retorno
    End Function


    
    ''' <summary>
    ''' Sets the ledger account of customer Cliente through gestion_ActualizaCuentaContableCliente.
    ''' It follows the same open, execute, close and return-code rules as
    ''' ActualizaExistenciasArticulo.
    ''' </summary>
    Public Function ActualizaCuentaContableCliente(ByVal CadenaConexion As String, ByVal Cliente As Integer, ByVal cuenta As String) As Integer

        Dim cnConexion As New SqlConnection(CadenaConexion)

        Try
            If cnConexion.State <> ConnectionState.Open Then cnConexion.Open()
        Catch exsql As SqlException
            MessageBox.Show(exsql.Message)
            ' Throw with no argument rethrows the same exception with its stack trace. The caller
            ' still has to handle it after the user has seen the message.
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cnConexion
        cmd.CommandText = "dbo.gestion_ActualizaCuentaContableCliente"
        cmd.CommandType = CommandType.StoredProcedure

        Dim p_Cliente As New SqlParameter("@idcliente", SqlDbType.Int)
        p_Cliente.Value = Cliente
        cmd.Parameters.Add(p_Cliente)

        ' The account string is sent exactly as given. An empty string arrives as an empty
        ' NVarChar, unlike Nothing, which leaves the argument unsupplied.
        Dim p_cuenta As New SqlParameter("@cuentacontable", SqlDbType.NVarChar)
        p_cuenta.Value = cuenta
        cmd.Parameters.Add(p_cuenta)


        Dim preturn_value As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        preturn_value.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(preturn_value)

        Dim valor_retorno As Integer = 0
        Try
            cmd.ExecuteNonQuery()


            ' A return of 0 and a DBNull both yield 0 here, so the caller cannot tell them apart.
            If IsDBNull(cmd.Parameters("@RETURN_VALUE").Value) = False Then valor_retorno = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            cnConexion.Close()
        End Try
        Return valor_retorno
    End Function


    Public Function ActualizaCuentaContableProveedor(ByVal CadenaConexion As String, ByVal Cliente As Integer, ByVal cuenta As String) As Integer

        Dim cnConexion As New SqlConnection(CadenaConexion)

        Try
            If cnConexion.State <> ConnectionState.Open Then cnConexion.Open()
        Catch exsql As SqlException
            MessageBox.Show(exsql.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cnConexion
        cmd.CommandText = "dbo.gestion_ActualizaCuentaContableProveedor"
        cmd.CommandType = CommandType.StoredProcedure

        ' The name given to SqlParameter decides which procedure argument receives the value; the
        ' variable name p_Cliente plays no part.
        Dim p_Cliente As New SqlParameter("@idproveedor", SqlDbType.Int)
        p_Cliente.Value = Cliente
        cmd.Parameters.Add(p_Cliente)

        Dim p_cuenta As New SqlParameter("@cuentacontable", SqlDbType.NVarChar)
        p_cuenta.Value = cuenta
        cmd.Parameters.Add(p_cuenta)


        Dim preturn_value As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        preturn_value.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(preturn_value)

        Dim valor_retorno As Integer = 0
        Try
            cmd.ExecuteNonQuery()


            If IsDBNull(cmd.Parameters("@RETURN_VALUE").Value) = False Then valor_retorno = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            cnConexion.Close()
        End Try
        Return valor_retorno
    End Function


    '-------------------------------------------------------------------------------------------------------

    'ACTUALIZAR CABECERA DE DECLARACION DE MODELO 347

    '-------------------------------------------------------------------------------------------------------
    Public Function ActualizaM347(ByVal CadenaConexion As String, ByVal Ejercicio As Integer _
                                    , ByVal tipo As String, ByVal nif As String, ByVal total As Double _
                                    , ByVal idmodo As Integer, ByVal tiposoporte As Boolean, ByVal tipoimpreso As Boolean _
                                    , ByVal sustitutiva As Boolean, ByVal numeroanterior As String _
                                    , ByVal complementaria As Boolean, ByVal c01 As Integer, ByVal c02 As String _
                                    , ByVal c03 As Integer, ByVal c04 As Integer, ByVal c05 As Integer _
                                    , ByVal c06 As Integer, ByVal c07 As String, ByVal fecha As Date _
                                    , ByVal delegacion As Integer, ByVal administracion As Integer, ByVal codadmin As Integer) As Integer

        ' Sends the Modelo 347 header for fiscal year Ejercicio, with its flags, counters, date
        ' and office codes, to gestion_ActualizaM347 and returns the procedure's return code.
        Dim cnConexion As New SqlConnection(CadenaConexion)

        Try
            If cnConexion.State <> ConnectionState.Open Then cnConexion.Open()
        Catch exsql As SqlException
            MessageBox.Show(exsql.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cnConexion
        cmd.CommandText = "dbo.gestion_ActualizaM347"
        cmd.CommandType = CommandType.StoredProcedure


        '@Ejercicio int,@tipo nvarchar,@nif nvarchar,@total money,@idmodo int,
        '@tiposoporte bit,@tipoimpreso bit,@sustitutiva bit,@numeroanterior nvarchar,@complementaria bit,
        '@c01 int,@c02 money,@c03 int,@c04 int,@c05 int,@c06 int,@c07 nvarchar,@fecha datetime,@delegacion int,@administracion int,@codadmin int	


        Dim p_Ejercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        p_Ejercicio.Value = Ejercicio
        cmd.Parameters.Add(p_Ejercicio)


        Dim p_tipo As New SqlParameter("@tipo", SqlDbType.NVarChar)
        p_tipo.Value = tipo
        cmd.Parameters.Add(p_tipo)

        Dim p_nif As New SqlParameter("@nif", SqlDbType.NVarChar)
        p_nif.Value = nif
        cmd.Parameters.Add(p_nif)

        ' SQL money keeps four decimal places, so any finer part of the Double total is not kept.
        Dim p_total As New SqlParameter("@total", SqlDbType.Money)
        p_total.Value = total
        cmd.Parameters.Add(p_total)

        Dim p_idmodo As New SqlParameter("@idmodo", SqlDbType.Int)
        p_idmodo.Value = idmodo
        cmd.Parameters.Add(p_idmodo)

        ' Boolean values map to bit: True becomes 1 and False becomes 0.
        Dim p_tiposoporte As New SqlParameter("@tiposoporte", SqlDbType.Bit)
        p_tiposoporte.Value = tiposoporte
        cmd.Parameters.Add(p_tiposoporte)

        Dim p_tipoimpreso As New SqlParameter("@tipoimpreso", SqlDbType.Bit)
        p_tipoimpreso.Value = tipoimpreso
        cmd.Parameters.Add(p_tipoimpreso)

        ' complementaria is added before sustitutiva, the reverse of the signature and the list
        ' above. Stored-procedure parameters are bound by name, so the order of Add calls does not
        ' change which value each argument receives.
        Dim p_complementaria As New SqlParameter("@complementaria", SqlDbType.Bit)
        p_complementaria.Value = complementaria
        cmd.Parameters.Add(p_complementaria)

        Dim p_sustitutiva As New SqlParameter("@sustitutiva", SqlDbType.Bit)
        p_sustitutiva.Value = sustitutiva
        cmd.Parameters.Add(p_sustitutiva)

        Dim p_numeroanterior As New SqlParameter("@numeroanterior", SqlDbType.NVarChar)
        p_numeroanterior.Value = numeroanterior
        cmd.Parameters.Add(p_numeroanterior)

        Dim p_c01 As New SqlParameter("@c01", SqlDbType.Int)
        p_c01.Value = c01
        cmd.Parameters.Add(p_c01)

        Dim p_c02 As New SqlParameter("@c02", SqlDbType.Money)
        p_c02.Value = c02
        cmd.Parameters.Add(p_c02)

        Dim p_c03 As New SqlParameter("@c03", SqlDbType.Int)
        p_c03.Value = c03
        cmd.Parameters.Add(p_c03)

        Dim p_c04 As New SqlParameter("@c04", SqlDbType.Int)
        p_c04.Value = c04
        cmd.Parameters.Add(p_c04)

        Dim p_c05 As New SqlParameter("@c05", SqlDbType.Int)
        p_c05.Value = c05
        cmd.Parameters.Add(p_c05)

        Dim p_c06 As New SqlParameter("@c06", SqlDbType.Int)
        p_c06.Value = c06
        cmd.Parameters.Add(p_c06)

        Dim p_c07 As New SqlParameter("@c07", SqlDbType.NVarChar)
        p_c07.Value = c07
        cmd.Parameters.Add(p_c07)

        ' SQL datetime starts in the year 1753. An unset Date (year 1) is out of that range and
        ' raises SqlTypeException when the command runs.
        Dim p_fecha As New SqlParameter("@fecha", SqlDbType.DateTime)
        p_fecha.Value = fecha
        cmd.Parameters.Add(p_fecha)

        Dim p_delegacion As New SqlParameter("@delegacion", SqlDbType.Int)
        p_delegacion.Value = delegacion
        cmd.Parameters.Add(p_delegacion)

        Dim p_administracion As New SqlParameter("@administracion", SqlDbType.Int)
        p_administracion.Value = administracion
        cmd.Parameters.Add(p_administracion)

        Dim p_codadmin As New SqlParameter("@codadmin", SqlDbType.Int)
        p_codadmin.Value = codadmin
        cmd.Parameters.Add(p_codadmin)

        Dim preturn_value As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        preturn_value.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(preturn_value)

        ' No initial value is given, but every path that reaches Return has assigned it. An
        ' exception from ExecuteNonQuery or from the conversion skips the Return.
        Dim valor_retorno As Integer
        Try
            cmd.ExecuteNonQuery()

            ' Unlike the first three functions, there is no DBNull test here: a DBNull would raise
            ' InvalidCastException instead of giving 0. Codes outside -32768 to 32767 raise
            ' OverflowException, as above.
            valor_retorno = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            cnConexion.Close()
        End Try
        Return valor_retorno
    End Function

    '-------------------------------------------------------------------------------------------------------

    'ACTUALIZAR LINEAS DE DECLARACION DE MODELO 347
    '-------------------------------------------------------------------------------------------------------

    Public Function ActualizaM3472(ByVal CadenaConexion As String, ByVal Ejercicio As Integer _
                                 , ByVal nli As Integer, ByVal clavecodigo As String, ByVal nif As String _
                                 , ByVal nifrepresentante As String, ByVal importe As Double, ByVal seguro As Boolean _
                                 , ByVal arrendamiento As Boolean, ByVal nifrepre As String _
                                 , ByVal nombre As String, ByVal refcatastral As String, ByVal codcp As String _
                                 , ByVal municipio As String, ByVal calle As String, ByVal numero As String _
                                 , ByVal escalera As String, ByVal piso As String, ByVal puerta As String) As Integer

        ' Sends one declaration line (Ejercicio, nli, key code, NIFs, amount, insurance and lease
        ' flags, name, cadastral reference and address parts) to gestion_ActualizaM347L and
        ' returns the return code.
        Dim cnConexion As New SqlConnection(CadenaConexion)

        Try
            If cnConexion.State <> ConnectionState.Open Then cnConexion.Open()
        Catch exsql As SqlException
            MessageBox.Show(exsql.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cnConexion
        ' The method name ends in 2 while the procedure name ends in L. Callers reach this code by
        ' the method name; the database resolves it by this string.
        cmd.CommandText = "dbo.gestion_ActualizaM347L"
        cmd.CommandType = CommandType.StoredProcedure

        ' @Ejercicio int,@nli int,@clavecodigo nvarchar,@nif nvarchar,@nifrepresentante nvarchar,@importe money,
        '@seguro bit,@arrendamiento bit,@nifrepre nvarchar,@nombre nvarchar,@refcatastral nvarchar,@codcp nvarchar,
        '@municipio nvarchar,@calle nvarchar,@numero nvarchar,@escalera nvarchar,@piso nvarchar,@puerta nvarchar

        Dim p_Ejercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        p_Ejercicio.Value = Ejercicio
        cmd.Parameters.Add(p_Ejercicio)


        Dim p_nli As New SqlParameter("@nli", SqlDbType.Int)
        p_nli.Value = nli
        cmd.Parameters.Add(p_nli)

        Dim pclavecodigo As New SqlParameter("@clavecodigo", SqlDbType.NVarChar)
        pclavecodigo.Value = clavecodigo
        cmd.Parameters.Add(pclavecodigo)


        Dim pnif As New SqlParameter("@nif", SqlDbType.NVarChar)
        pnif.Value = nif
        cmd.Parameters.Add(pnif)

        ' @nifrepresentante and @nifrepre are separate procedure arguments, each taking its own
        ' argument value.
        Dim pnifrepresentante As New SqlParameter("@nifrepresentante", SqlDbType.NVarChar)
        pnifrepresentante.Value = nifrepresentante
        cmd.Parameters.Add(pnifrepresentante)

        ' importe is held to four decimal places by SQL money, the same as the header total.
        Dim pimporte As New SqlParameter("@importe", SqlDbType.Money)
        pimporte.Value = importe
        cmd.Parameters.Add(pimporte)

        Dim pseguro As New SqlParameter("@seguro", SqlDbType.Bit)
        pseguro.Value = seguro
        cmd.Parameters.Add(pseguro)

        Dim parrendamiento As New SqlParameter("@arrendamiento", SqlDbType.Bit)
        parrendamiento.Value = arrendamiento
        cmd.Parameters.Add(parrendamiento)

        Dim pnifrepre As New SqlParameter("@nifrepre", SqlDbType.NVarChar)
        pnifrepre.Value = nifrepre
        cmd.Parameters.Add(pnifrepre)

        Dim pnombre As New SqlParameter("@nombre", SqlDbType.NVarChar)
        pnombre.Value = nombre
        cmd.Parameters.Add(pnombre)

        ' Each address and reference string follows the same rule: Nothing leaves the argument
        ' unsupplied, while an empty string is sent as empty.
        Dim prefcatastral As New SqlParameter("@refcatastral", SqlDbType.NVarChar)
        prefcatastral.Value = refcatastral
        cmd.Parameters.Add(prefcatastral)

        Dim pcodcp As New SqlParameter("@codcp", SqlDbType.NVarChar)
        pcodcp.Value = codcp
        cmd.Parameters.Add(pcodcp)

        Dim pmunicipio As New SqlParameter("@municipio", SqlDbType.NVarChar)
        pmunicipio.Value = municipio
        cmd.Parameters.Add(pmunicipio)

        Dim pcalle As New SqlParameter("@calle", SqlDbType.NVarChar)
        pcalle.Value = calle
        cmd.Parameters.Add(pcalle)

        Dim pnumero As New SqlParameter("@numero", SqlDbType.NVarChar)
        pnumero.Value = numero
        cmd.Parameters.Add(pnumero)

        Dim pescalera As New SqlParameter("@escalera", SqlDbType.NVarChar)
        pescalera.Value = escalera
        cmd.Parameters.Add(pescalera)

        Dim ppiso As New SqlParameter("@piso", SqlDbType.NVarChar)
        ppiso.Value = piso
        cmd.Parameters.Add(ppiso)

        Dim ppuerta As New SqlParameter("@puerta", SqlDbType.NVarChar)
        ppuerta.Value = puerta
        cmd.Parameters.Add(ppuerta)

        Dim preturn_value As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        preturn_value.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(preturn_value)

        Dim valor_retorno As Integer
        Try
            cmd.ExecuteNonQuery()

            ' Converted with the same CShort narrowing and without a DBNull test, exactly as in
            ' ActualizaM347.
            valor_retorno = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Closes the connection even when the procedure or the conversion throws.
            cnConexion.Close()
        End Try
        Return valor_retorno
    End Function


    '-------------------------------------------------------------------------------------------------------

    'ACTUALIZAR IMPORTE EN LINEAS DE DECLARACION DE MODELO 347
    '-------------------------------------------------------------------------------------------------------

    Public Function ActualizaImporteM3472(ByVal CadenaConexion As String, ByVal Ejercicio As Integer _
                                 , ByVal nli As Integer, ByVal clavecodigo As String, ByVal nif As String _
                                 , ByVal nifrepresentante As String, ByVal importe As Double, ByVal seguro As Boolean _
                                 , ByVal arrendamiento As Boolean, ByVal nifrepre As String _
                                 , ByVal nombre As String, ByVal refcatastral As String, ByVal codcp As String _
                                 , ByVal municipio As String, ByVal calle As String, ByVal numero As String _
                                 , ByVal escalera As String, ByVal piso As String, ByVal puerta As String) As Integer

        ' Takes and binds the same eighteen values, in the same order, as ActualizaM3472. Only the
        ' procedure it calls differs, so which stored columns change is decided by
        ' gestion_ActualizaImporteM347L, not by this code.
        Dim cnConexion As New SqlConnection(CadenaConexion)

        Try
            If cnConexion.State <> ConnectionState.Open Then cnConexion.Open()
        Catch exsql As SqlException
            MessageBox.Show(exsql.Message)
            Throw
        End Try

        Dim cmd As New SqlCommand
        cmd.Connection = cnConexion
        ' The only line that differs from ActualizaM3472.
        cmd.CommandText = "dbo.gestion_ActualizaImporteM347L"
        cmd.CommandType = CommandType.StoredProcedure

        ' @Ejercicio int,@nli int,@clavecodigo nvarchar,@nif nvarchar,@nifrepresentante nvarchar,@importe money,
        '@seguro bit,@arrendamiento bit,@nifrepre nvarchar,@nombre nvarchar,@refcatastral nvarchar,@codcp nvarchar,
        '@municipio nvarchar,@calle nvarchar,@numero nvarchar,@escalera nvarchar,@piso nvarchar,@puerta nvarchar

        Dim p_Ejercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        p_Ejercicio.Value = Ejercicio
        cmd.Parameters.Add(p_Ejercicio)


        Dim p_nli As New SqlParameter("@nli", SqlDbType.Int)
        p_nli.Value = nli
        cmd.Parameters.Add(p_nli)

        Dim pclavecodigo As New SqlParameter("@clavecodigo", SqlDbType.NVarChar)
        pclavecodigo.Value = clavecodigo
        cmd.Parameters.Add(pclavecodigo)


        Dim pnif As New SqlParameter("@nif", SqlDbType.NVarChar)
        pnif.Value = nif
        cmd.Parameters.Add(pnif)

        Dim pnifrepresentante As New SqlParameter("@nifrepresentante", SqlDbType.NVarChar)
        pnifrepresentante.Value = nifrepresentante
        cmd.Parameters.Add(pnifrepresentante)

        Dim pimporte As New SqlParameter("@importe", SqlDbType.Money)
        pimporte.Value = importe
        cmd.Parameters.Add(pimporte)

        Dim pseguro As New SqlParameter("@seguro", SqlDbType.Bit)
        pseguro.Value = seguro
        cmd.Parameters.Add(pseguro)

        Dim parrendamiento As New SqlParameter("@arrendamiento", SqlDbType.Bit)
        parrendamiento.Value = arrendamiento
        cmd.Parameters.Add(parrendamiento)

        Dim pnifrepre As New SqlParameter("@nifrepre", SqlDbType.NVarChar)
        pnifrepre.Value = nifrepre
        cmd.Parameters.Add(pnifrepre)

        Dim pnombre As New SqlParameter("@nombre", SqlDbType.NVarChar)
        pnombre.Value = nombre
        cmd.Parameters.Add(pnombre)

        Dim prefcatastral As New SqlParameter("@refcatastral", SqlDbType.NVarChar)
        prefcatastral.Value = refcatastral
        cmd.Parameters.Add(prefcatastral)

        Dim pcodcp As New SqlParameter("@codcp", SqlDbType.NVarChar)
        pcodcp.Value = codcp
        cmd.Parameters.Add(pcodcp)

        Dim pmunicipio As New SqlParameter("@municipio", SqlDbType.NVarChar)
        pmunicipio.Value = municipio
        cmd.Parameters.Add(pmunicipio)

        Dim pcalle As New SqlParameter("@calle", SqlDbType.NVarChar)
        pcalle.Value = calle
        cmd.Parameters.Add(pcalle)

        Dim pnumero As New SqlParameter("@numero", SqlDbType.NVarChar)
        pnumero.Value = numero
        cmd.Parameters.Add(pnumero)

        Dim pescalera As New SqlParameter("@escalera", SqlDbType.NVarChar)
        pescalera.Value = escalera
        cmd.Parameters.Add(pescalera)

        Dim ppiso As New SqlParameter("@piso", SqlDbType.NVarChar)
        ppiso.Value = piso
        cmd.Parameters.Add(ppiso)

        Dim ppuerta As New SqlParameter("@puerta", SqlDbType.NVarChar)
        ppuerta.Value = puerta
        cmd.Parameters.Add(ppuerta)

        Dim preturn_value As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        preturn_value.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(preturn_value)

        Dim valor_retorno As Integer
        Try
            cmd.ExecuteNonQuery()

            ' A DBNull here raises InvalidCastException, and a code outside the Short range raises
            ' OverflowException. Either one propagates after the Finally closes the connection.
            valor_retorno = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            cnConexion.Close()
        End Try
        Return valor_retorno
    End Function


End Class
End Namespace
