Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' Inserts a worker, including port, enrolment, medical certificate and title data, through
    ''' dbo.gestion_NuevoTrabajador and returns the procedure's RETURN value. Every argument is
    ''' always sent. A caller with no leaving date or licence date must still pass a Date inside the
    ''' SQL DateTime range.
    ''' </summary>
    Public Function NuevoTrabajador(ByVal CadenaConexion As String, _
                                    ByVal nombre As String, _
                                    ByVal direccion As String, _
                                    ByVal poblacion As String, _
                                    ByVal cp As String, _
                                    ByVal provincia As String, _
                                    ByVal telefono As String, _
                                    ByVal movil As String, _
                                    ByVal cif As String, _
                                    ByVal nss As String, _
                                    ByVal fnacimiento As Date, _
                                    ByVal estadocivil As Integer, _
                                    ByVal hijos As Integer, _
                                    ByVal carnetconducir As Boolean, _
                                    ByVal fechacarne As Date, _
                                    ByVal tipocarnre As String, _
                                    ByVal contrato As String, _
                                    ByVal falta As Date, _
                                    ByVal fbaja As Date, _
                                    ByVal nomina As Double, _
                                    ByVal extras As Integer, _
                                    ByVal imprteextra As Double, _
                                    ByVal retenciones As Double, _
                                    ByVal ss As Double, _
                                    ByVal vestuario As Boolean, _
                                    ByVal descripcionvesturario As String, _
                                    ByVal estudio As String, _
                                    ByVal curso As String, _
                                    ByVal observaciones As String, _
                                    ByVal importehora As Double, _
                                    ByVal fechacontrato As Date, _
                                    ByVal duracioncontrato As Integer, _
                                    ByVal idpais As Integer, _
                                    ByVal idpuertoenrole As Integer, _
                                    ByVal fecenrole As Date, _
                                    ByVal idpuertodesenrole As Integer, _
                                    ByVal fecdesenrole As Date, _
                                    ByVal cermedicoaptitud As Date, _
                                    ByVal idcermedico As Integer, _
                                    ByVal fecmedcadu As Date, _
                                    ByVal cargo As Integer, _
                                    ByVal nim As String, _
                                    ByVal naf As String, _
                                    ByVal ed As Integer, _
                                    ByVal folio As String, _
                                    ByVal idtitulo As Integer, _
                                    ByVal numdoc As String, _
                                    ByVal imagen As String) As Integer

        ' Each call opens and closes its own connection. No connection is shared between methods
        ' or kept in the class.
        Dim conexion As New SqlConnection(CadenaConexion)
        ' If Open throws SqlException, the message is shown and the exception is then passed on to
        ' the caller. Exceptions from Open that are not SqlException pass straight to the caller.
        Try
            If conexion.State <> ConnectionState.Open Then
                conexion.Open()
            End If   'Open Connection
        Catch ex As SqlException
            ' This shows a modal dialog from the data layer and blocks the calling thread until it
            ' is dismissed. The exception then tells the caller that the open failed.
            MessageBox.Show(ex.Message)
            Throw
        End Try

        'Now make a SqlCommand object
        Dim comando As New SqlCommand 'Make sqlCommand
        comando.Connection = conexion 'Conect sqlConnection to sqlCommand
        ' With CommandType.StoredProcedure, parameters are bound by name, not by position. Each
        ' "@..." name below must equal the procedure's parameter name, and the order of the Add
        ' calls does not matter.
        comando.CommandText = "dbo.gestion_NuevoTrabajador"
        comando.CommandType = CommandType.StoredProcedure

        Dim paramRetorno As SqlParameter
        Dim paramNombre As SqlParameter
        Dim paramDireccion As SqlParameter
        Dim paramPoblacion As SqlParameter
        Dim paramCp As SqlParameter
        Dim paramProvincia As SqlParameter
        Dim paramTelefono As SqlParameter
        Dim paramMovil As SqlParameter
        Dim paramCif As SqlParameter
        Dim paramNss As SqlParameter
        Dim paramFNacimiento As SqlParameter
        Dim paramEstadoCivil As SqlParameter
        Dim paramHijos As SqlParameter
        Dim paramCarnetConducir As SqlParameter
        Dim paramFechaCarne As SqlParameter
        Dim paramTipoCarnet As SqlParameter
        Dim paramContrato As SqlParameter
        Dim paramFAlta As SqlParameter
        Dim paramFBaja As SqlParameter
        Dim paramNomina As SqlParameter
        Dim paramExtras As SqlParameter
        Dim paramImprteExtra As SqlParameter
        Dim paramRetenciones As SqlParameter
        Dim paramSS As SqlParameter
        Dim paramVestuario As SqlParameter
        Dim paramDescripcionVesturario As SqlParameter
        Dim paramEstudio As SqlParameter
        Dim paramCurso As SqlParameter
        Dim paramObservaciones As SqlParameter
        Dim paramImporteHora As SqlParameter
        Dim paramFechaContrato As SqlParameter
        Dim paramDuracionContrato As SqlParameter
        Dim paramIdPais As SqlParameter
        Dim paramIdPuertoEnRole As SqlParameter
        Dim paramFECEnrole As SqlParameter
        Dim paramIdPuertoDesenrole As SqlParameter
        Dim paramFecDesEnrole As SqlParameter
        Dim paramCerMedicoAptitud As SqlParameter
        Dim paramIdCerMEdico As SqlParameter
        Dim paramFecMEdCadu As SqlParameter
        Dim paramCargo As SqlParameter
        Dim paramNIM As SqlParameter
        Dim paramNAF As SqlParameter
        Dim paramED As SqlParameter
        Dim paramFolio As SqlParameter
        Dim paramIDTitulo As SqlParameter
        Dim paramNumDoc As SqlParameter
        Dim paramImagen As SqlParameter


        'This is for returning a value from a stored procedure
        Dim returnValue As Integer





        ' NVarChar parameters have no Size set, so SqlClient sizes each one from the string it
        ' carries. A Nothing value means the parameter is not sent at all, and the procedure then
        ' uses its default or raises an error. A SQL NULL needs DBNull.Value.
        paramNombre = New SqlParameter("@nombre", SqlDbType.NVarChar)
        paramNombre.Value = nombre
        comando.Parameters.Add(paramNombre)

        paramDireccion = New SqlParameter("@direccion", SqlDbType.NVarChar)
        paramDireccion.Value = direccion
        comando.Parameters.Add(paramDireccion)

        paramPoblacion = New SqlParameter("@poblacion", SqlDbType.NVarChar)
        paramPoblacion.Value = poblacion
        comando.Parameters.Add(paramPoblacion)

        paramCp = New SqlParameter("@cp", SqlDbType.NVarChar)
        paramCp.Value = cp
        comando.Parameters.Add(paramCp)

        paramProvincia = New SqlParameter("@provincia", SqlDbType.NVarChar)
        paramProvincia.Value = provincia
        comando.Parameters.Add(paramProvincia)

        paramTelefono = New SqlParameter("@telefono", SqlDbType.NVarChar)
        paramTelefono.Value = telefono
        comando.Parameters.Add(paramTelefono)

        paramMovil = New SqlParameter("@movil", SqlDbType.NVarChar)
        paramMovil.Value = movil
        comando.Parameters.Add(paramMovil)

        paramCif = New SqlParameter("@cif", SqlDbType.NVarChar)
        paramCif.Value = cif
        comando.Parameters.Add(paramCif)

        paramNss = New SqlParameter("@nss", SqlDbType.NVarChar)
        paramNss.Value = nss
        comando.Parameters.Add(paramNss)

        ' DateTime parameters reject values below the SQL DateTime range. An unset Date
        ' (Date.MinValue) here or in any later date parameter makes ExecuteNonQuery throw.
        paramFNacimiento = New SqlParameter("@fnacimiento", SqlDbType.DateTime)
        paramFNacimiento.Value = fnacimiento
        comando.Parameters.Add(paramFNacimiento)

        paramEstadoCivil = New SqlParameter("@estadocivil", SqlDbType.Int)
        paramEstadoCivil.Value = estadocivil
        comando.Parameters.Add(paramEstadoCivil)

        paramHijos = New SqlParameter("@hijos", SqlDbType.Int)
        paramHijos.Value = hijos
        comando.Parameters.Add(paramHijos)

        paramCarnetConducir = New SqlParameter("@carnetconducir", SqlDbType.Bit)
        paramCarnetConducir.Value = carnetconducir
        comando.Parameters.Add(paramCarnetConducir)

        paramFechaCarne = New SqlParameter("@fechacarne", SqlDbType.DateTime)
        paramFechaCarne.Value = fechacarne
        comando.Parameters.Add(paramFechaCarne)

        ' The name "@tipocarnre" is matched literally against the procedure, so it can only change
        ' together with the procedure's parameter.
        paramTipoCarnet = New SqlParameter("@tipocarnre", SqlDbType.NVarChar)
        paramTipoCarnet.Value = tipocarnre
        comando.Parameters.Add(paramTipoCarnet)

        paramContrato = New SqlParameter("@contrato", SqlDbType.NVarChar)
        paramContrato.Value = contrato
        comando.Parameters.Add(paramContrato)

        paramFAlta = New SqlParameter("@falta", SqlDbType.DateTime)
        paramFAlta.Value = falta
        comando.Parameters.Add(paramFAlta)

        paramFBaja = New SqlParameter("@fbaja", SqlDbType.DateTime)
        paramFBaja.Value = fbaja
        comando.Parameters.Add(paramFBaja)

        ' Money holds four decimal places, so the Double is stored at that precision. A value
        ' outside the Money range makes the call fail.
        paramNomina = New SqlParameter("@nomina", SqlDbType.Money)
        paramNomina.Value = nomina
        comando.Parameters.Add(paramNomina)

        paramExtras = New SqlParameter("@extras", SqlDbType.Int)
        paramExtras.Value = extras
        comando.Parameters.Add(paramExtras)

        paramImprteExtra = New SqlParameter("@imprteextra", SqlDbType.Money)
        paramImprteExtra.Value = imprteextra
        comando.Parameters.Add(paramImprteExtra)

        paramRetenciones = New SqlParameter("@retenciones", SqlDbType.Money)
        paramRetenciones.Value = retenciones
        comando.Parameters.Add(paramRetenciones)

        paramSS = New SqlParameter("@ss", SqlDbType.Money)
        paramSS.Value = ss
        comando.Parameters.Add(paramSS)

        paramVestuario = New SqlParameter("@vestuario", SqlDbType.Bit)
        paramVestuario.Value = vestuario
        comando.Parameters.Add(paramVestuario)

        paramDescripcionVesturario = New SqlParameter("@descripcionvesturario", SqlDbType.NVarChar)
        paramDescripcionVesturario.Value = descripcionvesturario
        comando.Parameters.Add(paramDescripcionVesturario)

        paramEstudio = New SqlParameter("@estudio", SqlDbType.NVarChar)
        paramEstudio.Value = estudio
        comando.Parameters.Add(paramEstudio)

        paramCurso = New SqlParameter("@curso", SqlDbType.NVarChar)
        paramCurso.Value = curso
        comando.Parameters.Add(paramCurso)

        paramObservaciones = New SqlParameter("@observaciones", SqlDbType.NVarChar)
        paramObservaciones.Value = observaciones
        comando.Parameters.Add(paramObservaciones)

        paramImporteHora = New SqlParameter("@importehora", SqlDbType.Money)
        paramImporteHora.Value = importehora
        comando.Parameters.Add(paramImporteHora)

        paramFechaContrato = New SqlParameter("@fechacontrato", SqlDbType.DateTime)
        paramFechaContrato.Value = fechacontrato
        comando.Parameters.Add(paramFechaContrato)

        paramDuracionContrato = New SqlParameter("@duracioncontrato", SqlDbType.Int)
        paramDuracionContrato.Value = duracioncontrato
        comando.Parameters.Add(paramDuracionContrato)

        paramIdPais = New SqlParameter("@idpais", SqlDbType.Int)
        paramIdPais.Value = idpais
        comando.Parameters.Add(paramIdPais)

        paramIdPuertoEnRole = New SqlParameter("@idpuertoenrole", SqlDbType.Int)
        paramIdPuertoEnRole.Value = idpuertoenrole
        comando.Parameters.Add(paramIdPuertoEnRole)

        paramFECEnrole = New SqlParameter("@fecenrole", SqlDbType.DateTime)
        paramFECEnrole.Value = fecenrole
        comando.Parameters.Add(paramFECEnrole)

        paramIdPuertoDesenrole = New SqlParameter("@idpuertodesenrole", SqlDbType.Int)
        paramIdPuertoDesenrole.Value = idpuertodesenrole
        comando.Parameters.Add(paramIdPuertoDesenrole)

        paramFecDesEnrole = New SqlParameter("@fecdesenrole", SqlDbType.DateTime)
        paramFecDesEnrole.Value = fecdesenrole
        comando.Parameters.Add(paramFecDesEnrole)

        paramCerMedicoAptitud = New SqlParameter("@cermedicoaptitud", SqlDbType.DateTime)
        paramCerMedicoAptitud.Value = cermedicoaptitud
        comando.Parameters.Add(paramCerMedicoAptitud)

        paramIdCerMEdico = New SqlParameter("@idcermedico", SqlDbType.Int)
        paramIdCerMEdico.Value = idcermedico
        comando.Parameters.Add(paramIdCerMEdico)

        paramFecMEdCadu = New SqlParameter("@fecmedcadu", SqlDbType.DateTime)
        paramFecMEdCadu.Value = fecmedcadu
        comando.Parameters.Add(paramFecMEdCadu)

        paramCargo = New SqlParameter("@cargo", SqlDbType.Int)
        paramCargo.Value = cargo
        comando.Parameters.Add(paramCargo)

        paramNIM = New SqlParameter("@nim", SqlDbType.NVarChar)
        paramNIM.Value = nim
        comando.Parameters.Add(paramNIM)

        paramNAF = New SqlParameter("@naf", SqlDbType.NVarChar)
        paramNAF.Value = naf
        comando.Parameters.Add(paramNAF)

        paramED = New SqlParameter("@ed", SqlDbType.Int)
        paramED.Value = ed
        comando.Parameters.Add(paramED)

        paramFolio = New SqlParameter("@folio", SqlDbType.NVarChar)
        paramFolio.Value = folio
        comando.Parameters.Add(paramFolio)

        paramIDTitulo = New SqlParameter("@idtitulo", SqlDbType.Int)
        paramIDTitulo.Value = idtitulo
        comando.Parameters.Add(paramIDTitulo)

        paramNumDoc = New SqlParameter("@numdoc", SqlDbType.NVarChar)
        paramNumDoc.Value = numdoc
        comando.Parameters.Add(paramNumDoc)

        paramImagen = New SqlParameter("@imagen", SqlDbType.NVarChar)
        paramImagen.Value = imagen
        comando.Parameters.Add(paramImagen)

        'Aqui, capturamos el valor devuelto por el PROCEDIMIENTO ALMACENADO.
        paramRetorno = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' ReturnValue direction picks up the integer from the procedure's RETURN statement. This
        ' name is not sent to the server, so any name works as long as the lookup after
        ' ExecuteNonQuery uses the same one.
        paramRetorno.Direction = ParameterDirection.ReturnValue
        comando.Parameters.Add(paramRetorno)

        'Ahora ejecutamos el comando
        Try
            comando.ExecuteNonQuery()
            'NEWID es el valor de retorno devuelto por el PROCEDIMIENTO ALMACEnado.
            'Precisamente el valor almacenado en la Instrucción RETURN.
            returnValue = CInt(comando.Parameters("@RETURN_VALUE").Value)
        Finally
            'Se cierra la conexión
            conexion.Close()
        End Try
        Return returnValue
    End Function


    ''' <summary>
    ''' Stores a terminal through dbo.gestion_NuevoTerminal. It follows the same open, execute and
    ''' return sequence as NuevoTrabajador, with the same behaviour when the open fails.
    ''' </summary>
    Public Function NuevoTerminal(ByVal CadenaConexion As String, _
                                  ByVal descripcion As String, _
                                  ByVal defecto As Boolean, _
                                  ByVal comercial As Integer, _
                                  ByVal horainicio As Date, _
                                  ByVal horafinal As Date, _
                                  ByVal tarifa As Integer, _
                                  ByVal idcentro As Integer _
                                  ) As Integer
        ' En este método almacenamos un Terminal en la base de datos.
        'Le pasamos los siguientes parámetros.

        ' - DESCRIPCION: La descripcion del Terminal
        ' - DEFECTO : El terminal por defecto
        ' - COMERCIAL: El comercial asignado al terminal
        ' - HORAINICIO: La hora de inicio del terminal
        ' - HORAFINAL: La hora de cierre del terminal
        ' - TARIFA: La tarifa que se le asigna al terminal
        ' - IDCENTRO: El centro al que pertenece el terminal
        '
        ' El valor de retorno es la ID del Terminal insertada

        'Create Instance of Connection and Command Object 
        Dim conexion As New SqlConnection(CadenaConexion)
        Try
            If conexion.State <> ConnectionState.Open Then
                conexion.Open()
            End If   'Open Connection
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        'Now make a SqlCommand object
        Dim comando As New SqlCommand 'Make sqlCommand
        comando.Connection = conexion 'Conect sqlConnection to sqlCommand
        comando.CommandText = "dbo.gestion_NuevoTerminal"
        comando.CommandType = CommandType.StoredProcedure

        Dim paramRetorno As SqlParameter
        Dim paramdescripcion As SqlParameter
        Dim paramdefecto As SqlParameter
        Dim paramcomercial As SqlParameter
        Dim paramhorainicio As SqlParameter
        Dim paramhorafinal As SqlParameter
        Dim paramtarifa As SqlParameter
        Dim paramidcentro As SqlParameter


        paramdescripcion = New SqlParameter("@descripcion", SqlDbType.NVarChar)
        paramdescripcion.Value = descripcion
        comando.Parameters.Add(paramdescripcion)

        paramdefecto = New SqlParameter("@defecto", SqlDbType.Bit)
        paramdefecto.Value = defecto
        comando.Parameters.Add(paramdefecto)

        paramcomercial = New SqlParameter("@comercial", SqlDbType.Int)
        paramcomercial.Value = comercial
        comando.Parameters.Add(paramcomercial)

        ' horainicio and horafinal are sent as full DateTime values, so their date part is stored
        ' too. That date part must fall inside the SQL DateTime range even when only the time is
        ' of interest.
        paramhorainicio = New SqlParameter("@horainicio", SqlDbType.DateTime)
        paramhorainicio.Value = horainicio
        comando.Parameters.Add(paramhorainicio)

        paramhorafinal = New SqlParameter("@horafinal", SqlDbType.DateTime)
        paramhorafinal.Value = horafinal
        comando.Parameters.Add(paramhorafinal)

        paramtarifa = New SqlParameter("@tarifa", SqlDbType.Int)
        paramtarifa.Value = tarifa
        comando.Parameters.Add(paramtarifa)

        paramidcentro = New SqlParameter("@idcentro", SqlDbType.Int)
        paramidcentro.Value = idcentro
        comando.Parameters.Add(paramidcentro)

        'Aqui, capturamos el valor devuelto por el PROCEDIMIENTO ALMACENADO.
        paramRetorno = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramRetorno.Direction = ParameterDirection.ReturnValue
        comando.Parameters.Add(paramRetorno)

        'Ahora ejecutamos el comando
        Dim returnValue As Integer
        Try
            comando.ExecuteNonQuery()
            'NEWID es el valor de retorno devuelto por el PROCEDIMIENTO ALMACEnado.
            'Precisamente el valor almacenado en la Instrucción RETURN.
            returnValue = CInt(comando.Parameters("@RETURN_VALUE").Value)
        Finally
            'Se cierra la conexión
            conexion.Close()
        End Try
        Return returnValue
    End Function


    ''' <summary>
    ''' Stores a shift through dbo.gestion_NuevoTurno and returns the procedure's RETURN value.
    ''' </summary>
    Public Function NuevoTurno(ByVal CadenaConexion As String, _
                               ByVal descripcion As String, _
                               ByVal horainicio As Date, _
                               ByVal horafinal As Date) As Integer
        ' En este método almacenamos un turno en la base de datos.
        'Le pasamos los siguientes parámetros.

        ' - DESCRIPCION: La descripcion del turno
        ' - HORA INICIO: La hora de inicio del turno
        ' - HORA FINAL: La hora final del turno
        '
        ' El valor de retorno es la ID del turno insertado

        'Create Instance of Connection and Command Object 
        Dim conexion As New SqlConnection(CadenaConexion)
        Try
            If conexion.State <> ConnectionState.Open Then
                conexion.Open()
            End If   'Open Connection
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        'Now make a SqlCommand object
        Dim comando As New SqlCommand 'Make sqlCommand
        comando.Connection = conexion 'Conect sqlConnection to sqlCommand
        comando.CommandText = "dbo.gestion_NuevoTurno"
        comando.CommandType = CommandType.StoredProcedure

        Dim paramRetorno As SqlParameter
        Dim paramDescripcion As SqlParameter
        Dim paramHoraInicioDefec As SqlParameter
        Dim paramHoraFinalDefect As SqlParameter

        paramDescripcion = New SqlParameter("@descripcion", SqlDbType.NVarChar)
        paramDescripcion.Value = descripcion
        comando.Parameters.Add(paramDescripcion)

        ' horainicio is sent under the name "@desdefec" and horafinal under "@hastafec". It is
        ' these procedure names, not the argument names, that must match.
        paramHoraInicioDefec = New SqlParameter("@desdefec", SqlDbType.DateTime)
        paramHoraInicioDefec.Value = horainicio
        comando.Parameters.Add(paramHoraInicioDefec)

        paramHoraFinalDefect = New SqlParameter("@hastafec", SqlDbType.DateTime)
        paramHoraFinalDefect.Value = horafinal
        comando.Parameters.Add(paramHoraFinalDefect)


        'Aqui, capturamos el valor devuelto por el PROCEDIMIENTO ALMACENADO.
        paramRetorno = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramRetorno.Direction = ParameterDirection.ReturnValue
        comando.Parameters.Add(paramRetorno)

        'Ahora ejecutamos el comando
        Dim returnValue As Integer
        Try
            comando.ExecuteNonQuery()
            'NEWID es el valor de retorno devuelto por el PROCEDIMIENTO ALMACEnado.
            'Precisamente el valor almacenado en la Instrucción RETURN.
            returnValue = CInt(comando.Parameters("@RETURN_VALUE").Value)
        Finally
            'Se cierra la conexión
            conexion.Close()
        End Try
        Return returnValue
    End Function


    ''' <summary>
    ''' Stores a permission group and its four Boolean flags through dbo.ges_NuevoGrupo. The
    ''' procedure prefix here is "ges_", not "gestion_".
    ''' </summary>
    Public Function NuevoGrupo(ByVal CadenaConexion As String, _
                               ByVal descripcion As String, _
                               ByVal observaciones As String, _
                               ByVal crear As Boolean, _
                               ByVal modificar As Boolean, _
                               ByVal borrar As Boolean, _
                               ByVal propiedades As Boolean) As Integer
        ' En este método almacenamos un grupo en la base de datos.
        'Le pasamos los siguientes parámetros.

        ' - DESCRIPCION: La descripcion del grupo
        ' - OBSERVACIONES: Las observaciones del grupo
        ' - CREAR: Los permisos para crear
        ' - MODIFICAR: Los permisos para modificar
        ' - BORRAR: Los permisos para borrar
        ' - PROPIEDADES: Los permisos para propiedades
        '
        ' El valor de retorno es la ID del grupo insertado

        'Create Instance of Connection and Command Object 
        Dim conexion As New SqlConnection(CadenaConexion)
        Try
            If conexion.State <> ConnectionState.Open Then
                conexion.Open()
            End If   'Open Connection
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        'Now make a SqlCommand object
        Dim comando As New SqlCommand 'Make sqlCommand
        comando.Connection = conexion 'Conect sqlConnection to sqlCommand
        comando.CommandText = "dbo.ges_NuevoGrupo"
        comando.CommandType = CommandType.StoredProcedure

        Dim paramRetorno As SqlParameter
        Dim paramDescripcion As SqlParameter
        Dim paramObservaciones As SqlParameter
        Dim paramCrear As SqlParameter
        Dim paramModificar As SqlParameter
        Dim paramBorrar As SqlParameter
        Dim paramPropiedades As SqlParameter

        ' These Char parameters send non-Unicode text, unlike the NVarChar parameters in the other
        ' methods. Characters outside the database code page do not arrive as typed. The size is
        ' taken from the value, so no padding is added on this side.
        paramDescripcion = New SqlParameter("@Descripcion", SqlDbType.Char)
        paramDescripcion.Value = descripcion
        comando.Parameters.Add(paramDescripcion)

        paramObservaciones = New SqlParameter("@observaciones", SqlDbType.Char)
        paramObservaciones.Value = observaciones
        comando.Parameters.Add(paramObservaciones)

        paramCrear = New SqlParameter("@crear", SqlDbType.Bit)
        paramCrear.Value = crear
        comando.Parameters.Add(paramCrear)

        paramModificar = New SqlParameter("@modificar", SqlDbType.Bit)
        paramModificar.Value = modificar
        comando.Parameters.Add(paramModificar)

        paramBorrar = New SqlParameter("@borrar", SqlDbType.Bit)
        paramBorrar.Value = borrar
        comando.Parameters.Add(paramBorrar)

        paramPropiedades = New SqlParameter("@propiedades", SqlDbType.Bit)
        paramPropiedades.Value = propiedades
        comando.Parameters.Add(paramPropiedades)


        'Aqui, capturamos el valor devuelto por el PROCEDIMIENTO ALMACENADO.
        paramRetorno = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramRetorno.Direction = ParameterDirection.ReturnValue
        comando.Parameters.Add(paramRetorno)

        'Ahora ejecutamos el comando
        Dim returnValue As Integer
        Try
            comando.ExecuteNonQuery()
            'NEWID es el valor de retorno devuelto por el PROCEDIMIENTO ALMACEnado.
            'Precisamente el valor almacenado en la Instrucción RETURN.
            returnValue = CInt(comando.Parameters("@RETURN_VALUE").Value)
        Finally
            'Se cierra la conexión
            conexion.Close()
        End Try
        Return returnValue
    End Function


    ''' <summary>
    ''' Records an access entry for a user, application and option through dbo.ges_NuevoAcceso and
    ''' returns the procedure's RETURN value.
    ''' </summary>
    Public Function NuevoAcceso(ByVal CadenaConexion As String, _
                                ByVal idusuario As Integer, _
                                ByVal aplicacion As Integer, _
                                ByVal opcion As String, _
                                ByVal visible As Boolean, _
                                ByVal url As String) As Integer
        ' En este método almacenamos un acceso en la base de datos.
        'Le pasamos los siguientes parámetros.

        ' - IDUSUARIO: el usuario que realiza el acceso
        ' - APLICACION: la aplicacion a la que se accede
        ' - OPCION: la opcion que accede
        ' - VISIBLE: booleano indicando si visible o no
        ' - URL: la dirección o path al que se accede.
        '
        ' El valor de retorno es la ID del acceso insertado

        'Create Instance of Connection and Command Object 
        Dim conexion As New SqlConnection(CadenaConexion)
        Try
            If conexion.State <> ConnectionState.Open Then
                conexion.Open()
            End If   'Open Connection
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        'Now make a SqlCommand object
        Dim comando As New SqlCommand 'Make sqlCommand
        comando.Connection = conexion 'Conect sqlConnection to sqlCommand
        comando.CommandText = "dbo.ges_NuevoAcceso"
        comando.CommandType = CommandType.StoredProcedure

        Dim paramRetorno As SqlParameter
        Dim paramIDUsuario As SqlParameter
        Dim paramAplicacion As SqlParameter
        Dim paramOpcion As SqlParameter
        Dim paramVisible As SqlParameter
        Dim paramURL As SqlParameter

        paramIDUsuario = New SqlParameter("@idusuario", SqlDbType.Int)
        paramIDUsuario.Value = idusuario
        comando.Parameters.Add(paramIDUsuario)

        paramAplicacion = New SqlParameter("@aplicacion", SqlDbType.Int)
        paramAplicacion.Value = aplicacion
        comando.Parameters.Add(paramAplicacion)

        ' @opcion and @url are Char, as in NuevoGrupo, so the text is sent non-Unicode. A path
        ' with characters outside the code page reaches the procedure altered.
        paramOpcion = New SqlParameter("@opcion", SqlDbType.Char)
        paramOpcion.Value = opcion
        comando.Parameters.Add(paramOpcion)

        paramVisible = New SqlParameter("@visible", SqlDbType.Bit)
        paramVisible.Value = visible
        comando.Parameters.Add(paramVisible)

        paramURL = New SqlParameter("@url", SqlDbType.Char)
        paramURL.Value = url
        comando.Parameters.Add(paramURL)


        'Aqui, capturamos el valor devuelto por el PROCEDIMIENTO ALMACENADO.
        paramRetorno = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramRetorno.Direction = ParameterDirection.ReturnValue
        comando.Parameters.Add(paramRetorno)

        'Ahora ejecutamos el comando
        Dim returnValue As Integer
        Try
            comando.ExecuteNonQuery()
            'NEWID es el valor de retorno devuelto por el PROCEDIMIENTO ALMACEnado.
            'Precisamente el valor almacenado en la Instrucción RETURN.
            returnValue = CShort(comando.Parameters("@RETURN_VALUE").Value)
        Finally
            'Se cierra la conexión
            conexion.Close()
        End Try
        Return returnValue
    End Function

    ''' <summary>
    ''' Records a cash-register movement through dbo.gestion_NuevoESMovimientoCaja. All nine values
    ''' are always sent. idproveedor and idcliente are plain Integer, so a movement with no supplier
    ''' or no customer still passes a number, never SQL NULL.
    ''' </summary>
    Public Function NuevoESMovimientoCaja(ByVal CadenaConexion As String, _
                                          ByVal tipo As Integer, _
                                          ByVal concepto As String, _
                                          ByVal documento As String, _
                                          ByVal importe As Double, _
                                          ByVal idproveedor As Integer, _
                                          ByVal idcliente As Integer, _
                                          ByVal idfpago As Integer, _
                                          ByVal fecha As Date, _
                                          ByVal idusuario As Integer) As Integer
        ' En este método almacenamos un movimiento de caja en la base de datos.
        'Le pasamos los siguientes parámetros.

        ' - TIPO: El tipo de movimiento a insertar
        '
        ' El valor de retorno es la ID del movimiento insertado

        'Create Instance of Connection and Command Object 
        Dim conexion As New SqlConnection(CadenaConexion)
        Try
            If conexion.State <> ConnectionState.Open Then
                conexion.Open()
            End If   'Open Connection
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        'Now make a SqlCommand object
        Dim comando As New SqlCommand 'Make sqlCommand
        comando.Connection = conexion 'Conect sqlConnection to sqlCommand
        comando.CommandText = "dbo.gestion_NuevoESMovimientoCaja"
        comando.CommandType = CommandType.StoredProcedure

        Dim paramRetorno As SqlParameter
        Dim paramidusuario As SqlParameter
        Dim paramfecha As SqlParameter
        Dim paramidfpago As SqlParameter
        Dim paramidcliente As SqlParameter
        Dim paramidproveedor As SqlParameter
        Dim paramimporte As SqlParameter
        Dim paramdocumento As SqlParameter
        Dim paramconcepto As SqlParameter
        Dim paramtipo As SqlParameter


        ' Parameters are added in argument order, although the declarations above list them in
        ' reverse. Only the names tie them to the procedure.
        paramtipo = New SqlParameter("@tipo", SqlDbType.Int)
        paramtipo.Value = tipo
        comando.Parameters.Add(paramtipo)

        paramconcepto = New SqlParameter("@concepto", SqlDbType.NVarChar)
        paramconcepto.Value = concepto
        comando.Parameters.Add(paramconcepto)

        paramdocumento = New SqlParameter("@documento", SqlDbType.NVarChar)
        paramdocumento.Value = documento
        comando.Parameters.Add(paramdocumento)

        ' importe is sent as Money with four decimal places. No check on its sign or range is made
        ' before sending.
        paramimporte = New SqlParameter("@importe", SqlDbType.Money)
        paramimporte.Value = importe
        comando.Parameters.Add(paramimporte)

        paramidproveedor = New SqlParameter("@idproveedor", SqlDbType.Int)
        paramidproveedor.Value = idproveedor
        comando.Parameters.Add(paramidproveedor)

        paramidcliente = New SqlParameter("@idcliente", SqlDbType.Int)
        paramidcliente.Value = idcliente
        comando.Parameters.Add(paramidcliente)

        paramidfpago = New SqlParameter("@idfpago", SqlDbType.Int)
        paramidfpago.Value = idfpago
        comando.Parameters.Add(paramidfpago)

        paramfecha = New SqlParameter("@fecha", SqlDbType.DateTime)
        paramfecha.Value = fecha
        comando.Parameters.Add(paramfecha)

        paramidusuario = New SqlParameter("@idusuario", SqlDbType.Int)
        paramidusuario.Value = idusuario
        comando.Parameters.Add(paramidusuario)

        'Aqui, capturamos el valor devuelto por el PROCEDIMIENTO ALMACENADO.
        paramRetorno = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramRetorno.Direction = ParameterDirection.ReturnValue
        comando.Parameters.Add(paramRetorno)

        'Ahora ejecutamos el comando
        Dim returnValue As Integer
        Try
            comando.ExecuteNonQuery()
            'NEWID es el valor de retorno devuelto por el PROCEDIMIENTO ALMACEnado.
            'Precisamente el valor almacenado en la Instrucción RETURN.
            returnValue = CInt(comando.Parameters("@RETURN_VALUE").Value)
        Finally
            'Se cierra la conexión
            conexion.Close()
        End Try
        Return returnValue
    End Function
End Class
End Namespace
