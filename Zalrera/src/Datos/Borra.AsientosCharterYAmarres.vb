Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Namespace Datos

Partial Public Class Borra

#Region "Borrados contabilidad"

    'Contabilidad: Borra Asiento
    Public Function BorraAsiento(ByVal CadenaConexion As String, ByVal Dfecha As Date, ByVal Hfecha As Date, ByVal TipoCuenta As Integer, ByVal AsientoApunte As Integer, ByVal DA As Integer, ByVal HA As Integer) As Integer
        'Definición del objeto conexión
        Dim Conexion As New SqlConnection(CadenaConexion)
        'Abrimos la conexión
        Try
            ' Calls dbo.conta_BorraAsiento with the range Dfecha..Hfecha, the account type,
            ' AsientoApunte and the bounds DA..HA. It returns the procedure's code, or 0 when that
            ' code is NULL.
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch excepcion As SqlException
            MessageBox.Show(excepcion.Message)
            Throw
        End Try
        'Creamos el objeto tipo comando
        Dim Comando As New SqlCommand
        Comando.Connection = Conexion
        ' A StoredProcedure command binds its parameters by name, not position. Every name added
        ' below must match the procedure's own parameter name, but the order they are added in
        ' does not matter.
        Comando.CommandText = "dbo.conta_BorraAsiento"
        Comando.CommandType = CommandType.StoredProcedure

        'Creamos los parámetros Input 
        Dim ParamDFecha As New SqlParameter("@Dfecha", SqlDbType.DateTime)
        ' SQL DateTime cannot hold dates before its minimum year. An unset Date (Date.MinValue)
        ' therefore fails when the command runs; it does not mean "no lower bound".
        ParamDFecha.Value = Dfecha
        Comando.Parameters.Add(ParamDFecha)
        Dim ParamHFecha As New SqlParameter("@Hfecha", SqlDbType.DateTime)
        ParamHFecha.Value = Hfecha
        Comando.Parameters.Add(ParamHFecha)
        Dim ParamTipoCuenta As New SqlParameter("@TipoCuenta", SqlDbType.Int)
        ParamTipoCuenta.Value = TipoCuenta
        Comando.Parameters.Add(ParamTipoCuenta)
        Dim ParamTipoAA As New SqlParameter("@TipoAA", SqlDbType.Int)
        ' The argument is AsientoApunte, but the procedure receives it as @TipoAA.
        ParamTipoAA.Value = AsientoApunte
        Comando.Parameters.Add(ParamTipoAA)
        Dim ParamDA As New SqlParameter("@DA", SqlDbType.Int)
        ParamDA.Value = DA
        Comando.Parameters.Add(ParamDA)
        Dim ParamHA As New SqlParameter("@HA", SqlDbType.Int)
        ParamHA.Value = HA
        Comando.Parameters.Add(ParamHA)

        'Adicionamos el parámetro de tipo Return Value 
        Dim ParamRet As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' SQL Server puts the procedure's RETURN code into a ReturnValue parameter. The lookup
        ' below finds it by the name "@RETURN_VALUE", so both names must change together, or the
        ' indexer throws IndexOutOfRangeException.
        ParamRet.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ParamRet)

        'Ejecutamos el Stored Procedure 
        Try
            Comando.ExecuteNonQuery()

            'Recuperamos el valor del parámetro Return Value
            BorraAsiento = 0
            ' A NULL return value comes back as 0, so callers cannot tell it apart from a procedure
            ' that returned 0.
            If Not IsDBNull(Comando.Parameters("@RETURN_VALUE").Value) Then
                ' The procedure returns an Int, but CShort narrows it to Short. A return code must lie
                ' between -32768 and 32767. A code such as 40000 raises an OverflowException here
                ' instead of being returned.
                BorraAsiento = CShort(Comando.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            'Cerramos la conexión
            Conexion.Close()
            Comando.Dispose()
            Conexion.Dispose()
        End Try

        ' The function name already holds the result, so this Return gives back the same value.
        Return BorraAsiento
    End Function

#End Region

#Region "Borrados Gestión"

    ''' <summary>
    ''' Calls dbo.gestion_BorraEtiqueta with no input at all, so which rows go is decided entirely
    ''' inside the procedure. It returns the procedure's code, or 0 when NULL.
    ''' </summary>
    Public Function BorraEtiqueta(ByVal CadenaConexion As String) As Integer

        'creamos la conexión, el comando y ejecutamos.

        'Definición del objeto conexión
        Dim Conexion As New SqlConnection(CadenaConexion)

        'Abrimos la conexión
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch excepcion As SqlException
            MessageBox.Show(excepcion.Message)
            Throw
        End Try

        'Creamos el objeto tipo comando
        Dim Comando As New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_BorraEtiqueta"
        Comando.CommandType = CommandType.StoredProcedure

        'Adicionamos el parámetro de tipo Return Value 
        Dim ParamRet As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamRet.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ParamRet)

        'Ejecutamos el Stored Procedure 
        Try
            Comando.ExecuteNonQuery()

            'Recuperamos el valor del parámetro Return Value
            BorraEtiqueta = 0
            If Not IsDBNull(Comando.Parameters("@RETURN_VALUE").Value) Then
                BorraEtiqueta = CShort(Comando.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            'Cerramos la conexión
            Conexion.Close()
            Comando.Dispose()
            Conexion.Dispose()
        End Try

        Return BorraEtiqueta

    End Function

    Public Function BorraEmbarcacion(ByVal CadenaConexion As String, ByVal Registro As Integer) As Integer

        'creamos la conexión, el comando y ejecutamos.

        'Definición del objeto conexión
        Dim Conexion As New SqlConnection(CadenaConexion)

        'Abrimos la conexión
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch excepcion As SqlException
            MessageBox.Show(excepcion.Message)
            Throw
        End Try

        'Creamos el objeto tipo comando
        Dim Comando As New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_BorraEmbarcacion"
        Comando.CommandType = CommandType.StoredProcedure

        'Creamos los parámetros Input 
        Dim ParamRegistro As New SqlParameter("@idcodigo", SqlDbType.Int)
        ParamRegistro.Value = Registro
        Comando.Parameters.Add(ParamRegistro)

        'Adicionamos el parámetro de tipo Return Value 
        Dim ParamRet As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamRet.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ParamRet)

        'Ejecutamos el Stored Procedure 
        Try
            Comando.ExecuteNonQuery()

            'Recuperamos el valor del parámetro Return Value
            BorraEmbarcacion = 0
            If Not IsDBNull(Comando.Parameters("@RETURN_VALUE").Value) Then
                BorraEmbarcacion = CShort(Comando.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            'Cerramos la conexión
            Conexion.Close()
            Comando.Dispose()
            Conexion.Dispose()
        End Try

        Return BorraEmbarcacion

    End Function

    Public Function BorraTarifaCharter(ByVal CadenaConexion As String, ByVal Registro As Integer) As Integer

        'creamos la conexión, el comando y ejecutamos.

        'Definición del objeto conexión
        Dim Conexion As New SqlConnection(CadenaConexion)

        'Abrimos la conexión
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch excepcion As SqlException
            MessageBox.Show(excepcion.Message)
            Throw
        End Try

        'Creamos el objeto tipo comando
        Dim Comando As New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_BorraTarifaCharter"
        Comando.CommandType = CommandType.StoredProcedure

        'Creamos los parámetros Input 
        Dim ParamEjercicio As New SqlParameter("@ejercicio", SqlDbType.Int)
        ' The value is Registro, sent under the name @ejercicio.
        ParamEjercicio.Value = Registro
        Comando.Parameters.Add(ParamEjercicio)

        'Adicionamos el parámetro de tipo Return Value 
        Dim ParamRet As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamRet.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ParamRet)

        'Ejecutamos el Stored Procedure 
        Try
            Comando.ExecuteNonQuery()

            'Recuperamos el valor del parámetro Return Value
            BorraTarifaCharter = 0
            If Not IsDBNull(Comando.Parameters("@RETURN_VALUE").Value) Then
                BorraTarifaCharter = CShort(Comando.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            'Cerramos la conexión
            Conexion.Close()
            Comando.Dispose()
            Conexion.Dispose()
        End Try

        Return BorraTarifaCharter

    End Function

    Public Function BorraDiasCharter(ByVal CadenaConexion As String, ByVal Ejercicio As Integer) As Integer

        'creamos la conexión, el comando y ejecutamos.

        'Definición del objeto conexión
        Dim Conexion As New SqlConnection(CadenaConexion)

        'Abrimos la conexión
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch excepcion As SqlException
            MessageBox.Show(excepcion.Message)
            Throw
        End Try

        'Creamos el objeto tipo comando
        Dim Comando As New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_BorraDiasCharter"
        Comando.CommandType = CommandType.StoredProcedure

        'Creamos los parámetros Input 
        Dim ParamEjercicio As New SqlParameter("@ejercicio", SqlDbType.Int)
        ParamEjercicio.Value = Ejercicio
        Comando.Parameters.Add(ParamEjercicio)

        'Adicionamos el parámetro de tipo Return Value 
        Dim ParamRet As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamRet.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ParamRet)

        'Ejecutamos el Stored Procedure 
        Try
            Comando.ExecuteNonQuery()

            'Recuperamos el valor del parámetro Return Value
            BorraDiasCharter = 0
            If Not IsDBNull(Comando.Parameters("@RETURN_VALUE").Value) Then
                BorraDiasCharter = CShort(Comando.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            'Cerramos la conexión
            Conexion.Close()
            Comando.Dispose()
            Conexion.Dispose()
        End Try

        Return BorraDiasCharter

    End Function

    Public Function BorraBooking(ByVal CadenaConexion As String, ByVal Registro As Integer) As Integer

        'creamos la conexión, el comando y ejecutamos.

        'Definición del objeto conexión
        Dim Conexion As New SqlConnection(CadenaConexion)

        'Abrimos la conexión
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch excepcion As SqlException
            MessageBox.Show(excepcion.Message)
            Throw
        End Try

        'Creamos el objeto tipo comando
        Dim Comando As New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_BorraBooking"
        Comando.CommandType = CommandType.StoredProcedure

        'Creamos los parámetros Input 
        Dim ParamRegistro As New SqlParameter("@reserva", SqlDbType.Int)
        ParamRegistro.Value = Registro
        Comando.Parameters.Add(ParamRegistro)

        'Adicionamos el parámetro de tipo Return Value 
        Dim ParamRet As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamRet.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ParamRet)

        'Ejecutamos el Stored Procedure 
        Try
            Comando.ExecuteNonQuery()

            'Recuperamos el valor del parámetro Return Value
            BorraBooking = 0
            If Not IsDBNull(Comando.Parameters("@RETURN_VALUE").Value) Then
                BorraBooking = CShort(Comando.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            'Cerramos la conexión
            Conexion.Close()
            Comando.Dispose()
            Conexion.Dispose()
        End Try

        Return BorraBooking

    End Function

    Public Function BorraVentasMes(ByVal CadenaConexion As String, ByVal Ejercicio As Integer) As Integer

        'creamos la conexión, el comando y ejecutamos.

        'Definición del objeto conexión
        Dim Conexion As New SqlConnection(CadenaConexion)

        'Abrimos la conexión
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch excepcion As SqlException
            MessageBox.Show(excepcion.Message)
            Throw
        End Try

        'Creamos el objeto tipo comando
        Dim Comando As New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_BorraVentasMes"
        Comando.CommandType = CommandType.StoredProcedure

        'Creamos los parámetros Input 
        Dim ParamRegistro As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ParamRegistro.Value = Ejercicio
        Comando.Parameters.Add(ParamRegistro)

        'Adicionamos el parámetro de tipo Return Value 
        Dim ParamRet As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamRet.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ParamRet)

        'Ejecutamos el Stored Procedure 
        Try
            Comando.ExecuteNonQuery()

            'Recuperamos el valor del parámetro Return Value
            BorraVentasMes = 0
            If Not IsDBNull(Comando.Parameters("@RETURN_VALUE").Value) Then
                BorraVentasMes = CShort(Comando.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            'Cerramos la conexión
            Conexion.Close()
            Comando.Dispose()
            Conexion.Dispose()
        End Try

        Return BorraVentasMes

    End Function

    Public Function BorraTipoAmarre(ByVal CadenaConexion As String, ByVal Registro As Integer) As Integer

        'creamos la conexión, el comando y ejecutamos.

        'Definición del objeto conexión
        Dim Conexion As New SqlConnection(CadenaConexion)

        'Abrimos la conexión
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch excepcion As SqlException
            MessageBox.Show(excepcion.Message)
            Throw
        End Try

        'Creamos el objeto tipo comando
        Dim Comando As New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_BorraTipoAmarre"
        Comando.CommandType = CommandType.StoredProcedure

        'Creamos los parámetros Input 
        Dim ParamRegistro As New SqlParameter("@Registro", SqlDbType.Int)
        ParamRegistro.Value = Registro
        Comando.Parameters.Add(ParamRegistro)

        'Adicionamos el parámetro de tipo Return Value 
        Dim ParamRet As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamRet.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ParamRet)

        'Ejecutamos el Stored Procedure 
        Try
            Comando.ExecuteNonQuery()

            'Recuperamos el valor del parámetro Return Value
            BorraTipoAmarre = 0
            If Not IsDBNull(Comando.Parameters("@RETURN_VALUE").Value) Then
                BorraTipoAmarre = CShort(Comando.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            'Cerramos la conexión
            Conexion.Close()
            Comando.Dispose()
            Conexion.Dispose()
        End Try

        Return BorraTipoAmarre

    End Function

    Public Function BorraDiasAmarre(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal TipoAmarre As Integer) As Integer

        'creamos la conexión, el comando y ejecutamos.

        'Definición del objeto conexión
        Dim Conexion As New SqlConnection(CadenaConexion)

        'Abrimos la conexión
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch excepcion As SqlException
            MessageBox.Show(excepcion.Message)
            Throw
        End Try

        'Creamos el objeto tipo comando
        Dim Comando As New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_BorraDiasAmarre"
        Comando.CommandType = CommandType.StoredProcedure

        'Creamos los parámetros Input 
        Dim ParamEjercicio As New SqlParameter("@ejercicio", SqlDbType.Int)
        ParamEjercicio.Value = Ejercicio
        Comando.Parameters.Add(ParamEjercicio)

        ' The variable is called ParamTarifa, but it carries TipoAmarre under the name
        ' @TipoAmarre.
        Dim ParamTarifa As New SqlParameter("@TipoAmarre", SqlDbType.Int)
        ParamTarifa.Value = TipoAmarre
        Comando.Parameters.Add(ParamTarifa)

        'Adicionamos el parámetro de tipo Return Value 
        Dim ParamRet As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamRet.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ParamRet)

        'Ejecutamos el Stored Procedure 
        Try
            Comando.ExecuteNonQuery()

            'Recuperamos el valor del parámetro Return Value
            BorraDiasAmarre = 0
            If Not IsDBNull(Comando.Parameters("@RETURN_VALUE").Value) Then
                BorraDiasAmarre = CShort(Comando.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            'Cerramos la conexión
            Conexion.Close()
            Comando.Dispose()
            Conexion.Dispose()
        End Try

        Return BorraDiasAmarre

    End Function

    Public Function BorraReservaAmarre(ByVal CadenaConexion As String, ByVal Registro As Integer) As Integer

        'creamos la conexión, el comando y ejecutamos.

        'Definición del objeto conexión
        Dim Conexion As New SqlConnection(CadenaConexion)

        'Abrimos la conexión
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch excepcion As SqlException
            MessageBox.Show(excepcion.Message)
            Throw
        End Try

        'Creamos el objeto tipo comando
        Dim Comando As New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_BorraReservaAmarre"
        Comando.CommandType = CommandType.StoredProcedure

        'Creamos los parámetros Input 
        Dim ParamRegistro As New SqlParameter("@reserva", SqlDbType.Int)
        ParamRegistro.Value = Registro
        Comando.Parameters.Add(ParamRegistro)

        'Adicionamos el parámetro de tipo Return Value 
        Dim ParamRet As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamRet.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ParamRet)

        'Ejecutamos el Stored Procedure 
        Try
            Comando.ExecuteNonQuery()

            'Recuperamos el valor del parámetro Return Value
            BorraReservaAmarre = 0
            If Not IsDBNull(Comando.Parameters("@RETURN_VALUE").Value) Then
                BorraReservaAmarre = CShort(Comando.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            'Cerramos la conexión
            Conexion.Close()
            Comando.Dispose()
            Conexion.Dispose()
        End Try

        Return BorraReservaAmarre

    End Function

    ''' <summary>
    ''' Calls dbo.gestion_BorraLineaFacturaCompra. A line is picked by the five values Ejercicio,
    ''' Centro, Serie, Numero and Linea, all sent together. It returns the procedure's code, or 0
    ''' when NULL.
    ''' </summary>
    Public Function BorraLineaFacturaCompra(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Linea As Integer) As Integer

        'creamos la conexión, el comando y ejecutamos.

        'Definición del objeto conexión
        Dim Conexion As New SqlConnection(CadenaConexion)

        'Abrimos la conexión
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch excepcion As SqlException
            MessageBox.Show(excepcion.Message)
            Throw
        End Try

        'Creamos el objeto tipo comando
        Dim Comando As New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_BorraLineaFacturaCompra"
        Comando.CommandType = CommandType.StoredProcedure

        'Creamos los parámetros Input 
        Dim ParamParticipante As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ParamParticipante.Value = Ejercicio
        Comando.Parameters.Add(ParamParticipante)

        Dim ParamCentro As New SqlParameter("@Idcentro", SqlDbType.Int)
        ParamCentro.Value = Centro
        Comando.Parameters.Add(ParamCentro)

        Dim ParamSerie As New SqlParameter("@Serie", SqlDbType.Char)
        ' With no Size set, the Char length is taken from the string's length. If Serie is
        ' Nothing, no value is sent and the parameter counts as not supplied; NULL would need
        ' DBNull.Value.
        ParamSerie.Value = Serie
        Comando.Parameters.Add(ParamSerie)

        ' Numero and Linea are Integers sent as Decimal. No precision or scale is set, so
        ' SqlClient takes them from the value, and a whole number arrives with scale 0.
        Dim ParamNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        ParamNumero.Value = Numero
        Comando.Parameters.Add(ParamNumero)

        Dim ParamLinea As New SqlParameter("@Nli", SqlDbType.Decimal)
        ParamLinea.Value = Linea
        Comando.Parameters.Add(ParamLinea)

        'Adicionamos el parámetro de tipo Return Value 
        Dim ParamRet As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamRet.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ParamRet)

        'Ejecutamos el Stored Procedure 
        Try
            Comando.ExecuteNonQuery()

            'Recuperamos el valor del parámetro Return Value
            BorraLineaFacturaCompra = 0
            If Not IsDBNull(Comando.Parameters("@RETURN_VALUE").Value) Then
                BorraLineaFacturaCompra = CShort(Comando.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            'Cerramos la conexión
            Conexion.Close()
            Comando.Dispose()
            Conexion.Dispose()
        End Try

        Return BorraLineaFacturaCompra

    End Function

    Public Function BorraTransferencia(ByVal CadenaConexion As String, ByVal Codigo As Integer) As Integer

        'creamos la conexión, el comando y ejecutamos.

        'Definición del objeto conexión
        Dim Conexion As New SqlConnection(CadenaConexion)

        'Abrimos la conexión
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch excepcion As SqlException
            MessageBox.Show(excepcion.Message)
            Throw
        End Try

        'Creamos el objeto tipo comando
        Dim Comando As New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_BorraTransferencia"
        Comando.CommandType = CommandType.StoredProcedure

        'Creamos los parámetros Input 
        Dim ParamCodigo As New SqlParameter("@Codigo", SqlDbType.Int)
        ParamCodigo.Value = Codigo
        Comando.Parameters.Add(ParamCodigo)

        'Adicionamos el parámetro de tipo Return Value 
        Dim ParamRet As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamRet.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ParamRet)

        'Ejecutamos el Stored Procedure 
        Try
            Comando.ExecuteNonQuery()

            'Recuperamos el valor del parámetro Return Value
            BorraTransferencia = 0
            If Not IsDBNull(Comando.Parameters("@RETURN_VALUE").Value) Then
                BorraTransferencia = CShort(Comando.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            'Cerramos la conexión
            Conexion.Close()
            Comando.Dispose()
            Conexion.Dispose()
        End Try

        Return BorraTransferencia

    End Function

    Public Function BorraEstadoDiasCharter(ByVal CadenaConexion As String, ByVal Barco As Integer) As Integer

        'creamos la conexión, el comando y ejecutamos.

        'Definición del objeto conexión
        Dim Conexion As New SqlConnection(CadenaConexion)

        'Abrimos la conexión

        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch excepcion As SqlException
            MessageBox.Show(excepcion.Message)
            Throw
        End Try


        'Creamos el objeto tipo comando
        Dim Comando As New SqlCommand
        Comando.Connection = Conexion
        ' The procedure name is shared with BorraDiasCharter, so a change to that procedure's
        ' parameters affects both methods.
        Comando.CommandText = "dbo.gestion_BorraDiasCharter"
        Comando.CommandType = CommandType.StoredProcedure

        'Creamos los parámetros Input 
        Dim ParamBarco As New SqlParameter("@Barco", SqlDbType.Int)
        ParamBarco.Value = Barco
        Comando.Parameters.Add(ParamBarco)

        'Adicionamos el parámetro de tipo Return Value 
        Dim ParamRet As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamRet.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ParamRet)

        'Ejecutamos el Stored Procedure 
        Try
            Comando.ExecuteNonQuery()

            'Recuperamos el valor del parámetro Return Value
            BorraEstadoDiasCharter = 0
            If Not IsDBNull(Comando.Parameters("@RETURN_VALUE").Value) Then
                BorraEstadoDiasCharter = CShort(Comando.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            'Cerramos la conexión
            Conexion.Close()
            Comando.Dispose()
            Conexion.Dispose()
        End Try

        Return BorraEstadoDiasCharter

    End Function

    Public Function BorraPaxCharter(ByVal CadenaConexion As String, ByVal registro As Integer) As Integer

        'creamos la conexión, el comando y ejecutamos.

        'Definición del objeto conexión
        Dim Conexion As New SqlConnection(CadenaConexion)

        'Abrimos la conexión

        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch excepcion As SqlException
            MessageBox.Show(excepcion.Message)
            Throw
        End Try

        'Creamos el objeto tipo comando
        Dim Comando As New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_BorraPaxCharter"
        Comando.CommandType = CommandType.StoredProcedure

        'Creamos los parámetros Input 
        Dim ParamRegistro As New SqlParameter("@Registro", SqlDbType.Int)
        ParamRegistro.Value = registro
        Comando.Parameters.Add(ParamRegistro)

        'Adicionamos el parámetro de tipo Return Value 
        Dim ParamRet As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamRet.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ParamRet)

        'Ejecutamos el Stored Procedure 
        Try
            Comando.ExecuteNonQuery()

            'Recuperamos el valor del parámetro Return Value
            BorraPaxCharter = 0
            If Not IsDBNull(Comando.Parameters("@RETURN_VALUE").Value) Then
                BorraPaxCharter = CShort(Comando.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            'Cerramos la conexión
            Conexion.Close()
            Comando.Dispose()
            Conexion.Dispose()
        End Try

        Return BorraPaxCharter

    End Function

    Public Function BorraDatosSeguridad(ByVal CadenaConexion As String, ByVal registro As Integer) As Integer

        'creamos la conexión, el comando y ejecutamos.

        'Definición del objeto conexión
        Dim Conexion As New SqlConnection(CadenaConexion)

        'Abrimos la conexión

        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch excepcion As SqlException
            MessageBox.Show(excepcion.Message)
            Throw
        End Try

        'Creamos el objeto tipo comando
        Dim Comando As New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_BorraDatosSeguridad"
        Comando.CommandType = CommandType.StoredProcedure

        'Creamos los parámetros Input 
        Dim ParamRegistro As New SqlParameter("@Registro", SqlDbType.Int)
        ParamRegistro.Value = registro
        Comando.Parameters.Add(ParamRegistro)

        'Adicionamos el parámetro de tipo Return Value 
        Dim ParamRet As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamRet.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ParamRet)

        'Ejecutamos el Stored Procedure 
        Try
            Comando.ExecuteNonQuery()

            'Recuperamos el valor del parámetro Return Value
            BorraDatosSeguridad = 0
            If Not IsDBNull(Comando.Parameters("@RETURN_VALUE").Value) Then
                BorraDatosSeguridad = CShort(Comando.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            'Cerramos la conexión
            Conexion.Close()
            Comando.Dispose()
            Conexion.Dispose()
        End Try

        Return BorraDatosSeguridad

    End Function

    Public Function BorraLineaContrato(ByVal CadenaConexion As String, ByVal Numero As Integer, ByVal Linea As Integer) As Integer

        'creamos la conexión, el comando y ejecutamos.

        'Definición del objeto conexión
        Dim Conexion As New SqlConnection(CadenaConexion)

        'Abrimos la conexión

        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch excepcion As SqlException
            MessageBox.Show(excepcion.Message)
            Throw
        End Try

        'Creamos el objeto tipo comando
        Dim Comando As New SqlCommand
        Comando.Connection = Conexion
        Comando.CommandText = "dbo.gestion_BorraLineaContrato"
        Comando.CommandType = CommandType.StoredProcedure

        'Creamos los parámetros Input 
        Dim ParamRegistro As New SqlParameter("@Numero", SqlDbType.Int)
        ParamRegistro.Value = Numero
        Comando.Parameters.Add(ParamRegistro)

        ' Here @Nli is sent as Int, while BorraLineaFacturaCompra sends its @Nli as Decimal.
        Dim ParamLinea As New SqlParameter("@Nli", SqlDbType.Int)
        ParamLinea.Value = Linea
        Comando.Parameters.Add(ParamLinea)

        'Adicionamos el parámetro de tipo Return Value 
        Dim ParamRet As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParamRet.Direction = ParameterDirection.ReturnValue
        Comando.Parameters.Add(ParamRet)

        'Ejecutamos el Stored Procedure 
        Try
            Comando.ExecuteNonQuery()

            'Recuperamos el valor del parámetro Return Value
            BorraLineaContrato = 0
            If Not IsDBNull(Comando.Parameters("@RETURN_VALUE").Value) Then
                BorraLineaContrato = CShort(Comando.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            'Cerramos la conexión
            Conexion.Close()
            Comando.Dispose()
            Conexion.Dispose()
        End Try

        Return BorraLineaContrato

    End Function

#End Region

End Class
End Namespace
