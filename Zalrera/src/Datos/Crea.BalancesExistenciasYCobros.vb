' Inserts records into a SQL Server database by calling stored procedures, one per public
' function. Every function follows the same path: build a new SqlConnection from the caller's
' connection string, open it (showing and rethrowing any SqlException), add one named input
' parameter per argument plus a ReturnValue parameter, run ExecuteNonQuery, and hand back the
' procedure's RETURN value converted through CShort. No state is shared between calls, because
' each connection lives only for one call and is closed in a Finally block. NuevobalanceS and
' NuevobalanceS2 differ only in the procedure they call.
Namespace Datos
Partial Public Class Crea

#Region "contabilidad"
    ''' <summary>
    ''' Sends ten values to dbo.conta_NuevoConfigBS and returns whatever integer the procedure
    ''' RETURNs. The caller chooses the meaning of that code, because nothing here checks it. The
    ''' connection string is used as given, so a malformed one fails in the SqlConnection
    ''' constructor before the Try below and reaches the caller without a message box.
    ''' </summary>
    Public Function NuevobalanceS(ByVal CadenaConexion As String, ByVal Descripcion As String, ByVal tipo As Integer, ByVal ejerplan As Integer, ByVal texto As String, ByVal nli As Integer, ByVal valor As Integer, _
                            ByVal acumula As String, ByVal cuentas As String, ByVal registro As Integer, ByVal fregistro As String) As Integer
        Dim Conexion As SqlClient.SqlConnection
        Dim Comando As SqlClient.SqlCommand
        Dim parDescripcion, parFrecibida, parRetorno As SqlClient.SqlParameter
        Dim parTipo As SqlClient.SqlParameter
        Dim parEjerPlan As SqlClient.SqlParameter
        Dim parTexto As SqlClient.SqlParameter
        Dim parNli As SqlClient.SqlParameter
        Dim parValor As SqlClient.SqlParameter
        Dim parAcumula As SqlClient.SqlParameter
        Dim parCuentas As SqlClient.SqlParameter
        Dim parRegistro As SqlClient.SqlParameter
        ' The connection belongs to this call alone. It is opened here and closed in the Finally
        ' at the end, so callers never receive or share it.
        Conexion = New SqlClient.SqlConnection(CadenaConexion)
        Try
            ' A connection that was just constructed starts Closed, so Open runs on every call.
            ' The state test only matters if this block is reused with a connection that might
            ' already be open.
            If Not Conexion.State = ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            ' Only a SqlException raised while opening is shown to the user. The bare Throw
            ' rethrows it with its stack trace intact, so the caller still has to handle it.
            ' Errors raised later by ExecuteNonQuery are not shown here.
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Comando = New SqlClient.SqlCommand
        Comando.Connection = Conexion
        ' With CommandType.StoredProcedure, SqlClient passes every argument by its "@" name. The
        ' order of the Add calls below therefore does not have to match the procedure's
        ' declaration, but each name must match exactly.
        Comando.CommandText = "dbo.conta_NuevoConfigBS"
        Comando.CommandType = CommandType.StoredProcedure
        'Definimos los parametros
        'Introducimos los valores        
        'Parámetro de entrada
        parDescripcion = New SqlClient.SqlParameter("@descripcion", SqlDbType.NVarChar)
        ' No size is given for this NVarChar parameter, so SqlClient takes the size from the
        ' length of the string. If the value is Nothing rather than DBNull.Value, the parameter is
        ' left out of the call and the procedure falls back to its own default for it.
        parDescripcion.Value = Descripcion
        Comando.Parameters.Add(parDescripcion)

        parTipo = New SqlClient.SqlParameter("@tipo", SqlDbType.Int)
        parTipo.Value = tipo
        Comando.Parameters.Add(parTipo)

        parEjerPlan = New SqlClient.SqlParameter("@ejercicioplan", SqlDbType.Int)
        parEjerPlan.Value = ejerplan
        Comando.Parameters.Add(parEjerPlan)

        parTexto = New SqlClient.SqlParameter("@texto", SqlDbType.NVarChar)
        parTexto.Value = texto
        Comando.Parameters.Add(parTexto)

        parNli = New SqlClient.SqlParameter("@nli", SqlDbType.Int)
        parNli.Value = nli
        Comando.Parameters.Add(parNli)

        parValor = New SqlClient.SqlParameter("@valor", SqlDbType.Int)
        parValor.Value = valor
        Comando.Parameters.Add(parValor)

        parAcumula = New SqlClient.SqlParameter("@acumula", SqlDbType.NChar)
        ' The acumula string goes out as fixed-length NChar, and its size is inferred from the
        ' value. For example, a one-character argument is sent as NChar(1).
        parAcumula.Value = acumula
        Comando.Parameters.Add(parAcumula)

        parCuentas = New SqlClient.SqlParameter("@cuentas", SqlDbType.NVarChar)
        ' cuentas is forwarded untouched as one NVarChar value. Any list format inside it is left
        ' for the procedure to interpret.
        parCuentas.Value = cuentas
        Comando.Parameters.Add(parCuentas)

        parRegistro = New SqlClient.SqlParameter("@registro", SqlDbType.Int)
        parRegistro.Value = registro
        Comando.Parameters.Add(parRegistro)

        parFrecibida = New SqlClient.SqlParameter("@fregistro", SqlDbType.NVarChar)
        ' fregistro reaches the procedure as text rather than a date. Its format is whatever the
        ' caller built, and SQL Server does the conversion, if any is needed.
        parFrecibida.Value = fregistro
        Comando.Parameters.Add(parFrecibida)

        'Parámetro de salida
        parRetorno = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' A ReturnValue parameter receives the integer from the procedure's RETURN statement. It
        ' is not sent as an argument, and SQL Server supplies 0 when the procedure ends without an
        ' explicit RETURN.
        parRetorno.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(parRetorno)

        Try
            ' The row count that ExecuteNonQuery reports is discarded. Success is signalled only
            ' through the RETURN value read on the next line.
            Comando.ExecuteNonQuery()                               'Ejecutamos el procedimiento almacenado
            ' CShort narrows the Int return value to 16 bits before it is widened back to Integer.
            ' A RETURN of 7 comes back as 7, while a RETURN of 40000 raises OverflowException.
            ' Because the Finally still runs, the connection is closed either way.
            NuevobalanceS = CShort(Comando.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' Close runs whether ExecuteNonQuery succeeds or throws. On a failure the exception
            ' propagates unchanged and no return value is produced.
            Conexion.Close()
        End Try
    End Function

    ''' <summary>
    ''' Takes the same ten values in the same order and with the same parameter names as
    ''' NuevobalanceS, but sends them to dbo.conta_NuevoConfigBS2. A change to the argument list of
    ''' one procedure must be made in the matching function separately.
    ''' </summary>
    Public Function NuevobalanceS2(ByVal CadenaConexion As String, ByVal Descripcion As String, ByVal tipo As Integer, ByVal ejerplan As Integer, ByVal texto As String, ByVal nli As Integer, ByVal valor As Integer, _
                            ByVal acumula As String, ByVal cuentas As String, ByVal registro As Integer, ByVal fregistro As String) As Integer
        Dim Conexion As SqlClient.SqlConnection
        Dim Comando As SqlClient.SqlCommand
        Dim parDescripcion, parFrecibida, parRetorno As SqlClient.SqlParameter
        Dim parTipo As SqlClient.SqlParameter
        Dim parEjerPlan As SqlClient.SqlParameter
        Dim parTexto As SqlClient.SqlParameter
        Dim parNli As SqlClient.SqlParameter
        Dim parValor As SqlClient.SqlParameter
        Dim parAcumula As SqlClient.SqlParameter
        Dim parCuentas As SqlClient.SqlParameter
        Dim parRegistro As SqlClient.SqlParameter
        Conexion = New SqlClient.SqlConnection(CadenaConexion)
        Try
            If Not Conexion.State = ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            ' As in NuevobalanceS, only failures while opening the connection are shown, and they
            ' are then rethrown.
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Comando = New SqlClient.SqlCommand
        Comando.Connection = Conexion
        ' This procedure name is the only thing that sets this function apart from NuevobalanceS.
        Comando.CommandText = "dbo.conta_NuevoConfigBS2"
        Comando.CommandType = CommandType.StoredProcedure
        'Definimos los parametros
        'Introducimos los valores        
        'Parámetro de entrada
        parDescripcion = New SqlClient.SqlParameter("@descripcion", SqlDbType.NVarChar)
        parDescripcion.Value = Descripcion
        Comando.Parameters.Add(parDescripcion)

        parTipo = New SqlClient.SqlParameter("@tipo", SqlDbType.Int)
        parTipo.Value = tipo
        Comando.Parameters.Add(parTipo)

        parEjerPlan = New SqlClient.SqlParameter("@ejercicioplan", SqlDbType.Int)
        parEjerPlan.Value = ejerplan
        Comando.Parameters.Add(parEjerPlan)

        parTexto = New SqlClient.SqlParameter("@texto", SqlDbType.NVarChar)
        parTexto.Value = texto
        Comando.Parameters.Add(parTexto)

        parNli = New SqlClient.SqlParameter("@nli", SqlDbType.Int)
        parNli.Value = nli
        Comando.Parameters.Add(parNli)

        parValor = New SqlClient.SqlParameter("@valor", SqlDbType.Int)
        parValor.Value = valor
        Comando.Parameters.Add(parValor)

        parAcumula = New SqlClient.SqlParameter("@acumula", SqlDbType.NChar)
        parAcumula.Value = acumula
        Comando.Parameters.Add(parAcumula)

        parCuentas = New SqlClient.SqlParameter("@cuentas", SqlDbType.NVarChar)
        parCuentas.Value = cuentas
        Comando.Parameters.Add(parCuentas)

        parRegistro = New SqlClient.SqlParameter("@registro", SqlDbType.Int)
        parRegistro.Value = registro
        Comando.Parameters.Add(parRegistro)

        parFrecibida = New SqlClient.SqlParameter("@fregistro", SqlDbType.NVarChar)
        parFrecibida.Value = fregistro
        Comando.Parameters.Add(parFrecibida)

        'Parámetro de salida
        parRetorno = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parRetorno.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(parRetorno)

        Try
            Comando.ExecuteNonQuery()                               'Ejecutamos el procedimiento almacenado
            ' The same CShort narrowing applies: return codes outside -32768 to 32767 raise
            ' OverflowException instead of being returned.
            NuevobalanceS2 = CShort(Comando.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
    End Function

    ''' <summary>
    ''' Sends 64 values to dbo.conta_NuevoExistencia: four identifying values, two groups of twelve
    ''' "a" amounts, four single amounts, two groups of twelve "b" amounts, six more single amounts,
    ''' tipodiario and observaciones. Every amount arrives as a Double and is sent as SQL money. SQL
    ''' money keeps four decimal places and is limited to about plus or minus 922 trillion, so a
    ''' larger Double fails when the command executes.
    ''' </summary>
    Public Function NuevoExistencia(ByVal CadenaConexion As String, ByVal ejercicio As Integer, ByVal Cuenta As String, ByVal descripcion As String, ByVal inicio As Double, ByVal de1a As Double, ByVal de2a As Double, ByVal de3a As Double, ByVal de4a As Double, ByVal de5a As Double, ByVal de6a As Double, ByVal de7a As Double, ByVal de8a As Double, _
                            ByVal de9a As Double, ByVal de10a As Double, ByVal de11a As Double, ByVal de12a As Double, ByVal ha1a As Double, ByVal ha2a As Double, ByVal ha3a As Double, ByVal ha4a As Double, ByVal ha5a As Double, ByVal ha6a As Double, ByVal ha7a As Double, ByVal ha8a As Double, ByVal ha9a As Double, ByVal ha10a As Double, ByVal ha11a As Double, ByVal ha12a As Double, _
                            ByVal debecierrea As Double, ByVal habercierrea As Double, ByVal haberapertura As Double, ByVal debeapertura As Double, ByVal de1b As Double, ByVal de2b As Double, ByVal de3b As Double, ByVal de4b As Double, ByVal de5b As Double, ByVal de6b As Double, ByVal de7b As Double, ByVal de8b As Double, ByVal de9b As Double, ByVal de10b As Double, ByVal de11b As Double, ByVal de12b As Double, _
                            ByVal ha1b As Double, ByVal ha2b As Double, ByVal ha3b As Double, ByVal ha4b As Double, ByVal ha5b As Double, ByVal ha6b As Double, ByVal ha7b As Double, ByVal ha8b As Double, ByVal ha9b As Double, ByVal ha10b As Double, ByVal ha11b As Double, ByVal ha12b As Double, _
                            ByVal debecierreb As Double, ByVal habercierreb As Double, ByVal deregula As Double, ByVal haregulaa As Double, ByVal deregulab As Double, ByVal haregulab As Double, _
                            ByVal tipodiario As Integer, ByVal observaciones As String) As Integer
        Dim Conexion As SqlClient.SqlConnection
        Dim Comando As SqlClient.SqlCommand
        ' The numbers in the ParamN names are only variable names and do not follow the order in
        ' which parameters are added. Binding is by the "@" name passed to each constructor, so
        ' renumbering or reordering these variables changes nothing on the server.
        Dim Param1, Param2, Param3, Param4, Param5, Param6, Param7, Param8, Param9, Param10, Parret As SqlClient.SqlParameter
        Dim Param11, Param12, Param13, Param14, Param15, Param16, Param17, Param18, Param19, Param20, Param21, Param22, Param23, Param24, Param25, Param26, Param27, Param28, Param29, Param30 As SqlClient.SqlParameter
        Dim Param31, Param32, Param33, Param34, Param35, Param36, Param37, Param38, Param39, Param40, Param41, Param42, Param43, Param44, Param45, Param46, Param47, Param48, Param49, Param50 As SqlClient.SqlParameter
        Dim Param51, Param52, Param53, Param54, Param55, Param56, Param57, Param58, Param59, Param60, Param61, Param62, Param63 As SqlClient.SqlParameter

        Conexion = New SqlClient.SqlConnection(CadenaConexion)
        Try
            If Not Conexion.State = ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        'Definimos el comando
        'a ejecutar
        Comando = New SqlClient.SqlCommand
        Comando.Connection = Conexion
        ' The connection handling above is the same as in the other functions, so an open failure
        ' is shown and rethrown before any parameter is built.
        Comando.CommandText = "dbo.conta_NuevoExistencia"
        Comando.CommandType = CommandType.StoredProcedure
        'Definimos los parametros
        'Introducimos los valores        

        'Parámetro de entrada
        Param1 = New SqlClient.SqlParameter("@ejercicio", SqlDbType.Int)
        Param1.Value = ejercicio
        Comando.Parameters.Add(Param1)

        'Parámetro de entrada
        Param8 = New SqlClient.SqlParameter("@codigo", SqlDbType.Char)
        ' The Cuenta argument is sent under the name @codigo as fixed-length Char, with its length
        ' taken from the string. For example, a ten-character account string is sent as Char(10).
        Param8.Value = Cuenta
        Comando.Parameters.Add(Param8)

        'Parámetro de entrada
        Param15 = New SqlClient.SqlParameter("@descripcion", SqlDbType.NVarChar)
        Param15.Value = descripcion
        Comando.Parameters.Add(Param15)

        'Parámetro de entrada
        Param28 = New SqlClient.SqlParameter("@inicio", SqlDbType.Money)
        ' Each Double such as inicio is converted to a decimal for the Money type when the command
        ' runs. This conversion happens at execution, not when Value is assigned.
        Param28.Value = inicio
        Comando.Parameters.Add(Param28)


        'sumas a
        Param36 = New SqlClient.SqlParameter("@de1a", SqlDbType.Money)
        ' First of the twelve de...a values, de1a to de12a, each added under its own "@" name.
        Param36.Value = de1a
        Comando.Parameters.Add(Param36)

        Param49 = New SqlClient.SqlParameter("@de2a", SqlDbType.Money)
        Param49.Value = de2a
        Comando.Parameters.Add(Param49)

        Param57 = New SqlClient.SqlParameter("@de3a", SqlDbType.Money)
        Param57.Value = de3a
        Comando.Parameters.Add(Param57)

        Param58 = New SqlClient.SqlParameter("@de4a", SqlDbType.Money)
        Param58.Value = de4a
        Comando.Parameters.Add(Param58)

        Param59 = New SqlClient.SqlParameter("@de5a", SqlDbType.Money)
        Param59.Value = de5a
        Comando.Parameters.Add(Param59)

        Param2 = New SqlClient.SqlParameter("@de6a", SqlDbType.Money)
        Param2.Value = de6a
        Comando.Parameters.Add(Param2)

        Param3 = New SqlClient.SqlParameter("@de7a", SqlDbType.Money)
        Param3.Value = de7a
        Comando.Parameters.Add(Param3)

        Param4 = New SqlClient.SqlParameter("@de8a", SqlDbType.Money)
        Param4.Value = de8a
        Comando.Parameters.Add(Param4)

        Param5 = New SqlClient.SqlParameter("@de9a", SqlDbType.Money)
        Param5.Value = de9a
        Comando.Parameters.Add(Param5)

        Param6 = New SqlClient.SqlParameter("@de10a", SqlDbType.Money)
        Param6.Value = de10a
        Comando.Parameters.Add(Param6)

        Param7 = New SqlClient.SqlParameter("@de11a", SqlDbType.Money)
        Param7.Value = de11a
        Comando.Parameters.Add(Param7)

        Param9 = New SqlClient.SqlParameter("@de12a", SqlDbType.Money)
        Param9.Value = de12a
        Comando.Parameters.Add(Param9)

        ' haberes a
        Param10 = New SqlClient.SqlParameter("@ha1a", SqlDbType.Money)
        ' First of the twelve ha...a values. They mirror the de...a group above, and each one
        ' binds by name.
        Param10.Value = ha1a
        Comando.Parameters.Add(Param10)

        Param11 = New SqlClient.SqlParameter("@ha2a", SqlDbType.Money)
        Param11.Value = ha2a
        Comando.Parameters.Add(Param11)

        Param12 = New SqlClient.SqlParameter("@ha3a", SqlDbType.Money)
        Param12.Value = ha3a
        Comando.Parameters.Add(Param12)

        Param13 = New SqlClient.SqlParameter("@ha4a", SqlDbType.Money)
        Param13.Value = ha4a
        Comando.Parameters.Add(Param13)

        Param14 = New SqlClient.SqlParameter("@ha5a", SqlDbType.Money)
        Param14.Value = ha5a
        Comando.Parameters.Add(Param14)

        Param16 = New SqlClient.SqlParameter("@ha6a", SqlDbType.Money)
        Param16.Value = ha6a
        Comando.Parameters.Add(Param16)

        Param17 = New SqlClient.SqlParameter("@ha7a", SqlDbType.Money)
        Param17.Value = ha7a
        Comando.Parameters.Add(Param17)

        Param18 = New SqlClient.SqlParameter("@ha8a", SqlDbType.Money)
        Param18.Value = ha8a
        Comando.Parameters.Add(Param18)

        Param19 = New SqlClient.SqlParameter("@ha9a", SqlDbType.Money)
        Param19.Value = ha9a
        Comando.Parameters.Add(Param19)

        Param20 = New SqlClient.SqlParameter("@ha10a", SqlDbType.Money)
        Param20.Value = ha10a
        Comando.Parameters.Add(Param20)

        Param21 = New SqlClient.SqlParameter("@ha11a", SqlDbType.Money)
        Param21.Value = ha11a
        Comando.Parameters.Add(Param21)

        Param22 = New SqlClient.SqlParameter("@ha12a", SqlDbType.Money)
        Param22.Value = ha12a
        Comando.Parameters.Add(Param22)


        ' These four single amounts sit between the "a" groups and the "b" groups. Each one maps
        ' directly from the argument with the same name.
        Param23 = New SqlClient.SqlParameter("@debecierrea", SqlDbType.Money)
        Param23.Value = debecierrea
        Comando.Parameters.Add(Param23)

        Param24 = New SqlClient.SqlParameter("@habercierrea", SqlDbType.Money)
        Param24.Value = habercierrea
        Comando.Parameters.Add(Param24)

        Param25 = New SqlClient.SqlParameter("@haberapertura", SqlDbType.Money)
        Param25.Value = haberapertura
        Comando.Parameters.Add(Param25)

        Param26 = New SqlClient.SqlParameter("@debeapertura", SqlDbType.Money)
        Param26.Value = debeapertura
        Comando.Parameters.Add(Param26)

        'sumas B
        Param27 = New SqlClient.SqlParameter("@de1b", SqlDbType.Money)
        ' Start of the twelve de...b values, which follow the same pattern as the "a" set.
        Param27.Value = de1b
        Comando.Parameters.Add(Param27)

        Param29 = New SqlClient.SqlParameter("@de2b", SqlDbType.Money)
        Param29.Value = de2b
        Comando.Parameters.Add(Param29)

        Param30 = New SqlClient.SqlParameter("@de3b", SqlDbType.Money)
        Param30.Value = de3b
        Comando.Parameters.Add(Param30)


        Param31 = New SqlClient.SqlParameter("@de4b", SqlDbType.Money)
        Param31.Value = de4b
        Comando.Parameters.Add(Param31)

        Param32 = New SqlClient.SqlParameter("@de5b", SqlDbType.Money)
        Param32.Value = de5b
        Comando.Parameters.Add(Param32)

        Param33 = New SqlClient.SqlParameter("@de6b", SqlDbType.Money)
        Param33.Value = de6b
        Comando.Parameters.Add(Param33)

        Param34 = New SqlClient.SqlParameter("@de7b", SqlDbType.Money)
        Param34.Value = de7b
        Comando.Parameters.Add(Param34)

        Param35 = New SqlClient.SqlParameter("@de8b", SqlDbType.Money)
        Param35.Value = de8b
        Comando.Parameters.Add(Param35)

        Param37 = New SqlClient.SqlParameter("@de9b", SqlDbType.Money)
        Param37.Value = de9b
        Comando.Parameters.Add(Param37)

        Param38 = New SqlClient.SqlParameter("@de10b", SqlDbType.Money)
        Param38.Value = de10b
        Comando.Parameters.Add(Param38)

        Param39 = New SqlClient.SqlParameter("@de11b", SqlDbType.Money)
        Param39.Value = de11b
        Comando.Parameters.Add(Param39)

        Param40 = New SqlClient.SqlParameter("@de12b", SqlDbType.Money)
        Param40.Value = de12b
        Comando.Parameters.Add(Param40)

        'HABER b 
        Param41 = New SqlClient.SqlParameter("@ha1b", SqlDbType.Money)
        ' Start of the twelve ha...b values. Each argument is tied to exactly the "@" name written
        ' in its constructor, so that string is what the procedure must declare.
        Param41.Value = ha1b
        Comando.Parameters.Add(Param41)

        Param42 = New SqlClient.SqlParameter("@ha2b", SqlDbType.Money)
        Param42.Value = ha2b
        Comando.Parameters.Add(Param42)

        Param43 = New SqlClient.SqlParameter("@ha3b", SqlDbType.Money)
        Param43.Value = ha3b
        Comando.Parameters.Add(Param43)

        Param44 = New SqlClient.SqlParameter("@ha4b", SqlDbType.Money)
        Param44.Value = ha4b
        Comando.Parameters.Add(Param44)

        Param45 = New SqlClient.SqlParameter("@ha5b", SqlDbType.Money)
        Param45.Value = ha5b
        Comando.Parameters.Add(Param45)

        Param46 = New SqlClient.SqlParameter("@ha6b", SqlDbType.Money)
        Param46.Value = ha6b
        Comando.Parameters.Add(Param46)

        Param47 = New SqlClient.SqlParameter("@ha7b", SqlDbType.Money)
        Param47.Value = ha7b
        Comando.Parameters.Add(Param47)

        Param48 = New SqlClient.SqlParameter("@ha8b", SqlDbType.Money)
        Param48.Value = ha8b
        Comando.Parameters.Add(Param48)

        Param50 = New SqlClient.SqlParameter("@hab9b", SqlDbType.Money)
        Param50.Value = ha9b
        Comando.Parameters.Add(Param50)

        Param51 = New SqlClient.SqlParameter("@ha10b", SqlDbType.Money)
        Param51.Value = ha10b
        Comando.Parameters.Add(Param51)

        Param52 = New SqlClient.SqlParameter("@ha11b", SqlDbType.Money)
        Param52.Value = ha11b
        Comando.Parameters.Add(Param52)

        Param53 = New SqlClient.SqlParameter("@ha12b", SqlDbType.Money)
        Param53.Value = ha12b
        Comando.Parameters.Add(Param53)

        Param54 = New SqlClient.SqlParameter("@debecierreb", SqlDbType.Money)
        ' The last six amounts, debecierreb through haregulab, are each passed through as money
        ' without any change.
        Param54.Value = debecierreb
        Comando.Parameters.Add(Param54)

        Param55 = New SqlClient.SqlParameter("@habercierreb", SqlDbType.Money)
        Param55.Value = habercierreb
        Comando.Parameters.Add(Param55)

        Param56 = New SqlClient.SqlParameter("@dereguala", SqlDbType.Money)
        Param56.Value = deregula
        Comando.Parameters.Add(Param56)

        Param60 = New SqlClient.SqlParameter("@haregulaa", SqlDbType.Money)
        Param60.Value = haregulaa
        Comando.Parameters.Add(Param60)

        Param61 = New SqlClient.SqlParameter("@deregulab", SqlDbType.Money)
        Param61.Value = deregulab
        Comando.Parameters.Add(Param61)

        Param62 = New SqlClient.SqlParameter("@haregulab", SqlDbType.Money)
        Param62.Value = haregulab
        Comando.Parameters.Add(Param62)

        Param63 = New SqlClient.SqlParameter("@tipodiario", SqlDbType.Int)
        ' tipodiario is the only integer parameter after ejercicio, and it is passed through as
        ' given.
        Param63.Value = tipodiario
        Comando.Parameters.Add(Param63)

        ' Param62 is reassigned here after the earlier @haregulab parameter was added under that
        ' variable. The collection keeps its own reference to that earlier parameter, so both
        ' @haregulab and @observaciones are sent.
        Param62 = New SqlClient.SqlParameter("@observaciones", SqlDbType.NVarChar)
        Param62.Value = observaciones
        Comando.Parameters.Add(Param62)

        'Parámetro de salida
        Parret = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' As in the other functions, the ReturnValue parameter is added last. Its position makes
        ' no difference, because SqlClient fills it by direction and not by order.
        Parret.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(Parret)

        Try
            Comando.ExecuteNonQuery()                               'Ejecutamos el procedimiento almacenado
            ' The return value is narrowed through CShort, exactly as in the balance functions.
            NuevoExistencia = CShort(Comando.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' The connection is closed even when one of the 64 values makes the call fail, for
            ' example an amount outside the money range.
            Conexion.Close()
        End Try
    End Function


    Public Function NuevoCobro(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Centro As Integer, ByVal Cliente As Integer, _
                         ByVal Banco As Integer, ByVal importe As Double, ByVal Gastos As Double, ByVal Impcobrado As Double, ByVal Femision As Date, ByVal Fvto As Date, _
                         ByVal Tipo As Integer, ByVal Concepto As String, ByVal Cobrado As Boolean, ByVal FP As Integer, ByVal Remesa As Integer, ByVal Cheque As String, ByVal Cta As String, _
                         ByVal Nli As Integer, ByVal Ejerciciodoc As Integer, ByVal Centrodoc As Integer, ByVal Seriedoc As String, ByVal numerodoc As Integer) As Integer
        Dim Conexion As SqlClient.SqlConnection
        Dim Comando As SqlClient.SqlCommand
        Dim parEjercicio As SqlClient.SqlParameter
        Dim parCentro As SqlClient.SqlParameter
        Dim parSerie As SqlClient.SqlParameter
        Dim parNumero As SqlClient.SqlParameter
        Dim parCliente As SqlClient.SqlParameter
        Dim parBanco As SqlClient.SqlParameter
        Dim parImporte As SqlClient.SqlParameter
        Dim parImpcobrado As SqlClient.SqlParameter
        Dim parFemision As SqlClient.SqlParameter
        Dim parFvto As SqlClient.SqlParameter
        Dim parTipo As SqlClient.SqlParameter
        Dim parConcepto As SqlClient.SqlParameter
        Dim parCobrado As SqlClient.SqlParameter
        Dim parFP As SqlClient.SqlParameter
        Dim parRemesa As SqlClient.SqlParameter
        Dim parCheque As SqlClient.SqlParameter
        Dim parCta As SqlClient.SqlParameter
        Dim parRetorno As SqlClient.SqlParameter
        Dim parGastos As SqlClient.SqlParameter
        Dim parDocumento As SqlClient.SqlParameter
        Dim parNli As SqlClient.SqlParameter
        Dim parEjerciciodoc As SqlClient.SqlParameter
        Dim parCentrodoc As SqlClient.SqlParameter
        Dim parSeriedoc As SqlClient.SqlParameter
        Dim parNumerodoc As SqlClient.SqlParameter
        ' The connection is per call here as well, and only failures while opening it are shown to
        ' the user before being rethrown.
        Conexion = New SqlClient.SqlConnection(CadenaConexion)
        Try
            If Not Conexion.State = ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Comando = New SqlClient.SqlCommand
        Comando.Connection = Conexion
        ' This procedure lives under the gestion_ prefix, while the other three functions call
        ' conta_ procedures. Only the name sent here selects which one runs.
        Comando.CommandText = "dbo.gestion_NuevoCobro"
        Comando.CommandType = CommandType.StoredProcedure
        'Definimos los parametros
        'Introducimos los valores
        'Parámetros de entrada
        parEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        parEjercicio.Value = Ejercicio
        Comando.Parameters.Add(parEjercicio)

        ' Parameters are added in a different order from the method signature (Centro before
        ' Serie, Gastos after Cta). This is harmless, because stored-procedure arguments bind by
        ' name.
        parCentro = New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        parCentro.Value = Centro
        Comando.Parameters.Add(parCentro)

        parSerie = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        ' Serie goes out as Char sized to the string's length. Trailing spaces in the argument are
        ' part of that length.
        parSerie.Value = Serie
        Comando.Parameters.Add(parSerie)

        parNumero = New SqlClient.SqlParameter("@Numero", SqlDbType.Int)
        parNumero.Value = Numero
        Comando.Parameters.Add(parNumero)


        parCliente = New SqlClient.SqlParameter("@Idcliente", SqlDbType.Int)
        parCliente.Value = Cliente
        Comando.Parameters.Add(parCliente)

        parBanco = New SqlClient.SqlParameter("@Idbanco", SqlDbType.Int)
        parBanco.Value = Banco
        Comando.Parameters.Add(parBanco)

        parImporte = New SqlClient.SqlParameter("@Importe", SqlDbType.Money)
        parImporte.Value = importe
        Comando.Parameters.Add(parImporte)

        parImpcobrado = New SqlClient.SqlParameter("@Impcobrado", SqlDbType.Money)
        parImpcobrado.Value = Impcobrado
        Comando.Parameters.Add(parImpcobrado)

        parFemision = New SqlClient.SqlParameter("@Femision", SqlDbType.DateTime)
        ' SqlDbType.DateTime accepts only dates from 1753 to 9999. A Date left at its default
        ' value of year 1 therefore makes the command fail when it executes, before the procedure
        ' runs.
        parFemision.Value = Femision
        Comando.Parameters.Add(parFemision)

        parFvto = New SqlClient.SqlParameter("@Fvto", SqlDbType.DateTime)
        parFvto.Value = Fvto
        Comando.Parameters.Add(parFvto)

        parTipo = New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        parTipo.Value = Tipo
        Comando.Parameters.Add(parTipo)

        parConcepto = New SqlClient.SqlParameter("@Concepto", SqlDbType.Char)
        parConcepto.Value = Concepto
        Comando.Parameters.Add(parConcepto)

        parCobrado = New SqlClient.SqlParameter("@Cobrado", SqlDbType.Bit)
        ' The Boolean Cobrado maps to Bit, so True is sent as 1 and False as 0.
        parCobrado.Value = Cobrado
        Comando.Parameters.Add(parCobrado)

        parFP = New SqlClient.SqlParameter("@Idfpago", SqlDbType.Int)
        parFP.Value = FP
        Comando.Parameters.Add(parFP)

        parRemesa = New SqlClient.SqlParameter("@Remesa", SqlDbType.Int)
        parRemesa.Value = Remesa
        Comando.Parameters.Add(parRemesa)

        parCheque = New SqlClient.SqlParameter("@Numerocheque", SqlDbType.Char)
        parCheque.Value = Cheque
        Comando.Parameters.Add(parCheque)

        parCta = New SqlClient.SqlParameter("@Cta", SqlDbType.Char)
        parCta.Value = Cta
        Comando.Parameters.Add(parCta)

        parGastos = New SqlClient.SqlParameter("@Gastos", SqlDbType.Money)
        parGastos.Value = Gastos
        ' Gastos is a separate money value from importe and Impcobrado, and all three are
        ' converted from Double in the same way.
        Comando.Parameters.Add(parGastos)

        parDocumento = New SqlClient.SqlParameter("@Documento", SqlDbType.NVarChar)
        ' @Documento has no matching argument, so every call sends the same literal value
        ' regardless of the other inputs.
        parDocumento.Value = ""
        Comando.Parameters.Add(parDocumento)

        parNli = New SqlClient.SqlParameter("@Nli", SqlDbType.Int)
        ' Nli and the four ...doc values that follow are passed straight through. This function
        ' never checks them against Ejercicio, Centro, Serie or Numero.
        parNli.Value = Nli
        Comando.Parameters.Add(parNli)

        parEjerciciodoc = New SqlClient.SqlParameter("@Ejerciciodoc", SqlDbType.Int)
        parEjerciciodoc.Value = Ejerciciodoc
        Comando.Parameters.Add(parEjerciciodoc)

        parCentrodoc = New SqlClient.SqlParameter("@Centrodoc", SqlDbType.Int)
        parCentrodoc.Value = Centrodoc
        Comando.Parameters.Add(parCentrodoc)

        parSeriedoc = New SqlClient.SqlParameter("@Seriedoc", SqlDbType.Char)
        parSeriedoc.Value = Seriedoc
        Comando.Parameters.Add(parSeriedoc)

        parNumerodoc = New SqlClient.SqlParameter("@Numerodoc", SqlDbType.Int)
        parNumerodoc.Value = numerodoc
        Comando.Parameters.Add(parNumerodoc)

        'Parámetro de salida
        parRetorno = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' The procedure's RETURN value is read from this parameter once ExecuteNonQuery completes.
        parRetorno.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(parRetorno)

        Try
            Comando.ExecuteNonQuery()
            ' The return code is narrowed through CShort, so values outside -32768 to 32767 raise
            ' OverflowException. The Finally below still closes the connection in that case.
            NuevoCobro = CShort(Comando.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' Closing here is the only cleanup this function does. The command object is not
            ' reused after the call.
            Conexion.Close()
        End Try
    End Function

#End Region


End Class
End Namespace
