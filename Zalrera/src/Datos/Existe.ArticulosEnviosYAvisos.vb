' Wraps a set of single-value lookups in SQL Server stored procedures. Each public function takes
' a connection string, opens its own SqlConnection, binds its arguments as named parameters and
' runs the procedure with ExecuteNonQuery. It then turns one output parameter or the return value
' into an Integer, Boolean or String. The functions share no fields, so they need no setup and can
' be called in any order, and each connection lives for one call only. An SqlException while
' opening is shown in a message box and rethrown, but errors during execution or conversion reach
' the caller with no message. Option Strict Off lets the Object values read from the parameters be
' assigned straight to typed results, with the conversion checked only at run time.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms

Namespace Datos
Partial Public Class Existe


    ''' <summary>
    ''' Runs gestion_LeePrevistoCompras for the Ejercicio, Centro, Serie and Numero given and
    ''' returns the procedure's return code, not an output parameter. The code travels as Decimal
    ''' and is narrowed with CShort, so only values from -32768 to 32767 come back; a return of
    ''' 40000 raises OverflowException before the result is set.
    ''' </summary>
    Public Function LeeprevistoCompras(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        ' The connection is created here from Cadena, so the State check before Open always finds
        ' it closed.
        Dim conn As New SqlConnection(Cadena)
        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlException
            ' If Open fails, this message box appears and the SqlException is then passed on, so
            ' the caller still gets an exception after the user sees the message. The other
            ' methods here follow the same pattern.
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim sqlcmd As New SqlCommand
        sqlcmd.Connection = conn
        ' With CommandType.StoredProcedure, SqlClient sends the parameters by name, so the order
        ' in which they are added below does not matter to the procedure.
        sqlcmd.CommandText = "dbo.gestion_LeePrevistoCompras"
        sqlcmd.CommandType = CommandType.StoredProcedure


        Dim sqlprmparamEjer As New SqlParameter("@Ejercicio", SqlDbType.Int)
        sqlprmparamEjer.Value = Ejercicio
        sqlcmd.Parameters.Add(sqlprmparamEjer)
        Dim sqlprmparamCen As New SqlParameter("@Centro", SqlDbType.Int)
        sqlprmparamCen.Value = Centro
        sqlcmd.Parameters.Add(sqlprmparamCen)
        ' @Serie is Char with no Size set, so its length is taken from the string passed in; a
        ' Serie of "A" goes out as one character.
        Dim sqlprmparamSer As New SqlParameter("@Serie", SqlDbType.Char)
        sqlprmparamSer.Value = Serie
        sqlcmd.Parameters.Add(sqlprmparamSer)
        ' Numero is an Integer but goes out as Decimal, and every Integer fits that type, so
        ' nothing is rounded on the way in.
        Dim sqlprmparamNum As New SqlParameter("@Numero", SqlDbType.Decimal)
        sqlprmparamNum.Value = Numero
        sqlcmd.Parameters.Add(sqlprmparamNum)


        ' The return-value parameter must be in the collection before ExecuteNonQuery so SqlClient
        ' can fill it. It is read back by name after the call.
        Dim sqlprmparamRe As New SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        sqlprmparamRe.Direction = ParameterDirection.ReturnValue
        sqlcmd.Parameters.Add(sqlprmparamRe)
        Try
            ' The row count returned by ExecuteNonQuery is ignored; the result comes only from the
            ' parameters after the call.
            sqlcmd.ExecuteNonQuery()
            LeeprevistoCompras = CShort(sqlcmd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Closing in Finally releases the connection even when ExecuteNonQuery or the
            ' conversion throws. Every function below ends the same way.
            conn.Close()
        End Try
    End Function
    Public Function LeeEstadoDocumento(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal TipoDoc As Integer) As Integer
        Dim conn As New SqlConnection(Cadena)
        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim sqlcmd As New SqlCommand
        sqlcmd.Connection = conn
        sqlcmd.CommandText = "dbo.gestion_LeeEstadoDocumento"
        sqlcmd.CommandType = CommandType.StoredProcedure


        Dim sqlprmparamEjer As New SqlParameter("@Ejercicio", SqlDbType.Int)
        sqlprmparamEjer.Value = Ejercicio
        sqlcmd.Parameters.Add(sqlprmparamEjer)
        Dim sqlprmparamCen As New SqlParameter("@Centro", SqlDbType.Int)
        sqlprmparamCen.Value = Centro
        sqlcmd.Parameters.Add(sqlprmparamCen)
        Dim sqlprmparamSer As New SqlParameter("@Serie", SqlDbType.Char)
        sqlprmparamSer.Value = Serie
        sqlcmd.Parameters.Add(sqlprmparamSer)
        Dim sqlprmparamNum As New SqlParameter("@Numero", SqlDbType.Decimal)
        sqlprmparamNum.Value = Numero
        sqlcmd.Parameters.Add(sqlprmparamNum)
        Dim sqlprmparamTipo As New SqlParameter("@Tipo", SqlDbType.Int)
        sqlprmparamTipo.Value = TipoDoc
        sqlcmd.Parameters.Add(sqlprmparamTipo)


        ' @Estado is InputOutput and gets no starting value here; only its value after the call is
        ' used.
        Dim sqlprmparamBue As New SqlParameter("@Estado", SqlDbType.Int)
        sqlprmparamBue.Direction = ParameterDirection.InputOutput
        sqlcmd.Parameters.Add(sqlprmparamBue)

        Dim sqlprmparamRe As New SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        sqlprmparamRe.Direction = ParameterDirection.ReturnValue
        sqlcmd.Parameters.Add(sqlprmparamRe)
        Try
            sqlcmd.ExecuteNonQuery()
            ' CShort limits the state to -32768..32767. A NULL @Estado raises InvalidCastException
            ' instead of giving 0, unlike the lookups that test IsDBNull first.
            LeeEstadoDocumento = CShort(sqlcmd.Parameters("@Estado").Value)
        Finally
            conn.Close()
        End Try
    End Function
    Public Function LeeSupervisorUsuario(ByVal Cadena As String, ByVal Usuario As Integer) As Boolean
        Dim conn As New SqlConnection(Cadena)
        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim sqlcmd As New SqlCommand
        sqlcmd.Connection = conn
        sqlcmd.CommandText = "dbo.ges_LeeSupervisorUsuario"
        sqlcmd.CommandType = CommandType.StoredProcedure


        Dim sqlprmparamUsu As New SqlParameter("@Codigo", SqlDbType.Decimal)
        sqlprmparamUsu.Value = Usuario
        sqlcmd.Parameters.Add(sqlprmparamUsu)

        ' @Bloqueo is InputOutput with no value set here; only what comes back after the call is
        ' read.
        Dim sqlprmparamBue As New SqlParameter("@Bloqueo", SqlDbType.Bit)
        sqlprmparamBue.Direction = ParameterDirection.InputOutput
        sqlcmd.Parameters.Add(sqlprmparamBue)
        Try
            sqlcmd.ExecuteNonQuery()
            ' The bit arrives as a Boolean. Under Option Strict Off, assigning True to a Double
            ' gives -1 and False gives 0, so the test valor <> 0 maps True to True, and both False
            ' and NULL to False.
            Dim valor As Double = 0
            If Not IsDBNull(sqlcmd.Parameters("@Bloqueo").Value) Then
                valor = sqlcmd.Parameters("@Bloqueo").Value
            End If
            LeeSupervisorUsuario = (valor <> 0)
        Finally
            conn.Close()
        End Try
    End Function
    Public Function LeeBultosArticulo(ByVal Cadena As String, ByVal Articulo As String) As Integer
        Dim conn As New SqlConnection(Cadena)
        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim sqlcmd As New SqlCommand
        sqlcmd.Connection = conn
        sqlcmd.CommandText = "dbo.ges_LeeBultosArticulo"
        sqlcmd.CommandType = CommandType.StoredProcedure


        ' @articulo is NVarChar with no Size, so its length follows the Articulo string passed in.
        Dim sqlprmparamArt As New SqlParameter("@articulo", SqlDbType.NVarChar)
        sqlprmparamArt.Value = Articulo
        sqlcmd.Parameters.Add(sqlprmparamArt)

        Dim sqlprmparamBue As New SqlParameter("@Bultos", SqlDbType.Float)
        sqlprmparamBue.Direction = ParameterDirection.InputOutput
        sqlcmd.Parameters.Add(sqlprmparamBue)
        Try
            sqlcmd.ExecuteNonQuery()
            ' Starting valor at 0 and reading only a non-NULL value keeps DBNull away from CInt,
            ' which would throw on it.
            Dim valor As Double = 0
            If Not IsDBNull(sqlcmd.Parameters("@Bultos").Value) Then
                valor = sqlcmd.Parameters("@Bultos").Value
            End If
            ' A NULL result reads as 0. Otherwise CInt rounds half to even: a Float of 2.5 gives 2
            ' and 3.5 gives 4. The whole int range fits.
            LeeBultosArticulo = CInt(valor)
        Finally
            conn.Close()
        End Try
    End Function
    Public Function LeeKilosArticulo(ByVal Cadena As String, ByVal Articulo As String) As Integer
        Dim conn As New SqlConnection(Cadena)
        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim sqlcmd As New SqlCommand
        sqlcmd.Connection = conn
        sqlcmd.CommandText = "dbo.ges_LeeKilosArticulo"
        sqlcmd.CommandType = CommandType.StoredProcedure


        Dim sqlprmparamArt As New SqlParameter("@articulo", SqlDbType.NVarChar)
        sqlprmparamArt.Value = Articulo
        sqlcmd.Parameters.Add(sqlprmparamArt)

        Dim sqlprmparamBue As New SqlParameter("@kilos", SqlDbType.Float)
        sqlprmparamBue.Direction = ParameterDirection.InputOutput
        sqlcmd.Parameters.Add(sqlprmparamBue)
        Try
            sqlcmd.ExecuteNonQuery()
            Dim valor As Double = 0
            If Not IsDBNull(sqlcmd.Parameters("@kilos").Value) Then
                valor = sqlcmd.Parameters("@kilos").Value
            End If
            ' CInt raises OverflowException for a weight outside the Integer range of about ±2.1
            ' billion.
            LeeKilosArticulo = CInt(valor)
        Finally
            conn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Sends Codigo to gestion_LeeCP and returns the procedure's return value; no output parameter
    ''' is involved.
    ''' </summary>
    Public Function LeeCP(ByVal Cadena As String, ByVal Codigo As Integer) As Integer
        Dim conn As New SqlConnection(Cadena)
        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim sqlcmd As New SqlCommand
        sqlcmd.Connection = conn
        sqlcmd.CommandText = "dbo.gestion_LeeCP"
        sqlcmd.CommandType = CommandType.StoredProcedure

        Dim sqlprmparamPed As New SqlParameter("@Codigo", SqlDbType.Int)
        sqlprmparamPed.Value = Codigo
        sqlcmd.Parameters.Add(sqlprmparamPed)

        Dim sqlprmparamRe As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        sqlprmparamRe.Direction = ParameterDirection.ReturnValue
        sqlcmd.Parameters.Add(sqlprmparamRe)
        Try
            sqlcmd.ExecuteNonQuery()
            ' The return code is the destination of the postal code, read with CInt so that any
            ' int destination, 40000 too, comes back whole.
            LeeCP = CInt(sqlcmd.Parameters("@RETURN_VALUE").Value)
        Finally
            conn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same shape as LeeCP, against gestion_LeeDestino. Here the Int return value is narrowed with
    ''' CShort, so it must lie between -32768 and 32767: a return of 40000 raises OverflowException,
    ''' although LeeCP would pass it through.
    ''' </summary>
    Public Function LeeDestino(ByVal Cadena As String, ByVal Codigo As Integer) As Integer
        Dim conn As New SqlConnection(Cadena)
        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim sqlcmd As New SqlCommand
        sqlcmd.Connection = conn
        sqlcmd.CommandText = "dbo.gestion_LeeDestino"
        sqlcmd.CommandType = CommandType.StoredProcedure

        Dim sqlprmparamPed As New SqlParameter("@Codigo", SqlDbType.Int)
        sqlprmparamPed.Value = Codigo
        sqlcmd.Parameters.Add(sqlprmparamPed)

        Dim sqlprmparamRe As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        sqlprmparamRe.Direction = ParameterDirection.ReturnValue
        sqlcmd.Parameters.Add(sqlprmparamRe)
        Try
            sqlcmd.ExecuteNonQuery()
            LeeDestino = CShort(sqlcmd.Parameters("@RETURN_VALUE").Value)
        Finally
            conn.Close()
        End Try
    End Function
    Public Function LeePaxHabitacion(ByVal Cadena As String, ByVal Codigo As Integer) As Integer
        Dim conn As New SqlConnection(Cadena)
        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim SQLcmd As New SqlCommand
        SQLcmd.Connection = conn
        SQLcmd.CommandText = "dbo.gestion_LeePaxHabitacion"
        SQLcmd.CommandType = CommandType.StoredProcedure

        Dim SQLprmParamCodigo As New SqlParameter("@Codigo", SqlDbType.Int)
        SQLprmParamCodigo.Value = Codigo
        SQLcmd.Parameters.Add(SQLprmParamCodigo)

        ' @Pax is InputOutput with no starting value set here; only what the procedure leaves in
        ' it is read.
        Dim Sqlprmparampax As New SqlParameter("@Pax", SqlDbType.Int)
        Sqlprmparampax.Direction = ParameterDirection.InputOutput
        SQLcmd.Parameters.Add(Sqlprmparampax)


        Try
            SQLcmd.ExecuteNonQuery()

            ' A NULL @Pax yields 0. The Finally below closes the connection on the early exit too.
            If IsDBNull(SQLcmd.Parameters("@pax").Value) Then
                LeePaxHabitacion = 0
                Exit Function
            End If

            ' Non-NULL values go through CShort, so only -32768..32767 fit, and 40000 raises
            ' OverflowException.
            LeePaxHabitacion = CShort(SQLcmd.Parameters("@Pax").Value)
        Finally
            conn.Close()
        End Try
        Exit Function

    End Function

    Public Function LeeBultosPedido(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim conn As New SqlConnection(Cadena)
        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim sqlcmd As New SqlCommand
        sqlcmd.Connection = conn
        sqlcmd.CommandText = "dbo.gestion_LeeBultosPedido"
        sqlcmd.CommandType = CommandType.StoredProcedure


        Dim sqlprmparamEjer As New SqlParameter("@Ejercicio", SqlDbType.Int)
        sqlprmparamEjer.Value = Ejercicio
        sqlcmd.Parameters.Add(sqlprmparamEjer)
        Dim sqlprmparamCen As New SqlParameter("@Centro", SqlDbType.Int)
        sqlprmparamCen.Value = Centro
        sqlcmd.Parameters.Add(sqlprmparamCen)
        Dim sqlprmparamSer As New SqlParameter("@Serie", SqlDbType.Char)
        sqlprmparamSer.Value = Serie
        sqlcmd.Parameters.Add(sqlprmparamSer)
        Dim sqlprmparamNum As New SqlParameter("@Numero", SqlDbType.Decimal)
        sqlprmparamNum.Value = Numero
        sqlcmd.Parameters.Add(sqlprmparamNum)


        Dim sqlprmparamBultos As New SqlParameter("@Bultos", SqlDbType.Int)
        sqlprmparamBultos.Direction = ParameterDirection.InputOutput
        sqlcmd.Parameters.Add(sqlprmparamBultos)

        Try
            sqlcmd.ExecuteNonQuery()
            Dim valor As Double = 0
            If Not IsDBNull(sqlcmd.Parameters("@Bultos").Value) Then
                valor = sqlcmd.Parameters("@Bultos").Value
            End If
            ' @Bultos is Int on the wire and passes through Double and CInt, so the whole int range
            ' fits. NULL gives 0.
            LeeBultosPedido = CInt(valor)
        Finally
            conn.Close()
        End Try
    End Function

    Public Function LeeContadorEtiqueta(ByVal CadenaConexion As String, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer, ByVal tipo As Integer, ByVal NumEtiqueta As Integer) As String

        Dim conn As New SqlConnection(CadenaConexion)
        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim sqlcmd As New SqlCommand
        sqlcmd.Connection = conn
        sqlcmd.CommandText = "dbo.gestion_LeeContadorEtiqueta"
        sqlcmd.CommandType = CommandType.StoredProcedure

        ' The local variable names do not match the parameters they hold: sqlprmparamSer carries
        ' @centro and sqlprmparamCen carries @serie. Only the SQL name given to each SqlParameter
        ' reaches the procedure.
        Dim sqlprmparamId As New SqlParameter("@ejercicio", SqlDbType.Int)
        sqlprmparamId.Value = ejercicio
        sqlcmd.Parameters.Add(sqlprmparamId)


        Dim sqlprmparamSer As New SqlParameter("@centro", SqlDbType.Int)
        sqlprmparamSer.Value = centro
        sqlcmd.Parameters.Add(sqlprmparamSer)

        Dim sqlprmparamCen As New SqlParameter("@serie", SqlDbType.Char)
        sqlprmparamCen.Value = serie
        sqlcmd.Parameters.Add(sqlprmparamCen)


        Dim sqlprmparamDoc As New SqlParameter("@numero", SqlDbType.Decimal)
        sqlprmparamDoc.Value = numero
        sqlcmd.Parameters.Add(sqlprmparamDoc)

        Dim sqlprmparamSubDoc As New SqlParameter("@tipo", SqlDbType.Int)
        sqlprmparamSubDoc.Value = tipo
        sqlcmd.Parameters.Add(sqlprmparamSubDoc)


        Dim sqlprmparamLin As New SqlParameter("@numetiqueta", SqlDbType.Int)
        sqlprmparamLin.Value = NumEtiqueta
        sqlcmd.Parameters.Add(sqlprmparamLin)

        ' @Etiqueta has no Size set, so SqlClient takes its length from the starting value. The 14
        ' spaces give a 14-character buffer, and a longer label from the procedure comes back cut
        ' to 14 characters.
        Dim sqlprmparamEtiqueta As New SqlParameter("@Etiqueta", SqlDbType.NVarChar)
        sqlprmparamEtiqueta.Value = Space(14)
        sqlprmparamEtiqueta.Direction = ParameterDirection.InputOutput
        sqlcmd.Parameters.Add(sqlprmparamEtiqueta)

        Dim sqlprmparamRe As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        sqlprmparamRe.Direction = ParameterDirection.ReturnValue
        sqlcmd.Parameters.Add(sqlprmparamRe)

        Try
            sqlcmd.ExecuteNonQuery()
            ' valor starts empty so that a NULL label yields "" instead of an exception.
            Dim valor As String = ""
            If Not IsDBNull(sqlcmd.Parameters("@Etiqueta").Value) Then
                valor = sqlcmd.Parameters("@Etiqueta").Value
            End If
            LeeContadorEtiqueta = valor
        Finally
            conn.Close()
        End Try

    End Function
    Public Function UltimaLineaAviso(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String) As Integer
        Dim conn As New SqlConnection(Cadena)
        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim sqlcmd As New SqlCommand
        sqlcmd.Connection = conn
        sqlcmd.CommandText = "dbo.ges_UltimoAviso"

        sqlcmd.CommandType = CommandType.StoredProcedure


        Dim sqlprmparamId As New SqlParameter("@Ejercicio", SqlDbType.Int)
        sqlprmparamId.Value = Ejercicio
        sqlcmd.Parameters.Add(sqlprmparamId)
        Dim sqlprmparamSer As New SqlParameter("@Centro", SqlDbType.Int)
        sqlprmparamSer.Value = Centro
        sqlcmd.Parameters.Add(sqlprmparamSer)
        Dim sqlprmparamCen As New SqlParameter("@Serie", SqlDbType.Char)
        sqlprmparamCen.Value = Serie
        sqlcmd.Parameters.Add(sqlprmparamCen)


        Dim sqlprmparamDoc As New SqlParameter("@Numero", SqlDbType.Decimal)
        sqlprmparamDoc.Direction = ParameterDirection.InputOutput
        sqlcmd.Parameters.Add(sqlprmparamDoc)


        Try
            sqlcmd.ExecuteNonQuery()

            ' The Decimal is converted to Integer at run time, and a value with decimals rounds
            ' half to even, so 12.5 gives 12. With no IsDBNull test, a NULL raises
            ' InvalidCastException.
            UltimaLineaAviso = sqlcmd.Parameters("@Numero").Value
        Finally
            conn.Close()
        End Try
    End Function
    Public Function LeeAvisos(ByVal Cadena As String, ByVal Usuario As Integer) As Integer
        Dim conn As New SqlConnection(Cadena)
        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim sqlcmd As New SqlCommand
        sqlcmd.Connection = conn
        sqlcmd.CommandText = "dbo.ges_LeeAvisosUsuario"

        sqlcmd.CommandType = CommandType.StoredProcedure


        Dim sqlprmparamId As New SqlParameter("@Usuario", SqlDbType.Int)
        sqlprmparamId.Value = Usuario
        sqlcmd.Parameters.Add(sqlprmparamId)



        Dim sqlprmparamDoc As New SqlParameter("@Avisos", SqlDbType.Decimal)
        sqlprmparamDoc.Direction = ParameterDirection.InputOutput
        sqlcmd.Parameters.Add(sqlprmparamDoc)


        Try
            sqlcmd.ExecuteNonQuery()

            LeeAvisos = sqlcmd.Parameters("@Avisos").Value
        Finally
            conn.Close()
        End Try
    End Function
    Public Function UltimoTicket(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String) As Integer
        Dim conn As New SqlConnection(Cadena)
        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim sqlcmd As New SqlCommand
        sqlcmd.Connection = conn
        sqlcmd.CommandText = "dbo.gestion_UltimoTicket"
        sqlcmd.CommandType = CommandType.StoredProcedure


        Dim sqlprmparamId As New SqlParameter("@Ejercicio", SqlDbType.Int)
        sqlprmparamId.Value = Ejercicio
        sqlcmd.Parameters.Add(sqlprmparamId)
        Dim sqlprmparamSer As New SqlParameter("@Centro", SqlDbType.Int)
        sqlprmparamSer.Value = Centro
        sqlcmd.Parameters.Add(sqlprmparamSer)
        Dim sqlprmparamCen As New SqlParameter("@Serie", SqlDbType.Char)
        sqlprmparamCen.Value = Serie
        sqlcmd.Parameters.Add(sqlprmparamCen)

        Dim sqlprmparamLin As New SqlParameter("@Ultimo", SqlDbType.Int)
        sqlprmparamLin.Direction = ParameterDirection.InputOutput
        sqlcmd.Parameters.Add(sqlprmparamLin)


        Try
            sqlcmd.ExecuteNonQuery()
            ' CInt keeps the whole Int range of the last ticket number. A NULL raises
            ' InvalidCastException.
            UltimoTicket = CInt(sqlcmd.Parameters("@Ultimo").Value)
        Finally
            conn.Close()
        End Try
    End Function
    Public Function UltimaLineaTicket2(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim conn As New SqlConnection(Cadena)
        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim sqlcmd As New SqlCommand
        sqlcmd.Connection = conn
        sqlcmd.CommandText = "dbo.gestion_UltNliTicket"

        sqlcmd.CommandType = CommandType.StoredProcedure


        Dim sqlprmparamId As New SqlParameter("@Ejercicio", SqlDbType.Int)
        sqlprmparamId.Value = Ejercicio
        sqlcmd.Parameters.Add(sqlprmparamId)
        Dim sqlprmparamSer As New SqlParameter("@Centro", SqlDbType.Int)
        sqlprmparamSer.Value = Centro
        sqlcmd.Parameters.Add(sqlprmparamSer)
        Dim sqlprmparamCen As New SqlParameter("@Serie", SqlDbType.Char)
        sqlprmparamCen.Value = Serie
        sqlcmd.Parameters.Add(sqlprmparamCen)


        Dim sqlprmparamDoc As New SqlParameter("@NumeroTickets", SqlDbType.Decimal)
        sqlprmparamDoc.Value = Numero
        sqlcmd.Parameters.Add(sqlprmparamDoc)


        Dim sqlprmparamLin As New SqlParameter("@Nli", SqlDbType.Int)
        sqlprmparamLin.Direction = ParameterDirection.InputOutput
        sqlcmd.Parameters.Add(sqlprmparamLin)


        Try
            sqlcmd.ExecuteNonQuery()
            ' The result is set to 0 first, so a NULL @Nli leaves 0; any other Int value fits the
            ' Integer result without loss.
            UltimaLineaTicket2 = 0
            If Not IsDBNull(sqlcmd.Parameters("@Nli").Value) Then
                UltimaLineaTicket2 = sqlcmd.Parameters("@Nli").Value
            End If
        Finally
            conn.Close()
        End Try
    End Function

    Public Function LeeSeccionesTPV(ByVal Cadena As String) As Integer
        Dim conn As New SqlConnection(Cadena)
        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim SQLcmd As New SqlCommand
        SQLcmd.Connection = conn
        SQLcmd.CommandText = "dbo.gestion_LeeSeccionesTPV"
        SQLcmd.CommandType = CommandType.StoredProcedure


        Dim Sqlprmparamvalor As New SqlParameter("@TotalVisibleTpv", SqlDbType.Int)
        Sqlprmparamvalor.Direction = ParameterDirection.InputOutput
        SQLcmd.Parameters.Add(Sqlprmparamvalor)


        Try
            SQLcmd.ExecuteNonQuery()

            LeeSeccionesTPV = SQLcmd.Parameters("@TotalVisibleTpv").Value
        Finally
            conn.Close()
        End Try
    End Function

    Public Function LeeTicketsAbiertos(ByVal Cadena As String, ByVal FechaDesde As Date, ByVal FechaHasta As Date, ByVal Estado As Boolean) As Integer
        Dim conn As New SqlConnection(Cadena)
        Try
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim SQLcmd As New SqlCommand
        SQLcmd.Connection = conn
        SQLcmd.CommandText = "dbo.gestion_LeeTicketAbiertos"
        SQLcmd.CommandType = CommandType.StoredProcedure


        ' Both dates go as SqlDbType.DateTime, whose range starts in the year 1753. An earlier
        ' Date, such as the default Date.MinValue, makes ExecuteNonQuery throw.
        Dim SQLprmParamFechaDesde As New SqlParameter("@FechaIni", SqlDbType.DateTime)
        SQLprmParamFechaDesde.Value = FechaDesde
        SQLcmd.Parameters.Add(SQLprmParamFechaDesde)

        Dim SQLprmParamFechaHasta As New SqlParameter("@FechaMax", SqlDbType.DateTime)
        SQLprmParamFechaHasta.Value = FechaHasta
        SQLcmd.Parameters.Add(SQLprmParamFechaHasta)

        ' Estado is sent as a bit: True as 1 and False as 0.
        Dim SQlprmparamEstado As New SqlParameter("@Estado", SqlDbType.Bit)
        SQlprmparamEstado.Value = Estado
        SQLcmd.Parameters.Add(SQlprmparamEstado)

        Dim Sqlprmparamvalor As New SqlParameter("@Canticket", SqlDbType.Int)
        Sqlprmparamvalor.Direction = ParameterDirection.InputOutput
        SQLcmd.Parameters.Add(Sqlprmparamvalor)


        Try
            SQLcmd.ExecuteNonQuery()

            ' NULL is not checked here, so it raises InvalidCastException; any Int value fits the
            ' Integer result.
            LeeTicketsAbiertos = SQLcmd.Parameters("@Canticket").Value
        Finally
            conn.Close()
        End Try
    End Function

End Class
End Namespace
