' Creates new records by calling the SQL Server stored procedures dbo.gestion_NuevoMatriculacion
' and dbo.gestion_NuevoPuerto, one public function of the partial Crea class per procedure. Each
' function builds its own SqlConnection from the connection string it is passed and opens it. It
' then binds every argument to a typed, named SqlParameter, adds a ReturnValue slot, runs the
' procedure with ExecuteNonQuery and returns the procedure's integer result unchanged. The two
' functions share no fields, so they can be called in any order. A SqlException while opening is
' shown in a message box and then rethrown to the caller.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms



Namespace Datos
Partial Public Class Crea

#Region "NuevoMatriculacion"

    ''' <summary>
    ''' Sends one call to dbo.gestion_NuevoMatriculacion with all 42 values after the connection
    ''' string and returns the procedure's RETURN code as an Integer. Arguments are matched to
    ''' procedure parameters by name, not by position, so each SqlParameter name must stay identical
    ''' to the procedure's declaration. The boolean flags travel as bits, True as 1 and False as 0.
    ''' What the returned number means is decided by the procedure, not here.
    ''' </summary>
    Public Function NuevoMatriculacion(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal cliente As Integer, ByVal Representante As Integer, ByVal Buque As Integer, ByVal Observaciones As String, ByVal Dni As Boolean, ByVal Facturacompra As Boolean, ByVal modelo565 As Boolean, ByVal cerhomologacion As Boolean, ByVal cerconformidad As Boolean, ByVal cerfabricacion As Boolean, ByVal adeudaduana As Boolean, ByVal cermotor As Boolean, ByVal adeudomotor As Boolean, ByVal cercontructor As Boolean, ByVal cerunidades As Boolean, ByVal cerbajapais As Boolean, ByVal permisoaparatos As Boolean, ByVal pagoT0 As Boolean, ByVal otros As String, ByVal nombre1 As String, ByVal nombre2 As String, ByVal nombre3 As String, ByVal nombre4 As String, ByVal nombre5 As String, ByVal nombrerepre As String, ByVal dnirepre As String, ByVal domiciliorepre As String, ByVal telefonorepre As String, ByVal cprepre As String, ByVal municipiorepre As String, ByVal provinciarepre As String, ByVal idlista As Integer, ByVal idcategorianavegacion As Integer, ByVal personas As Integer, ByVal idestado As Integer, ByVal decha As Date, ByVal cta As String, ByVal Cita As Integer) As Integer

        ' A new connection per call means nothing is pooled or reused at this level beyond what
        ' SqlClient's own pooling does for an identical connection string.
        Dim Connection As SqlConnection = New SqlConnection(CadenaConexion)
        'ponemos el error
        Try
            ' A freshly constructed SqlConnection starts Closed, so in practice this branch opens
            ' the connection on every call.
            If Not Connection.State = ConnectionState.Open Then
                Connection.Open()
            End If
        Catch sqlexc As SqlException
            ' The failure is reported to the user here and then propagated, so callers still
            ' receive the original SqlException and must handle it too.
            MessageBox.Show(sqlexc.Message)
            ' Rethrowing with a bare Throw keeps the original stack trace; after this the function
            ' returns no value.
            Throw
        End Try
        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = Connection
        ' Only the schema-qualified procedure name goes in CommandText; with
        ' CommandType.StoredProcedure, SqlClient sends the parameters as a remote procedure call
        ' instead of building a SQL string.
        cmd.CommandText = "dbo.gestion_NuevoMatriculacion"
        cmd.CommandType = CommandType.StoredProcedure
        'creamos los parametros y los añadimos al comando
        Dim prmEjercicio As SqlParameter = New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEjercicio.Value = Ejercicio
        cmd.Parameters.Add(prmEjercicio)

        Dim prmcentro As SqlParameter = New SqlParameter("@centro", SqlDbType.Int)
        prmcentro.Value = Centro
        cmd.Parameters.Add(prmcentro)

        ' A Char parameter with no explicit size takes its length from the string value at
        ' execution time.
        Dim prmserie As SqlParameter = New SqlParameter("@Serie", SqlDbType.Char)
        prmserie.Value = Serie
        cmd.Parameters.Add(prmserie)

        ' Numero is an Integer but is declared to the server as Decimal; every Integer value
        ' converts to it exactly.
        Dim prmNumero As SqlParameter = New SqlParameter("@Numero", SqlDbType.Decimal)
        prmNumero.Value = Numero
        cmd.Parameters.Add(prmNumero)

        Dim prmCliente As SqlParameter = New SqlParameter("@idcliente", SqlDbType.Int)
        prmCliente.Value = cliente
        cmd.Parameters.Add(prmCliente)

        Dim prmRepresentante As SqlParameter = New SqlParameter("@idrepresentante", SqlDbType.Int)
        prmRepresentante.Value = Representante
        cmd.Parameters.Add(prmRepresentante)

        Dim prmBuque As SqlParameter = New SqlParameter("@idbuque", SqlDbType.Int)
        prmBuque.Value = Buque
        cmd.Parameters.Add(prmBuque)

        ' String values are passed as they arrive: a Nothing string is not turned into DBNull, and
        ' SqlClient treats a parameter whose Value is Nothing as not supplied, so the procedure
        ' then falls back on its default for it.
        Dim prmObservaciones As SqlParameter = New SqlParameter("@observaciones", SqlDbType.NVarChar)
        prmObservaciones.Value = Observaciones
        cmd.Parameters.Add(prmObservaciones)

        ' This and the following Bit parameters carry the checklist flags straight from the
        ' Boolean arguments, with no conversion in between.
        Dim prmDni As SqlParameter = New SqlParameter("@dni", SqlDbType.Bit)
        prmDni.Value = Dni
        cmd.Parameters.Add(prmDni)

        Dim prmFacturacompra As SqlParameter = New SqlParameter("@facturacompra", SqlDbType.Bit)
        prmFacturacompra.Value = Facturacompra
        cmd.Parameters.Add(prmFacturacompra)

        Dim prmMod565 As SqlParameter = New SqlParameter("@mod565", SqlDbType.Bit)
        prmMod565.Value = modelo565
        cmd.Parameters.Add(prmMod565)

        Dim prmCerhomologacion As SqlParameter = New SqlParameter("@cerhomologacion", SqlDbType.Bit)
        prmCerhomologacion.Value = cerhomologacion
        cmd.Parameters.Add(prmCerhomologacion)

        Dim prmCerconformidad As SqlParameter = New SqlParameter("@cerconformidad", SqlDbType.Bit)
        prmCerconformidad.Value = cerconformidad
        cmd.Parameters.Add(prmCerconformidad)

        Dim prmCerfabricacion As SqlParameter = New SqlParameter("@cerfabricacion", SqlDbType.Bit)
        prmCerfabricacion.Value = cerfabricacion
        cmd.Parameters.Add(prmCerfabricacion)

        Dim prmAdeudaduana As SqlParameter = New SqlParameter("@adeudaduana", SqlDbType.Bit)
        prmAdeudaduana.Value = adeudaduana
        cmd.Parameters.Add(prmAdeudaduana)

        Dim prmCermotor As SqlParameter = New SqlParameter("@cermotor", SqlDbType.Bit)
        prmCermotor.Value = cermotor
        cmd.Parameters.Add(prmCermotor)

        Dim prmAdeudomotor As SqlParameter = New SqlParameter("@adeudomotor", SqlDbType.Bit)
        prmAdeudomotor.Value = adeudomotor
        cmd.Parameters.Add(prmAdeudomotor)

        Dim prmCercontructor As SqlParameter = New SqlParameter("@cercontructor", SqlDbType.Bit)
        prmCercontructor.Value = cercontructor
        cmd.Parameters.Add(prmCercontructor)

        Dim prmCerUnidades As SqlParameter = New SqlParameter("@cerunidades", SqlDbType.Bit)
        prmCerUnidades.Value = cerunidades
        cmd.Parameters.Add(prmCerUnidades)

        Dim prmCerbajapais As SqlParameter = New SqlParameter("@cerbajapais", SqlDbType.Bit)
        prmCerbajapais.Value = cerbajapais
        cmd.Parameters.Add(prmCerbajapais)

        Dim prmPermisoaparatos As SqlParameter = New SqlParameter("@permisoaparatos", SqlDbType.Bit)
        prmPermisoaparatos.Value = permisoaparatos
        cmd.Parameters.Add(prmPermisoaparatos)

        Dim prmPagoT0 As SqlParameter = New SqlParameter("@pagoT0", SqlDbType.Bit)
        prmPagoT0.Value = pagoT0
        cmd.Parameters.Add(prmPagoT0)

        Dim prmOtros As SqlParameter = New SqlParameter("@otros", SqlDbType.NVarChar)
        prmOtros.Value = otros
        cmd.Parameters.Add(prmOtros)

        Dim prmNombre1 As SqlParameter = New SqlParameter("@nombre1", SqlDbType.NVarChar)
        prmNombre1.Value = nombre1
        cmd.Parameters.Add(prmNombre1)

        Dim prmNombre2 As SqlParameter = New SqlParameter("@nombre2", SqlDbType.NVarChar)
        prmNombre2.Value = nombre2
        cmd.Parameters.Add(prmNombre2)

        Dim prmNombre3 As SqlParameter = New SqlParameter("@nombre3", SqlDbType.NVarChar)
        prmNombre3.Value = nombre3
        cmd.Parameters.Add(prmNombre3)

        Dim prmNombre4 As SqlParameter = New SqlParameter("@nombre4", SqlDbType.NVarChar)
        prmNombre4.Value = nombre4
        cmd.Parameters.Add(prmNombre4)

        Dim prmNombre5 As SqlParameter = New SqlParameter("@nombre5", SqlDbType.NVarChar)
        prmNombre5.Value = nombre5
        cmd.Parameters.Add(prmNombre5)

        Dim prmNombrerepre As SqlParameter = New SqlParameter("@nombrerepre", SqlDbType.NVarChar)
        prmNombrerepre.Value = nombrerepre
        cmd.Parameters.Add(prmNombrerepre)

        Dim prmDnirepre As SqlParameter = New SqlParameter("@dnirepre", SqlDbType.NVarChar)
        prmDnirepre.Value = dnirepre
        cmd.Parameters.Add(prmDnirepre)

        Dim prmDomiciliorepre As SqlParameter = New SqlParameter("@domiciliorepre", SqlDbType.NVarChar)
        prmDomiciliorepre.Value = domiciliorepre
        cmd.Parameters.Add(prmDomiciliorepre)

        Dim prmTelefonorepre As SqlParameter = New SqlParameter("@telefonorepre", SqlDbType.NVarChar)
        prmTelefonorepre.Value = telefonorepre
        cmd.Parameters.Add(prmTelefonorepre)

        Dim prmCprepre As SqlParameter = New SqlParameter("@cprepre", SqlDbType.NVarChar)
        prmCprepre.Value = cprepre
        cmd.Parameters.Add(prmCprepre)

        Dim prmMunicipiorepre As SqlParameter = New SqlParameter("@municipiorepre", SqlDbType.NVarChar)
        prmMunicipiorepre.Value = municipiorepre
        cmd.Parameters.Add(prmMunicipiorepre)

        Dim prmProvinciarepre As SqlParameter = New SqlParameter("@provinciarepre", SqlDbType.NVarChar)
        prmProvinciarepre.Value = provinciarepre
        cmd.Parameters.Add(prmProvinciarepre)

        Dim prmidlista As SqlParameter = New SqlParameter("@idlista", SqlDbType.Int)
        prmidlista.Value = idlista
        cmd.Parameters.Add(prmidlista)

        Dim prmCategorianavegacion As SqlParameter = New SqlParameter("@idcategorianavegacion", SqlDbType.Int)
        prmCategorianavegacion.Value = idcategorianavegacion
        cmd.Parameters.Add(prmCategorianavegacion)

        Dim prmnPersonas As SqlParameter = New SqlParameter("@personas", SqlDbType.Int)
        prmnPersonas.Value = personas
        cmd.Parameters.Add(prmnPersonas)

        Dim prmEstado As SqlParameter = New SqlParameter("@idestado", SqlDbType.Int)
        prmEstado.Value = idestado
        cmd.Parameters.Add(prmEstado)

        ' The parameter name @decha must match the procedure as written. SqlDbType.DateTime only
        ' accepts dates from the year 1753 onward, so an unassigned Date (year 1) fails when the
        ' command executes.
        Dim prmfecha As SqlParameter = New SqlParameter("@decha", SqlDbType.DateTime)
        prmfecha.Value = decha
        cmd.Parameters.Add(prmfecha)

        ' cta is sent as fixed-length Char, sized from the string it carries, the same way as
        ' @Serie.
        Dim prmCta As SqlParameter = New SqlParameter("@cta", SqlDbType.Char)
        prmCta.Value = cta
        cmd.Parameters.Add(prmCta)

        Dim prmcita As SqlParameter = New SqlParameter("@idcita", SqlDbType.Int)
        prmcita.Value = Cita
        cmd.Parameters.Add(prmcita)
        'creamos el valor de retorno 
        Dim prmValueRetorno As SqlParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' A ReturnValue parameter is filled with the integer from the procedure's RETURN
        ' statement. A procedure that ends without an explicit RETURN yields 0.
        prmValueRetorno.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(prmValueRetorno)

        Try
            ' ExecuteNonQuery has to finish before @RETURN_VALUE is read, because the return value
            ' is only filled in once the call has completed. The row count it reports is ignored.
            cmd.ExecuteNonQuery()
            'obtenemos el valor de retorno
            NuevoMatriculacion = CType(cmd.Parameters.Item("@RETURN_VALUE").Value, Integer)
        Finally
            ' The connection is closed even when a step above threw an exception.
            Connection.Close()
        End Try
    End Function

#End Region

#Region "NuevoPuerto"

    ''' <summary>
    ''' Sends one call to dbo.gestion_NuevoPuerto with the thirteen port fields and returns the
    ''' procedure's RETURN code as an Integer. It follows the same open, bind, execute and close
    ''' sequence as NuevoMatriculacion. All fields except identidad and idpais travel as NVarChar.
    ''' </summary>
    Public Function NuevoPuerto(ByVal CadenaConexion As String, ByVal descripcion As String, ByVal identidad As Integer, ByVal email As String, ByVal direccion As String, ByVal poblacion As String, ByVal provincia As String, ByVal idpais As Integer, ByVal cp As String, ByVal telefono As String, ByVal fax As String, ByVal contacto As String, ByVal observaciones As String, ByVal imagen As String) As Integer

        ' As in NuevoMatriculacion, each call gets its own connection, so there is no shared state
        ' between calls.
        Dim Connection As SqlConnection = New SqlConnection(CadenaConexion)
        'ponemos el error
        Try
            ' The connection was just created and is therefore Closed, so Open runs on every call.
            If Not Connection.State = ConnectionState.Open Then
                Connection.Open()
            End If
        Catch sqlexc As SqlException
            ' Reports the connection error in a message box and rethrows it; the caller sees the
            ' same SqlException.
            MessageBox.Show(sqlexc.Message)
            Throw
        End Try
        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = Connection
        ' Parameters are bound by name to this procedure, so renaming one here without changing
        ' the procedure makes the call fail on the server.
        cmd.CommandText = "dbo.gestion_NuevoPuerto"
        cmd.CommandType = CommandType.StoredProcedure
        'creamos los parametros y los añadimos al comando
        Dim prmDescripcion As SqlParameter = New SqlParameter("Descripcion", SqlDbType.NVarChar)
        prmDescripcion.Value = descripcion
        cmd.Parameters.Add(prmDescripcion)

        ' identidad and idpais are the only Integer inputs among the port fields.
        Dim prmIdEntidad As SqlParameter = New SqlParameter("@identidad", SqlDbType.Int)
        prmIdEntidad.Value = identidad
        cmd.Parameters.Add(prmIdEntidad)

        Dim prmEmail As SqlParameter = New SqlParameter("@email", SqlDbType.NVarChar)
        prmEmail.Value = email
        cmd.Parameters.Add(prmEmail)

        Dim prmDireccion As SqlParameter = New SqlParameter("@direccion", SqlDbType.NVarChar)
        prmDireccion.Value = direccion
        cmd.Parameters.Add(prmDireccion)

        Dim prmPoblacion As SqlParameter = New SqlParameter("@poblacion", SqlDbType.NVarChar)
        prmPoblacion.Value = poblacion
        cmd.Parameters.Add(prmPoblacion)

        Dim prmProvincia As SqlParameter = New SqlParameter("@provincia", SqlDbType.NVarChar)
        prmProvincia.Value = provincia
        cmd.Parameters.Add(prmProvincia)

        Dim prmIdPais As SqlParameter = New SqlParameter("@idpais", SqlDbType.Int)
        prmIdPais.Value = idpais
        cmd.Parameters.Add(prmIdPais)

        Dim prmcp As SqlParameter = New SqlParameter("@cp", SqlDbType.NVarChar)
        prmcp.Value = cp
        cmd.Parameters.Add(prmcp)

        Dim prmTelefono As SqlParameter = New SqlParameter("@telefono", SqlDbType.NVarChar)
        prmTelefono.Value = telefono
        cmd.Parameters.Add(prmTelefono)

        Dim prmFax As SqlParameter = New SqlParameter("@fax", SqlDbType.NVarChar)
        prmFax.Value = fax
        cmd.Parameters.Add(prmFax)

        Dim prmContacto As SqlParameter = New SqlParameter("@contacto", SqlDbType.NVarChar)
        prmContacto.Value = contacto
        cmd.Parameters.Add(prmContacto)

        Dim prmObservaciones As SqlParameter = New SqlParameter("@observaciones", SqlDbType.NVarChar)
        prmObservaciones.Value = observaciones
        cmd.Parameters.Add(prmObservaciones)

        ' imagen is handled like the other text fields: a string sent as NVarChar, with the size
        ' taken from the value.
        Dim prmImagen As SqlParameter = New SqlParameter("@imagen", SqlDbType.NVarChar)
        prmImagen.Value = imagen
        cmd.Parameters.Add(prmImagen)
        'creamos el valor de retorno 
        Dim prmValueRetorno As SqlParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' Collects the integer the procedure hands back; that number becomes the function's result
        ' once the command has executed.
        prmValueRetorno.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(prmValueRetorno)

        Try
            ' The result is read from the parameters collection only after execution completes. If
            ' ExecuteNonQuery throws, the exception reaches the caller and no value is returned.
            cmd.ExecuteNonQuery()
            'obtenemos el valor de retorno
            NuevoPuerto = CType(cmd.Parameters.Item("@RETURN_VALUE").Value, Integer)
        Finally
            ' The connection is closed even when something above threw.
            Connection.Close()
        End Try
    End Function

#End Region


End Class
End Namespace
