' Updates four kinds of records in SQL Server (an article's barcodes, a "convocatoria", a course
' and a student) by handing the caller's values to one stored procedure each and returning that
' procedure's integer return value. Every method follows the same order: open a fresh connection
' from the given connection string, build a StoredProcedure command, add one typed input parameter
' per argument and then a ReturnValue parameter, run ExecuteNonQuery, read the return value, and
' close the connection in a Finally block. No state is shared between calls, because each call
' creates and owns its own connection and command, so the methods can be called in any order and
' independently of each other.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Modifica

    Public Function ActualizaEANArticulo(ByVal CadenaConexion As String, _
                                  ByVal Articulo As String, _
                                  ByVal codbarras As String, _
                                  ByVal codbarrasprov As String) As Integer


        ' The connection is created new on every call, so its State is always Closed at the check
        ' below and Open always runs; the Close in the Finally block releases it again before the
        ' method returns.
        Dim cn As New SqlConnection(CadenaConexion)
        Try
            'abrir conexion
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            ' Only SqlException is caught, and it is rethrown after the message. Other failures from
            ' Open, such as InvalidOperationException, go straight to the caller.
            MessageBox.Show(ex.Message)
            ' Throw with no operand rethrows the same exception object with its original stack
            ' trace, and only after the user has dismissed the message box.
            Throw
        End Try

        'Creando el comando
        Dim cm As New SqlCommand

        With cm
            .Connection = cn
            ' With CommandType.StoredProcedure, SqlClient calls the procedure by name and binds
            ' the input parameters by their names, so each name added below must match a parameter
            ' of the procedure; the order of the Add calls does not decide which value goes where.
            .CommandText = "dbo.gestion_ActualizaEANArticulo" 'nombre de sp
            .CommandType = CommandType.StoredProcedure 'tipo de comando
        End With


        Dim pIdcodigo As New SqlParameter("@idcodigo", SqlDbType.NVarChar)
        ' If Articulo is Nothing, the parameter's Value is null and SqlClient sends no value for
        ' it, so the procedure falls back to that parameter's default, or the call fails if it has
        ' none; the same holds for every String argument in this file.
        pIdcodigo.Value = Articulo
        cm.Parameters.Add(pIdcodigo)
        Dim pcodbarras As New SqlParameter("@codbarras", SqlDbType.Char)
        pcodbarras.Value = codbarras
        cm.Parameters.Add(pcodbarras)
        Dim pcodbarrasprov As New SqlParameter("@codbarrasprov", SqlDbType.Char)
        pcodbarrasprov.Value = codbarrasprov
        cm.Parameters.Add(pcodbarrasprov)
        ' The ReturnValue direction captures the integer the procedure gives back with RETURN, and
        ' a procedure that ends without RETURN yields 0; this parameter's name is only used to
        ' read the value back below.
        Dim pResultado As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        pResultado.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(pResultado)

        ' ExecuteNonQuery needs an open connection. When Open failed above, the message box has
        ' already been shown and the exception passed on, so this call is not reached.
        Try
            ' Errors raised while the procedure runs come out of ExecuteNonQuery as SqlException
            ' and are not caught here, so no message box is shown for them; the Finally block
            ' still runs before they reach the caller.
            cm.ExecuteNonQuery()

            ' The Int return value is narrowed with CShort and then widened again to the Integer
            ' result, so returns from -32768 to 32767 pass through unchanged, while a return of,
            ' for example, 40000 makes CShort throw OverflowException after the update has already
            ' run on the server.
            ActualizaEANArticulo = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The command is disposed and the connection closed whether ExecuteNonQuery and the
            ' read of the return value succeeded or threw.
            cm.Dispose()
            cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Passes nineteen values (identifiers, place and city, three dates, year, seats, state, notes
    ''' and seven amounts) to dbo.gestion_ActualizaConvocatoria and returns its return value,
    ''' following the same open, build, execute, read and close order as ActualizaEANArticulo.
    ''' </summary>
    Public Function ActualizaConvocatoria(ByVal CadenaConexion As String, _
                                            ByVal Codigo As Integer, _
                                            ByVal idtitulo As Integer, _
                                            ByVal nconvocatoria As Integer, _
                                             ByVal lugar As String, _
                                             ByVal ciudad As String, _
                                             ByVal fecha As Date, _
                                             ByVal fecinicioma As Date, _
                                             ByVal fecfinma As Date, _
                                             ByVal ejercicio As Integer, _
                                             ByVal plazas As Integer, _
                                             ByVal idestado As Integer, _
                                             ByVal observaciones As String, _
                                             ByVal tasa1 As Double, _
                                             ByVal tasa2 As Double, _
                                             ByVal tasa3 As Double, _
                                             ByVal tasa4 As Double, _
                                             ByVal tasa5 As Double, _
                                             ByVal gestion As Double, _
                                             ByVal certificado As Double) As Integer


        ' A new connection per call again, so Open always runs at the check below.
        Dim cn As New SqlConnection(CadenaConexion)
        Try
            'abrir conexion
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            ' As in ActualizaEANArticulo, only a SqlException from Open gets the message box
            ' before being rethrown; in that case the command below is never built.
            MessageBox.Show(ex.Message)
            Throw
        End Try

        'Creando el comando
        Dim cm As New SqlCommand

        With cm
            .Connection = cn
            .CommandText = "dbo.gestion_ActualizaConvocatoria" 'nombre de sp
            .CommandType = CommandType.StoredProcedure 'tipo de comando
        End With

        ' Codigo is matched to @Codigo by name like every other parameter here, so renaming a
        ' procedure parameter requires the same change in the string passed to SqlParameter.
        Dim pCodigo As New SqlParameter("@Codigo", SqlDbType.Int)
        pCodigo.Value = Codigo
        cm.Parameters.Add(pCodigo)
        Dim pIdtitulo As New SqlParameter("@idtitulo", SqlDbType.Int)
        pIdtitulo.Value = idtitulo
        cm.Parameters.Add(pIdtitulo)
        Dim pConvocatoria As New SqlParameter("@nconvocatoria", SqlDbType.Int)
        pConvocatoria.Value = nconvocatoria
        cm.Parameters.Add(pConvocatoria)
        Dim pLugar As New SqlParameter("@lugar", SqlDbType.NVarChar)
        pLugar.Value = lugar
        cm.Parameters.Add(pLugar)
        Dim pCiudad As New SqlParameter("@ciudad", SqlDbType.NVarChar)
        pCiudad.Value = ciudad
        cm.Parameters.Add(pCiudad)
        ' The three Date arguments go as SqlDbType.DateTime; an unset Date (Date.MinValue) lies
        ' before the range that type accepts, so ExecuteNonQuery would throw instead of storing
        ' it.
        Dim pFecha As New SqlParameter("@fecha", SqlDbType.DateTime)
        pFecha.Value = fecha
        cm.Parameters.Add(pFecha)
        Dim pfecinicioma As New SqlParameter("@fecinicioma", SqlDbType.DateTime)
        pfecinicioma.Value = fecinicioma
        cm.Parameters.Add(pfecinicioma)
        Dim pfecfinma As New SqlParameter("@fecfinma", SqlDbType.DateTime)
        pfecfinma.Value = fecfinma
        cm.Parameters.Add(pfecfinma)
        Dim pEjercicio As New SqlParameter("@ejercicio", SqlDbType.Int)
        pEjercicio.Value = ejercicio
        cm.Parameters.Add(pEjercicio)
        Dim pPlazas As New SqlParameter("@plazas", SqlDbType.Int)
        pPlazas.Value = plazas
        cm.Parameters.Add(pPlazas)
        Dim pIdestado As New SqlParameter("@idestado", SqlDbType.Int)
        pIdestado.Value = idestado
        cm.Parameters.Add(pIdestado)
        ' Notes go as NVarChar here, so Unicode text is kept as given.
        Dim pObservaciones As New SqlParameter("@observaciones", SqlDbType.NVarChar)
        pObservaciones.Value = observaciones
        cm.Parameters.Add(pObservaciones)
        ' The Double amounts tasa1 to tasa5, gestion and certificado are sent as Money, which
        ' holds only four decimal places, so a value such as 0.123456 arrives as a four-decimal
        ' amount; values beyond the money range make the call fail.
        Dim pTasa1 As New SqlParameter("@tasa1", SqlDbType.Money)
        pTasa1.Value = tasa1
        cm.Parameters.Add(pTasa1)
        Dim pTasa2 As New SqlParameter("@tasa2", SqlDbType.Money)
        pTasa2.Value = tasa2
        cm.Parameters.Add(pTasa2)
        Dim pTasa3 As New SqlParameter("@tasa3", SqlDbType.Money)
        pTasa3.Value = tasa3
        cm.Parameters.Add(pTasa3)
        Dim pTasa4 As New SqlParameter("@tasa4", SqlDbType.Money)
        pTasa4.Value = tasa4
        cm.Parameters.Add(pTasa4)
        Dim pTasa5 As New SqlParameter("@tasa5", SqlDbType.Money)
        pTasa5.Value = tasa5
        cm.Parameters.Add(pTasa5)
        Dim pGestion As New SqlParameter("@gestion", SqlDbType.Money)
        pGestion.Value = gestion
        cm.Parameters.Add(pGestion)
        Dim pCertificado As New SqlParameter("@certificado", SqlDbType.Money)
        pCertificado.Value = certificado
        cm.Parameters.Add(pCertificado)
        ' Same ReturnValue parameter as in ActualizaEANArticulo, read after execution.
        Dim pResultado As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        pResultado.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(pResultado)
        Try
            cm.ExecuteNonQuery()
            ' Same CShort narrowing as in ActualizaEANArticulo: a return outside the Short range
            ' throws OverflowException even though the procedure has already run.
            ActualizaConvocatoria = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The connection is closed whether the execution succeeded or threw, before any
            ' exception reaches the caller.
            cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Sends twenty-two course values (identifiers, reference, dates, place, amounts, credits,
    ''' texts, state, payment method, instructor, convocatoria number and five further amounts) to
    ''' dbo.gestion_ActualizaCurso and returns its return value, using the same call order as the
    ''' other methods in this class.
    ''' </summary>
    Public Function ActualizaCurso(ByVal CadenaConexion As String, _
                                             ByVal idcodigo As Integer, _
                                            ByVal referencia As String, _
                                              ByVal idtitulo As Integer, _
                                              ByVal idtipo As Integer, _
                                              ByVal fecinicio As Date, _
                                              ByVal fecfin As Date, _
                                              ByVal lugar As String, _
                                              ByVal importe As Double, _
                                              ByVal promocion As Double, _
                                              ByVal creditos As Integer, _
                                              ByVal practicas As String, _
                                              ByVal horario As String, _
                                              ByVal idestado As Integer, _
                                              ByVal fpago As Integer, _
                                              ByVal observaciones As String, _
                                              ByVal idinstructor As Integer, _
                                              ByVal convocatoria As Integer, _
                                               ByVal tasa As Double, _
                                               ByVal gestion As Double, _
                                               ByVal certificado As Double, _
                                               ByVal tramite As Double, _
                                               ByVal vale As Double) As Integer

        ' A fresh connection again; a SqlException while opening is shown and rethrown, anything
        ' else from Open propagates directly.
        Dim cn As New SqlConnection(CadenaConexion)
        Try
            'abrir conexion
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        'Creando el comando
        Dim cm As New SqlCommand

        With cm
            .Connection = cn
            .CommandText = "dbo.gestion_ActualizaCurso" 'nombre de sp
            .CommandType = CommandType.StoredProcedure 'tipo de comando
        End With

        ' The course identifier is an Integer here and goes as Int, whereas ActualizaEANArticulo
        ' sends a String to its own @idcodigo as NVarChar.
        Dim pId As New SqlParameter("@idcodigo", SqlDbType.Int)
        pId.Value = idcodigo
        cm.Parameters.Add(pId)
        Dim pReferencia As New SqlParameter("@referencia", SqlDbType.NVarChar)
        pReferencia.Value = referencia
        cm.Parameters.Add(pReferencia)
        Dim pIdtitulo As New SqlParameter("@idtitulo", SqlDbType.Int)
        pIdtitulo.Value = idtitulo
        cm.Parameters.Add(pIdtitulo)
        ' The local is named pIdemodalidad but carries idtipo to @idtipo; only the name string
        ' given to SqlParameter decides the binding.
        Dim pIdemodalidad As New SqlParameter("@idtipo", SqlDbType.Int)
        pIdemodalidad.Value = idtipo
        cm.Parameters.Add(pIdemodalidad)
        ' fecinicio and fecfin follow the DateTime rule described for ActualizaConvocatoria: an
        ' unset Date makes the call throw.
        Dim pfecinicio As New SqlParameter("@fecinicio", SqlDbType.DateTime)
        pfecinicio.Value = fecinicio
        cm.Parameters.Add(pfecinicio)
        Dim pfecfin As New SqlParameter("@fecfin", SqlDbType.DateTime)
        pfecfin.Value = fecfin
        cm.Parameters.Add(pfecfin)
        Dim plugar As New SqlParameter("@lugar", SqlDbType.NVarChar)
        plugar.Value = lugar
        cm.Parameters.Add(plugar)
        ' importe and promocion, and later tasa, gestion, certificado, tramite and vale, are
        ' Doubles sent as Money with four decimal places.
        Dim pimporte As New SqlParameter("@importe", SqlDbType.Money)
        pimporte.Value = importe
        cm.Parameters.Add(pimporte)
        Dim ppromocion As New SqlParameter("@promocion", SqlDbType.Money)
        ppromocion.Value = promocion
        cm.Parameters.Add(ppromocion)
        Dim pCreditos As New SqlParameter("@creditos", SqlDbType.Int)
        pCreditos.Value = creditos
        cm.Parameters.Add(pCreditos)
        ' practicas and horario are free text sent as NVarChar, sized from the string supplied
        ' since no Size is set.
        Dim ppracticas As New SqlParameter("@practicas", SqlDbType.NVarChar)
        ppracticas.Value = practicas
        cm.Parameters.Add(ppracticas)
        Dim phorario As New SqlParameter("@horario", SqlDbType.NVarChar)
        phorario.Value = horario
        cm.Parameters.Add(phorario)
        Dim pIdestado As New SqlParameter("@idestado", SqlDbType.Int)
        pIdestado.Value = idestado
        cm.Parameters.Add(pIdestado)
        Dim pfpago As New SqlParameter("@fpago", SqlDbType.Int)
        pfpago.Value = fpago
        cm.Parameters.Add(pfpago)
        Dim pObservaciones As New SqlParameter("@observaciones", SqlDbType.NVarChar)
        pObservaciones.Value = observaciones
        cm.Parameters.Add(pObservaciones)
        Dim pidinstructor As New SqlParameter("@idinstructor", SqlDbType.Int)
        pidinstructor.Value = idinstructor
        cm.Parameters.Add(pidinstructor)
        Dim pconvocatoria As New SqlParameter("@convocatoria", SqlDbType.Int)
        pconvocatoria.Value = convocatoria
        cm.Parameters.Add(pconvocatoria)
        Dim pTasa As New SqlParameter("@tasa", SqlDbType.Money)
        pTasa.Value = tasa
        cm.Parameters.Add(pTasa)
        Dim pGestion As New SqlParameter("@gestion", SqlDbType.Money)
        pGestion.Value = gestion
        cm.Parameters.Add(pGestion)
        Dim pCertificado As New SqlParameter("@certificado", SqlDbType.Money)
        pCertificado.Value = certificado
        cm.Parameters.Add(pCertificado)
        Dim pTramite As New SqlParameter("@tramite", SqlDbType.Money)
        pTramite.Value = tramite
        cm.Parameters.Add(pTramite)
        Dim pVale As New SqlParameter("@vale", SqlDbType.Money)
        pVale.Value = vale
        cm.Parameters.Add(pVale)
        ' Return value parameter, read after ExecuteNonQuery as in the other methods.
        Dim pResultado As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        pResultado.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(pResultado)
        Try
            cm.ExecuteNonQuery()
            ' CShort narrows the return value, so anything outside -32768 to 32767 throws
            ' OverflowException after the procedure has run.
            ActualizaCurso = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Closes the connection on both the success and the exception path.
            cn.Close()
        End Try
    End Function


    ''' <summary>
    ''' Sends fifty values describing a student (name, tax id, dates, customer and payment settings,
    ''' discounts, agent, address, contact data, bank details and six extra phone fields) to
    ''' dbo.gestion_ActualizaAlumno and returns its return value, with the same open, execute, read
    ''' and close order as the rest of this class.
    ''' </summary>
    Public Function ActualizaAlumno(ByVal CadenaConexion As String, _
                                          ByVal idalumno As Integer, _
                                          ByVal nombre As String, _
                                          ByVal apellido1 As String, _
                                          ByVal apellido2 As String, _
                                          ByVal cif As String, _
                                          ByVal fechaalta As Date, _
                                          ByVal observaciones As String, _
                                          ByVal idtipocliente As Integer, _
                                          ByVal idformadepago As Integer, _
                                          ByVal cuentacontable As String, _
                                          ByVal bloquear As Boolean, _
                                          ByVal dtohabitual As Double, _
                                          ByVal dtopp As Double, _
                                          ByVal facturara As Decimal, _
                                          ByVal idagente As Integer, _
                                          ByVal comision As Double, _
                                          ByVal sexo As Integer, _
                                          ByVal profesion As String, _
                                          ByVal fnacimiento As Date, _
                                          ByVal lugar As String, _
                                           ByVal direccion As String, _
                                           ByVal cpostal As String, _
                                           ByVal poblacion As String, _
                                           ByVal provincia As String, _
                                           ByVal pais As String, _
                                           ByVal numero As String, _
                                           ByVal escalera As String, _
                                           ByVal piso As String, _
                                           ByVal puerta As String, _
                                           ByVal contacto As String, _
                                           ByVal telefono As String, _
                                           ByVal fax As String, _
                                           ByVal email As String, _
                                            ByVal extension As String, _
                                             ByVal banco As String, _
                                            ByVal bancoccc As String, _
                                           ByVal bancodireccion As String, _
                                           ByVal bancopoblacion As String, _
                                           ByVal bancoprovincia As String, _
                                           ByVal bancopais As String, _
                                           ByVal bancotelefono As String, _
                                           ByVal bancofax As String, _
                                           ByVal bancocontacto As String, _
                                           ByVal bancoobs As String, _
                                           ByVal telefono2 As String, _
                                           ByVal telefono3 As String, _
                                           ByVal telefono4 As String, _
                                           ByVal telefono5 As String, _
                                           ByVal telefono6 As String, _
                                          ByVal movil As String) As Integer

        ' New connection per call; only a SqlException from Open is shown in a message box before
        ' being rethrown.
        Dim cn As New SqlConnection(CadenaConexion)
        Try
            'abrir conexion
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        'Creando el comando
        Dim cm As New SqlCommand

        With cm
            .Connection = cn
            .CommandText = "dbo.gestion_ActualizaAlumno" 'nombre de sp
            .CommandType = CommandType.StoredProcedure 'tipo de comando
        End With

        ' @idalumno is declared Decimal although the argument is an Integer; the whole number
        ' converts to a decimal with no fractional part, so 125 is sent as 125.
        Dim pIdAlumno As New SqlParameter("@idalumno", SqlDbType.Decimal)
        pIdAlumno.Value = idalumno
        cm.Parameters.Add(pIdAlumno)
        Dim pNombre As New SqlParameter("@nombre", SqlDbType.NVarChar)
        pNombre.Value = nombre
        cm.Parameters.Add(pNombre)
        Dim pApellido1 As New SqlParameter("@apellido1", SqlDbType.NVarChar)
        pApellido1.Value = apellido1
        cm.Parameters.Add(pApellido1)
        Dim pApellido2 As New SqlParameter("@apellido2", SqlDbType.NVarChar)
        pApellido2.Value = apellido2
        cm.Parameters.Add(pApellido2)
        ' Most text fields of this method go as SqlDbType.Char, the non-Unicode type, so their
        ' text is converted to the server's code page; only telefono2 through movil use NVarChar.
        Dim pCif As New SqlParameter("@cif", SqlDbType.Char)
        pCif.Value = cif
        cm.Parameters.Add(pCif)
        Dim pFechaAlta As New SqlParameter("@fechaalta", SqlDbType.DateTime)
        pFechaAlta.Value = fechaalta
        cm.Parameters.Add(pFechaAlta)
        ' Unlike ActualizaConvocatoria and ActualizaCurso, the notes go as Char here, so they
        ' travel as non-Unicode text.
        Dim pObservaciones As New SqlParameter("@observaciones", SqlDbType.Char)
        pObservaciones.Value = observaciones
        cm.Parameters.Add(pObservaciones)
        Dim pIdtipocliente As New SqlParameter("@idtipocliente", SqlDbType.Int)
        pIdtipocliente.Value = idtipocliente
        cm.Parameters.Add(pIdtipocliente)
        Dim pIdformadepago As New SqlParameter("@idformadepago", SqlDbType.Int)
        pIdformadepago.Value = idformadepago
        cm.Parameters.Add(pIdformadepago)
        Dim pCuentacontable As New SqlParameter("@cuentacontable", SqlDbType.Char)
        pCuentacontable.Value = cuentacontable
        cm.Parameters.Add(pCuentacontable)
        ' bloquear is sent as a bit: True becomes 1 and False becomes 0.
        Dim pBloquear As New SqlParameter("@bloquear", SqlDbType.Bit)
        pBloquear.Value = bloquear
        cm.Parameters.Add(pBloquear)
        ' dtohabitual, dtopp and comision are Doubles sent as SqlDbType.Float, the 8-byte floating
        ' type that matches Double, so they are not cut to four decimals the way the Money amounts
        ' in the other methods are.
        Dim pDto As New SqlParameter("@dtohabitual", SqlDbType.Float)
        pDto.Value = dtohabitual
        cm.Parameters.Add(pDto)
        Dim pDtopp As New SqlParameter("@dtopp", SqlDbType.Float)
        pDtopp.Value = dtopp
        cm.Parameters.Add(pDtopp)
        ' facturara is the only Decimal argument; no Precision or Scale is set, so SqlClient takes
        ' them from the value supplied.
        Dim pFacturara As New SqlParameter("@facturara", SqlDbType.Decimal)
        pFacturara.Value = facturara
        cm.Parameters.Add(pFacturara)
        Dim pidagente As New SqlParameter("@idagente", SqlDbType.Int)
        pidagente.Value = idagente
        cm.Parameters.Add(pidagente)
        Dim pComision As New SqlParameter("@comision", SqlDbType.Float)
        pComision.Value = comision
        cm.Parameters.Add(pComision)
        Dim pSexo As New SqlParameter("@sexo", SqlDbType.Int)
        pSexo.Value = sexo
        cm.Parameters.Add(pSexo)
        Dim pProfesion As New SqlParameter("@profesion", SqlDbType.Char)
        pProfesion.Value = profesion
        cm.Parameters.Add(pProfesion)
        ' fnacimiento and fechaalta are both DateTime parameters, so an unset Date in either makes
        ' ExecuteNonQuery throw.
        Dim pFNacimiento As New SqlParameter("@fnacimiento", SqlDbType.DateTime)
        pFNacimiento.Value = fnacimiento
        cm.Parameters.Add(pFNacimiento)
        Dim pLugar As New SqlParameter("@lugar", SqlDbType.Char)
        pLugar.Value = lugar
        cm.Parameters.Add(pLugar)
        Dim pDireccion As New SqlParameter("@direccion", SqlDbType.Char)
        pDireccion.Value = direccion
        cm.Parameters.Add(pDireccion)
        Dim pCPostal As New SqlParameter("@cpostal", SqlDbType.Char)
        pCPostal.Value = cpostal
        cm.Parameters.Add(pCPostal)
        Dim pPoblacion As New SqlParameter("@poblacion", SqlDbType.Char)
        pPoblacion.Value = poblacion
        cm.Parameters.Add(pPoblacion)
        Dim pProvincia As New SqlParameter("@provincia", SqlDbType.Char)
        pProvincia.Value = provincia
        cm.Parameters.Add(pProvincia)
        Dim pPais As New SqlParameter("@pais", SqlDbType.Char)
        pPais.Value = pais
        cm.Parameters.Add(pPais)
        Dim pNumero As New SqlParameter("@numero", SqlDbType.Char)
        pNumero.Value = numero
        cm.Parameters.Add(pNumero)
        Dim pEscalera As New SqlParameter("@escalera", SqlDbType.Char)
        pEscalera.Value = escalera
        cm.Parameters.Add(pEscalera)
        Dim pPiso As New SqlParameter("@piso", SqlDbType.Char)
        pPiso.Value = piso
        cm.Parameters.Add(pPiso)
        Dim pPuerta As New SqlParameter("@puerta", SqlDbType.Char)
        pPuerta.Value = puerta
        cm.Parameters.Add(pPuerta)
        Dim pContacto As New SqlParameter("@contacto", SqlDbType.Char)
        pContacto.Value = contacto
        cm.Parameters.Add(pContacto)
        Dim pTelefono As New SqlParameter("@telefono", SqlDbType.Char)
        pTelefono.Value = telefono
        cm.Parameters.Add(pTelefono)
        Dim pFax As New SqlParameter("@fax", SqlDbType.Char)
        pFax.Value = fax
        cm.Parameters.Add(pFax)
        Dim pEmail As New SqlParameter("@email", SqlDbType.Char)
        pEmail.Value = email
        cm.Parameters.Add(pEmail)
        Dim pExtension As New SqlParameter("@extension", SqlDbType.Char)
        pExtension.Value = extension
        cm.Parameters.Add(pExtension)
        Dim pBanco As New SqlParameter("@banco", SqlDbType.Char)
        pBanco.Value = banco
        cm.Parameters.Add(pBanco)
        ' The bank fields, like the address and contact fields above, are Char parameters sized
        ' from their values; a Nothing argument leaves the procedure's default in place.
        Dim pBancoccc As New SqlParameter("@bancoccc", SqlDbType.Char)
        pBancoccc.Value = bancoccc
        cm.Parameters.Add(pBancoccc)
        Dim pBancodireccion As New SqlParameter("@bancodireccion", SqlDbType.Char)
        pBancodireccion.Value = bancodireccion
        cm.Parameters.Add(pBancodireccion)
        Dim pBancopoblacion As New SqlParameter("@bancopoblacion", SqlDbType.Char)
        pBancopoblacion.Value = bancopoblacion
        cm.Parameters.Add(pBancopoblacion)
        Dim pBancoprovincia As New SqlParameter("@bancoprovincia", SqlDbType.Char)
        pBancoprovincia.Value = bancoprovincia
        cm.Parameters.Add(pBancoprovincia)
        Dim pBancopais As New SqlParameter("@bancopais", SqlDbType.Char)
        pBancopais.Value = bancopais
        cm.Parameters.Add(pBancopais)
        Dim pBancotelefono As New SqlParameter("@bancotelefono", SqlDbType.Char)
        pBancotelefono.Value = bancotelefono
        cm.Parameters.Add(pBancotelefono)
        Dim pBancofax As New SqlParameter("@bancofax", SqlDbType.Char)
        pBancofax.Value = bancofax
        cm.Parameters.Add(pBancofax)
        Dim pBancocontacto As New SqlParameter("@bancocontacto", SqlDbType.Char)
        pBancocontacto.Value = bancocontacto
        cm.Parameters.Add(pBancocontacto)
        Dim pBancoobs As New SqlParameter("@bancoobs", SqlDbType.Char)
        pBancoobs.Value = bancoobs
        cm.Parameters.Add(pBancoobs)
        ' The five extra phone fields and movil are the NVarChar group of this method, so Unicode
        ' text in them is kept.
        Dim pTelefono2 As New SqlParameter("@telefono2", SqlDbType.NVarChar)
        pTelefono2.Value = telefono2
        cm.Parameters.Add(pTelefono2)
        Dim pTelefono3 As New SqlParameter("@telefono3", SqlDbType.NVarChar)
        pTelefono3.Value = telefono3
        cm.Parameters.Add(pTelefono3)
        Dim pTelefono4 As New SqlParameter("@telefono4", SqlDbType.NVarChar)
        pTelefono4.Value = telefono4
        cm.Parameters.Add(pTelefono4)
        Dim pTelefono5 As New SqlParameter("@telefono5", SqlDbType.NVarChar)
        pTelefono5.Value = telefono5
        cm.Parameters.Add(pTelefono5)
        Dim pTelefono6 As New SqlParameter("@telefono6", SqlDbType.NVarChar)
        pTelefono6.Value = telefono6
        cm.Parameters.Add(pTelefono6)
        Dim pMovil As New SqlParameter("@movil", SqlDbType.NVarChar)
        pMovil.Value = movil
        cm.Parameters.Add(pMovil)
        ' Return value parameter, read back once the procedure has run.
        Dim pResultado As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        pResultado.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(pResultado)

        Try
            cm.ExecuteNonQuery()
            ' The same CShort narrowing: a return outside the Short range throws OverflowException
            ' after the student update has already been applied on the server.
            ActualizaAlumno = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The connection is closed on both the success and the failure path before the result
            ' or the exception leaves the method.
            cn.Close()
        End Try
    End Function

End Class
End Namespace
