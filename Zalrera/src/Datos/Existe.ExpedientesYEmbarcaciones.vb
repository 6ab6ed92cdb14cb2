' Wraps a set of SQL Server stored procedures, each behind one function that takes a connection
' string and returns a single value: an amount, a number, an identifier or a name. Every function
' follows the same order. It builds a new SqlConnection from Cadena and opens it, showing any
' SqlException in a MessageBox and rethrowing it. It then adds typed parameters, runs
' ExecuteNonQuery, closes the connection in a Finally and reads the result from an output or
' return-value parameter. No connection or state is shared between calls, so the functions can be
' called in any order. Errors raised while the command runs are not caught here and reach the
' caller after the connection is closed.
Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Existe
    Public Function LeeImporteIVAIVAS(ByVal Cadena As String, ByVal DFecha As Date, ByVal HFecha As Date, ByVal Tipo As Integer) As Double
        Dim cn As New SqlConnection(Cadena)
        Try
            ' The connection was created on the line above, so it is always closed at this point
            ' and Open runs on every call.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            ' Only failures while opening are shown to the user. Throw rethrows the same
            ' exception, so the caller still receives it and nothing below runs.
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cm As New SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_ImporteIVAIVAS"
        cm.CommandType = CommandType.StoredProcedure

        ' DFecha and HFecha are passed as full DateTime values with their time parts; nothing here
        ' trims them to whole days.
        Dim dFecha_ As New SqlParameter("@DFecha", SqlDbType.DateTime)
        dFecha_.Value = DFecha
        cm.Parameters.Add(dFecha_)

        Dim hFecha_ As New SqlParameter("@HFecha", SqlDbType.DateTime)
        hFecha_.Value = HFecha
        cm.Parameters.Add(hFecha_)

        Dim tipo_ As New SqlParameter("@tipo", SqlDbType.Int)
        tipo_.Value = Tipo
        cm.Parameters.Add(tipo_)

        ' @Importe is sent in as 0 and read back after execution. InputOutput means the procedure
        ' receives that starting value as well as returning one.
        Dim dato As New SqlParameter("@Importe", SqlDbType.Money)
        dato.Value = 0
        dato.Direction = ParameterDirection.InputOutput
        cm.Parameters.Add(dato)

        ' The procedure's return code is captured here, but this function never reads it; only
        ' @Importe decides the result.
        Dim returnValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        returnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(returnValue)
        Dim res As Double = 0.0
        Try
            cm.ExecuteNonQuery()

            ' A NULL amount arrives as DBNull. Skipping it keeps res at 0.0 instead of letting
            ' CDbl throw InvalidCastException.
            If Not IsDBNull(cm.Parameters("@Importe").Value) Then
                res = CDbl(cm.Parameters("@Importe").Value)
            End If
        Finally
            ' Close runs whether or not the command throws, so a failed call does not leave the
            ' connection open; the exception still propagates.
            cn.Close()
        End Try

        Return res
    End Function
    ''' <summary>
    ''' Returns the integer return value of gestion_UltimoExpediente for the key made of Ejercicio,
    ''' Centro, Serie and Numero.
    ''' </summary>
    Public Function UltimoExpediente(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cm As New SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_UltimoExpediente"
        cm.CommandType = CommandType.StoredProcedure

        Dim Ejercicio_ As New SqlParameter("@Ejercicio", SqlDbType.Int)
        Ejercicio_.Value = Ejercicio
        cm.Parameters.Add(Ejercicio_)

        Dim Centro_ As New SqlParameter("@Centro", SqlDbType.Int)
        Centro_.Value = Centro
        cm.Parameters.Add(Centro_)

        ' A Char parameter with no Size set takes its length from the string passed in, so Serie
        ' is sent exactly as given; for example, "A" is sent as one character.
        Dim Serie_ As New SqlParameter("@Serie", SqlDbType.Char)
        Serie_.Value = Serie
        cm.Parameters.Add(Serie_)

        ' Numero is an Integer but is sent as Decimal; that conversion is exact for every Integer
        ' value.
        Dim Numero_ As New SqlParameter("@Numero", SqlDbType.Decimal)
        Numero_.Value = Numero
        cm.Parameters.Add(Numero_)

        Dim returnValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        returnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(returnValue)
        ' res is assigned only after ExecuteNonQuery succeeds. If the command throws, the function
        ' leaves through the Finally and never reaches Return.
        Dim res As Integer
        Try
            cm.ExecuteNonQuery()
            ' The return value is read as Decimal and converted with CInt, so the whole Int range
            ' of numbers is returned.
            res = CInt(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            cn.Close()
        End Try

        Return res
    End Function
    ''' <summary>
    ''' Takes the same key as UltimoExpediente but calls gestion_LeeDocumentoExpediente and narrows
    ''' the result through Short.
    ''' </summary>
    Public Function LeeDocumentoExpediente(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cm As New SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_LeeDocumentoExpediente"
        cm.CommandType = CommandType.StoredProcedure

        Dim Ejercicio_ As New SqlParameter("@Ejercicio", SqlDbType.Int)
        Ejercicio_.Value = Ejercicio
        cm.Parameters.Add(Ejercicio_)

        Dim Centro_ As New SqlParameter("@Centro", SqlDbType.Int)
        Centro_.Value = Centro
        cm.Parameters.Add(Centro_)

        Dim Serie_ As New SqlParameter("@Serie", SqlDbType.Char)
        Serie_.Value = Serie
        cm.Parameters.Add(Serie_)

        Dim Numero_ As New SqlParameter("@Numero", SqlDbType.Decimal)
        Numero_.Value = Numero
        cm.Parameters.Add(Numero_)

        Dim returnValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        returnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(returnValue)
        ' res is an Integer filled from CShort below. A value such as 12 widens back to 12, while
        ' a value outside the Short range makes CShort throw OverflowException after the command
        ' has run; the Finally still closes the connection.
        Dim res As Integer
        Try
            cm.ExecuteNonQuery()
            ' CShort limits the result to -32768 to 32767.
            res = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            cn.Close()
        End Try

        Return res
    End Function

    Public Function NombreCasco(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cm As New SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_LeeNombreCasco"
        cm.CommandType = CommandType.StoredProcedure

        Dim Codigo_ As New SqlParameter("@Codigo", SqlDbType.Int)
        Codigo_.Value = Codigo
        cm.Parameters.Add(Codigo_)

        ' With no Size set, SqlClient sizes the parameter from its value, so the 255 spaces give
        ' @Nombre a length of 255 characters, which is also the room available for the name sent
        ' back.
        Dim Nombre As New SqlParameter("@Nombre", SqlDbType.NVarChar)
        Nombre.Value = Space(255)
        ' Because the parameter is InputOutput, the procedure receives the spaces as input; if it
        ' never assigns @Nombre, the caller gets the 255 spaces back rather than an empty string.
        Nombre.Direction = ParameterDirection.InputOutput
        cm.Parameters.Add(Nombre)

        Try
            cm.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        ' The output value is read after Close. SqlClient fills output parameters when
        ' ExecuteNonQuery returns, so the value remains available on the closed connection.
        If IsDBNull(cm.Parameters("@Nombre").Value) Then
            Return ""
        Else
            ' Value is an Object, and returning it as the String result relies on an implicit
            ' conversion, which compiles only with Option Strict off.
            Return cm.Parameters("@Nombre").Value
        End If
    End Function

    ''' <summary>
    ''' Follows the same pattern as NombreCasco against gestion_LeeNombreCombustible: an Int code
    ''' goes in and an NVarChar name of up to 255 characters comes out, with "" for NULL.
    ''' </summary>
    Public Function NombreCombustible(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cm As New SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_LeeNombreCombustible"
        cm.CommandType = CommandType.StoredProcedure

        Dim Codigo_ As New SqlParameter("@Codigo", SqlDbType.Int)
        Codigo_.Value = Codigo
        cm.Parameters.Add(Codigo_)

        Dim Nombre As New SqlParameter("@Nombre", SqlDbType.NVarChar)
        Nombre.Value = Space(255)
        Nombre.Direction = ParameterDirection.InputOutput
        cm.Parameters.Add(Nombre)

        Try
            cm.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        ' NULL is the only case mapped to ""; a name made of blanks is returned unchanged.
        If IsDBNull(cm.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return cm.Parameters("@Nombre").Value
        End If
    End Function

    ''' <summary>
    ''' Resolves a code to its name through gestion_LeeNombreUso, with the same 255-character output
    ''' buffer and the same NULL-to-"" rule as the other name lookups.
    ''' </summary>
    Public Function NombreUso(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cm As New SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_LeeNombreUso"
        cm.CommandType = CommandType.StoredProcedure

        Dim Codigo_ As New SqlParameter("@Codigo", SqlDbType.Int)
        Codigo_.Value = Codigo
        cm.Parameters.Add(Codigo_)

        Dim Nombre As New SqlParameter("@Nombre", SqlDbType.NVarChar)
        Nombre.Value = Space(255)
        Nombre.Direction = ParameterDirection.InputOutput
        cm.Parameters.Add(Nombre)

        Try
            cm.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        If IsDBNull(cm.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return cm.Parameters("@Nombre").Value
        End If
    End Function

    ''' <summary>
    ''' Resolves a code to its name through gestion_LeeNombreTipoMotor; errors while the command
    ''' runs are not shown in a MessageBox, unlike errors while opening.
    ''' </summary>
    Public Function NombreTipoMotor(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cm As New SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_LeeNombreTipoMotor"
        cm.CommandType = CommandType.StoredProcedure

        Dim Codigo_ As New SqlParameter("@Codigo", SqlDbType.Int)
        Codigo_.Value = Codigo
        cm.Parameters.Add(Codigo_)

        Dim Nombre As New SqlParameter("@Nombre", SqlDbType.NVarChar)
        Nombre.Value = Space(255)
        Nombre.Direction = ParameterDirection.InputOutput
        cm.Parameters.Add(Nombre)

        Try
            cm.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        If IsDBNull(cm.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return cm.Parameters("@Nombre").Value
        End If
    End Function

    ''' <summary>
    ''' Resolves a code to its name through gestion_LeeNombreLista, following the same open,
    ''' execute, close and read order as the other name lookups.
    ''' </summary>
    Public Function NombreLista(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cm As New SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_LeeNombreLista"
        cm.CommandType = CommandType.StoredProcedure

        Dim Codigo_ As New SqlParameter("@Codigo", SqlDbType.Int)
        Codigo_.Value = Codigo
        cm.Parameters.Add(Codigo_)

        Dim Nombre As New SqlParameter("@Nombre", SqlDbType.NVarChar)
        Nombre.Value = Space(255)
        Nombre.Direction = ParameterDirection.InputOutput
        cm.Parameters.Add(Nombre)

        Try
            cm.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        If IsDBNull(cm.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return cm.Parameters("@Nombre").Value
        End If
    End Function

    ''' <summary>
    ''' Gives the name for a code. LeeIdTitulacion, at the end of this class, goes the other way,
    ''' from a name to an identifier, but through a different procedure.
    ''' </summary>
    Public Function NombreTitulo(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cm As New SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_LeeNombreTitulo"
        cm.CommandType = CommandType.StoredProcedure

        Dim Codigo_ As New SqlParameter("@Codigo", SqlDbType.Int)
        Codigo_.Value = Codigo
        cm.Parameters.Add(Codigo_)

        Dim Nombre As New SqlParameter("@Nombre", SqlDbType.NVarChar)
        Nombre.Value = Space(255)
        Nombre.Direction = ParameterDirection.InputOutput
        cm.Parameters.Add(Nombre)

        Try
            cm.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        If IsDBNull(cm.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return cm.Parameters("@Nombre").Value
        End If
    End Function

    ''' <summary>
    ''' Returns the integer return value of gestion_UltimoMatriculacion for the key made of
    ''' Ejercicio, Centro, Serie and Numero. Parameters and conversion match UltimoExpediente.
    ''' </summary>
    Public Function UltimoMatriculacion(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cm As New SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_UltimoMatriculacion"
        cm.CommandType = CommandType.StoredProcedure

        Dim Ejercicio_ As New SqlParameter("@Ejercicio", SqlDbType.Int)
        Ejercicio_.Value = Ejercicio
        cm.Parameters.Add(Ejercicio_)

        Dim Centro_ As New SqlParameter("@Centro", SqlDbType.Int)
        Centro_.Value = Centro
        cm.Parameters.Add(Centro_)

        Dim Serie_ As New SqlParameter("@Serie", SqlDbType.Char)
        Serie_.Value = Serie
        cm.Parameters.Add(Serie_)

        ' As in the other keyed lookups, the Integer Numero travels as Decimal and Serie as Char
        ' sized to its own length.
        Dim Numero_ As New SqlParameter("@Numero", SqlDbType.Decimal)
        Numero_.Value = Numero
        cm.Parameters.Add(Numero_)


        Dim returnValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        returnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(returnValue)
        Dim res As Integer
        Try
            cm.ExecuteNonQuery()
            ' CInt keeps the whole Int range of the result, as in UltimoExpediente.
            res = CInt(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            cn.Close()
        End Try

        Return res
    End Function

    ''' <summary>
    ''' Takes the same key as UltimoMatriculacion. The result passes through CShort, so only values
    ''' from -32768 to 32767 come back; any other value raises OverflowException.
    ''' </summary>
    Public Function LeeDocumentoMatriculacion(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim cn As New SqlConnection(Cadena)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cm As New SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_LeeDocumentoMatriculacion"
        cm.CommandType = CommandType.StoredProcedure

        Dim Ejercicio_ As New SqlParameter("@Ejercicio", SqlDbType.Int)
        Ejercicio_.Value = Ejercicio
        cm.Parameters.Add(Ejercicio_)

        Dim Centro_ As New SqlParameter("@Centro", SqlDbType.Int)
        Centro_.Value = Centro
        cm.Parameters.Add(Centro_)

        Dim Serie_ As New SqlParameter("@Serie", SqlDbType.Char)
        Serie_.Value = Serie
        cm.Parameters.Add(Serie_)

        Dim Numero_ As New SqlParameter("@Numero", SqlDbType.Decimal)
        Numero_.Value = Numero
        cm.Parameters.Add(Numero_)


        Dim returnValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        returnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(returnValue)
        Dim res As Integer
        Try
            cm.ExecuteNonQuery()
            ' The Short result widens to Integer on assignment without changing its value; for
            ' example, -5 stays -5.
            res = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            cn.Close()
        End Try

        Return res
    End Function

    ''' <summary>
    ''' Resolves a code to its name through gestion_LeeNombreEmbarcacion, returning "" for NULL and
    ''' otherwise whatever the procedure put in the 255-character buffer.
    ''' </summary>
    Public Function NombreEmbarcacion(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cm As New SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_LeeNombreEmbarcacion"
        cm.CommandType = CommandType.StoredProcedure

        Dim Codigo_ As New SqlParameter("@Codigo", SqlDbType.Int)
        Codigo_.Value = Codigo
        cm.Parameters.Add(Codigo_)

        Dim Nombre As New SqlParameter("@Nombre", SqlDbType.NVarChar)
        Nombre.Value = Space(255)
        Nombre.Direction = ParameterDirection.InputOutput
        cm.Parameters.Add(Nombre)

        Try
            cm.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        If IsDBNull(cm.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return cm.Parameters("@Nombre").Value
        End If
    End Function

    ''' <summary>
    ''' Resolves a code to its name through gestion_LeeNombrePuerto, using the same parameter setup
    ''' as the other name lookups.
    ''' </summary>
    Public Function NombrePuerto(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cm As New SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_LeeNombrePuerto"
        cm.CommandType = CommandType.StoredProcedure

        Dim Codigo_ As New SqlParameter("@Codigo", SqlDbType.Int)
        Codigo_.Value = Codigo
        cm.Parameters.Add(Codigo_)

        Dim Nombre As New SqlParameter("@Nombre", SqlDbType.NVarChar)
        Nombre.Value = Space(255)
        Nombre.Direction = ParameterDirection.InputOutput
        cm.Parameters.Add(Nombre)

        Try
            cm.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        If IsDBNull(cm.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return cm.Parameters("@Nombre").Value
        End If
    End Function

    ''' <summary>
    ''' Resolves a code to its name through gestion_LeeNombreMarcaMotor. A failure while opening is
    ''' shown and rethrown; a failure while executing only propagates.
    ''' </summary>
    Public Function NombreMarcaMotor(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cm As New SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_LeeNombreMarcaMotor"
        cm.CommandType = CommandType.StoredProcedure

        Dim Codigo_ As New SqlParameter("@Codigo", SqlDbType.Int)
        Codigo_.Value = Codigo
        cm.Parameters.Add(Codigo_)

        Dim Nombre As New SqlParameter("@Nombre", SqlDbType.NVarChar)
        Nombre.Value = Space(255)
        Nombre.Direction = ParameterDirection.InputOutput
        cm.Parameters.Add(Nombre)

        Try
            cm.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        If IsDBNull(cm.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return cm.Parameters("@Nombre").Value
        End If
    End Function

    ''' <summary>
    ''' Resolves a code to its name through gestion_LeeNombreEntidadInspeccion. It is the last of
    ''' the code-to-name lookups and keeps the same 255-space InputOutput buffer.
    ''' </summary>
    Public Function NombreEntidadInspeccion(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cm As New SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_LeeNombreEntidadInspeccion"
        cm.CommandType = CommandType.StoredProcedure

        Dim Codigo_ As New SqlParameter("@Codigo", SqlDbType.Int)
        Codigo_.Value = Codigo
        cm.Parameters.Add(Codigo_)

        Dim Nombre As New SqlParameter("@Nombre", SqlDbType.NVarChar)
        Nombre.Value = Space(255)
        Nombre.Direction = ParameterDirection.InputOutput
        cm.Parameters.Add(Nombre)

        Try
            cm.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try

        If IsDBNull(cm.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return cm.Parameters("@Nombre").Value
        End If
    End Function

    ''' <summary>
    ''' Turns a name into an identifier using the return value of gestion_LeeIdTitulo; nothing here
    ''' checks Nombre before sending it.
    ''' </summary>
    Public Function LeeIdTitulacion(ByVal Cadena As String, ByVal Nombre As String) As Integer
        Dim cn As New SqlConnection(Cadena)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim cm As New SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_LeeIdTitulo"
        cm.CommandType = CommandType.StoredProcedure

        ' Nombre is sent as input only, with its Size taken from its own length, and no padding or
        ' trimming is applied here.
        Dim nombre_ As New SqlParameter("@Nombre", SqlDbType.NVarChar)
        nombre_.Value = Nombre
        cm.Parameters.Add(nombre_)

        ' Unlike the name lookups, the result comes from the procedure's return code rather than
        ' from an output parameter.
        Dim returnValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Decimal)
        returnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(returnValue)

        Try
            cm.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try
        ' Assigning to the function name sets the result by converting the Decimal-typed return
        ' value to Integer implicitly. It is read after the Finally, which works because the
        ' parameter keeps its value once the connection is closed.
        LeeIdTitulacion = cm.Parameters("@RETURN_VALUE").Value
    End Function

End Class
End Namespace
