Imports System
Imports System.Data
Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Modifica

#Region "Fotocopias"
    ''' <summary>
    ''' Each method in this class opens its own SqlConnection from CadenaConexion, runs one stored
    ''' procedure with every argument bound as a typed parameter, and returns the procedure's RETURN
    ''' value. The meaning of that code is set by the procedure, not here. This method sends the
    ''' whole meter contract row to dbo.gestion_ActualizaContadorFotocopia.
    ''' </summary>
    Public Function ActualizaContadorFotocopia(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal descripcion As String, ByVal idmaquina As Integer, ByVal nli As Integer, _
                                            ByVal idcontrato As Integer, ByVal conceptofactura As String, ByVal observaciones As String, ByVal idestado As Integer, _
                                            ByVal idcomercial As Integer, ByVal nserie As String, ByVal idprivado As String, ByVal idtipocontador As Integer, _
                                            ByVal idtipolectura As Integer, ByVal fecanterior As Date, ByVal lecanterior As Integer, ByVal fecactual As Date, ByVal lecactual As Integer, _
                                            ByVal copia As Integer, _
                                            ByVal copiaminima As Integer, ByVal bonificacion As Double, ByVal precio As Double, _
                                            ByVal dto As Double, ByVal importeminimofac As Double, ByVal idmantenimiento As Integer, _
                                            ByVal fecultfac As Date, ByVal idcliente As Integer, ByVal kitcopias As Double, _
                                            ByVal copiascontratadas As Integer, ByVal visitas As Integer, ByVal idfpago As Integer, ByVal costecopia As Double) As Integer
        ' A new connection is made for each call. SqlClient pooling is on by default, so the Close
        ' at the end hands the physical connection back to the pool for this connection string.
        Dim Conexion = New SqlConnection(CadenaConexion)
        ' Only a SqlException thrown by Open is caught here; any other exception from Open leaves
        ' the method without the dialog.
        Try
            ' A connection built on the line above always starts Closed, so this test is always
            ' true and Open always runs.
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch ex As SqlException
            ' The dialog is modal, so the method waits until the user closes it. Throw then passes
            ' the same exception on with its original stack trace, and the caller still has to
            ' handle it.
            MessageBox.Show(ex.Message)
            Throw
        End Try
        ' The command uses the default CommandTimeout of 30 seconds. A procedure that runs longer
        ' than that makes ExecuteNonQuery throw a SqlException.
        Dim cmd As New SqlCommand
        cmd.Connection = Conexion
        ' With CommandType.StoredProcedure, SqlClient binds parameters by name. The order of the
        ' Add calls therefore does not matter, but each name must match the procedure's parameter
        ' exactly.
        cmd.CommandText = "dbo.gestion_ActualizaContadorFotocopia"
        ' With StoredProcedure, CommandText holds only the procedure name, here qualified with the
        ' dbo schema, and no argument list.
        cmd.CommandType = CommandType.StoredProcedure
        ' Integer arguments go as SqlDbType.Int, which holds the full Integer range, so no value
        ' can overflow on the way to the server.
        Dim prm6 As New SqlParameter("@idcodigo", SqlDbType.Int)
        prm6.Value = idcodigo
        cmd.Parameters.Add(prm6)

        ' NVarChar is added without a Size, so SqlClient takes the length from the string passed
        ' in. A Nothing string leaves the parameter without a value, which SQL Server reports as
        ' not supplied unless the procedure gives it a default.
        Dim prm10 As New SqlParameter("@descripcion", SqlDbType.NVarChar)
        prm10.Value = descripcion
        cmd.Parameters.Add(prm10)

        Dim parameter00 As New SqlParameter("@idmaquina", SqlDbType.Int)
        parameter00.Value = idmaquina
        cmd.Parameters.Add(parameter00)

        Dim parameter14 As New SqlParameter("@nli", SqlDbType.Int)
        parameter14.Value = nli
        cmd.Parameters.Add(parameter14)

        Dim parameter21 As New SqlParameter("@idcontrato", SqlDbType.Int)
        parameter21.Value = idcontrato
        cmd.Parameters.Add(parameter21)

        Dim parameter27 As New SqlParameter("@conceptofactura", SqlDbType.NVarChar)
        parameter27.Value = conceptofactura
        cmd.Parameters.Add(parameter27)

        Dim parameter33 As New SqlParameter("@observaciones", SqlDbType.NVarChar)
        parameter33.Value = observaciones
        cmd.Parameters.Add(parameter33)

        Dim parameter35 As New SqlParameter("@idestado", SqlDbType.Int)
        parameter35.Value = idestado
        cmd.Parameters.Add(parameter35)

        Dim parameter40 As New SqlParameter("@idcomercial", SqlDbType.Int)
        parameter40.Value = idcomercial
        cmd.Parameters.Add(parameter40)

        Dim parameter45 As New SqlParameter("@nserie", SqlDbType.NVarChar)
        parameter45.Value = nserie
        cmd.Parameters.Add(parameter45)

        ' idprivado is a String, so it is sent as NVarChar like the other text fields. A Nothing
        ' value counts as not supplied, just as with descripcion.
        Dim parameter47 As New SqlParameter("@idprivado", SqlDbType.NVarChar)
        parameter47.Value = idprivado
        cmd.Parameters.Add(parameter47)

        Dim parameter04 As New SqlParameter("@idtipocontador", SqlDbType.Int)
        parameter04.Value = idtipocontador
        cmd.Parameters.Add(parameter04)

        Dim parameter05 As New SqlParameter("@idtipolectura", SqlDbType.Int)
        parameter05.Value = idtipolectura
        cmd.Parameters.Add(parameter05)

        ' Date values go as SqlDbType.DateTime. An unset Date (Date.MinValue) lies below that
        ' type's range and is rejected by SqlClient, and times are rounded to that type's steps of
        ' about 3 ms.
        Dim parameter08 As New SqlParameter("@fecanterior", SqlDbType.DateTime)
        parameter08.Value = fecanterior
        cmd.Parameters.Add(parameter08)

        Dim parameter11 As New SqlParameter("@lecanterior", SqlDbType.Int)
        parameter11.Value = lecanterior
        cmd.Parameters.Add(parameter11)

        ' fecactual and fecanterior are bound independently. Nothing here checks that fecactual is
        ' the later date, so any such rule can only come from the procedure.
        Dim parameter18 As New SqlParameter("@fecactual", SqlDbType.DateTime)
        parameter18.Value = fecactual
        cmd.Parameters.Add(parameter18)

        ' No check ties lecactual to lecanterior either. For example, 1500 after 1200 and 1200
        ' after 1500 are both sent exactly as given.
        Dim parameter19 As New SqlParameter("@lecactual", SqlDbType.Int)
        parameter19.Value = lecactual
        cmd.Parameters.Add(parameter19)

        Dim parameter15 As New SqlParameter("@copia", SqlDbType.Int)
        parameter15.Value = copia
        cmd.Parameters.Add(parameter15)

        Dim parameter30 As New SqlParameter("@copiaminima", SqlDbType.Int)
        parameter30.Value = copiaminima
        cmd.Parameters.Add(parameter30)

        ' bonificacion and dto go as Float, an 8-byte type that holds a Double unchanged. Prices
        ' go as Money instead.
        Dim parameter31 As New SqlParameter("@bonificacion", SqlDbType.Float)
        ' A Double such as 0.1 reaches the server with the same bits it had here. SQL Server's
        ' float has no NaN or infinity, so such a value cannot be stored.
        parameter31.Value = bonificacion
        cmd.Parameters.Add(parameter31)

        ' Money keeps four decimal places, so a Double such as 0.012345 reaches the database as
        ' 0.0123.
        Dim parameter32 As New SqlParameter("@precio", SqlDbType.Money)
        parameter32.Value = precio
        cmd.Parameters.Add(parameter32)

        Dim parameter37 As New SqlParameter("@dto", SqlDbType.Float)
        parameter37.Value = dto
        cmd.Parameters.Add(parameter37)

        ' importeminimofac has the same Money rounding, and the same range of about plus or minus
        ' 922 trillion. A Double beyond that range cannot be converted and the call fails.
        Dim parameter38 As New SqlParameter("@importeminimofac", SqlDbType.Money)
        parameter38.Value = importeminimofac
        cmd.Parameters.Add(parameter38)

        Dim parameter41 As New SqlParameter("@idmantenimiento", SqlDbType.Int)
        parameter41.Value = idmantenimiento
        cmd.Parameters.Add(parameter41)

        ' Date cannot be empty. A contract that has never been invoiced still needs a fecultfac
        ' inside the datetime range, or the whole update is rejected.
        Dim parameter42 As New SqlParameter("@fecultfac", SqlDbType.DateTime)
        parameter42.Value = fecultfac
        cmd.Parameters.Add(parameter42)

        Dim parameter44 As New SqlParameter("@idcliente", SqlDbType.Int)
        parameter44.Value = idcliente
        cmd.Parameters.Add(parameter44)

        ' kitcopias is a Double but is bound as Money, so it has the same four-decimal limit as
        ' the prices.
        Dim parameter48 As New SqlParameter("@kitcopias", SqlDbType.Money)
        parameter48.Value = kitcopias
        cmd.Parameters.Add(parameter48)

        Dim parameter50 As New SqlParameter("@copiascontratadas", SqlDbType.Int)
        parameter50.Value = copiascontratadas
        cmd.Parameters.Add(parameter50)

        Dim parameter51 As New SqlParameter("@visitas", SqlDbType.Int)
        parameter51.Value = visitas
        cmd.Parameters.Add(parameter51)

        Dim prm24 As New SqlParameter("@idfpago", SqlDbType.Int)
        prm24.Value = idfpago
        cmd.Parameters.Add(prm24)

        Dim prm30 As New SqlParameter("@costecopia", SqlDbType.Money)
        prm30.Value = costecopia
        cmd.Parameters.Add(prm30)

        ' The ReturnValue parameter must be added before ExecuteNonQuery and is only filled once
        ' the call has finished. Its name is used just for the lookup after the call.
        Dim prm25 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prm25.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(prm25)
        ' dev needs no starting value here. If ExecuteNonQuery or the read below throws, the
        ' method leaves before Return, so the value returned is always the one read from the
        ' procedure.
        Dim dev As Integer
        Try
            ' An error raised by the procedure, or a timeout, comes out here as a SqlException.
            ' Unlike a failed Open, it shows no dialog, and only the Finally below runs before it
            ' reaches the caller.
            cmd.ExecuteNonQuery()
            ' CInt accepts any Int return code, so no Short limit applies, unlike the
            ' purchase-line methods further down. There is no IsDBNull test here, so a DBNull
            ' value makes CInt throw InvalidCastException.
            dev = CInt(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Finally runs whether the call succeeded or threw, so the connection goes back to the
            ' pool on both paths.
            Conexion.Close()
        End Try
        Return dev
    End Function
    ''' <summary>
    ''' Saves one meter reading through dbo.gestion_ActualizaLecturaContadorFotocopia. The Boolean
    ''' arguments inicial, toner and facturado go as Bit, and precio and preciotoner as Money with
    ''' four decimal places.
    ''' </summary>
    Public Function ActualizaLecturaContadorFotocopia(ByVal CadenaConexion As String, ByVal idcodigo As Integer, _
                                                     ByVal feclectura As Date, ByVal nli As Integer, _
                                                     ByVal idmaquina As Integer, ByVal idcontador As Integer, ByVal lectura As Integer, _
                                                       ByVal bonificacion As Double, ByVal dto As Double, ByVal precio As Double, _
                                                       ByVal inicial As Boolean, ByVal idtpolectura As Integer, ByVal toner As Boolean, _
                                                       ByVal preciotoner As Double, ByVal facturado As Boolean) As Integer
        ' As in ActualizaContadorFotocopia, the constructor sits outside the Try. A malformed
        ' CadenaConexion therefore throws ArgumentException there, and no dialog is shown.
        Dim Conexion = New SqlConnection(CadenaConexion)
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = Conexion
        cmd.CommandText = "dbo.gestion_ActualizaLecturaContadorFotocopia"
        cmd.CommandType = CommandType.StoredProcedure
        Dim parameter01 As New SqlParameter("@idcodigo", SqlDbType.Int)
        parameter01.Value = idcodigo
        cmd.Parameters.Add(parameter01)

        ' feclectura has the same datetime limits as the contract dates. An unset Date fails
        ' before the procedure runs, and a time such as 10:00:00.001 is stored as 10:00:00.000.
        Dim parameter07 As New SqlParameter("@feclectura", SqlDbType.DateTime)
        parameter07.Value = feclectura
        cmd.Parameters.Add(parameter07)

        Dim parameter08 As New SqlParameter("@nli", SqlDbType.Int)
        parameter08.Value = nli
        cmd.Parameters.Add(parameter08)

        Dim parameter10 As New SqlParameter("@idmaquina", SqlDbType.Int)
        parameter10.Value = idmaquina
        cmd.Parameters.Add(parameter10)

        Dim parameter11 As New SqlParameter("@idcontador", SqlDbType.Int)
        parameter11.Value = idcontador
        cmd.Parameters.Add(parameter11)

        ' lectura is sent exactly as passed. This method does no arithmetic on it and no
        ' comparison with earlier readings.
        Dim parameter12 As New SqlParameter("@lectura", SqlDbType.Int)
        parameter12.Value = lectura
        cmd.Parameters.Add(parameter12)

        ' bonificacion and dto use Float here as well, matching ActualizaContadorFotocopia, so the
        ' Double values pass without decimal rounding.
        Dim parameter13 As New SqlParameter("@bonificacion", SqlDbType.Float)
        parameter13.Value = bonificacion
        cmd.Parameters.Add(parameter13)

        Dim parameter14 As New SqlParameter("@dto", SqlDbType.Float)
        parameter14.Value = dto
        cmd.Parameters.Add(parameter14)

        Dim parameter15 As New SqlParameter("@precio", SqlDbType.Money)
        parameter15.Value = precio
        cmd.Parameters.Add(parameter15)

        ' A Boolean bound as Bit goes as 1 for True and 0 for False. inicial, toner and facturado
        ' all follow this rule.
        Dim parameter02 As New SqlParameter("@inicial", SqlDbType.Bit)
        parameter02.Value = inicial
        cmd.Parameters.Add(parameter02)

        ' The name @idtpolectura must match the procedure's parameter letter for letter. It
        ' differs from @idtipolectura in ActualizaContadorFotocopia, so that parameter line cannot
        ' be copied from one method to the other.
        Dim parameter05 As New SqlParameter("@idtpolectura", SqlDbType.Int)
        parameter05.Value = idtpolectura
        cmd.Parameters.Add(parameter05)

        Dim parameter06 As New SqlParameter("@toner", SqlDbType.Bit)
        parameter06.Value = toner
        cmd.Parameters.Add(parameter06)

        Dim parameter07b As New SqlParameter("@preciotoner", SqlDbType.Money)
        parameter07b.Value = preciotoner
        cmd.Parameters.Add(parameter07b)

        ' facturado is written here together with the whole reading. MarcaLecturaFacturado sends a
        ' value under the same parameter name, with only the reading id alongside it.
        Dim parameter08b As New SqlParameter("@facturado", SqlDbType.Bit)
        parameter08b.Value = facturado
        cmd.Parameters.Add(parameter08b)

        Dim parameter1 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameter1.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(parameter1)
        Dim dev As Integer
        Try
            cmd.ExecuteNonQuery()
            ' This is the same CInt read as in ActualizaContadorFotocopia: any Int code is
            ' returned, and DBNull throws InvalidCastException.
            dev = CInt(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        Return dev
    End Function
    ''' <summary>
    ''' Sends only the reading id and the facturado flag to dbo.gestion_MarcaLecturaFacturado. No
    ''' other reading field is passed, so the procedure alone decides what else changes.
    ''' </summary>
    Public Function MarcaLecturaFacturado(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal facturado As Boolean) As Integer
        ' No transaction spans these methods. Each call opens its own connection, so a reading
        ' saved by ActualizaLecturaContadorFotocopia and a later flag change here run as separate
        ' calls.
        Dim Conexion = New SqlConnection(CadenaConexion)
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = Conexion
        cmd.CommandText = "dbo.gestion_MarcaLecturaFacturado"
        cmd.CommandType = CommandType.StoredProcedure
        Dim parameter01 As New SqlParameter("@idcodigo", SqlDbType.Int)
        parameter01.Value = idcodigo
        cmd.Parameters.Add(parameter01)

        ' False is sent as 0, not left out, so the procedure always receives an explicit value for
        ' the flag.
        Dim parameter02 As New SqlParameter("@facturado", SqlDbType.Bit)
        parameter02.Value = facturado
        cmd.Parameters.Add(parameter02)

        Dim parameter1 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameter1.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(parameter1)
        Dim dev As Integer
        Try
            cmd.ExecuteNonQuery()
            dev = CInt(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        Return dev
    End Function
#End Region

    ''' <summary>
    ''' Sends a supplier and the key of one purchase order (ejercicio, centro, serie, numero) to
    ''' dbo.gestion_ActualizaLineasPedidoCompra and returns its code narrowed to Short. The Factura
    ''' and Albaran methods below use the same layout and differ only in the procedure name.
    ''' </summary>
    Public Function ActualizaProveedorLineasPedidoCompra(ByVal CadenaConexion As String, ByVal cliente As Integer, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer) As Integer
        Dim Conexion = New SqlConnection(CadenaConexion)
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = Conexion
        cmd.CommandText = "dbo.gestion_ActualizaLineasPedidoCompra"
        cmd.CommandType = CommandType.StoredProcedure
        ' The argument is named cliente but is bound to @proveedor. Because binding is by name,
        ' the procedure receives it as @proveedor, whatever the caller's variable is called.
        Dim prm01 As New SqlParameter("@proveedor", SqlDbType.Int)
        prm01.Value = cliente
        cmd.Parameters.Add(prm01)

        ' ejercicio, centro, serie and numero are the same four key fields that
        ' ActualizaMovimientoCaja binds, with the same types.
        Dim prm04 As New SqlParameter("@ejercicio", SqlDbType.Int)
        prm04.Value = ejercicio
        cmd.Parameters.Add(prm04)

        Dim prm05 As New SqlParameter("@centro", SqlDbType.Int)
        prm05.Value = centro
        cmd.Parameters.Add(prm05)

        ' Char without a Size takes its length from the string, so serie is sent with exactly the
        ' characters passed in.
        Dim prm08 As New SqlParameter("@serie", SqlDbType.Char)
        prm08.Value = serie
        cmd.Parameters.Add(prm08)

        Dim prm09 As New SqlParameter("@numero", SqlDbType.Int)
        prm09.Value = numero
        cmd.Parameters.Add(prm09)

        ' The return parameter is added last here. Because SqlClient picks it out by its
        ' ReturnValue direction, its position in the collection has no effect.
        Dim prm7 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prm7.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(prm7)
        Dim dev As Integer
        Try
            ' A procedure error surfaces here as a SqlException with no dialog, and the Finally
            ' still closes the connection.
            cmd.ExecuteNonQuery()
            ' The Int return value is narrowed with CShort before it widens back to Integer. A code
            ' outside -32768..32767 raises OverflowException instead of being returned.
            dev = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        ' For example, a code of 1 comes back as 1. A code of 40000 never reaches this line,
        ' because CShort has already thrown.
        Return dev
    End Function
    ''' <summary>
    ''' This method takes the same steps as ActualizaProveedorLineasPedidoCompra, but for
    ''' dbo.gestion_ActualizaLineasFacturaCompra. The return code is narrowed to Short in the same
    ''' way.
    ''' </summary>
    Public Function ActualizaProveedorLineasFacturaCompra(ByVal CadenaConexion As String, ByVal cliente As Integer, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer) As Integer
        Dim Conexion = New SqlConnection(CadenaConexion)
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = Conexion
        cmd.CommandText = "dbo.gestion_ActualizaLineasFacturaCompra"
        cmd.CommandType = CommandType.StoredProcedure
        ' As in the order method, cliente is sent under the name @proveedor.
        Dim prm01 As New SqlParameter("@proveedor", SqlDbType.Int)
        prm01.Value = cliente
        cmd.Parameters.Add(prm01)

        Dim prm04 As New SqlParameter("@ejercicio", SqlDbType.Int)
        prm04.Value = ejercicio
        cmd.Parameters.Add(prm04)

        Dim prm05 As New SqlParameter("@centro", SqlDbType.Int)
        prm05.Value = centro
        cmd.Parameters.Add(prm05)

        ' With no Size set, a serie of "B" goes as char(1) and "AB1" goes as char(3).
        Dim prm08 As New SqlParameter("@serie", SqlDbType.Char)
        prm08.Value = serie
        cmd.Parameters.Add(prm08)

        Dim prm09 As New SqlParameter("@numero", SqlDbType.Int)
        prm09.Value = numero
        cmd.Parameters.Add(prm09)

        Dim prm7 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prm7.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(prm7)
        Dim dev As Integer
        Try
            cmd.ExecuteNonQuery()
            ' Same CShort narrowing: only return codes in -32768..32767 come back without an
            ' OverflowException.
            dev = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        Return dev
    End Function
    ''' <summary>
    ''' These are the same steps again, for dbo.gestion_ActualizaLineasAlbaranCompra. Only the
    ''' procedure name differs from the order and invoice methods.
    ''' </summary>
    Public Function ActualizaProveedorLineasAlbaranCompra(ByVal CadenaConexion As String, ByVal cliente As Integer, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer) As Integer
        Dim Conexion = New SqlConnection(CadenaConexion)
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = Conexion
        cmd.CommandText = "dbo.gestion_ActualizaLineasAlbaranCompra"
        cmd.CommandType = CommandType.StoredProcedure
        ' cliente is sent as @proveedor here too.
        Dim prm01 As New SqlParameter("@proveedor", SqlDbType.Int)
        prm01.Value = cliente
        cmd.Parameters.Add(prm01)

        Dim prm04 As New SqlParameter("@ejercicio", SqlDbType.Int)
        prm04.Value = ejercicio
        cmd.Parameters.Add(prm04)

        Dim prm05 As New SqlParameter("@centro", SqlDbType.Int)
        prm05.Value = centro
        cmd.Parameters.Add(prm05)

        Dim prm08 As New SqlParameter("@serie", SqlDbType.Char)
        prm08.Value = serie
        cmd.Parameters.Add(prm08)

        Dim prm09 As New SqlParameter("@numero", SqlDbType.Int)
        prm09.Value = numero
        cmd.Parameters.Add(prm09)

        Dim prm7 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prm7.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(prm7)
        Dim dev As Integer
        Try
            cmd.ExecuteNonQuery()
            ' Same CShort narrowing as the other purchase-line methods.
            dev = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        Return dev
    End Function
    ''' <summary>
    ''' Sends one practica line for a course to dbo.gestion_ActualizaLineaPractica. Unlike the
    ''' purchase-line methods, it tests for DBNull before narrowing the return code to Short.
    ''' </summary>
    Public Function ActualizaLineaPractica(ByVal CadenaConexion As String, ByVal curso As Integer, ByVal idpractica As Integer, ByVal creditos As Integer, ByVal idfp As Integer, _
                                           ByVal obs As String, ByVal referencia As String) As Integer
        Dim Conexion = New SqlConnection(CadenaConexion)
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = Conexion
        cmd.CommandText = "dbo.gestion_ActualizaLineaPractica"
        cmd.CommandType = CommandType.StoredProcedure

        ' The argument curso is bound to @idcurso. Only the parameter name has to match the
        ' procedure, not the argument's name.
        Dim prm01 As New SqlParameter("@idcurso", SqlDbType.Int)
        prm01.Value = curso
        cmd.Parameters.Add(prm01)

        Dim prm04 As New SqlParameter("@idpractica", SqlDbType.Int)
        prm04.Value = idpractica
        cmd.Parameters.Add(prm04)

        ' creditos is an Integer sent as Int, so fractional credits cannot be passed through this
        ' method.
        Dim prm05 As New SqlParameter("@creditos", SqlDbType.Int)
        prm05.Value = creditos
        cmd.Parameters.Add(prm05)

        Dim prm07 As New SqlParameter("@idfp", SqlDbType.Int)
        prm07.Value = idfp
        cmd.Parameters.Add(prm07)

        ' obs and referencia go as NVarChar, with their length taken from the strings. A Nothing
        ' value for either counts as not supplied.
        Dim prm08 As New SqlParameter("@obs", SqlDbType.NVarChar)
        prm08.Value = obs
        cmd.Parameters.Add(prm08)

        Dim prm09 As New SqlParameter("@referencia", SqlDbType.NVarChar)
        prm09.Value = referencia
        cmd.Parameters.Add(prm09)

        Dim prm7 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prm7.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(prm7)
        Dim dev As Integer = 0
        Try
            ' Errors from the procedure are not caught here. They pass to the caller after the
            ' Finally has closed the connection.
            cmd.ExecuteNonQuery()
            ' When the return value comes back as DBNull the method returns 0, so a caller cannot tell
            ' that case from a procedure that returned 0. Any other value goes through CShort and must
            ' lie in -32768..32767.
            If IsDBNull(cmd.Parameters("@RETURN_VALUE").Value) = False Then dev = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        Return dev

    End Function
    ''' <summary>
    ''' Records a cash movement through dbo.gestion_ActualizaMovimientoCaja. The document key
    ''' (ejercicio, centro, serie, numero) is bound the same way as in the purchase-line methods.
    ''' </summary>
    Public Function ActualizaMovimientoCaja(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal ejercicio As Integer, ByVal centro As Integer, _
                                            ByVal serie As String, ByVal numero As Integer, ByVal idcaja As Integer, ByVal fecha As Date, ByVal idfp As Integer, _
                                            ByVal concepto As String, ByVal idagente As Integer, ByVal importe As Double, ByVal obs As String, ByVal cta As String, _
                                            ByVal nli As Integer, ByVal importeinicio As Double, ByVal importefinal As Double, ByVal idalmacen As Integer, ByVal idterminal As Integer, _
                                            ByVal idbanco As Integer, ByVal referencia As String, ByVal modo As Integer, _
                                            ByVal clipro As Integer) As Integer
        Dim Conexion = New SqlConnection(CadenaConexion)
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand
        cmd.Connection = Conexion
        cmd.CommandText = "dbo.gestion_ActualizaMovimientoCaja"
        cmd.CommandType = CommandType.StoredProcedure
        Dim parameter01 As New SqlParameter("@idcodigo", SqlDbType.Int)
        parameter01.Value = idcodigo
        cmd.Parameters.Add(parameter01)

        Dim parameter02 As New SqlParameter("@ejercicio", SqlDbType.Int)
        parameter02.Value = ejercicio
        cmd.Parameters.Add(parameter02)

        Dim parameter11b As New SqlParameter("@centro", SqlDbType.Int)
        parameter11b.Value = centro
        cmd.Parameters.Add(parameter11b)

        ' serie is a Char parameter without a Size, so its length follows the string passed in.
        Dim parameter12b As New SqlParameter("@serie", SqlDbType.Char)
        parameter12b.Value = serie
        cmd.Parameters.Add(parameter12b)

        Dim parameter13b As New SqlParameter("@numero", SqlDbType.Int)
        parameter13b.Value = numero
        cmd.Parameters.Add(parameter13b)

        Dim parameter14b As New SqlParameter("@idcaja", SqlDbType.Int)
        parameter14b.Value = idcaja
        cmd.Parameters.Add(parameter14b)

        ' fecha is subject to the DateTime range and rounding, so an unset Date is rejected.
        Dim parameter15b As New SqlParameter("@fecha", SqlDbType.DateTime)
        parameter15b.Value = fecha
        cmd.Parameters.Add(parameter15b)

        ' idfp is bound as a plain Int, the same way as in ActualizaLineaPractica.
        Dim parameter16b As New SqlParameter("@idfp", SqlDbType.Int)
        parameter16b.Value = idfp
        cmd.Parameters.Add(parameter16b)

        ' concepto, obs, cta and referencia are all NVarChar with no Size. Each goes with the
        ' length of the string passed in, and a Nothing value counts as not supplied.
        Dim parameter17b As New SqlParameter("@concepto", SqlDbType.NVarChar)
        parameter17b.Value = concepto
        cmd.Parameters.Add(parameter17b)

        Dim parameter18b As New SqlParameter("@idagente", SqlDbType.Int)
        parameter18b.Value = idagente
        cmd.Parameters.Add(parameter18b)

        ' importe, importeinicio and importefinal are Doubles bound as Money, so only four decimal
        ' places reach the procedure: 10.12345 arrives as about 10.1235 or 10.1234, never with a
        ' fifth decimal.
        Dim parameter02b As New SqlParameter("@importe", SqlDbType.Money)
        parameter02b.Value = importe
        cmd.Parameters.Add(parameter02b)

        Dim parameter03b As New SqlParameter("@obs", SqlDbType.NVarChar)
        parameter03b.Value = obs
        cmd.Parameters.Add(parameter03b)

        Dim parameter04b As New SqlParameter("@cta", SqlDbType.NVarChar)
        parameter04b.Value = cta
        cmd.Parameters.Add(parameter04b)

        Dim parameter05b As New SqlParameter("@nli", SqlDbType.Int)
        parameter05b.Value = nli
        cmd.Parameters.Add(parameter05b)

        ' importeinicio and importefinal are rounded to four decimals separately from importe. For
        ' example, 50.00004 arrives as 50.0000.
        Dim parameter06b As New SqlParameter("@importeinicio", SqlDbType.Money)
        parameter06b.Value = importeinicio
        cmd.Parameters.Add(parameter06b)

        Dim parameter07b As New SqlParameter("@importefinal", SqlDbType.Money)
        parameter07b.Value = importefinal
        cmd.Parameters.Add(parameter07b)

        Dim parameter08b As New SqlParameter("@idalmacen", SqlDbType.Int)
        parameter08b.Value = idalmacen
        cmd.Parameters.Add(parameter08b)

        Dim parameter09b As New SqlParameter("@idterminal", SqlDbType.Int)
        parameter09b.Value = idterminal
        cmd.Parameters.Add(parameter09b)

        Dim parameter11 As New SqlParameter("@idbanco", SqlDbType.Int)
        parameter11.Value = idbanco
        cmd.Parameters.Add(parameter11)

        Dim parameter12 As New SqlParameter("@referencia", SqlDbType.NVarChar)
        parameter12.Value = referencia
        cmd.Parameters.Add(parameter12)

        ' modo is a plain Int. Which values it accepts, and what each one does, is up to the
        ' procedure.
        Dim parameter14 As New SqlParameter("@modo", SqlDbType.Int)
        parameter14.Value = modo
        cmd.Parameters.Add(parameter14)

        Dim parameter15 As New SqlParameter("@clipro", SqlDbType.Int)
        parameter15.Value = clipro
        cmd.Parameters.Add(parameter15)

        Dim parameter6b As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameter6b.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(parameter6b)
        Dim dev As Integer = 0
        Try
            ' If ExecuteNonQuery throws, the return parameter is never read, and the caller gets
            ' the exception instead of a code.
            cmd.ExecuteNonQuery()
            ' As in ActualizaLineaPractica, DBNull yields 0 and other codes must fit in a Short.
            If IsDBNull(cmd.Parameters("@RETURN_VALUE").Value) = False Then dev = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        ' The value returned always lies in -32768..32767, because it either stayed 0 or came
        ' through CShort.
        Return dev
    End Function


End Class
End Namespace
