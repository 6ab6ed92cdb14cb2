' Inserts one ticket line by calling the stored procedure dbo.gestion_NuevoTicket2 and returns the
' integer that procedure returns. NuevoTicketL opens its own connection from the given connection
' string, maps each argument to a typed, named parameter, runs the procedure, and reads the
' return-value parameter once execution has finished. The connection is closed and the command
' disposed in every case after the command is built, including when execution fails. Any exception
' is raised again to the caller, so a returned value always comes from a completed call.
Namespace Datos
Partial Public Class Crea


    Function NuevoTicketL(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Idpverde As Integer, ByVal Iva As Integer, ByVal Idalmacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal npaf As String, ByVal Idtalla As Integer, ByVal Idcolor As Integer, ByVal idmodelo As Integer, ByVal Idacabado As Integer, ByVal Idplaca As Integer, ByVal Suplemento As Double, ByVal Idusuario As Integer) As Integer

        ' The connection is created for this call only and is closed in the Finally block below,
        ' so callers pass a connection string rather than an open connection.
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)
        Dim Devolver As Integer
        Try
            ' A failed open is reported through the message box and the exception is then raised
            ' again to the caller, so the command is never built or run.
            If (Conexion.State <> ConnectionState.Open) Then
                Conexion.Open()
            End If
        Catch ex As SqlClient.SqlException
            ' Only SqlException is caught here; any other exception from opening reaches the
            ' caller without the message box.
            System.Windows.Forms.MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim SqlComs As New SqlClient.SqlCommand
        SqlComs.Connection = Conexion
        ' With CommandType.StoredProcedure, SqlClient matches parameters to the procedure by name,
        ' so every name added below must equal a parameter name declared by
        ' dbo.gestion_NuevoTicket2.
        SqlComs.CommandText = "dbo.gestion_NuevoTicket2"
        SqlComs.CommandType = CommandType.StoredProcedure
        'Crear y llenar los parámetros
        Dim Ejercicio1 As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        Ejercicio1.Value = Ejercicio
        SqlComs.Parameters.Add(Ejercicio1)

        Dim Centro1 As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        Centro1.Value = Centro
        SqlComs.Parameters.Add(Centro1)

        ' No Size is set on this Char parameter or the other Char parameters, so SqlClient takes
        ' the length from the string value that is passed.
        Dim Serie1 As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        Serie1.Value = Serie
        SqlComs.Parameters.Add(Serie1)

        ' Integer arguments are sent as Decimal here and in the next two parameters; every Int32
        ' value fits, so no rounding occurs.
        Dim Numero1 As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        Numero1.Value = Numero
        SqlComs.Parameters.Add(Numero1)

        Dim Cliente1 As New SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
        Cliente1.Value = Cliente
        SqlComs.Parameters.Add(Cliente1)

        Dim Nli1 As New SqlClient.SqlParameter("@Nli", SqlDbType.Decimal)
        Nli1.Value = Nli
        SqlComs.Parameters.Add(Nli1)

        Dim Articulo1 As New SqlClient.SqlParameter("@Idarticulo", SqlDbType.Char)
        Articulo1.Value = Articulo
        SqlComs.Parameters.Add(Articulo1)

        Dim Descripcion1 As New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        Descripcion1.Value = Descripcion
        SqlComs.Parameters.Add(Descripcion1)

        Dim Cantidad1 As New SqlClient.SqlParameter("@Cantidad", SqlDbType.Float)
        Cantidad1.Value = Cantidad
        SqlComs.Parameters.Add(Cantidad1)

        ' Precio is a Double but is sent as Money, so the server stores it with four decimal
        ' places; for example, 1.23456 becomes 1.2346.
        Dim Precio1 As New SqlClient.SqlParameter("@Precio", SqlDbType.Money)
        Precio1.Value = Precio
        SqlComs.Parameters.Add(Precio1)

        Dim Dto1 As New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
        Dto1.Value = Dto
        SqlComs.Parameters.Add(Dto1)

        Dim Dtolinea1 As New SqlClient.SqlParameter("@Dtolinea", SqlDbType.Float)
        Dtolinea1.Value = Dtolinea
        SqlComs.Parameters.Add(Dtolinea1)

        Dim Comision11 As New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
        Comision11.Value = Comision1
        SqlComs.Parameters.Add(Comision11)

        Dim Comision21 As New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
        Comision21.Value = Comision2
        SqlComs.Parameters.Add(Comision21)

        Dim Idpverde1 As New SqlClient.SqlParameter("@Idpverde", SqlDbType.Int)
        Idpverde1.Value = Idpverde
        SqlComs.Parameters.Add(Idpverde1)

        Dim Iva1 As New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        Iva1.Value = Iva
        SqlComs.Parameters.Add(Iva1)

        Dim Idalmacen1 As New SqlClient.SqlParameter("@Idalmacen", SqlDbType.Int)
        Idalmacen1.Value = Idalmacen
        SqlComs.Parameters.Add(Idalmacen1)

        Dim Dtokilo1 As New SqlClient.SqlParameter("@Dtokilo", SqlDbType.Float)
        Dtokilo1.Value = Dtokilo
        SqlComs.Parameters.Add(Dtokilo1)

        ' Dtoeuros and the two Comisioneuros values are Money as well, while percentage-style
        ' discounts such as Dto and Dtolinea stay Float.
        Dim Dtoeuros1 As New SqlClient.SqlParameter("@Dtoeuros", SqlDbType.Money)
        Dtoeuros1.Value = Dtoeuros
        SqlComs.Parameters.Add(Dtoeuros1)

        'Comisioneuros
        Dim Comisioneuros11 As New SqlClient.SqlParameter("@Comisioneuros1", SqlDbType.Money)
        Comisioneuros11.Value = Comisioneuros1
        SqlComs.Parameters.Add(Comisioneuros11)

        Dim Comisioneuros21 As New SqlClient.SqlParameter("@Comisioneuros2", SqlDbType.Money)
        Comisioneuros21.Value = Comisioneuros2
        SqlComs.Parameters.Add(Comisioneuros21)

        'Canservida
        Dim Canservida1 As New SqlClient.SqlParameter("@Canservida", SqlDbType.Float)
        Canservida1.Value = Canservida
        SqlComs.Parameters.Add(Canservida1)

        ' A Boolean argument maps directly to Bit: True is sent as 1 and False as 0.
        Dim Lineacompleta1 As New SqlClient.SqlParameter("@Lineacompleta", SqlDbType.Bit)
        Lineacompleta1.Value = Lineacompleta
        SqlComs.Parameters.Add(Lineacompleta1)

        'Cajas
        Dim Cajas1 As New SqlClient.SqlParameter("@Cajas", SqlDbType.Int)
        Cajas1.Value = Cajas
        SqlComs.Parameters.Add(Cajas1)

        Dim Largo1 As New SqlClient.SqlParameter("@Largo", SqlDbType.Float)
        Largo1.Value = Largo
        SqlComs.Parameters.Add(Largo1)

        Dim Ancho1 As New SqlClient.SqlParameter("@Ancho", SqlDbType.Float)
        Ancho1.Value = Ancho
        SqlComs.Parameters.Add(Ancho1)

        Dim Alto1 As New SqlClient.SqlParameter("@Alto", SqlDbType.Float)
        Alto1.Value = Alto
        SqlComs.Parameters.Add(Alto1)

        Dim Nserie1 As New SqlClient.SqlParameter("@Nserie", SqlDbType.Char)
        Nserie1.Value = Nserie
        SqlComs.Parameters.Add(Nserie1)

        Dim npaf1 As New SqlClient.SqlParameter("@npaf", SqlDbType.Char)
        npaf1.Value = npaf
        SqlComs.Parameters.Add(npaf1)

        Dim Idtalla1 As New SqlClient.SqlParameter("@Idtalla", SqlDbType.Int)
        Idtalla1.Value = Idtalla
        SqlComs.Parameters.Add(Idtalla1)
        Dim Idcolor1 As New SqlClient.SqlParameter("@Idcolor", SqlDbType.Int)
        Idcolor1.Value = Idcolor
        SqlComs.Parameters.Add(Idcolor1)
        Dim Idmodelo1 As New SqlClient.SqlParameter("@Idmodelo", SqlDbType.Int)
        Idmodelo1.Value = idmodelo
        SqlComs.Parameters.Add(Idmodelo1)
        Dim Idacabado1 As New SqlClient.SqlParameter("@Idacabado", SqlDbType.Int)
        Idacabado1.Value = Idacabado
        SqlComs.Parameters.Add(Idacabado1)
        Dim Idplaca1 As New SqlClient.SqlParameter("@Idplaca", SqlDbType.Int)
        Idplaca1.Value = Idplaca
        SqlComs.Parameters.Add(Idplaca1)
        Dim Suplemento1 As New SqlClient.SqlParameter("@Suplemento", SqlDbType.Float)
        Suplemento1.Value = Suplemento
        SqlComs.Parameters.Add(Suplemento1)

        Dim Idusuario1 As New SqlClient.SqlParameter("@Idusuario", SqlDbType.Int)
        Idusuario1.Value = Idusuario
        SqlComs.Parameters.Add(Idusuario1)

        ' A ReturnValue parameter captures the integer from the procedure's RETURN statement; its
        ' Value is only filled in after ExecuteNonQuery completes.
        Dim RetVal As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RetVal.Direction = ParameterDirection.ReturnValue
        SqlComs.Parameters.Add(RetVal)

        'Ejecuto el comando
        Try
            ' ExecuteNonQuery runs the procedure; an error raised on the server surfaces here as
            ' an exception, and the Finally block still runs before it propagates.
            SqlComs.ExecuteNonQuery()

            ' CShort narrows the value to Short before it widens back to Integer. For example, if
            ' the procedure returns 57, the function returns 57. A value outside -32768 to 32767
            ' raises OverflowException, and a DBNull value raises InvalidCastException; both
            ' propagate after the Finally block runs.
            Devolver = CShort(SqlComs.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' Closing in Finally releases the connection whether or not execution or the
            ' conversion succeeded.
            Conexion.Close()
            SqlComs.Dispose()
        End Try
        ' This line is reached only when execution and conversion both succeed, so Devolver always
        ' holds the procedure's return value at this point.
        Return Devolver

    End Function

End Class
End Namespace
