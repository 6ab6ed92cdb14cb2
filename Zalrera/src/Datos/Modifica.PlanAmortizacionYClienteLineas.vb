' Each public function here runs one SQL Server stored procedure and returns that procedure's
' integer return code. Each one opens a new connection from the given connection string. All seven
' follow the same order: open the connection, build a StoredProcedure command with typed input
' parameters plus a ReturnValue parameter, execute it, read the code, and close the connection in
' a Finally block. No state is kept between calls and no transaction is opened here, so this code
' does not group calls made one after another. The six ActualizaClienteLineas functions send the
' same five-value document key and differ only in the procedure they name and, for purchases, in
' the name of the first parameter.
Imports System.Data.SqlClient
Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' Writes one depreciation-schedule entry, identified by codigo, through
    ''' dbo.conta_ActualizaPlanAmortizacion and returns that procedure's return code. Each call
    ''' opens and closes its own connection.
    ''' </summary>
    Public Function ActualizaPlanAmortizacion(ByVal CadenaConexion As String, ByVal codigo As Integer, ByVal fecha As Date, ByVal codficiente As Double, ByVal importe As Double, ByVal deterioro As Double, ByVal contabilizado As Boolean, ByVal acumulado As Double) As Integer
        ' A newly constructed SqlConnection starts closed, so the State test below always leads to
        ' Open being called.
        Dim cn As New SqlConnection(CadenaConexion)
        Dim cm As SqlCommand
        Dim salida As Integer
        Dim paramCodigo As SqlParameter
        Dim paramCoeficiente As SqlParameter
        Dim paramFecha As SqlParameter
        Dim paramReturnValue As SqlParameter
        Dim paramImporte As SqlParameter
        Dim paramDeterioro As SqlParameter
        Dim paramContabilizado As SqlParameter
        Dim paramAcumulado As SqlParameter
        ' A failure to open is shown to the user and then rethrown to the caller.
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' With CommandType.StoredProcedure, SqlClient matches parameters by name. The names below
        ' must match the procedure's own parameter names, but the order in which they are added
        ' does not matter.
        cm = New SqlCommand()
        cm.Connection = cn
        cm.CommandText = "dbo.conta_ActualizaPlanAmortizacion"                   'Nombre del procedimiento almacenado
        cm.CommandType = CommandType.StoredProcedure

        paramCodigo = New SqlParameter("@Codigo", SqlDbType.Int)
        paramCodigo.Value = codigo
        cm.Parameters.Add(paramCodigo)

        paramFecha = New SqlParameter("@fecha", SqlDbType.DateTime)
        paramFecha.Value = fecha
        cm.Parameters.Add(paramFecha)

        ' The SQL name @codficiente is kept exactly as the procedure spells it. Changing it here
        ' alone would make SQL Server reject the call for an unknown or missing parameter.
        paramCoeficiente = New SqlParameter("@codficiente", SqlDbType.Float)
        paramCoeficiente.Value = codficiente
        cm.Parameters.Add(paramCoeficiente)

        ' Money keeps four decimal places, so any digits of the Double beyond the fourth decimal
        ' do not reach the stored value.
        paramImporte = New SqlParameter("@importe", SqlDbType.Money)
        paramImporte.Value = importe
        cm.Parameters.Add(paramImporte)

        paramDeterioro = New SqlParameter("@deterioro", SqlDbType.Money)
        paramDeterioro.Value = deterioro
        cm.Parameters.Add(paramDeterioro)

        ' The Boolean is sent as a bit, with True as 1 and False as 0.
        paramContabilizado = New SqlParameter("@contabilizado", SqlDbType.Bit)
        paramContabilizado.Value = contabilizado
        cm.Parameters.Add(paramContabilizado)

        paramAcumulado = New SqlParameter("@acumulado", SqlDbType.Money)
        paramAcumulado.Value = acumulado
        cm.Parameters.Add(paramAcumulado)

        ' This parameter receives the integer the procedure passes to RETURN, and a procedure that
        ' ends without an explicit RETURN yields 0. Its name is only the key used to read the
        ' value back below.
        paramReturnValue = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramReturnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(paramReturnValue)

        Try
            ' The row count from ExecuteNonQuery is discarded and only the return code is kept. If
            ' execution throws, the Finally still closes the connection and the exception reaches
            ' the caller without a message box, unlike a failure to open.
            cm.ExecuteNonQuery()
            ' CShort narrows the code to 16 bits before it widens back into the Integer salida.
            ' Codes from -32768 to 32767 pass unchanged (5 stays 5), but a code such as 40000
            ' raises an OverflowException after the procedure has already done its work.
            salida = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            cn.Close()
        End Try

        ' This line is reached only after a successful execute, so the value returned is always
        ' the code read from the procedure.
        Return salida
    End Function

    ''' <summary>
    ''' Sends one document key (cliente, ejercicio, centro, serie, numero) to
    ''' dbo.gestion_ActualizaLineasFactura and returns its code. What the procedure updates is
    ''' decided by its own SQL, not here.
    ''' </summary>
    Public Function ActualizaClienteLineasFactura(ByVal CadenaConexion As String, ByVal cliente As Integer, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer) As Integer
        Dim cn As New SqlConnection(CadenaConexion)
        Dim cm As SqlCommand
        Dim salida As Integer
        Dim paramCliente As SqlParameter
        Dim paramEjercicio As SqlParameter
        Dim paramCentro As SqlParameter
        Dim paramSerie As SqlParameter
        Dim paramFactura As SqlParameter
        Dim paramReturnValue As SqlParameter

        ' Only SqlException is caught, so other errors from Open, such as an
        ' InvalidOperationException, propagate without a message box.
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' A failure to open has already left the method by this point, so the command is built
        ' only on an open connection.
        cm = New SqlCommand()
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_ActualizaLineasFactura"
        cm.CommandType = CommandType.StoredProcedure

        paramCliente = New SqlParameter("@cliente", SqlDbType.Int)
        paramCliente.Value = cliente
        cm.Parameters.Add(paramCliente)

        paramEjercicio = New SqlParameter("@ejercicio", SqlDbType.Int)
        paramEjercicio.Value = ejercicio
        cm.Parameters.Add(paramEjercicio)

        paramCentro = New SqlParameter("@centro", SqlDbType.Int)
        paramCentro.Value = centro
        cm.Parameters.Add(paramCentro)

        ' With SqlDbType.Char and no Size set, the length comes from the string passed, so a serie
        ' of "A" is sent as one character. A serie of Nothing is not converted to DBNull, so no
        ' value is supplied for the parameter.
        paramSerie = New SqlParameter("@serie", SqlDbType.Char)
        paramSerie.Value = serie
        cm.Parameters.Add(paramSerie)

        paramFactura = New SqlParameter("@numero", SqlDbType.Int)
        paramFactura.Value = numero
        cm.Parameters.Add(paramFactura)

        paramReturnValue = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramReturnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(paramReturnValue)

        Try
            cm.ExecuteNonQuery()
            ' The code is read only after ExecuteNonQuery returns, because a ReturnValue parameter
            ' is filled only once execution has finished.
            salida = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            cn.Close()
        End Try

        Return salida
    End Function

    ''' <summary>
    ''' Follows the same call shape as ActualizaClienteLineasFactura but targets
    ''' dbo.gestion_ActualizaLineasFacturaCompra, passing the same five key values.
    ''' </summary>
    Public Function ActualizaClienteLineasFacturaCompra(ByVal CadenaConexion As String, ByVal cliente As Integer, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer) As Integer
        Dim cn As New SqlConnection(CadenaConexion)
        Dim cm As SqlCommand
        Dim salida As Integer
        Dim paramProveedor As SqlParameter
        Dim paramEjercicio As SqlParameter
        Dim paramCentro As SqlParameter
        Dim paramSerie As SqlParameter
        Dim paramFactura As SqlParameter
        Dim paramReturnValue As SqlParameter

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        cm = New SqlCommand()
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_ActualizaLineasFacturaCompra"
        cm.CommandType = CommandType.StoredProcedure

        ' The argument named cliente fills @proveedor here. The procedure matches on the SQL name
        ' @proveedor, not on the Visual Basic argument name, so callers pass the purchase party's
        ' number through cliente.
        paramProveedor = New SqlParameter("@proveedor", SqlDbType.Int)
        paramProveedor.Value = cliente
        cm.Parameters.Add(paramProveedor)

        paramEjercicio = New SqlParameter("@ejercicio", SqlDbType.Int)
        paramEjercicio.Value = ejercicio
        cm.Parameters.Add(paramEjercicio)

        paramCentro = New SqlParameter("@centro", SqlDbType.Int)
        paramCentro.Value = centro
        cm.Parameters.Add(paramCentro)

        paramSerie = New SqlParameter("@serie", SqlDbType.Char)
        paramSerie.Value = serie
        cm.Parameters.Add(paramSerie)

        paramFactura = New SqlParameter("@numero", SqlDbType.Int)
        paramFactura.Value = numero
        cm.Parameters.Add(paramFactura)

        paramReturnValue = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramReturnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(paramReturnValue)

        Try
            cm.ExecuteNonQuery()
            ' As in the other functions, a return code outside the Short range makes this line
            ' throw even though the procedure's changes were already made.
            salida = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The connection is closed whether the procedure succeeded or raised an error, so each
            ' call ends with no connection held by this method.
            cn.Close()
        End Try

        Return salida
    End Function


    ''' <summary>
    ''' Sends the document key to dbo.gestion_ActualizaLineasAlbaran. Apart from the procedure name
    ''' and a local variable name, it matches the invoice variant.
    ''' </summary>
    Public Function ActualizaClienteLineasAlbaran(ByVal CadenaConexion As String, ByVal cliente As Integer, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer) As Integer
        Dim cn As New SqlConnection(CadenaConexion)
        Dim cm As SqlCommand
        Dim salida As Integer
        Dim paramCliente As SqlParameter
        Dim paramEjercicio As SqlParameter
        Dim paramCentro As SqlParameter
        Dim paramSerie As SqlParameter
        Dim paramNumero As SqlParameter
        Dim paramReturnValue As SqlParameter

        ' If opening fails, the message box appears before the exception is rethrown. The
        ' procedure never runs, and the caller receives the original SqlException.
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        cm = New SqlCommand()
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_ActualizaLineasAlbaran"                   'Nombre del procedimiento almacenado
        cm.CommandType = CommandType.StoredProcedure

        paramCliente = New SqlParameter("@cliente", SqlDbType.Int)
        paramCliente.Value = cliente
        cm.Parameters.Add(paramCliente)

        paramEjercicio = New SqlParameter("@ejercicio", SqlDbType.Int)
        paramEjercicio.Value = ejercicio
        cm.Parameters.Add(paramEjercicio)

        paramCentro = New SqlParameter("@centro", SqlDbType.Int)
        paramCentro.Value = centro
        cm.Parameters.Add(paramCentro)

        paramSerie = New SqlParameter("@serie", SqlDbType.Char)
        paramSerie.Value = serie
        cm.Parameters.Add(paramSerie)

        ' None of the five inputs is checked here. A zero numero, a negative ejercicio or an empty
        ' serie reaches the procedure unchanged, and any validation happens there.
        paramNumero = New SqlParameter("@numero", SqlDbType.Int)
        paramNumero.Value = numero
        cm.Parameters.Add(paramNumero)

        paramReturnValue = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramReturnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(paramReturnValue)

        Try
            cm.ExecuteNonQuery()
            ' The code is passed back exactly as the procedure returned it (for example 0 stays
            ' 0), so callers must interpret what each code means.
            salida = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            cn.Close()
        End Try

        Return salida
    End Function


    ''' <summary>
    ''' Sends the same five-value key to dbo.gestion_ActualizaLineasOrdenTrabajo and returns its
    ''' code untouched.
    ''' </summary>
    Public Function ActualizaClienteLineasOrdenTrabajo(ByVal CadenaConexion As String, ByVal cliente As Integer, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer) As Integer
        Dim cn As New SqlConnection(CadenaConexion)
        Dim cm As SqlCommand
        Dim salida As Integer
        Dim paramCliente As SqlParameter
        Dim paramEjercicio As SqlParameter
        Dim paramCentro As SqlParameter
        Dim paramSerie As SqlParameter
        Dim paramNumero As SqlParameter
        Dim paramReturnValue As SqlParameter

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        cm = New SqlCommand()
        cm.Connection = cn
        ' Only the procedure name distinguishes this call from its siblings. Pointing it at
        ' another procedure works as long as that procedure takes the same five parameter names.
        cm.CommandText = "dbo.gestion_ActualizaLineasOrdenTrabajo"                   'Nombre del procedimiento almacenado
        cm.CommandType = CommandType.StoredProcedure

        paramCliente = New SqlParameter("@cliente", SqlDbType.Int)
        paramCliente.Value = cliente
        cm.Parameters.Add(paramCliente)

        paramEjercicio = New SqlParameter("@ejercicio", SqlDbType.Int)
        paramEjercicio.Value = ejercicio
        cm.Parameters.Add(paramEjercicio)

        paramCentro = New SqlParameter("@centro", SqlDbType.Int)
        paramCentro.Value = centro
        cm.Parameters.Add(paramCentro)

        paramSerie = New SqlParameter("@serie", SqlDbType.Char)
        paramSerie.Value = serie
        cm.Parameters.Add(paramSerie)

        ' numero is sent as Int, so any Integer value fits. Whether it identifies an existing
        ' document is left to the procedure.
        paramNumero = New SqlParameter("@numero", SqlDbType.Int)
        paramNumero.Value = numero
        cm.Parameters.Add(paramNumero)

        paramReturnValue = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramReturnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(paramReturnValue)

        Try
            cm.ExecuteNonQuery()
            salida = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Closing in Finally keeps the connection from staying open when ExecuteNonQuery
            ' raises an SQL error from inside the procedure.
            cn.Close()
        End Try

        Return salida
    End Function

    ''' <summary>
    ''' Sends the five-value key to dbo.gestion_ActualizaLineasPedido and returns its code, using
    ''' its own connection.
    ''' </summary>
    Public Function ActualizaClienteLineasPedido(ByVal CadenaConexion As String, ByVal cliente As Integer, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer) As Integer
        Dim cn As New SqlConnection(CadenaConexion)
        Dim cm As SqlCommand
        Dim salida As Integer
        Dim paramCliente As SqlParameter
        Dim paramEjercicio As SqlParameter
        Dim paramCentro As SqlParameter
        Dim paramSerie As SqlParameter
        Dim paramNumero As SqlParameter
        Dim paramReturnValue As SqlParameter

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        cm = New SqlCommand()
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_ActualizaLineasPedido"                   'Nombre del procedimiento almacenado
        cm.CommandType = CommandType.StoredProcedure

        ' @cliente, @ejercicio and @centro are all sent as Int, so values outside the 32-bit range
        ' cannot be produced by these Integer arguments.
        paramCliente = New SqlParameter("@cliente", SqlDbType.Int)
        paramCliente.Value = cliente
        cm.Parameters.Add(paramCliente)

        paramEjercicio = New SqlParameter("@ejercicio", SqlDbType.Int)
        paramEjercicio.Value = ejercicio
        cm.Parameters.Add(paramEjercicio)

        paramCentro = New SqlParameter("@centro", SqlDbType.Int)
        paramCentro.Value = centro
        cm.Parameters.Add(paramCentro)

        paramSerie = New SqlParameter("@serie", SqlDbType.Char)
        paramSerie.Value = serie
        cm.Parameters.Add(paramSerie)

        paramNumero = New SqlParameter("@numero", SqlDbType.Int)
        paramNumero.Value = numero
        cm.Parameters.Add(paramNumero)

        paramReturnValue = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramReturnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(paramReturnValue)

        Try
            cm.ExecuteNonQuery()
            ' The conversion applies only to the return code, not to the input values, so an
            ' OverflowException here means the procedure ran but returned a code beyond 16 bits.
            salida = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            cn.Close()
        End Try

        Return salida
    End Function


    ''' <summary>
    ''' Sends the five-value key to dbo.gestion_ActualizaLineasPresupuesto, the last of the six
    ''' procedures that share this parameter set.
    ''' </summary>
    Public Function ActualizaClienteLineasPresupuesto(ByVal CadenaConexion As String, ByVal cliente As Integer, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer) As Integer
        Dim cn As New SqlConnection(CadenaConexion)
        Dim cm As SqlCommand
        Dim salida As Integer
        Dim paramCliente As SqlParameter
        Dim paramEjercicio As SqlParameter
        Dim paramCentro As SqlParameter
        Dim paramSerie As SqlParameter
        Dim paramNumero As SqlParameter
        Dim paramReturnValue As SqlParameter

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' The command is bound to the connection opened just above and is used for this single
        ' execution only.
        cm = New SqlCommand()
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_ActualizaLineasPresupuesto"                   'Nombre del procedimiento almacenado
        cm.CommandType = CommandType.StoredProcedure

        paramCliente = New SqlParameter("@cliente", SqlDbType.Int)
        paramCliente.Value = cliente
        cm.Parameters.Add(paramCliente)

        paramEjercicio = New SqlParameter("@ejercicio", SqlDbType.Int)
        paramEjercicio.Value = ejercicio
        cm.Parameters.Add(paramEjercicio)

        paramCentro = New SqlParameter("@centro", SqlDbType.Int)
        paramCentro.Value = centro
        cm.Parameters.Add(paramCentro)

        paramSerie = New SqlParameter("@serie", SqlDbType.Char)
        paramSerie.Value = serie
        cm.Parameters.Add(paramSerie)

        paramNumero = New SqlParameter("@numero", SqlDbType.Int)
        paramNumero.Value = numero
        cm.Parameters.Add(paramNumero)

        paramReturnValue = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramReturnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(paramReturnValue)

        Try
            cm.ExecuteNonQuery()
            ' A runtime error raised inside the procedure surfaces as a SqlException from
            ' ExecuteNonQuery, which skips this read and leaves salida unassigned.
            salida = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            cn.Close()
        End Try

        ' salida holds the procedure's return code, converted through Short, and is returned to
        ' the caller for interpretation.
        Return salida
    End Function

End Class
End Namespace
