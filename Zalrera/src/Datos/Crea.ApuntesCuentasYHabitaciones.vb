' Adds new rows through SQL Server stored procedures: accounting entries, accounts, rooms and room
' types. Every method follows the same path. It builds its own SqlConnection from the string the
' caller passes and opens it. It then fills a stored-procedure SqlCommand with one typed parameter
' per argument, plus a return-value parameter, runs it, and converts that return value into the
' method's result. The methods share no fields or state, so they can be called in any order, and
' each call opens and closes its own connection.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace Datos
Partial Public Class Crea
    ''' <summary>
    ''' Inserts one entry through dbo.conta_NuevoApunte and returns the procedure's RETURN code
    ''' converted through Short, not a count of affected rows. All 24 arguments after the connection
    ''' string are passed through unchanged. Nothing here checks them against each other, such as
    ''' debe against haber or fecha against fecvto, so any such rule lives in the procedure.
    ''' Database errors raised while executing reach the caller as SqlException once the connection
    ''' has been closed.
    ''' </summary>
    Public Function NuevoApunte(ByVal CadenaConexion As String, ByVal ejercicio As Integer, ByVal fecha As DateTime, ByVal apunte As Integer, ByVal asiento As Decimal, ByVal fecvto As DateTime, ByVal documento As String, ByVal punteo As Boolean, ByVal concepto As String, ByVal observaciones As String, ByVal idcuenta As String, ByVal tipo As Integer, ByVal fechavalor As DateTime, ByVal idcc As Integer, ByVal serie As String, ByVal factura As Integer, ByVal moneda As Integer, ByVal proyecto As Integer, ByVal departamento As Integer, ByVal debe As Double, ByVal haber As Double, ByVal usuario As Integer, ByVal exporta As Boolean, ByVal idcentro As Integer) As Integer
        ' The connection is local to this call and never pooled into a field, so the string must
        ' be complete and valid each time; a malformed string fails here, before the Try below.
        Dim cn As New SqlConnection(CadenaConexion)
        Dim RowsAffected As Integer
        Try
            ' A freshly constructed connection starts closed, so this opens it. Only a
            ' SqlException from Open is intercepted; other exceptions from Open, such as
            ' InvalidOperationException, skip the message box and propagate directly.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch e As SqlException
            ' The message box shows the database error text to the user, and the bare Throw then
            ' rethrows the same exception with its stack trace intact, so the caller still sees
            ' the failure and no result is returned.
            MessageBox.Show(e.Message)
            Throw
        End Try

        Dim cm As SqlCommand = New SqlCommand

        cm.Connection = cn
        ' With CommandType.StoredProcedure the text is taken as a procedure name in the dbo
        ' schema, not as SQL, and the arguments travel as typed RPC parameters rather than being
        ' spliced into a statement.
        cm.CommandText = "dbo.conta_NuevoApunte"
        cm.CommandType = CommandType.StoredProcedure

        ' SqlClient binds stored-procedure parameters by name, so the out-of-sequence local names
        ' (Param1, Param16, Param2...) and the order of the Add calls do not decide which value
        ' reaches which procedure parameter. Only the "@..." names must match the procedure.
        Dim Param1 As SqlParameter = New SqlParameter("@ejercicio", SqlDbType.Int)
        Param1.Value = ejercicio
        cm.Parameters.Add(Param1)

        ' SqlDbType.DateTime cannot hold values below the SQL datetime lower limit. A Date left at
        ' its default (Nothing) in fecha, fecvto or fechavalor therefore fails with an overflow
        ' error when the command executes, before the procedure runs.
        Dim Param16 As SqlParameter = New SqlParameter("@fecapunte", SqlDbType.DateTime)
        Param16.Value = fecha
        cm.Parameters.Add(Param16)

        ' apunte arrives as an Integer but is declared Decimal; the provider converts the boxed
        ' Integer, so 15 is sent as the decimal 15. The same happens with asiento, which is
        ' already a Decimal.
        Dim Param17 As SqlParameter = New SqlParameter("@apunte", SqlDbType.[Decimal])
        Param17.Value = apunte
        cm.Parameters.Add(Param17)

        Dim Param18 As SqlParameter = New SqlParameter("@asiento", SqlDbType.[Decimal])
        Param18.Value = asiento
        cm.Parameters.Add(Param18)

        Dim Param19 As SqlParameter = New SqlParameter("@fecvto", SqlDbType.[DateTime])
        Param19.Value = fecvto
        cm.Parameters.Add(Param19)

        ' No Size is set on the Char and NVarChar parameters, so SqlClient sizes each one from the
        ' length of the string it holds. A string set to Nothing is sent as "use the parameter's
        ' default", and the procedure then fails if that parameter has no default.
        Dim Param20 As SqlParameter = New SqlParameter("@documento", SqlDbType.[Char])
        Param20.Value = documento
        cm.Parameters.Add(Param20)

        Dim Param21 As SqlParameter = New SqlParameter("@punteo", SqlDbType.Bit)
        Param21.Value = punteo
        cm.Parameters.Add(Param21)

        Dim Param22 As SqlParameter = New SqlParameter("@concepto", SqlDbType.NVarChar)
        Param22.Value = concepto
        cm.Parameters.Add(Param22)

        Dim Param23 As SqlParameter = New SqlParameter("@observaciones", SqlDbType.NVarChar)
        Param23.Value = observaciones
        cm.Parameters.Add(Param23)

        ' The account key is sent as fixed-length Char, so the procedure receives the string
        ' exactly as passed; any padding or trimming is left to the database.
        Dim Param2 As SqlParameter = New SqlParameter("@idcuenta", SqlDbType.[Char])
        Param2.Value = idcuenta
        cm.Parameters.Add(Param2)

        Dim Param3 As SqlParameter = New SqlParameter("@tipo", SqlDbType.Int)
        Param3.Value = tipo
        cm.Parameters.Add(Param3)

        Dim Param4 As SqlParameter = New SqlParameter("@fecvalor", SqlDbType.[DateTime])
        Param4.Value = fechavalor
        cm.Parameters.Add(Param4)

        Dim Param5 As SqlParameter = New SqlParameter("@idcc", SqlDbType.Int)
        Param5.Value = idcc
        cm.Parameters.Add(Param5)

        Dim Param6 As SqlParameter = New SqlParameter("@serie", SqlDbType.[Char])
        Param6.Value = serie
        cm.Parameters.Add(Param6)

        ' factura is an Integer sent as Decimal, for example 1023 becomes 1023, so no fractional
        ' invoice number can be produced from this method.
        Dim Param7 As SqlParameter = New SqlParameter("@nfactura", SqlDbType.Decimal)
        Param7.Value = factura
        cm.Parameters.Add(Param7)

        Dim Param8 As SqlParameter = New SqlParameter("@moneda", SqlDbType.Int)
        Param8.Value = moneda
        cm.Parameters.Add(Param8)

        Dim Param9 As SqlParameter = New SqlParameter("@idproyecto", SqlDbType.Int)
        Param9.Value = proyecto
        cm.Parameters.Add(Param9)

        Dim Param10 As SqlParameter = New SqlParameter("@iddepartamento", SqlDbType.Int)
        Param10.Value = departamento
        cm.Parameters.Add(Param10)

        ' debe and haber are Doubles sent as SQL money, which keeps four decimal places; digits
        ' beyond that are not preserved by the database type.
        Dim Param11 As SqlParameter = New SqlParameter("@debe", SqlDbType.[Money])
        Param11.Value = debe
        cm.Parameters.Add(Param11)

        Dim Param12 As SqlParameter = New SqlParameter("@haber", SqlDbType.[Money])
        Param12.Value = haber
        cm.Parameters.Add(Param12)

        Dim Param13 As SqlParameter = New SqlParameter("@idusuario", SqlDbType.Int)
        Param13.Value = usuario
        cm.Parameters.Add(Param13)

        ' Boolean values map to bit, with True sent as 1 and False as 0.
        Dim Param14 As SqlParameter = New SqlParameter("@exporta", SqlDbType.Bit)
        Param14.Value = exporta
        cm.Parameters.Add(Param14)

        Dim Param15 As SqlParameter = New SqlParameter("@idcentro", SqlDbType.Int)
        Param15.Value = idcentro
        cm.Parameters.Add(Param15)

        ' The ReturnValue direction captures the integer the procedure passes to RETURN. It is
        ' separate from any result set and from the row count that ExecuteNonQuery reports.
        Dim ParamReturnValue As SqlParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamReturnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(ParamReturnValue)
        Try
            ' The row count returned by ExecuteNonQuery is discarded; only the procedure's RETURN
            ' value is kept, despite the variable name.
            cm.ExecuteNonQuery()
            ' CShort narrows the Int32 return value to Short before it widens back to Integer. A
            ' return of -1 comes through as -1, but a return of 40000 falls outside Short and
            ' raises OverflowException after the procedure has already run.
            RowsAffected = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Finally closes the connection whether the procedure succeeded, raised an error, or
            ' the conversion above threw, so no connection stays open after this method.
            cn.Close()
        End Try
        Return RowsAffected
    End Function
    ''' <summary>
    ''' Inserts one room through dbo.gestion_NuevoHabitacion using 40 input parameters, most of them
    ''' Boolean feature flags, and returns the procedure's RETURN code narrowed through Short.
    ''' Connection handling, error display and closing behave exactly as in NuevoApunte. No argument
    ''' is validated here; for example, pax is not compared with maxpax.
    ''' </summary>
    Public Function NuevoHabitacion(ByVal CadenaConexion As String, ByVal idhabitacion As String, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal seriereserva As String, ByVal numeroreserva As Integer, ByVal idtipo As Integer, ByVal descripcion As String, ByVal idestado As Integer, ByVal idsituacion As Integer, ByVal observaciones As String, ByVal extelefonica As String, ByVal extelefonica2 As String, ByVal pax As Integer, ByVal maxpax As Integer, ByVal idtemporada As Integer, ByVal bano As Boolean, ByVal aire As Boolean, ByVal television As Boolean, ByVal satelite As Boolean, ByVal caja As Boolean, ByVal musica As Boolean, ByVal vistamar As Boolean, ByVal vistainterior As Boolean, ByVal vistapiscina As Boolean, ByVal minibar As Boolean, ByVal secador As Boolean, ByVal calefaccion As Boolean, ByVal telefono As Boolean, ByVal video As Boolean, ByVal internet As Boolean, ByVal terraza As Boolean, ByVal salon As Boolean, ByVal jacuzi As Boolean, ByVal cambiocada As Integer, ByVal caracteristicas As String, ByVal fumador As Boolean, ByVal web As Boolean, ByVal idzona As Integer, ByVal idplanta As Integer, ByVal foto As String) As Integer
        ' Each call gets its own connection, so two room inserts never share a transaction from
        ' this code.
        Dim cn As New SqlConnection(CadenaConexion)
        Dim RowsAffected As Integer
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch e As SqlException
            MessageBox.Show(e.Message)
            Throw
        End Try

        Dim cm As SqlCommand = New SqlCommand

        cm.Connection = cn
        ' Procedure name resolved in the dbo schema; parameters below are matched to it by their
        ' "@" names.
        cm.CommandText = "dbo.gestion_NuevoHabitacion"
        cm.CommandType = CommandType.StoredProcedure

        ' idhabitacion goes as NVarChar, while seriereserva below goes as fixed Char; each string
        ' is sized from its own length because no Size is set.
        Dim Param1 As SqlParameter = New SqlParameter("@idhabitacion", SqlDbType.NVarChar)
        Param1.Value = idhabitacion
        cm.Parameters.Add(Param1)

        Dim Param2 As SqlParameter = New SqlParameter("@ejercicio", SqlDbType.Int)
        Param2.Value = ejercicio
        cm.Parameters.Add(Param2)

        Dim Param3 As SqlParameter = New SqlParameter("@centro", SqlDbType.Int)
        Param3.Value = centro
        cm.Parameters.Add(Param3)

        Dim Param4 As SqlParameter = New SqlParameter("@seriereserva", SqlDbType.[Char])
        Param4.Value = seriereserva
        cm.Parameters.Add(Param4)

        ' numeroreserva is an Integer sent as Decimal, so a reservation number of 57 is passed as
        ' the decimal 57.
        Dim Param5 As SqlParameter = New SqlParameter("@numeroreserva", SqlDbType.[Decimal])
        Param5.Value = numeroreserva
        cm.Parameters.Add(Param5)

        Dim Param6 As SqlParameter = New SqlParameter("@idtipo", SqlDbType.Int)
        Param6.Value = idtipo
        cm.Parameters.Add(Param6)

        Dim Param7 As SqlParameter = New SqlParameter("@descripcion", SqlDbType.NVarChar)
        Param7.Value = descripcion
        cm.Parameters.Add(Param7)

        Dim Param8 As SqlParameter = New SqlParameter("@idestado", SqlDbType.Int)
        Param8.Value = idestado
        cm.Parameters.Add(Param8)

        Dim Param9 As SqlParameter = New SqlParameter("@idsituacion", SqlDbType.Int)
        Param9.Value = idsituacion
        cm.Parameters.Add(Param9)

        Dim Param10 As SqlParameter = New SqlParameter("@observaciones", SqlDbType.NVarChar)
        Param10.Value = observaciones
        cm.Parameters.Add(Param10)

        Dim Param11 As SqlParameter = New SqlParameter("@extelefonica", SqlDbType.NVarChar)
        Param11.Value = extelefonica
        cm.Parameters.Add(Param11)

        Dim Param12 As SqlParameter = New SqlParameter("@extelefonica2", SqlDbType.NVarChar)
        Param12.Value = extelefonica2
        cm.Parameters.Add(Param12)

        Dim Param13 As SqlParameter = New SqlParameter("@pax", SqlDbType.Int)
        Param13.Value = pax
        cm.Parameters.Add(Param13)

        Dim Param14 As SqlParameter = New SqlParameter("@maxpax", SqlDbType.Int)
        Param14.Value = maxpax
        cm.Parameters.Add(Param14)

        Dim Param15 As SqlParameter = New SqlParameter("@idtemporada", SqlDbType.Int)
        Param15.Value = idtemporada
        cm.Parameters.Add(Param15)

        ' Each amenity flag is a separate bit parameter: True sends 1, False sends 0. Adding a new
        ' flag needs both a new argument and a matching "@" name known to the procedure.
        Dim Param16 As SqlParameter = New SqlParameter("@bano", SqlDbType.Bit)
        Param16.Value = bano
        cm.Parameters.Add(Param16)

        Dim Param17 As SqlParameter = New SqlParameter("@aire", SqlDbType.Bit)
        Param17.Value = aire
        cm.Parameters.Add(Param17)

        Dim Param18 As SqlParameter = New SqlParameter("@television", SqlDbType.Bit)
        Param18.Value = television
        cm.Parameters.Add(Param18)

        Dim Param19 As SqlParameter = New SqlParameter("@satelite", SqlDbType.Bit)
        Param19.Value = satelite
        cm.Parameters.Add(Param19)

        Dim Param20 As SqlParameter = New SqlParameter("@caja", SqlDbType.Bit)
        Param20.Value = caja
        cm.Parameters.Add(Param20)

        Dim Param21 As SqlParameter = New SqlParameter("@musica", SqlDbType.Bit)
        Param21.Value = musica
        cm.Parameters.Add(Param21)

        Dim Param22 As SqlParameter = New SqlParameter("@vistamar", SqlDbType.Bit)
        Param22.Value = vistamar
        cm.Parameters.Add(Param22)

        ' These two flags are added in the opposite order from the method signature, and so are
        ' calefaccion and secador below. Binding by name still delivers each value to the
        ' parameter of the same name.
        Dim Param23 As SqlParameter = New SqlParameter("@vistapiscina", SqlDbType.Bit)
        Param23.Value = vistapiscina
        cm.Parameters.Add(Param23)

        Dim Param24 As SqlParameter = New SqlParameter("@vistainterior", SqlDbType.Bit)
        Param24.Value = vistainterior
        cm.Parameters.Add(Param24)

        Dim Param25 As SqlParameter = New SqlParameter("@minibar", SqlDbType.Bit)
        Param25.Value = minibar
        cm.Parameters.Add(Param25)

        Dim Param26 As SqlParameter = New SqlParameter("@calefaccion", SqlDbType.Bit)
        Param26.Value = calefaccion
        cm.Parameters.Add(Param26)

        Dim Param27 As SqlParameter = New SqlParameter("@secador", SqlDbType.Bit)
        Param27.Value = secador
        cm.Parameters.Add(Param27)

        Dim Param28 As SqlParameter = New SqlParameter("@telefono", SqlDbType.Bit)
        Param28.Value = telefono
        cm.Parameters.Add(Param28)

        Dim Param29 As SqlParameter = New SqlParameter("@video", SqlDbType.Bit)
        Param29.Value = video
        cm.Parameters.Add(Param29)

        Dim Param30 As SqlParameter = New SqlParameter("@internet", SqlDbType.Bit)
        Param30.Value = internet
        cm.Parameters.Add(Param30)

        Dim Param31 As SqlParameter = New SqlParameter("@terraza", SqlDbType.Bit)
        Param31.Value = terraza
        cm.Parameters.Add(Param31)

        Dim Param32 As SqlParameter = New SqlParameter("@salon", SqlDbType.Bit)
        Param32.Value = salon
        cm.Parameters.Add(Param32)

        Dim Param33 As SqlParameter = New SqlParameter("@jacuzi", SqlDbType.Bit)
        Param33.Value = jacuzi
        cm.Parameters.Add(Param33)

        ' cambiocada is passed as a plain Int with no range check on this side.
        Dim Param34 As SqlParameter = New SqlParameter("@cambiocada", SqlDbType.Int)
        Param34.Value = cambiocada
        cm.Parameters.Add(Param34)

        Dim Param35 As SqlParameter = New SqlParameter("@caracteristicas", SqlDbType.NVarChar)
        Param35.Value = caracteristicas
        cm.Parameters.Add(Param35)

        Dim Param36 As SqlParameter = New SqlParameter("@fumador", SqlDbType.Bit)
        Param36.Value = fumador
        cm.Parameters.Add(Param36)

        Dim Param37 As SqlParameter = New SqlParameter("@web", SqlDbType.Bit)
        Param37.Value = web
        cm.Parameters.Add(Param37)

        Dim Param38 As SqlParameter = New SqlParameter("@idzona", SqlDbType.Int)
        Param38.Value = idzona
        cm.Parameters.Add(Param38)

        Dim Param39 As SqlParameter = New SqlParameter("@idplanta", SqlDbType.Int)
        Param39.Value = idplanta
        cm.Parameters.Add(Param39)

        ' foto is sent as text like the other NVarChar values; Nothing means the procedure's
        ' default is used, or the call fails if there is none.
        Dim Param40 As SqlParameter = New SqlParameter("@foto", SqlDbType.NVarChar)
        Param40.Value = foto
        cm.Parameters.Add(Param40)

        ' Collects the integer from the procedure's RETURN statement, not the inserted row.
        Dim ParamReturnValue As SqlParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamReturnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(ParamReturnValue)
        Try
            cm.ExecuteNonQuery()
            ' Same Short narrowing as in NuevoApunte: return codes outside the Short range throw
            ' OverflowException even though the insert has already executed.
            RowsAffected = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The connection is released even when the conversion or the procedure fails.
            cn.Close()
        End Try
        Return RowsAffected
    End Function
    ''' <summary>
    ''' Inserts a room type through dbo.gestion_NuevoTipoHabitacion with four values and returns the
    ''' procedure's RETURN code. It uses the same open, show-error and rethrow, execute and
    ''' close-in-Finally sequence as the other methods.
    ''' </summary>
    Public Function NuevoTipoHabitacion(ByVal CadenaConexion As String, ByVal descripcion As String, ByVal abre As String, ByVal pax As Integer, ByVal maxpax As Integer) As Integer
        Dim cn As New SqlConnection(CadenaConexion)
        Dim RowsAffected As Integer
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch e As SqlException
            MessageBox.Show(e.Message)
            Throw
        End Try

        Dim cm As SqlCommand = New SqlCommand

        cm.Connection = cn
        ' Procedure name in the dbo schema; the four inputs are matched by name.
        cm.CommandText = "dbo.gestion_NuevoTipoHabitacion"
        cm.CommandType = CommandType.StoredProcedure

        Dim Param1 As SqlParameter = New SqlParameter("@descripcion", SqlDbType.NVarChar)
        Param1.Value = descripcion
        cm.Parameters.Add(Param1)

        ' abre is sent as fixed Char sized to the given string; its allowed length is decided by
        ' the procedure's declaration.
        Dim Param2 As SqlParameter = New SqlParameter("@abre", SqlDbType.[Char])
        Param2.Value = abre
        cm.Parameters.Add(Param2)

        ' pax and maxpax go through unchecked, so a maxpax below pax reaches the database as
        ' given.
        Dim Param3 As SqlParameter = New SqlParameter("@pax", SqlDbType.Int)
        Param3.Value = pax
        cm.Parameters.Add(Param3)

        Dim Param4 As SqlParameter = New SqlParameter("@maxpax", SqlDbType.Int)
        Param4.Value = maxpax
        cm.Parameters.Add(Param4)

        Dim ParamReturnValue As SqlParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamReturnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(ParamReturnValue)
        Try
            cm.ExecuteNonQuery()
            ' Unlike the other methods, this one converts with CInt, so the full Int32 range of
            ' the return code comes through; a return of 40000 is returned as 40000 rather than
            ' raising OverflowException.
            RowsAffected = CInt(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Closing in Finally keeps the connection from staying open when ExecuteNonQuery
            ' throws.
            cn.Close()
        End Try
        Return RowsAffected
    End Function
    ''' <summary>
    ''' Inserts one account through dbo.conta_NuevoCuenta with 65 input parameters: the account key,
    ''' description, ejercicio, 62 money amounts, observaciones and tipo. It returns the procedure's
    ''' RETURN code narrowed through Short. The amounts are sent exactly as given; no totals or
    ''' balances are derived here, so any sums belong to the procedure or to callers.
    ''' </summary>
    Public Function NuevoCuenta(ByVal CadenaConexion As String, ByVal cuenta As String, ByVal descripcion As String, ByVal ejercicio As Integer, ByVal de1 As Double, ByVal de2 As Double, ByVal de3 As Double, ByVal de4 As Double, ByVal de5 As Double, ByVal de6 As Double, ByVal de7 As Double, ByVal de8 As Double, ByVal de9 As Double, ByVal de10 As Double, ByVal de11 As Double, ByVal de12 As Double, ByVal ha1 As Double, ByVal ha2 As Double, ByVal ha3 As Double, ByVal ha4 As Double, ByVal ha5 As Double, ByVal ha6 As Double, ByVal ha7 As Double, ByVal ha8 As Double, ByVal ha9 As Double, ByVal ha10 As Double, ByVal ha11 As Double, ByVal ha12 As Double, ByVal de1b As Double, ByVal de2b As Double, ByVal de3b As Double, ByVal de4b As Double, ByVal de5b As Double, ByVal de6b As Double, ByVal de7b As Double, ByVal de8b As Double, ByVal de9b As Double, ByVal de10b As Double, ByVal de11b As Double, ByVal de12b As Double, ByVal ha1b As Double, ByVal ha2b As Double, ByVal ha3b As Double, ByVal ha4b As Double, ByVal ha5b As Double, ByVal ha6b As Double, ByVal ha7b As Double, ByVal ha8b As Double, ByVal ha9b As Double, ByVal ha10b As Double, ByVal ha11b As Double, ByVal ha12b As Double, ByVal deapertura As Double, ByVal haapertura As Double, ByVal deapertur2 As Double, ByVal haapertur2 As Double, ByVal deregula As Double, ByVal haregula As Double, ByVal deregulab As Double, ByVal haregulab As Double, ByVal decierre As Double, ByVal hacierre As Double, ByVal decierreb As Double, ByVal hacierreb As Double, ByVal observaciones As String, ByVal tipo As Integer) As Integer
        Dim cn As New SqlConnection(CadenaConexion)
        Dim RowsAffected As Integer
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch e As SqlException
            MessageBox.Show(e.Message)
            Throw
        End Try

        Dim cm As SqlCommand = New SqlCommand

        cm.Connection = cn
        ' As with the other methods, the text is the procedure name, and every argument below
        ' travels as a typed parameter bound by name.
        cm.CommandText = "dbo.conta_NuevoCuenta"
        cm.CommandType = CommandType.StoredProcedure

        ' The argument cuenta is sent under the parameter name @idcuenta, so the Visual Basic
        ' argument name and the procedure parameter name differ here.
        Dim Param1 As SqlParameter = New SqlParameter("@idcuenta", SqlDbType.[Char])
        Param1.Value = cuenta
        cm.Parameters.Add(Param1)

        Dim Param2 As SqlParameter = New SqlParameter("@descripcion", SqlDbType.NVarChar)
        Param2.Value = descripcion
        cm.Parameters.Add(Param2)

        Dim Param3 As SqlParameter = New SqlParameter("@ejercicio", SqlDbType.Int)
        Param3.Value = ejercicio
        cm.Parameters.Add(Param3)

        ' The twelve numbered de values (de1 to de12) are each sent as money; the number in each
        ' name matches the number in its "@" name, so de5 goes to @de5.
        Dim Param4 As SqlParameter = New SqlParameter("@de1", SqlDbType.[Money])
        Param4.Value = de1
        cm.Parameters.Add(Param4)

        Dim Param5 As SqlParameter = New SqlParameter("@de2", SqlDbType.[Money])
        Param5.Value = de2
        cm.Parameters.Add(Param5)

        Dim Param6 As SqlParameter = New SqlParameter("@de3", SqlDbType.[Money])
        Param6.Value = de3
        cm.Parameters.Add(Param6)

        Dim Param7 As SqlParameter = New SqlParameter("@de4", SqlDbType.[Money])
        Param7.Value = de4
        cm.Parameters.Add(Param7)

        Dim Param8 As SqlParameter = New SqlParameter("@de5", SqlDbType.[Money])
        Param8.Value = de5
        cm.Parameters.Add(Param8)

        Dim Param9 As SqlParameter = New SqlParameter("@de6", SqlDbType.[Money])
        Param9.Value = de6
        cm.Parameters.Add(Param9)

        Dim Param10 As SqlParameter = New SqlParameter("@de7", SqlDbType.[Money])
        Param10.Value = de7
        cm.Parameters.Add(Param10)

        Dim Param11 As SqlParameter = New SqlParameter("@de8", SqlDbType.[Money])
        Param11.Value = de8
        cm.Parameters.Add(Param11)

        Dim Param12 As SqlParameter = New SqlParameter("@de9", SqlDbType.[Money])
        Param12.Value = de9
        cm.Parameters.Add(Param12)

        Dim Param13 As SqlParameter = New SqlParameter("@de10", SqlDbType.[Money])
        Param13.Value = de10
        cm.Parameters.Add(Param13)

        Dim Param14 As SqlParameter = New SqlParameter("@de11", SqlDbType.[Money])
        Param14.Value = de11
        cm.Parameters.Add(Param14)

        Dim Param15 As SqlParameter = New SqlParameter("@de12", SqlDbType.[Money])
        Param15.Value = de12
        cm.Parameters.Add(Param15)

        ' The twelve ha values follow the same numbering scheme, ha1 to @ha1 through ha12 to
        ' @ha12.
        Dim Param16 As SqlParameter = New SqlParameter("@ha1", SqlDbType.[Money])
        Param16.Value = ha1
        cm.Parameters.Add(Param16)

        Dim Param17 As SqlParameter = New SqlParameter("@ha2", SqlDbType.[Money])
        Param17.Value = ha2
        cm.Parameters.Add(Param17)

        Dim Param18 As SqlParameter = New SqlParameter("@ha3", SqlDbType.[Money])
        Param18.Value = ha3
        cm.Parameters.Add(Param18)

        Dim Param19 As SqlParameter = New SqlParameter("@ha4", SqlDbType.[Money])
        Param19.Value = ha4
        cm.Parameters.Add(Param19)

        Dim Param20 As SqlParameter = New SqlParameter("@ha5", SqlDbType.[Money])
        Param20.Value = ha5
        cm.Parameters.Add(Param20)

        Dim Param21 As SqlParameter = New SqlParameter("@ha6", SqlDbType.[Money])
        Param21.Value = ha6
        cm.Parameters.Add(Param21)

        Dim Param22 As SqlParameter = New SqlParameter("@ha7", SqlDbType.[Money])
        Param22.Value = ha7
        cm.Parameters.Add(Param22)

        Dim Param23 As SqlParameter = New SqlParameter("@ha8", SqlDbType.[Money])
        Param23.Value = ha8
        cm.Parameters.Add(Param23)

        Dim Param24 As SqlParameter = New SqlParameter("@ha9", SqlDbType.[Money])
        Param24.Value = ha9
        cm.Parameters.Add(Param24)

        Dim Param25 As SqlParameter = New SqlParameter("@ha10", SqlDbType.[Money])
        Param25.Value = ha10
        cm.Parameters.Add(Param25)

        Dim Param26 As SqlParameter = New SqlParameter("@ha11", SqlDbType.[Money])
        Param26.Value = ha11
        cm.Parameters.Add(Param26)

        Dim Param27 As SqlParameter = New SqlParameter("@ha12", SqlDbType.[Money])
        Param27.Value = ha12
        cm.Parameters.Add(Param27)

        ' The b-suffixed set repeats the 24 de and ha amounts as separate parameters, de1b to
        ' de12b and then ha1b to ha12b, matched by name and never combined with the unsuffixed set
        ' here.
        Dim Param28 As SqlParameter = New SqlParameter("@de1b", SqlDbType.[Money])
        Param28.Value = de1b
        cm.Parameters.Add(Param28)

        Dim Param29 As SqlParameter = New SqlParameter("@de2b", SqlDbType.[Money])
        Param29.Value = de2b
        cm.Parameters.Add(Param29)

        Dim Param30 As SqlParameter = New SqlParameter("@de3b", SqlDbType.[Money])
        Param30.Value = de3b
        cm.Parameters.Add(Param30)

        Dim Param31 As SqlParameter = New SqlParameter("@de4b", SqlDbType.[Money])
        Param31.Value = de4b
        cm.Parameters.Add(Param31)

        Dim Param32 As SqlParameter = New SqlParameter("@de5b", SqlDbType.[Money])
        Param32.Value = de5b
        cm.Parameters.Add(Param32)

        Dim Param33 As SqlParameter = New SqlParameter("@de6b", SqlDbType.[Money])
        Param33.Value = de6b
        cm.Parameters.Add(Param33)

        Dim Param34 As SqlParameter = New SqlParameter("@de7b", SqlDbType.[Money])
        Param34.Value = de7b
        cm.Parameters.Add(Param34)

        Dim Param35 As SqlParameter = New SqlParameter("@de8b", SqlDbType.[Money])
        Param35.Value = de8b
        cm.Parameters.Add(Param35)

        Dim Param36 As SqlParameter = New SqlParameter("@de9b", SqlDbType.[Money])
        Param36.Value = de9b
        cm.Parameters.Add(Param36)

        Dim Param37 As SqlParameter = New SqlParameter("@de10b", SqlDbType.[Money])
        Param37.Value = de10b
        cm.Parameters.Add(Param37)

        Dim Param38 As SqlParameter = New SqlParameter("@de11b", SqlDbType.[Money])
        Param38.Value = de11b
        cm.Parameters.Add(Param38)

        Dim Param39 As SqlParameter = New SqlParameter("@de12b", SqlDbType.[Money])
        Param39.Value = de12b
        cm.Parameters.Add(Param39)

        Dim Param40 As SqlParameter = New SqlParameter("@ha1b", SqlDbType.[Money])
        Param40.Value = ha1b
        cm.Parameters.Add(Param40)

        Dim Param41 As SqlParameter = New SqlParameter("@ha2b", SqlDbType.[Money])
        Param41.Value = ha2b
        cm.Parameters.Add(Param41)

        Dim Param42 As SqlParameter = New SqlParameter("@ha3b", SqlDbType.[Money])
        Param42.Value = ha3b
        cm.Parameters.Add(Param42)

        Dim Param43 As SqlParameter = New SqlParameter("@ha4b", SqlDbType.[Money])
        Param43.Value = ha4b
        cm.Parameters.Add(Param43)

        Dim Param44 As SqlParameter = New SqlParameter("@ha5b", SqlDbType.[Money])
        Param44.Value = ha5b
        cm.Parameters.Add(Param44)

        Dim Param45 As SqlParameter = New SqlParameter("@ha6b", SqlDbType.[Money])
        Param45.Value = ha6b
        cm.Parameters.Add(Param45)

        Dim Param46 As SqlParameter = New SqlParameter("@ha7b", SqlDbType.[Money])
        Param46.Value = ha7b
        cm.Parameters.Add(Param46)

        Dim Param47 As SqlParameter = New SqlParameter("@ha8b", SqlDbType.[Money])
        Param47.Value = ha8b
        cm.Parameters.Add(Param47)

        Dim Param48 As SqlParameter = New SqlParameter("@ha9b", SqlDbType.[Money])
        Param48.Value = ha9b
        cm.Parameters.Add(Param48)

        Dim Param49 As SqlParameter = New SqlParameter("@ha10b", SqlDbType.[Money])
        Param49.Value = ha10b
        cm.Parameters.Add(Param49)

        Dim Param50 As SqlParameter = New SqlParameter("@ha11b", SqlDbType.[Money])
        Param50.Value = ha11b
        cm.Parameters.Add(Param50)

        Dim Param51 As SqlParameter = New SqlParameter("@ha12b", SqlDbType.[Money])
        Param51.Value = ha12b
        cm.Parameters.Add(Param51)

        ' The remaining twelve amounts come in de and ha pairs with names used as they stand:
        ' apertura, apertur2, regula, regulab, cierre and cierreb.
        Dim Param52 As SqlParameter = New SqlParameter("@deapertura", SqlDbType.[Money])
        Param52.Value = deapertura
        cm.Parameters.Add(Param52)

        Dim Param53 As SqlParameter = New SqlParameter("@haapertura", SqlDbType.[Money])
        Param53.Value = haapertura
        cm.Parameters.Add(Param53)

        ' The shortened names deapertur2 and haapertur2 appear identically in the argument and in
        ' the "@" name; renaming either side breaks name binding with the procedure.
        Dim Param54 As SqlParameter = New SqlParameter("@deapertur2", SqlDbType.[Money])
        Param54.Value = deapertur2
        cm.Parameters.Add(Param54)

        Dim Param55 As SqlParameter = New SqlParameter("@haapertur2", SqlDbType.[Money])
        Param55.Value = haapertur2
        cm.Parameters.Add(Param55)

        Dim Param56 As SqlParameter = New SqlParameter("@deregula", SqlDbType.[Money])
        Param56.Value = deregula
        cm.Parameters.Add(Param56)

        Dim Param57 As SqlParameter = New SqlParameter("@haregula", SqlDbType.[Money])
        Param57.Value = haregula
        cm.Parameters.Add(Param57)

        Dim Param58 As SqlParameter = New SqlParameter("@deregulab", SqlDbType.[Money])
        Param58.Value = deregulab
        cm.Parameters.Add(Param58)

        Dim Param59 As SqlParameter = New SqlParameter("@haregulab", SqlDbType.[Money])
        Param59.Value = haregulab
        cm.Parameters.Add(Param59)

        Dim Param60 As SqlParameter = New SqlParameter("@decierre", SqlDbType.[Money])
        Param60.Value = decierre
        cm.Parameters.Add(Param60)

        Dim Param61 As SqlParameter = New SqlParameter("@hacierre", SqlDbType.[Money])
        Param61.Value = hacierre
        cm.Parameters.Add(Param61)

        Dim Param62 As SqlParameter = New SqlParameter("@decierreb", SqlDbType.[Money])
        Param62.Value = decierreb
        cm.Parameters.Add(Param62)

        Dim Param63 As SqlParameter = New SqlParameter("@hacierreb", SqlDbType.[Money])
        Param63.Value = hacierreb
        cm.Parameters.Add(Param63)

        ' observaciones is free text sized from its length; Nothing asks for the procedure's
        ' default.
        Dim Param64 As SqlParameter = New SqlParameter("@observaciones", SqlDbType.NVarChar)
        Param64.Value = observaciones
        cm.Parameters.Add(Param64)

        ' tipo is passed as an unchecked Int.
        Dim Param65 As SqlParameter = New SqlParameter("@tipo", SqlDbType.Int)
        Param65.Value = tipo
        cm.Parameters.Add(Param65)

        ' Holds the procedure's RETURN value after execution.
        Dim ParamReturnValue As SqlParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamReturnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(ParamReturnValue)
        Try
            cm.ExecuteNonQuery()
            ' Narrowed through Short like NuevoApunte and NuevoHabitacion, so a code outside the
            ' Short range raises OverflowException after the account has been written.
            RowsAffected = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Ensures the connection opened above is closed on both success and failure.
            cn.Close()
        End Try
        Return RowsAffected
    End Function
End Class
End Namespace
