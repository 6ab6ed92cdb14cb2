' Sends updates to six SQL Server stored procedures and passes each caller-supplied value as a
' typed parameter. Every public function follows the same sequence: it opens a new connection from
' the given connection string, builds a StoredProcedure command with one parameter per argument
' plus a RETURN_VALUE parameter, runs it with ExecuteNonQuery, and returns the procedure's RETURN
' code as an Integer. No state is shared between the functions, and each call owns its connection
' and closes it in a Finally block once execution ends. If opening the connection raises a
' SqlException, the message is shown in a message box and the exception is then rethrown. Failures
' during execution propagate without a message box.
Option Strict Off
Imports System.Data
Imports System.Data.SqlClient
Imports System.EventArgs
Imports System.Object
Namespace Datos
Partial Public Class Modifica

	''' <summary>
	''' Passes idcodigo and eleven text fields to dbo.gestion_ActualizaAgenciat and returns whatever
	''' code that procedure hands back through RETURN.
	''' </summary>
	Public Function ActualizaAgenciat(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal nombre As String, ByVal pcontacto As String, _
			ByVal direccion As String, ByVal poblacion As String, ByVal provincia As String, _
			ByVal codpostal As String, ByVal telefono As String, ByVal fax As String, _
			ByVal email As String, ByVal movil As String, ByVal observaciones As String) As Integer
		' A fresh connection per call keeps the functions independent of one another. The
		' connection string is not checked here, so a malformed string fails in this constructor
		' with an ArgumentException, which is not a SqlException and therefore never reaches the
		' message box below.
		Dim Cn As New SqlConnection(CadenaConexion)
		' Only a SqlException is caught. The message box shows it, and Throw rethrows the same
		' exception with its stack intact, so callers must still handle it. Other exception types
		' raised by Open pass straight through with no message shown.
		Try
			If Not Cn.State = ConnectionState.Open Then Cn.Open()
		Catch ex As SqlException
			MessageBox.Show(ex.Message)
			Throw

		End Try
		Dim cmd As New System.Data.SqlClient.SqlCommand

		'Indicamos la conexion a través de la que se va a ejecutar 
		'el procedimiento almacenado y cual es dicho procedimiento
		cmd.Connection = Cn
		' The name is resolved on the server when the command runs, so a misspelt or missing
		' procedure only surfaces as a SqlException from ExecuteNonQuery, not here.
		cmd.CommandText = "dbo.gestion_ActualizaAgenciat"
		cmd.CommandType = CommandType.StoredProcedure

		'Creamos un parámetro que representa el valor que 
		'se devuelve a través de la instrucción RETURN
		Dim paramRet As SqlParameter

		'Creamos los parámetros de entrada al Stored Procedure

		Dim param1 As New SqlParameter("@idcodigo", SqlDbType.Int)
		' With CommandType.StoredProcedure, SqlClient binds parameters by name, so the order of
		' the Add calls and the numbering of the param variables have no effect. Only the names
		' must match the procedure's declared parameters.
		param1.Value = idcodigo
		cmd.Parameters.Add(param1)
		' An NVarChar parameter without an explicit size takes its size from the value's length. A
		' string argument of Nothing leaves Value as null rather than DBNull.Value, and ADO.NET
		' then sends no value for it, so the procedure's handling of a missing argument applies.
		Dim param5 As New SqlParameter("@nombre", SqlDbType.NVarChar)
		param5.Value = nombre
		cmd.Parameters.Add(param5)
		Dim param6 As New SqlParameter("@pcontacto", SqlDbType.NVarChar)
		param6.Value = pcontacto
		cmd.Parameters.Add(param6)
		Dim param7 As New SqlParameter("@direccion", SqlDbType.NVarChar)
		param7.Value = direccion
		cmd.Parameters.Add(param7)
		Dim param8 As New SqlParameter("@poblacion", SqlDbType.NVarChar)
		param8.Value = poblacion
		cmd.Parameters.Add(param8)
		Dim param9 As New SqlParameter("@provincia", SqlDbType.NVarChar)
		param9.Value = provincia
		cmd.Parameters.Add(param9)
		Dim param11 As New SqlParameter("@codpostal", SqlDbType.NVarChar)
		param11.Value = codpostal
		cmd.Parameters.Add(param11)
		Dim param13 As New SqlParameter("@telefono", SqlDbType.NVarChar)
		param13.Value = telefono
		cmd.Parameters.Add(param13)
		Dim param14 As New SqlParameter("@fax", SqlDbType.NVarChar)
		param14.Value = fax
		cmd.Parameters.Add(param14)
		Dim param2 As New SqlParameter("@email", SqlDbType.NVarChar)
		param2.Value = email
		cmd.Parameters.Add(param2)
		Dim param3 As New SqlParameter("@movil", SqlDbType.NVarChar)
		param3.Value = movil
		cmd.Parameters.Add(param3)
		Dim param4 As New SqlParameter("@observaciones", SqlDbType.NVarChar)
		param4.Value = observaciones
		cmd.Parameters.Add(param4)

		' A ReturnValue parameter receives the integer from the procedure's RETURN statement. SQL
		' Server returns 0 when the procedure ends without an explicit RETURN.
		paramRet = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
		paramRet.Direction = ParameterDirection.ReturnValue
		cmd.Parameters.Add(paramRet)

		Try
			cmd.ExecuteNonQuery()
			' The code passes through CShort before being widened to the Integer result, so it
			' must lie between -32768 and 32767 or an OverflowException is raised. For example,
			' RETURN 5 yields 5.
			ActualizaAgenciat = CShort(cmd.Parameters("@RETURN_VALUE").Value)
		Finally
			' Closing in Finally runs whether ExecuteNonQuery succeeds or throws, so a failed
			' execution still releases the connection before the exception reaches the caller.
			Cn.Close()
		End Try
	End Function
	''' <summary>
	''' Sends a transfer's amounts, dates, identifiers and address fields to
	''' dbo.gestion_ActualizaTransferencia, keyed by Codigo, and returns the procedure's RETURN
	''' code.
	''' </summary>
	Public Function ActualizaTransferencia(ByVal CadenaConexion As String, ByVal Codigo As Integer, ByVal Fecha As Date, ByVal fechaemision As Date, ByVal idcargo As Integer, ByVal idgastos As Integer, ByVal idbanco As Integer, ByVal idestado As Integer, ByVal observaciones As String, ByVal referencia As String, ByVal idtipo As Integer, ByVal importe As Double, ByVal idconcepto As Integer, ByVal concepto As String, ByVal nombre As String, ByVal domicilio As String, ByVal ccc As String, ByVal cpostal As String, ByVal plaza As String, ByVal provincia As String, ByVal cta As String, ByVal gastos As Double) As Integer
		Dim Cn As New SqlConnection(CadenaConexion)
		Try
			If Not Cn.State = ConnectionState.Open Then Cn.Open()
		Catch ex As SqlException
			MessageBox.Show(ex.Message)
			Throw

		End Try
		Dim cmd As New System.Data.SqlClient.SqlCommand

		'Indicamos la conexion a través de la que se va a ejecutar 
		'el procedimiento almacenado y cual es dicho procedimiento
		cmd.Connection = Cn
		cmd.CommandText = "dbo.gestion_ActualizaTransferencia"
		cmd.CommandType = CommandType.StoredProcedure

		'Creamos un parámetro que representa el valor que 
		'se devuelve a través de la instrucción RETURN
		Dim paramRet As SqlParameter

		'Creamos los parámetros de entrada al Stored Procedure

		Dim param1 As New SqlParameter("@Codigo", SqlDbType.Int)
		param1.Value = Codigo
		cmd.Parameters.Add(param1)
		' SqlDbType.DateTime accepts only dates from 1753-01-01 to 9999-12-31. Because a VB Date
		' can never be Nothing, callers must pass a real date here. An unassigned Date, which is
		' 0001-01-01, fails when the command executes.
		Dim param2 As New SqlParameter("@fecha", SqlDbType.DateTime)
		param2.Value = Fecha
		cmd.Parameters.Add(param2)
		Dim param3portes As New SqlParameter("@fechaemision", SqlDbType.DateTime)
		param3portes.Value = fechaemision
		cmd.Parameters.Add(param3portes)
		Dim param3 As New SqlParameter("@idcargo", SqlDbType.Int)
		param3.Value = idcargo
		cmd.Parameters.Add(param3)
		Dim param4 As New SqlParameter("@idgastos", SqlDbType.Int)
		param4.Value = idgastos
		cmd.Parameters.Add(param4)
		Dim param5 As New SqlParameter("@idbanco", SqlDbType.Int)
		param5.Value = idbanco
		cmd.Parameters.Add(param5)
		Dim param6 As New SqlParameter("@idestado", SqlDbType.Int)
		param6.Value = idestado
		cmd.Parameters.Add(param6)
		Dim param8 As New SqlParameter("@observaciones", SqlDbType.NVarChar)
		param8.Value = observaciones
		cmd.Parameters.Add(param8)
		Dim param9 As New SqlParameter("@referencia", SqlDbType.NVarChar)
		param9.Value = referencia
		cmd.Parameters.Add(param9)
		' A Double sent as Money is stored with four decimal places, so 1234.56789 reaches the
		' procedure as 1234.5679.
		Dim param13 As New SqlParameter("@importe", SqlDbType.Money)
		param13.Value = importe
		cmd.Parameters.Add(param13)
		Dim param14 As New SqlParameter("@idconcepto", SqlDbType.Int)
		param14.Value = idconcepto
		cmd.Parameters.Add(param14)
		Dim param15 As New SqlParameter("@concepto", SqlDbType.NVarChar)
		param15.Value = concepto
		cmd.Parameters.Add(param15)
		Dim param11 As New SqlParameter("@nombre", SqlDbType.NVarChar)
		param11.Value = nombre
		cmd.Parameters.Add(param11)
		Dim param12 As New SqlParameter("@domicilio", SqlDbType.NVarChar)
		param12.Value = domicilio
		cmd.Parameters.Add(param12)
		Dim param17 As New SqlParameter("@ccc", SqlDbType.NVarChar)
		param17.Value = ccc
		cmd.Parameters.Add(param17)
		Dim param18 As New SqlParameter("@cpostal", SqlDbType.NVarChar)
		param18.Value = cpostal
		cmd.Parameters.Add(param18)
		Dim param19 As New SqlParameter("@plaza", SqlDbType.NVarChar)
		param19.Value = plaza
		cmd.Parameters.Add(param19)
		Dim param20 As New SqlParameter("@provincia", SqlDbType.NVarChar)
		param20.Value = provincia
		cmd.Parameters.Add(param20)
		Dim param21 As New SqlParameter("@cta", SqlDbType.NVarChar)
		param21.Value = cta
		cmd.Parameters.Add(param21)
		' Like importe, gastos is converted from Double to Money with the same four-decimal
		' precision.
		Dim param22 As New SqlParameter("@gastos", SqlDbType.Money)
		param22.Value = gastos
		cmd.Parameters.Add(param22)
		paramRet = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
		paramRet.Direction = ParameterDirection.ReturnValue
		cmd.Parameters.Add(paramRet)

		Try
			cmd.ExecuteNonQuery()
			ActualizaTransferencia = CShort(cmd.Parameters("@RETURN_VALUE").Value)
		Finally
			Cn.Close()
		End Try
	End Function
	''' <summary>
	''' Sends a day, a Barco identifier and an Estado code to dbo.gestion_ActualizaEstadoDiaCharter
	''' and returns its RETURN code.
	''' </summary>
	Public Function ActualizaEstadoDiaCharter(ByVal CadenaConexion As String, ByVal Fecha As Date, ByVal Barco As Integer, _
			   ByVal Estado As Integer) As Integer
		Dim Cn As New SqlConnection(CadenaConexion)
		Try
			If Not Cn.State = ConnectionState.Open Then Cn.Open()
		Catch ex As SqlException
			MessageBox.Show(ex.Message)
			Throw

		End Try
		Dim cmd As New System.Data.SqlClient.SqlCommand
		Dim paramRet As SqlParameter
		cmd.Connection = Cn
		cmd.CommandText = "dbo.gestion_ActualizaEstadoDiaCharter"
		cmd.CommandType = CommandType.StoredProcedure
		' Here the date goes to @Dia. In ActualizaPreciosDiaCharter, @Dia instead carries a Money
		' amount and the date goes to @Fecha, so the two parameter lists must not be copied across
		' unchanged.
		Dim param1 As New SqlParameter("@Dia", SqlDbType.DateTime)
		param1.Value = Fecha
		cmd.Parameters.Add(param1)
		Dim param3 As New SqlParameter("@Barco", SqlDbType.Int)
		param3.Value = Barco
		cmd.Parameters.Add(param3)
		Dim param7 As New SqlParameter("@Estado", SqlDbType.Int)
		param7.Value = Estado
		cmd.Parameters.Add(param7)

		paramRet = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
		paramRet.Direction = ParameterDirection.ReturnValue
		cmd.Parameters.Add(paramRet)

		Try
			cmd.ExecuteNonQuery()
			ActualizaEstadoDiaCharter = CShort(cmd.Parameters("@RETURN_VALUE").Value)
		Finally
			Cn.Close()
		End Try
	End Function
	''' <summary>
	''' Sends a date, a Barco identifier, a temporada string and four amounts to
	''' dbo.gestion_ActualizaPreciosDiaCharter and returns its RETURN code.
	''' </summary>
	Public Function ActualizaPreciosDiaCharter(ByVal CadenaConexion As String, ByVal Fecha As Date, ByVal Barco As Integer, _
	ByVal temporada As String, ByVal Dia As Double, ByVal Medio As Double, ByVal Semana As Double, ByVal Fin As Double) As Integer
		Dim Cn As New SqlConnection(CadenaConexion)
		Try
			If Not Cn.State = ConnectionState.Open Then Cn.Open()
		Catch ex As SqlException
			MessageBox.Show(ex.Message)
			Throw

		End Try
		Dim cmd As New System.Data.SqlClient.SqlCommand
		Dim paramRet As SqlParameter

		cmd.Connection = Cn
		cmd.CommandText = "dbo.gestion_ActualizaPreciosDiaCharter"
		cmd.CommandType = CommandType.StoredProcedure
		Dim param1 As New SqlParameter("@Fecha", SqlDbType.DateTime)
		param1.Value = Fecha
		cmd.Parameters.Add(param1)
		Dim param3 As New SqlParameter("@Barco", SqlDbType.Int)
		param3.Value = Barco
		cmd.Parameters.Add(param3)
		Dim param4 As New SqlParameter("@temporada", SqlDbType.NVarChar)
		param4.Value = temporada
		cmd.Parameters.Add(param4)
		' Dia, Medio, Semana and Fin all travel as Money, so each Double is held to four decimal
		' places by the time the procedure sees it.
		Dim param5 As New SqlParameter("@Dia", SqlDbType.Money)
		param5.Value = Dia
		cmd.Parameters.Add(param5)
		Dim param9 As New SqlParameter("@Medio", SqlDbType.Money)
		param9.Value = Medio
		cmd.Parameters.Add(param9)

		Dim param6 As New SqlParameter("@Semana", SqlDbType.Money)
		param6.Value = Semana
		cmd.Parameters.Add(param6)
		Dim param8 As New SqlParameter("@Fin", SqlDbType.Money)
		param8.Value = Fin
		cmd.Parameters.Add(param8)

		paramRet = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
		paramRet.Direction = ParameterDirection.ReturnValue
		cmd.Parameters.Add(paramRet)

		Try
			cmd.ExecuteNonQuery()
			ActualizaPreciosDiaCharter = CShort(cmd.Parameters("@RETURN_VALUE").Value)
		Finally
			Cn.Close()
		End Try
	End Function
	''' <summary>
	''' Sends a booking row with client, series and number, amounts, status, dates and payment
	''' fields to a stored procedure, and returns that procedure's RETURN code.
	''' </summary>
	Public Function ActualizaPaxharter(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal idcliente As Integer, _
			   ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, _
			   ByVal numero As Integer, ByVal fianza As Double, ByVal importe As Double, _
			   ByVal idestado As Integer, ByVal fecreserva As Date, ByVal pcontacto As String, _
			   ByVal fanulacion As Date, ByVal importeanulacion As Double, _
			   ByVal facturara As Integer, ByVal idfpago As Integer, ByVal dto As Double, _
			   ByVal obs As String, ByVal nreserva As Integer, ByVal localizador As String, _
			   ByVal impservicios As Double, ByVal nli As Integer) As Integer
		Dim Cn As New SqlConnection(CadenaConexion)
		Try
			If Not Cn.State = ConnectionState.Open Then Cn.Open()
		Catch ex As SqlException
			MessageBox.Show(ex.Message)
			Throw

		End Try
		Dim cmd As New System.Data.SqlClient.SqlCommand

		'Indicamos la conexion a través de la que se va a ejecutar 
		'el procedimiento almacenado y cual es dicho procedimiento
		cmd.Connection = Cn
		' The procedure name is spelt differently from this function's name, so searches for the
		' server-side code should use this string.
		cmd.CommandText = "dbo.gestion_ActualizaPaxCharter"
		cmd.CommandType = CommandType.StoredProcedure

		Dim param0 As SqlParameter

		param0 = New SqlParameter("@idcodigo", SqlDbType.Int)
		param0.Value = idcodigo
		cmd.Parameters.Add(param0)

		Dim param1 As SqlParameter

		param1 = New SqlParameter("@idcliente", SqlDbType.Int)
		param1.Value = idcliente
		cmd.Parameters.Add(param1)

		'Creamos un parámetro que representa el valor que 
		'se devuelve a través de la instrucción RETURN
		Dim paramRet As SqlParameter

		Dim param2 As New SqlParameter("@ejercicio", SqlDbType.Int)
		param2.Value = ejercicio
		cmd.Parameters.Add(param2)

		Dim param11 As New SqlParameter("@centro", SqlDbType.Int)
		param11.Value = centro
		cmd.Parameters.Add(param11)

		' A Char parameter with no size takes its length from the value, so a one-letter serie
		' such as "A" is sent as char(1).
		Dim param10 As New SqlParameter("@serie", SqlDbType.Char)
		param10.Value = serie
		cmd.Parameters.Add(param10)

		Dim param13 As New SqlParameter("@numero", SqlDbType.Int)
		param13.Value = numero
		cmd.Parameters.Add(param13)

		Dim param3 As New SqlParameter("@fianza", SqlDbType.Money)
		param3.Value = fianza
		cmd.Parameters.Add(param3)

		Dim param4 As New SqlParameter("@importe", SqlDbType.Money)
		param4.Value = importe
		cmd.Parameters.Add(param4)

		Dim param14 As New SqlParameter("@idestado", SqlDbType.Int)
		param14.Value = idestado
		cmd.Parameters.Add(param14)

		Dim param15 As New SqlParameter("@fecreserva", SqlDbType.DateTime)
		param15.Value = fecreserva
		cmd.Parameters.Add(param15)

		Dim param5 As New SqlParameter("@pcontacto", SqlDbType.NVarChar)
		param5.Value = pcontacto
		cmd.Parameters.Add(param5)

		' Both fecreserva and fanulacion are Date arguments, so a date is always sent for them,
		' and it must fall within the DateTime range from 1753 onward.
		Dim param6 As New SqlParameter("@fanulacion", SqlDbType.DateTime)
		param6.Value = fanulacion
		cmd.Parameters.Add(param6)

		Dim param8 As New SqlParameter("@importeanulacion", SqlDbType.Money)
		param8.Value = importeanulacion
		cmd.Parameters.Add(param8)

		Dim param12 As New SqlParameter("@facturara", SqlDbType.Int)
		param12.Value = facturara
		cmd.Parameters.Add(param12)

		Dim param9 As New SqlParameter("@idfpago", SqlDbType.Int)
		param9.Value = idfpago
		cmd.Parameters.Add(param9)

		' Float maps directly to Double, so dto is passed without the four-decimal rounding that
		' the Money parameters get. For example, 12.5 stays 12.5.
		Dim param16 As New SqlParameter("@dto", SqlDbType.Float)
		param16.Value = dto
		cmd.Parameters.Add(param16)

		Dim param17 As New SqlParameter("@obs", SqlDbType.NVarChar)
		param17.Value = obs
		cmd.Parameters.Add(param17)

		Dim param18 As New SqlParameter("@nreserva", SqlDbType.Int)
		param18.Value = nreserva
		cmd.Parameters.Add(param18)

		Dim param19 As New SqlParameter("@localizador", SqlDbType.NVarChar)
		param19.Value = localizador
		cmd.Parameters.Add(param19)

		Dim param20 As New SqlParameter("@impservicios", SqlDbType.Money)
		param20.Value = impservicios
		cmd.Parameters.Add(param20)

		Dim param21 As New SqlParameter("@nli", SqlDbType.Int)
		param21.Value = nli
		cmd.Parameters.Add(param21)

		paramRet = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
		paramRet.Direction = ParameterDirection.ReturnValue
		cmd.Parameters.Add(paramRet)

		Try
			cmd.ExecuteNonQuery()
			ActualizaPaxharter = CShort(cmd.Parameters("@RETURN_VALUE").Value)
		Finally
			Cn.Close()
		End Try
	End Function
	''' <summary>
	''' Sends a safety-equipment record, keyed by idcodigo and linked to contract, vessel, article,
	''' model and brand identifiers, to dbo.gestion_ActualizaDatosSeguridad and returns its RETURN
	''' code.
	''' </summary>
	Public Function ActualizaDatosSeguridad(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal idcontrato As Integer, _
			ByVal idEmbarcacion As Integer, ByVal nli As Integer, ByVal idarticulo As Integer, _
				ByVal idmodelo As Integer, ByVal idmarca As Integer, _
				ByVal nserie As String, ByVal marina As Integer, _
				ByVal fentrada As Date, ByVal localizacion As String, ByVal fecproxima As Date, _
				ByVal cantidad As Double, ByVal fecaducidad As Date, _
				ByVal fecompra As Date, ByVal nregistro As String, ByVal fecultimarevision As Date, ByVal concepto As String, ByVal normais As String, ByVal mmsi As String, _
				ByVal codigo As String, ByVal acepta As Boolean, ByVal fecambiobateria As Date, ByVal importe As Double) As Integer
		Dim Cn As New SqlConnection(CadenaConexion)
		Try
			If Not Cn.State = ConnectionState.Open Then Cn.Open()
		Catch ex As SqlException
			MessageBox.Show(ex.Message)
			Throw

		End Try
		Dim cmd As New System.Data.SqlClient.SqlCommand

		'Indicamos la conexion a través de la que se va a ejecutar 
		'el procedimiento almacenado y cual es dicho procedimiento
		cmd.Connection = Cn
		cmd.CommandText = "dbo.gestion_ActualizaDatosSeguridad"
		cmd.CommandType = CommandType.StoredProcedure

		Dim param0 As SqlParameter

		param0 = New SqlParameter("@idcodigo", SqlDbType.Int)
		param0.Value = idcodigo
		cmd.Parameters.Add(param0)
		Dim param1 As New SqlParameter("@idcontrato", SqlDbType.Int)
		param1.Value = idcontrato
		cmd.Parameters.Add(param1)

		Dim param2 As New SqlParameter("@idembarcacion", SqlDbType.Int)
		param2.Value = idEmbarcacion
		cmd.Parameters.Add(param2)

		Dim paramRet As SqlParameter
		Dim param8 As New SqlParameter("@nli", SqlDbType.Int)
		param8.Value = nli
		cmd.Parameters.Add(param8)
		Dim param7 As New SqlParameter("@idarticulo", SqlDbType.Int)
		param7.Value = idarticulo
		cmd.Parameters.Add(param7)
		Dim param13 As New SqlParameter("@idmodelo", SqlDbType.Int)
		param13.Value = idmodelo
		cmd.Parameters.Add(param13)
		Dim param16 As New SqlParameter("@idmarca", SqlDbType.Int)
		param16.Value = idmarca
		cmd.Parameters.Add(param16)
		Dim param3 As New SqlParameter("@nserie", SqlDbType.NVarChar)
		param3.Value = nserie
		cmd.Parameters.Add(param3)
		Dim param10 As New SqlParameter("@marina", SqlDbType.Int)
		param10.Value = marina
		cmd.Parameters.Add(param10)
		' This is the first of six Date arguments in this function: fentrada, fecproxima,
		' fecaducidad, fecompra, fecultimarevision and fecambiobateria. None can be NULL from
		' here, and each must lie within the DateTime range or execution fails.
		Dim param15 As New SqlParameter("@fentrada", SqlDbType.DateTime)
		param15.Value = fentrada
		cmd.Parameters.Add(param15)
		Dim param4 As New SqlParameter("@localizacion", SqlDbType.NVarChar)
		param4.Value = localizacion
		cmd.Parameters.Add(param4)
		Dim param5 As New SqlParameter("@fecproxima", SqlDbType.DateTime)
		param5.Value = fecproxima
		cmd.Parameters.Add(param5)
		' cantidad travels as Float, so fractional quantities keep full Double precision, unlike
		' importe further down, which is Money.
		Dim param11 As New SqlParameter("@cantidad", SqlDbType.Float)
		param11.Value = cantidad
		cmd.Parameters.Add(param11)
		Dim param14 As New SqlParameter("@fecaducidad", SqlDbType.DateTime)
		param14.Value = fecaducidad
		cmd.Parameters.Add(param14)
		Dim param6 As New SqlParameter("@fecompra", SqlDbType.DateTime)
		param6.Value = fecompra
		cmd.Parameters.Add(param6)
		Dim param17 As New SqlParameter("@nregistro", SqlDbType.NVarChar)
		param17.Value = nregistro
		cmd.Parameters.Add(param17)
		Dim param18 As New SqlParameter("@fecultimarevision", SqlDbType.DateTime)
		param18.Value = fecultimarevision
		cmd.Parameters.Add(param18)
		Dim param9 As New SqlParameter("@concepto", SqlDbType.NVarChar)
		param9.Value = concepto
		cmd.Parameters.Add(param9)
		Dim param12 As New SqlParameter("@normais", SqlDbType.NVarChar)
		param12.Value = normais
		cmd.Parameters.Add(param12)
		Dim param19 As New SqlParameter("@mmsi", SqlDbType.NVarChar)
		param19.Value = mmsi
		cmd.Parameters.Add(param19)
		Dim param20 As New SqlParameter("@codigo", SqlDbType.NVarChar)
		param20.Value = codigo
		cmd.Parameters.Add(param20)
		' A Boolean sent as Bit arrives at the procedure as 1 for True and 0 for False.
		Dim param21 As New SqlParameter("@acepta", SqlDbType.Bit)
		param21.Value = acepta
		cmd.Parameters.Add(param21)
		Dim param22 As New SqlParameter("@fecambiobateria", SqlDbType.DateTime)
		param22.Value = fecambiobateria
		cmd.Parameters.Add(param22)
		Dim param23 As New SqlParameter("@importe", SqlDbType.Money)
		param23.Value = importe
		cmd.Parameters.Add(param23)
		paramRet = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
		paramRet.Direction = ParameterDirection.ReturnValue
		cmd.Parameters.Add(paramRet)

		Try
			cmd.ExecuteNonQuery()
			' As in the other functions, the RETURN code must fit in a Short before it is widened
			' to Integer. The connection is closed in the Finally block whether or not this line
			' is reached.
			ActualizaDatosSeguridad = CShort(cmd.Parameters("@RETURN_VALUE").Value)
		Finally
			Cn.Close()
		End Try
	End Function
End Class
End Namespace
