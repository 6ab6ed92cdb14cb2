Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' Sends one account's figures for one ejercicio to dbo.conta_ActualizaExistencias and returns
    ''' the procedure's RETURN status. Callers pass every argument by position, so this order is the
    ''' contract: inicio, de1a to de12a, ha1a to ha12a, debecierrea, habercierrea, then
    ''' haberapertura before debeapertura, then the b set, then the four regula values, tipodiario
    ''' and observaciones.
    ''' </summary>
    Function ActualizaExistencia(ByVal CadenaConexion As String, _
                                ByVal ejercicio As Integer, _
                                ByVal Cuenta As String, _
                                ByVal descripcion As String, _
                                ByVal inicio As Double, _
                                ByVal de1a As Double, _
                                ByVal de2a As Double, _
                                ByVal de3a As Double, _
                                ByVal de4a As Double, _
                                ByVal de5a As Double, _
                                ByVal de6a As Double, _
                                ByVal de7a As Double, _
                                ByVal de8a As Double, _
                                ByVal de9a As Double, _
                                ByVal de10a As Double, _
                                ByVal de11a As Double, _
                                ByVal de12a As Double, _
                                ByVal ha1a As Double, _
                                ByVal ha2a As Double, _
                                ByVal ha3a As Double, _
                                ByVal ha4a As Double, _
                                ByVal ha5a As Double, _
                                ByVal ha6a As Double, _
                                ByVal ha7a As Double, _
                                ByVal ha8a As Double, _
                                ByVal ha9a As Double, _
                                ByVal ha10a As Double, _
                                ByVal ha11a As Double, _
                                ByVal ha12a As Double, _
                                ByVal debecierrea As Double, _
                                ByVal habercierrea As Double, _
                                ByVal haberapertura As Double, _
                                ByVal debeapertura As Double, _
                                ByVal de1b As Double, _
                                ByVal de2b As Double, _
                                ByVal de3b As Double, _
                                ByVal de4b As Double, _
                                ByVal de5b As Double, _
                                ByVal de6b As Double, _
                                ByVal de7b As Double, _
                                ByVal de8b As Double, _
                                ByVal de9b As Double, _
                                ByVal de10b As Double, _
                                ByVal de11b As Double, _
                                ByVal de12b As Double, _
                                ByVal ha1b As Double, _
                                ByVal ha2b As Double, _
                                ByVal ha3b As Double, _
                                ByVal ha4b As Double, _
                                ByVal ha5b As Double, _
                                ByVal ha6b As Double, _
                                ByVal ha7b As Double, _
                                ByVal ha8b As Double, _
                                ByVal ha9b As Double, _
                                ByVal ha10b As Double, _
                                ByVal ha11b As Double, _
                                ByVal ha12b As Double, _
                                ByVal debecierreb As Double, _
                                ByVal habercierreb As Double, _
                                ByVal deregula As Double, _
                                ByVal haregulaa As Double, _
                                ByVal deregulab As Double, _
                                ByVal haregulab As Double, _
                                ByVal tipodiario As Integer, _
                                ByVal observaciones As String) As Integer

        ' Each call builds its own connection from CadenaConexion. Under SqlClient's default
        ' pooling, Open and Close borrow and return a pooled physical connection, so there is no
        ' fresh login each time.
        Dim objConexion As New SqlConnection(CadenaConexion)
        Dim blnstatus As Integer

        Try
            If objConexion.State <> ConnectionState.Open Then
                objConexion.Open()
            End If
        Catch ex As System.Data.SqlClient.SqlException
            ' A SqlException from Open is shown and then rethrown to the caller, and no status is
            ' returned. The dialog also blocks the calling thread until the user dismisses it.
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' CommandTimeout keeps its default of 30 seconds. A procedure that runs longer makes
        ' ExecuteNonQuery throw SqlException.
        Dim objComando As New SqlCommand

        ' utilizamos el objConexion para establecer la conexión del objeto Comando
        objComando.Connection = objConexion

        ' indicamos el nombre del procedimiento almacenado
        objComando.CommandText = "dbo.conta_ActualizaExistencias"

        ' indicamos que el nombre pasado a la propiedad CommandText es un nombre de procedimiento almacenado
        objComando.CommandType = CommandType.StoredProcedure

        ' creamos los parámetros del procedimiento almacenado

        ' Parámetro para el ejercicio
        Dim paramEjercicio As New SqlParameter("@ejercicio", SqlDbType.Int)
        ' With CommandType StoredProcedure, SqlClient passes these parameters by name. The order
        ' of the Add calls therefore does not have to follow the procedure's declaration, but
        ' every name must match one the procedure declares.
        paramEjercicio.Value = ejercicio
        objComando.Parameters.Add(paramEjercicio)

        ' parámetro para el codigo-
        Dim paramCodigo As New SqlParameter("@codigo", SqlDbType.Char)
        ' No Size is set, so SqlClient takes the size from the string's length, and the
        ' procedure's declared length decides the final width. If Cuenta is Nothing, Value stays
        ' null and SqlClient treats the parameter as not supplied, so the procedure's default
        ' applies or the call fails. Sending SQL NULL needs DBNull.Value.
        paramCodigo.Value = Cuenta
        objComando.Parameters.Add(paramCodigo)

        '- Parámetro para la descripcion-
        Dim paramDescripcion As New SqlParameter("@descripcion", SqlDbType.NVarChar)
        ' NVarChar sends the text as Unicode, so descripcion reaches the server unchanged. Char
        ' parameters go through the server's non-Unicode code page instead.
        paramDescripcion.Value = descripcion
        objComando.Parameters.Add(paramDescripcion)

        ' Parámetro para inicio
        Dim paramInicio As New SqlParameter("@inicio", SqlDbType.Money)
        ' Every Money parameter keeps only four decimal places, within a range of about plus or
        ' minus 922 trillion. Each Double is converted on send, so 1234.567891 arrives with four
        ' decimals, and a value outside the range makes the call throw before the procedure runs.
        paramInicio.Value = inicio
        objComando.Parameters.Add(paramInicio)
        ' Parámetro para de1a
        Dim paramDe1a As New SqlParameter("@de1a", SqlDbType.Money)
        paramDe1a.Value = de1a
        objComando.Parameters.Add(paramDe1a)
        ' Parámetro para de2a
        Dim paramDe2a As New SqlParameter("@de2a", SqlDbType.Money)
        paramDe2a.Value = de2a
        objComando.Parameters.Add(paramDe2a)
        ' Parámetro para de3a
        Dim paramDe3a As New SqlParameter("@de3a", SqlDbType.Money)
        paramDe3a.Value = de3a
        objComando.Parameters.Add(paramDe3a)
        ' Parámetro para de4a
        Dim paramDe4a As New SqlParameter("@de4a", SqlDbType.Money)
        paramDe4a.Value = de4a
        objComando.Parameters.Add(paramDe4a)
        ' Parámetro para de5a
        Dim paramDe5a As New SqlParameter("@de5a", SqlDbType.Money)
        paramDe5a.Value = de5a
        objComando.Parameters.Add(paramDe5a)
        ' Parámetro para de6a
        Dim paramDe6a As New SqlParameter("@de6a", SqlDbType.Money)
        paramDe6a.Value = de6a
        objComando.Parameters.Add(paramDe6a)
        ' Parámetro para de7a
        Dim paramDe7a As New SqlParameter("@de7a", SqlDbType.Money)
        paramDe7a.Value = de7a
        objComando.Parameters.Add(paramDe7a)
        ' Parámetro para de8a
        Dim paramD8ea As New SqlParameter("@de8a", SqlDbType.Money)
        paramD8ea.Value = de8a
        objComando.Parameters.Add(paramD8ea)
        ' Parámetro para de9a
        Dim paramDe9a As New SqlParameter("@de9a", SqlDbType.Money)
        paramDe9a.Value = de9a
        objComando.Parameters.Add(paramDe9a)
        ' Parámetro para de10a
        Dim paramDe10a As New SqlParameter("@de10a", SqlDbType.Money)
        paramDe10a.Value = de10a
        objComando.Parameters.Add(paramDe10a)
        ' Parámetro para de11a
        Dim paramDe11a As New SqlParameter("@de11a", SqlDbType.Money)
        paramDe11a.Value = de11a
        objComando.Parameters.Add(paramDe11a)
        ' Parámetro para de12a
        Dim paramDe12a As New SqlParameter("@de12a", SqlDbType.Money)
        paramDe12a.Value = de12a
        objComando.Parameters.Add(paramDe12a)
        ' Parámetro para ha1a
        Dim paramHa1a As New SqlParameter("@ha1a", SqlDbType.Money)
        paramHa1a.Value = ha1a
        objComando.Parameters.Add(paramHa1a)
        ' Parámetro para ha2a
        Dim paramHa2a As New SqlParameter("@ha2a", SqlDbType.Money)
        paramHa2a.Value = ha2a
        objComando.Parameters.Add(paramHa2a)
        ' Parámetro para ha3a
        Dim paramHa3a As New SqlParameter("@ha3a", SqlDbType.Money)
        paramHa3a.Value = ha3a
        objComando.Parameters.Add(paramHa3a)
        ' Parámetro para ha4a
        Dim paramHa4a As New SqlParameter("@ha4a", SqlDbType.Money)
        paramHa4a.Value = ha4a
        objComando.Parameters.Add(paramHa4a)
        ' Parámetro para ha5a
        Dim paramHa5a As New SqlParameter("@ha5a", SqlDbType.Money)
        paramHa5a.Value = ha5a
        objComando.Parameters.Add(paramHa5a)
        ' Parámetro para ha6a
        Dim paramHa6a As New SqlParameter("@ha6a", SqlDbType.Money)
        paramHa6a.Value = ha6a
        objComando.Parameters.Add(paramHa6a)
        ' Parámetro para ha7a
        Dim paramHa7a As New SqlParameter("@ha7a", SqlDbType.Money)
        paramHa7a.Value = ha7a
        objComando.Parameters.Add(paramHa7a)
        ' Parámetro para ha8a
        Dim paramHa8a As New SqlParameter("@ha8a", SqlDbType.Money)
        paramHa8a.Value = ha8a
        objComando.Parameters.Add(paramHa8a)
        ' Parámetro para ha9a
        Dim paramHa9a As New SqlParameter("@ha9a", SqlDbType.Money)
        paramHa9a.Value = ha9a
        objComando.Parameters.Add(paramHa9a)
        ' Parámetro para ha10a
        Dim paramHa10a As New SqlParameter("@ha10a", SqlDbType.Money)
        paramHa10a.Value = ha10a
        objComando.Parameters.Add(paramHa10a)
        ' Parámetro para ha11a
        Dim paramHa11a As New SqlParameter("@ha11a", SqlDbType.Money)
        paramHa11a.Value = ha11a
        objComando.Parameters.Add(paramHa11a)
        ' Parámetro para ha12a
        Dim paramHa12a As New SqlParameter("@ha12a", SqlDbType.Money)
        paramHa12a.Value = ha12a
        objComando.Parameters.Add(paramHa12a)
        ' Parámetro para debecierrea
        Dim paramDebecierrea As New SqlParameter("@debecierrea", SqlDbType.Money)
        paramDebecierrea.Value = debecierrea
        objComando.Parameters.Add(paramDebecierrea)
        ' Parámetro para habercierrea
        Dim paramHabercierrea As New SqlParameter("@habercierrea", SqlDbType.Money)
        paramHabercierrea.Value = habercierrea
        objComando.Parameters.Add(paramHabercierrea)
        ' Parámetro para haberapertura
        Dim paramHaberapertura As New SqlParameter("@haberapertura", SqlDbType.Money)
        paramHaberapertura.Value = haberapertura
        objComando.Parameters.Add(paramHaberapertura)
        ' Parámetro para debeapertura
        Dim paramDebeapertura As New SqlParameter("@debeapertura", SqlDbType.Money)
        paramDebeapertura.Value = debeapertura
        objComando.Parameters.Add(paramDebeapertura)
        Dim paramDe1b As New SqlParameter("@de1b", SqlDbType.Money)
        paramDe1b.Value = de1b
        objComando.Parameters.Add(paramDe1b)
        ' Parámetro para de2b
        Dim paramDe2b As New SqlParameter("@de2b", SqlDbType.Money)
        paramDe2b.Value = de2b
        objComando.Parameters.Add(paramDe2b)
        ' Parámetro para de3b
        Dim paramDe3b As New SqlParameter("@de3b", SqlDbType.Money)
        paramDe3b.Value = de3b
        objComando.Parameters.Add(paramDe3b)
        ' Parámetro para de4b
        Dim paramDe4b As New SqlParameter("@de4b", SqlDbType.Money)
        paramDe4b.Value = de4b
        objComando.Parameters.Add(paramDe4b)
        ' Parámetro para de5b
        Dim paramDe5b As New SqlParameter("@de5b", SqlDbType.Money)
        paramDe5b.Value = de5b
        objComando.Parameters.Add(paramDe5b)
        ' Parámetro para de6b
        Dim paramDe6b As New SqlParameter("@de6b", SqlDbType.Money)
        paramDe6b.Value = de6b
        objComando.Parameters.Add(paramDe6b)
        ' Parámetro para de7b
        Dim paramDe7b As New SqlParameter("@de7b", SqlDbType.Money)
        paramDe7b.Value = de7b
        objComando.Parameters.Add(paramDe7b)
        ' Parámetro para de8b
        Dim paramD8eb As New SqlParameter("@de8b", SqlDbType.Money)
        paramD8eb.Value = de8b
        objComando.Parameters.Add(paramD8eb)
        ' Parámetro para de9b
        Dim paramDe9b As New SqlParameter("@de9b", SqlDbType.Money)
        paramDe9b.Value = de9b
        objComando.Parameters.Add(paramDe9b)
        ' Parámetro para de10b
        Dim paramDe10b As New SqlParameter("@de10b", SqlDbType.Money)
        paramDe10b.Value = de10b
        objComando.Parameters.Add(paramDe10b)
        ' Parámetro para de11b
        Dim paramDe11b As New SqlParameter("@de11b", SqlDbType.Money)
        paramDe11b.Value = de11b
        objComando.Parameters.Add(paramDe11b)
        ' Parámetro para de12b
        Dim paramDe12b As New SqlParameter("@de12b", SqlDbType.Money)
        paramDe12b.Value = de12b
        objComando.Parameters.Add(paramDe12b)
        ' Parámetro para ha1b
        Dim paramHa1b As New SqlParameter("@ha1b", SqlDbType.Money)
        paramHa1b.Value = ha1b
        objComando.Parameters.Add(paramHa1b)
        ' Parámetro para ha2b
        Dim paramHa2b As New SqlParameter("@ha2b", SqlDbType.Money)
        paramHa2b.Value = ha2b
        objComando.Parameters.Add(paramHa2b)
        ' Parámetro para ha3b
        Dim paramHa3b As New SqlParameter("@ha3b", SqlDbType.Money)
        paramHa3b.Value = ha3b
        objComando.Parameters.Add(paramHa3b)
        ' Parámetro para ha4b
        Dim paramHa4b As New SqlParameter("@ha4b", SqlDbType.Money)
        paramHa4b.Value = ha4b
        objComando.Parameters.Add(paramHa4b)
        ' Parámetro para ha5b
        Dim paramHa5b As New SqlParameter("@ha5b", SqlDbType.Money)
        paramHa5b.Value = ha5b
        objComando.Parameters.Add(paramHa5b)
        ' Parámetro para ha6b
        Dim paramHa6b As New SqlParameter("@ha6b", SqlDbType.Money)
        paramHa6b.Value = ha6b
        objComando.Parameters.Add(paramHa6b)
        ' Parámetro para ha7b
        Dim paramHa7b As New SqlParameter("@ha7b", SqlDbType.Money)
        paramHa7b.Value = ha7b
        objComando.Parameters.Add(paramHa7b)
        ' Parámetro para ha8b
        Dim paramHa8b As New SqlParameter("@ha8b", SqlDbType.Money)
        paramHa8b.Value = ha8b
        objComando.Parameters.Add(paramHa8b)
        ' Parámetro para ha9b
        Dim paramHa9b As New SqlParameter("@hab9b", SqlDbType.Money)
        paramHa9b.Value = ha9b
        objComando.Parameters.Add(paramHa9b)
        ' Parámetro para ha10b
        Dim paramHa10b As New SqlParameter("@ha10b", SqlDbType.Money)
        paramHa10b.Value = ha10b
        objComando.Parameters.Add(paramHa10b)
        ' Parámetro para ha11b
        Dim paramHa11b As New SqlParameter("@ha11b", SqlDbType.Money)
        paramHa11b.Value = ha11b
        objComando.Parameters.Add(paramHa11b)
        ' Parámetro para ha12b
        Dim paramHa12b As New SqlParameter("@ha12b", SqlDbType.Money)
        paramHa12b.Value = ha12b
        objComando.Parameters.Add(paramHa12b)
        ' Parámetro para debecierreb
        Dim paramDebecierreb As New SqlParameter("@debecierreb", SqlDbType.Money)
        paramDebecierreb.Value = debecierreb
        objComando.Parameters.Add(paramDebecierreb)
        ' Parámetro para habercierreb
        Dim paramHabercierreb As New SqlParameter("@habercierreb", SqlDbType.Money)
        paramHabercierreb.Value = habercierreb
        objComando.Parameters.Add(paramHabercierreb)


        ' Parámetro para deregulaa
        Dim paramderegulaa As New SqlParameter("@dereguala", SqlDbType.Money)
        paramderegulaa.Value = deregula
        objComando.Parameters.Add(paramderegulaa)
        ' Parámetro para haregulaa
        Dim paramHaregulaa As New SqlParameter("@haregulaa", SqlDbType.Money)
        paramHaregulaa.Value = haregulaa
        objComando.Parameters.Add(paramHaregulaa)
        ' Parámetro para deregulab
        Dim paramderegulab As New SqlParameter("@deregulab", SqlDbType.Money)
        paramderegulab.Value = deregulab
        objComando.Parameters.Add(paramderegulab)
        ' Parámetro para haregulab
        Dim paramHaregulab As New SqlParameter("@haregulab", SqlDbType.Money)
        paramHaregulab.Value = haregulab
        objComando.Parameters.Add(paramHaregulab)

        ' Int takes any Visual Basic Integer without conversion.
        Dim paramtipodiario As New SqlParameter("@tipodiario", SqlDbType.Int)
        paramtipodiario.Value = tipodiario
        objComando.Parameters.Add(paramtipodiario)

        ' Parámetro para observaciones
        Dim paramObservaciones As New SqlParameter("@observaciones", SqlDbType.NVarChar)
        ' The size comes from the text's length, and Nothing counts as not supplied, as with
        ' @codigo.
        paramObservaciones.Value = observaciones
        objComando.Parameters.Add(paramObservaciones)


        ' el último parámetro, que por convención en los
        ' procesos almacenados, contendrá el valor de retorno
        Dim Valor_Retorno As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' The ReturnValue direction is what makes SqlClient fill this parameter with the
        ' procedure's RETURN integer. The name is not sent to the server. It only serves as the
        ' key used to read the value back, so a rename here needs the same change below.
        Valor_Retorno.Direction = ParameterDirection.ReturnValue
        objComando.Parameters.Add(Valor_Retorno)

        ' Ejecutamos el comando(recuerda que es sin valor de retorno)
        Try
            objComando.ExecuteNonQuery()

            ' The value exists only after ExecuteNonQuery has returned, and its own result, a
            ' rows-affected count, is discarded. SQL Server returns 0 when a procedure ends without a
            ' RETURN value. CShort narrows to the range -32768 to 32767, so a status outside it throws
            ' OverflowException, and the result is widened back to Integer.
            blnstatus = CShort(objComando.Parameters("@RETURN_VALUE").Value)
        Finally
            objComando.Dispose()
            ' This returns the physical connection to the pool for the next call.
            objConexion.Close()
        End Try
        ' Assigning to the function name sets the value the function returns at End Function.
        ActualizaExistencia = blnstatus


    End Function
    ''' <summary>
    ''' Sends one agent record to dbo.gestion_ActualizaAgente and returns its RETURN status.
    ''' Connection handling, error display and status reading work as in ActualizaExistencia.
    ''' Callers pass arguments by position, so this parameter order is the contract.
    ''' </summary>
    Function ActualizaAgente(ByVal CadenaConexion As String, _
                             ByVal Idagente As Integer, _
                             ByVal Nombre As String, _
                             ByVal Direccion As String, _
                             ByVal Poblacion As String, _
                             ByVal Cp As String, _
                             ByVal Provincia As String, _
                             ByVal Cif As String, _
                             ByVal Telefono As String, _
                             ByVal Fax As String, _
                             ByVal Email As String, _
                             ByVal Iva As Integer, _
                             ByVal Comision As Double, _
                             ByVal Retencion As Double, _
                             ByVal Ctacontable As String, _
                             ByVal Basefija As Double, _
                             ByVal Falta As DateTime, _
                             ByVal Observaciones As String, _
                             ByVal Idzona As Integer, _
                             ByVal Idruta As Integer, _
                             ByVal Banco As String, _
                             ByVal Dirban As String, _
                             ByVal Poban As String, _
                             ByVal Cpban As String, _
                             ByVal Proban As String, _
                             ByVal Ccc As String, _
                             ByVal Movil As String, _
                             ByVal Irpf As Boolean, _
                             ByVal Tipo As Integer, _
                             ByVal Porcentajefijo As Double, _
                             ByVal imagen As String, _
                             ByVal password As String) As Integer

        Dim objConexion As New SqlConnection(CadenaConexion)
        Dim blnstatus As Integer

        Try
            If objConexion.State <> ConnectionState.Open Then
                objConexion.Open()
            End If
        Catch ex As System.Data.SqlClient.SqlException
            ' As in ActualizaExistencia, a failed Open is displayed and then rethrown.
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim objComando As New SqlCommand

        ' utilizamos el objConexion para establecer la conexión del objeto Comando
        objComando.Connection = objConexion

        ' indicamos el nombre del procedimiento almacenado
        objComando.CommandText = "dbo.gestion_ActualizaAgente"

        ' indicamos que el nombre pasado a la propiedad CommandText es un nombre de procedimiento almacenado
        objComando.CommandType = CommandType.StoredProcedure

        ' creamos los parámetros del procedimiento almacenado

        ' Parámetro para el Idagente
        Dim paramIdagente As New SqlParameter("@Idagente", SqlDbType.Int)
        paramIdagente.Value = Idagente
        objComando.Parameters.Add(paramIdagente)

        ' parámetro para el nombre
        Dim paramNombre As New SqlParameter("@Nombre", SqlDbType.Char)
        ' The text fields from Nombre through Movil go as non-Unicode Char, sized from each
        ' string's length. A Nothing string counts as not supplied, not as SQL NULL.
        paramNombre.Value = Nombre
        objComando.Parameters.Add(paramNombre)

        ' parámetro para la Direccion
        Dim paramDireccion As New SqlParameter("@Direccion", SqlDbType.Char)
        paramDireccion.Value = Direccion
        objComando.Parameters.Add(paramDireccion)

        ' parámetro para la Poblacion
        Dim paramPoblacion As New SqlParameter("@Poblacion", SqlDbType.Char)
        paramPoblacion.Value = Poblacion
        objComando.Parameters.Add(paramPoblacion)

        ' parámetro para la Cp
        Dim paramCp As New SqlParameter("@Cp", SqlDbType.Char)
        paramCp.Value = Cp
        objComando.Parameters.Add(paramCp)

        ' parámetro para la Provincia
        Dim paramProvincia As New SqlParameter("@Provincia", SqlDbType.Char)
        paramProvincia.Value = Provincia
        objComando.Parameters.Add(paramProvincia)

        ' parámetro para el Cif
        Dim paramCif As New SqlParameter("@Cif", SqlDbType.Char)
        paramCif.Value = Cif
        objComando.Parameters.Add(paramCif)

        ' parámetro para el Telefono
        Dim paramTelefono As New SqlParameter("@Telefono", SqlDbType.Char)
        paramTelefono.Value = Telefono
        objComando.Parameters.Add(paramTelefono)

        ' parámetro para el Fax
        Dim paramFax As New SqlParameter("@Fax", SqlDbType.Char)
        paramFax.Value = Fax
        objComando.Parameters.Add(paramFax)

        ' parámetro para la Email
        Dim paramEmail As New SqlParameter("@Email", SqlDbType.Char)
        paramEmail.Value = Email
        objComando.Parameters.Add(paramEmail)

        ' parámetro para el Iva
        Dim paramIva As New SqlParameter("@Iva", SqlDbType.Int)
        ' Iva goes as a plain Int. This method applies no range check to it.
        paramIva.Value = Iva
        objComando.Parameters.Add(paramIva)

        ' parámetro para la Comision
        Dim paramComision As New SqlParameter("@Comision", SqlDbType.Float)
        ' Float maps to SQL float, the same 64-bit type as Double, so Comision, Retencion and
        ' Porcentajefijo arrive without rounding. Basefija goes as Money and keeps only four
        ' decimals.
        paramComision.Value = Comision
        objComando.Parameters.Add(paramComision)

        ' parámetro para la Retencion
        Dim paramRetencion As New SqlParameter("@Retencion", SqlDbType.Float)
        paramRetencion.Value = Retencion
        objComando.Parameters.Add(paramRetencion)

        ' parámetro para el Ctacontable
        Dim paramCtacontable As New SqlParameter("@Ctacontable", SqlDbType.Char)
        paramCtacontable.Value = Ctacontable
        objComando.Parameters.Add(paramCtacontable)

        ' parámetro para la Basefija
        Dim paramBasefija As New SqlParameter("@Basefija", SqlDbType.Money)
        ' Money keeps four decimal places, so 1500.123456 arrives with four decimals.
        paramBasefija.Value = Basefija
        objComando.Parameters.Add(paramBasefija)

        ' parámetro para la Falta
        Dim paramFalta As New SqlParameter("@Falta", SqlDbType.DateTime)
        ' SQL datetime stores time in steps of about 1/300 second, so 12:00:00.001 is stored as
        ' 12:00:00.000 and 12:00:00.004 as 12:00:00.003. An unset Date holds DateTime.MinValue,
        ' which lies below datetime's range and makes the call throw.
        paramFalta.Value = Falta
        objComando.Parameters.Add(paramFalta)

        ' parámetro para la Observaciones
        Dim paramObservaciones As New SqlParameter("@Observaciones", SqlDbType.Char)
        paramObservaciones.Value = Observaciones
        objComando.Parameters.Add(paramObservaciones)

        ' Parámetro para la idzona
        Dim paramIdzona As New SqlParameter("@Idzona", SqlDbType.Int)
        ' Idzona and Idruta go as plain Int values. Nothing here checks them against existing
        ' rows.
        paramIdzona.Value = Idzona
        objComando.Parameters.Add(paramIdzona)
        ' Parámetro para la Idruta
        Dim paramIdruta As New SqlParameter("@Idruta", SqlDbType.Int)
        paramIdruta.Value = Idruta
        objComando.Parameters.Add(paramIdruta)

        ' parámetro para el Banco
        Dim paramBanco As New SqlParameter("@Banco", SqlDbType.Char)
        paramBanco.Value = Banco
        objComando.Parameters.Add(paramBanco)

        ' parámetro para la Dirban
        Dim paramDirban As New SqlParameter("@Dirban", SqlDbType.Char)
        paramDirban.Value = Dirban
        objComando.Parameters.Add(paramDirban)

        ' parámetro para la Poban
        Dim paramPoban As New SqlParameter("@Poban", SqlDbType.Char)
        paramPoban.Value = Poban
        objComando.Parameters.Add(paramPoban)

        ' parámetro para la Cpban
        Dim paramCpban As New SqlParameter("@Cpban", SqlDbType.Char)
        paramCpban.Value = Cpban
        objComando.Parameters.Add(paramCpban)

        ' parámetro para la Proban
        Dim paramProban As New SqlParameter("@Proban", SqlDbType.Char)
        paramProban.Value = Proban
        objComando.Parameters.Add(paramProban)

        ' parámetro para la Ccc
        Dim paramCcc As New SqlParameter("@Ccc", SqlDbType.Char)
        paramCcc.Value = Ccc
        objComando.Parameters.Add(paramCcc)

        ' parámetro para la Movil
        Dim paramMovil As New SqlParameter("@Movil", SqlDbType.Char)
        paramMovil.Value = Movil
        objComando.Parameters.Add(paramMovil)

        ' parámetro para la Irpf
        Dim paramIrpf As New SqlParameter("@Irpf", SqlDbType.Bit)
        ' Bit sends True as 1 and False as 0.
        paramIrpf.Value = Irpf
        objComando.Parameters.Add(paramIrpf)

        ' parámetro para la Tipo
        Dim paramTipo As New SqlParameter("@Tipo", SqlDbType.Int)
        paramTipo.Value = Tipo
        objComando.Parameters.Add(paramTipo)

        ' parámetro para la Porcentajefijo
        Dim paramPorcentajefijo As New SqlParameter("@Porcentajefijo", SqlDbType.Float)
        paramPorcentajefijo.Value = Porcentajefijo
        objComando.Parameters.Add(paramPorcentajefijo)

        ' parámetro para la imagen
        Dim parametroimagen As New SqlParameter("@imagen", SqlDbType.NVarChar)
        ' imagen and password go as Unicode NVarChar, unlike the Char fields above. Each is sized
        ' from its length, and a Nothing value counts as not supplied.
        parametroimagen.Value = imagen
        objComando.Parameters.Add(parametroimagen)

        ' parámetro para la password
        Dim parametropassword As New SqlParameter("@password", SqlDbType.NVarChar)
        parametropassword.Value = password
        objComando.Parameters.Add(parametropassword)

        ' el último parámetro, que por convención en los
        ' procesos almacenados, contendrá el valor de retorno
        Dim Valor_Retorno As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' Only the ReturnValue direction matters here, and the name is just the lookup key used
        ' below.
        Valor_Retorno.Direction = ParameterDirection.ReturnValue
        objComando.Parameters.Add(Valor_Retorno)

        ' Ejecutamos el comando(recuerda que es sin valor de retorno)
        Try
            objComando.ExecuteNonQuery()

            ' The status can be read only after ExecuteNonQuery returns, and CShort throws
            ' OverflowException outside -32768 to 32767.
            blnstatus = CShort(objComando.Parameters("@RETURN_VALUE").Value)
        Finally
            objComando.Dispose()
            objConexion.Close()
        End Try
        ActualizaAgente = blnstatus

    End Function

    ''' <summary>
    ''' Sends one receivable payment to dbo.gestion_ActualizaCobro and returns its RETURN status.
    ''' Arguments are bound by name, so the argument order can differ from the Add order below, for
    ''' example Centro before Cliente or Gastos before Impcobrado. Callers still pass arguments by
    ''' position, so this signature's order is the contract.
    ''' </summary>
    Function ActualizaCobro(ByVal CadenaConexion As String, _
                          ByVal Ejercicio As Integer, _
                           ByVal Serie As String, _
                           ByVal Numero As Integer, _
                           ByVal Centro As Integer, _
                           ByVal Cliente As Integer, _
                           ByVal Banco As Integer, _
                           ByVal importe As Double, _
                           ByVal Gastos As Double, _
                           ByVal Impcobrado As Double, _
                           ByVal Femision As DateTime, _
                           ByVal Fvto As DateTime, _
                           ByVal Tipo As Integer, _
                           ByVal Concepto As String, _
                           ByVal Cobrado As Boolean, _
                           ByVal FP As Integer, _
                           ByVal Remesa As Integer, _
                           ByVal Cheque As String, _
                           ByVal Cta As String, _
                           ByVal Nli As Integer, _
                           ByVal Ejerciciodoc As Integer, _
                           ByVal Centrodoc As Integer, _
                           ByVal Seriedoc As String, _
                           ByVal numerodoc As Integer) As Integer


        ' Each call opens and closes its own connection, so nothing is shared between calls or
        ' held across them.
        Dim objConexion As New SqlConnection(CadenaConexion)
        Dim blnstatus As Integer
        Try
            If objConexion.State <> ConnectionState.Open Then
                objConexion.Open()
            End If
        Catch ex As System.Data.SqlClient.SqlException
            ' A failed Open is shown here and then rethrown to the caller.
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim objComando As New SqlCommand

        ' utilizamos el objConexion para establecer la conexión del objeto Comando
        objComando.Connection = objConexion

        ' indicamos el nombre del procedimiento almacenado
        objComando.CommandText = "dbo.gestion_ActualizaCobro"

        ' indicamos que el nombre pasado a la propiedad CommandText es un nombre de procedimiento almacenado
        objComando.CommandType = CommandType.StoredProcedure

        ' creamos los parámetros del procedimiento almacenado

        ' Parámetro para el Ejercicio
        Dim paramEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        ' Ejercicio and Ejerciciodoc are separate Int parameters. Nothing here ties one to the
        ' other.
        paramEjercicio.Value = Ejercicio
        objComando.Parameters.Add(paramEjercicio)

        ' Parámetro para el Idcentro
        Dim paramIdcentro As New SqlParameter("@Idcentro", SqlDbType.Int)
        ' The procedure sees parameter names, not argument names: Centro goes as @Idcentro,
        ' Cliente as @Idcliente, Banco as @Idbanco, FP as @Idfpago and Cheque as @Numerocheque.
        paramIdcentro.Value = Centro
        objComando.Parameters.Add(paramIdcentro)

        ' Parámetro para la serie
        Dim paramSerie As New SqlParameter("@Serie", SqlDbType.Char)
        ' Serie goes as non-Unicode Char sized from its length, and a Nothing value counts as not
        ' supplied.
        paramSerie.Value = Serie
        objComando.Parameters.Add(paramSerie)
        ' parámetro para el Numero
        Dim paramNumero As New SqlParameter("@Numero", SqlDbType.Int)
        paramNumero.Value = Numero
        objComando.Parameters.Add(paramNumero)
        ' parámetro para el Cliente
        Dim paramCliente As New SqlParameter("@Idcliente", SqlDbType.Int)
        paramCliente.Value = Cliente
        objComando.Parameters.Add(paramCliente)

        ' parámetro para el Banco
        Dim paramBanco As New SqlParameter("@Idbanco", SqlDbType.Int)
        paramBanco.Value = Banco
        objComando.Parameters.Add(paramBanco)
        ' Parámetro para el importe
        Dim paramImporte As New SqlParameter("@Importe", SqlDbType.Money)
        ' importe, Impcobrado and Gastos go as Money with four decimals. For example, 100 / 3
        ' passed as a Double arrives as 33.3333.
        paramImporte.Value = importe
        objComando.Parameters.Add(paramImporte)

        ' Parámetro para el Impcobrado
        Dim paramImpcobrado As New SqlParameter("@Impcobrado", SqlDbType.Money)
        paramImpcobrado.Value = Impcobrado
        objComando.Parameters.Add(paramImpcobrado)

        ' parámetro para el Femision
        Dim paramFemision As New SqlParameter("@Femision", SqlDbType.DateTime)
        ' Femision and Fvto follow the datetime rules: about 1/300 second precision, and
        ' DateTime.MinValue throws. No order between the two dates is checked here.
        paramFemision.Value = Femision
        objComando.Parameters.Add(paramFemision)

        ' parámetro para el Fvto
        Dim paramFvto As New SqlParameter("@Fvto", SqlDbType.DateTime)
        paramFvto.Value = Fvto
        objComando.Parameters.Add(paramFvto)
        ' parámetro para el tipo
        Dim paramTipo As New SqlParameter("@Tipo", SqlDbType.Int)
        paramTipo.Value = Tipo
        objComando.Parameters.Add(paramTipo)

        ' parámetro para el Concepto
        Dim paramConcepto As New SqlParameter("@Concepto", SqlDbType.Char)
        paramConcepto.Value = Concepto
        objComando.Parameters.Add(paramConcepto)

        ' parámetro para el Cobrado
        Dim paramCobrado As New SqlParameter("@Cobrado", SqlDbType.Bit)
        ' Bit sends True as 1 and False as 0.
        paramCobrado.Value = Cobrado
        objComando.Parameters.Add(paramCobrado)

        ' parámetro para el Fp
        Dim paramFp As New SqlParameter("@Idfpago", SqlDbType.Int)
        paramFp.Value = FP
        objComando.Parameters.Add(paramFp)

        ' parámetro para el Remesa
        Dim paramRemesa As New SqlParameter("@Remesa", SqlDbType.Int)
        ' Remesa goes as a plain Int.
        paramRemesa.Value = Remesa
        objComando.Parameters.Add(paramRemesa)

        ' parámtero para el Cheque
        Dim paramCheque As New SqlParameter("@Numerocheque", SqlDbType.Char)
        paramCheque.Value = Cheque
        objComando.Parameters.Add(paramCheque)

        ' parámetro para el Cta
        Dim paramCta As New SqlParameter("@Cta", SqlDbType.Char)
        ' Cta goes as non-Unicode Char sized from its length, and a Nothing value counts as not
        ' supplied.
        paramCta.Value = Cta
        objComando.Parameters.Add(paramCta)

        ' parámetro para los Gastos
        Dim paramGastos As New SqlParameter("@Gastos", SqlDbType.Money)
        paramGastos.Value = Gastos
        objComando.Parameters.Add(paramGastos)

        ' parámetro para el Documento
        Dim paramNdocumento As New SqlParameter("@Documento", SqlDbType.NVarChar)
        paramNdocumento.Value = ""
        objComando.Parameters.Add(paramNdocumento)

        ' parámetro para el Nli
        Dim paramNli As New SqlParameter("@Nli", SqlDbType.Int)
        paramNli.Value = Nli
        objComando.Parameters.Add(paramNli)

        ' Parámetro para el Ejerciciodoc
        Dim paramEjerciciodoc As New SqlParameter("@Ejerciciodoc", SqlDbType.Int)
        ' Ejerciciodoc, Centrodoc, Seriedoc and Numerodoc are four separate parameters. This
        ' method applies no link between them and the Ejercicio, Centro, Serie and Numero values
        ' above.
        paramEjerciciodoc.Value = Ejerciciodoc
        objComando.Parameters.Add(paramEjerciciodoc)

        ' Parámetro para el Centrodoc
        Dim paramIdcentrodoc As New SqlParameter("@Centrodoc", SqlDbType.Int)
        paramIdcentrodoc.Value = Centrodoc
        objComando.Parameters.Add(paramIdcentrodoc)

        ' Parámetro para la Seriedoc
        Dim paramSeriedoc As New SqlParameter("@Seriedoc", SqlDbType.Char)
        paramSeriedoc.Value = Seriedoc
        objComando.Parameters.Add(paramSeriedoc)
        ' parámetro para el Numerodoc
        Dim paramNumerodoc As New SqlParameter("@Numerodoc", SqlDbType.Int)
        paramNumerodoc.Value = numerodoc
        objComando.Parameters.Add(paramNumerodoc)

        ' el último parámetro, que por convención en los
        ' procesos almacenados, contendrá el valor de retorno
        Dim Valor_Retorno As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' Only the ReturnValue direction matters here, and the name is the key read back below.
        Valor_Retorno.Direction = ParameterDirection.ReturnValue
        objComando.Parameters.Add(Valor_Retorno)

        ' Ejecutamos el comando(recuerda que es sin valor de retorno)
        Try
            objComando.ExecuteNonQuery()

            ' The value is present only after ExecuteNonQuery returns. A status outside -32768 to
            ' 32767 makes CShort throw OverflowException.
            blnstatus = CShort(objComando.Parameters("@RETURN_VALUE").Value)
        Finally
            objComando.Dispose()
            ' This returns the physical connection to the pool.
            objConexion.Close()
        End Try
        ActualizaCobro = blnstatus


    End Function

End Class
End Namespace
