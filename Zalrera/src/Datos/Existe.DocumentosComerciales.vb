' Every public function here opens its own SqlConnection from the connection string Cadena, runs
' one stored procedure, reads back a single value and closes the connection in a Finally block.
' None of these functions keeps state between calls, so they can be called in any order. There are
' two shapes. Ultimo, LeePrimerCliente and LeeRecargoCliente read an InputOutput parameter and
' turn DBNull into 0. The document and effect lookups send Ejercicio, Centro, Serie and Numero and
' return the procedure's RETURN value. Option Strict Off lets the Decimal and Bit values that the
' parameters carry be assigned to Integer and Double variables with no explicit conversion.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Existe

    Public Function Ultimo(ByVal Cadena As String, ByVal Tipo As Integer) As Integer
        ' The connection is created per call from Cadena and belongs to this call only, so the
        ' method itself must close it on every path.
        Dim Conexion As New SqlClient.SqlConnection(Cadena)
        Dim Comando As SqlClient.SqlCommand
        Dim Ult As Integer

        Try
            ' A newly constructed connection is in the Closed state, so this test always passes
            ' and Open always runs.
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If

        Catch Excepcion As SqlClient.SqlException
            ' When Open fails, the message is shown and the SqlException is then passed on, so the
            ' caller receives it after the message box. Every method in this class opens its
            ' connection the same way.
            MessageBox.Show(Excepcion.Message)
            Throw
        End Try

        Comando = New SqlClient.SqlCommand

        ' The two cases build the same command shape and differ only in the procedure name. The
        ' parameter is read back by the name @Ultimo after execution, so both procedures must
        ' declare it under that name.
        Select Case Tipo
            Case 1 'Clientes
                Comando.Connection = Conexion
                Comando.CommandText = "dbo.gestion_LeeUltimoCliente"
                Comando.CommandType = CommandType.StoredProcedure
                ' No input value is assigned to the parameter. The code uses only what the
                ' procedure leaves in it after the call. No precision or scale is set on the
                ' Decimal type.
                Dim Codigo As New SqlClient.SqlParameter("@Ultimo", SqlDbType.Decimal)
                Codigo.Direction = ParameterDirection.InputOutput
                Comando.Parameters.Add(Codigo)
            Case 2 'Proveedores
                Comando.Connection = Conexion
                Comando.CommandText = "dbo.gestion_LeeUltimoProveedor"
                Comando.CommandType = CommandType.StoredProcedure
                Dim Codigo As New SqlClient.SqlParameter("@Ultimo", SqlDbType.Decimal)
                Codigo.Direction = ParameterDirection.InputOutput
                Comando.Parameters.Add(Codigo)
        End Select

        Try
            ' The output parameter values can be read from Parameters only after this call
            ' returns. Before that they hold nothing from the procedure.
            Comando.ExecuteNonQuery()
            Ult = 0
            ' An output parameter that the procedure leaves NULL holds DBNull.Value, not Nothing.
            ' That is why the test uses IsDBNull.
            If Not IsDBNull(Comando.Parameters("@Ultimo").Value) Then
                ' The Decimal is converted to Integer implicitly. This rounds to the nearest whole
                ' number, with halves going to the even neighbour, so 12.5 gives 12 and 13.5 gives
                ' 14. A value beyond the Integer range raises OverflowException, and the Finally
                ' still runs.
                Ult = Comando.Parameters("@Ultimo").Value
            End If
        Finally
            ' This runs on success and on exception alike, so the connection is released even when
            ' the execute or the conversion above fails.
            Conexion.Close()
        End Try

        ' Only an exact 0 is replaced. Negative values pass through unchanged, so -3 returns -3.
        ' IIf returns an Object that is converted back to Integer here. Both of its branches are
        ' plain values, so evaluating both has no side effect.
        Ultimo = IIf(Ult = 0, 1, Ult)

    End Function

    Public Function LeePrimerCliente(ByVal Cadena As String) As Integer
        Dim Conexion As New SqlClient.SqlConnection(Cadena)
        Dim Comando As SqlClient.SqlCommand
        Dim Codigo As SqlClient.SqlParameter
        Dim Devolver As Integer
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If

        Catch Excepcion As SqlClient.SqlException
            MessageBox.Show(Excepcion.Message)
            Throw
        End Try
        Comando = New SqlClient.SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_LeePrimerCliente"
        Comando.CommandType = CommandType.StoredProcedure
        ' @Codigo is InputOutput with no value set before the call. Only the value the procedure
        ' writes back is used.
        Codigo = New SqlClient.SqlParameter("@Codigo", SqlDbType.Decimal)
        Codigo.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(Codigo)
        Try
            Comando.ExecuteNonQuery()
            Devolver = 0
            ' A NULL output leaves Devolver at the 0 assigned just above.
            If Not IsDBNull(Comando.Parameters("@Codigo").Value) Then
                ' The implicit Decimal-to-Integer conversion rounds and overflows the same way as
                ' in Ultimo.
                Devolver = Comando.Parameters("@Codigo").Value
            End If
        Finally
            Conexion.Close()
        End Try

        ' A result of 0 means either that the procedure wrote NULL or that it wrote a real 0. The
        ' two cases are not told apart.
        LeePrimerCliente = Devolver

    End Function

#Region "PRESUPUESTO CLIENTE"
    ''' <summary>
    ''' Sends the four key values and returns the integer that the procedure gives with its RETURN
    ''' statement. Nothing is read from a result set. Each Lee function from here through
    ''' LeeEfectoPagar repeats this body with only the procedure name changed, so a change to the
    ''' parameter handling must be made in every copy.
    ''' </summary>
    Public Function LeePresupuestoCliente(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(Cadena)
        Dim Comando As SqlClient.SqlCommand
        Dim Parametro1 As SqlClient.SqlParameter
        Dim Parametro2 As SqlClient.SqlParameter
        Dim Parametro3 As SqlClient.SqlParameter
        Dim Parametro4 As SqlClient.SqlParameter
        Dim ValorDevuelto As SqlClient.SqlParameter
        Dim Resultado As Integer
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch Excepcion As SqlClient.SqlException
            MessageBox.Show(Excepcion.Message)
            Throw
        End Try
        ' The command is built only after Open succeeded. If Open threw, the exception has already
        ' left the method and nothing below runs.
        Comando = New SqlClient.SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_LeeDocumentoPresupuestoCliente"
        Comando.CommandType = CommandType.StoredProcedure
        ' Ejercicio and Centro are sent as Int. The Integer Numero further down is sent as
        ' Decimal, which widens it with no loss.
        Parametro1 = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro1.Value = Ejercicio
        Comando.Parameters.Add(Parametro1)
        'Centro
        Parametro2 = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        Parametro2.Value = Centro
        Comando.Parameters.Add(Parametro2)
        'Serie
        Parametro3 = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        ' No Size is set on this Char parameter, so SqlClient sizes it from the length of the
        ' string passed in Serie.
        Parametro3.Value = Serie
        Comando.Parameters.Add(Parametro3)
        'Numero
        Parametro4 = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        Parametro4.Value = Numero
        Comando.Parameters.Add(Parametro4)
        ' A parameter with ReturnValue direction receives the procedure's RETURN integer. The name
        ' @RETURN_VALUE is only the key used to read it back from Parameters below.
        ValorDevuelto = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        ValorDevuelto.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ValorDevuelto)
        Try
            Comando.ExecuteNonQuery()
            ' A procedure that ends without a RETURN statement gives 0. CShort narrows the value
            ' to 16 bits before it is widened to Integer, so a return value outside -32768 to
            ' 32767 raises OverflowException even though the function returns Integer. Example:
            ' RETURN 1 yields 1, and RETURN 40000 throws.
            Resultado = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The connection is closed before any exception from ExecuteNonQuery or CShort reaches
            ' the caller.
            Conexion.Close()
        End Try
        ' Resultado is set only inside the Try, so this line runs only when both execution and
        ' conversion succeeded.
        LeePresupuestoCliente = Resultado
    End Function

#End Region

#Region "PEDIDOS CLIENTES"
    ''' <summary>
    ''' Uses the same four keys and the same RETURN-value rule as LeePresupuestoCliente, but with
    ''' the dbo.gestion_LeeDocumentoPedidoCliente procedure.
    ''' </summary>
    Public Function LeePedidoCliente(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(Cadena)
        Dim Comando As SqlClient.SqlCommand
        Dim Parametro1 As SqlClient.SqlParameter
        Dim Parametro2 As SqlClient.SqlParameter
        Dim Parametro3 As SqlClient.SqlParameter
        Dim Parametro4 As SqlClient.SqlParameter
        Dim ValorDevuelto As SqlClient.SqlParameter
        Dim Resultado As Integer
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch Excepcion As SqlClient.SqlException
            MessageBox.Show(Excepcion.Message)
            Throw
        End Try
        Comando = New SqlClient.SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_LeeDocumentoPedidoCliente"
        Comando.CommandType = CommandType.StoredProcedure
        Parametro1 = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro1.Value = Ejercicio
        Comando.Parameters.Add(Parametro1)
        'Centro
        Parametro2 = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        Parametro2.Value = Centro
        Comando.Parameters.Add(Parametro2)
        'Serie
        Parametro3 = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        Parametro3.Value = Serie
        Comando.Parameters.Add(Parametro3)
        'Numero
        Parametro4 = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        Parametro4.Value = Numero
        Comando.Parameters.Add(Parametro4)
        ValorDevuelto = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        ValorDevuelto.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ValorDevuelto)
        Try
            Comando.ExecuteNonQuery()
            ' The CShort range limit from LeePresupuestoCliente applies here too.
            Resultado = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        LeePedidoCliente = Resultado
    End Function
#End Region

#Region "PEDIDOS PROVEEDOR"
    ''' <summary>
    ''' This is the same four-key lookup. Only the procedure name sets it apart from the functions
    ''' above.
    ''' </summary>
    Public Function LeePedidoCompras(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(Cadena)
        Dim Comando As SqlClient.SqlCommand
        Dim Parametro1 As SqlClient.SqlParameter
        Dim Parametro2 As SqlClient.SqlParameter
        Dim Parametro3 As SqlClient.SqlParameter
        Dim Parametro4 As SqlClient.SqlParameter
        Dim ValorDevuelto As SqlClient.SqlParameter
        Dim Resultado As Integer
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch Excepcion As SqlClient.SqlException
            MessageBox.Show(Excepcion.Message)
            Throw
        End Try
        Comando = New SqlClient.SqlCommand
        Comando.Connection = Conexion
        ' This procedure name is the only line that differs from the client-order lookup. Tracing
        ' which procedure runs depends on this string alone.
        Comando.CommandText = "dbo.gestion_LeeDocumentoPedidoCompras"
        Comando.CommandType = CommandType.StoredProcedure
        Parametro1 = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro1.Value = Ejercicio
        Comando.Parameters.Add(Parametro1)
        'Centro
        Parametro2 = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        Parametro2.Value = Centro
        Comando.Parameters.Add(Parametro2)
        'Serie
        Parametro3 = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        Parametro3.Value = Serie
        Comando.Parameters.Add(Parametro3)
        'Numero
        Parametro4 = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        Parametro4.Value = Numero
        Comando.Parameters.Add(Parametro4)
        ValorDevuelto = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        ValorDevuelto.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ValorDevuelto)
        Try
            Comando.ExecuteNonQuery()
            Resultado = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        LeePedidoCompras = Resultado
    End Function
#End Region

#Region "ALBARAN CLIENTE"
    ''' <summary>
    ''' Same pattern again: the key values go in, and the RETURN value, narrowed through CShort,
    ''' comes out as Integer.
    ''' </summary>
    Public Function LeeAlbaranCliente(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(Cadena)
        Dim Comando As SqlClient.SqlCommand
        Dim Parametro1 As SqlClient.SqlParameter
        Dim Parametro2 As SqlClient.SqlParameter
        Dim Parametro3 As SqlClient.SqlParameter
        Dim Parametro4 As SqlClient.SqlParameter
        Dim ValorDevuelto As SqlClient.SqlParameter
        Dim Resultado As Integer
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch Excepcion As SqlClient.SqlException
            MessageBox.Show(Excepcion.Message)
            Throw
        End Try
        Comando = New SqlClient.SqlCommand
        Comando.Connection = Conexion
        ' A procedure missing under this name makes ExecuteNonQuery throw a SqlException after the
        ' connection has opened. The Finally then closes the connection.
        Comando.CommandText = "dbo.gestion_LeeDocumentoAlbaranCliente"
        Comando.CommandType = CommandType.StoredProcedure
        Parametro1 = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro1.Value = Ejercicio
        Comando.Parameters.Add(Parametro1)
        'Centro
        Parametro2 = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        Parametro2.Value = Centro
        Comando.Parameters.Add(Parametro2)
        'Serie
        Parametro3 = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        Parametro3.Value = Serie
        Comando.Parameters.Add(Parametro3)
        'Numero
        Parametro4 = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        Parametro4.Value = Numero
        Comando.Parameters.Add(Parametro4)
        ValorDevuelto = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        ValorDevuelto.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ValorDevuelto)
        Try
            Comando.ExecuteNonQuery()
            Resultado = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        LeeAlbaranCliente = Resultado
    End Function
#End Region

#Region "ALBARAN PROVEEDOR"
    ''' <summary>
    ''' Same four-key lookup, returning the procedure's RETURN value. The function adds no checking
    ''' of the inputs before sending them.
    ''' </summary>
    Public Function LeeAlbaranProveedor(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(Cadena)
        Dim Comando As SqlClient.SqlCommand
        Dim Parametro1 As SqlClient.SqlParameter
        Dim Parametro2 As SqlClient.SqlParameter
        Dim Parametro3 As SqlClient.SqlParameter
        Dim Parametro4 As SqlClient.SqlParameter
        Dim ValorDevuelto As SqlClient.SqlParameter
        Dim Resultado As Integer
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch Excepcion As SqlClient.SqlException
            MessageBox.Show(Excepcion.Message)
            Throw
        End Try
        Comando = New SqlClient.SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_LeeDocumentoAlbaranProveedor"
        Comando.CommandType = CommandType.StoredProcedure
        Parametro1 = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro1.Value = Ejercicio
        Comando.Parameters.Add(Parametro1)
        'Centro
        Parametro2 = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        Parametro2.Value = Centro
        Comando.Parameters.Add(Parametro2)
        'Serie
        Parametro3 = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        Parametro3.Value = Serie
        Comando.Parameters.Add(Parametro3)
        'Numero
        Parametro4 = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        Parametro4.Value = Numero
        Comando.Parameters.Add(Parametro4)
        ValorDevuelto = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        ValorDevuelto.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ValorDevuelto)
        Try
            Comando.ExecuteNonQuery()
            ' The return value is read by name from the Parameters collection, so the name has to
            ' stay the same as where the parameter is added above.
            Resultado = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        LeeAlbaranProveedor = Resultado
    End Function

#End Region

#Region "FACTURA CLIENTE"
    ''' <summary>
    ''' LeeFacturaCliente and LeeFacturarCliente below have the same signature and body and differ
    ''' only in the procedure called, Factura versus Facturar. Calling one in place of the other
    ''' still compiles and runs, but it queries a different procedure.
    ''' </summary>
    Public Function LeeFacturaCliente(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(Cadena)
        Dim Comando As SqlClient.SqlCommand
        Dim Parametro1 As SqlClient.SqlParameter
        Dim Parametro2 As SqlClient.SqlParameter
        Dim Parametro3 As SqlClient.SqlParameter
        Dim Parametro4 As SqlClient.SqlParameter
        Dim ValorDevuelto As SqlClient.SqlParameter
        Dim Resultado As Integer
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch Excepcion As SqlClient.SqlException
            MessageBox.Show(Excepcion.Message)
            Throw
        End Try
        Comando = New SqlClient.SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_LeeDocumentoFacturaCliente"
        Comando.CommandType = CommandType.StoredProcedure
        Parametro1 = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro1.Value = Ejercicio
        Comando.Parameters.Add(Parametro1)
        'Centro
        Parametro2 = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        Parametro2.Value = Centro
        Comando.Parameters.Add(Parametro2)
        'Serie
        Parametro3 = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        Parametro3.Value = Serie
        Comando.Parameters.Add(Parametro3)
        'Numero
        Parametro4 = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        Parametro4.Value = Numero
        Comando.Parameters.Add(Parametro4)
        ValorDevuelto = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        ValorDevuelto.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ValorDevuelto)
        Try
            Comando.ExecuteNonQuery()
            Resultado = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        LeeFacturaCliente = Resultado
    End Function

    ''' <summary>
    ''' Identical to LeeFacturaCliente except that it uses the procedure name ending in Facturar.
    ''' </summary>
    Public Function LeeFacturarCliente(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(Cadena)
        Dim Comando As SqlClient.SqlCommand
        Dim Parametro1 As SqlClient.SqlParameter
        Dim Parametro2 As SqlClient.SqlParameter
        Dim Parametro3 As SqlClient.SqlParameter
        Dim Parametro4 As SqlClient.SqlParameter
        Dim ValorDevuelto As SqlClient.SqlParameter
        Dim Resultado As Integer
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch Excepcion As SqlClient.SqlException
            MessageBox.Show(Excepcion.Message)
            Throw
        End Try
        Comando = New SqlClient.SqlCommand
        Comando.Connection = Conexion
        ' This string is the only difference from LeeFacturaCliente.
        Comando.CommandText = "dbo.gestion_LeeDocumentoFacturarCliente"
        Comando.CommandType = CommandType.StoredProcedure
        Parametro1 = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro1.Value = Ejercicio
        Comando.Parameters.Add(Parametro1)
        'Centro
        Parametro2 = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        Parametro2.Value = Centro
        Comando.Parameters.Add(Parametro2)
        'Serie
        Parametro3 = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        Parametro3.Value = Serie
        Comando.Parameters.Add(Parametro3)
        'Numero
        Parametro4 = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        Parametro4.Value = Numero
        Comando.Parameters.Add(Parametro4)
        ValorDevuelto = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        ValorDevuelto.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ValorDevuelto)
        Try
            Comando.ExecuteNonQuery()
            Resultado = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        LeeFacturarCliente = Resultado
    End Function

#End Region

#Region "FACTURA PROVEEDOR"
    ''' <summary>
    ''' Same four-key lookup and RETURN-value rule, using the supplier procedure.
    ''' </summary>
    Public Function LeeFacturaProveedor(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(Cadena)
        Dim Comando As SqlClient.SqlCommand
        Dim Parametro1 As SqlClient.SqlParameter
        Dim Parametro2 As SqlClient.SqlParameter
        Dim Parametro3 As SqlClient.SqlParameter
        Dim Parametro4 As SqlClient.SqlParameter
        Dim ValorDevuelto As SqlClient.SqlParameter
        Dim Resultado As Integer
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch Excepcion As SqlClient.SqlException
            MessageBox.Show(Excepcion.Message)
            Throw
        End Try
        Comando = New SqlClient.SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_LeeDocumentoFacturaProveedor"
        Comando.CommandType = CommandType.StoredProcedure
        Parametro1 = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro1.Value = Ejercicio
        Comando.Parameters.Add(Parametro1)
        'Centro
        Parametro2 = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        Parametro2.Value = Centro
        Comando.Parameters.Add(Parametro2)
        'Serie
        Parametro3 = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        Parametro3.Value = Serie
        Comando.Parameters.Add(Parametro3)
        'Numero
        Parametro4 = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        Parametro4.Value = Numero
        Comando.Parameters.Add(Parametro4)
        ValorDevuelto = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        ValorDevuelto.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ValorDevuelto)
        Try
            Comando.ExecuteNonQuery()
            Resultado = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        LeeFacturaProveedor = Resultado
    End Function

#End Region

#Region "ORDEN DE FABRICACION"
    ''' <summary>
    ''' Same pattern. Serie is sent with no trimming or padding, so any spaces the caller leaves in
    ''' it reach the procedure.
    ''' </summary>
    Public Function LeeOrdenFabricacionCliente(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(Cadena)
        Dim Comando As SqlClient.SqlCommand
        Dim Parametro1 As SqlClient.SqlParameter
        Dim Parametro2 As SqlClient.SqlParameter
        Dim Parametro3 As SqlClient.SqlParameter
        Dim Parametro4 As SqlClient.SqlParameter
        Dim ValorDevuelto As SqlClient.SqlParameter
        Dim Resultado As Integer
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch Excepcion As SqlClient.SqlException
            MessageBox.Show(Excepcion.Message)
            Throw
        End Try
        Comando = New SqlClient.SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_LeeDocumentoOrdenFabricacionCliente"
        Comando.CommandType = CommandType.StoredProcedure
        Parametro1 = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro1.Value = Ejercicio
        Comando.Parameters.Add(Parametro1)
        'Centro
        Parametro2 = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        Parametro2.Value = Centro
        Comando.Parameters.Add(Parametro2)
        'Serie
        Parametro3 = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        Parametro3.Value = Serie
        Comando.Parameters.Add(Parametro3)
        'Numero
        Parametro4 = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        Parametro4.Value = Numero
        Comando.Parameters.Add(Parametro4)
        ValorDevuelto = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        ValorDevuelto.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ValorDevuelto)
        Try
            Comando.ExecuteNonQuery()
            Resultado = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        LeeOrdenFabricacionCliente = Resultado
    End Function

#End Region

#Region "ORDEN DE TRABAJO"
    ''' <summary>
    ''' Same four-key lookup. An Open failure shows a message box and is rethrown, while an
    ''' execution failure is passed on with no message.
    ''' </summary>
    Public Function LeeOrdenTrabajoCliente(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(Cadena)
        Dim Comando As SqlClient.SqlCommand
        Dim Parametro1 As SqlClient.SqlParameter
        Dim Parametro2 As SqlClient.SqlParameter
        Dim Parametro3 As SqlClient.SqlParameter
        Dim Parametro4 As SqlClient.SqlParameter
        Dim ValorDevuelto As SqlClient.SqlParameter
        Dim Resultado As Integer
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch Excepcion As SqlClient.SqlException
            MessageBox.Show(Excepcion.Message)
            Throw
        End Try
        Comando = New SqlClient.SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_LeeDocumentoOrdenTrabajoCliente"
        Comando.CommandType = CommandType.StoredProcedure
        Parametro1 = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro1.Value = Ejercicio
        Comando.Parameters.Add(Parametro1)
        'Centro
        Parametro2 = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        Parametro2.Value = Centro
        Comando.Parameters.Add(Parametro2)
        'Serie
        Parametro3 = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        Parametro3.Value = Serie
        Comando.Parameters.Add(Parametro3)
        'Numero
        Parametro4 = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        Parametro4.Value = Numero
        Comando.Parameters.Add(Parametro4)
        ValorDevuelto = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        ValorDevuelto.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ValorDevuelto)
        Try
            Comando.ExecuteNonQuery()
            Resultado = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        LeeOrdenTrabajoCliente = Resultado
    End Function

#End Region

#Region "EFECTOS A COBRAR Y A PAGAR"
    ''' <summary>
    ''' The effect lookups take the same Ejercicio, Centro, Serie and Numero keys as the document
    ''' lookups and share the same CShort return rule.
    ''' </summary>
    Public Function LeeEfectoCobrar(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(Cadena)
        Dim Comando As SqlClient.SqlCommand
        Dim Parametro1 As SqlClient.SqlParameter
        Dim Parametro2 As SqlClient.SqlParameter
        Dim Parametro3 As SqlClient.SqlParameter
        Dim Parametro4 As SqlClient.SqlParameter
        Dim ValorDevuelto As SqlClient.SqlParameter
        Dim Resultado As Integer
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch Excepcion As SqlClient.SqlException
            MessageBox.Show(Excepcion.Message)
            Throw
        End Try
        Comando = New SqlClient.SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_LeeEfectoCobrar"
        Comando.CommandType = CommandType.StoredProcedure
        Parametro1 = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro1.Value = Ejercicio
        Comando.Parameters.Add(Parametro1)
        'Centro
        Parametro2 = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        Parametro2.Value = Centro
        Comando.Parameters.Add(Parametro2)
        'Serie
        Parametro3 = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        Parametro3.Value = Serie
        Comando.Parameters.Add(Parametro3)
        'Numero
        Parametro4 = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        Parametro4.Value = Numero
        Comando.Parameters.Add(Parametro4)
        ValorDevuelto = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        ValorDevuelto.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ValorDevuelto)
        Try
            Comando.ExecuteNonQuery()
            Resultado = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        LeeEfectoCobrar = Resultado
    End Function

    ''' <summary>
    ''' Mirrors LeeEfectoCobrar and differs only in the procedure called.
    ''' </summary>
    Public Function LeeEfectoPagar(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(Cadena)
        Dim Comando As SqlClient.SqlCommand
        Dim Parametro1 As SqlClient.SqlParameter
        Dim Parametro2 As SqlClient.SqlParameter
        Dim Parametro3 As SqlClient.SqlParameter
        Dim Parametro4 As SqlClient.SqlParameter
        Dim ValorDevuelto As SqlClient.SqlParameter
        Dim Resultado As Integer
        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If
        Catch Excepcion As SqlClient.SqlException
            MessageBox.Show(Excepcion.Message)
            Throw
        End Try
        Comando = New SqlClient.SqlCommand
        Comando.Connection = Conexion
        ' This procedure name is the only difference from LeeEfectoCobrar.
        Comando.CommandText = "dbo.gestion_LeeEfectoPagar"
        Comando.CommandType = CommandType.StoredProcedure
        Parametro1 = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Parametro1.Value = Ejercicio
        Comando.Parameters.Add(Parametro1)
        'Centro
        Parametro2 = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        Parametro2.Value = Centro
        Comando.Parameters.Add(Parametro2)
        'Serie
        Parametro3 = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        Parametro3.Value = Serie
        Comando.Parameters.Add(Parametro3)
        'Numero
        Parametro4 = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        Parametro4.Value = Numero
        Comando.Parameters.Add(Parametro4)
        ValorDevuelto = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        ValorDevuelto.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ValorDevuelto)
        Try
            Comando.ExecuteNonQuery()
            Resultado = CShort(Comando.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        LeeEfectoPagar = Resultado
    End Function

#End Region

#Region "Recargo de Equivalencia"
    Public Function LeeRecargoCliente(ByVal Cadena As String, ByVal Codigo As Integer) As Double
        Dim Conexion As New SqlClient.SqlConnection(Cadena)
        Dim Comando As SqlClient.SqlCommand
        Dim Parametro1 As SqlClient.SqlParameter
        Dim Parametro2 As SqlClient.SqlParameter
        Dim Devolver As Double
        'Creamos y Abrimos la Conexion
        Try
            ' Opens the connection the same way as every other method here. On failure the message
            ' box appears before the SqlException is rethrown.
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If

        Catch Excepcion As SqlClient.SqlException
            MessageBox.Show(Excepcion.Message)
            Throw
        End Try
        'Creamos el commando
        Comando = New SqlClient.SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_LeeRecargoCliente"

        'Indicamos que es una llamada a procedimiento almacenado
        Comando.CommandType = CommandType.StoredProcedure

        ' The Integer Codigo is sent as Decimal, and it is the only input value this procedure
        ' receives.
        Parametro1 = New SqlClient.SqlParameter("@Codigo", SqlDbType.Decimal)
        Parametro1.Value = Codigo
        Comando.Parameters.Add(Parametro1)

        ' @Recargo is given no input value. Only the bit that the procedure writes back is used.
        Parametro2 = New SqlClient.SqlParameter("@Recargo", SqlDbType.Bit)
        Parametro2.Direction = ParameterDirection.InputOutput
        Comando.Parameters.Add(Parametro2)

        Try
            Comando.ExecuteNonQuery()

            ' This 0 default stays when the procedure leaves @Recargo NULL.
            Devolver = 0
            If Not IsDBNull(Comando.Parameters("@Recargo").Value) Then
                ' The Boolean from the Bit parameter is converted implicitly to Double, so True
                ' gives -1.
                Devolver = Comando.Parameters("@Recargo").Value
            End If

            ' The return value is set inside the Try, so when an exception occurs nothing is
            ' returned and the exception passes on once the Finally has closed the connection.
            LeeRecargoCliente = Devolver
        Finally
            ' The connection is closed here on every path after Open succeeded.
            Conexion.Close()
        End Try
    End Function

#End Region

End Class
End Namespace
