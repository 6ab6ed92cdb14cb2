Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Borra

    ''' <summary>
    ''' Deletes through dbo.gestion_BorraEfectoPagar, keyed by Ejercicio, Centro, Serie and Numero.
    ''' Returns the procedure's return code, or 0 when that comes back as DBNull.
    ''' </summary>
    Public Function BorraEfectoPagar(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        'Inicializar objetos de la base de datos
        Dim SQLCn As SqlConnection

        'Inicializar 
        SQLCn = New SqlConnection(CadenaConexion)

        'Abrir la conexión a la base de datos
        Try
            'Abre la conexión a la base de datos.
            If SQLCn.State <> ConnectionState.Open Then SQLCn.Open()
        Catch ex As SqlException
            ' Only a SqlException from Open is caught. Its message is shown and the exception is
            ' passed on to the caller.
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Crear la orden SQL:
        Dim DeletePaymentCompetence As SqlCommand = New SqlCommand

        ' SqlClient needs this connection to be open when ExecuteNonQuery runs, or it throws
        ' InvalidOperationException.
        DeletePaymentCompetence.Connection = SQLCn
        ' With CommandType.StoredProcedure, CommandText holds just the procedure name and each
        ' parameter is bound by its name.
        DeletePaymentCompetence.CommandText = "dbo.gestion_BorraEfectoPagar"
        DeletePaymentCompetence.CommandType = CommandType.StoredProcedure

        ' Asignar los parámetros

        Dim SQLPMEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        SQLPMEjercicio.Value = Ejercicio
        DeletePaymentCompetence.Parameters.Add(SQLPMEjercicio)

        ' This procedure is given @Centro, while the line and payment procedures below get
        ' @Idcentro. Each name must match the procedure's own parameter name.
        Dim SQLPMCentro As New SqlParameter("@Centro", SqlDbType.Int)
        SQLPMCentro.Value = Centro
        DeletePaymentCompetence.Parameters.Add(SQLPMCentro)

        ' No Size is set, so SqlClient takes the size from the length of the Serie string sent.
        Dim SQLPMSerie As New SqlParameter("@Serie", SqlDbType.Char)
        SQLPMSerie.Value = Serie
        DeletePaymentCompetence.Parameters.Add(SQLPMSerie)

        ' The Integer is sent as Decimal, and any Integer value converts to Decimal exactly.
        Dim SQLPMNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        SQLPMNumero.Value = Numero
        DeletePaymentCompetence.Parameters.Add(SQLPMNumero)

        ' The ReturnValue direction receives the procedure's RETURN status. The name is the key
        ' used to read the value back after execution.
        Dim SQLPMValreturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        SQLPMValreturn.Direction = ParameterDirection.ReturnValue
        DeletePaymentCompetence.Parameters.Add(SQLPMValreturn)
        'Ejecutar el SP

        Try
            DeletePaymentCompetence.ExecuteNonQuery()
            ' Stays 0 when the return value is DBNull.
            BorraEfectoPagar = 0
            ' The return value is filled only after ExecuteNonQuery completes. CShort narrows it, so a
            ' code outside -32768..32767 throws OverflowException instead of being returned.
            If Not IsDBNull(DeletePaymentCompetence.Parameters("@RETURN_VALUE").Value) Then BorraEfectoPagar = CShort(DeletePaymentCompetence.Parameters("@RETURN_VALUE").Value)
        Finally
            SQLCn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Deletes one mooring rate through dbo.gestion_BorraTarifaAmarre. Returns the procedure's
    ''' return code, or 0 when it is DBNull.
    ''' </summary>
    Public Function BorraTarifaAmarre(ByVal CadenaConexion As String, ByVal Registro As Integer) As Integer
        'Inicializar objetos de la base de datos
        Dim SQLCn As SqlConnection

        'Inicializar 
        SQLCn = New SqlConnection(CadenaConexion)

        'Abrir la conexión a la base de datos
        Try
            'Abre la conexión a la base de datos.
            If SQLCn.State <> ConnectionState.Open Then SQLCn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Crear la orden SQL:
        Dim DeleteTariff As SqlCommand = New SqlCommand

        DeleteTariff.Connection = SQLCn
        DeleteTariff.CommandText = "dbo.gestion_BorraTarifaAmarre"
        DeleteTariff.CommandType = CommandType.StoredProcedure

        ' Asignar los parámetros

        Dim SQLPMEjercicio As New SqlParameter("@ejercicio", SqlDbType.Int)
        ' Registro is bound to the procedure parameter named @ejercicio. The name sent here, not
        ' the variable name, decides which parameter receives the value.
        SQLPMEjercicio.Value = Registro
        DeleteTariff.Parameters.Add(SQLPMEjercicio)


        Dim SQLPMValreturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        SQLPMValreturn.Direction = ParameterDirection.ReturnValue
        DeleteTariff.Parameters.Add(SQLPMValreturn)
        'Ejecutar el SP

        Try
            DeleteTariff.ExecuteNonQuery()
            BorraTarifaAmarre = 0
            ' Same rule as above: the value is read after execution and narrowed by CShort, which
            ' overflows outside -32768..32767.
            If Not IsDBNull(DeleteTariff.Parameters("@RETURN_VALUE").Value) Then BorraTarifaAmarre = CShort(DeleteTariff.Parameters("@RETURN_VALUE").Value)
        Finally
            SQLCn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Deletes sales invoice lines through dbo.gestion_BorraLineasFacturaVenta, keyed by Ejercicio,
    ''' Idcentro, Serie and Numero. Returns the procedure's return code, or 0 on DBNull.
    ''' </summary>
    Public Function BorraLineasFacturaVenta(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        'Inicializar objetos de la base de datos
        Dim SQLCn As SqlConnection

        'Inicializar 
        SQLCn = New SqlConnection(CadenaConexion)

        'Abrir la conexión a la base de datos
        Try
            'Abre la conexión a la base de datos.
            If SQLCn.State <> ConnectionState.Open Then SQLCn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Crear la orden SQL:
        Dim DeleteSalesInvoiceLine As SqlCommand = New SqlCommand

        DeleteSalesInvoiceLine.Connection = SQLCn
        DeleteSalesInvoiceLine.CommandText = "dbo.gestion_BorraLineasFacturaVenta"
        DeleteSalesInvoiceLine.CommandType = CommandType.StoredProcedure

        ' Asignar los parámetros

        Dim SQLPMEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        SQLPMEjercicio.Value = Ejercicio
        DeleteSalesInvoiceLine.Parameters.Add(SQLPMEjercicio)

        ' The Centro argument travels as @Idcentro, the name this procedure declares.
        Dim SQLPMCentro As New SqlParameter("@Idcentro", SqlDbType.Int)
        SQLPMCentro.Value = Centro
        DeleteSalesInvoiceLine.Parameters.Add(SQLPMCentro)

        Dim SQLPMSerie As New SqlParameter("@Serie", SqlDbType.Char)
        SQLPMSerie.Value = Serie
        DeleteSalesInvoiceLine.Parameters.Add(SQLPMSerie)

        Dim SQLPMNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        SQLPMNumero.Value = Numero
        DeleteSalesInvoiceLine.Parameters.Add(SQLPMNumero)

        Dim SQLPMValreturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        SQLPMValreturn.Direction = ParameterDirection.ReturnValue
        DeleteSalesInvoiceLine.Parameters.Add(SQLPMValreturn)

        'Ejecutar el SP
        Try
            DeleteSalesInvoiceLine.ExecuteNonQuery()

            BorraLineasFacturaVenta = 0
            ' CShort narrows the Int return value, so a code outside -32768..32767 throws
            ' OverflowException.
            If Not IsDBNull(DeleteSalesInvoiceLine.Parameters("@RETURN_VALUE").Value) Then BorraLineasFacturaVenta = CShort(DeleteSalesInvoiceLine.Parameters("@RETURN_VALUE").Value)
        Finally
            SQLCn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Deletes sales delivery-note lines through dbo.gestion_BorraLineasAlbaranVenta, using the
    ''' same four keys and the same return-code handling as the invoice-line method.
    ''' </summary>
    Public Function BorraLineasAlbaranVenta(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        'Inicializar objetos de la base de datos
        Dim SQLCn As SqlConnection

        'Inicializar 
        SQLCn = New SqlConnection(CadenaConexion)

        'Abrir la conexión a la base de datos
        Try
            'Abre la conexión a la base de datos.
            If SQLCn.State <> ConnectionState.Open Then SQLCn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Crear la orden SQL:
        Dim DeleteSalesDeliveryNoteLine As SqlCommand = New SqlCommand

        DeleteSalesDeliveryNoteLine.Connection = SQLCn
        DeleteSalesDeliveryNoteLine.CommandText = "dbo.gestion_BorraLineasAlbaranVenta"
        DeleteSalesDeliveryNoteLine.CommandType = CommandType.StoredProcedure

        ' Asignar los parámetros

        Dim SQLPMEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        SQLPMEjercicio.Value = Ejercicio
        DeleteSalesDeliveryNoteLine.Parameters.Add(SQLPMEjercicio)

        ' The Centro argument travels as @Idcentro here as well.
        Dim SQLPMCentro As New SqlParameter("@Idcentro", SqlDbType.Int)
        SQLPMCentro.Value = Centro
        DeleteSalesDeliveryNoteLine.Parameters.Add(SQLPMCentro)

        Dim SQLPMSerie As New SqlParameter("@Serie", SqlDbType.Char)
        SQLPMSerie.Value = Serie
        DeleteSalesDeliveryNoteLine.Parameters.Add(SQLPMSerie)

        Dim SQLPMNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        SQLPMNumero.Value = Numero
        DeleteSalesDeliveryNoteLine.Parameters.Add(SQLPMNumero)

        Dim SQLPMValreturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        SQLPMValreturn.Direction = ParameterDirection.ReturnValue
        DeleteSalesDeliveryNoteLine.Parameters.Add(SQLPMValreturn)

        'Ejecutar el SP
        Try
            DeleteSalesDeliveryNoteLine.ExecuteNonQuery()

            BorraLineasAlbaranVenta = 0
            ' The return value is narrowed by CShort. A value outside the Short range throws
            ' OverflowException.
            If Not IsDBNull(DeleteSalesDeliveryNoteLine.Parameters("@RETURN_VALUE").Value) Then BorraLineasAlbaranVenta = CShort(DeleteSalesDeliveryNoteLine.Parameters("@RETURN_VALUE").Value)
        Finally
            SQLCn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Deletes purchase invoice lines through dbo.gestion_BorraLineasFacturaCompra. Returns the
    ''' procedure's return code, or 0 when it is DBNull.
    ''' </summary>
    Public Function BorraLineasFacturaCompra(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        'Inicializar objetos de la base de datos
        Dim SQLCn As SqlConnection

        'Inicializar 
        SQLCn = New SqlConnection(CadenaConexion)

        'Abrir la conexión a la base de datos
        Try
            'Abre la conexión a la base de datos.
            If SQLCn.State <> ConnectionState.Open Then SQLCn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Crear la orden SQL:
        Dim DeletePurchasesInvoiceLine As SqlCommand = New SqlCommand

        DeletePurchasesInvoiceLine.Connection = SQLCn
        DeletePurchasesInvoiceLine.CommandText = "dbo.gestion_BorraLineasFacturaCompra"
        DeletePurchasesInvoiceLine.CommandType = CommandType.StoredProcedure

        ' Asignar los parámetros

        Dim SQLPMEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        SQLPMEjercicio.Value = Ejercicio
        DeletePurchasesInvoiceLine.Parameters.Add(SQLPMEjercicio)

        ' The Centro argument travels as @Idcentro.
        Dim SQLPMCentro As New SqlParameter("@Idcentro", SqlDbType.Int)
        SQLPMCentro.Value = Centro
        DeletePurchasesInvoiceLine.Parameters.Add(SQLPMCentro)

        Dim SQLPMSerie As New SqlParameter("@Serie", SqlDbType.Char)
        SQLPMSerie.Value = Serie
        DeletePurchasesInvoiceLine.Parameters.Add(SQLPMSerie)

        Dim SQLPMNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        SQLPMNumero.Value = Numero
        DeletePurchasesInvoiceLine.Parameters.Add(SQLPMNumero)

        Dim SQLPMValreturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        SQLPMValreturn.Direction = ParameterDirection.ReturnValue
        DeletePurchasesInvoiceLine.Parameters.Add(SQLPMValreturn)

        'Ejecutar el SP
        Try
            DeletePurchasesInvoiceLine.ExecuteNonQuery()

            BorraLineasFacturaCompra = 0
            If Not IsDBNull(DeletePurchasesInvoiceLine.Parameters("@RETURN_VALUE").Value) Then BorraLineasFacturaCompra = CShort(DeletePurchasesInvoiceLine.Parameters("@RETURN_VALUE").Value)
        Finally
            SQLCn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Deletes purchase delivery-note lines through dbo.gestion_BorraLineasAlbaranCompra. Returns
    ''' the procedure's return code, or 0 when it is DBNull.
    ''' </summary>
    Public Function BorraLineasAlbaranCompra(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        'Inicializar objetos de la base de datos
        Dim SQLCn As SqlConnection

        'Inicializar 
        SQLCn = New SqlConnection(CadenaConexion)

        'Abrir la conexión a la base de datos
        Try
            'Abre la conexión a la base de datos.
            If SQLCn.State <> ConnectionState.Open Then SQLCn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Crear la orden SQL:
        Dim DeletePurchasesDeliveryNoteLine As SqlCommand = New SqlCommand

        DeletePurchasesDeliveryNoteLine.Connection = SQLCn
        DeletePurchasesDeliveryNoteLine.CommandText = "dbo.gestion_BorraLineasAlbaranCompra"
        DeletePurchasesDeliveryNoteLine.CommandType = CommandType.StoredProcedure

        ' Asignar los parámetros

        Dim SQLPMEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        SQLPMEjercicio.Value = Ejercicio
        DeletePurchasesDeliveryNoteLine.Parameters.Add(SQLPMEjercicio)

        ' The Centro argument travels as @Idcentro.
        Dim SQLPMCentro As New SqlParameter("@Idcentro", SqlDbType.Int)
        SQLPMCentro.Value = Centro
        DeletePurchasesDeliveryNoteLine.Parameters.Add(SQLPMCentro)

        Dim SQLPMSerie As New SqlParameter("@Serie", SqlDbType.Char)
        SQLPMSerie.Value = Serie
        DeletePurchasesDeliveryNoteLine.Parameters.Add(SQLPMSerie)

        Dim SQLPMNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        SQLPMNumero.Value = Numero
        DeletePurchasesDeliveryNoteLine.Parameters.Add(SQLPMNumero)

        Dim SQLPMValreturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        SQLPMValreturn.Direction = ParameterDirection.ReturnValue
        DeletePurchasesDeliveryNoteLine.Parameters.Add(SQLPMValreturn)

        'Ejecutar el SP
        Try
            DeletePurchasesDeliveryNoteLine.ExecuteNonQuery()

            BorraLineasAlbaranCompra = 0
            If Not IsDBNull(DeletePurchasesDeliveryNoteLine.Parameters("@RETURN_VALUE").Value) Then BorraLineasAlbaranCompra = CShort(DeletePurchasesDeliveryNoteLine.Parameters("@RETURN_VALUE").Value)
        Finally
            SQLCn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Deletes a student through dbo.gestion_BorraAlumno. No return-value parameter is added and
    ''' nothing is assigned to the function name, so it returns 0 whenever it completes.
    ''' </summary>
    Public Function BorraAlumno(ByVal CadenaConexion As String, ByVal Codigo As Integer) As Integer
        'Inicializar objetos de la base de datos
        Dim SQLCn As SqlConnection

        'Inicializar 
        SQLCn = New SqlConnection(CadenaConexion)

        'Abrir la conexión a la base de datos
        Try
            'Abre la conexión a la base de datos.
            If SQLCn.State <> ConnectionState.Open Then SQLCn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Crear la orden SQL:
        Dim DeleteStudent As SqlCommand = New SqlCommand

        DeleteStudent.Connection = SQLCn
        DeleteStudent.CommandText = "dbo.gestion_BorraAlumno"
        DeleteStudent.CommandType = CommandType.StoredProcedure

        ' Asignar los parámetros
        Dim SQLPMCodigo As New SqlParameter("@Codigo", SqlDbType.Decimal)
        ' The Integer code is sent as Decimal under @Codigo. The methods below use @idCodigo
        ' instead, so the name must follow each procedure.
        SQLPMCodigo.Value = Codigo

        DeleteStudent.Parameters.Add(SQLPMCodigo)

        'Ejecutar el SP
        Try
            DeleteStudent.ExecuteNonQuery()
        Finally
            SQLCn.Close()
        End Try

    End Function


    Public Function BorraAlumcur(ByVal CadenaConexion As String, ByVal Codigo As Integer) As Integer
        'Inicializar objetos de la base de datos
        Dim SQLCn As SqlConnection

        'Inicializar 
        SQLCn = New SqlConnection(CadenaConexion)

        'Abrir la conexión a la base de datos
        Try
            'Abre la conexión a la base de datos.
            If SQLCn.State <> ConnectionState.Open Then SQLCn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Crear la orden SQL:
        Dim DeleteStudentCourse As SqlCommand = New SqlCommand

        DeleteStudentCourse.Connection = SQLCn
        DeleteStudentCourse.CommandText = "dbo.gestion_BorraAlumcur"
        DeleteStudentCourse.CommandType = CommandType.StoredProcedure

        ' Asignar los parámetros
        Dim SQLPMCodigo As New SqlParameter("@idCodigo", SqlDbType.Decimal)
        ' The Integer code is sent as Decimal.
        SQLPMCodigo.Value = Codigo

        DeleteStudentCourse.Parameters.Add(SQLPMCodigo)

        'Ejecutar el SP
        Try
            DeleteStudentCourse.ExecuteNonQuery()
        Finally
            SQLCn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Deletes a photocopier through dbo.gestion_BorraFotocopiadora. The status is not read, and
    ''' the function returns 0 when it completes.
    ''' </summary>
    Public Function BorraFotocopiadora(ByVal CadenaConexion As String, ByVal Codigo As Integer) As Integer
        'Inicializar objetos de la base de datos
        Dim SQLCn As SqlConnection

        'Inicializar 
        SQLCn = New SqlConnection(CadenaConexion)

        'Abrir la conexión a la base de datos
        Try
            'Abre la conexión a la base de datos.
            If SQLCn.State <> ConnectionState.Open Then SQLCn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Crear la orden SQL:
        Dim DeleteCopyMachine As SqlCommand = New SqlCommand

        DeleteCopyMachine.Connection = SQLCn
        DeleteCopyMachine.CommandText = "dbo.gestion_BorraFotocopiadora"
        DeleteCopyMachine.CommandType = CommandType.StoredProcedure

        ' Asignar los parámetros
        Dim SQLPMCodigo As New SqlParameter("@idCodigo", SqlDbType.Decimal)
        ' The Integer code is sent as Decimal under @idCodigo.
        SQLPMCodigo.Value = Codigo

        DeleteCopyMachine.Parameters.Add(SQLPMCodigo)

        'Ejecutar el SP
        Try
            DeleteCopyMachine.ExecuteNonQuery()
        Finally
            SQLCn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Deletes a photocopy counter type through dbo.gestion_BorraTipoContadorFotocopias. The status
    ''' is not read, and the function returns 0 when it completes.
    ''' </summary>
    Public Function BorraTipoContadorFotocopias(ByVal CadenaConexion As String, ByVal Codigo As Integer) As Integer
        'Inicializar objetos de la base de datos
        Dim SQLCn As SqlConnection

        'Inicializar 
        SQLCn = New SqlConnection(CadenaConexion)

        'Abrir la conexión a la base de datos
        Try
            'Abre la conexión a la base de datos.
            If SQLCn.State <> ConnectionState.Open Then SQLCn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Crear la orden SQL:
        Dim DeleteTypeMachineCounter As SqlCommand = New SqlCommand

        DeleteTypeMachineCounter.Connection = SQLCn
        DeleteTypeMachineCounter.CommandText = "dbo.gestion_BorraTipoContadorFotocopias"
        DeleteTypeMachineCounter.CommandType = CommandType.StoredProcedure

        ' Asignar los parámetros
        Dim SQLPMCodigo As New SqlParameter("@idCodigo", SqlDbType.Decimal)
        SQLPMCodigo.Value = Codigo

        DeleteTypeMachineCounter.Parameters.Add(SQLPMCodigo)

        'Ejecutar el SP
        Try
            DeleteTypeMachineCounter.ExecuteNonQuery()
        Finally
            SQLCn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Deletes a photocopier counter through dbo.gestion_BorraContadorFotocopia. The status is not
    ''' read, and the function returns 0 when it completes.
    ''' </summary>
    Public Function BorraContadorFotocopia(ByVal CadenaConexion As String, ByVal Codigo As Integer) As Integer
        'Inicializar objetos de la base de datos
        Dim SQLCn As SqlConnection

        'Inicializar 
        SQLCn = New SqlConnection(CadenaConexion)

        'Abrir la conexión a la base de datos
        Try
            'Abre la conexión a la base de datos.
            If SQLCn.State <> ConnectionState.Open Then SQLCn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Crear la orden SQL:
        Dim DeleteMachineCounter As SqlCommand = New SqlCommand

        DeleteMachineCounter.Connection = SQLCn
        DeleteMachineCounter.CommandText = "dbo.gestion_BorraContadorFotocopia"
        DeleteMachineCounter.CommandType = CommandType.StoredProcedure

        ' Asignar los parámetros
        Dim SQLPMCodigo As New SqlParameter("@idCodigo", SqlDbType.Decimal)
        SQLPMCodigo.Value = Codigo

        DeleteMachineCounter.Parameters.Add(SQLPMCodigo)

        'Ejecutar el SP
        Try
            DeleteMachineCounter.ExecuteNonQuery()
        Finally
            SQLCn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Deletes a counter reading through dbo.gestion_BorraLecturaContadorFotocopia. The status is
    ''' not read, and the function returns 0 when it completes.
    ''' </summary>
    Public Function BorraLecturaContadorFotocopia(ByVal CadenaConexion As String, ByVal Codigo As Integer) As Integer
        'Inicializar objetos de la base de datos
        Dim SQLCn As SqlConnection

        'Inicializar 
        SQLCn = New SqlConnection(CadenaConexion)

        'Abrir la conexión a la base de datos
        Try
            'Abre la conexión a la base de datos.
            If SQLCn.State <> ConnectionState.Open Then SQLCn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Crear la orden SQL:
        Dim DeleteReadCopyMachineCounter As SqlCommand = New SqlCommand

        DeleteReadCopyMachineCounter.Connection = SQLCn
        DeleteReadCopyMachineCounter.CommandText = "dbo.gestion_BorraLecturaContadorFotocopia"
        DeleteReadCopyMachineCounter.CommandType = CommandType.StoredProcedure

        ' Asignar los parámetros
        Dim SQLPMCodigo As New SqlParameter("@idCodigo", SqlDbType.Decimal)
        SQLPMCodigo.Value = Codigo

        DeleteReadCopyMachineCounter.Parameters.Add(SQLPMCodigo)

        'Ejecutar el SP
        Try
            DeleteReadCopyMachineCounter.ExecuteNonQuery()
        Finally
            SQLCn.Close()
        End Try

    End Function

    Public Function BorraCurso(ByVal CadenaConexion As String, ByVal Codigo As Integer) As Integer
        'Inicializar objetos de la base de datos
        Dim SQLCn As SqlConnection

        'Inicializar 
        SQLCn = New SqlConnection(CadenaConexion)

        'Abrir la conexión a la base de datos
        Try
            'Abre la conexión a la base de datos.
            If SQLCn.State <> ConnectionState.Open Then SQLCn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Crear la orden SQL:
        Dim DeleteCourse As SqlCommand = New SqlCommand

        DeleteCourse.Connection = SQLCn
        DeleteCourse.CommandText = "dbo.gestion_BorraCurso"
        DeleteCourse.CommandType = CommandType.StoredProcedure

        ' Asignar los parámetros
        Dim SQLPMCodigo As New SqlParameter("@idCodigo", SqlDbType.Decimal)
        SQLPMCodigo.Value = Codigo

        DeleteCourse.Parameters.Add(SQLPMCodigo)

        'Ejecutar el SP
        Try
            DeleteCourse.ExecuteNonQuery()
        Finally
            SQLCn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Deletes one practice line through dbo.gestion_BorraLineaPractica, keyed by course reference
    ''' and practice id. The function returns 0 when it completes.
    ''' </summary>
    Public Function BorraLineaPractica(ByVal CadenaConexion As String, ByVal Curso As String, ByVal Practica As Integer) As Integer
        'Inicializar objetos de la base de datos
        Dim SQLCn As SqlConnection

        'Inicializar 
        SQLCn = New SqlConnection(CadenaConexion)

        'Abrir la conexión a la base de datos
        Try
            'Abre la conexión a la base de datos.
            If SQLCn.State <> ConnectionState.Open Then SQLCn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Crear la orden SQL:
        Dim DeletePracticeLine As SqlCommand = New SqlCommand

        DeletePracticeLine.Connection = SQLCn
        DeletePracticeLine.CommandText = "dbo.gestion_BorraLineaPractica"
        DeletePracticeLine.CommandType = CommandType.StoredProcedure

        ' Asignar los parámetros
        Dim SQLPMReferencia As New SqlParameter("@referencia", SqlDbType.NVarChar)
        ' Curso goes to @referencia as NVarChar. With no Size set, the length of the string sent
        ' gives the size.
        SQLPMReferencia.Value = Curso
        DeletePracticeLine.Parameters.Add(SQLPMReferencia)

        ' The practice id is sent as Int, not Decimal like the code parameters above.
        Dim SQLPMPractica As New SqlParameter("@idpractica", SqlDbType.Int)
        SQLPMPractica.Value = Practica
        DeletePracticeLine.Parameters.Add(SQLPMPractica)

        'Ejecutar el SP
        Try
            DeletePracticeLine.ExecuteNonQuery()
        Finally
            SQLCn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Deletes a payment through dbo.gestion_BorraPago, keyed by Ejercicio, Idcentro, Serie and
    ''' Numero. Returns the procedure's return code, or 0 on DBNull.
    ''' </summary>
    Public Function BorraPago(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        'Inicializar objetos de la base de datos
        Dim SQLCn As SqlConnection

        'Inicializar 
        SQLCn = New SqlConnection(CadenaConexion)

        'Abrir la conexión a la base de datos
        Try
            'Abre la conexión a la base de datos.
            If SQLCn.State <> ConnectionState.Open Then SQLCn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Crear la orden SQL:
        Dim DeletePayment As SqlCommand = New SqlCommand

        DeletePayment.Connection = SQLCn
        DeletePayment.CommandText = "dbo.gestion_BorraPago"
        DeletePayment.CommandType = CommandType.StoredProcedure

        ' Asignar los parámetros

        Dim SQLPMEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        SQLPMEjercicio.Value = Ejercicio
        DeletePayment.Parameters.Add(SQLPMEjercicio)

        ' The Centro argument travels as @Idcentro, unlike @Centro in BorraEfectoPagar.
        Dim SQLPMCentro As New SqlParameter("@Idcentro", SqlDbType.Int)
        SQLPMCentro.Value = Centro
        DeletePayment.Parameters.Add(SQLPMCentro)

        Dim SQLPMSerie As New SqlParameter("@Serie", SqlDbType.Char)
        SQLPMSerie.Value = Serie
        DeletePayment.Parameters.Add(SQLPMSerie)

        Dim SQLPMNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        SQLPMNumero.Value = Numero
        DeletePayment.Parameters.Add(SQLPMNumero)

        Dim SQLPMValreturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        SQLPMValreturn.Direction = ParameterDirection.ReturnValue
        DeletePayment.Parameters.Add(SQLPMValreturn)
        'Ejecutar el SP

        Try
            DeletePayment.ExecuteNonQuery()
            BorraPago = 0
            ' CShort narrows the Int return value, so a code outside -32768..32767 throws
            ' OverflowException.
            If Not IsDBNull(DeletePayment.Parameters("@RETURN_VALUE").Value) Then BorraPago = CShort(DeletePayment.Parameters("@RETURN_VALUE").Value)
        Finally
            SQLCn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Deletes a cash movement through dbo.gestion_BorraMovimientoCaja. Returns the procedure's
    ''' return code, or 0 when it is DBNull.
    ''' </summary>
    Public Function BorraMovimientoCaja(ByVal CadenaConexion As String, ByVal Registro As Integer) As Integer
        'Inicializar objetos de la base de datos
        Dim SQLCn As SqlConnection

        'Inicializar 
        SQLCn = New SqlConnection(CadenaConexion)

        'Abrir la conexión a la base de datos
        Try
            'Abre la conexión a la base de datos.
            If SQLCn.State <> ConnectionState.Open Then SQLCn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Crear la orden SQL:
        Dim DeleteCashMovement As SqlCommand = New SqlCommand

        DeleteCashMovement.Connection = SQLCn
        DeleteCashMovement.CommandText = "dbo.gestion_BorraMovimientoCaja"
        DeleteCashMovement.CommandType = CommandType.StoredProcedure

        ' Asignar los parámetros

        Dim SQLPMRegistro As New SqlParameter("@idCodigo", SqlDbType.Int)
        SQLPMRegistro.Value = Registro
        DeleteCashMovement.Parameters.Add(SQLPMRegistro)

        Dim SQLPMValreturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        SQLPMValreturn.Direction = ParameterDirection.ReturnValue
        DeleteCashMovement.Parameters.Add(SQLPMValreturn)
        'Ejecutar el SP

        Try
            DeleteCashMovement.ExecuteNonQuery()
            BorraMovimientoCaja = 0
            ' The return value is read only after execution and narrowed by CShort, which overflows
            ' outside -32768..32767.
            If Not IsDBNull(DeleteCashMovement.Parameters("@RETURN_VALUE").Value) Then BorraMovimientoCaja = CShort(DeleteCashMovement.Parameters("@RETURN_VALUE").Value)
        Finally
            SQLCn.Close()
        End Try

    End Function

    Public Function BorraCaja(ByVal CadenaConexion As String, ByVal Registro As Integer) As Integer
        'Inicializar objetos de la base de datos
        Dim SQLCn As SqlConnection

        'Inicializar 
        SQLCn = New SqlConnection(CadenaConexion)

        'Abrir la conexión a la base de datos
        Try
            'Abre la conexión a la base de datos.
            If SQLCn.State <> ConnectionState.Open Then SQLCn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Crear la orden SQL:
        Dim DeleteCash As SqlCommand = New SqlCommand

        DeleteCash.Connection = SQLCn
        DeleteCash.CommandText = "dbo.gestion_BorraCaja"
        DeleteCash.CommandType = CommandType.StoredProcedure

        ' Asignar los parámetros

        Dim SQLPMRegistro As New SqlParameter("@idcaja", SqlDbType.Int)
        SQLPMRegistro.Value = Registro
        DeleteCash.Parameters.Add(SQLPMRegistro)

        Dim SQLPMValreturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        SQLPMValreturn.Direction = ParameterDirection.ReturnValue
        DeleteCash.Parameters.Add(SQLPMValreturn)
        'Ejecutar el SP

        Try
            DeleteCash.ExecuteNonQuery()
            BorraCaja = 0
            ' CShort narrows the Int return value, so a code outside -32768..32767 throws
            ' OverflowException.
            If Not IsDBNull(DeleteCash.Parameters("@RETURN_VALUE").Value) Then BorraCaja = CShort(DeleteCash.Parameters("@RETURN_VALUE").Value)
        Finally
            SQLCn.Close()
        End Try

    End Function


End Class
End Namespace
