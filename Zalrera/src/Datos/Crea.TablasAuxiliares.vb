Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Crea

#Region "Figuras Anexas"
    ''' <summary>
    ''' Each routine below opens its own connection from CadenaConexion, runs one stored procedure
    ''' and returns that procedure's RETURN value as the new record's id. A procedure that ends
    ''' without an explicit RETURN yields 0.
    ''' </summary>
    Public Function NuevoSerigrafia(ByVal CadenaConexion As String, Optional ByVal Descripcion As String = "", Optional ByVal Visible As Boolean = True) As Integer
        ' The connection is created here and never wrapped in Using, so each routine closes it
        ' explicitly, either after the call or in the Catch around ExecuteNonQuery. A malformed
        ' connection string throws ArgumentException at this point, before the Try, so no message
        ' box appears for it.
        Dim con As New SqlConnection(CadenaConexion)
        Try
            ' A new SqlConnection always starts Closed. Only SqlException from Open is caught.
            ' After the message box it is thrown again, so callers receive that exception and no
            ' command runs on the unopened connection.
            If con.State <> ConnectionState.Open Then con.Open()
        Catch ex As SqlException
            ' MessageBox.Show blocks until the user dismisses it, so the exception is rethrown
            ' only after that. Other exception types from Open, such as InvalidOperationException
            ' for an empty connection string, skip the box and propagate directly.
            MessageBox.Show(ex.Message)
            ' Throw with no argument keeps the original stack trace of the SqlException, so the
            ' caller sees where Open failed.
            Throw
        End Try
        ' No transaction is attached to this command. The procedure therefore runs under SQL
        ' Server's default autocommit, unless it begins a transaction itself.
        Dim cmd As New SqlCommand()
        cmd.Connection = con
        cmd.CommandText = "dbo.gestion_NuevaSerigrafia"
        ' No CommandTimeout is set, so the SqlCommand default of 30 seconds applies. A procedure
        ' that runs longer raises SqlException at ExecuteNonQuery and goes through the Catch
        ' there.
        cmd.CommandType = CommandType.StoredProcedure

        ' With CommandType.StoredProcedure, parameters are matched by name, not by position, so
        ' each name must equal a parameter declared by the procedure. A string argument passed as
        ' Nothing leaves Value unset: the procedure's default is used, or the call fails if the
        ' procedure declares none.
        Dim desc As New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        ' With the "" default, an omitted description reaches the procedure as a zero-length
        ' NVarChar, not as NULL.
        desc.Value = Descripcion
        cmd.Parameters.Add(desc)

        Dim hecho As New SqlParameter("@Visible", SqlDbType.Bit)
        ' The Boolean maps to Bit as True to 1 and False to 0. The default True therefore sends 1
        ' when the caller omits it.
        hecho.Value = Visible
        cmd.Parameters.Add(hecho)

        ' This reads the integer from the procedure's RETURN statement, not a result set or an
        ' output parameter. The name @RETURN_VALUE is only the key used to read it back below.
        Dim RETURN_VALUE As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' SqlClient fills this parameter by its direction, not by its position in the collection,
        ' so it can be added last, after the input parameters.
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(RETURN_VALUE)

        ' The return value is filled in only after this call completes, so it must be read
        ' afterwards.
        Try
            ' The row count that ExecuteNonQuery returns is discarded. The routine's result comes
            ' only from the return parameter, whatever rows the procedure reports as affected.
            cmd.ExecuteNonQuery()
        Catch
            ' Any exception from the call, whether or not it is an SqlException, closes the
            ' connection before it propagates. Unlike a failure in Open, no message box is shown
            ' at this stage.
            con.Close()
            Throw
        End Try

        Dim id_tipo As Integer

        ' The Int return value is kept as Integer, so an id above 32767 reaches the caller whole
        ' and nothing after the call above can throw with the connection still open.
        id_tipo = cmd.Parameters("@RETURN_VALUE").Value
        ' Close hands the connection back to the SqlClient pool when pooling is on, which is the
        ' default. The next routine that uses the same connection string can then reuse it.
        con.Close()
        Return id_tipo
    End Function

    ''' <summary>
    ''' This is the same open, execute, read and close sequence as NuevoSerigrafia. Only the
    ''' procedure name differs; the description is still NVarChar and Visible is still Bit.
    ''' </summary>
    Public Function NuevoAcabado(ByVal CadenaConexion As String, Optional ByVal Descripcion As String = "", Optional ByVal Visible As Boolean = True) As Integer
        Dim con As New SqlConnection(CadenaConexion)
        Try
            If con.State <> ConnectionState.Open Then con.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand()
        cmd.Connection = con
        cmd.CommandText = "dbo.gestion_NuevoAcabado"
        cmd.CommandType = CommandType.StoredProcedure

        Dim desc As New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        desc.Value = Descripcion
        cmd.Parameters.Add(desc)

        Dim hecho As New SqlParameter("@Visible", SqlDbType.Bit)
        hecho.Value = Visible
        cmd.Parameters.Add(hecho)

        Dim RETURN_VALUE As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(RETURN_VALUE)

        Try
            ' As in the routine above, a failing call closes the connection and rethrows the
            ' exception unchanged, without a message box.
            cmd.ExecuteNonQuery()
        Catch
            con.Close()
            Throw
        End Try

        Dim id_tipo As Integer

        ' This is read only after ExecuteNonQuery has returned, and it uses the same Option Strict
        ' Off conversion from Object to Integer.
        id_tipo = cmd.Parameters("@RETURN_VALUE").Value
        con.Close()
        Return id_tipo
    End Function

    ''' <summary>
    ''' This routine takes a description and three integer colour components instead of a Visible
    ''' flag. Each component is sent unchanged with no range check here, so a value such as 300 or
    ''' -1 reaches the procedure as given.
    ''' </summary>
    Public Function NuevoDisponibilidad(ByVal CadenaConexion As String, Optional ByVal Descripcion As String = "", Optional ByVal ColorR As Integer = 0, Optional ByVal ColorV As Integer = 0, Optional ByVal ColorA As Integer = 0) As Integer
        Dim con As New SqlConnection(CadenaConexion)
        Try
            If con.State <> ConnectionState.Open Then con.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand()
        cmd.Connection = con
        cmd.CommandText = "dbo.gestion_NuevoDisponibilidad"
        cmd.CommandType = CommandType.StoredProcedure

        ' Unlike the NVarChar description in the routines above, this one is sent as non-Unicode
        ' Char. No Size is set, so the length comes from the value: "Libre" is sent as 5
        ' characters.
        Dim desc As New SqlParameter("@Descripcion", SqlDbType.Char)
        desc.Value = Descripcion
        cmd.Parameters.Add(desc)

        ' The three colour components all default to 0, so a call that omits them sends 0, 0, 0.
        Dim red As New SqlParameter("@ColorR", SqlDbType.Int)
        ' Each component goes out as Int. For example, a call with a connection string, "Libre",
        ' 255, 0 and 0 sends 255, 0 and 0 for the three colour parameters.
        red.Value = ColorR
        cmd.Parameters.Add(red)

        Dim green As New SqlParameter("@ColorV", SqlDbType.Int)
        green.Value = ColorV
        cmd.Parameters.Add(green)

        Dim blue As New SqlParameter("@ColorA", SqlDbType.Int)
        blue.Value = ColorA
        cmd.Parameters.Add(blue)

        Dim RETURN_VALUE As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(RETURN_VALUE)

        Try
            cmd.ExecuteNonQuery()
        Catch
            con.Close()
            Throw
        End Try

        Dim id_tipo As Integer

        id_tipo = cmd.Parameters("@RETURN_VALUE").Value
        con.Close()
        Return id_tipo
    End Function

#End Region

#Region "Agencia"

    ''' <summary>
    ''' All eleven text fields default to "", so omitted fields are sent as empty strings, not NULL.
    ''' </summary>
    Public Function NuevaAgenciaT(ByVal CadenaConexion As String, Optional ByVal Nombre As String = "", Optional ByVal PContacto As String = "", Optional ByVal Direccion As String = "", Optional ByVal Poblacion As String = "", Optional ByVal Provincia As String = "", Optional ByVal CodPostal As String = "", Optional ByVal Telefono As String = "", Optional ByVal Fax As String = "", Optional ByVal Email As String = "", Optional ByVal Movil As String = "", Optional ByVal Observaciones As String = "") As Integer
        ' All fields are Optional, so callers can name only the ones they have. For example,
        ' NuevaAgenciaT(cadena, Nombre:="X") sends "X" for @nombre and empty strings for the other
        ' ten text parameters.
        Dim con As New SqlConnection(CadenaConexion)
        Try
            If con.State <> ConnectionState.Open Then con.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand()
        cmd.Connection = con
        cmd.CommandText = "dbo.gestion_NuevaAgenciat"
        cmd.CommandType = CommandType.StoredProcedure

        ' Every text parameter here is Char with no Size, so each length is taken from the value
        ' passed.
        Dim desc As New SqlParameter("@nombre", SqlDbType.Char)
        ' Char is non-Unicode, so the text is converted through the server collation's code page,
        ' and characters outside that code page may not arrive unchanged. The NVarChar routines in
        ' this class keep them.
        desc.Value = Nombre
        cmd.Parameters.Add(desc)

        Dim cont As New SqlParameter("@pcontacto", SqlDbType.Char)
        cont.Value = PContacto
        cmd.Parameters.Add(cont)

        Dim dir As New SqlParameter("@direccion", SqlDbType.Char)
        dir.Value = Direccion
        cmd.Parameters.Add(dir)

        Dim pob As New SqlParameter("@poblacion", SqlDbType.Char)
        pob.Value = Poblacion
        cmd.Parameters.Add(pob)

        Dim prov As New SqlParameter("@provincia", SqlDbType.Char)
        prov.Value = Provincia
        cmd.Parameters.Add(prov)

        ' CodPostal is a String here, so "08001" is sent as five characters with its leading zero.
        ' This differs from the Integer code that NuevoCP sends.
        Dim cp As New SqlParameter("@codpostal", SqlDbType.Char)
        cp.Value = CodPostal
        cmd.Parameters.Add(cp)

        Dim tel As New SqlParameter("@telefono", SqlDbType.Char)
        tel.Value = Telefono
        cmd.Parameters.Add(tel)

        Dim faxParam As New SqlParameter("@fax", SqlDbType.Char)
        faxParam.Value = Fax
        cmd.Parameters.Add(faxParam)

        Dim emailParam As New SqlParameter("@email", SqlDbType.Char)
        emailParam.Value = Email
        cmd.Parameters.Add(emailParam)

        Dim movilParam As New SqlParameter("@movil", SqlDbType.Char)
        movilParam.Value = Movil
        cmd.Parameters.Add(movilParam)

        Dim observacionesParam As New SqlParameter("@observaciones", SqlDbType.Char)
        observacionesParam.Value = Observaciones
        cmd.Parameters.Add(observacionesParam)

        Dim RETURN_VALUE As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(RETURN_VALUE)

        Try
            ' If the procedure raises an error, the SqlException surfaces here. The connection is
            ' closed before the exception reaches the caller, and no message box is shown.
            cmd.ExecuteNonQuery()
        Catch
            con.Close()
            Throw
        End Try

        Dim id_tipo As Integer

        id_tipo = cmd.Parameters("@RETURN_VALUE").Value
        con.Close()
        Return id_tipo
    End Function

#End Region

#Region "Colores"

    ''' <summary>
    ''' Same shape and parameters as NuevoSerigrafia and NuevoAcabado; only the procedure that runs
    ''' is different.
    ''' </summary>
    Public Function NuevoColor(ByVal CadenaConexion As String, Optional ByVal Descripcion As String = "", Optional ByVal Visible As Boolean = True) As Integer
        Dim con As New SqlConnection(CadenaConexion)
        Try
            If con.State <> ConnectionState.Open Then con.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand()
        cmd.Connection = con
        cmd.CommandText = "dbo.gestion_NuevoColor"
        cmd.CommandType = CommandType.StoredProcedure

        ' The description goes out as NVarChar, so Unicode text passes unchanged. NuevoGrosor, by
        ' contrast, sends its description as Char.
        Dim desc As New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        desc.Value = Descripcion
        cmd.Parameters.Add(desc)

        Dim hecho As New SqlParameter("@Visible", SqlDbType.Bit)
        hecho.Value = Visible
        cmd.Parameters.Add(hecho)

        Dim RETURN_VALUE As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(RETURN_VALUE)

        Try
            cmd.ExecuteNonQuery()
        Catch
            con.Close()
            Throw
        End Try

        Dim id_tipo As Integer

        id_tipo = cmd.Parameters("@RETURN_VALUE").Value
        con.Close()
        Return id_tipo
    End Function

#End Region

#Region "Modelos"

    ''' <summary>
    ''' Unlike most routines here, every argument is required. A Nothing image path falls under the
    ''' Nothing rule stated for the first routine.
    ''' </summary>
    Public Function NuevoModelo(ByVal CadenaConexion As String, ByVal Descripcion As String, ByVal Visible As Boolean, ByVal Imagen As String, ByVal Imagen2 As String) As Integer
        Dim con As New SqlConnection(CadenaConexion)
        Try
            If con.State <> ConnectionState.Open Then con.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand()
        cmd.Connection = con
        ' The procedure receives four inputs: one description, one Bit and two image strings.
        cmd.CommandText = "dbo.gestion_NuevoModelo"
        cmd.CommandType = CommandType.StoredProcedure

        Dim desc As New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        desc.Value = Descripcion
        cmd.Parameters.Add(desc)

        Dim hecho As New SqlParameter("@Visible", SqlDbType.Bit)
        hecho.Value = Visible
        cmd.Parameters.Add(hecho)

        ' Both image strings go out as NVarChar with no Size, so each length is taken from its
        ' value, just as for the description.
        Dim image As New SqlParameter("@Imagen", SqlDbType.NVarChar)
        image.Value = Imagen
        cmd.Parameters.Add(image)

        Dim image2 As New SqlParameter("@Imagen2", SqlDbType.NVarChar)
        image2.Value = Imagen2
        cmd.Parameters.Add(image2)

        Dim RETURN_VALUE As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(RETURN_VALUE)

        Try
            cmd.ExecuteNonQuery()
        Catch
            con.Close()
            Throw
        End Try

        Dim id_hecho As Integer

        id_hecho = cmd.Parameters("@RETURN_VALUE").Value
        con.Close()
        Return id_hecho
    End Function

#End Region

#Region "Servicios"

    ''' <summary>
    ''' Descripcion has no default here. The only argument the procedure receives is the
    ''' description.
    ''' </summary>
    Public Function NuevoServicio(ByVal CadenaConexion As String, ByVal Descripcion As String) As Integer
        ' Unlike NuevoColor, no @Visible parameter is sent. The procedure gets only @Descripcion,
        ' and the routine reads back only the return value.
        Dim con As New SqlConnection(CadenaConexion)
        Try
            If con.State <> ConnectionState.Open Then con.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand()
        cmd.Connection = con
        cmd.CommandText = "dbo.gestion_NuevoServicio"
        cmd.CommandType = CommandType.StoredProcedure

        Dim desc As New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        ' The description has no default here, so every caller must supply it. Passing "" sends an
        ' empty NVarChar.
        desc.Value = Descripcion
        cmd.Parameters.Add(desc)

        Dim RETURN_VALUE As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(RETURN_VALUE)

        Try
            cmd.ExecuteNonQuery()
        Catch
            con.Close()
            Throw
        End Try

        Dim id_servicio As Integer

        id_servicio = cmd.Parameters("@RETURN_VALUE").Value
        con.Close()
        Return id_servicio
    End Function

#End Region

#Region "Grosor"

    Public Function NuevoGrosor(ByVal CadenaConexion As String, Optional ByVal Descripcion As String = "", Optional ByVal Visible As Boolean = True) As Integer
        Dim con As New SqlConnection(CadenaConexion)
        Try
            If con.State <> ConnectionState.Open Then con.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand()
        cmd.Connection = con
        cmd.CommandText = "dbo.gestion_NuevoGrosor"
        cmd.CommandType = CommandType.StoredProcedure

        ' The value is non-Unicode and sized from itself: "2 mm" is sent as 4 characters.
        Dim desc As New SqlParameter("@Descripcion", SqlDbType.Char)
        desc.Value = Descripcion
        cmd.Parameters.Add(desc)

        Dim hecho As New SqlParameter("@Visible", SqlDbType.Bit)
        hecho.Value = Visible
        cmd.Parameters.Add(hecho)

        Dim RETURN_VALUE As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(RETURN_VALUE)

        Try
            cmd.ExecuteNonQuery()
        Catch
            con.Close()
            Throw
        End Try

        Dim id_tipo As Integer

        id_tipo = cmd.Parameters("@RETURN_VALUE").Value
        con.Close()
        Return id_tipo
    End Function

#End Region

#Region "Secciones"

    ''' <summary>
    ''' The function is named NuevoSeccion, but the procedure it runs is gestion_NuevaSeccion. A
    ''' bare call sends "", 1, 0 and "" for the description, Visible, visibletpv and imagen.
    ''' </summary>
    Public Function NuevoSeccion(ByVal CadenaConexion As String, Optional ByVal Descripcion As String = "", Optional ByVal Visible As Boolean = True, Optional ByVal visibletpv As Boolean = False, Optional ByVal imagen As String = "") As Integer
        Dim con As New SqlConnection(CadenaConexion)
        Try
            If con.State <> ConnectionState.Open Then con.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand()
        cmd.Connection = con
        cmd.CommandText = "dbo.gestion_NuevaSeccion"
        cmd.CommandType = CommandType.StoredProcedure

        Dim desc As New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        desc.Value = Descripcion
        cmd.Parameters.Add(desc)

        Dim hecho As New SqlParameter("@Visible", SqlDbType.Bit)
        hecho.Value = Visible
        cmd.Parameters.Add(hecho)

        ' visibletpv is a second Bit, independent of Visible. Passing Visible:=False leaves
        ' visibletpv at its default False, so both bits go out as 0.
        Dim tpv As New SqlParameter("@visibletpv", SqlDbType.Bit)
        tpv.Value = visibletpv
        cmd.Parameters.Add(tpv)

        ' Like the description, the image string is NVarChar with no Size. The default "" sends an
        ' empty string, not NULL.
        Dim image As New SqlParameter("@imagen", SqlDbType.NVarChar)
        image.Value = imagen
        cmd.Parameters.Add(image)

        Dim RETURN_VALUE As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(RETURN_VALUE)

        Try
            cmd.ExecuteNonQuery()
        Catch
            con.Close()
            Throw
        End Try

        Dim id_tipo As Integer

        id_tipo = cmd.Parameters("@RETURN_VALUE").Value
        con.Close()
        Return id_tipo
    End Function

#End Region

#Region "Zona"

    ''' <summary>
    ''' This routine sends only a description. Its body matches NuevoRuta except for the procedure
    ''' name and the local that holds the result.
    ''' </summary>
    Public Function NuevoZona(ByVal CadenaConexion As String, Optional ByVal Descripcion As String = "") As Integer
        Dim con As New SqlConnection(CadenaConexion)
        Try
            If con.State <> ConnectionState.Open Then con.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand()
        cmd.Connection = con
        cmd.CommandText = "dbo.gestion_NuevoZona"
        cmd.CommandType = CommandType.StoredProcedure

        Dim desc As New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        desc.Value = Descripcion
        cmd.Parameters.Add(desc)

        Dim RETURN_VALUE As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(RETURN_VALUE)

        Try
            cmd.ExecuteNonQuery()
        Catch
            con.Close()
            Throw
        End Try

        Dim id_zona As Integer

        id_zona = cmd.Parameters("@RETURN_VALUE").Value
        con.Close()
        Return id_zona
    End Function

#End Region

#Region "Codigos Postales"

    ''' <summary>
    ''' The code is sent as int, so a leading zero is not kept: 08001 arrives as 8001. Destino is
    ''' passed through as an int key.
    ''' </summary>
    Public Function NuevoCP(ByVal CadenaConexion As String, ByVal Codigo As Integer, ByVal Destino As Integer) As Integer
        Dim con As New SqlConnection(CadenaConexion)
        Try
            If con.State <> ConnectionState.Open Then con.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand()
        cmd.Connection = con
        cmd.CommandText = "dbo.gestion_NuevoCP"
        cmd.CommandType = CommandType.StoredProcedure

        ' The code goes out as Int with no check here, so any Integer, including 0 or a negative
        ' value, reaches the procedure. For example, a call with 8001 and 3 sends @codigo 8001 and
        ' @destino 3.
        Dim cod As New SqlParameter("@codigo", SqlDbType.Int)
        cod.Value = Codigo
        cmd.Parameters.Add(cod)

        Dim dest As New SqlParameter("@destino", SqlDbType.Int)
        dest.Value = Destino
        cmd.Parameters.Add(dest)

        Dim RETURN_VALUE As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(RETURN_VALUE)

        Try
            cmd.ExecuteNonQuery()
        Catch
            con.Close()
            Throw
        End Try

        Dim id_cp As Short

        id_cp = cmd.Parameters("@RETURN_VALUE").Value
        con.Close()
        Return id_cp
    End Function

#End Region

#Region "Destinos"

    ''' <summary>
    ''' Destino, producto and Servicio are sent as int keys. Descripcion and ZonaCarga are sent as
    ''' Char, sized from their values. Every argument is required.
    ''' </summary>
    Public Function NuevoDestino(ByVal CadenaConexion As String, ByVal Destino As Integer, ByVal producto As Integer, ByVal Servicio As Integer, ByVal Descripcion As String, ByVal ZonaCarga As String) As Integer
        ' There are three Int keys and two Char strings, and all of them are required. For
        ' example, a call with 3, 12, 1, "Norte" and "A" sends "Norte" as 5 characters and "A" as
        ' 1.
        Dim con As New SqlConnection(CadenaConexion)
        Try
            If con.State <> ConnectionState.Open Then con.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand()
        cmd.Connection = con
        cmd.CommandText = "dbo.gestion_NuevoDestino"
        cmd.CommandType = CommandType.StoredProcedure

        Dim dest As New SqlParameter("@destino", SqlDbType.Int)
        dest.Value = Destino
        cmd.Parameters.Add(dest)

        Dim prod As New SqlParameter("@producto", SqlDbType.Int)
        prod.Value = producto
        cmd.Parameters.Add(prod)

        Dim serv As New SqlParameter("@servicio", SqlDbType.Int)
        serv.Value = Servicio
        cmd.Parameters.Add(serv)

        ' The procedure parameter names here are lower case, @descripcion and @zonacarga, while
        ' most other routines use @Descripcion.
        Dim desc As New SqlParameter("@descripcion", SqlDbType.Char)
        desc.Value = Descripcion
        cmd.Parameters.Add(desc)

        Dim zona As New SqlParameter("@zonacarga", SqlDbType.Char)
        zona.Value = ZonaCarga
        cmd.Parameters.Add(zona)

        Dim RETURN_VALUE As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(RETURN_VALUE)

        Try
            cmd.ExecuteNonQuery()
        Catch
            con.Close()
            Throw
        End Try

        Dim id_zona As Integer

        id_zona = cmd.Parameters("@RETURN_VALUE").Value
        con.Close()
        Return id_zona
    End Function

#End Region

#Region "Rutas"

    ''' <summary>
    ''' This routine mirrors NuevoZona, apart from the procedure it runs and the local that holds
    ''' the result.
    ''' </summary>
    Public Function NuevoRuta(ByVal CadenaConexion As String, Optional ByVal Descripcion As String = "") As Integer
        Dim con As New SqlConnection(CadenaConexion)
        Try
            If con.State <> ConnectionState.Open Then con.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand()
        cmd.Connection = con
        cmd.CommandText = "dbo.gestion_NuevoRuta"
        cmd.CommandType = CommandType.StoredProcedure

        Dim desc As New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        desc.Value = Descripcion
        cmd.Parameters.Add(desc)

        Dim RETURN_VALUE As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(RETURN_VALUE)

        Try
            cmd.ExecuteNonQuery()
        Catch
            con.Close()
            Throw
        End Try

        Dim id_ruta As Integer

        id_ruta = cmd.Parameters("@RETURN_VALUE").Value
        con.Close()
        Return id_ruta
    End Function

#End Region

#Region "Centros"

    ''' <summary>
    ''' Nine optional text fields go out as NVarChar, plus one Integer. A bare call sends nine empty
    ''' strings and 0 as the warehouse key.
    ''' </summary>
    Public Function NuevoCentro(ByVal CadenaConexion As String, Optional ByVal Descripcion As String = "", Optional ByVal Direccion As String = "", Optional ByVal Poblacion As String = "", Optional ByVal Provincia As String = "", Optional ByVal Pais As String = "", Optional ByVal Cp As String = "", Optional ByVal Telefono As String = "", Optional ByVal Fax As String = "", Optional ByVal Observaciones As String = "", Optional ByVal almacen As Integer = 0) As Integer
        Dim con As New SqlConnection(CadenaConexion)
        Try
            If con.State <> ConnectionState.Open Then con.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand()
        cmd.Connection = con
        cmd.CommandText = "dbo.gestion_NuevoCentro"
        cmd.CommandType = CommandType.StoredProcedure

        Dim desc As New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        desc.Value = Descripcion
        cmd.Parameters.Add(desc)
        Dim dir As New SqlParameter("@Direccion", SqlDbType.NVarChar)
        dir.Value = Direccion
        cmd.Parameters.Add(dir)
        Dim pob As New SqlParameter("@Poblacion", SqlDbType.NVarChar)
        pob.Value = Poblacion
        cmd.Parameters.Add(pob)
        Dim prov As New SqlParameter("@Provincia", SqlDbType.NVarChar)
        prov.Value = Provincia
        cmd.Parameters.Add(prov)
        Dim p As New SqlParameter("@Pais", SqlDbType.NVarChar)
        p.Value = Pais
        cmd.Parameters.Add(p)
        ' Cp is a String, so a postal code keeps any leading zeros here, unlike the Integer code
        ' in NuevoCP.
        Dim c As New SqlParameter("@Cp", SqlDbType.NVarChar)
        c.Value = Cp
        cmd.Parameters.Add(c)
        Dim t As New SqlParameter("@Telefono", SqlDbType.NVarChar)
        t.Value = Telefono
        cmd.Parameters.Add(t)
        Dim f As New SqlParameter("@Fax", SqlDbType.NVarChar)
        f.Value = Fax
        cmd.Parameters.Add(f)
        Dim o As New SqlParameter("@Observaciones", SqlDbType.NVarChar)
        o.Value = Observaciones
        cmd.Parameters.Add(o)

        ' The procedure must declare @idalmacen, the parameter name used here, rather than the
        ' argument name almacen. The default 0 is sent when the caller omits it.
        Dim idalmacen As New SqlParameter("@idalmacen", SqlDbType.Int)
        idalmacen.Value = almacen
        cmd.Parameters.Add(idalmacen)

        Dim RETURN_VALUE As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(RETURN_VALUE)

        Try
            cmd.ExecuteNonQuery()
        Catch
            con.Close()
            Throw
        End Try

        Dim id_centro As Integer

        id_centro = cmd.Parameters("@RETURN_VALUE").Value
        con.Close()
        Return id_centro
    End Function

#End Region

#Region "Tipos de incidencia"

    ''' <summary>
    ''' Visible defaults to True and OT to False, so a bare call sends 1 and 0 for those two bits.
    ''' </summary>
    Public Function NuevoTipoIncidencia(ByVal CadenaConexion As String, Optional ByVal Descripcion As String = "", Optional ByVal Visible As Boolean = True, Optional ByVal OT As Boolean = False) As Integer
        ' This is the same sequence as NuevoColor, with one more Bit input, @OT, added after
        ' @Visible.
        Dim con As New SqlConnection(CadenaConexion)
        Try
            If con.State <> ConnectionState.Open Then con.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim cmd As New SqlCommand()
        cmd.Connection = con
        cmd.CommandText = "dbo.gestion_NuevoTipoIncidencia"
        cmd.CommandType = CommandType.StoredProcedure

        Dim desc As New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        desc.Value = Descripcion
        cmd.Parameters.Add(desc)

        Dim hecho As New SqlParameter("@Visible", SqlDbType.Bit)
        hecho.Value = Visible
        cmd.Parameters.Add(hecho)

        Dim OTa As New SqlParameter("@OT", SqlDbType.Bit)
        ' Like @Visible, this Bit maps True to 1 and False to 0. It is independent of Visible, so
        ' any combination of the two can be sent.
        OTa.Value = OT
        cmd.Parameters.Add(OTa)

        Dim RETURN_VALUE As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        RETURN_VALUE.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(RETURN_VALUE)

        Try
            cmd.ExecuteNonQuery()
        Catch
            con.Close()
            Throw
        End Try

        Dim id_tipo As Integer

        id_tipo = cmd.Parameters("@RETURN_VALUE").Value
        con.Close()
        Return id_tipo
    End Function

#End Region

End Class
End Namespace
