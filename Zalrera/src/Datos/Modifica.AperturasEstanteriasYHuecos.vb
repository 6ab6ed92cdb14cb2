' Writes changes through three SQL Server stored procedures. ActualizaApertura,
' ActualizaEstanteria and ActualizaHueco each build their own SqlConnection from the given string
' and load every argument into a named parameter of a StoredProcedure command. Each runs the
' command with ExecuteNonQuery and returns the procedure's integer return value. The methods share
' no state and need no call order, because each call opens and closes its own connection. A
' failure to open shows the SQL error in a message box and is rethrown, while a failure during
' execution reaches the caller with no message, after the connection has been closed.
Namespace Datos
Partial Public Class Modifica


    Public Function ActualizaApertura(ByVal CadenaConexion As String, ByVal Registro As Integer, _
    ByVal idcentro As Integer, ByVal idcaja As Integer, ByVal apertura As Boolean, _
    ByVal fechaapertura As Date, ByVal idusuarioapertura As Integer, ByVal fechacierre As Date, ByVal idusuariocierre As Integer, _
    ByVal cierre As Boolean, ByVal A1c As Integer, ByVal A2c As Integer, _
    ByVal A5c As Integer, ByVal A10c As Integer, ByVal A20c As Integer, _
    ByVal A50c As Integer, ByVal A1e As Integer, ByVal A2e As Integer, _
    ByVal A5e As Integer, ByVal A10e As Integer, ByVal A20e As Integer, _
    ByVal A50e As Integer, ByVal A100e As Integer, ByVal A200e As Integer, _
    ByVal A500e As Integer, ByVal C1c As Integer, ByVal C2c As Integer, _
    ByVal C5c As Integer, ByVal C10c As Integer, ByVal C20c As Integer, _
    ByVal C50c As Integer, ByVal C1e As Integer, ByVal C2e As Integer, _
    ByVal C5e As Integer, ByVal C10e As Integer, ByVal C20e As Integer, _
    ByVal C50e As Integer, ByVal C100e As Integer, ByVal C200e As Integer, _
    ByVal C500e As Integer) As Integer

        ' A malformed connection string fails here, in the constructor, before the Try below, so
        ' it reaches the caller as an exception with no message box.
        Dim Conexion As New System.Data.SqlClient.SqlConnection(CadenaConexion)
        ' If Open fails, the message is shown and the exception is passed on to the caller. A
        ' connection created on the line above always starts closed, so the state test always
        ' passes.
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            ' MessageBox.Show is modal, so the rethrow on the next line only happens once the user
            ' closes the box. Exception types other than SqlException from Open skip this handler
            ' entirely.
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cmdUpdtApertura As SqlClient.SqlCommand
        Dim prmCodigo As SqlClient.SqlParameter
        Dim prmRetorno As SqlClient.SqlParameter
        Dim prmCentro As SqlClient.SqlParameter
        Dim prmidCaja As SqlClient.SqlParameter
        Dim prmA1c As SqlClient.SqlParameter
        Dim prmA2c As SqlClient.SqlParameter
        Dim prmA5c As SqlClient.SqlParameter
        Dim prmA10c As SqlClient.SqlParameter
        Dim prmA20c As SqlClient.SqlParameter
        Dim prmA50c As SqlClient.SqlParameter
        Dim prmA1e As SqlClient.SqlParameter
        Dim prmA2e As SqlClient.SqlParameter
        Dim prmA5e As SqlClient.SqlParameter
        Dim prmA10e As SqlClient.SqlParameter
        Dim prmA20e As SqlClient.SqlParameter
        Dim prmA50e As SqlClient.SqlParameter
        Dim prmA100e As SqlClient.SqlParameter
        Dim prmA200e As SqlClient.SqlParameter
        Dim prmA500e As SqlClient.SqlParameter
        Dim prmC1c As SqlClient.SqlParameter
        Dim prmC2c As SqlClient.SqlParameter
        Dim prmC5c As SqlClient.SqlParameter
        Dim prmC10c As SqlClient.SqlParameter
        Dim prmC20c As SqlClient.SqlParameter
        Dim prmC50c As SqlClient.SqlParameter
        Dim prmC1e As SqlClient.SqlParameter
        Dim prmC2e As SqlClient.SqlParameter
        Dim prmC5e As SqlClient.SqlParameter
        Dim prmC10e As SqlClient.SqlParameter
        Dim prmC20e As SqlClient.SqlParameter
        Dim prmC50e As SqlClient.SqlParameter
        Dim prmC100e As SqlClient.SqlParameter
        Dim prmC200e As SqlClient.SqlParameter
        Dim prmC500e As SqlClient.SqlParameter
        Dim prmapertura As SqlClient.SqlParameter
        Dim prmfechaapertura As SqlClient.SqlParameter
        Dim prmidusuarioapertura As SqlClient.SqlParameter
        Dim prmfechacierre As SqlClient.SqlParameter
        Dim prmidusuariocierre As SqlClient.SqlParameter
        Dim prmcierre As SqlClient.SqlParameter
        cmdUpdtApertura = New SqlClient.SqlCommand()
        cmdUpdtApertura.Connection = Conexion
        cmdUpdtApertura.CommandText = "dbo.gestion_ActualizaApertura"
        ' With CommandType.StoredProcedure, SqlClient calls the procedure by name and sends each
        ' parameter by its name. The order of the Add calls below therefore need not match the
        ' procedure's parameter list, but every name added must be declared by the procedure or
        ' the call fails.
        cmdUpdtApertura.CommandType = CommandType.StoredProcedure

        ' Only the name string given to each SqlParameter decides which procedure parameter it
        ' fills; the local variable holding it has no effect on the call.
        prmCodigo = New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        prmCodigo.Value = Registro
        cmdUpdtApertura.Parameters.Add(prmCodigo)

        prmCentro = New SqlClient.SqlParameter("@idcentro", SqlDbType.Int)
        prmCentro.Value = idcentro
        cmdUpdtApertura.Parameters.Add(prmCentro)

        prmidCaja = New SqlClient.SqlParameter("@idcaja", SqlDbType.Int)
        prmidCaja.Value = idcaja
        cmdUpdtApertura.Parameters.Add(prmidCaja)

        prmapertura = New SqlClient.SqlParameter("@apertura", SqlDbType.Bit)
        prmapertura.Value = apertura
        cmdUpdtApertura.Parameters.Add(prmapertura)


        ' SqlDbType.DateTime only accepts values inside SQL Server's datetime range, which begins
        ' far later than a Date left at its default value. A fechaapertura or fechacierre that was
        ' never set therefore makes the call fail rather than store a value.
        prmfechaapertura = New SqlClient.SqlParameter("@fechaapertura", SqlDbType.DateTime)
        prmfechaapertura.Value = fechaapertura
        cmdUpdtApertura.Parameters.Add(prmfechaapertura)

        prmidusuarioapertura = New SqlClient.SqlParameter("@idusuarioapertura", SqlDbType.Int)
        prmidusuarioapertura.Value = idusuarioapertura
        cmdUpdtApertura.Parameters.Add(prmidusuarioapertura)

        prmfechacierre = New SqlClient.SqlParameter("@fechacierre", SqlDbType.DateTime)
        prmfechacierre.Value = fechacierre
        cmdUpdtApertura.Parameters.Add(prmfechacierre)

        prmidusuariocierre = New SqlClient.SqlParameter("@idusuariocierre", SqlDbType.Int)
        prmidusuariocierre.Value = idusuariocierre
        cmdUpdtApertura.Parameters.Add(prmidusuariocierre)

        prmcierre = New SqlClient.SqlParameter("@cierre", SqlDbType.Bit)
        prmcierre.Value = cierre
        cmdUpdtApertura.Parameters.Add(prmcierre)


        ' Thirty blocks of the same three steps follow, one per count argument. Adding or renaming
        ' a count means changing the signature, a block here and the procedure's parameter list
        ' together, since a mismatch in any of the three breaks the call.
        prmA1c = New SqlClient.SqlParameter("@A1c", SqlDbType.Int)
        prmA1c.Value = A1c
        cmdUpdtApertura.Parameters.Add(prmA1c)


        prmA2c = New SqlClient.SqlParameter("@A2c", SqlDbType.Int)
        prmA2c.Value = A2c
        cmdUpdtApertura.Parameters.Add(prmA2c)


        prmA5c = New SqlClient.SqlParameter("@A5c", SqlDbType.Int)
        prmA5c.Value = A5c
        cmdUpdtApertura.Parameters.Add(prmA5c)


        prmA10c = New SqlClient.SqlParameter("@A10c", SqlDbType.Int)
        prmA10c.Value = A10c
        cmdUpdtApertura.Parameters.Add(prmA10c)

        prmA20c = New SqlClient.SqlParameter("@A20c", SqlDbType.Int)
        prmA20c.Value = A20c
        cmdUpdtApertura.Parameters.Add(prmA20c)


        prmA50c = New SqlClient.SqlParameter("@A50c", SqlDbType.Int)
        prmA50c.Value = A50c
        cmdUpdtApertura.Parameters.Add(prmA50c)

        prmA1e = New SqlClient.SqlParameter("@A1e", SqlDbType.Int)
        prmA1e.Value = A1e
        cmdUpdtApertura.Parameters.Add(prmA1e)


        prmA2e = New SqlClient.SqlParameter("@A2e", SqlDbType.Int)
        prmA2e.Value = A2e
        cmdUpdtApertura.Parameters.Add(prmA2e)


        prmA5e = New SqlClient.SqlParameter("@A5e", SqlDbType.Int)
        prmA5e.Value = A5e
        cmdUpdtApertura.Parameters.Add(prmA5e)


        prmA10e = New SqlClient.SqlParameter("@A10e", SqlDbType.Int)
        prmA10e.Value = A10e
        cmdUpdtApertura.Parameters.Add(prmA10e)

        prmA20e = New SqlClient.SqlParameter("@A20e", SqlDbType.Int)
        prmA20e.Value = A20e
        cmdUpdtApertura.Parameters.Add(prmA20e)


        prmA50e = New SqlClient.SqlParameter("@A50e", SqlDbType.Int)
        prmA50e.Value = A50e
        cmdUpdtApertura.Parameters.Add(prmA50e)

        prmA100e = New SqlClient.SqlParameter("@A100e", SqlDbType.Int)
        prmA100e.Value = A100e
        cmdUpdtApertura.Parameters.Add(prmA100e)

        prmA200e = New SqlClient.SqlParameter("@A200e", SqlDbType.Int)
        prmA200e.Value = A200e
        cmdUpdtApertura.Parameters.Add(prmA200e)

        prmA500e = New SqlClient.SqlParameter("@A500e", SqlDbType.Int)
        prmA500e.Value = A500e
        cmdUpdtApertura.Parameters.Add(prmA500e)

        prmC1c = New SqlClient.SqlParameter("@C1c", SqlDbType.Int)
        prmC1c.Value = C1c
        cmdUpdtApertura.Parameters.Add(prmC1c)


        prmC2c = New SqlClient.SqlParameter("@C2c", SqlDbType.Int)
        prmC2c.Value = C2c
        cmdUpdtApertura.Parameters.Add(prmC2c)


        prmC5c = New SqlClient.SqlParameter("@C5c", SqlDbType.Int)
        prmC5c.Value = C5c
        cmdUpdtApertura.Parameters.Add(prmC5c)


        prmC10c = New SqlClient.SqlParameter("@C10c", SqlDbType.Int)
        prmC10c.Value = C10c
        cmdUpdtApertura.Parameters.Add(prmC10c)

        prmC20c = New SqlClient.SqlParameter("@C20c", SqlDbType.Int)
        prmC20c.Value = C20c
        cmdUpdtApertura.Parameters.Add(prmC20c)


        prmC50c = New SqlClient.SqlParameter("@C50c", SqlDbType.Int)
        prmC50c.Value = C50c
        cmdUpdtApertura.Parameters.Add(prmC50c)

        prmC1e = New SqlClient.SqlParameter("@C1e", SqlDbType.Int)
        prmC1e.Value = C1e
        cmdUpdtApertura.Parameters.Add(prmC1e)


        prmC2e = New SqlClient.SqlParameter("@C2e", SqlDbType.Int)
        prmC2e.Value = C2e
        cmdUpdtApertura.Parameters.Add(prmC2e)


        prmC5e = New SqlClient.SqlParameter("@C5e", SqlDbType.Int)
        prmC5e.Value = C5e
        cmdUpdtApertura.Parameters.Add(prmC5e)


        prmC10e = New SqlClient.SqlParameter("@C10e", SqlDbType.Int)
        prmC10e.Value = C10e
        cmdUpdtApertura.Parameters.Add(prmC10e)

        prmC20e = New SqlClient.SqlParameter("@C20e", SqlDbType.Int)
        prmC20e.Value = C20e
        cmdUpdtApertura.Parameters.Add(prmC20e)


        prmC50e = New SqlClient.SqlParameter("@C50e", SqlDbType.Int)
        prmC50e.Value = C50e
        cmdUpdtApertura.Parameters.Add(prmC50e)

        prmC100e = New SqlClient.SqlParameter("@C100e", SqlDbType.Int)
        prmC100e.Value = C100e
        cmdUpdtApertura.Parameters.Add(prmC100e)

        prmC200e = New SqlClient.SqlParameter("@C200e", SqlDbType.Int)
        prmC200e.Value = C200e
        cmdUpdtApertura.Parameters.Add(prmC200e)

        prmC500e = New SqlClient.SqlParameter("@C500e", SqlDbType.Int)
        prmC500e.Value = C500e
        cmdUpdtApertura.Parameters.Add(prmC500e)


        ' ParameterDirection.ReturnValue makes this parameter receive the value of the procedure's
        ' RETURN statement once execution ends. Its name is only used to find it again below and
        ' is not sent as an argument.
        prmRetorno = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmRetorno.Direction = ParameterDirection.ReturnValue
        cmdUpdtApertura.Parameters.Add(prmRetorno)

        ' RValue is Int16 although the function returns Integer. The implicit conversion of the
        ' returned Object only succeeds for values from -32768 to 32767; a larger one raises
        ' OverflowException inside the Try, and the Finally still closes the connection.
        Dim RValue As Int16
        Try
            ' ExecuteNonQuery must finish before the return value is read, because return and
            ' output parameters are only filled once the call has completed.
            cmdUpdtApertura.ExecuteNonQuery()
            RValue = cmdUpdtApertura.Parameters.Item("@RETURN_VALUE").Value
        Finally
            ' Runs both on success and when executing or reading the result throws, so an
            ' exception reaches the caller with the connection already closed.
            Conexion.Close()
        End Try
        Return RValue

    End Function

    Public Function ActualizaEstanteria(ByVal CadenaConexion As String, _
    ByVal Codigo As Integer, ByVal tipoestanteria As Integer, ByVal tipocontenedor As Integer, ByVal codestanteria As String, _
    ByVal columnasL As Integer, ByVal filasHT As Integer, ByVal alturaH As Double, _
    ByVal profundidadD As Double, ByVal tipohueco As Integer, _
    ByVal zonarotacion As Integer, _
    ByVal profundidadDD As Double, _
    ByVal alturaHH As Integer, _
    ByVal bloquear As Boolean, ByVal pesomaxsoportado As Integer) As Integer

        Dim Conexion As New System.Data.SqlClient.SqlConnection(CadenaConexion)
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cmd As SqlClient.SqlCommand
        Dim prmCodigo As SqlClient.SqlParameter
        Dim prmRetorno As SqlClient.SqlParameter
        Dim prmC1 As SqlClient.SqlParameter
        Dim prmEstanteria As SqlClient.SqlParameter
        Dim prmContenedor As SqlClient.SqlParameter
        Dim prmPeso1 As SqlClient.SqlParameter
        Dim prmPeso2 As SqlClient.SqlParameter
        Dim prmN As SqlClient.SqlParameter
        Dim prmArea As SqlClient.SqlParameter
        Dim prmReferencia As SqlClient.SqlParameter
        Dim prmCantidad As SqlClient.SqlParameter
        Dim prmIdC As SqlClient.SqlParameter
        Dim prmIdA As SqlClient.SqlParameter
        Dim prmOkps As SqlClient.SqlParameter
        ' @tipoestanteria is created before the command exists, then filled and added only after
        ' @idcodigo. Because parameters bind by name, where it is created or added does not change
        ' the call.
        prmIdC = New SqlClient.SqlParameter("@tipoestanteria", SqlDbType.Int)

        cmd = New SqlClient.SqlCommand()
        cmd.Connection = Conexion
        cmd.CommandText = "dbo.gestion_ActualizaEstanteria"
        cmd.CommandType = CommandType.StoredProcedure

        prmCodigo = New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        prmCodigo.Value = Codigo
        cmd.Parameters.Add(prmCodigo)

        prmIdC.Value = tipoestanteria
        cmd.Parameters.Add(prmIdC)

        prmContenedor = New SqlClient.SqlParameter("@tipocontenedor", SqlDbType.Int)
        prmContenedor.Value = tipocontenedor
        cmd.Parameters.Add(prmContenedor)

        ' NVarChar is given no size, so SqlClient takes the size from the string's length on each
        ' call. If codestanteria is Nothing, the Value stays null and SqlClient leaves the
        ' parameter out, so the procedure uses its own default or fails if it has none.
        prmEstanteria = New SqlClient.SqlParameter("@codestanteria", SqlDbType.NVarChar)
        prmEstanteria.Value = codestanteria
        cmd.Parameters.Add(prmEstanteria)

        ' Local names here do not follow the data they hold: prmArea carries @columnasL, prmN
        ' carries @filasHT, prmC1 carries @alturaH and prmIdA carries @profundidadD. Trace each
        ' value by the name string in its constructor.
        prmArea = New SqlClient.SqlParameter("@columnasL", SqlDbType.Int)
        prmArea.Value = columnasL
        cmd.Parameters.Add(prmArea)

        prmN = New SqlClient.SqlParameter("@filasHT", SqlDbType.Int)
        prmN.Value = filasHT
        cmd.Parameters.Add(prmN)

        ' Double arguments go out as SQL float, the same 64-bit type, so alturaH, profundidadD and
        ' profundidadDD reach the procedure without rounding.
        prmC1 = New SqlClient.SqlParameter("@alturaH", SqlDbType.Float)
        prmC1.Value = alturaH
        cmd.Parameters.Add(prmC1)

        prmIdA = New SqlClient.SqlParameter("@profundidadD", SqlDbType.Float)
        prmIdA.Value = profundidadD
        cmd.Parameters.Add(prmIdA)

        prmReferencia = New SqlClient.SqlParameter("@tipohueco", SqlDbType.Int)
        prmReferencia.Value = tipohueco
        cmd.Parameters.Add(prmReferencia)

        prmCantidad = New SqlClient.SqlParameter("@zonarotacion", SqlDbType.Int)
        prmCantidad.Value = zonarotacion
        cmd.Parameters.Add(prmCantidad)

        prmPeso1 = New SqlClient.SqlParameter("@profundidadDD", SqlDbType.Float)
        prmPeso1.Value = profundidadDD
        cmd.Parameters.Add(prmPeso1)

        prmOkps = New SqlClient.SqlParameter("@bloquear", SqlDbType.Bit)
        prmOkps.Value = bloquear
        cmd.Parameters.Add(prmOkps)

        prmPeso2 = New SqlClient.SqlParameter("@pesomaxsoportado", SqlDbType.Int)
        prmPeso2.Value = pesomaxsoportado
        cmd.Parameters.Add(prmPeso2)

        ' As in ActualizaApertura, this receives the procedure's RETURN value, which must fit into
        ' the Int16 RValue below.
        prmRetorno = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmRetorno.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(prmRetorno)

        Dim RValue As Int16
        Try
            cmd.ExecuteNonQuery()
            RValue = cmd.Parameters.Item("@RETURN_VALUE").Value
        Finally
            Conexion.Close()
        End Try
        Return RValue

    End Function


    Public Function ActualizaHueco(ByVal CadenaConexion As String, _
    ByVal tipoestanteria As Integer, ByVal tipocontenedor As Integer, ByVal codestanteria As String, _
     ByVal bloquear As Boolean, ByVal codarticulo As String, ByVal descripcion As String, ByVal referencia As String, ByVal cantidad As Double) As Integer

        Dim Conexion As New System.Data.SqlClient.SqlConnection(CadenaConexion)
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cmd As SqlClient.SqlCommand
        Dim prmCosto As SqlClient.SqlParameter
        Dim prmRetorno As SqlClient.SqlParameter
        Dim prmTarifa As SqlClient.SqlParameter
        Dim prmIVAT As SqlClient.SqlParameter
        Dim prmFabricante As SqlClient.SqlParameter
        Dim prmRefFabricante As SqlClient.SqlParameter
        Dim prmOkpieza As SqlClient.SqlParameter
        Dim prmCantidad As SqlClient.SqlParameter
        Dim prmidC As SqlClient.SqlParameter
        prmidC = New SqlClient.SqlParameter("@tipoestanteria", SqlDbType.Int)

        cmd = New SqlClient.SqlCommand()
        cmd.Connection = Conexion
        cmd.CommandText = "dbo.gestion_ActualizaHueco"
        cmd.CommandType = CommandType.StoredProcedure

        prmidC.Value = tipoestanteria
        cmd.Parameters.Add(prmidC)

        ' Each local here holds the parameter named in its constructor, for example prmTarifa
        ' holds @tipocontenedor and prmCosto holds @codarticulo. Trace values by those strings
        ' rather than by the variable names.
        prmTarifa = New SqlClient.SqlParameter("@tipocontenedor", SqlDbType.Int)
        prmTarifa.Value = tipocontenedor
        cmd.Parameters.Add(prmTarifa)

        prmIVAT = New SqlClient.SqlParameter("@codestanteria", SqlDbType.NVarChar)
        prmIVAT.Value = codestanteria
        cmd.Parameters.Add(prmIVAT)

        prmOkpieza = New SqlClient.SqlParameter("@bloquear", SqlDbType.Bit)
        prmOkpieza.Value = bloquear
        cmd.Parameters.Add(prmOkpieza)

        ' Like codestanteria, each of these NVarChar strings is sized from its value on every
        ' call. A Nothing argument makes SqlClient leave that parameter out of the call.
        prmCosto = New SqlClient.SqlParameter("@codarticulo", SqlDbType.NVarChar)
        prmCosto.Value = codarticulo
        cmd.Parameters.Add(prmCosto)

        prmFabricante = New SqlClient.SqlParameter("@descripcion", SqlDbType.NVarChar)
        prmFabricante.Value = descripcion
        cmd.Parameters.Add(prmFabricante)

        prmRefFabricante = New SqlClient.SqlParameter("@referencia", SqlDbType.NVarChar)
        prmRefFabricante.Value = referencia
        cmd.Parameters.Add(prmRefFabricante)


        ' cantidad is a Double sent as SQL float, so a fractional quantity such as 2.5 reaches the
        ' procedure exactly as passed.
        prmCantidad = New SqlClient.SqlParameter("@cantidad", SqlDbType.Float)
        prmCantidad.Value = cantidad
        cmd.Parameters.Add(prmCantidad)

        prmRetorno = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmRetorno.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(prmRetorno)

        ' The result passes through Int16 just as in the other two methods. The Finally below
        ' closes the connection whether the procedure succeeds or throws.
        Dim RValue As Int16
        Try
            cmd.ExecuteNonQuery()
            RValue = cmd.Parameters.Item("@RETURN_VALUE").Value
        Finally
            Conexion.Close()
        End Try
        Return RValue

    End Function

End Class
End Namespace
