' Inserts rows through three SQL Server stored procedures, one per function, and returns the
' integer each procedure hands back with its RETURN statement. Each function follows the same
' path: open a new SqlConnection from the caller's connection string, build a stored-procedure
' SqlCommand with one typed parameter per value, add a ReturnValue parameter, run ExecuteNonQuery,
' read that parameter, and close the connection in a Finally block. No state is shared between
' calls, since each call creates its own connection, so the functions can be called in any order.
' A failure to open is shown in a message box and rethrown; a failure while executing is rethrown
' without the message box.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Crea

#Region "Gestion"

    ''' <summary>
    ''' Sends the header values idcentro through cierre, then fifteen A-prefixed and fifteen
    ''' C-prefixed integer counts with matching suffixes, to dbo.gestion_NuevoApertura, and returns
    ''' that procedure's return value.
    ''' </summary>
    Public Function NuevoApertura(ByVal CadenaConexion As String, ByVal idcentro As Integer, ByVal idcaja As Integer, ByVal apertura As Boolean, ByVal fechaapertura As Date, ByVal idusuarioapertura As Integer, ByVal fechacierre As Date, ByVal idusuariocierre As Integer, ByVal cierre As Boolean, ByVal A1c As Integer, ByVal A2c As Integer, ByVal A5c As Integer, ByVal A10c As Integer, ByVal A20c As Integer, ByVal A50c As Integer, ByVal A1e As Integer, ByVal A2e As Integer, ByVal A5e As Integer, ByVal A10e As Integer, ByVal A20e As Integer, ByVal A50e As Integer, ByVal A100e As Integer, ByVal A200e As Integer, ByVal A500e As Integer, ByVal C1c As Integer, ByVal C2c As Integer, ByVal C5c As Integer, ByVal C10c As Integer, ByVal C20c As Integer, ByVal C50c As Integer, ByVal C1e As Integer, ByVal C2e As Integer, ByVal C5e As Integer, ByVal C10e As Integer, ByVal C20e As Integer, ByVal C50e As Integer, ByVal C100e As Integer, ByVal C200e As Integer, ByVal C500e As Integer) As Integer

        ' The connection is created per call and belongs to this function alone; it is only closed
        ' in the Finally after execution, so if Open fails there is nothing to close.
        Dim conn As New SqlConnection(CadenaConexion)

        Try
            ' Open the connection.
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlException
            ' Only a SqlException raised while opening reaches the user here; Throw rethrows the
            ' same exception with its stack trace, so the caller still sees the failure and the
            ' function returns no value in that case.
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Create the command and set its properties.
        Dim myCommand As New SqlCommand
        myCommand.Connection = conn
        myCommand.CommandText = "dbo.gestion_NuevoApertura"
        ' With CommandType.StoredProcedure, SqlClient passes parameters by name, so each name
        ' added below must match a parameter of the procedure exactly, and the order of the Add
        ' calls has no effect.
        myCommand.CommandType = CommandType.StoredProcedure

        Dim param0 As SqlParameter = New SqlParameter("@idcentro", SqlDbType.Int)
        param0.Value = idcentro
        myCommand.Parameters.Add(param0)

        Dim param01 As SqlParameter = New SqlParameter("@idcaja", SqlDbType.Int)
        param01.Value = idcaja
        myCommand.Parameters.Add(param01)

        Dim param04 As SqlParameter = New SqlParameter("@apertura", SqlDbType.Bit)
        param04.Value = apertura
        myCommand.Parameters.Add(param04)

        ' SqlDbType.DateTime accepts only the SQL datetime range, so a Date left at its default
        ' (Date.MinValue) makes ExecuteNonQuery throw; fechaapertura and fechacierre are both sent
        ' whatever the values of apertura and cierre, so both need valid dates.
        Dim param07 As SqlParameter = New SqlParameter("@fechaapertura", SqlDbType.DateTime)
        param07.Value = fechaapertura
        myCommand.Parameters.Add(param07)

        Dim param08 As SqlParameter = New SqlParameter("@idusuarioapertura", SqlDbType.Int)
        param08.Value = idusuarioapertura
        myCommand.Parameters.Add(param08)

        Dim param09 As SqlParameter = New SqlParameter("@fechacierre", SqlDbType.DateTime)
        param09.Value = fechacierre
        myCommand.Parameters.Add(param09)

        Dim param10 As SqlParameter = New SqlParameter("@idusuariocierre", SqlDbType.Int)
        param10.Value = idusuariocierre
        myCommand.Parameters.Add(param10)

        Dim param11 As SqlParameter = New SqlParameter("@cierre", SqlDbType.Bit)
        param11.Value = cierre
        myCommand.Parameters.Add(param11)

        ' The A-prefixed counts start here, each sent as Int under a name identical to its
        ' argument; adding a count means a new argument, a new parameter with the same @name, and
        ' a matching parameter in the procedure.
        Dim param12 As SqlParameter = New SqlParameter("@A1c", SqlDbType.Int)
        param12.Value = A1c
        myCommand.Parameters.Add(param12)

        Dim param1 As SqlParameter = New SqlParameter("@A2c", SqlDbType.Int)
        param1.Value = A2c
        myCommand.Parameters.Add(param1)

        Dim param2 As SqlParameter = New SqlParameter("@A5c", SqlDbType.Int)
        param2.Value = A5c
        myCommand.Parameters.Add(param2)

        Dim param4 As SqlParameter = New SqlParameter("@A10c", SqlDbType.Int)
        param4.Value = A10c
        myCommand.Parameters.Add(param4)

        Dim param5 As SqlParameter = New SqlParameter("@A20c", SqlDbType.Int)
        param5.Value = A20c
        myCommand.Parameters.Add(param5)

        Dim param6 As SqlParameter = New SqlParameter("@A50c", SqlDbType.Int)
        param6.Value = A50c
        myCommand.Parameters.Add(param6)

        Dim param7 As SqlParameter = New SqlParameter("@A1e", SqlDbType.Int)
        param7.Value = A1e
        myCommand.Parameters.Add(param7)

        Dim param8 As SqlParameter = New SqlParameter("@A2e", SqlDbType.Int)
        param8.Value = A2e
        myCommand.Parameters.Add(param8)

        Dim param9 As SqlParameter = New SqlParameter("@A5e", SqlDbType.Int)
        param9.Value = A5e
        myCommand.Parameters.Add(param9)

        Dim param10a As SqlParameter = New SqlParameter("@A10e", SqlDbType.Int)
        param10a.Value = A10e
        myCommand.Parameters.Add(param10a)

        Dim param11a As SqlParameter = New SqlParameter("@A20e", SqlDbType.Int)
        param11a.Value = A20e
        myCommand.Parameters.Add(param11a)

        Dim param12b As SqlParameter = New SqlParameter("@A50e", SqlDbType.Int)
        param12b.Value = A50e
        myCommand.Parameters.Add(param12b)

        Dim param13 As SqlParameter = New SqlParameter("@A100e", SqlDbType.Int)
        param13.Value = A100e
        myCommand.Parameters.Add(param13)

        Dim param14 As SqlParameter = New SqlParameter("@A200e", SqlDbType.Int)
        param14.Value = A200e
        myCommand.Parameters.Add(param14)

        Dim param15 As SqlParameter = New SqlParameter("@A500e", SqlDbType.Int)
        param15.Value = A500e
        myCommand.Parameters.Add(param15)


        ' The C-prefixed counts mirror the A block suffix for suffix, from 1c to 500e; keeping
        ' both blocks in step with the procedure's parameter list avoids a missing-parameter error
        ' from SQL Server for any parameter without a default.
        Dim param16 As SqlParameter = New SqlParameter("@C1c", SqlDbType.Int)
        param16.Value = C1c
        myCommand.Parameters.Add(param16)

        Dim param17 As SqlParameter = New SqlParameter("@C2c", SqlDbType.Int)
        param17.Value = C2c
        myCommand.Parameters.Add(param17)

        Dim param18 As SqlParameter = New SqlParameter("@C5c", SqlDbType.Int)
        param18.Value = C5c
        myCommand.Parameters.Add(param18)

        Dim param19 As SqlParameter = New SqlParameter("@C10c", SqlDbType.Int)
        param19.Value = C10c
        myCommand.Parameters.Add(param19)

        Dim param20 As SqlParameter = New SqlParameter("@C20c", SqlDbType.Int)
        param20.Value = C20c
        myCommand.Parameters.Add(param20)

        Dim param21 As SqlParameter = New SqlParameter("@C50c", SqlDbType.Int)
        param21.Value = C50c
        myCommand.Parameters.Add(param21)

        Dim param22 As SqlParameter = New SqlParameter("@C1e", SqlDbType.Int)
        param22.Value = C1e
        myCommand.Parameters.Add(param22)

        Dim param23 As SqlParameter = New SqlParameter("@C2e", SqlDbType.Int)
        param23.Value = C2e
        myCommand.Parameters.Add(param23)

        Dim param24 As SqlParameter = New SqlParameter("@C5e", SqlDbType.Int)
        param24.Value = C5e
        myCommand.Parameters.Add(param24)

        Dim param25 As SqlParameter = New SqlParameter("@C10e", SqlDbType.Int)
        param25.Value = C10e
        myCommand.Parameters.Add(param25)

        Dim param26 As SqlParameter = New SqlParameter("@C20e", SqlDbType.Int)
        param26.Value = C20e
        myCommand.Parameters.Add(param26)

        Dim param27 As SqlParameter = New SqlParameter("@C50e", SqlDbType.Int)
        param27.Value = C50e
        myCommand.Parameters.Add(param27)

        Dim param28 As SqlParameter = New SqlParameter("@C100e", SqlDbType.Int)
        param28.Value = C100e
        myCommand.Parameters.Add(param28)

        Dim param29 As SqlParameter = New SqlParameter("@C200e", SqlDbType.Int)
        param29.Value = C200e
        myCommand.Parameters.Add(param29)

        Dim param30 As SqlParameter = New SqlParameter("@C500e", SqlDbType.Int)
        param30.Value = C500e
        myCommand.Parameters.Add(param30)


        Dim newID As Integer

        ' This parameter uses the output value of the 
        ' @RETURN_VALUE parameter to create the parameter object
        ' to retrieve a return value.
        Dim returnValue As New SqlParameter _
           ("@RETURN_VALUE", SqlDbType.Int)
        ' ReturnValue direction captures the integer from the procedure's RETURN statement, not a
        ' result set or an output parameter; SQL Server gives 0 when the procedure ends without an
        ' explicit RETURN value. The name @RETURN_VALUE only serves to look the parameter up again
        ' after execution.
        returnValue.Direction = ParameterDirection.ReturnValue
        myCommand.Parameters.Add(returnValue)


        ' Execute the command.
        Try
            ' ExecuteNonQuery is enough because only the return value is read; the affected-row
            ' count it returns is discarded. If it throws, the Finally still closes the connection
            ' and the exception propagates with no message box.
            myCommand.ExecuteNonQuery()
            ' The return value is only filled in once ExecuteNonQuery completes. For example, if
            ' the procedure ends with RETURN 57, the parameter holds 57, CInt gives 57, and the
            ' function returns 57.
            newID = CInt(myCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Close the connection.
            conn.Close()
        End Try

        ' Return the new IdOid.
        Return newID

    End Function

    ''' <summary>
    ''' Sends the estanteria values to dbo.gestion_NuevoEstanteria and returns that procedure's
    ''' return value, following the same open, bind, execute and close sequence as NuevoApertura.
    ''' </summary>
    Public Function NuevoEstanteria(ByVal CadenaConexion As String, ByVal tipoestanteria As Integer, ByVal tipocontenedor As Integer, ByVal codestanteria As String, ByVal columnasL As Integer, ByVal filasHT As Integer, ByVal alturaH As Double, ByVal profundidadD As Double, ByVal tipohueco As Integer, ByVal zonarotacion As Integer, ByVal profundidadDD As Double, ByVal alturaHH As Integer, ByVal bloquear As Boolean, ByVal pesomaxsoportado As Integer) As Integer

        Dim conn As New SqlConnection(CadenaConexion)

        Try
            ' Open the connection.
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Create the command and set its properties.
        Dim myCommand As New SqlCommand
        myCommand.Connection = conn
        myCommand.CommandText = "dbo.gestion_NuevoEstanteria"
        myCommand.CommandType = CommandType.StoredProcedure

        Dim param0 As SqlParameter = New SqlParameter("@tipoestanteria", SqlDbType.Int)
        param0.Value = tipoestanteria
        myCommand.Parameters.Add(param0)

        Dim param01 As SqlParameter = New SqlParameter("@tipocontenedor", SqlDbType.Int)
        param01.Value = tipocontenedor
        myCommand.Parameters.Add(param01)

        ' NVarChar is given no size, so SqlClient takes the length from the string at execution; a
        ' Nothing codestanteria is not turned into DBNull.Value, so the parameter goes without a
        ' value and the procedure falls back to its default or raises an error if it has none.
        Dim param04 As SqlParameter = New SqlParameter("@codestanteria", SqlDbType.NVarChar)
        param04.Value = codestanteria
        myCommand.Parameters.Add(param04)

        Dim param07 As SqlParameter = New SqlParameter("@columnasL", SqlDbType.Int)
        param07.Value = columnasL
        myCommand.Parameters.Add(param07)

        Dim param08 As SqlParameter = New SqlParameter("@filasHT", SqlDbType.Int)
        param08.Value = filasHT
        myCommand.Parameters.Add(param08)

        ' SqlDbType.Float is the 8-byte SQL float, which holds a Double without loss, so alturaH,
        ' profundidadD and profundidadDD reach the procedure unchanged.
        Dim param09 As SqlParameter = New SqlParameter("@alturaH", SqlDbType.Float)
        param09.Value = alturaH
        myCommand.Parameters.Add(param09)

        Dim param10 As SqlParameter = New SqlParameter("@profundidadD", SqlDbType.Float)
        param10.Value = profundidadD
        myCommand.Parameters.Add(param10)

        Dim param11 As SqlParameter = New SqlParameter("@tipohueco", SqlDbType.Int)
        param11.Value = tipohueco
        myCommand.Parameters.Add(param11)

        Dim param12 As SqlParameter = New SqlParameter("@zonarotacion", SqlDbType.Int)
        param12.Value = zonarotacion
        myCommand.Parameters.Add(param12)

        Dim param1 As SqlParameter = New SqlParameter("@profundidadDD", SqlDbType.Float)
        param1.Value = profundidadDD
        myCommand.Parameters.Add(param1)

        ' The Boolean is sent as Bit, so True arrives as 1 and False as 0.
        Dim param4a As SqlParameter = New SqlParameter("@bloquear", SqlDbType.Bit)
        param4a.Value = bloquear
        myCommand.Parameters.Add(param4a)

        Dim param5 As SqlParameter = New SqlParameter("@pesomaxsoportado", SqlDbType.Int)
        param5.Value = pesomaxsoportado
        myCommand.Parameters.Add(param5)

        Dim newID As Integer

        ' This parameter uses the output value of the 
        ' @RETURN_VALUE parameter to create the parameter object
        ' to retrieve a return value.
        Dim returnValue As New SqlParameter _
           ("@RETURN_VALUE", SqlDbType.Int)
        returnValue.Direction = ParameterDirection.ReturnValue
        myCommand.Parameters.Add(returnValue)


        ' Execute the command.
        Try
            myCommand.ExecuteNonQuery()
            ' As in NuevoApertura, newID only receives a value when execution succeeds; an error
            ' raised inside the procedure surfaces as a SqlException from ExecuteNonQuery before
            ' this line runs.
            newID = CInt(myCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Close the connection.
            conn.Close()
        End Try

        ' Return the new IdOid.
        Return newID


    End Function

    ''' <summary>
    ''' Sends eight values to dbo.gestion_NuevoHueco, four of them (tipoestanteria, tipocontenedor,
    ''' codestanteria, bloquear) under the same names and SQL types as in NuevoEstanteria, and
    ''' returns the procedure's return value.
    ''' </summary>
    Public Function NuevoHueco(ByVal CadenaConexion As String, ByVal tipoestanteria As Integer, ByVal tipocontenedor As Integer, ByVal codestanteria As String, ByVal bloquear As Boolean, ByVal codarticulo As String, ByVal descripcion As String, ByVal referencia As String, ByVal cantidad As Double) As Integer

        Dim conn As New SqlConnection(CadenaConexion)

        Try
            ' Open the connection.
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
        Catch ex As SqlException
            ' As in the other two functions, the message box appears only for open failures, and
            ' the rethrow keeps the caller from getting a return value.
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Create the command and set its properties.
        Dim myCommand As New SqlCommand
        myCommand.Connection = conn
        myCommand.CommandText = "dbo.gestion_NuevoHueco"
        myCommand.CommandType = CommandType.StoredProcedure

        Dim param0 As SqlParameter = New SqlParameter("@tipoestanteria", SqlDbType.Int)
        param0.Value = tipoestanteria
        myCommand.Parameters.Add(param0)

        Dim param01 As SqlParameter = New SqlParameter("@tipocontenedor", SqlDbType.Int)
        param01.Value = tipocontenedor
        myCommand.Parameters.Add(param01)

        Dim param04 As SqlParameter = New SqlParameter("@codestanteria", SqlDbType.NVarChar)
        param04.Value = codestanteria
        myCommand.Parameters.Add(param04)

        ' @bloquear is added before the text parameters although it comes after codestanteria and
        ' before codarticulo in the argument list as well; either way, name binding makes the
        ' position irrelevant.
        Dim param10 As SqlParameter = New SqlParameter("@bloquear", SqlDbType.Bit)
        param10.Value = bloquear
        myCommand.Parameters.Add(param10)

        ' codarticulo, descripcion and referencia follow the same unsized NVarChar rule as
        ' codestanteria: each length comes from its string, and a Nothing string is sent without a
        ' value.
        Dim param07 As SqlParameter = New SqlParameter("@codarticulo", SqlDbType.NVarChar)
        param07.Value = codarticulo
        myCommand.Parameters.Add(param07)

        Dim param08 As SqlParameter = New SqlParameter("@descripcion", SqlDbType.NVarChar)
        param08.Value = descripcion
        myCommand.Parameters.Add(param08)

        Dim param09 As SqlParameter = New SqlParameter("@referencia", SqlDbType.NVarChar)
        param09.Value = referencia
        myCommand.Parameters.Add(param09)

        ' cantidad is a Double sent as Float, so a fractional quantity such as 2.5 reaches the
        ' procedure as 2.5 rather than being rounded to an integer.
        Dim param11 As SqlParameter = New SqlParameter("@cantidad", SqlDbType.Float)
        param11.Value = cantidad
        myCommand.Parameters.Add(param11)

        Dim newID As Integer

        ' This parameter uses the output value of the 
        ' @RETURN_VALUE parameter to create the parameter object
        ' to retrieve a return value.
        Dim returnValue As New SqlParameter _
           ("@RETURN_VALUE", SqlDbType.Int)
        returnValue.Direction = ParameterDirection.ReturnValue
        myCommand.Parameters.Add(returnValue)


        ' Execute the command.
        Try
            myCommand.ExecuteNonQuery()
            ' CInt converts the boxed Integer held by the parameter; because SqlDbType.Int was
            ' declared, the value is already an Int32 and the conversion changes nothing.
            newID = CInt(myCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Close the connection.
            conn.Close()
        End Try

        ' Return the new IdOid.
        Return newID


    End Function

#End Region

End Class
End Namespace
