' Runs one SQL Server stored procedure per kind of line, passing it the key of a single line and
' returning the procedure's status code as an Integer. Every function follows the same path: it
' opens its own connection from the given connection string, builds a StoredProcedure command with
' typed input parameters plus a ReturnValue slot, executes it, and reads the status back. The
' functions share no state, so they can be called in any order. The connection and command live
' only for one call and are closed in a Finally block. Errors raised by SqlClient while opening
' are shown in a message box and then rethrown, while errors during execution reach the caller
' without a message box.
Imports System.Data
Imports System.Data.SqlClient

Namespace Datos
    Partial Public Class Borra


#Region "COMERCIAL"

        ''' <summary>
        ''' Passes the five-part key Ejercicio, Centro, Serie, Numero and Linea to
        ''' dbo.gestion_BorraLineaPresupuestoVentas and returns the procedure's status, or 0 when it
        ''' yields none. What non-zero codes mean is decided by the procedure, so callers must
        ''' inspect the returned value rather than treat the absence of an exception as success.
        ''' </summary>
        Public Function BorraLineaPresupuestoVentas(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Linea As Integer) As Integer

            ' A fresh connection is created on every call, so the State check always finds it
            ' closed and Open always runs; nothing here is kept between calls beyond what
            ' SqlClient's own pooling does.
            Dim Con As New SqlConnection(CadenaConexion)
            Try
                If Not Con.State = ConnectionState.Open Then
                    Con.Open()
                End If
            Catch ex As SqlException
                ' Only a SqlException from Open reaches this handler; the user sees the server
                ' message, and Throw rethrows the same exception with its stack intact, so the
                ' caller still gets the failure and the function returns nothing.
                MessageBox.Show(ex.Message)
                Throw
            End Try

            Dim cmd As New SqlCommand
            cmd.Connection = Con
            ' The text must match the server procedure's name exactly, and with
            ' CommandType.StoredProcedure the parameters below are matched by their names, not by
            ' the order in which they are added.
            cmd.CommandText = "dbo.gestion_BorraLineaPresupuestoVentas"
            cmd.CommandType = CommandType.StoredProcedure

            Dim p1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
            p1.Value = Ejercicio
            cmd.Parameters.Add(p1)

            Dim p2 As New SqlParameter("@Idcentro", SqlDbType.Int)
            p2.Value = Centro
            cmd.Parameters.Add(p2)

            ' No Size is set, so the length is taken from the Serie string passed in; a
            ' one-character series such as "A" is sent as a one-character value.
            Dim p3 As New SqlParameter("@Serie", SqlDbType.Char)
            p3.Value = Serie
            cmd.Parameters.Add(p3)

            ' Numero and Linea are Integers sent as Decimal with no precision or scale set, so
            ' they travel as whole numbers: 1234 arrives as 1234.
            Dim p4 As New SqlParameter("@Numero", SqlDbType.Decimal)
            p4.Value = Numero
            cmd.Parameters.Add(p4)

            Dim p5 As New SqlParameter("@Nli", SqlDbType.Decimal)
            p5.Value = Linea
            cmd.Parameters.Add(p5)

            ' The name is only a client-side label; the ReturnValue direction is what makes this
            ' slot receive the procedure's RETURN status, and it is filled in only once the
            ' command has finished.
            Dim p6 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            p6.Direction = ParameterDirection.ReturnValue
            cmd.Parameters.Add(p6)

            Try
                ' The affected-row count is discarded, so a call that removes no row still reports
                ' only whatever status the procedure returns.
                cmd.ExecuteNonQuery()

                ' Preset to 0 so that a DBNull status leaves the function returning 0.
                BorraLineaPresupuestoVentas = 0
                If Not (IsDBNull(cmd.Parameters("@RETURN_VALUE").Value)) Then
                    ' The status is converted to Short and then widened back to Integer, so a
                    ' status of 3 returns 3. A status outside -32768 to 32767 raises an
                    ' OverflowException instead of being returned.
                    BorraLineaPresupuestoVentas = CType(cmd.Parameters("@RETURN_VALUE").Value, Short)
                End If
            Finally
                ' Finally runs both on success and when ExecuteNonQuery throws, so the connection
                ' is closed either way; an execution error skips the message box and propagates
                ' straight to the caller.
                cmd.Dispose()
                Con.Close()
            End Try
        End Function

        ''' <summary>
        ''' Sends the same five-part line key to dbo.gestion_BorraLineaPedidoVentas and returns its
        ''' status with the same rules as BorraLineaPresupuestoVentas: 0 for DBNull, otherwise the
        ''' procedure's code narrowed through Short.
        ''' </summary>
        Public Function BorraLineaPedidoVentas(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Linea As Integer) As Integer

            Dim Con As New SqlConnection(CadenaConexion)
            Try
                If Not Con.State = ConnectionState.Open Then
                    Con.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            Dim cmd As New SqlCommand
            cmd.Connection = Con
            ' Only this procedure name tells this function apart from the other five-key
            ' functions, so a change to how the key is passed has to be repeated in each of them.
            cmd.CommandText = "dbo.gestion_BorraLineaPedidoVentas"
            cmd.CommandType = CommandType.StoredProcedure

            Dim p1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
            p1.Value = Ejercicio
            cmd.Parameters.Add(p1)

            Dim p2 As New SqlParameter("@Idcentro", SqlDbType.Int)
            p2.Value = Centro
            cmd.Parameters.Add(p2)

            Dim p3 As New SqlParameter("@Serie", SqlDbType.Char)
            p3.Value = Serie
            cmd.Parameters.Add(p3)

            ' Renaming a parameter here without renaming it in the procedure makes the server
            ' reject the call, because parameters are bound by name.
            Dim p4 As New SqlParameter("@Numero", SqlDbType.Decimal)
            p4.Value = Numero
            cmd.Parameters.Add(p4)

            Dim p5 As New SqlParameter("@Nli", SqlDbType.Decimal)
            p5.Value = Linea
            cmd.Parameters.Add(p5)

            Dim p6 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            p6.Direction = ParameterDirection.ReturnValue
            cmd.Parameters.Add(p6)

            Try
                cmd.ExecuteNonQuery()

                BorraLineaPedidoVentas = 0
                If Not (IsDBNull(cmd.Parameters("@RETURN_VALUE").Value)) Then
                    ' The status is read from the Parameters collection by name, so it must match
                    ' the name given to p6 above.
                    BorraLineaPedidoVentas = CType(cmd.Parameters("@RETURN_VALUE").Value, Short)
                End If
            Finally
                cmd.Dispose()
                Con.Close()
            End Try
        End Function

        ''' <summary>
        ''' Passes the five-part line key to dbo.gestion_BorraLineaAlbaranVentas and returns the
        ''' procedure's status code, or 0 when the status is DBNull.
        ''' </summary>
        Public Function BorraLineaAlbaranVentas(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Linea As Integer) As Integer

            Dim Con As New SqlConnection(CadenaConexion)
            Try
                If Not Con.State = ConnectionState.Open Then
                    Con.Open()
                End If
            Catch ex As SqlException
                ' Because the exception is rethrown, the caller receives both the message box and
                ' the exception and must not show the same message again if it wants to avoid a
                ' duplicate.
                MessageBox.Show(ex.Message)
                Throw
            End Try

            Dim cmd As New SqlCommand
            cmd.Connection = Con
            cmd.CommandText = "dbo.gestion_BorraLineaAlbaranVentas"
            cmd.CommandType = CommandType.StoredProcedure

            Dim p1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
            p1.Value = Ejercicio
            cmd.Parameters.Add(p1)

            ' Centro travels under the name @Idcentro, so it is the procedure's parameter name,
            ' not the argument name, that has to stay in sync.
            Dim p2 As New SqlParameter("@Idcentro", SqlDbType.Int)
            p2.Value = Centro
            cmd.Parameters.Add(p2)

            Dim p3 As New SqlParameter("@Serie", SqlDbType.Char)
            p3.Value = Serie
            cmd.Parameters.Add(p3)

            Dim p4 As New SqlParameter("@Numero", SqlDbType.Decimal)
            p4.Value = Numero
            cmd.Parameters.Add(p4)

            Dim p5 As New SqlParameter("@Nli", SqlDbType.Decimal)
            p5.Value = Linea
            cmd.Parameters.Add(p5)

            Dim p6 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            p6.Direction = ParameterDirection.ReturnValue
            cmd.Parameters.Add(p6)

            Try
                cmd.ExecuteNonQuery()

                BorraLineaAlbaranVentas = 0
                If Not (IsDBNull(cmd.Parameters("@RETURN_VALUE").Value)) Then
                    ' When the procedure raises an error, ExecuteNonQuery throws and this
                    ' assignment never runs, so no status is returned for failed executions.
                    BorraLineaAlbaranVentas = CType(cmd.Parameters("@RETURN_VALUE").Value, Short)
                End If
            Finally
                cmd.Dispose()
                Con.Close()
            End Try
        End Function

        ''' <summary>
        ''' Passes the five-part line key to dbo.gestion_BorraLineaAlbaranCompras, building the same
        ''' parameters as the other five-key functions and returning the procedure's status, or 0
        ''' for DBNull.
        ''' </summary>
        Public Function BorraLineaAlbaranCompras(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Linea As Integer) As Integer

            Dim Con As New SqlConnection(CadenaConexion)
            Try
                If Not Con.State = ConnectionState.Open Then
                    Con.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            Dim cmd As New SqlCommand
            cmd.Connection = Con
            ' The call is tied to the dbo schema, so the procedure has to exist there in the
            ' database named by CadenaConexion.
            cmd.CommandText = "dbo.gestion_BorraLineaAlbaranCompras"
            cmd.CommandType = CommandType.StoredProcedure

            Dim p1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
            p1.Value = Ejercicio
            cmd.Parameters.Add(p1)

            Dim p2 As New SqlParameter("@Idcentro", SqlDbType.Int)
            p2.Value = Centro
            cmd.Parameters.Add(p2)

            Dim p3 As New SqlParameter("@Serie", SqlDbType.Char)
            p3.Value = Serie
            cmd.Parameters.Add(p3)

            ' Numero is declared Integer on the client, so any number this method can send lies
            ' within the Integer range even though the wire type is Decimal.
            Dim p4 As New SqlParameter("@Numero", SqlDbType.Decimal)
            p4.Value = Numero
            cmd.Parameters.Add(p4)

            Dim p5 As New SqlParameter("@Nli", SqlDbType.Decimal)
            p5.Value = Linea
            cmd.Parameters.Add(p5)

            Dim p6 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            p6.Direction = ParameterDirection.ReturnValue
            cmd.Parameters.Add(p6)

            Try
                cmd.ExecuteNonQuery()

                BorraLineaAlbaranCompras = 0
                If Not (IsDBNull(cmd.Parameters("@RETURN_VALUE").Value)) Then
                    BorraLineaAlbaranCompras = CType(cmd.Parameters("@RETURN_VALUE").Value, Short)
                End If
            Finally
                cmd.Dispose()
                ' Closing here ends this call's use of the connection; the command was created for
                ' this call alone, so disposing it first has no effect on other calls.
                Con.Close()
            End Try
        End Function

        ''' <summary>
        ''' Passes the five-part line key to dbo.gestion_BorraLineaFacturaVentas and returns the
        ''' procedure's status code, or 0 when the procedure yields DBNull.
        ''' </summary>
        Public Function BorraLineaFacturaVentas(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Linea As Integer) As Integer

            Dim Con As New SqlConnection(CadenaConexion)
            Try
                If Not Con.State = ConnectionState.Open Then
                    Con.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            Dim cmd As New SqlCommand
            cmd.Connection = Con
            cmd.CommandText = "dbo.gestion_BorraLineaFacturaVentas"
            cmd.CommandType = CommandType.StoredProcedure

            Dim p1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
            p1.Value = Ejercicio
            cmd.Parameters.Add(p1)

            Dim p2 As New SqlParameter("@Idcentro", SqlDbType.Int)
            p2.Value = Centro
            cmd.Parameters.Add(p2)

            ' Serie is sent as Char, a fixed-length type; the value keeps the length of the string
            ' given.
            Dim p3 As New SqlParameter("@Serie", SqlDbType.Char)
            p3.Value = Serie
            cmd.Parameters.Add(p3)

            Dim p4 As New SqlParameter("@Numero", SqlDbType.Decimal)
            p4.Value = Numero
            cmd.Parameters.Add(p4)

            Dim p5 As New SqlParameter("@Nli", SqlDbType.Decimal)
            p5.Value = Linea
            cmd.Parameters.Add(p5)

            Dim p6 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            p6.Direction = ParameterDirection.ReturnValue
            cmd.Parameters.Add(p6)

            Try
                cmd.ExecuteNonQuery()

                BorraLineaFacturaVentas = 0
                If Not (IsDBNull(cmd.Parameters("@RETURN_VALUE").Value)) Then
                    BorraLineaFacturaVentas = CType(cmd.Parameters("@RETURN_VALUE").Value, Short)
                End If
            Finally
                cmd.Dispose()
                Con.Close()
            End Try
        End Function

        ''' <summary>
        ''' Differs from BorraLineaFacturaVentas only in calling
        ''' dbo.gestion_BorraLineaFacturarVentas; the key, parameter types and status handling are
        ''' the same, so the two must not be swapped for one another.
        ''' </summary>
        Public Function BorraLineaFacturarVentas(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Linea As Integer) As Integer

            Dim Con As New SqlConnection(CadenaConexion)
            Try
                If Not Con.State = ConnectionState.Open Then
                    Con.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            Dim cmd As New SqlCommand
            cmd.Connection = Con
            ' This procedure name differs from the one in BorraLineaFacturaVentas by a single
            ' letter, so the text has to be kept exactly as it is.
            cmd.CommandText = "dbo.gestion_BorraLineaFacturarVentas"
            cmd.CommandType = CommandType.StoredProcedure

            Dim p1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
            p1.Value = Ejercicio
            cmd.Parameters.Add(p1)

            Dim p2 As New SqlParameter("@Idcentro", SqlDbType.Int)
            p2.Value = Centro
            cmd.Parameters.Add(p2)

            Dim p3 As New SqlParameter("@Serie", SqlDbType.Char)
            p3.Value = Serie
            cmd.Parameters.Add(p3)

            Dim p4 As New SqlParameter("@Numero", SqlDbType.Decimal)
            p4.Value = Numero
            cmd.Parameters.Add(p4)

            Dim p5 As New SqlParameter("@Nli", SqlDbType.Decimal)
            p5.Value = Linea
            cmd.Parameters.Add(p5)

            Dim p6 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            p6.Direction = ParameterDirection.ReturnValue
            cmd.Parameters.Add(p6)

            Try
                cmd.ExecuteNonQuery()

                BorraLineaFacturarVentas = 0
                If Not (IsDBNull(cmd.Parameters("@RETURN_VALUE").Value)) Then
                    BorraLineaFacturarVentas = CType(cmd.Parameters("@RETURN_VALUE").Value, Short)
                End If
            Finally
                cmd.Dispose()
                Con.Close()
            End Try
        End Function

        ''' <summary>
        ''' Passes the five-part line key to dbo.gestion_BorraLineaOrdenFabricacion and returns its
        ''' status code, or 0 for DBNull.
        ''' </summary>
        Public Function BorraLineaOrdenFabricacion(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Linea As Integer) As Integer

            Dim Con As New SqlConnection(CadenaConexion)
            Try
                If Not Con.State = ConnectionState.Open Then
                    Con.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            Dim cmd As New SqlCommand
            cmd.Connection = Con
            cmd.CommandText = "dbo.gestion_BorraLineaOrdenFabricacion"
            cmd.CommandType = CommandType.StoredProcedure

            Dim p1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
            p1.Value = Ejercicio
            cmd.Parameters.Add(p1)

            Dim p2 As New SqlParameter("@Idcentro", SqlDbType.Int)
            p2.Value = Centro
            cmd.Parameters.Add(p2)

            Dim p3 As New SqlParameter("@Serie", SqlDbType.Char)
            p3.Value = Serie
            cmd.Parameters.Add(p3)

            Dim p4 As New SqlParameter("@Numero", SqlDbType.Decimal)
            p4.Value = Numero
            cmd.Parameters.Add(p4)

            ' Linea is sent as @Nli with Decimal type, as in the other five-key functions;
            ' BorraLineaGestionAgente is the one function that sends @Nli as Int.
            Dim p5 As New SqlParameter("@Nli", SqlDbType.Decimal)
            p5.Value = Linea
            cmd.Parameters.Add(p5)

            Dim p6 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            p6.Direction = ParameterDirection.ReturnValue
            cmd.Parameters.Add(p6)

            Try
                cmd.ExecuteNonQuery()

                BorraLineaOrdenFabricacion = 0
                If Not (IsDBNull(cmd.Parameters("@RETURN_VALUE").Value)) Then
                    BorraLineaOrdenFabricacion = CType(cmd.Parameters("@RETURN_VALUE").Value, Short)
                End If
            Finally
                cmd.Dispose()
                Con.Close()
            End Try
        End Function

        ''' <summary>
        ''' Passes the five-part line key to dbo.gestion_BorraLineaOrdenTrabajo and returns the
        ''' procedure's status code, or 0 when none is given.
        ''' </summary>
        Public Function BorraLineaOrdenTrabajo(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Linea As Integer) As Integer

            Dim Con As New SqlConnection(CadenaConexion)
            Try
                If Not Con.State = ConnectionState.Open Then
                    Con.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            Dim cmd As New SqlCommand
            cmd.Connection = Con
            cmd.CommandText = "dbo.gestion_BorraLineaOrdenTrabajo"
            cmd.CommandType = CommandType.StoredProcedure

            Dim p1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
            p1.Value = Ejercicio
            cmd.Parameters.Add(p1)

            Dim p2 As New SqlParameter("@Idcentro", SqlDbType.Int)
            p2.Value = Centro
            cmd.Parameters.Add(p2)

            Dim p3 As New SqlParameter("@Serie", SqlDbType.Char)
            p3.Value = Serie
            cmd.Parameters.Add(p3)

            Dim p4 As New SqlParameter("@Numero", SqlDbType.Decimal)
            p4.Value = Numero
            cmd.Parameters.Add(p4)

            Dim p5 As New SqlParameter("@Nli", SqlDbType.Decimal)
            p5.Value = Linea
            cmd.Parameters.Add(p5)

            Dim p6 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            p6.Direction = ParameterDirection.ReturnValue
            cmd.Parameters.Add(p6)

            Try
                ' Executed in autocommit mode with no transaction opened here, so whatever the
                ' procedure does is committed according to its own logic before the status is
                ' read.
                cmd.ExecuteNonQuery()

                BorraLineaOrdenTrabajo = 0
                If Not (IsDBNull(cmd.Parameters("@RETURN_VALUE").Value)) Then
                    BorraLineaOrdenTrabajo = CType(cmd.Parameters("@RETURN_VALUE").Value, Short)
                End If
            Finally
                cmd.Dispose()
                Con.Close()
            End Try
        End Function

        ''' <summary>
        ''' Passes the five-part line key to dbo.gestion_BorraLineaPedidoCompras and returns the
        ''' procedure's status, with 0 standing for a DBNull status.
        ''' </summary>
        Public Function BorraLineaPedidoCompras(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Linea As Integer) As Integer

            Dim Con As New SqlConnection(CadenaConexion)
            Try
                If Not Con.State = ConnectionState.Open Then
                    Con.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            Dim cmd As New SqlCommand
            cmd.Connection = Con
            cmd.CommandText = "dbo.gestion_BorraLineaPedidoCompras"
            cmd.CommandType = CommandType.StoredProcedure

            Dim p1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
            p1.Value = Ejercicio
            cmd.Parameters.Add(p1)

            Dim p2 As New SqlParameter("@Idcentro", SqlDbType.Int)
            p2.Value = Centro
            cmd.Parameters.Add(p2)

            Dim p3 As New SqlParameter("@Serie", SqlDbType.Char)
            p3.Value = Serie
            cmd.Parameters.Add(p3)

            Dim p4 As New SqlParameter("@Numero", SqlDbType.Decimal)
            p4.Value = Numero
            cmd.Parameters.Add(p4)

            Dim p5 As New SqlParameter("@Nli", SqlDbType.Decimal)
            p5.Value = Linea
            cmd.Parameters.Add(p5)

            Dim p6 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            p6.Direction = ParameterDirection.ReturnValue
            cmd.Parameters.Add(p6)

            Try
                cmd.ExecuteNonQuery()

                BorraLineaPedidoCompras = 0
                If Not (IsDBNull(cmd.Parameters("@RETURN_VALUE").Value)) Then
                    ' A status above 32767, such as 40000, raises an OverflowException during the
                    ' Short conversion, and the Finally below still closes the connection.
                    BorraLineaPedidoCompras = CType(cmd.Parameters("@RETURN_VALUE").Value, Short)
                End If
            Finally
                cmd.Dispose()
                Con.Close()
            End Try
        End Function

#End Region

#Region "GENERALES"

        ''' <summary>
        ''' Uses a two-part key instead of the document key: Cliente and Linea go to
        ''' dbo.gestion_BorraLineaDireccionEnvioCliente, and its status is returned, or 0 for
        ''' DBNull.
        ''' </summary>
        Public Function BorraLineaDireccionEnvioCliente(ByVal CadenaConexion As String, ByVal Cliente As Integer, ByVal Linea As Integer) As Integer

            Dim Con As New SqlConnection(CadenaConexion)
            Try
                If Not Con.State = ConnectionState.Open Then
                    Con.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            Dim cmd As New SqlCommand
            cmd.Connection = Con
            cmd.CommandText = "dbo.gestion_BorraLineaDireccionEnvioCliente"
            cmd.CommandType = CommandType.StoredProcedure

            ' Cliente is an Integer sent as Decimal with no precision set, so a value such as 430
            ' arrives as the whole number 430.
            Dim p1 As New SqlParameter("@Cliente", SqlDbType.Decimal)
            p1.Value = Cliente
            cmd.Parameters.Add(p1)

            Dim p2 As New SqlParameter("@Nli", SqlDbType.Decimal)
            p2.Value = Linea
            cmd.Parameters.Add(p2)

            Dim p3 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            p3.Direction = ParameterDirection.ReturnValue
            cmd.Parameters.Add(p3)

            Try
                cmd.ExecuteNonQuery()

                BorraLineaDireccionEnvioCliente = 0
                If Not (IsDBNull(cmd.Parameters("@RETURN_VALUE").Value)) Then
                    ' Status handling is the same as in the five-key functions, so only the key
                    ' parameters distinguish this method.
                    BorraLineaDireccionEnvioCliente = CType(cmd.Parameters("@RETURN_VALUE").Value, Short)
                End If
            Finally
                cmd.Dispose()
                Con.Close()
            End Try
        End Function

        ''' <summary>
        ''' Sends Agente and Nli to dbo.gestion_BorraLineaGestionAgente and returns the procedure's
        ''' status, or 0 for DBNull.
        ''' </summary>
        Public Function BorraLineaGestionAgente(ByVal CadenaConexion As String, ByVal Agente As Integer, ByVal Nli As Integer) As Integer

            Dim Con As New SqlConnection(CadenaConexion)
            Try
                If Not Con.State = ConnectionState.Open Then
                    Con.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            Dim cmd As New SqlCommand
            cmd.Connection = Con
            cmd.CommandText = "dbo.gestion_BorraLineaGestionAgente"
            cmd.CommandType = CommandType.StoredProcedure

            Dim p1 As New SqlParameter("@Agente", SqlDbType.Int)
            p1.Value = Agente
            cmd.Parameters.Add(p1)

            ' Unlike the other line numbers in this file, @Nli is sent as Int here, so any type
            ' change on the server side for this procedure must be matched on this line.
            Dim p2 As New SqlParameter("@Nli", SqlDbType.Int)
            p2.Value = Nli
            cmd.Parameters.Add(p2)

            Dim p3 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            p3.Direction = ParameterDirection.ReturnValue
            cmd.Parameters.Add(p3)

            Try
                cmd.ExecuteNonQuery()

                BorraLineaGestionAgente = 0
                If Not (IsDBNull(cmd.Parameters("@RETURN_VALUE").Value)) Then
                    BorraLineaGestionAgente = CType(cmd.Parameters("@RETURN_VALUE").Value, Short)
                End If
            Finally
                cmd.Dispose()
                Con.Close()
            End Try
        End Function

        ''' <summary>
        ''' Identifies the line by two strings rather than by numbers, passing Idarticulo and
        ''' articulo to dbo.gestion_BorraLineaKit and returning its status, or 0 for DBNull.
        ''' </summary>
        Public Function BorraLineaKit(ByVal CadenaConexion As String, ByVal Idarticulo As String, ByVal articulo As String) As Integer

            Dim Con As New SqlConnection(CadenaConexion)
            Try
                If Not Con.State = ConnectionState.Open Then
                    Con.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            Dim cmd As New SqlCommand
            cmd.Connection = Con
            cmd.CommandText = "dbo.gestion_BorraLineaKit"
            cmd.CommandType = CommandType.StoredProcedure

            ' NVarChar with no Size takes its length from the string given, and as a Unicode type
            ' it carries characters outside a single code page unchanged.
            Dim p1 As New SqlParameter("@idarticulo", SqlDbType.NVarChar)
            p1.Value = Idarticulo
            cmd.Parameters.Add(p1)

            Dim p2 As New SqlParameter("@articulo", SqlDbType.NVarChar)
            p2.Value = articulo
            cmd.Parameters.Add(p2)

            Dim p3 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            p3.Direction = ParameterDirection.ReturnValue
            cmd.Parameters.Add(p3)

            Try
                cmd.ExecuteNonQuery()

                BorraLineaKit = 0
                If Not (IsDBNull(cmd.Parameters("@RETURN_VALUE").Value)) Then
                    ' The same Short narrowing applies here, so the procedure's status has to stay
                    ' within -32768 to 32767 to be returned.
                    BorraLineaKit = CType(cmd.Parameters("@RETURN_VALUE").Value, Short)
                End If
            Finally
                cmd.Dispose()
                Con.Close()
            End Try
        End Function

        ''' <summary>
        ''' Sends Modelo as Int and Nli as Decimal to dbo.gestion_BorraLineaKitModelo and returns
        ''' its status, or 0 when the procedure yields DBNull.
        ''' </summary>
        Public Function BorraLineaKitModelo(ByVal CadenaConexion As String, ByVal Modelo As Integer, ByVal Nli As Integer) As Integer

            Dim Con As New SqlConnection(CadenaConexion)
            Try
                If Not Con.State = ConnectionState.Open Then
                    Con.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            Dim cmd As New SqlCommand
            cmd.Connection = Con
            cmd.CommandText = "dbo.gestion_BorraLineaKitModelo"
            cmd.CommandType = CommandType.StoredProcedure

            Dim p1 As New SqlParameter("@modelo", SqlDbType.Int)
            p1.Value = Modelo
            cmd.Parameters.Add(p1)

            ' Nli is declared Integer on the client, so whole-number values are all that this
            ' method can send, even though the wire type is Decimal.
            Dim p2 As New SqlParameter("@nli", SqlDbType.Decimal)
            p2.Value = Nli
            cmd.Parameters.Add(p2)

            Dim p3 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            p3.Direction = ParameterDirection.ReturnValue
            cmd.Parameters.Add(p3)

            Try
                cmd.ExecuteNonQuery()

                BorraLineaKitModelo = 0
                If Not (IsDBNull(cmd.Parameters("@RETURN_VALUE").Value)) Then
                    BorraLineaKitModelo = CType(cmd.Parameters("@RETURN_VALUE").Value, Short)
                End If
            Finally
                cmd.Dispose()
                ' Reached after every execution attempt, so each call to this function leaves no
                ' open connection behind, whatever the outcome.
                Con.Close()
            End Try
        End Function

#End Region

    End Class
End Namespace
