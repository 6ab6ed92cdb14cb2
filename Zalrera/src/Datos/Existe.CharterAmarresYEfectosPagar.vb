Namespace Datos
Partial Public Class Existe

    Public Function LeeEPuertoBaseBarco(ByVal CadenaConexion As String, ByVal Barco As Integer) As Integer
        ' The constructor sits outside the Try, so a malformed connection string raises its
        ' exception straight to the caller with no message box. Only a SqlException from Open is
        ' caught and shown.
        Dim cn As New SqlClient.SqlConnection(CadenaConexion)
        Try
            ' cn was created on the line above, so it is always closed here and Open always runs.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch sEx As SqlClient.SqlException
            ' A failed Open is shown in a message box and then rethrown to the caller.
            MessageBox.Show(sEx.Message)
            Throw
        End Try


        ' Everything from here runs only after Open succeeded. Errors raised later, including
        ' errors from the procedure, are not shown in a message box and reach the caller directly.
        Dim SqlCom As New SqlClient.SqlCommand
        SqlCom.Connection = cn
        SqlCom.CommandText = "dbo.gestion_LeePuertoBaseBarco"
        SqlCom.CommandType = CommandType.StoredProcedure

        Dim pbarco As New SqlClient.SqlParameter("@barco", SqlDbType.Int)
        pbarco.Value = Barco
        SqlCom.Parameters.Add(pbarco)
        Dim pPuerto As New SqlClient.SqlParameter("@Puerto", SqlDbType.Int)
        ' @Puerto is given no Value here. Only what the procedure leaves in it after execution is
        ' read back.
        pPuerto.Direction = ParameterDirection.InputOutput
        SqlCom.Parameters.Add(pPuerto)
        Dim PReturn As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PReturn.Direction = ParameterDirection.ReturnValue
        SqlCom.Parameters.Add(PReturn)
        Try
            ' ExecuteNonQuery fills the output parameters when the procedure finishes. If it
            ' throws, the Finally still disposes the command and closes the connection before the
            ' exception propagates. For example, if the procedure sets @Puerto to 7, the function
            ' returns 7.
            SqlCom.ExecuteNonQuery()
            LeeEPuertoBaseBarco = 0
            ' A NULL @Puerto maps to 0, so 0 also stands for "no value set". Any other value is
            ' converted implicitly to Integer.
            If Not IsDBNull(SqlCom.Parameters("@Puerto").Value) Then LeeEPuertoBaseBarco = SqlCom.Parameters("@Puerto").Value
        Finally
            SqlCom.Dispose()
            cn.Close()
        End Try
    End Function

    Public Function LeeEstadoCharter(ByVal CadenaConexion As String, ByVal Reserva As Integer) As Integer
        Dim cn As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch sEx As SqlClient.SqlException
            MessageBox.Show(sEx.Message)
            Throw
        End Try


        Dim SqlCom As New SqlClient.SqlCommand
        SqlCom.Connection = cn
        SqlCom.CommandText = "dbo.gestion_LeeEstadoCharter"
        SqlCom.CommandType = CommandType.StoredProcedure

        ' Reserva is the only input. With CommandType.StoredProcedure it is matched to the
        ' procedure's @Reserva by name.
        Dim pReserva As New SqlClient.SqlParameter("@Reserva", SqlDbType.Int)
        pReserva.Value = Reserva
        SqlCom.Parameters.Add(pReserva)
        Dim pEstado As New SqlClient.SqlParameter("@Estado", SqlDbType.Int)
        pEstado.Direction = ParameterDirection.InputOutput
        SqlCom.Parameters.Add(pEstado)
        Dim PReturn As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PReturn.Direction = ParameterDirection.ReturnValue
        SqlCom.Parameters.Add(PReturn)
        Try
            SqlCom.ExecuteNonQuery()
            LeeEstadoCharter = 0
            ' Traced: if @Estado comes back as NULL, the 0 set on the line above stays; if it
            ' comes back as 4, the function returns 4.
            If Not IsDBNull(SqlCom.Parameters("@Estado").Value) Then LeeEstadoCharter = SqlCom.Parameters("@Estado").Value
        Finally
            SqlCom.Dispose()
            cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Reads a state for one day and one boat from dbo.gestion_LeeEstadoDiaCharter. It has three
    ''' possible outcomes: the procedure's state, or -1 when the procedure returns NULL, or an
    ''' exception.
    ''' </summary>
    Public Function LeeEstadoDiaCharter(ByVal CadenaConexion As String, ByVal Dia As Date, ByVal Barco As Integer) As Integer
        Dim cn As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch sEx As SqlClient.SqlException
            MessageBox.Show(sEx.Message)
            Throw
        End Try

        Dim SqlCom As New SqlClient.SqlCommand
        SqlCom.Connection = cn
        SqlCom.CommandText = "dbo.gestion_LeeEstadoDiaCharter"
        SqlCom.CommandType = CommandType.StoredProcedure

        ' Dia is sent with its time of day. SQL datetime keeps it rounded to about a
        ' three-hundredth of a second, so the procedure sees any time portion the caller left in
        ' Dia.
        Dim pDia As New SqlClient.SqlParameter("@Dia", SqlDbType.DateTime)
        ' SQL datetime starts in 1753. A Dia left at the Date default of year 1 is out of range,
        ' and the call throws before the procedure runs.
        pDia.Value = Dia
        SqlCom.Parameters.Add(pDia)

        ' Barco is added after Dia. Order in the collection does not matter, because parameters
        ' are bound by name.
        Dim pBarco As New SqlClient.SqlParameter("@Barco", SqlDbType.Int)
        pBarco.Value = Barco
        SqlCom.Parameters.Add(pBarco)

        Dim pEstado As New SqlClient.SqlParameter("@Estado", SqlDbType.Int)
        pEstado.Direction = ParameterDirection.InputOutput
        SqlCom.Parameters.Add(pEstado)
        Dim PReturn As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PReturn.Direction = ParameterDirection.ReturnValue
        SqlCom.Parameters.Add(PReturn)
        Try
            ' Traced: @Estado NULL gives -1, @Estado 0 gives 0, and @Estado 2 gives 2. The branch
            ' below is what keeps -1 and 0 distinct.
            SqlCom.ExecuteNonQuery()
            LeeEstadoDiaCharter = 0

            If Not IsDBNull(SqlCom.Parameters("@Estado").Value) Then
                LeeEstadoDiaCharter = SqlCom.Parameters("@Estado").Value
            Else
                ' Unlike the other integer reads here, a NULL state maps to -1. Callers can then tell
                ' "nothing returned" apart from a state of 0.
                LeeEstadoDiaCharter = -1
            End If
        Finally
            SqlCom.Dispose()
            cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Reads the name of safety equipment Codigo. It returns "" for a Codigo of 0 or below and for
    ''' a NULL name.
    ''' </summary>
    Public Function NombreEquipoSeguridad(ByVal Cadena As String, ByVal Codigo As Integer) As String
        NombreEquipoSeguridad = ""
        ' A Codigo of 0 or below returns "" at once, without opening a connection or calling the
        ' procedure.
        If Codigo <= 0 Then Return ""
        ' A connection is created only for a positive Codigo, so a call with 0 costs no round
        ' trip.
        Dim cn As New SqlClient.SqlConnection(Cadena)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch sEx As SqlClient.SqlException
            MessageBox.Show(sEx.Message)
            Throw
        End Try
        ' The command has only @Codigo and @Nombre, with no @RETURN_VALUE slot, so the procedure's
        ' return code is not collected here.
        Dim SqlCom As New SqlClient.SqlCommand
        SqlCom.Connection = cn
        SqlCom.CommandText = "dbo.gestion_LeeNombreEquipoSeguridad"
        SqlCom.CommandType = CommandType.StoredProcedure
        ' Codigo has already passed the guard above, so it is at least 1 when it reaches @Codigo.
        Dim pCodigo As New SqlClient.SqlParameter("@Codigo", SqlDbType.Int)
        pCodigo.Value = Codigo
        SqlCom.Parameters.Add(pCodigo)
        Dim pNombre As New SqlClient.SqlParameter("@Nombre", SqlDbType.NVarChar)
        ' No Size is set, so the length of this padding sets the output size: at most 255
        ' characters of the name come back. If the procedure leaves @Nombre unassigned, the 255
        ' spaces are returned instead of DBNull, so the caller gets a blank string rather than "".
        pNombre.Value = Space(255)
        pNombre.Direction = ParameterDirection.InputOutput
        SqlCom.Parameters.Add(pNombre)
        Try
            ' Traced: Codigo 12 with a NULL name gives "". Codigo 12 with a name gives that name
            ' as returned, limited by the padding.
            SqlCom.ExecuteNonQuery()
            If IsDBNull(SqlCom.Parameters("@Nombre").Value) Then
                NombreEquipoSeguridad = ""
            Else
                NombreEquipoSeguridad = SqlCom.Parameters("@Nombre").Value
            End If
        Finally
            SqlCom.Dispose()
            cn.Close()
        End Try
    End Function

    Public Function UltimaLineaContrato2(ByVal Cadena As String, ByVal Numero As Integer) As Integer
        Dim cn As New SqlClient.SqlConnection(Cadena)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch sEx As SqlClient.SqlException
            MessageBox.Show(sEx.Message)
            Throw
        End Try
        ' Fresh command per call on the connection opened just above. It is disposed in the
        ' Finally together with the connection close.
        Dim SqlCom As New SqlClient.SqlCommand
        SqlCom.Connection = cn
        SqlCom.CommandText = "dbo.gestion_UltNliContrato"
        SqlCom.CommandType = CommandType.StoredProcedure

        ' Numero is bound to @ejercicio. With CommandType.StoredProcedure, parameters are matched
        ' by name, so this name must match the procedure's.
        Dim pNumero As New SqlClient.SqlParameter("@ejercicio", SqlDbType.Int)
        pNumero.Value = Numero
        SqlCom.Parameters.Add(pNumero)

        ' @Nli starts with no value; only the procedure's assignment is read back after execution.
        Dim pnli As New SqlClient.SqlParameter("@Nli", SqlDbType.Int)
        pnli.Direction = ParameterDirection.InputOutput
        SqlCom.Parameters.Add(pnli)
        Try
            ' Traced: if the procedure sets @Nli to 14, the function returns 14. If it leaves @Nli
            ' NULL, it returns 0, the same as a real 0.
            SqlCom.ExecuteNonQuery()
            UltimaLineaContrato2 = 0
            If Not IsDBNull(SqlCom.Parameters("@Nli").Value) Then UltimaLineaContrato2 = SqlCom.Parameters("@Nli").Value
        Finally
            SqlCom.Dispose()
            cn.Close()
        End Try
    End Function

    Public Function UltimoEfectoPagarCompras(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String) As Integer
        Dim cn As New SqlClient.SqlConnection(Cadena)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch sEx As SqlClient.SqlException
            MessageBox.Show(sEx.Message)
            Throw
        End Try


        Dim SqlCom As New SqlClient.SqlCommand
        SqlCom.Connection = cn
        SqlCom.CommandText = "dbo.gestion_UltimoEfectoPagarCompras"
        SqlCom.CommandType = CommandType.StoredProcedure

        ' Ejercicio and Centro are passed as given, without checks, so any Integer, including 0 or
        ' a negative, reaches the procedure.
        Dim pEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        pEjercicio.Value = Ejercicio
        SqlCom.Parameters.Add(pEjercicio)

        Dim pCentro As New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        pCentro.Value = Centro
        SqlCom.Parameters.Add(pCentro)

        ' Char with no Size takes its length from Serie. An empty or Nothing Serie changes what
        ' the procedure receives, not just its padding.
        Dim pSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        pSerie.Value = Serie
        SqlCom.Parameters.Add(pSerie)

        ' @Ultimo has no starting value, unlike @Importe in the amount readers further down, which
        ' are seeded with 0.
        Dim pUltimo As New SqlClient.SqlParameter("@Ultimo", SqlDbType.Int)
        pUltimo.Direction = ParameterDirection.InputOutput
        SqlCom.Parameters.Add(pUltimo)
        Try
            ' If the procedure raises an error, it surfaces here as an exception and the Finally
            ' still closes the connection.
            SqlCom.ExecuteNonQuery()

            UltimoEfectoPagarCompras = 0
            ' A NULL @Ultimo maps to 0, as in UltimoEfectoFacturaPagarCompras.
            If Not IsDBNull(SqlCom.Parameters("@Ultimo").Value) Then UltimoEfectoPagarCompras = SqlCom.Parameters("@Ultimo").Value
        Finally
            SqlCom.Dispose()
            cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same as UltimoEfectoPagarCompras with Numero added to the key. It calls its own procedure,
    ''' dbo.gestion_UltimoEfectoFacturaPagarCompras, so the two results come from different
    ''' procedures even for the same Ejercicio, Centro and Serie.
    ''' </summary>
    Public Function UltimoEfectoFacturaPagarCompras(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim cn As New SqlClient.SqlConnection(Cadena)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch sEx As SqlClient.SqlException
            MessageBox.Show(sEx.Message)
            Throw
        End Try


        Dim SqlCom As New SqlClient.SqlCommand
        SqlCom.Connection = cn
        SqlCom.CommandText = "dbo.gestion_UltimoEfectoFacturaPagarCompras"
        SqlCom.CommandType = CommandType.StoredProcedure

        Dim pEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        pEjercicio.Value = Ejercicio
        SqlCom.Parameters.Add(pEjercicio)

        Dim pCentro As New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        pCentro.Value = Centro
        SqlCom.Parameters.Add(pCentro)

        ' Serie goes through the same Char parameter without a Size as in
        ' UltimoEfectoPagarCompras, so its length depends on the string passed in.
        Dim pSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        pSerie.Value = Serie
        SqlCom.Parameters.Add(pSerie)

        ' Numero is the only input this function adds over UltimoEfectoPagarCompras.
        Dim pNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Int)
        pNumero.Value = Numero
        SqlCom.Parameters.Add(pNumero)

        Dim pUltimo As New SqlClient.SqlParameter("@Ultimo", SqlDbType.Int)
        pUltimo.Direction = ParameterDirection.InputOutput
        SqlCom.Parameters.Add(pUltimo)
        Try
            ' Traced: @Ultimo 3 gives 3, and NULL gives 0.
            SqlCom.ExecuteNonQuery()
            UltimoEfectoFacturaPagarCompras = 0
            ' A NULL @Ultimo maps to 0 here, as in UltimoEfectoPagarCompras.
            If Not IsDBNull(SqlCom.Parameters("@Ultimo").Value) Then UltimoEfectoFacturaPagarCompras = SqlCom.Parameters("@Ultimo").Value
        Finally
            SqlCom.Dispose()
            cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Reads a mooring type name by Codigo. There is no Codigo &lt;= 0 guard as in
    ''' NombreEquipoSeguridad, so every Codigo, including 0, opens a connection and calls the
    ''' procedure.
    ''' </summary>
    Public Function LeeNombreTiposAmarres(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim cn As New SqlClient.SqlConnection(Cadena)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch sEx As SqlClient.SqlException
            MessageBox.Show(sEx.Message)
            Throw
        End Try


        Dim SqlCom As New SqlClient.SqlCommand
        SqlCom.Connection = cn
        SqlCom.CommandText = "dbo.gestion_LeeNombreTiposAmarres"
        SqlCom.CommandType = CommandType.StoredProcedure

        ' Codigo is sent unchecked, as an Int bound by name to @Codigo.
        Dim pCodigo As New SqlClient.SqlParameter("@Codigo", SqlDbType.Int)
        pCodigo.Value = Codigo
        SqlCom.Parameters.Add(pCodigo)

        Dim pNombre As New SqlClient.SqlParameter("@Nombre", SqlDbType.NVarChar)
        ' As in NombreEquipoSeguridad, the 250 spaces size the output, so a longer type name comes
        ' back cut to 250 characters.
        pNombre.Value = Space(250)
        pNombre.Direction = ParameterDirection.InputOutput
        SqlCom.Parameters.Add(pNombre)
        Try
            ' Traced: a NULL @Nombre gives "". Any other value is returned as the procedure set
            ' it, within the 250-character cap.
            SqlCom.ExecuteNonQuery()
            If IsDBNull(SqlCom.Parameters("@Nombre").Value) Then
                LeeNombreTiposAmarres = ""
            Else
                LeeNombreTiposAmarres = SqlCom.Parameters("@Nombre").Value
            End If
        Finally
            SqlCom.Dispose()
            cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same sequence as LeeNombreTiposAmarres, calling dbo.gestion_LeeNombreTipoProveedor. It
    ''' returns "" when the name is NULL and opens a connection for every Codigo.
    ''' </summary>
    Public Function NombreTipoProveedor(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim cn As New SqlClient.SqlConnection(Cadena)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch sEx As SqlClient.SqlException
            MessageBox.Show(sEx.Message)
            Throw
        End Try


        Dim SqlCom As New SqlClient.SqlCommand
        SqlCom.Connection = cn
        SqlCom.CommandText = "dbo.gestion_LeeNombreTipoProveedor"
        SqlCom.CommandType = CommandType.StoredProcedure

        ' Codigo goes to the procedure without a range check.
        Dim pCodigo As New SqlClient.SqlParameter("@Codigo", SqlDbType.Int)
        pCodigo.Value = Codigo
        SqlCom.Parameters.Add(pCodigo)

        Dim pNombre As New SqlClient.SqlParameter("@Nombre", SqlDbType.NVarChar)
        ' The 250-space padding caps the returned supplier type name at 250 characters.
        pNombre.Value = Space(250)
        pNombre.Direction = ParameterDirection.InputOutput
        SqlCom.Parameters.Add(pNombre)
        Try
            ' Traced: a NULL name gives "". A name of 300 characters would come back as its first
            ' 250.
            SqlCom.ExecuteNonQuery()
            If IsDBNull(SqlCom.Parameters("@Nombre").Value) Then
                NombreTipoProveedor = ""
            Else
                NombreTipoProveedor = SqlCom.Parameters("@Nombre").Value
            End If
        Finally
            SqlCom.Dispose()
            cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same sequence as NombreTipoProveedor, calling dbo.gestion_LeeNombreTipoCliente. It has the
    ''' same NULL-to-"" rule and the same 250-character cap.
    ''' </summary>
    Public Function NombreTipoCliente(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim cn As New SqlClient.SqlConnection(Cadena)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch sEx As SqlClient.SqlException
            MessageBox.Show(sEx.Message)
            Throw
        End Try


        Dim SqlCom As New SqlClient.SqlCommand
        SqlCom.Connection = cn
        SqlCom.CommandText = "dbo.gestion_LeeNombreTipoCliente"
        SqlCom.CommandType = CommandType.StoredProcedure

        ' Codigo goes to the procedure without a range check.
        Dim pCodigo As New SqlClient.SqlParameter("@Codigo", SqlDbType.Int)
        pCodigo.Value = Codigo
        SqlCom.Parameters.Add(pCodigo)

        Dim pNombre As New SqlClient.SqlParameter("@Nombre", SqlDbType.NVarChar)
        ' The 250-space padding caps the returned client type name at 250 characters.
        pNombre.Value = Space(250)
        pNombre.Direction = ParameterDirection.InputOutput
        SqlCom.Parameters.Add(pNombre)
        Try
            ' A NULL result gives ""; any other result is returned as a string of at most 250
            ' characters.
            SqlCom.ExecuteNonQuery()
            If IsDBNull(SqlCom.Parameters("@Nombre").Value) Then
                NombreTipoCliente = ""
            Else
                NombreTipoCliente = SqlCom.Parameters("@Nombre").Value
            End If
        Finally
            SqlCom.Dispose()
            cn.Close()
        End Try
    End Function

    Public Function LeeCodigoMarca(ByVal Cadena As String, ByVal Nombre As String) As Integer
        Dim cn As New SqlClient.SqlConnection(Cadena)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch sEx As SqlClient.SqlException
            MessageBox.Show(sEx.Message)
            Throw
        End Try

        Dim SqlCom As New SqlClient.SqlCommand
        SqlCom.Connection = cn
        SqlCom.CommandText = "dbo.gestion_LeeCodigoMarca"
        SqlCom.CommandType = CommandType.StoredProcedure
        ' No Size is set, so the NVarChar input is sized from Nombre itself. Spaces and letter
        ' case in Nombre reach the procedure unchanged, and whether " ABC" matches "ABC" depends
        ' only on the procedure.
        Dim pNombre As New SqlClient.SqlParameter("@Nombre", SqlDbType.NVarChar)
        pNombre.Value = Nombre
        SqlCom.Parameters.Add(pNombre)

        ' @Codigo is InputOutput with no starting value; the result is read from it after
        ' execution.
        Dim pCodigo As New SqlClient.SqlParameter("@Codigo", SqlDbType.Int)
        pCodigo.Direction = ParameterDirection.InputOutput
        SqlCom.Parameters.Add(pCodigo)

        Try
            SqlCom.ExecuteNonQuery()
            LeeCodigoMarca = 0
            ' A NULL @Codigo maps to 0, so 0 also means no code was returned for Nombre.
            If Not IsDBNull(SqlCom.Parameters("@Codigo").Value) Then LeeCodigoMarca = SqlCom.Parameters("@Codigo").Value
        Finally
            SqlCom.Dispose()
            cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Same reverse lookup as LeeCodigoMarca, against dbo.gestion_LeeCodigoSeccion. A result of 0
    ''' means either no match or a code of 0.
    ''' </summary>
    Public Function LeeCodigoSeccion(ByVal Cadena As String, ByVal Nombre As String) As Integer
        Dim cn As New SqlClient.SqlConnection(Cadena)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch sEx As SqlClient.SqlException
            MessageBox.Show(sEx.Message)
            Throw
        End Try

        Dim SqlCom As New SqlClient.SqlCommand
        SqlCom.Connection = cn
        SqlCom.CommandText = "dbo.gestion_LeeCodigoSeccion"
        SqlCom.CommandType = CommandType.StoredProcedure
        ' Nombre is sent as given, sized from its own length, just as in LeeCodigoMarca.
        Dim pNombre As New SqlClient.SqlParameter("@Nombre", SqlDbType.NVarChar)
        pNombre.Value = Nombre
        SqlCom.Parameters.Add(pNombre)

        Dim pCodigo As New SqlClient.SqlParameter("@Codigo", SqlDbType.Int)
        pCodigo.Direction = ParameterDirection.InputOutput
        SqlCom.Parameters.Add(pCodigo)

        Try
            ' Traced: @Codigo 9 gives 9, and NULL gives 0.
            SqlCom.ExecuteNonQuery()
            LeeCodigoSeccion = 0
            ' A NULL @Codigo maps to 0, so 0 also means no code was returned for Nombre.
            If Not IsDBNull(SqlCom.Parameters("@Codigo").Value) Then LeeCodigoSeccion = SqlCom.Parameters("@Codigo").Value
        Finally
            SqlCom.Dispose()
            cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Reads the name for Codigo from gestion_LeeNombrePractica. It returns "" on NULL.
    ''' </summary>
    Public Function NombrePractica(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim cn As New SqlClient.SqlConnection(Cadena)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch sEx As SqlClient.SqlException
            MessageBox.Show(sEx.Message)
            Throw
        End Try


        ' A new command per call, on the connection opened just above. It is released in the
        ' Finally.
        Dim SqlCom As New SqlClient.SqlCommand
        SqlCom.Connection = cn
        SqlCom.CommandText = "dbo.gestion_LeeNombrePractica"
        SqlCom.CommandType = CommandType.StoredProcedure

        ' Codigo is not range-checked here. A Codigo of 0 still calls the procedure, unlike
        ' NombreEquipoSeguridad.
        Dim pCodigo As New SqlClient.SqlParameter("@Codigo", SqlDbType.Int)
        pCodigo.Value = Codigo
        SqlCom.Parameters.Add(pCodigo)

        Dim pNombre As New SqlClient.SqlParameter("@Nombre", SqlDbType.VarChar)
        ' VarChar, not NVarChar, so the name travels as non-Unicode text. It is still capped at
        ' 250 characters by the padding.
        pNombre.Value = Space(250)
        pNombre.Direction = ParameterDirection.InputOutput
        SqlCom.Parameters.Add(pNombre)
        Try
            ' Traced: a NULL @Nombre gives "". Any other value becomes the returned string.
            SqlCom.ExecuteNonQuery()
            If IsDBNull(SqlCom.Parameters("@Nombre").Value) Then
                NombrePractica = ""
            Else
                NombrePractica = SqlCom.Parameters("@Nombre").Value
            End If
        Finally
            SqlCom.Dispose()
            cn.Close()
        End Try
    End Function

    Public Function LeeImporteCuotaIVAR(ByVal Cadena As String, ByVal DFecha As DateTime, ByVal HFecha As DateTime, ByVal Tipo As Integer) As Double
        Dim cn As New SqlClient.SqlConnection(Cadena)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch sEx As SqlClient.SqlException
            MessageBox.Show(sEx.Message)
            Throw
        End Try

        Dim SqlCom As New SqlClient.SqlCommand
        SqlCom.Connection = cn
        SqlCom.CommandText = "dbo.gestion_ImporteCuotaIVAR"
        SqlCom.CommandType = CommandType.StoredProcedure
        Dim pDFecha As New SqlClient.SqlParameter("@DFecha", SqlDbType.DateTime)
        ' DFecha and HFecha must both fall inside the SQL datetime range (from 1753). The Date
        ' default of year 1 makes the call throw.
        pDFecha.Value = DFecha
        SqlCom.Parameters.Add(pDFecha)
        Dim pHFecha As New SqlClient.SqlParameter("@HFecha", SqlDbType.DateTime)
        pHFecha.Value = HFecha
        SqlCom.Parameters.Add(pHFecha)
        ' The parameter is named @tipo in lower case. It is bound by name to the procedure's
        ' parameter.
        Dim pTipo As New SqlClient.SqlParameter("@tipo", SqlDbType.Int)
        pTipo.Value = Tipo
        SqlCom.Parameters.Add(pTipo)
        Dim pImporte As New SqlClient.SqlParameter("@Importe", SqlDbType.Money)
        ' An InputOutput parameter is also sent to the procedure, so it is seeded with 0 to give
        ' the procedure a defined starting amount.
        pImporte.Value = 0
        pImporte.Direction = ParameterDirection.InputOutput
        SqlCom.Parameters.Add(pImporte)
        ' The return-code slot is registered alongside @Importe. The function's result comes from
        ' @Importe only.
        Dim PReturn As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PReturn.Direction = ParameterDirection.ReturnValue
        SqlCom.Parameters.Add(PReturn)
        Try
            ' Errors from the procedure, such as an out-of-range date, throw here. The Finally
            ' still disposes and closes before the exception propagates.
            SqlCom.ExecuteNonQuery()

            LeeImporteCuotaIVAR = 0

            ' The money value arrives as Decimal and is widened to Double, so it may not be exact. For
            ' example, 0.10 becomes the nearest binary double, and sums of several amounts can drift
            ' by fractions of a cent.
            If Not IsDBNull(SqlCom.Parameters("@Importe").Value) Then LeeImporteCuotaIVAR = SqlCom.Parameters("@Importe").Value
        Finally
            SqlCom.Dispose()
            cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Same shape as LeeImporteCuotaIVAR, but it calls dbo.gestion_ImporteCuotaREQR. The two differ
    ''' only in the procedure name, so a change to the parameters of one is likely needed in the
    ''' other too.
    ''' </summary>
    Public Function LeeImporteCuotaREQ(ByVal Cadena As String, ByVal DFecha As DateTime, ByVal HFecha As DateTime, ByVal Tipo As Integer) As Double
        Dim cn As New SqlClient.SqlConnection(Cadena)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch sEx As SqlClient.SqlException
            MessageBox.Show(sEx.Message)
            Throw
        End Try

        Dim SqlCom As New SqlClient.SqlCommand
        SqlCom.Connection = cn
        SqlCom.CommandText = "dbo.gestion_ImporteCuotaREQR"
        SqlCom.CommandType = CommandType.StoredProcedure
        ' DFecha and HFecha have the same datetime range limits as in LeeImporteCuotaIVAR. Year 1
        ' throws before the procedure runs.
        Dim pDFecha As New SqlClient.SqlParameter("@DFecha", SqlDbType.DateTime)
        pDFecha.Value = DFecha
        SqlCom.Parameters.Add(pDFecha)
        Dim pHFecha As New SqlClient.SqlParameter("@HFecha", SqlDbType.DateTime)
        pHFecha.Value = HFecha
        SqlCom.Parameters.Add(pHFecha)
        Dim pTipo As New SqlClient.SqlParameter("@tipo", SqlDbType.Int)
        pTipo.Value = Tipo
        SqlCom.Parameters.Add(pTipo)
        ' As in LeeImporteCuotaIVAR, the Money parameter is seeded with 0 before being sent as
        ' InputOutput.
        Dim pImporte As New SqlClient.SqlParameter("@Importe", SqlDbType.Money)
        pImporte.Value = 0
        pImporte.Direction = ParameterDirection.InputOutput
        SqlCom.Parameters.Add(pImporte)
        Dim PReturn As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        PReturn.Direction = ParameterDirection.ReturnValue
        SqlCom.Parameters.Add(PReturn)
        Try
            ' If the procedure raises an error, the exception reaches the caller with no message
            ' box, after the Finally closes the connection.
            SqlCom.ExecuteNonQuery()

            LeeImporteCuotaREQ = 0

            ' Traced: a Money result of 125.50 arrives as Decimal and becomes the Double 125.5. A
            ' NULL result leaves the 0 set just above.
            If Not IsDBNull(SqlCom.Parameters("@Importe").Value) Then LeeImporteCuotaREQ = SqlCom.Parameters("@Importe").Value
        Finally
            SqlCom.Dispose()
            cn.Close()
        End Try

    End Function

End Class
End Namespace
