' Wraps a series of single-value lookups against SQL Server stored procedures, grouped under the
' Datos namespace. Every function follows the same steps: build a new SqlConnection from the
' connection string Cadena, open it, configure one stored-procedure command, run it with
' ExecuteNonQuery, read one scalar, and close the connection in a Finally block. The scalar comes
' either from the procedure's return value or from an InputOutput parameter. Most of the
' output-parameter readers map DBNull to 0 or to an empty string. No state is shared between
' calls, so the functions can be called in any order. An open failure is shown through a Windows
' Forms MessageBox, so these calls assume a UI context.
Namespace Datos
Partial Public Class Existe

    ''' <summary>
    ''' Returns the integer return code of gestion_LeeIdCertificado for the given Nombre. Callers
    ''' receive whatever code the procedure returns; there is no mapping of its own here.
    ''' </summary>
    Public Function LeeIdCertificado(ByVal Cadena As String, ByVal Nombre As String) As Integer
        ' The constructor parses Cadena, so a malformed connection string throws before the Try
        ' and skips the message box.
        Dim CONN As SqlClient.SqlConnection = New SqlClient.SqlConnection(Cadena)
        Try
            ' A failure to open is shown in a message box and then passed on to the caller.
            If CONN.State <> ConnectionState.Open Then CONN.Open()
        Catch ex As SqlClient.SqlException
            ' Only SqlException is caught here. Other exceptions from Open, such as
            ' InvalidOperationException, reach the caller without a message.
            MessageBox.Show(ex.Message)
            ' A bare Throw rethrows the same exception with its original stack trace, so callers
            ' still see the real failure point.
            Throw
        End Try
        Dim CMD As New SqlClient.SqlCommand
        CMD.Connection = CONN
        CMD.CommandText = "dbo.gestion_LeeIdCertificado"
        ' With CommandType.StoredProcedure, SqlClient binds parameters by name, so each parameter
        ' string must match the procedure's own parameter name exactly.
        CMD.CommandType = CommandType.StoredProcedure
        ' No Size is given, so the input size is inferred from the length of Nombre.
        Dim prmNombre As New SqlClient.SqlParameter("@Nombre", SqlDbType.NVarChar)
        prmNombre.Value = Nombre
        CMD.Parameters.Add(prmNombre)

        ' SqlClient finds the return slot by its ReturnValue direction rather than by its name.
        ' The name only serves the lookup after execution.
        Dim prmReturn As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        prmReturn.Direction = ParameterDirection.ReturnValue
        CMD.Parameters.Add(prmReturn)

        Try
            ' ExecuteNonQuery completes the call and leaves no open reader, so the return and
            ' output values can be read immediately afterwards.
            CMD.ExecuteNonQuery()
            ' Assigning the Object Value to the Integer result relies on implicit conversion,
            ' which needs Option Strict Off. The Decimal value becomes an Integer here.
            LeeIdCertificado = CMD.Parameters("@RETURN_VALUE").Value
        Finally
            ' Runs whether the execute or the read succeeds or throws, so the connection opened
            ' above is released on both paths.
            CONN.Close()
        End Try
    End Function

    ''' <summary>
    ''' Sends Tipo, Cliente and buque to gestion_LeeClienteEmbarcacion and returns its integer
    ''' return code.
    ''' </summary>
    Public Function LeeClienteEmbarcacion(ByVal Cadena As String, ByVal Tipo As Short, ByVal Cliente As Integer, ByVal buque As Integer) As Integer
        Dim CONN As SqlClient.SqlConnection = New SqlClient.SqlConnection(Cadena)
        Try
            If CONN.State <> ConnectionState.Open Then CONN.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim CMD As New SqlClient.SqlCommand
        CMD.Connection = CONN
        CMD.CommandText = "dbo.gestion_LeeClienteEmbarcacion"
        CMD.CommandType = CommandType.StoredProcedure
        ' Tipo arrives as Short but is sent as Int, which is a widening step, so no value is lost.
        Dim prmTipo As New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        prmTipo.Value = Tipo
        CMD.Parameters.Add(prmTipo)
        Dim prmCliente As New SqlClient.SqlParameter("@idcliente", SqlDbType.Int)
        prmCliente.Value = Cliente
        CMD.Parameters.Add(prmCliente)
        Dim prmbuque As New SqlClient.SqlParameter("@buque", SqlDbType.Int)
        prmbuque.Value = buque
        CMD.Parameters.Add(prmbuque)

        ' This return slot is typed Int, while LeeIdCertificado declares its return slot as
        ' Decimal.
        Dim prmReturn As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmReturn.Direction = ParameterDirection.ReturnValue
        CMD.Parameters.Add(prmReturn)

        Try
            CMD.ExecuteNonQuery()
            LeeClienteEmbarcacion = CMD.Parameters("@RETURN_VALUE").Value
        Finally
            CONN.Close()
        End Try
    End Function

    ''' <summary>
    ''' Reads a text name for Codigo. It uses an InputOutput parameter because a T-SQL RETURN can
    ''' carry only an integer.
    ''' </summary>
    Public Function LeeClasificacion(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim CONN As SqlClient.SqlConnection = New SqlClient.SqlConnection(Cadena)
        Try
            If CONN.State <> ConnectionState.Open Then CONN.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim CMD As New SqlClient.SqlCommand
        CMD.Connection = CONN
        CMD.CommandText = "dbo.gestion_LeeClasificacion"
        CMD.CommandType = CommandType.StoredProcedure
        Dim prmCodigo As New SqlClient.SqlParameter("@Codigo", SqlDbType.Int)
        prmCodigo.Value = Codigo
        CMD.Parameters.Add(prmCodigo)
        Dim prmNombre As New SqlClient.SqlParameter("@Nombre", SqlDbType.NVarChar)
        ' The output buffer size is inferred from the initial value, so Space(255) reserves 255
        ' characters. A 300-character name would come back cut to 255.
        prmNombre.Value = Space(255)
        ' Because the direction is InputOutput, the 255 spaces are also sent in. If the procedure
        ' leaves @Nombre unassigned, that padding is returned instead of DBNull.
        prmNombre.Direction = ParameterDirection.InputOutput
        CMD.Parameters.Add(prmNombre)

        Try
            CMD.ExecuteNonQuery()

            ' DBNull becomes an empty string, so callers can handle "not found" without testing
            ' for DBNull.
            If IsDBNull(CMD.Parameters("@Nombre").Value) Then
                LeeClasificacion = ""
            Else
                LeeClasificacion = CMD.Parameters("@Nombre").Value
            End If
        Finally
            CONN.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as LeeClasificacion, against gestion_LeeMarcaEquipoRadio. The name is limited
    ''' to the 255 characters reserved below.
    ''' </summary>
    Public Function LeeMarcaEquipoRadio(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim CONN As SqlClient.SqlConnection = New SqlClient.SqlConnection(Cadena)
        Try
            If CONN.State <> ConnectionState.Open Then CONN.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim CMD As New SqlClient.SqlCommand
        CMD.Connection = CONN
        CMD.CommandText = "dbo.gestion_LeeMarcaEquipoRadio"
        CMD.CommandType = CommandType.StoredProcedure
        Dim prmCodigo As New SqlClient.SqlParameter("@Codigo", SqlDbType.Int)
        prmCodigo.Value = Codigo
        CMD.Parameters.Add(prmCodigo)
        Dim prmNombre As New SqlClient.SqlParameter("@Nombre", SqlDbType.NVarChar)
        ' The padding sets the output buffer length; shortening it shortens the longest name that
        ' can be returned.
        prmNombre.Value = Space(255)
        prmNombre.Direction = ParameterDirection.InputOutput
        CMD.Parameters.Add(prmNombre)

        Try
            CMD.ExecuteNonQuery()

            ' A null name from the procedure is returned as "".
            If IsDBNull(CMD.Parameters("@Nombre").Value) Then
                LeeMarcaEquipoRadio = ""
            Else
                LeeMarcaEquipoRadio = CMD.Parameters("@Nombre").Value
            End If
        Finally
            CONN.Close()
        End Try
    End Function

    Public Function LeeModeloEquipoRadio(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim CONN As SqlClient.SqlConnection = New SqlClient.SqlConnection(Cadena)
        Try
            If CONN.State <> ConnectionState.Open Then CONN.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim CMD As New SqlClient.SqlCommand
        CMD.Connection = CONN
        CMD.CommandText = "dbo.gestion_LeeModeloEquipoRadio"
        CMD.CommandType = CommandType.StoredProcedure
        Dim prmCodigo As New SqlClient.SqlParameter("@Codigo", SqlDbType.Int)
        prmCodigo.Value = Codigo
        CMD.Parameters.Add(prmCodigo)
        Dim prmNombre As New SqlClient.SqlParameter("@Nombre", SqlDbType.NVarChar)
        ' 255 spaces size the output buffer, as in the other name readers.
        prmNombre.Value = Space(255)
        prmNombre.Direction = ParameterDirection.InputOutput
        CMD.Parameters.Add(prmNombre)

        Try
            CMD.ExecuteNonQuery()

            ' DBNull is mapped to "" before returning.
            If IsDBNull(CMD.Parameters("@Nombre").Value) Then
                LeeModeloEquipoRadio = ""
            Else
                LeeModeloEquipoRadio = CMD.Parameters("@Nombre").Value
            End If
        Finally
            CONN.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as LeeClasificacion, for gestion_LeeTipoEquipoRadio. The result is a name of up
    ''' to 255 characters, or "" when null.
    ''' </summary>
    Public Function LeeTipoEquipoRadio(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim CONN As SqlClient.SqlConnection = New SqlClient.SqlConnection(Cadena)
        Try
            If CONN.State <> ConnectionState.Open Then CONN.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim CMD As New SqlClient.SqlCommand
        CMD.Connection = CONN
        CMD.CommandText = "dbo.gestion_LeeTipoEquipoRadio"
        CMD.CommandType = CommandType.StoredProcedure
        Dim prmCodigo As New SqlClient.SqlParameter("@Codigo", SqlDbType.Int)
        prmCodigo.Value = Codigo
        CMD.Parameters.Add(prmCodigo)
        Dim prmNombre As New SqlClient.SqlParameter("@Nombre", SqlDbType.NVarChar)
        ' The output buffer is sized from this 255-space value.
        prmNombre.Value = Space(255)
        prmNombre.Direction = ParameterDirection.InputOutput
        CMD.Parameters.Add(prmNombre)

        Try
            CMD.ExecuteNonQuery()

            If IsDBNull(CMD.Parameters("@Nombre").Value) Then
                LeeTipoEquipoRadio = ""
            Else
                LeeTipoEquipoRadio = CMD.Parameters("@Nombre").Value
            End If
        Finally
            CONN.Close()
        End Try
    End Function

    ''' <summary>
    ''' Sends Tipo and Embarcacion to gestion_LeeEmbarcacionSolicitud and returns the integer return
    ''' code.
    ''' </summary>
    Public Function LeeEmbarcacionSolicitud(ByVal Cadena As String, ByVal Tipo As Integer, ByVal Embarcacion As Integer) As Integer
        Dim CONN As SqlClient.SqlConnection = New SqlClient.SqlConnection(Cadena)
        Try
            If CONN.State <> ConnectionState.Open Then CONN.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim CMD As New SqlClient.SqlCommand
        CMD.Connection = CONN
        CMD.CommandText = "dbo.gestion_LeeEmbarcacionSolicitud"
        CMD.CommandType = CommandType.StoredProcedure
        Dim prmTipo As New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        prmTipo.Value = Tipo
        CMD.Parameters.Add(prmTipo)
        Dim prmEmbarcacion As New SqlClient.SqlParameter("@Embarcacion", SqlDbType.Int)
        prmEmbarcacion.Value = Embarcacion
        CMD.Parameters.Add(prmEmbarcacion)
        ' The return value is typed Int and read after execution by its name.
        Dim prmReturn As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmReturn.Direction = ParameterDirection.ReturnValue
        CMD.Parameters.Add(prmReturn)

        Try
            CMD.ExecuteNonQuery()
            ' CInt keeps the full Integer range of the return value.
            LeeEmbarcacionSolicitud = CInt(CMD.Parameters("@RETURN_VALUE").Value)
        Finally
            CONN.Close()
        End Try
    End Function

    Public Function LeeEmbarcacionTipoSolicitud(ByVal Cadena As String, ByVal Embarcacion As Integer) As Integer
        'Leer el Tipo de Solicitur de una determinada Embarcacion
        Dim CONN As SqlClient.SqlConnection = New SqlClient.SqlConnection(Cadena)
        Try
            If CONN.State <> ConnectionState.Open Then CONN.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim CMD As New SqlClient.SqlCommand
        CMD.Connection = CONN
        CMD.CommandText = "dbo.gestion_LeeEmbarcacionTipoSolicitud"
        CMD.CommandType = CommandType.StoredProcedure
        ' The .NET variable is called prmEmbarcacion, but the procedure receives it as @idbuque.
        ' The string must keep matching the procedure's parameter name.
        Dim prmEmbarcacion As New SqlClient.SqlParameter("@idbuque", SqlDbType.Int)
        prmEmbarcacion.Value = Embarcacion
        CMD.Parameters.Add(prmEmbarcacion)
        Dim prmTipo As New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        ' No input value is set. The parameter is used to carry the procedure's result back.
        prmTipo.Direction = ParameterDirection.InputOutput
        CMD.Parameters.Add(prmTipo)

        Try
            CMD.ExecuteNonQuery()
            ' The result is preset to 0, so a null @Tipo yields 0. A stored 0 and a missing value
            ' therefore look the same to callers.
            LeeEmbarcacionTipoSolicitud = 0
            If Not IsDBNull(CMD.Parameters("@Tipo").Value) Then LeeEmbarcacionTipoSolicitud = CMD.Parameters("@Tipo").Value
        Finally
            CONN.Close()
        End Try
    End Function

    Public Function LeeExpedienteEmbarcacionTipoSolicitud(ByVal Cadena As String, ByVal Embarcacion As Integer, ByVal TipoSolicitud As Integer) As Integer
        'Leer el expediente para una determinada Embarcacion y Solicitud
        Dim CONN As SqlClient.SqlConnection = New SqlClient.SqlConnection(Cadena)
        Try
            If CONN.State <> ConnectionState.Open Then CONN.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim CMD As New SqlClient.SqlCommand
        CMD.Connection = CONN
        CMD.CommandText = "dbo.gestion_LeeExpedienteEmbarcacionTipoSolicitud"
        CMD.CommandType = CommandType.StoredProcedure
        Dim prmEmbarcacion As New SqlClient.SqlParameter("@idbuque", SqlDbType.Int)
        prmEmbarcacion.Value = Embarcacion
        CMD.Parameters.Add(prmEmbarcacion)
        Dim prmTipo As New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        prmTipo.Value = TipoSolicitud
        CMD.Parameters.Add(prmTipo)
        Dim prmExpediente As New SqlClient.SqlParameter("@Expediente", SqlDbType.Int)
        ' @Expediente has no input value and serves only to carry the result back.
        prmExpediente.Direction = ParameterDirection.InputOutput
        CMD.Parameters.Add(prmExpediente)

        Try
            CMD.ExecuteNonQuery()
            ' Preset to 0, so a DBNull @Expediente returns 0 instead of throwing on conversion.
            LeeExpedienteEmbarcacionTipoSolicitud = 0
            If Not IsDBNull(CMD.Parameters("@Expediente").Value) Then LeeExpedienteEmbarcacionTipoSolicitud = CMD.Parameters("@Expediente").Value
        Finally
            CONN.Close()
        End Try
    End Function

    Public Function LeeTerminalDefecto(ByVal Cadena As String) As Integer
        Dim CONN As SqlClient.SqlConnection = New SqlClient.SqlConnection(Cadena)
        Try
            If CONN.State <> ConnectionState.Open Then CONN.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim CMD As New SqlClient.SqlCommand
        CMD.Connection = CONN
        CMD.CommandText = "dbo.gestion_LeeTerminalDefecto"
        CMD.CommandType = CommandType.StoredProcedure
        Dim prmTerminal As New SqlClient.SqlParameter("@terminal", SqlDbType.Int)
        ' No initial value is set; the procedure is expected to write into @terminal.
        prmTerminal.Direction = ParameterDirection.InputOutput
        CMD.Parameters.Add(prmTerminal)

        Try
            CMD.ExecuteNonQuery()
            ' Defaults to 0, so a null @terminal is reported as 0.
            LeeTerminalDefecto = 0
            If Not IsDBNull(CMD.Parameters("@terminal").Value) Then LeeTerminalDefecto = CMD.Parameters("@terminal").Value
        Finally
            CONN.Close()
        End Try
    End Function

    Public Function LeeGrupoTrabajador(ByVal Cadena As String, ByVal Usuario As Integer) As Integer
        'Leer el id del grupo del trabajador
        Dim CONN As SqlClient.SqlConnection = New SqlClient.SqlConnection(Cadena)
        Try
            If CONN.State <> ConnectionState.Open Then CONN.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim CMD As New SqlClient.SqlCommand
        CMD.Connection = CONN
        CMD.CommandText = "dbo.gestion_LeeGrupoTrabajador"
        CMD.CommandType = CommandType.StoredProcedure
        Dim prmUsuario As New SqlClient.SqlParameter("@idUsuario", SqlDbType.Int)
        prmUsuario.Value = Usuario
        CMD.Parameters.Add(prmUsuario)
        Dim prmGrupo As New SqlClient.SqlParameter("@idgrupo", SqlDbType.Int)
        prmGrupo.Direction = ParameterDirection.InputOutput
        CMD.Parameters.Add(prmGrupo)

        Try
            CMD.ExecuteNonQuery()
            ' A null @idgrupo gives 0, the same value the caller would get for a stored 0.
            LeeGrupoTrabajador = 0
            If Not IsDBNull(CMD.Parameters("@idgrupo").Value) Then LeeGrupoTrabajador = CMD.Parameters("@idgrupo").Value
        Finally
            CONN.Close()
        End Try
    End Function

    Public Function ExisteTrabajador(ByVal Cadena As String, ByVal Password As String) As Integer
        'Existe el trabajador
        Dim CONN As SqlClient.SqlConnection = New SqlClient.SqlConnection(Cadena)
        Try
            If CONN.State <> ConnectionState.Open Then CONN.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim CMD As New SqlClient.SqlCommand
        CMD.Connection = CONN
        CMD.CommandText = "dbo.gestion_LeeTrabajador"
        CMD.CommandType = CommandType.StoredProcedure
        ' The parameter size is inferred from the length of Password.
        Dim prmPassword As New SqlClient.SqlParameter("@Password", SqlDbType.NVarChar)
        prmPassword.Value = Password
        CMD.Parameters.Add(prmPassword)
        Dim prmTrabajador As New SqlClient.SqlParameter("@Codigo", SqlDbType.Int)
        prmTrabajador.Direction = ParameterDirection.InputOutput
        CMD.Parameters.Add(prmTrabajador)

        Try
            CMD.ExecuteNonQuery()
            ExisteTrabajador = 0
            ' Callers get the raw @Codigo value; any meaning of 0 or non-zero is left to them.
            If Not IsDBNull(CMD.Parameters("@Codigo").Value) Then ExisteTrabajador = CMD.Parameters("@Codigo").Value
        Finally
            CONN.Close()
        End Try
    End Function

    ''' <summary>
    ''' Calls ges_LeeAccesoTrabajador, whose prefix differs from the gestion_ procedures above. It
    ''' passes user, application and option, and returns the procedure's return code.
    ''' </summary>
    Public Function LeeAccesoTrabajador(ByVal Cadena As String, ByVal Usuario As Integer, ByVal Aplicacion As Integer, ByVal Opcion As String) As Integer
        Dim CONN As SqlClient.SqlConnection = New SqlClient.SqlConnection(Cadena)
        Try
            If CONN.State <> ConnectionState.Open Then CONN.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim CMD As New SqlClient.SqlCommand
        CMD.Connection = CONN
        CMD.CommandText = "dbo.ges_LeeAccesoTrabajador"
        CMD.CommandType = CommandType.StoredProcedure
        Dim prmUsuario As New SqlClient.SqlParameter("@idUsuario", SqlDbType.Int)
        prmUsuario.Value = Usuario
        CMD.Parameters.Add(prmUsuario)
        Dim prmAplicacion As New SqlClient.SqlParameter("@idAplicacion", SqlDbType.Int)
        prmAplicacion.Value = Aplicacion
        CMD.Parameters.Add(prmAplicacion)
        ' SqlDbType.Char is fixed-length, and its size is taken from the length of the Opcion
        ' string.
        Dim prmOpcion As New SqlClient.SqlParameter("@Opcion", SqlDbType.Char)
        prmOpcion.Value = Opcion
        CMD.Parameters.Add(prmOpcion)

        ' Declared as Decimal, like the return slot in LeeIdCertificado.
        Dim prmReturn As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        prmReturn.Direction = ParameterDirection.ReturnValue
        CMD.Parameters.Add(prmReturn)

        Try
            CMD.ExecuteNonQuery()
            ' The return value goes through CShort first and is then widened to the Integer
            ' result.
            LeeAccesoTrabajador = CShort(CMD.Parameters("@RETURN_VALUE").Value)
        Finally
            CONN.Close()
        End Try
    End Function

    Public Function LeeImporteESMovimientoCaja(ByVal Cadena As String, ByVal DFecha As Date, ByVal HFecha As Date, ByVal Tipo As Integer) As Double
        'Leer el importe de los movimientos de entradas o salidas de caja registrados como tales
        'Parametros:
        '@tipo		1->Entradas	2->Salidas
        '@DFecha	Fecha inicial
        '@HFecha	Fecha final
        '@Importe	Importe de las entradas/salidas
        Dim CONN As SqlClient.SqlConnection = New SqlClient.SqlConnection(Cadena)
        Try
            If CONN.State <> ConnectionState.Open Then CONN.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim CMD As New SqlClient.SqlCommand
        CMD.Connection = CONN
        CMD.CommandText = "dbo.gestion_ImporteESMovimientoCaja"
        CMD.CommandType = CommandType.StoredProcedure

        Dim prmTipo As New SqlClient.SqlParameter("@tipo", SqlDbType.Int)
        prmTipo.Value = Tipo
        CMD.Parameters.Add(prmTipo)
        ' The Date values are sent with their time part. Whether the range includes the end date
        ' is decided by the procedure.
        Dim prmDFecha As New SqlClient.SqlParameter("@DFecha", SqlDbType.DateTime)
        prmDFecha.Value = DFecha
        CMD.Parameters.Add(prmDFecha)
        Dim prmHFecha As New SqlClient.SqlParameter("@HFecha", SqlDbType.DateTime)
        prmHFecha.Value = HFecha
        CMD.Parameters.Add(prmHFecha)
        ' Starts at 0 and is sent in as well, so if the procedure leaves @Importe unassigned, 0
        ' comes back rather than DBNull.
        Dim prmTraslado As New SqlClient.SqlParameter("@Importe", SqlDbType.Money)
        prmTraslado.Value = 0
        prmTraslado.Direction = ParameterDirection.InputOutput
        CMD.Parameters.Add(prmTraslado)
        Dim prmReturn As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmReturn.Direction = ParameterDirection.ReturnValue
        CMD.Parameters.Add(prmReturn)

        Try
            CMD.ExecuteNonQuery()
            LeeImporteESMovimientoCaja = 0.0 'el importe
            ' Money arrives as Decimal and is converted implicitly to Double. For example, 1234.56
            ' comes back as the nearest Double to 1234.56.
            If Not IsDBNull(CMD.Parameters("@Importe").Value) Then LeeImporteESMovimientoCaja = CMD.Parameters("@Importe").Value
        Finally
            CONN.Close()
        End Try
    End Function

    Public Function LeeLonjitudCtaCEjercicio(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Digitos As Integer) As Integer
        'Leer la lognitud de los digitos de cuenta contable de un ejercicio y centro
        Dim CONN As SqlClient.SqlConnection = New SqlClient.SqlConnection(Cadena)
        Try
            If CONN.State <> ConnectionState.Open Then CONN.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim CMD As New SqlClient.SqlCommand
        CMD.Connection = CONN
        CMD.CommandText = "dbo.gestion_LeeLonjitudCtaCEjercicio"
        CMD.CommandType = CommandType.StoredProcedure
        Dim prmEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEjercicio.Value = Ejercicio
        CMD.Parameters.Add(prmEjercicio)
        Dim prmCentro As New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        prmCentro.Value = Centro
        CMD.Parameters.Add(prmCentro)
        Dim prmDigitos As New SqlClient.SqlParameter("@Digitos", SqlDbType.Int)
        ' The value 0 is what goes in. The Digitos argument of this function is not used to fill
        ' it.
        prmDigitos.Value = 0
        prmDigitos.Direction = ParameterDirection.InputOutput
        CMD.Parameters.Add(prmDigitos)
        Dim prmReturn As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmReturn.Direction = ParameterDirection.ReturnValue
        CMD.Parameters.Add(prmReturn)

        Try
            CMD.ExecuteNonQuery()
            LeeLonjitudCtaCEjercicio = 0
            ' 0 is the fallback when @Digitos comes back null.
            If Not IsDBNull(CMD.Parameters("@Digitos").Value) Then LeeLonjitudCtaCEjercicio = CMD.Parameters("@Digitos").Value
        Finally
            CONN.Close()
        End Try
    End Function

    Public Function LeeImagenTrabajador(ByVal Cadena As String, ByVal Trabajador As Integer) As String
        'Leer la Imagen del trabajador
        Dim CONN As SqlClient.SqlConnection = New SqlClient.SqlConnection(Cadena)
        Try
            If CONN.State <> ConnectionState.Open Then CONN.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim CMD As New SqlClient.SqlCommand
        CMD.Connection = CONN
        CMD.CommandText = "dbo.gestion_LeeImagenTrabajador"
        CMD.CommandType = CommandType.StoredProcedure
        Dim prmTrabajador As New SqlClient.SqlParameter("@Codigo", SqlDbType.Int)
        prmTrabajador.Value = Trabajador
        CMD.Parameters.Add(prmTrabajador)
        Dim prmImagen As New SqlClient.SqlParameter("@Imagen", SqlDbType.NVarChar)
        ' Space(255) sizes the output buffer, so longer values would be truncated to 255
        ' characters.
        prmImagen.Value = Space(255)
        prmImagen.Direction = ParameterDirection.InputOutput
        CMD.Parameters.Add(prmImagen)

        Try
            CMD.ExecuteNonQuery()
            ' The result is set to "" before the null test, so the early exit below returns an
            ' empty string.
            LeeImagenTrabajador = ""
            ' Exit Function inside a Try still runs the Finally block, so the connection is closed
            ' on this path too.
            If IsDBNull(CMD.Parameters("@Imagen").Value) Then Exit Function
            LeeImagenTrabajador = CMD.Parameters("@Imagen").Value
        Finally
            CONN.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns the return code of gestion_LeeApertura for the given date, falling back to 0 if it
    ''' is null.
    ''' </summary>
    Public Function LeeApertura(ByVal Cadena As String, ByVal Fecha As Date) As Integer
        'leer si hay una apertura en la  fecha indicada
        Dim CONN As SqlClient.SqlConnection = New SqlClient.SqlConnection(Cadena)
        Try
            If CONN.State <> ConnectionState.Open Then CONN.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim CMD As New SqlClient.SqlCommand
        CMD.Connection = CONN
        CMD.CommandText = "dbo.gestion_LeeApertura"
        CMD.CommandType = CommandType.StoredProcedure

        ' The Date is passed with its time part to @fechaapertura; any comparison by day alone
        ' happens in the procedure.
        Dim prmFecha As New SqlClient.SqlParameter("@fechaapertura", SqlDbType.DateTime)
        prmFecha.Value = Fecha
        CMD.Parameters.Add(prmFecha)
        Dim prmReturn As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmReturn.Direction = ParameterDirection.ReturnValue
        CMD.Parameters.Add(prmReturn)

        Try
            CMD.ExecuteNonQuery()
            ' The 0 default is what a null return value leaves behind when the function exits
            ' below.
            LeeApertura = 0
            If IsDBNull(CMD.Parameters("@RETURN_VALUE").Value) Then
                ' Leaving here still runs Finally and closes the connection.
                Exit Function
            Else
                LeeApertura = CMD.Parameters("@RETURN_VALUE").Value
            End If
        Finally
            CONN.Close()
        End Try
    End Function

End Class
End Namespace
