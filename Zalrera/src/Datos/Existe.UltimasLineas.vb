' Looks up line numbers for documents stored in SQL Server by calling one stored procedure per
' document type. The UltimaLinea methods read the procedure's @Nli output parameter, and the
' LeeLinea methods read the procedure's return value. Every method follows the same steps: it
' builds its own SqlConnection from the connection string Cadena, opens it, adds typed parameters
' to a StoredProcedure command, runs ExecuteNonQuery, converts the result to Integer and closes
' the connection in a Finally block. The methods share no state, so they can be called in any
' order. They differ in which procedure they name, how the key is typed and how they convert @Nli.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Namespace Datos
Partial Public Class Existe
    Public Function UltimaLineaFacturarVentas2(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        ' The connection is local to this call, so a new object is opened here and closed before
        ' the method returns.
        Dim cn As New SqlConnection(Cadena)

        ' If Open fails, the error text is shown and the SqlException is then passed on to the
        ' caller.
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' SqlClient binds stored procedure parameters by name, so each name below must match the
        ' procedure's declaration, but the order of the Add calls does not matter.
        Dim com As New SqlCommand
        com.Connection = cn
        com.CommandText = "dbo.gestion_UltNliFacturarVentas"
        com.CommandType = CommandType.StoredProcedure

        Dim parametro1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        parametro1.Value = Ejercicio
        com.Parameters.Add(parametro1)

        Dim parametro2 As New SqlParameter("@Centro", SqlDbType.Int)
        parametro2.Value = Centro
        com.Parameters.Add(parametro2)

        Dim parametro3 As New SqlParameter("@Serie", SqlDbType.Char)
        parametro3.Value = Serie
        com.Parameters.Add(parametro3)

        ' Numero is an Integer, but it is sent as SqlDbType.Decimal, so the provider converts it.
        ' For example, 1523 goes to the server as the decimal 1523.
        Dim parametro4 As New SqlParameter("@Numero", SqlDbType.Decimal)
        parametro4.Value = Numero
        com.Parameters.Add(parametro4)

        ' @Nli is InputOutput and gets no Value before the call, so the procedure is what fills
        ' it. Its value can only be read after ExecuteNonQuery returns.
        Dim parametro5 As New SqlParameter("@Nli", SqlDbType.Int)
        parametro5.Direction = ParameterDirection.InputOutput
        com.Parameters.Add(parametro5)

        Try
            com.ExecuteNonQuery()
            ' The result is set to 0 before the NULL check, so a DBNull in @Nli falls through to
            ' 0. For example, if the procedure leaves @Nli NULL, the caller receives 0.
            UltimaLineaFacturarVentas2 = 0
            If Not IsDBNull(com.Parameters("@Nli").Value) Then
                ' CInt on an Int32 output keeps the full Integer range, unlike the CShort reads
                ' further down.
                UltimaLineaFacturarVentas2 = CInt(com.Parameters("@Nli").Value)
            End If
        Finally
            ' Close runs even when ExecuteNonQuery or the conversion throws. The exception still
            ' reaches the caller, and no return value is assigned.
            cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Follows the same steps as UltimaLineaFacturarVentas2 but calls
    ''' dbo.gestion_UltNliFacturaCompras with the same four-part key and the same rule that NULL
    ''' becomes 0.
    ''' </summary>
    Public Function UltimaLineaFacturaCompras2(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim com As New SqlCommand
        com.Connection = cn
        com.CommandText = "dbo.gestion_UltNliFacturaCompras"
        com.CommandType = CommandType.StoredProcedure

        Dim parametro1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        parametro1.Value = Ejercicio
        com.Parameters.Add(parametro1)

        Dim parametro2 As New SqlParameter("@Centro", SqlDbType.Int)
        parametro2.Value = Centro
        com.Parameters.Add(parametro2)

        Dim parametro3 As New SqlParameter("@Serie", SqlDbType.Char)
        parametro3.Value = Serie
        com.Parameters.Add(parametro3)

        Dim parametro4 As New SqlParameter("@Numero", SqlDbType.Decimal)
        parametro4.Value = Numero
        com.Parameters.Add(parametro4)

        Dim parametro5 As New SqlParameter("@Nli", SqlDbType.Int)
        parametro5.Direction = ParameterDirection.InputOutput
        com.Parameters.Add(parametro5)

        Try
            com.ExecuteNonQuery()
            UltimaLineaFacturaCompras2 = 0
            If Not IsDBNull(com.Parameters("@Nli").Value) Then
                UltimaLineaFacturaCompras2 = CInt(com.Parameters("@Nli").Value)
            End If
        Finally
            cn.Close()
        End Try
    End Function

#Region " Ultima Linea Ordenes de Producción "

    Public Function UltimaLineaOrdenFabricacion2(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim com As New SqlCommand
        com.Connection = cn
        com.CommandText = "dbo.gestion_UltNliOrdenFabricacion"
        com.CommandType = CommandType.StoredProcedure

        Dim parametro1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        parametro1.Value = Ejercicio
        com.Parameters.Add(parametro1)

        Dim parametro2 As New SqlParameter("@Centro", SqlDbType.Int)
        parametro2.Value = Centro
        com.Parameters.Add(parametro2)

        Dim parametro3 As New SqlParameter("@Serie", SqlDbType.Char)
        parametro3.Value = Serie
        com.Parameters.Add(parametro3)

        Dim parametro4 As New SqlParameter("@Numero", SqlDbType.Decimal)
        parametro4.Value = Numero
        com.Parameters.Add(parametro4)

        Dim parametro5 As New SqlParameter("@Nli", SqlDbType.Int)
        parametro5.Direction = ParameterDirection.InputOutput
        com.Parameters.Add(parametro5)

        Try
            com.ExecuteNonQuery()
            ' CShort needs a non-NULL value between -32768 and 32767. A DBNull makes it throw
            ' InvalidCastException, and a value such as 40000 makes it throw OverflowException. A
            ' value in range is widened back to the Integer return type.
            UltimaLineaOrdenFabricacion2 = CShort(com.Parameters("@Nli").Value)
        Finally
            cn.Close()
        End Try
    End Function

    Public Function UltimaLineaOrdenTrabajo2(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim com As New SqlCommand 'Creamos a SqlCommand object  
        com.Connection = cn 'Associamos la Conexión  
        com.CommandText = "dbo.gestion_UltNliOrdenTrabajo" 'Asignamos sentencia  
        com.CommandType = CommandType.StoredProcedure 'Es procedimiento almacenado

        ' Creem i afegim el paràmetre d'entrada per a la tasca  
        Dim parametro1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        parametro1.Value = Ejercicio
        com.Parameters.Add(parametro1)

        Dim parametro2 As New SqlParameter("@Centro", SqlDbType.Int)
        parametro2.Value = Centro
        com.Parameters.Add(parametro2)

        Dim parametro3 As New SqlParameter("@Serie", SqlDbType.Char)
        parametro3.Value = Serie
        com.Parameters.Add(parametro3)

        Dim parametro4 As New SqlParameter("@Numero", SqlDbType.Decimal)
        parametro4.Value = Numero
        com.Parameters.Add(parametro4)

        Dim parametro5 As New SqlParameter("@Nli", SqlDbType.Int)
        parametro5.Direction = ParameterDirection.InputOutput
        com.Parameters.Add(parametro5)

        Try
            com.ExecuteNonQuery()
            ' This read has the same CShort limits as the production order method: no NULL, and
            ' only values from -32768 to 32767.
            UltimaLineaOrdenTrabajo2 = CShort(com.Parameters("@Nli").Value)
        Finally
            cn.Close()
        End Try
    End Function

#End Region

#Region " Pedidos "

    Public Function UltimaLineaPedidoCompras2(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim com As New SqlCommand
        com.Connection = cn
        com.CommandText = "dbo.gestion_UltNliPedidoCompras"
        com.CommandType = CommandType.StoredProcedure

        Dim parametro1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        parametro1.Value = Ejercicio
        com.Parameters.Add(parametro1)

        Dim parametro2 As New SqlParameter("@Centro", SqlDbType.Int)
        parametro2.Value = Centro
        com.Parameters.Add(parametro2)

        Dim parametro3 As New SqlParameter("@Serie", SqlDbType.Char)
        parametro3.Value = Serie
        com.Parameters.Add(parametro3)

        Dim parametro4 As New SqlParameter("@Numero", SqlDbType.Decimal)
        parametro4.Value = Numero
        com.Parameters.Add(parametro4)

        Dim parametro5 As New SqlParameter("@Nli", SqlDbType.Int)
        parametro5.Direction = ParameterDirection.InputOutput
        com.Parameters.Add(parametro5)

        Try
            com.ExecuteNonQuery()
            UltimaLineaPedidoCompras2 = CShort(com.Parameters("@Nli").Value)
        Finally
            cn.Close()
        End Try
    End Function

#End Region

#Region " Clientes Agentes Archivos Modelos Cargos Depositos "

    Public Function UltimaLineaDireccionEnvioCliente2(ByVal Cadena As String, ByVal Cliente As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim com As New SqlCommand
        com.Connection = cn
        com.CommandText = "dbo.gestion_UltNliDireccionEnvioCliente"
        com.CommandType = CommandType.StoredProcedure

        ' The Integer Cliente is converted to a decimal by the provider. The name @idCliente must
        ' match this procedure, even though LeeLineaDireccionEnvioCliente2 names its client key
        ' @Cliente.
        Dim parametro1 As New SqlParameter("@idCliente", SqlDbType.Decimal)
        parametro1.Value = Cliente
        com.Parameters.Add(parametro1)

        Dim parametro2 As New SqlParameter("@Nli", SqlDbType.Int)
        parametro2.Direction = ParameterDirection.InputOutput
        com.Parameters.Add(parametro2)

        Try
            com.ExecuteNonQuery()
            ' There is no IsDBNull check, so a client the procedure returns NULL for causes
            ' InvalidCastException rather than 0.
            UltimaLineaDireccionEnvioCliente2 = CShort(com.Parameters("@Nli").Value)
        Finally
            cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Keyed by agent only, with the key sent as Decimal like the client key. The line numbers run on
    ''' over all of the agent's calls, so @Nli is read with CInt.
    ''' </summary>
    Public Function UltimaLineaGestionAgente2(ByVal Cadena As String, ByVal Agente As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim com As New SqlCommand
        com.Connection = cn
        com.CommandText = "dbo.gestion_UltNliGestionAgente"
        com.CommandType = CommandType.StoredProcedure

        ' The Integer Agente is converted to a decimal by the provider, for example 7 becomes 7.
        Dim parametro1 As New SqlParameter("@Agente", SqlDbType.Decimal)
        parametro1.Value = Agente
        com.Parameters.Add(parametro1)

        Dim parametro2 As New SqlParameter("@Nli", SqlDbType.Int)
        parametro2.Direction = ParameterDirection.InputOutput
        com.Parameters.Add(parametro2)

        Try
            com.ExecuteNonQuery()
            ' Unlike the invoice methods, there is no IsDBNull check here, so a NULL @Nli makes
            ' CInt throw InvalidCastException.
            UltimaLineaGestionAgente2 = CInt(com.Parameters("@Nli").Value)
        Finally
            cn.Close()
        End Try
    End Function


    Public Function UltimaLineaEntradaAlmacen2(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim com As New SqlCommand
        com.Connection = cn
        com.CommandText = "dbo.gestion_UltNliEntradaAlmacen"
        com.CommandType = CommandType.StoredProcedure

        Dim parametro1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        parametro1.Value = Ejercicio
        com.Parameters.Add(parametro1)

        Dim parametro2 As New SqlParameter("@Centro", SqlDbType.Int)
        parametro2.Value = Centro
        com.Parameters.Add(parametro2)

        Dim parametro3 As New SqlParameter("@Serie", SqlDbType.Char)
        parametro3.Value = Serie
        com.Parameters.Add(parametro3)

        Dim parametro4 As New SqlParameter("@Numero", SqlDbType.Decimal)
        parametro4.Value = Numero
        com.Parameters.Add(parametro4)

        Dim parametro5 As New SqlParameter("@Nli", SqlDbType.Int)
        parametro5.Direction = ParameterDirection.InputOutput
        com.Parameters.Add(parametro5)

        Try
            com.ExecuteNonQuery()
            UltimaLineaEntradaAlmacen2 = CShort(com.Parameters("@Nli").Value)
        Finally
            cn.Close()
        End Try

    End Function

    Public Function UltimaLineaKitmodelo2(ByVal Cadena As String, ByVal Modelo As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim com As New SqlCommand
        com.Connection = cn
        com.CommandText = "dbo.gestion_UltNliKitModelo"
        com.CommandType = CommandType.StoredProcedure

        Dim parametro1 As New SqlParameter("@modelo", SqlDbType.Int)
        parametro1.Value = Modelo
        com.Parameters.Add(parametro1)

        Dim parametro2 As New SqlParameter("@Nli", SqlDbType.Int)
        parametro2.Direction = ParameterDirection.InputOutput
        com.Parameters.Add(parametro2)

        Try
            com.ExecuteNonQuery()
            UltimaLineaKitmodelo2 = CShort(com.Parameters("@Nli").Value)
        Finally
            cn.Close()
        End Try
    End Function


    Public Function UltimaLineaCargo2(ByVal Cadena As String, ByVal cargo As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim com As New SqlCommand
        com.Connection = cn
        com.CommandText = "dbo.gestion_UltNliCargo"
        com.CommandType = CommandType.StoredProcedure

        Dim parametro1 As New SqlParameter("@cargo", SqlDbType.Int)
        parametro1.Value = cargo
        com.Parameters.Add(parametro1)

        Dim parametro2 As New SqlParameter("@Nli", SqlDbType.Int)
        parametro2.Direction = ParameterDirection.InputOutput
        com.Parameters.Add(parametro2)

        Try
            com.ExecuteNonQuery()
            UltimaLineaCargo2 = CShort(com.Parameters("@Nli").Value)
        Finally
            cn.Close()
        End Try
    End Function

    Public Function UltimaLineaDepositoCliente2(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim com As New SqlCommand
        com.Connection = cn
        com.CommandText = "dbo.gestion_UltNliDepositoCliente"
        com.CommandType = CommandType.StoredProcedure

        Dim parametro1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        parametro1.Value = Ejercicio
        com.Parameters.Add(parametro1)

        Dim parametro2 As New SqlParameter("@Centro", SqlDbType.Int)
        parametro2.Value = Centro
        com.Parameters.Add(parametro2)

        Dim parametro3 As New SqlParameter("@Serie", SqlDbType.Char)
        parametro3.Value = Serie
        com.Parameters.Add(parametro3)

        Dim parametro4 As New SqlParameter("@Numero", SqlDbType.Decimal)
        parametro4.Value = Numero
        com.Parameters.Add(parametro4)

        Dim parametro5 As New SqlParameter("@Nli", SqlDbType.Int)
        parametro5.Direction = ParameterDirection.InputOutput
        com.Parameters.Add(parametro5)

        Try
            com.ExecuteNonQuery()
            UltimaLineaDepositoCliente2 = CShort(com.Parameters("@Nli").Value)
        Finally
            cn.Close()
        End Try

    End Function

#End Region

    ' ------------------------------------------------------
    ' Contabilidad 
    ' ------------------------------------------------------

    Public Function UltimaLineaApunte(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal fecha As DateTime) As Integer
        ' Calls dbo.conta_UltNliApunte, keyed by the exercise and a date passed as
        ' SqlDbType.DateTime, with the full time part included.
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim com As New SqlCommand
        com.Connection = cn
        com.CommandText = "dbo.conta_UltNliApunte"
        com.CommandType = CommandType.StoredProcedure

        Dim parametro1 As New SqlParameter("@ejercicio", SqlDbType.Int)
        parametro1.Value = Ejercicio
        com.Parameters.Add(parametro1)

        Dim parametro2 As New SqlParameter("@fecha", SqlDbType.DateTime)
        parametro2.Value = fecha
        com.Parameters.Add(parametro2)

        ' Here @Nli is Decimal, so CInt below rounds any fraction to the nearest even number. For
        ' example, 12.5 gives 12 and 13.5 gives 14. A NULL value throws InvalidCastException.
        Dim parametro3 As New SqlParameter("@Nli", SqlDbType.Decimal)
        parametro3.Direction = ParameterDirection.InputOutput
        com.Parameters.Add(parametro3)

        Try
            com.ExecuteNonQuery()
            UltimaLineaApunte = CInt(com.Parameters("@Nli").Value)
        Finally
            cn.Close()
        End Try
    End Function

#Region " Productos Escandallo "

    Public Function UltimaLineaEscandalloModelo(ByVal Cadena As String, ByVal modelo As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim com As New SqlCommand
        com.Connection = cn
        com.CommandText = "dbo.gestion_UltNliEscandalloModelo"
        com.CommandType = CommandType.StoredProcedure

        Dim parametro1 As New SqlParameter("@modelo", SqlDbType.Int)
        parametro1.Value = modelo
        com.Parameters.Add(parametro1)

        Dim parametro2 As New SqlParameter("@Nli", SqlDbType.Decimal)
        parametro2.Direction = ParameterDirection.InputOutput
        com.Parameters.Add(parametro2)

        Try
            com.ExecuteNonQuery()
            ' CShort on the Decimal output rounds first, so 7.5 gives 8. It then applies the Short
            ' range check, so values above 32767 throw OverflowException.
            UltimaLineaEscandalloModelo = CShort(com.Parameters("@Nli").Value)
        Finally
            cn.Close()
        End Try
    End Function

#End Region

    Public Function UltimaLineaEnvio(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim com As New SqlCommand
        com.Connection = cn
        com.CommandText = "dbo.gestion_UltNliEnvio"
        com.CommandType = CommandType.StoredProcedure

        Dim parametro1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        parametro1.Value = Ejercicio
        com.Parameters.Add(parametro1)

        Dim parametro2 As New SqlParameter("@Centro", SqlDbType.Int)
        parametro2.Value = Centro
        com.Parameters.Add(parametro2)

        Dim parametro3 As New SqlParameter("@Serie", SqlDbType.Char)
        parametro3.Value = Serie
        com.Parameters.Add(parametro3)

        Dim parametro4 As New SqlParameter("@Numero", SqlDbType.Decimal)
        parametro4.Value = Numero
        com.Parameters.Add(parametro4)

        Dim parametro5 As New SqlParameter("@Nli", SqlDbType.Decimal)
        parametro5.Direction = ParameterDirection.InputOutput
        com.Parameters.Add(parametro5)

        Try
            com.ExecuteNonQuery()
            UltimaLineaEnvio = CShort(com.Parameters("@Nli").Value)
        Finally
            cn.Close()
        End Try
    End Function


#Region "Pedidos"

    ''' <summary>
    ''' Passes a specific line number Nli as input and returns the integer the procedure gives back
    ''' with RETURN, rather than an output parameter. The caller decides what that number means.
    ''' </summary>
    Public Function LeeLineaPedidoVentas2(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Nli As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim com As New SqlCommand
        com.Connection = cn
        com.CommandText = "dbo.gestion_LeeLineaPedidoVentas"
        com.CommandType = CommandType.StoredProcedure

        Dim parametro1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        parametro1.Value = Ejercicio
        com.Parameters.Add(parametro1)

        ' This procedure takes its centre key as @Idcentro, not @Centro as in the UltimaLinea
        ' methods. Because binding is by name, the spelling must match this procedure.
        Dim parametro2 As New SqlParameter("@Idcentro", SqlDbType.Int)
        parametro2.Value = Centro
        com.Parameters.Add(parametro2)

        Dim parametro3 As New SqlParameter("@Serie", SqlDbType.Char)
        parametro3.Value = Serie
        com.Parameters.Add(parametro3)

        Dim parametro4 As New SqlParameter("@Numero", SqlDbType.Decimal)
        parametro4.Value = Numero
        com.Parameters.Add(parametro4)

        ' @Nli is a plain input here, and its Value comes from the caller. It is added before the
        ' return parameter, which works because only the name and direction decide the binding.
        Dim parametro6 As New SqlParameter("@Nli", SqlDbType.Int)
        parametro6.Value = Nli
        com.Parameters.Add(parametro6)

        ' With ParameterDirection.ReturnValue, the parameter receives the procedure's RETURN code,
        ' whatever its name is. The server sends an int, which is stored as Decimal and then
        ' narrowed by CShort.
        Dim parametro5 As New SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        parametro5.Direction = ParameterDirection.ReturnValue
        com.Parameters.Add(parametro5)

        Try
            com.ExecuteNonQuery()
            ' A return code outside -32768 to 32767 raises OverflowException here instead of being
            ' returned.
            LeeLineaPedidoVentas2 = CShort(com.Parameters("@RETURN_VALUE").Value)
        Finally
            cn.Close()
        End Try
    End Function

#End Region

    Public Function LeeLineaDireccionEnvioCliente2(ByVal Cadena As String, ByVal Cliente As Integer, ByVal Nli As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim com As New SqlCommand
        com.Connection = cn
        com.CommandText = "dbo.gestion_LeeLineaDireccionEnvioCliente"
        com.CommandType = CommandType.StoredProcedure

        Dim parametro1 As New SqlParameter("@Cliente", SqlDbType.Decimal)
        parametro1.Value = Cliente
        com.Parameters.Add(parametro1)

        Dim parametro3 As New SqlParameter("@Nli", SqlDbType.Int)
        parametro3.Value = Nli
        com.Parameters.Add(parametro3)

        ' The return code is read the same way as in LeeLineaPedidoVentas2: it goes through a
        ' Decimal parameter and then through CShort, with the same range limit.
        Dim parametro2 As New SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        parametro2.Direction = ParameterDirection.ReturnValue
        com.Parameters.Add(parametro2)

        Try
            com.ExecuteNonQuery()
            LeeLineaDireccionEnvioCliente2 = CShort(com.Parameters("@RETURN_VALUE").Value)
        Finally
            cn.Close()
        End Try
    End Function

End Class
End Namespace
