' Sends data to SQL Server stored procedures. Each of the five functions in this part of Crea
' opens its own SqlConnection from the connection string it receives. It then fills a SqlCommand
' of type StoredProcedure with one parameter per argument plus a return-value parameter, runs it
' with ExecuteNonQuery and returns the procedure's integer RETURN status. No state is shared
' between calls, so they may run in any order, and the caller supplies only a connection string
' and the values. A SqlException while opening is shown in a message box and rethrown; an
' exception during execution reaches the caller after Finally has closed the connection.
Namespace Datos
Partial Public Class Crea

    '******************************************************************
    '* Tabla: MARCAMOTOR                                              *
    '******************************************************************

    Public Function NuevoMarcaMotor(ByVal CadenaConexion As String, _
                                    ByVal descripcion As String, _
                                    ByVal modelo As String, _
                                     ByVal cilindrada As String, _
                                     ByVal ncilindros As String, _
                                     ByVal caracteristicas As String, _
                                     ByVal cv As String, _
                                     ByVal imagen As String) As Integer

        ' Creamos el objeto Connection.
        Dim cnn As New SqlClient.SqlConnection(CadenaConexion)
        ' Se verifica si existe la conexión, o si se puede abrir.
        Try
            ' The connection is created on the line above and so starts Closed, which makes this
            ' test always true: Open runs on every call, and each call works on a connection of
            ' its own.
            If cnn.State <> ConnectionState.Open Then
                cnn.Open()
            End If
        Catch eSql As SqlClient.SqlException
            ' Only SqlException is caught here. It is shown to the user in a message box and then
            ' rethrown, so the command is not built or run. Any other exception from Open goes
            ' straight to the caller.
            MessageBox.Show(eSql.Message)
            ' A bare Throw rethrows the same SqlException object with its original stack trace, so
            ' the caller can still read its Number and Errors after the user has seen the message.
            Throw
        End Try

        ' Creamos el objeto que contiene la información de ejecución del SP
        Dim Comm As New SqlClient.SqlCommand()
        ' Holds the procedure's return code.
        Dim result As Integer
        With Comm
            ' Especificamos la conexión que le vamos a aplicar
            .Connection = cnn
            ' Asignamos el SP que contiene el procedimiento
            .CommandText = "dbo.gestion_NuevoMarcaMotor"
            ' Definimos el tipo para el comando (Store Procedure)
            .CommandType = CommandType.StoredProcedure

            ' Creamos parámetros uno me permite devolver el valor del return 
            ' que en este caso es el resultado (Error o Procesado)
            Dim prmDescripcion As New SqlClient.SqlParameter( _
                  "Descripcion", SqlDbType.NVarChar)
            ' Descripcion is named without a leading @. SqlClient adds the prefix when it sends a
            ' stored-procedure call, so it binds the same way as the @-prefixed names below. No
            ' Size is set on any NVarChar parameter, so the length is taken from the value itself:
            ' "Diesel" goes as six characters. A Nothing argument leaves Value unset, which
            ' SqlClient treats as not supplied rather than as SQL NULL, so the procedure's own
            ' default then applies.
            prmDescripcion.Value = descripcion
            ' With CommandType StoredProcedure, parameters are matched to the procedure by name.
            ' The order of the Add calls does not have to follow the order in which the procedure
            ' declares its parameters, but every name added must be one of them.
            .Parameters.Add(prmDescripcion)


            ' cilindrada, ncilindros and cv arrive as strings and are sent as NVarChar text. This
            ' method does no numeric parsing, so "4" and "04" reach the procedure as two different
            ' values.
            Dim prmmodelo As New SqlClient.SqlParameter("@modelo", SqlDbType.NVarChar)
            prmmodelo.Value = modelo
            .Parameters.Add(prmmodelo)

            Dim prmcilindrada As New SqlClient.SqlParameter("@cilindrada", SqlDbType.NVarChar)
            prmcilindrada.Value = cilindrada
            .Parameters.Add(prmcilindrada)

            Dim prmncilindros As New SqlClient.SqlParameter("@ncilindros", SqlDbType.NVarChar)
            prmncilindros.Value = ncilindros
            .Parameters.Add(prmncilindros)

            Dim prmcaracteristicas As New SqlClient.SqlParameter("@caracteristicas", SqlDbType.NVarChar)
            prmcaracteristicas.Value = caracteristicas
            .Parameters.Add(prmcaracteristicas)

            Dim prmcv As New SqlClient.SqlParameter("@cv", SqlDbType.NVarChar)
            prmcv.Value = cv
            .Parameters.Add(prmcv)

            Dim prmimagen As New SqlClient.SqlParameter("@imagen", SqlDbType.NVarChar)
            prmimagen.Value = imagen
            .Parameters.Add(prmimagen)

            ' Direction ReturnValue ties this parameter to the procedure's RETURN status rather
            ' than to a declared parameter, so its name serves only as the key used to read it
            ' back after execution.
            Dim prmValue As New SqlClient.SqlParameter( _
                  "@RETURN_VALUE", SqlDbType.Int)
            prmValue.Direction = ParameterDirection.ReturnValue
            .Parameters.Add(prmValue)

            ' Ejecutamos el comando
            Try
                ' The row count from ExecuteNonQuery is discarded; the result is the RETURN
                ' status, which is 0 when the procedure ends without an explicit RETURN. That
                ' value is filled in only once execution completes, which is why it is read after
                ' this call. If execution throws, the assignment is skipped, Finally closes the
                ' connection and the exception goes to the caller with no value returned.
                .ExecuteNonQuery()
                ' Capturamos el resultado
                result = CType(.Parameters("@RETURN_VALUE").Value, Integer)
            Finally
                ' cerramos la conexión
                cnn.Close()
            End Try
            ' Retornamos el valor
            Return result
        End With

    End Function


    Public Function NuevoCita(ByVal CadenaConexion As String, _
                                   ByVal codigo As Integer, _
                                   ByVal Summary As String, _
                                   ByVal Start As Date, _
                                   ByVal Fin As Date, _
                                   ByVal RecurrenceRule As String, _
                                   ByVal MasterEventId As Integer, _
                                    ByVal Location As String, _
                                    ByVal Description As String, _
                                    ByVal BackgroundId As Integer) As Integer

        ' Creamos el objeto Connection.
        Dim cnn As New SqlClient.SqlConnection(CadenaConexion)
        ' Se verifica si existe la conexión, o si se puede abrir.
        Try
            If cnn.State <> ConnectionState.Open Then
                cnn.Open()
            End If
        Catch eSql As SqlClient.SqlException
            ' The dialog is shown before the exception leaves this method, so it appears even when
            ' the caller catches and handles the error.
            MessageBox.Show(eSql.Message)
            Throw
        End Try

        ' Creamos el objeto que contiene la información de ejecución del SP
        Dim Comm As New SqlClient.SqlCommand()
        ' Remains 0 until the return value is read. It is returned only on the success path,
        ' because any exception leaves the method before the Return is reached.
        Dim result As Integer
        With Comm
            ' Especificamos la conexión que le vamos a aplicar
            .Connection = cnn
            ' Asignamos el SP que contiene el procedimiento
            .CommandText = "dbo.Appointments_NuevaCita"
            ' Definimos el tipo para el comando (Store Procedure)
            .CommandType = CommandType.StoredProcedure

            ' Creamos parámetros uno me permite devolver el valor del return 
            ' que en este caso es el resultado (Error o Procesado)
            Dim prmCodigo As New SqlClient.SqlParameter( _
                  "ID", SqlDbType.Int)
            ' ID and Summary lack the @ prefix that the later names carry; SqlClient prefixes them
            ' when sending the call, so both styles bind alike.
            prmCodigo.Value = codigo
            .Parameters.Add(prmCodigo)

            Dim prmSummary As New SqlClient.SqlParameter( _
                  "Summary", SqlDbType.NVarChar)
            prmSummary.Value = Summary
            .Parameters.Add(prmSummary)

            ' Start and Fin are Date values, so they can never be Nothing. SqlDbType.DateTime
            ' holds only dates from the year 1753 onward and rounds times to steps of about three
            ' milliseconds, so 10:00:00.001 is stored as 10:00:00.000. A Date left at its default
            ' value fails when the command runs.
            Dim prmfecha As New SqlClient.SqlParameter("@Start", SqlDbType.DateTime)
            prmfecha.Value = Start
            .Parameters.Add(prmfecha)

            Dim prmEnd As New SqlClient.SqlParameter("@End", SqlDbType.DateTime)
            prmEnd.Value = Fin
            .Parameters.Add(prmEnd)

            ' RecurrenceRule is free text passed through unchanged; this code neither parses nor
            ' validates it.
            Dim prmRecurrencia As New SqlClient.SqlParameter("@RecurrenceRule", SqlDbType.NVarChar)
            prmRecurrencia.Value = RecurrenceRule
            .Parameters.Add(prmRecurrencia)

            ' MasterEventId and BackgroundId are Integers, so a 0 is sent as the number 0, never
            ' as SQL NULL; any special meaning of 0 is up to the procedure.
            Dim prmMaster As New SqlClient.SqlParameter("@MasterEventId", SqlDbType.Int)
            prmMaster.Value = MasterEventId
            .Parameters.Add(prmMaster)

            Dim prmLocation As New SqlClient.SqlParameter("@Location", SqlDbType.NVarChar)
            prmLocation.Value = Location
            .Parameters.Add(prmLocation)

            ' Description alone is bound as NText, the large Unicode text type, while Summary and
            ' Location use NVarChar with a length inferred from the value.
            Dim prmDescription As New SqlClient.SqlParameter("@Description", SqlDbType.NText)
            prmDescription.Value = Description
            .Parameters.Add(prmDescription)

            Dim prmBackground As New SqlClient.SqlParameter("@BackgroundId", SqlDbType.Int)
            prmBackground.Value = BackgroundId
            .Parameters.Add(prmBackground)

            Dim prmValue As New SqlClient.SqlParameter( _
                  "@RETURN_VALUE", SqlDbType.Int)
            prmValue.Direction = ParameterDirection.ReturnValue
            .Parameters.Add(prmValue)

            ' Ejecutamos el comando
            Try
                ' As in NuevoMarcaMotor, the return status is read only after this call completes,
                ' and Finally closes the connection whether the call succeeds or throws.
                .ExecuteNonQuery()
                ' Capturamos el resultado
                result = CType(.Parameters("@RETURN_VALUE").Value, Integer)
            Finally
                ' cerramos la conexión
                cnn.Close()
            End Try
            ' Retornamos el valor
            Return result
        End With

    End Function


    '******************************************************************
    '* Tabla: EntidadInspeccion                                       *
    '******************************************************************

    Public Function NuevaEntidadInspeccion(ByVal CadenaConexion As String, _
                                   ByVal idcentro As Integer, _
                                   ByVal nombre As String, _
                                   ByVal direccion As String, _
                                   ByVal telefono1 As String, _
                                    ByVal telefono2 As String, _
                                    ByVal fax1 As String, _
                                    ByVal fax2 As String, _
                                    ByVal email1 As String, _
                                    ByVal email2 As String, _
                                    ByVal movil1 As String, _
                                    ByVal movil2 As String, _
                                   ByVal inspector1 As String, _
                                   ByVal inspector2 As String, _
                                   ByVal inspector3 As String, _
                                   ByVal inspector4 As String) As Integer

        ' Creamos el objeto Connection.
        Dim cnn As New SqlClient.SqlConnection(CadenaConexion)
        ' Se verifica si existe la conexión, o si se puede abrir.
        Try
            If cnn.State <> ConnectionState.Open Then
                cnn.Open()
            End If
        Catch eSql As SqlClient.SqlException
            MessageBox.Show(eSql.Message)
            Throw
        End Try

        ' Creamos el objeto que contiene la información de ejecución del SP
        Dim Comm As New SqlClient.SqlCommand()
        Dim result As Integer
        With Comm
            ' Especificamos la conexión que le vamos a aplicar
            .Connection = cnn
            ' Asignamos el SP que contiene el procedimiento
            .CommandText = "dbo.gestion_NuevaEntidadInspeccion"
            ' Definimos el tipo para el comando (Store Procedure)
            .CommandType = CommandType.StoredProcedure

            ' Creamos parámetros uno me permite devolver el valor del return 
            ' que en este caso es el resultado (Error o Procesado)
            Dim prmidcentro As New SqlClient.SqlParameter( _
                  "idcentro", SqlDbType.Int)
            ' idcentro is the only Integer argument here. Every contact and inspector field below
            ' is a string sent as NVarChar whose length comes from the value, so "Norte" goes as
            ' five characters.
            prmidcentro.Value = idcentro
            .Parameters.Add(prmidcentro)

            Dim prmnombre As New SqlClient.SqlParameter( _
                  "nombre", SqlDbType.NVarChar)
            prmnombre.Value = nombre
            .Parameters.Add(prmnombre)

            ' This method does not check, trim or normalise any string. An empty string is sent as
            ' an empty NVarChar value, which differs from a Nothing argument that leaves the
            ' parameter unset.
            Dim prmdireccion As New SqlClient.SqlParameter("@direccion", SqlDbType.NVarChar)
            prmdireccion.Value = direccion
            .Parameters.Add(prmdireccion)

            Dim prmtelefono1 As New SqlClient.SqlParameter("@telefono1", SqlDbType.NVarChar)
            prmtelefono1.Value = telefono1
            .Parameters.Add(prmtelefono1)

            Dim prmtelefono2 As New SqlClient.SqlParameter("@telefono2", SqlDbType.NVarChar)
            prmtelefono2.Value = telefono2
            .Parameters.Add(prmtelefono2)

            Dim prmfax1 As New SqlClient.SqlParameter("@fax1", SqlDbType.NVarChar)
            prmfax1.Value = fax1
            .Parameters.Add(prmfax1)

            Dim prmfax2 As New SqlClient.SqlParameter("@fax2", SqlDbType.NVarChar)
            prmfax2.Value = fax2
            .Parameters.Add(prmfax2)

            Dim prmemail1 As New SqlClient.SqlParameter("@email1", SqlDbType.NVarChar)
            prmemail1.Value = email1
            .Parameters.Add(prmemail1)

            Dim prmemail2 As New SqlClient.SqlParameter("@email2", SqlDbType.NVarChar)
            prmemail2.Value = email2
            .Parameters.Add(prmemail2)

            Dim prmmovil1 As New SqlClient.SqlParameter("@movil1", SqlDbType.NVarChar)
            prmmovil1.Value = movil1
            .Parameters.Add(prmmovil1)

            Dim prmmovil2 As New SqlClient.SqlParameter("@movil2", SqlDbType.NVarChar)
            prmmovil2.Value = movil2
            .Parameters.Add(prmmovil2)

            ' The four inspector slots are separate parameters passed exactly as given. This code
            ' imposes no order on them, so inspector3 may be filled while inspector2 is empty.
            Dim prminspector1 As New SqlClient.SqlParameter("@inspector1", SqlDbType.NVarChar)
            prminspector1.Value = inspector1
            .Parameters.Add(prminspector1)

            Dim prminspector2 As New SqlClient.SqlParameter("@inspector2", SqlDbType.NVarChar)
            prminspector2.Value = inspector2
            .Parameters.Add(prminspector2)

            Dim prminspector3 As New SqlClient.SqlParameter("@inspector3", SqlDbType.NVarChar)
            prminspector3.Value = inspector3
            .Parameters.Add(prminspector3)

            Dim prminspector4 As New SqlClient.SqlParameter("@inspector4", SqlDbType.NVarChar)
            prminspector4.Value = inspector4
            .Parameters.Add(prminspector4)

            Dim prmValue As New SqlClient.SqlParameter( _
                  "@RETURN_VALUE", SqlDbType.Int)
            prmValue.Direction = ParameterDirection.ReturnValue
            .Parameters.Add(prmValue)

            ' Ejecutamos el comando
            Try
                ' Finally closes the connection on both paths, so after a failure here the caller
                ' receives the exception with the connection already closed.
                .ExecuteNonQuery()
                ' Capturamos el resultado
                result = CType(.Parameters("@RETURN_VALUE").Value, Integer)
            Finally
                ' cerramos la conexión
                cnn.Close()
            End Try
            ' Retornamos el valor
            Return result
        End With

    End Function


    '******************************************************************
    '* Tabla: ITB                                       *
    '******************************************************************

    Public Function NuevaITB(ByVal CadenaConexion As String, _
                                   ByVal motivosolicitud As Integer, _
                                   ByVal idcliente As Integer, _
                                   ByVal idbuque As Integer, _
                                   ByVal identidadinspeccion As Integer, _
                                   ByVal tipoinspeccion As Integer, _
                                   ByVal lugarinspeccion As String, _
                                   ByVal fechainspeccion As Date, _
                                   ByVal observaciones As String, _
                                   ByVal idestado As Integer, _
                                   ByVal idsolicitud As Integer, _
                                   ByVal fecsolicitud As Date, _
                                   ByVal Cita As Integer, _
                                   ByVal pagado As Boolean, _
                                   ByVal fecpago As Date, _
                                   ByVal entregado As Double, _
                                   ByVal importe As Double, _
                                   ByVal ejercicio As Integer, _
                                   ByVal centro As Integer, _
                                   ByVal serie As String, _
                                   ByVal numero As Integer, _
                                   ByVal idfpago As Integer, _
                                   ByVal idcaja As Integer, _
                                   ByVal idusuario As Integer) As Integer

        ' Creamos el objeto Connection.
        Dim cnn As New SqlClient.SqlConnection(CadenaConexion)
        ' Se verifica si existe la conexión, o si se puede abrir.
        Try
            If cnn.State <> ConnectionState.Open Then
                cnn.Open()
            End If
        Catch eSql As SqlClient.SqlException
            MessageBox.Show(eSql.Message)
            Throw
        End Try

        ' Creamos el objeto que contiene la información de ejecución del SP
        Dim Comm As New SqlClient.SqlCommand()
        Dim result As Integer
        With Comm
            ' Especificamos la conexión que le vamos a aplicar
            .Connection = cnn
            ' Asignamos el SP que contiene el procedimiento
            .CommandText = "dbo.gestion_NuevoITB"
            ' Definimos el tipo para el comando (Store Procedure)
            .CommandType = CommandType.StoredProcedure

            ' Creamos parámetros uno me permite devolver el valor del return 
            ' que en este caso es el resultado (Error o Procesado)
            Dim prmmotivosolicitud As New SqlClient.SqlParameter( _
                  "motivosolicitud", SqlDbType.Int)
            ' The id arguments such as motivosolicitud, idcliente, idbuque and identidadinspeccion
            ' are plain Integers sent unchanged. This code checks none of them, so any check is
            ' left to the procedure, through either its return status or a SqlException out of
            ' ExecuteNonQuery.
            prmmotivosolicitud.Value = motivosolicitud
            .Parameters.Add(prmmotivosolicitud)

            Dim prmidcliente As New SqlClient.SqlParameter("@idcliente", SqlDbType.Int)
            prmidcliente.Value = idcliente
            .Parameters.Add(prmidcliente)

            Dim prmidbuque As New SqlClient.SqlParameter("@idbuque", SqlDbType.Int)
            prmidbuque.Value = idbuque
            .Parameters.Add(prmidbuque)

            Dim prmidentidadinspeccion As New SqlClient.SqlParameter("@identidadinspeccion", SqlDbType.Int)
            prmidentidadinspeccion.Value = identidadinspeccion
            .Parameters.Add(prmidentidadinspeccion)

            Dim prmtipoinspeccion As New SqlClient.SqlParameter("@tipoinspeccion", SqlDbType.Int)
            prmtipoinspeccion.Value = tipoinspeccion
            .Parameters.Add(prmtipoinspeccion)

            Dim prmlugarinspeccion As New SqlClient.SqlParameter("@lugarinspeccion", SqlDbType.NVarChar)
            prmlugarinspeccion.Value = lugarinspeccion
            .Parameters.Add(prmlugarinspeccion)

            ' fechainspeccion, fecsolicitud and fecpago are all required Date arguments and must
            ' lie in the SQL DateTime range. This means fecpago needs a real date even when pagado
            ' is False.
            Dim prmfechainspeccion As New SqlClient.SqlParameter("@fechainspeccion", SqlDbType.DateTime)
            prmfechainspeccion.Value = fechainspeccion
            .Parameters.Add(prmfechainspeccion)

            Dim prmobservaciones As New SqlClient.SqlParameter("@observaciones", SqlDbType.NVarChar)
            prmobservaciones.Value = observaciones
            .Parameters.Add(prmobservaciones)

            Dim prmidestado As New SqlClient.SqlParameter("@idestado", SqlDbType.Int)
            prmidestado.Value = idestado
            .Parameters.Add(prmidestado)

            Dim prmidsolicitud As New SqlClient.SqlParameter("@idsolicitud", SqlDbType.Int)
            prmidsolicitud.Value = idsolicitud
            .Parameters.Add(prmidsolicitud)

            Dim prmfecsolicitud As New SqlClient.SqlParameter("@fecsolicitud", SqlDbType.DateTime)
            prmfecsolicitud.Value = fecsolicitud
            .Parameters.Add(prmfecsolicitud)

            ' The Cita argument travels under the name @idcita, which is the name the procedure
            ' sees.
            Dim prmCita As New SqlClient.SqlParameter("@idcita", SqlDbType.Int)
            prmCita.Value = Cita
            .Parameters.Add(prmCita)

            ' The Boolean is assigned directly to the Bit parameter: True is sent as 1 and False
            ' as 0.
            Dim prmpagado As New SqlClient.SqlParameter("@pagado", SqlDbType.Bit)
            prmpagado.Value = pagado
            .Parameters.Add(prmpagado)

            Dim prmfecpago As New SqlClient.SqlParameter("@fecpago", SqlDbType.DateTime)
            prmfecpago.Value = fecpago
            .Parameters.Add(prmfecpago)

            ' entregado and importe are Doubles sent as Money, which keeps four decimal places, so
            ' 25.5 arrives as 25.5000. Money tops out near 922 trillion, so a larger amount fails
            ' when the command runs. This method does not compare entregado with importe.
            Dim prmentregado As New SqlClient.SqlParameter("@entregado", SqlDbType.Money)
            prmentregado.Value = entregado
            .Parameters.Add(prmentregado)

            Dim prmimporte As New SqlClient.SqlParameter("@importe", SqlDbType.Money)
            prmimporte.Value = importe
            .Parameters.Add(prmimporte)

            Dim prmejercicio As New SqlClient.SqlParameter("@ejercicio", SqlDbType.Int)
            prmejercicio.Value = ejercicio
            .Parameters.Add(prmejercicio)

            Dim prmcentro As New SqlClient.SqlParameter("@centro", SqlDbType.Int)
            prmcentro.Value = centro
            .Parameters.Add(prmcentro)

            ' serie is bound as Char, a fixed-length non-Unicode type, unlike the NVarChar text
            ' fields. Its length is inferred from the string, so "A" is sent as one character.
            Dim prmserie As New SqlClient.SqlParameter("@serie", SqlDbType.Char)
            prmserie.Value = serie
            .Parameters.Add(prmserie)

            ' numero is bound as Int here, while NuevoCambioNombre binds its numero as Decimal.
            Dim prmnumero As New SqlClient.SqlParameter("@numero", SqlDbType.Int)
            prmnumero.Value = numero
            .Parameters.Add(prmnumero)

            Dim prmidfpago As New SqlClient.SqlParameter("@idfpago", SqlDbType.Int)
            prmidfpago.Value = idfpago
            .Parameters.Add(prmidfpago)


            ' ejercicio, centro, serie, numero, idfpago, idcaja and idusuario are all sent exactly
            ' as received; this method computes none of them.
            Dim prmidcaja As New SqlClient.SqlParameter("@idcaja", SqlDbType.Int)
            prmidcaja.Value = idcaja
            .Parameters.Add(prmidcaja)

            Dim prmidusuario As New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
            prmidusuario.Value = idusuario
            .Parameters.Add(prmidusuario)


            Dim prmValue As New SqlClient.SqlParameter( _
                  "@RETURN_VALUE", SqlDbType.Int)
            prmValue.Direction = ParameterDirection.ReturnValue
            .Parameters.Add(prmValue)

            ' Ejecutamos el comando
            Try
                ' No transaction is opened in this method, so whatever the procedure writes before
                ' an error is governed by the procedure itself; Finally closes the connection
                ' either way.
                .ExecuteNonQuery()
                ' Capturamos el resultado
                result = CType(.Parameters("@RETURN_VALUE").Value, Integer)
            Finally
                ' cerramos la conexión
                cnn.Close()
            End Try
            ' Retornamos el valor
            Return result
        End With

    End Function


    '******************************************************************
    '* Tabla: CamNombre                                       *
    '******************************************************************

    Public Function NuevoCambioNombre(ByVal CadenaConexion As String, _
                                   ByVal fecsolicitud As Date, _
                                   ByVal tiposolicitud As Integer, _
                                   ByVal idpropietario As Integer, _
                                   ByVal idexplotador As Integer, _
                                   ByVal idapoderado As Integer, _
                                   ByVal idbuque As Integer, _
                                   ByVal observaciones As String, _
                                   ByVal dni As Boolean, _
                                   ByVal consetimiento As Boolean, _
                                   ByVal escritura As Boolean, _
                                   ByVal propiedad As Boolean, _
                                   ByVal baja As Boolean, _
                                   ByVal unico As Boolean, _
                                   ByVal tasa As Boolean, _
                                   ByVal especial As Boolean, _
                                   ByVal explotacion As Boolean, _
                                   ByVal propietario As Boolean, _
                                   ByVal acreedor As Boolean, _
                                   ByVal motor As Boolean, _
                                   ByVal senalizacion As Boolean, _
                                   ByVal otros As Boolean, _
                                   ByVal autoriza As String, _
                                   ByVal dniautoriza As String, _
                                   ByVal ubicada As String, _
                                   ByVal distrito As String, _
                                   ByVal zona As String, _
                                   ByVal tiempo As String, _
                                   ByVal nombre1 As String, _
                                   ByVal nombre2 As String, _
                                   ByVal nombre3 As String, _
                                   ByVal nombre4 As String, _
                                    ByVal idcita As Integer, _
                                   ByVal idestado As Integer, _
                                   ByVal cta As String, _
                                   ByVal pagado As Boolean, _
                                   ByVal fecpago As Date, _
                                   ByVal entregado As Double, _
                                   ByVal importe As Double, _
                                   ByVal ejercicio As Integer, _
                                   ByVal centro As Integer, _
                                   ByVal serie As String, _
                                   ByVal numero As Integer, _
                                   ByVal idfpago As Integer, _
                                   ByVal idcaja As Integer, _
                                   ByVal idusuario As Integer, _
                                   ByVal idarticulo As String) As Integer

        ' Creamos el objeto Connection.
        Dim cnn As New SqlClient.SqlConnection(CadenaConexion)
        ' Se verifica si existe la conexión, o si se puede abrir.
        Try
            If cnn.State <> ConnectionState.Open Then
                cnn.Open()
            End If
        Catch eSql As SqlClient.SqlException
            MessageBox.Show(eSql.Message)
            Throw
        End Try

        ' Creamos el objeto que contiene la información de ejecución del SP
        Dim Comm As New SqlClient.SqlCommand()
        Dim result As Integer
        With Comm
            ' Especificamos la conexión que le vamos a aplicar
            .Connection = cnn
            ' Asignamos el SP que contiene el procedimiento
            .CommandText = "dbo.gestion_NuevoCambioNombre"
            ' Definimos el tipo para el comando (Store Procedure)
            .CommandType = CommandType.StoredProcedure

            ' Creamos parámetros uno me permite devolver el valor del return 
            ' que en este caso es el resultado (Error o Procesado)

            Dim prmfecsolicitud As New SqlClient.SqlParameter("@fecsolicitud", SqlDbType.DateTime)
            ' Every name in this method carries the @ prefix. fecsolicitud is a Date and, like the
            ' other DateTime parameters, must lie in the SQL DateTime range.
            prmfecsolicitud.Value = fecsolicitud
            .Parameters.Add(prmfecsolicitud)

            Dim prmtiposolicitud As New SqlClient.SqlParameter("@tiposolicitud", SqlDbType.Int)
            prmtiposolicitud.Value = tiposolicitud
            .Parameters.Add(prmtiposolicitud)

            Dim prmidpropietario As New SqlClient.SqlParameter("@idpropietario", SqlDbType.Int)
            prmidpropietario.Value = idpropietario
            .Parameters.Add(prmidpropietario)

            Dim prmidexplotador As New SqlClient.SqlParameter("@idexplotador", SqlDbType.Int)
            prmidexplotador.Value = idexplotador
            .Parameters.Add(prmidexplotador)

            Dim prmidapoderado As New SqlClient.SqlParameter("@idapoderado", SqlDbType.Int)
            prmidapoderado.Value = idapoderado
            .Parameters.Add(prmidapoderado)

            Dim prmidbuque As New SqlClient.SqlParameter("@idbuque", SqlDbType.Int)
            prmidbuque.Value = idbuque
            .Parameters.Add(prmidbuque)

            Dim prmobservaciones As New SqlClient.SqlParameter("@observaciones", SqlDbType.NVarChar)
            prmobservaciones.Value = observaciones
            .Parameters.Add(prmobservaciones)

            ' The fourteen Boolean arguments from dni to otros each become their own Bit
            ' parameter, with True as 1 and False as 0. None can be left out, so the caller
            ' decides every flag. Because binding is by name, each name, such as @consetimiento,
            ' must match the procedure's parameter exactly.
            Dim prmdni As New SqlClient.SqlParameter("@dni", SqlDbType.Bit)
            prmdni.Value = dni
            .Parameters.Add(prmdni)

            Dim prmconsetimiento As New SqlClient.SqlParameter("@consetimiento", SqlDbType.Bit)
            prmconsetimiento.Value = consetimiento
            .Parameters.Add(prmconsetimiento)

            Dim prmescritura As New SqlClient.SqlParameter("@escritura", SqlDbType.Bit)
            prmescritura.Value = escritura
            .Parameters.Add(prmescritura)

            Dim prmpropiedad As New SqlClient.SqlParameter("@propiedad", SqlDbType.Bit)
            prmpropiedad.Value = propiedad
            .Parameters.Add(prmpropiedad)

            Dim prmbaja As New SqlClient.SqlParameter("@baja", SqlDbType.Bit)
            prmbaja.Value = baja
            .Parameters.Add(prmbaja)

            Dim prmunico As New SqlClient.SqlParameter("@unico", SqlDbType.Bit)
            prmunico.Value = unico
            .Parameters.Add(prmunico)

            Dim prmtasa As New SqlClient.SqlParameter("@tasa", SqlDbType.Bit)
            prmtasa.Value = tasa
            .Parameters.Add(prmtasa)


            Dim prmespecial As New SqlClient.SqlParameter("@especial", SqlDbType.Bit)
            prmespecial.Value = especial
            .Parameters.Add(prmespecial)


            Dim prmexplotacion As New SqlClient.SqlParameter("@explotacion", SqlDbType.Bit)
            prmexplotacion.Value = explotacion
            .Parameters.Add(prmexplotacion)


            Dim prmpropietario As New SqlClient.SqlParameter("@propietario", SqlDbType.Bit)
            prmpropietario.Value = propietario
            .Parameters.Add(prmpropietario)


            Dim prmacreedor As New SqlClient.SqlParameter("@acreedor", SqlDbType.Bit)
            prmacreedor.Value = acreedor
            .Parameters.Add(prmacreedor)


            Dim prmmotor As New SqlClient.SqlParameter("@motor", SqlDbType.Bit)
            prmmotor.Value = motor
            .Parameters.Add(prmmotor)


            Dim prmsenalizacion As New SqlClient.SqlParameter("@senalizacion", SqlDbType.Bit)
            prmsenalizacion.Value = senalizacion
            .Parameters.Add(prmsenalizacion)

            Dim prmotros As New SqlClient.SqlParameter("@otros", SqlDbType.Bit)
            prmotros.Value = otros
            .Parameters.Add(prmotros)

            ' The text fields from autoriza to nombre4 are NVarChar with lengths taken from each
            ' value. An empty string is sent as empty text, while Nothing leaves the parameter
            ' unset.
            Dim prmautoriza As New SqlClient.SqlParameter("@autoriza", SqlDbType.NVarChar)
            prmautoriza.Value = autoriza
            .Parameters.Add(prmautoriza)

            Dim prmdniautoriza As New SqlClient.SqlParameter("@dniautoriza", SqlDbType.NVarChar)
            prmdniautoriza.Value = dniautoriza
            .Parameters.Add(prmdniautoriza)

            Dim prmubicada As New SqlClient.SqlParameter("@ubicada", SqlDbType.NVarChar)
            prmubicada.Value = ubicada
            .Parameters.Add(prmubicada)

            Dim prmdistrito As New SqlClient.SqlParameter("@distrito", SqlDbType.NVarChar)
            prmdistrito.Value = distrito
            .Parameters.Add(prmdistrito)

            Dim prmzona As New SqlClient.SqlParameter("@zona", SqlDbType.NVarChar)
            prmzona.Value = zona
            .Parameters.Add(prmzona)

            Dim prmtiempo As New SqlClient.SqlParameter("@tiempo", SqlDbType.NVarChar)
            prmtiempo.Value = tiempo
            .Parameters.Add(prmtiempo)

            Dim prmnombre1 As New SqlClient.SqlParameter("@nombre1", SqlDbType.NVarChar)
            prmnombre1.Value = nombre1
            .Parameters.Add(prmnombre1)

            Dim prmnombre2 As New SqlClient.SqlParameter("@nombre2", SqlDbType.NVarChar)
            prmnombre2.Value = nombre2
            .Parameters.Add(prmnombre2)

            Dim prmnombre3 As New SqlClient.SqlParameter("@nombre3", SqlDbType.NVarChar)
            prmnombre3.Value = nombre3
            .Parameters.Add(prmnombre3)

            Dim prmnombre4 As New SqlClient.SqlParameter("@nombre4", SqlDbType.NVarChar)
            prmnombre4.Value = nombre4
            .Parameters.Add(prmnombre4)

            ' idcita and idestado are plain Integers, so 0 is sent as the number 0, not as SQL
            ' NULL.
            Dim prmidcita As New SqlClient.SqlParameter("@idcita", SqlDbType.Int)
            prmidcita.Value = idcita
            .Parameters.Add(prmidcita)

            Dim prmidestado As New SqlClient.SqlParameter("@idestado", SqlDbType.Int)
            prmidestado.Value = idestado
            .Parameters.Add(prmidestado)

            ' cta uses non-Unicode Char like serie below, with its length inferred from the
            ' string.
            Dim prmcta As New SqlClient.SqlParameter("@cta", SqlDbType.Char)
            prmcta.Value = cta
            .Parameters.Add(prmcta)

            ' pagado is a separate Bit from the fourteen flags above, and fecpago still needs a
            ' date in the DateTime range when it is False.
            Dim prmpagado As New SqlClient.SqlParameter("@pagado", SqlDbType.Bit)
            prmpagado.Value = pagado
            .Parameters.Add(prmpagado)

            Dim prmfecpago As New SqlClient.SqlParameter("@fecpago", SqlDbType.DateTime)
            prmfecpago.Value = fecpago
            .Parameters.Add(prmfecpago)

            ' Same Money rule as in NuevaITB: four decimal places are kept, so 7.25 is sent as
            ' 7.2500.
            Dim prmentregado As New SqlClient.SqlParameter("@entregado", SqlDbType.Money)
            prmentregado.Value = entregado
            .Parameters.Add(prmentregado)

            Dim prmimporte As New SqlClient.SqlParameter("@importe", SqlDbType.Money)
            prmimporte.Value = importe
            .Parameters.Add(prmimporte)

            Dim prmejercicio As New SqlClient.SqlParameter("@ejercicio", SqlDbType.Int)
            prmejercicio.Value = ejercicio
            .Parameters.Add(prmejercicio)

            Dim prmcentro As New SqlClient.SqlParameter("@centro", SqlDbType.Int)
            prmcentro.Value = centro
            .Parameters.Add(prmcentro)

            Dim prmserie As New SqlClient.SqlParameter("@serie", SqlDbType.Char)
            prmserie.Value = serie
            .Parameters.Add(prmserie)

            ' numero is an Integer bound as Decimal here, unlike the Int binding in NuevaITB. With
            ' no Precision or Scale set, 1234 goes as the whole decimal 1234.
            Dim prmnumero As New SqlClient.SqlParameter("@numero", SqlDbType.Decimal)
            prmnumero.Value = numero
            .Parameters.Add(prmnumero)

            Dim prmidfpago As New SqlClient.SqlParameter("@idfpago", SqlDbType.Int)
            prmidfpago.Value = idfpago
            .Parameters.Add(prmidfpago)

            Dim prmidcaja As New SqlClient.SqlParameter("@idcaja", SqlDbType.Int)
            prmidcaja.Value = idcaja
            .Parameters.Add(prmidcaja)

            Dim prmidusuario As New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
            prmidusuario.Value = idusuario
            .Parameters.Add(prmidusuario)

            ' idarticulo is a String sent as NVarChar, unlike the Integer id arguments above.
            Dim prmIdarticulo As New SqlClient.SqlParameter("@idarticulo", SqlDbType.NVarChar)
            prmIdarticulo.Value = idarticulo
            .Parameters.Add(prmIdarticulo)

            Dim prmValue As New SqlClient.SqlParameter( _
                  "@RETURN_VALUE", SqlDbType.Int)
            prmValue.Direction = ParameterDirection.ReturnValue
            .Parameters.Add(prmValue)

            ' Ejecutamos el comando
            Try
                ' Unlike the direct Integer conversion in the other functions, the return status
                ' is converted to Short and then widened to the Integer result. A status from
                ' -32768 to 32767 comes back unchanged. One such as 40000 throws OverflowException
                ' after the procedure has already completed, and Finally still closes the
                ' connection.
                .ExecuteNonQuery()
                ' Capturamos el resultado
                result = CType(.Parameters("@RETURN_VALUE").Value, Short)
            Finally
                ' cerramos la conexión
                cnn.Close()
            End Try
            ' Retornamos el valor
            Return result
        End With

    End Function

End Class
End Namespace
