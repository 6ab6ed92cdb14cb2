' Inserts or copies data by calling SQL Server stored procedures, one public function per
' procedure: gestion_NuevoDiaCharter, gestion_NuevoBooking, gestion_CopiaTarifaCharter,
' gestion_NuevoVentasMes, gestion_NuevaTipoAmarre and gestion_NuevoDiaAmarre. Every function runs
' the same sequence. It opens a new SqlConnection from the given string and builds a
' StoredProcedure command with typed input parameters and an Int ReturnValue parameter. It then
' executes the command, reads the return value as the function result and closes the connection in
' a Finally block. Calls share no state, since each call creates and closes its own connection. A
' SqlException while opening is shown in a message box and rethrown, while errors during execution
' reach the caller with no message.
Imports System.Data.SqlClient
Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' Sends one row of values to dbo.gestion_NuevoDiaCharter and returns the integer the procedure
    ''' passes to RETURN; any meaning of that code is decided inside the procedure.
    ''' </summary>
    Public Function NuevoDiaCharter(ByVal CadenaConexion As String, ByVal ejercicio As Integer, ByVal fecha As Date, ByVal temporada As String, _
                                ByVal dia As Double, ByVal mediodia As Double, ByVal semana As Double, ByVal fin As Double, ByVal dto As Double) As Integer

        ' An invalid connection string fails here in the constructor, outside the Try below, so it
        ' reaches the caller without a message box.
        Dim cn As New SqlConnection(CadenaConexion)
        ' A failed Open shows the message and then passes the exception on, so the caller gets
        ' an exception instead of a result code.
        Try
            ' A newly constructed connection is Closed, so Open runs on every call; only
            ' SqlException is caught, so other exceptions from Open pass up with no message.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch x As SqlException
            MessageBox.Show(x.Message)
            ' Throw with no operand rethrows the same SqlException with its original stack trace,
            ' so the command below is never built when the connection cannot open.
            Throw
        End Try

        Dim sqlCmd As New SqlCommand

        sqlCmd.Connection = cn
        ' With CommandType.StoredProcedure, SqlClient sends each parameter by its name, so the
        ' order of the Add calls below does not have to match the procedure's declaration order.
        sqlCmd.CommandText = "dbo.gestion_NuevoDiaCharter"
        sqlCmd.CommandType = CommandType.StoredProcedure

        ' ---------------------------------------------------------
        '                           Entradas 
        '----------------------------------------------------------
        Dim ejercicioParam As New SqlParameter("@ejercicio", SqlDbType.Int)
        ' The parameter names in these constructors are what the procedure sees; the local
        ' variable names play no part.
        ejercicioParam.Value = ejercicio
        sqlCmd.Parameters.Add(ejercicioParam)

        Dim fechaParam As New SqlParameter("@fecha", SqlDbType.DateTime)
        fechaParam.Value = fecha
        sqlCmd.Parameters.Add(fechaParam)

        ' No Size is set, so the length is taken from the string value; a Nothing value leaves the
        ' parameter unsupplied, and the procedure then applies its own default or raises an error.
        Dim temporadaParam As New SqlParameter("@temporada", SqlDbType.NVarChar)
        temporadaParam.Value = temporada
        sqlCmd.Parameters.Add(temporadaParam)

        ' The Double is converted and sent as Money, a type that holds four decimal places.
        Dim diaParam As New SqlParameter("@dia", SqlDbType.Money)
        diaParam.Value = dia
        sqlCmd.Parameters.Add(diaParam)

        ' The argument mediodia travels under the procedure name @medio.
        Dim mediodiaParam As New SqlParameter("@medio", SqlDbType.Money)
        mediodiaParam.Value = mediodia
        sqlCmd.Parameters.Add(mediodiaParam)

        Dim semanaParam As New SqlParameter("@semana", SqlDbType.Money)
        semanaParam.Value = semana
        sqlCmd.Parameters.Add(semanaParam)

        Dim finParam As New SqlParameter("@fin", SqlDbType.Money)
        finParam.Value = fin
        sqlCmd.Parameters.Add(finParam)

        ' The discount is sent as Float, a double-precision type, not Money, so it is not limited
        ' to four decimal places.
        Dim dtoParam As New SqlParameter("@dto", SqlDbType.Float)
        dtoParam.Value = dto
        sqlCmd.Parameters.Add(dtoParam)

        Dim returnValueParam As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        returnValueParam.Direction = ParameterDirection.ReturnValue
        sqlCmd.Parameters.Add(returnValueParam)

        Try
            ' The return value is only filled in once ExecuteNonQuery has completed, so it must be
            ' read after this call and not before.
            sqlCmd.ExecuteNonQuery()
            ' CShort narrows the Int to 16 bits before it widens back to Integer. A return of 5
            ' gives 5, and a return above 32767 raises OverflowException, which reaches the caller
            ' after Finally closes the connection.
            NuevoDiaCharter = CShort(sqlCmd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Close runs whether execution succeeded or threw, so a failing procedure does not
            ' leave the connection open. The exception still propagates, and the function then
            ' yields no result.
            cn.Close()
        End Try

    End Function


    ''' <summary>
    ''' Forwards four integers and a date to dbo.gestion_NuevoBooking and returns the procedure's
    ''' return code through the same 16-bit narrowing as NuevoDiaCharter.
    ''' </summary>
    Public Function NuevoBookung(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal fecha As Date, _
                                ByVal idbarco As Integer, ByVal reserva As Integer) As Integer

        Dim cn As New SqlConnection(CadenaConexion)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch x As SqlException
            MessageBox.Show(x.Message)
            Throw
        End Try

        Dim sqlCmd As New SqlCommand

        sqlCmd.Connection = cn
        ' The procedure name is spelled differently from this function's name. Only this string
        ' decides which procedure runs.
        sqlCmd.CommandText = "dbo.gestion_NuevoBooking"
        sqlCmd.CommandType = CommandType.StoredProcedure

        ' ---------------------------------------------------------
        '                           Entradas 
        '----------------------------------------------------------
        Dim idcodigoParam As New SqlParameter("@idcodigo", SqlDbType.Int)
        ' Each value is passed as given, with no range check in this method, so any validation of
        ' the identifiers happens in the procedure.
        idcodigoParam.Value = idcodigo
        sqlCmd.Parameters.Add(idcodigoParam)

        Dim fechaParam As New SqlParameter("@fecha", SqlDbType.DateTime)
        fechaParam.Value = fecha
        sqlCmd.Parameters.Add(fechaParam)

        Dim idbarcoParam As New SqlParameter("@idbarco", SqlDbType.Int)
        idbarcoParam.Value = idbarco
        sqlCmd.Parameters.Add(idbarcoParam)

        Dim reservaParam As New SqlParameter("@reserva", SqlDbType.Int)
        reservaParam.Value = reserva
        sqlCmd.Parameters.Add(reservaParam)

        Dim returnValueParam As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        returnValueParam.Direction = ParameterDirection.ReturnValue
        sqlCmd.Parameters.Add(returnValueParam)

        Try
            sqlCmd.ExecuteNonQuery()
            NuevoBookung = CShort(sqlCmd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The connection is closed here even when ExecuteNonQuery throws, for example when the
            ' procedure raises an error.
            cn.Close()
        End Try

    End Function


    ''' <summary>
    ''' Passes a source pair and a destination pair of integers to dbo.gestion_CopiaTarifaCharter.
    ''' The copy itself takes place in the procedure, and this method only forwards the four values
    ''' and returns its code.
    ''' </summary>
    Public Function NuevoCopiaTarifaCharter(ByVal CadenaConexion As String, ByVal EjercicioOrigen As Integer, ByVal EmbarcacionOrigen As Integer, ByVal EjercicioDestino As Integer, ByVal EmbarcacionDestino As Integer) As Integer

        Dim cn As New SqlConnection(CadenaConexion)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch x As SqlException
            MessageBox.Show(x.Message)
            Throw
        End Try

        Dim sqlCmd As New SqlCommand

        sqlCmd.Connection = cn
        ' The function name starts with Nuevo, but the procedure called is
        ' gestion_CopiaTarifaCharter.
        sqlCmd.CommandText = "dbo.gestion_CopiaTarifaCharter"
        sqlCmd.CommandType = CommandType.StoredProcedure

        ' ---------------------------------------------------------
        '                           Entradas 
        '----------------------------------------------------------
        Dim EjercicioOrigenParam As New SqlParameter("@EjercicioOrigen", SqlDbType.Int)
        ' Origin and destination are separate parameters with distinct names, so swapping the two
        ' Integer arguments at the call site is not caught by the compiler and sends the pairs the
        ' other way round.
        EjercicioOrigenParam.Value = EjercicioOrigen
        sqlCmd.Parameters.Add(EjercicioOrigenParam)

        Dim EmbarcacionOrigenParam As New SqlParameter("@EmbarcacionOrigen", SqlDbType.Int)
        EmbarcacionOrigenParam.Value = EmbarcacionOrigen
        sqlCmd.Parameters.Add(EmbarcacionOrigenParam)

        Dim EjercicioDestinoParam As New SqlParameter("@EjercicioDestino", SqlDbType.Int)
        EjercicioDestinoParam.Value = EjercicioDestino
        sqlCmd.Parameters.Add(EjercicioDestinoParam)

        Dim EmbarcacionDestinoParam As New SqlParameter("@EmbarcacionDestino", SqlDbType.Int)
        EmbarcacionDestinoParam.Value = EmbarcacionDestino
        sqlCmd.Parameters.Add(EmbarcacionDestinoParam)

        Dim returnValueParam As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        returnValueParam.Direction = ParameterDirection.ReturnValue
        sqlCmd.Parameters.Add(returnValueParam)

        Try
            sqlCmd.ExecuteNonQuery()
            ' The result goes through CShort like the other functions, so return codes outside
            ' -32768 to 32767 raise OverflowException.
            NuevoCopiaTarifaCharter = CShort(sqlCmd.Parameters("@RETURN_VALUE").Value)
        Finally
            cn.Close()
        End Try

    End Function


    Public Function NuevoVentasMes(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, _
                                    ByVal Mes1 As Double, ByVal Mes2 As Double, ByVal Mes3 As Double, ByVal Mes4 As Double, ByVal Mes5 As Double, ByVal Mes6 As Double, _
                                    ByVal Mes7 As Double, ByVal Mes8 As Double, ByVal Mes9 As Double, ByVal Mes10 As Double, ByVal Mes11 As Double, ByVal Mes12 As Double) As Integer

        Dim cn As New SqlConnection(CadenaConexion)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch x As SqlException
            MessageBox.Show(x.Message)
            Throw
        End Try

        Dim sqlCmd As New SqlCommand

        sqlCmd.Connection = cn
        ' The year parameter is named @Ejercicio here but @ejercicio in the day-rate functions.
        ' Both reach the procedure as written.
        sqlCmd.CommandText = "dbo.gestion_NuevoVentasMes"
        sqlCmd.CommandType = CommandType.StoredProcedure

        ' ---------------------------------------------------------
        '                           Entradas 
        '----------------------------------------------------------
        Dim EjercicioParam As New SqlParameter("@Ejercicio", SqlDbType.Int)
        EjercicioParam.Value = Ejercicio
        sqlCmd.Parameters.Add(EjercicioParam)

        ' Each monthly amount becomes a Money parameter, with the same four-decimal handling as
        ' the day rates.
        Dim Mes1Param As New SqlParameter("@mes1", SqlDbType.Money)
        Mes1Param.Value = Mes1
        sqlCmd.Parameters.Add(Mes1Param)

        Dim Mes2Param As New SqlParameter("@mes2", SqlDbType.Money)
        Mes2Param.Value = Mes2
        sqlCmd.Parameters.Add(Mes2Param)

        Dim Mes3Param As New SqlParameter("@mes3", SqlDbType.Money)
        Mes3Param.Value = Mes3
        sqlCmd.Parameters.Add(Mes3Param)

        Dim Mes4Param As New SqlParameter("@mes4", SqlDbType.Money)
        Mes4Param.Value = Mes4
        sqlCmd.Parameters.Add(Mes4Param)

        Dim Mes5Param As New SqlParameter("@mes5", SqlDbType.Money)
        Mes5Param.Value = Mes5
        sqlCmd.Parameters.Add(Mes5Param)

        Dim Mes6Param As New SqlParameter("@mes6", SqlDbType.Money)
        Mes6Param.Value = Mes6
        sqlCmd.Parameters.Add(Mes6Param)

        Dim Mes7Param As New SqlParameter("@mes7", SqlDbType.Money)
        Mes7Param.Value = Mes7
        sqlCmd.Parameters.Add(Mes7Param)

        Dim Mes8Param As New SqlParameter("@mes8", SqlDbType.Money)
        Mes8Param.Value = Mes8
        sqlCmd.Parameters.Add(Mes8Param)

        Dim Mes9Param As New SqlParameter("@mes9", SqlDbType.Money)
        Mes9Param.Value = Mes9
        sqlCmd.Parameters.Add(Mes9Param)

        Dim Mes10Param As New SqlParameter("@mes10", SqlDbType.Money)
        Mes10Param.Value = Mes10
        sqlCmd.Parameters.Add(Mes10Param)

        Dim Mes11Param As New SqlParameter("@mes11", SqlDbType.Money)
        Mes11Param.Value = Mes11
        sqlCmd.Parameters.Add(Mes11Param)

        Dim Mes12Param As New SqlParameter("@mes12", SqlDbType.Money)
        Mes12Param.Value = Mes12
        ' The twelfth month is the last input added before the return value.
        sqlCmd.Parameters.Add(Mes12Param)

        Dim returnValueParam As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        returnValueParam.Direction = ParameterDirection.ReturnValue
        sqlCmd.Parameters.Add(returnValueParam)

        Try
            sqlCmd.ExecuteNonQuery()
            ' The return code is narrowed with CShort, like the other functions in this class
            ' except NuevoTipoAmarre.
            NuevoVentasMes = CShort(sqlCmd.Parameters("@RETURN_VALUE").Value)
        Finally
            cn.Close()
        End Try

    End Function


    ''' <summary>
    ''' Sends one description string to dbo.gestion_NuevaTipoAmarre and returns the procedure's
    ''' return code at full Int width.
    ''' </summary>
    Public Function NuevoTipoAmarre(ByVal CadenaConexion As String, ByVal descripcion As String) As Integer

        Dim cn As New SqlConnection(CadenaConexion)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch x As SqlException
            MessageBox.Show(x.Message)
            Throw
        End Try

        Dim sqlCmd As New SqlCommand

        sqlCmd.Connection = cn
        ' The procedure name reads NuevaTipoAmarre, which differs from this function's name
        ' NuevoTipoAmarre.
        sqlCmd.CommandText = "dbo.gestion_NuevaTipoAmarre"
        sqlCmd.CommandType = CommandType.StoredProcedure

        ' ---------------------------------------------------------
        '                           Entradas 
        '----------------------------------------------------------
        Dim DescParam As New SqlParameter("Descripcion", SqlDbType.NVarChar)
        ' The NVarChar size is taken from the description's length, since no Size is set.
        DescParam.Value = descripcion
        sqlCmd.Parameters.Add(DescParam)

        Dim returnValueParam As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        returnValueParam.Direction = ParameterDirection.ReturnValue
        sqlCmd.Parameters.Add(returnValueParam)

        Try
            sqlCmd.ExecuteNonQuery()
            ' This function uses CInt instead of CShort, so the whole Int range of the return
            ' value comes through without overflow.
            NuevoTipoAmarre = CInt(sqlCmd.Parameters("@RETURN_VALUE").Value)
        Finally
            cn.Close()
        End Try

    End Function


    ''' <summary>
    ''' Sends 22 values to dbo.gestion_NuevoDiaAmarre. The first seven inputs and the discount have
    ''' the same parameter names and types as in NuevoDiaCharter, and the rest add the longer-period
    ''' amounts, the six month values, the text amarre and the integer tipoamarre.
    ''' </summary>
    Public Function NuevoDiaAmarre(ByVal CadenaConexion As String, ByVal ejercicio As Integer, ByVal fecha As Date, ByVal temporada As String, _
                                    ByVal dia As Double, ByVal mediodia As Double, ByVal semana As Double, ByVal fin As Double, ByVal dias15 As Double, ByVal Anual As Double, _
                                    ByVal Mes As Double, ByVal transito As Double, ByVal mes1 As Double, ByVal mes2 As Double, ByVal mes3 As Double, ByVal mes4 As Double, ByVal mes5 As Double, _
                                    ByVal mes6 As Double, ByVal alquiler As Double, ByVal G5 As Double, ByVal dto As Double, ByVal amarre As String, ByVal tipoamarre As Integer) As Integer

        Dim cn As New SqlConnection(CadenaConexion)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch x As SqlException
            MessageBox.Show(x.Message)
            Throw
        End Try

        Dim sqlCmd As New SqlCommand

        sqlCmd.Connection = cn
        ' Opening, parameter passing, result narrowing and closing follow the same pattern as
        ' NuevoDiaCharter.
        sqlCmd.CommandText = "dbo.gestion_NuevoDiaAmarre"
        sqlCmd.CommandType = CommandType.StoredProcedure

        ' ---------------------------------------------------------
        '                           Entradas 
        '----------------------------------------------------------
        Dim ejercicioParam As New SqlParameter("@ejercicio", SqlDbType.Int)
        ejercicioParam.Value = ejercicio
        sqlCmd.Parameters.Add(ejercicioParam)

        Dim fechaParam As New SqlParameter("@fecha", SqlDbType.DateTime)
        fechaParam.Value = fecha
        sqlCmd.Parameters.Add(fechaParam)

        ' As in NuevoDiaCharter, a Nothing string leaves @temporada unsupplied, and the same holds
        ' for @amarre below.
        Dim temporadaParam As New SqlParameter("@temporada", SqlDbType.NVarChar)
        temporadaParam.Value = temporada
        sqlCmd.Parameters.Add(temporadaParam)

        Dim diaParam As New SqlParameter("@dia", SqlDbType.Money)
        diaParam.Value = dia
        sqlCmd.Parameters.Add(diaParam)

        Dim mediodiaParam As New SqlParameter("@medio", SqlDbType.Money)
        mediodiaParam.Value = mediodia
        sqlCmd.Parameters.Add(mediodiaParam)

        Dim semanaParam As New SqlParameter("@semana", SqlDbType.Money)
        semanaParam.Value = semana
        sqlCmd.Parameters.Add(semanaParam)

        Dim finParam As New SqlParameter("@fin", SqlDbType.Money)
        finParam.Value = fin
        sqlCmd.Parameters.Add(finParam)

        ' From here the amounts continue as Money parameters. Each argument is matched only by the
        ' name string in its constructor.
        Dim dias15Param As New SqlParameter("@dias15", SqlDbType.Money)
        dias15Param.Value = dias15
        sqlCmd.Parameters.Add(dias15Param)

        Dim AnualParam As New SqlParameter("@anual", SqlDbType.Money)
        AnualParam.Value = Anual
        sqlCmd.Parameters.Add(AnualParam)

        ' The argument Mes is sent as @mensual, which keeps it apart from the six numbered @mes1
        ' to @mes6 values that follow.
        Dim mesParam As New SqlParameter("@mensual", SqlDbType.Money)
        mesParam.Value = Mes
        sqlCmd.Parameters.Add(mesParam)

        Dim transitoParam As New SqlParameter("@transito", SqlDbType.Money)
        transitoParam.Value = transito
        sqlCmd.Parameters.Add(transitoParam)

        ' The six numbered months map in order from mes1 to @mes1 up to mes6 to @mes6. This
        ' procedure receives six of them, while gestion_NuevoVentasMes receives twelve.
        Dim mes1Param As New SqlParameter("@mes1", SqlDbType.Money)
        mes1Param.Value = mes1
        sqlCmd.Parameters.Add(mes1Param)

        Dim mes2Param As New SqlParameter("@mes2", SqlDbType.Money)
        mes2Param.Value = mes2
        sqlCmd.Parameters.Add(mes2Param)

        Dim mes3Param As New SqlParameter("@mes3", SqlDbType.Money)
        mes3Param.Value = mes3
        sqlCmd.Parameters.Add(mes3Param)

        Dim mes4Param As New SqlParameter("@mes4", SqlDbType.Money)
        mes4Param.Value = mes4
        sqlCmd.Parameters.Add(mes4Param)

        Dim mes5Param As New SqlParameter("@mes5", SqlDbType.Money)
        mes5Param.Value = mes5
        sqlCmd.Parameters.Add(mes5Param)

        Dim mes6Param As New SqlParameter("@mes6", SqlDbType.Money)
        mes6Param.Value = mes6
        sqlCmd.Parameters.Add(mes6Param)

        Dim alquilerParam As New SqlParameter("@alquiler", SqlDbType.Money)
        alquilerParam.Value = alquiler
        sqlCmd.Parameters.Add(alquilerParam)

        Dim g5Param As New SqlParameter("@g5", SqlDbType.Money)
        g5Param.Value = G5
        sqlCmd.Parameters.Add(g5Param)

        ' The discount is sent as Float here too, unlike the Money amounts around it.
        Dim dtoParam As New SqlParameter("@dto", SqlDbType.Float)
        dtoParam.Value = dto
        sqlCmd.Parameters.Add(dtoParam)

        ' amarre is the only text input besides temporada, and its length is inferred from the
        ' value.
        Dim amarreParam As New SqlParameter("@amarre", SqlDbType.NVarChar)
        amarreParam.Value = amarre
        sqlCmd.Parameters.Add(amarreParam)

        ' tipoamarre is the only integer input besides the year.
        Dim tipoamarreParam As New SqlParameter("@tipoamarre", SqlDbType.Int)
        tipoamarreParam.Value = tipoamarre
        sqlCmd.Parameters.Add(tipoamarreParam)


        ' The return value parameter is added last, but because parameters go by name for stored
        ' procedures, its position in the collection makes no difference.
        Dim returnValueParam As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        returnValueParam.Direction = ParameterDirection.ReturnValue
        sqlCmd.Parameters.Add(returnValueParam)

        Try
            sqlCmd.ExecuteNonQuery()
            ' The return code is narrowed with CShort, so a code outside the 16-bit range raises
            ' OverflowException after the procedure has already run.
            NuevoDiaAmarre = CShort(sqlCmd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Close in Finally releases the connection on both success and failure, so no
            ' connection outlives the call.
            cn.Close()
        End Try

    End Function

End Class
End Namespace
