' Sends updates for incidents, customer settings, stock limits, accounting entries, postal codes
' and destinations to SQL Server stored procedures, one procedure per public function. Every
' function follows the same sequence. It builds a connection from the supplied connection string
' and opens it, then fills a stored-procedure command with typed parameters taken from the
' arguments. It then executes the command, reads the procedure's integer return value and closes
' the connection. No state is held between calls, because each call creates, opens and closes its
' own connection. A failure to open is shown in a dialog and rethrown, while a failure during
' execution reaches the caller without a dialog.
Imports System.Data.SqlClient
Namespace Datos
Partial Public Class Modifica


    ''' <summary>
    ''' Passes all twenty-five incident fields to dbo.gestion_ActualizaIncidencia and returns the
    ''' procedure's return value. If that value is NULL, it returns 0.
    ''' </summary>
    Public Function ActualizaIncidencia(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal fecha As Date, ByVal usuario As Integer, ByVal incidencia As Integer, ByVal cliente As Integer, ByVal observaciones As String, ByVal tipodocumento As Integer, ByVal ejerciciodocumento As Integer, ByVal centrodocumento As Integer, ByVal seriedoc As String, ByVal numerodoc As Integer, ByVal departamento As Integer, ByVal finalizada As Boolean, ByVal fecfin As Date, ByVal transporte As Integer, ByVal expedicion As String, ByVal bultos As Double, ByVal valor As Double, ByVal origen As Integer, ByVal destino As Integer, ByVal descripcion As String, ByVal estado As Integer) As Integer
        ' A freshly created connection is closed, so the state check below always leads to Open on
        ' this object.
        Dim ConexionBBDD As New SqlConnection(CadenaConexion)

        Try
            ' Only a SqlException from Open is caught. Its message is shown in a dialog, and the
            ' exception is then passed on to the caller.
            If ConexionBBDD.State <> ConnectionState.Open Then
                ConexionBBDD.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            ' Throw with no argument keeps the original stack trace, so the caller sees where the
            ' open failed.
            Throw
        End Try
        Dim InsertCommand As New SqlCommand
        InsertCommand.Connection = ConexionBBDD
        ' With CommandType.StoredProcedure, SqlClient sends each parameter by name. The @ names
        ' below must therefore match the procedure's declared parameters, and the order of the Add
        ' calls does not decide the binding.
        InsertCommand.CommandText = "dbo.gestion_ActualizaIncidencia"
        'Indicamos que es un procedimiento 
        InsertCommand.CommandType = CommandType.StoredProcedure

        'Añadimos los parámetros necesarios 
        Dim pEjercicio As New SqlParameter("@ejercicio", SqlDbType.Int)
        pEjercicio.Value = Ejercicio
        InsertCommand.Parameters.Add(pEjercicio)
        Dim pcentro = New SqlParameter("@centro", SqlDbType.Int)
        pcentro.Value = centro
        InsertCommand.Parameters.Add(pcentro)
        ' No Size is set on the string parameters in this file, so SqlClient takes each length
        ' from the value passed.
        Dim pSerie As New SqlParameter("@serie", SqlDbType.Char)
        pSerie.Value = Serie
        InsertCommand.Parameters.Add(pSerie)
        Dim pNumero As New SqlParameter("@numero", SqlDbType.Int)
        pNumero.Value = Numero
        InsertCommand.Parameters.Add(pNumero)
        ' fecha and fecfin are sent as SQL datetime, so they must lie within that type's range.
        ' The Visual Basic default Date value falls outside it and fails when the command
        ' executes.
        Dim pfecha As New SqlParameter("@fecha", SqlDbType.DateTime)
        pfecha.Value = fecha
        InsertCommand.Parameters.Add(pfecha)
        Dim pusuario As New SqlParameter("@idusuario", SqlDbType.Int)
        pusuario.Value = usuario
        InsertCommand.Parameters.Add(pusuario)
        Dim pincidencia As New SqlParameter("@idincidencia", SqlDbType.Int)
        pincidencia.Value = incidencia
        InsertCommand.Parameters.Add(pincidencia)
        ' cliente is an Integer but goes out as Decimal with no precision or scale set, so these
        ' are derived from the value. numerodoc below is handled the same way.
        Dim pcliente As New SqlParameter("@idcliente", SqlDbType.Decimal)
        pcliente.Value = cliente
        InsertCommand.Parameters.Add(pcliente)
        Dim pObservaciones As New SqlParameter("@observaciones", SqlDbType.NVarChar)
        pObservaciones.Value = observaciones
        InsertCommand.Parameters.Add(pObservaciones)
        Dim ptipodocumento As New SqlParameter("@idtipodocumento", SqlDbType.Int)
        ptipodocumento.Value = tipodocumento
        InsertCommand.Parameters.Add(ptipodocumento)
        Dim pejerciciodocumento As New SqlParameter("@ejerciciodocumento", SqlDbType.Int)
        pejerciciodocumento.Value = ejerciciodocumento
        InsertCommand.Parameters.Add(pejerciciodocumento)
        Dim pcentrodocumento As New SqlParameter("@centrodocumento", SqlDbType.Int)
        pcentrodocumento.Value = centrodocumento
        InsertCommand.Parameters.Add(pcentrodocumento)
        Dim pSeriedoc As New SqlParameter("@seriedoc", SqlDbType.Char)
        pSeriedoc.Value = seriedoc
        InsertCommand.Parameters.Add(pSeriedoc)
        Dim pNumerodoc As New SqlParameter("@numerodoc", SqlDbType.Decimal)
        pNumerodoc.Value = numerodoc
        InsertCommand.Parameters.Add(pNumerodoc)
        Dim pdepartamento As New SqlParameter("@iddepartamento", SqlDbType.Int)
        pdepartamento.Value = departamento
        InsertCommand.Parameters.Add(pdepartamento)
        ' finalizada is sent as Bit: True becomes 1 and False becomes 0.
        Dim pfinalizada As New SqlParameter("@finalizada", SqlDbType.Bit)
        pfinalizada.Value = finalizada
        InsertCommand.Parameters.Add(pfinalizada)
        Dim pfecfin As New SqlParameter("@fecfin", SqlDbType.DateTime)
        pfecfin.Value = fecfin
        InsertCommand.Parameters.Add(pfecfin)
        Dim ptransporte As New SqlParameter("@idagenciatransporte", SqlDbType.Int)
        ptransporte.Value = transporte
        InsertCommand.Parameters.Add(ptransporte)
        Dim pexpedicion As New SqlParameter("@expedicion", SqlDbType.Char)
        pexpedicion.Value = expedicion
        InsertCommand.Parameters.Add(pexpedicion)
        ' bultos goes out as Float, the SQL counterpart of Double, while valor is a Double sent as
        ' Money.
        Dim pbultos As New SqlParameter("@bultos", SqlDbType.Float)
        pbultos.Value = bultos
        InsertCommand.Parameters.Add(pbultos)
        Dim pvalor As New SqlParameter("@valor", SqlDbType.Money)
        pvalor.Value = valor
        InsertCommand.Parameters.Add(pvalor)
        Dim porigen As New SqlParameter("@origen", SqlDbType.Int)
        porigen.Value = origen
        InsertCommand.Parameters.Add(porigen)
        Dim pdestino As New SqlParameter("@destino", SqlDbType.Int)
        pdestino.Value = destino
        InsertCommand.Parameters.Add(pdestino)
        Dim pdescripcion As New SqlParameter("@descripcion", SqlDbType.NVarChar)
        pdescripcion.Value = descripcion
        InsertCommand.Parameters.Add(pdescripcion)
        Dim pEstado As New SqlParameter("@idestado", SqlDbType.Int)
        pEstado.Value = estado
        InsertCommand.Parameters.Add(pEstado)

        ' This parameter receives the integer from the procedure's RETURN statement. SqlClient
        ' fills it because of its ReturnValue direction, and the name is used here only to read it
        ' back after execution.
        Dim pReturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        pReturn.Direction = ParameterDirection.ReturnValue
        InsertCommand.Parameters.Add(pReturn)

        ' Starts at 0 so that a NULL return value leaves the function returning 0.
        Dim resultado As Integer = 0
        'Ejecutamos la orden 
        Try
            ' An exception raised while the procedure runs is not caught here. The Finally closes
            ' the connection and the exception reaches the caller without the dialog shown for a
            ' failed Open.
            InsertCommand.ExecuteNonQuery()
            If Not IsDBNull(InsertCommand.Parameters("@RETURN_VALUE").Value) Then
                ' CShort narrows the Int return to Short before it is widened back to Integer, so
                ' only values from -32768 to 32767 come through. A return of 40000, for example,
                ' raises OverflowException, and the connection is still closed by the Finally.
                resultado = CShort(InsertCommand.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ' Closing in Finally releases the connection whether ExecuteNonQuery succeeds or
            ' throws.
            ConexionBBDD.Close()
        End Try

        Return resultado


    End Function
    ''' <summary>
    ''' Sends six values to dbo.gestion_ActualizaIncidenciaEnDocumento with the same open, execute
    ''' and close sequence as ActualizaIncidencia. It returns 0 when the procedure's return value is
    ''' NULL.
    ''' </summary>
    Public Function ActualizaIncidenciaEnDocumento(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal TipoDocumento As Integer, ByVal Incidencia As Integer) As Integer
        Dim ConexionBBDD As New SqlConnection(CadenaConexion)

        Try
            If ConexionBBDD.State <> ConnectionState.Open Then
                ConexionBBDD.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim InsertCommand As New SqlCommand
        InsertCommand.Connection = ConexionBBDD
        InsertCommand.CommandText = "dbo.gestion_ActualizaIncidenciaEnDocumento"
        'Indicamos que es un procedimiento 
        InsertCommand.CommandType = CommandType.StoredProcedure

        'Añadimos los parámetros necesarios 
        Dim pEjercicio As New SqlParameter("@ejercicio", SqlDbType.Int)
        pEjercicio.Value = Ejercicio
        InsertCommand.Parameters.Add(pEjercicio)
        Dim pcentro = New SqlParameter("@centro", SqlDbType.Int)
        pcentro.Value = centro
        InsertCommand.Parameters.Add(pcentro)
        Dim pSerie As New SqlParameter("@serie", SqlDbType.Char)
        pSerie.Value = Serie
        InsertCommand.Parameters.Add(pSerie)
        Dim pNumero As New SqlParameter("@numero", SqlDbType.Int)
        pNumero.Value = Numero
        InsertCommand.Parameters.Add(pNumero)
        ' These names are @TipoDocumento and @Incidencia, not the @idtipodocumento and
        ' @idincidencia used by ActualizaIncidencia. Each parameter list must follow its own
        ' procedure's declaration.
        Dim ptipodocumento As New SqlParameter("@TipoDocumento", SqlDbType.Int)
        ptipodocumento.Value = TipoDocumento
        InsertCommand.Parameters.Add(ptipodocumento)
        Dim pincidencia As New SqlParameter("@Incidencia", SqlDbType.Int)
        pincidencia.Value = Incidencia
        InsertCommand.Parameters.Add(pincidencia)
        Dim pReturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        pReturn.Direction = ParameterDirection.ReturnValue
        InsertCommand.Parameters.Add(pReturn)

        Dim resultado As Integer = 0
        'Ejecutamos la orden 
        Try
            InsertCommand.ExecuteNonQuery()
            If Not IsDBNull(InsertCommand.Parameters("@RETURN_VALUE").Value) Then
                ' This uses the same Short narrowing as ActualizaIncidencia, so a return value
                ' outside -32768 to 32767 throws instead of being returned.
                resultado = CShort(InsertCommand.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ConexionBBDD.Close()
        End Try

        Return resultado


    End Function
    ''' <summary>
    ''' Sends six customer settings to dbo.gestion_ActualizaDatos1Cliente, whose name contains a 1
    ''' that the function name lacks. Returns the procedure's return value, or 0 if it is NULL.
    ''' </summary>
    Public Function ActualizaDatosCliente(ByVal CadenaConexion As String, ByVal Cliente As Integer, ByVal FP As Integer, ByVal Dto As Double, ByVal Comercial As Integer, ByVal Agencia As Integer, ByVal Dtopp As Double) As Integer
        Dim ConexionBBDD As New SqlConnection(CadenaConexion)

        Try
            If ConexionBBDD.State <> ConnectionState.Open Then
                ConexionBBDD.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim InsertCommand As New SqlCommand
        InsertCommand.Connection = ConexionBBDD
        InsertCommand.CommandText = "dbo.gestion_ActualizaDatos1Cliente"
        'Indicamos que es un procedimiento 
        InsertCommand.CommandType = CommandType.StoredProcedure

        'Añadimos los parámetros necesarios 
        Dim pcliente As New SqlParameter("@Cliente", SqlDbType.Decimal)
        ' Cliente and Comercial are Integers that go out as Decimal, while FP and Agencia stay
        ' Int.
        pcliente.Value = Cliente
        InsertCommand.Parameters.Add(pcliente)

        Dim pFP As New SqlParameter("@FP", SqlDbType.Int)
        pFP.Value = FP
        InsertCommand.Parameters.Add(pFP)

        ' Both discounts, Dto and Dtopp, are sent as Float exactly as passed, with no scaling or
        ' rounding on this side. A value of 12.5 therefore reaches the procedure as 12.5.
        Dim pDto As New SqlParameter("@Dto", SqlDbType.Float)
        pDto.Value = Dto
        InsertCommand.Parameters.Add(pDto)

        Dim pComercial As New SqlParameter("@Comercial", SqlDbType.Decimal)
        pComercial.Value = Comercial
        InsertCommand.Parameters.Add(pComercial)

        Dim pAgencia As New SqlParameter("@Agencia", SqlDbType.Int)
        pAgencia.Value = Agencia
        InsertCommand.Parameters.Add(pAgencia)

        Dim pDtopp As New SqlParameter("@Dtopp", SqlDbType.Float)
        pDtopp.Value = Dtopp
        InsertCommand.Parameters.Add(pDtopp)

        Dim pReturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        pReturn.Direction = ParameterDirection.ReturnValue
        InsertCommand.Parameters.Add(pReturn)

        Dim resultado As Integer = 0
        'Ejecutamos la orden 
        Try
            ' Execution and return handling match the functions above: a NULL return gives 0, and
            ' a value beyond the Short range throws after the connection is closed.
            InsertCommand.ExecuteNonQuery()
            If Not IsDBNull(InsertCommand.Parameters("@RETURN_VALUE").Value) Then
                resultado = CShort(InsertCommand.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ConexionBBDD.Close()
        End Try

        Return resultado


    End Function
    ''' <summary>
    ''' Sends a new minimum quantity for one article in one centre and warehouse to
    ''' dbo.gestion_ActualizaStockMinimo. The article is identified by a string code, unlike the
    ''' numeric keys elsewhere in this file.
    ''' </summary>
    Public Function ActualizaStockMinimo(ByVal CadenaConexion As String, ByVal Articulo As String, ByVal centro As Integer, ByVal almacen As Integer, ByVal Minimo As Double) As Integer
        Dim ConexionBBDD As New SqlConnection(CadenaConexion)

        Try
            If ConexionBBDD.State <> ConnectionState.Open Then
                ConexionBBDD.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim InsertCommand As New SqlCommand
        InsertCommand.Connection = ConexionBBDD
        InsertCommand.CommandText = "dbo.gestion_ActualizaStockMinimo"
        'Indicamos que es un procedimiento 
        InsertCommand.CommandType = CommandType.StoredProcedure

        'Añadimos los parámetros necesarios 
        Dim pArticulo As New SqlParameter("@idcodigo", SqlDbType.NVarChar)
        pArticulo.Value = Articulo
        InsertCommand.Parameters.Add(pArticulo)
        Dim pcentro As New SqlParameter("@centro", SqlDbType.Int)
        pcentro.Value = centro
        InsertCommand.Parameters.Add(pcentro)
        Dim palmacen As New SqlParameter("@almacen", SqlDbType.Int)
        palmacen.Value = almacen
        InsertCommand.Parameters.Add(palmacen)
        ' The minimum is sent under the name @cantidad, and ActualizaStockMaximo uses that same
        ' name for its own quantity.
        Dim pminimo As New SqlParameter("@cantidad", SqlDbType.Float)
        pminimo.Value = Minimo
        InsertCommand.Parameters.Add(pminimo)


        Dim pReturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        pReturn.Direction = ParameterDirection.ReturnValue
        InsertCommand.Parameters.Add(pReturn)

        Dim resultado As Integer = 0
        'Ejecutamos la orden 
        Try
            InsertCommand.ExecuteNonQuery()
            If Not IsDBNull(InsertCommand.Parameters("@RETURN_VALUE").Value) Then
                resultado = CShort(InsertCommand.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ConexionBBDD.Close()
        End Try

        Return resultado


    End Function
    Public Function ActualizaStockMaximo(ByVal CadenaConexion As String, ByVal Articulo As String, ByVal centro As Integer, ByVal almacen As Integer, ByVal Minimo As Double) As Integer
        Dim ConexionBBDD As New SqlConnection(CadenaConexion)

        Try
            If ConexionBBDD.State <> ConnectionState.Open Then
                ConexionBBDD.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim InsertCommand As New SqlCommand
        InsertCommand.Connection = ConexionBBDD
        InsertCommand.CommandText = "dbo.gestion_ActualizaStockMaximo"
        'Indicamos que es un procedimiento 
        InsertCommand.CommandType = CommandType.StoredProcedure

        'Añadimos los parámetros necesarios 
        Dim pArticulo As New SqlParameter("@idcodigo", SqlDbType.NVarChar)
        pArticulo.Value = Articulo
        InsertCommand.Parameters.Add(pArticulo)
        Dim pcentro As New SqlParameter("@centro", SqlDbType.Int)
        pcentro.Value = centro
        InsertCommand.Parameters.Add(pcentro)
        Dim palmacen As New SqlParameter("@almacen", SqlDbType.Int)
        palmacen.Value = almacen
        InsertCommand.Parameters.Add(palmacen)
        Dim pminimo As New SqlParameter("@cantidad", SqlDbType.Float)
        pminimo.Value = Minimo
        InsertCommand.Parameters.Add(pminimo)

        Dim pReturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        pReturn.Direction = ParameterDirection.ReturnValue
        InsertCommand.Parameters.Add(pReturn)

        Dim resultado As Integer = 0
        'Ejecutamos la orden 
        Try
            ' Execution and return handling are identical to ActualizaStockMinimo: NULL gives 0,
            ' and values beyond the Short range throw.
            InsertCommand.ExecuteNonQuery()
            If Not IsDBNull(InsertCommand.Parameters("@RETURN_VALUE").Value) Then
                resultado = CShort(InsertCommand.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ConexionBBDD.Close()
        End Try

        Return resultado


    End Function
    ''' <summary>
    ''' Sends twenty-three fields of one accounting entry to dbo.conta_ActualizaApunte and returns
    ''' the procedure's return value. Unlike the functions above, it reads that value without a NULL
    ''' check.
    ''' </summary>
    Public Function ActualizaApunte(ByVal CadenaConexion As String, ByVal ejercicio As Integer, ByVal fecha As Date, ByVal apunte As Integer, ByVal asiento As Decimal, ByVal fecvto As Date, ByVal documento As String, ByVal punteo As Boolean, ByVal concepto As String, ByVal observaciones As String, ByVal idcuenta As String, ByVal tipo As Integer, ByVal fechavalor As Date, ByVal idcc As Integer, ByVal serie As String, ByVal factura As Integer, ByVal moneda As Integer, ByVal proyecto As Integer, ByVal departamento As Integer, ByVal debe As Double, ByVal haber As Double, ByVal usuario As Integer, ByVal exporta As Boolean, ByVal idcentro As Integer) As Integer
        Dim ConexionBBDD As New SqlConnection(CadenaConexion)

        Try
            If ConexionBBDD.State <> ConnectionState.Open Then
                ConexionBBDD.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim InsertCommand As New SqlCommand
        InsertCommand.Connection = ConexionBBDD
        InsertCommand.CommandText = "dbo.conta_ActualizaApunte"
        'Indicamos que es un procedimiento 
        InsertCommand.CommandType = CommandType.StoredProcedure

        'Añadimos los parámetros necesarios 
        Dim pEjercicio As New SqlParameter("@ejercicio", SqlDbType.Int)
        pEjercicio.Value = ejercicio
        InsertCommand.Parameters.Add(pEjercicio)
        ' The argument fecha goes out as @fecapunte and fechavalor as @fecvalor. All three dates
        ' here, fecvto included, must lie within the SQL datetime range.
        Dim pfecha As New SqlParameter("@fecapunte", SqlDbType.DateTime)
        pfecha.Value = fecha
        InsertCommand.Parameters.Add(pfecha)
        ' apunte is an Integer and asiento is already a Decimal, but both are sent as Decimal.
        ' factura is also sent as Decimal, under the name @nfactura.
        Dim papunte As New SqlParameter("@apunte", SqlDbType.Decimal)
        papunte.Value = apunte
        InsertCommand.Parameters.Add(papunte)
        Dim pasiento As New SqlParameter("@asiento", SqlDbType.Decimal)
        pasiento.Value = asiento
        InsertCommand.Parameters.Add(pasiento)
        Dim pfecvto As New SqlParameter("@fecvto", SqlDbType.DateTime)
        pfecvto.Value = fecvto
        InsertCommand.Parameters.Add(pfecvto)
        Dim pdocumento As New SqlParameter("@documento", SqlDbType.Char)
        pdocumento.Value = documento
        InsertCommand.Parameters.Add(pdocumento)
        Dim ppunteo As New SqlParameter("@punteo", SqlDbType.Bit)
        ppunteo.Value = punteo
        InsertCommand.Parameters.Add(ppunteo)
        Dim pconcepto As New SqlParameter("@concepto", SqlDbType.NVarChar)
        pconcepto.Value = concepto
        InsertCommand.Parameters.Add(pconcepto)
        Dim pobservaciones As New SqlParameter("@observaciones", SqlDbType.NVarChar)
        pobservaciones.Value = observaciones
        InsertCommand.Parameters.Add(pobservaciones)
        ' The account code idcuenta is a string sent as Char, so the procedure receives
        ' fixed-length character data sized from the value.
        Dim pcuenta As New SqlParameter("@idcuenta", SqlDbType.Char)
        pcuenta.Value = idcuenta
        InsertCommand.Parameters.Add(pcuenta)
        Dim ptipo As New SqlParameter("@tipo", SqlDbType.Int)
        ptipo.Value = tipo
        InsertCommand.Parameters.Add(ptipo)
        Dim pfechavalor As New SqlParameter("@fecvalor", SqlDbType.DateTime)
        pfechavalor.Value = fechavalor
        InsertCommand.Parameters.Add(pfechavalor)
        Dim pcc As New SqlParameter("@idcc", SqlDbType.Int)
        pcc.Value = idcc
        InsertCommand.Parameters.Add(pcc)
        Dim pserie As New SqlParameter("@serie", SqlDbType.Char)
        pserie.Value = serie
        InsertCommand.Parameters.Add(pserie)
        Dim pfactura As New SqlParameter("@nfactura", SqlDbType.Decimal)
        pfactura.Value = factura
        InsertCommand.Parameters.Add(pfactura)
        Dim pmoneda As New SqlParameter("@moneda", SqlDbType.Int)
        pmoneda.Value = moneda
        InsertCommand.Parameters.Add(pmoneda)
        Dim pproyecto As New SqlParameter("@idproyecto", SqlDbType.Int)
        pproyecto.Value = proyecto
        InsertCommand.Parameters.Add(pproyecto)
        Dim pdepartamento As New SqlParameter("@iddepartamento", SqlDbType.Int)
        pdepartamento.Value = departamento
        InsertCommand.Parameters.Add(pdepartamento)
        ' debe and haber are Doubles sent as Money. Both are always added, with no check between
        ' the two on this side.
        Dim pdebe As New SqlParameter("@debe", SqlDbType.Money)
        pdebe.Value = debe
        InsertCommand.Parameters.Add(pdebe)
        Dim phaber As New SqlParameter("@haber", SqlDbType.Money)
        phaber.Value = haber
        InsertCommand.Parameters.Add(phaber)
        Dim pusuario As New SqlParameter("@idusuario", SqlDbType.Int)
        pusuario.Value = usuario
        InsertCommand.Parameters.Add(pusuario)
        Dim pexporta As New SqlParameter("@exporta", SqlDbType.Bit)
        pexporta.Value = exporta
        InsertCommand.Parameters.Add(pexporta)
        ' The centre goes out as @idcentro here, whereas the gestion procedures above receive it
        ' as @centro.
        Dim pcentro As New SqlParameter("@idcentro", SqlDbType.Int)
        pcentro.Value = idcentro
        InsertCommand.Parameters.Add(pcentro)

        Dim pReturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        pReturn.Direction = ParameterDirection.ReturnValue
        InsertCommand.Parameters.Add(pReturn)

        ' No starting value is needed, because the line after ExecuteNonQuery either assigns it or
        ' throws.
        Dim resultado As Integer
        'Ejecutamos la orden 
        Try
            InsertCommand.ExecuteNonQuery()
            ' Without an IsDBNull check, a NULL return value makes CShort throw
            ' InvalidCastException instead of yielding 0. Values outside -32768 to 32767 throw
            ' OverflowException, and both exceptions propagate after the Finally closes the
            ' connection.
            resultado = CShort(InsertCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            ConexionBBDD.Close()
        End Try

        Return resultado


    End Function
    ''' <summary>
    ''' Sends a code and a destination number to dbo.gestion_ActualizaCP and returns the procedure's
    ''' return value, which is read the same way as in ActualizaApunte.
    ''' </summary>
    Public Function ActualizaCP(ByVal CadenaConexion As String, ByVal Codigo As Integer, ByVal Destino As Integer) As Integer
        Dim ConexionBBDD As New SqlConnection(CadenaConexion)


        Try
            If ConexionBBDD.State <> ConnectionState.Open Then
                ConexionBBDD.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim InsertCommand As New SqlCommand
        InsertCommand.Connection = ConexionBBDD
        InsertCommand.CommandText = "dbo.gestion_ActualizaCP"
        'Indicamos que es un procedimiento 
        InsertCommand.CommandType = CommandType.StoredProcedure

        'Añadimos los parámetros necesarios 
        Dim pCodigo As New SqlParameter("@codigo", SqlDbType.Int)
        ' Both values go out as Int under @codigo and @destino. Nothing is checked before the
        ' call, so zero or negative numbers are passed through unchanged.
        pCodigo.Value = Codigo
        InsertCommand.Parameters.Add(pCodigo)

        Dim pDestino As New SqlParameter("@destino", SqlDbType.Int)
        pDestino.Value = Destino
        InsertCommand.Parameters.Add(pDestino)


        Dim pReturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        pReturn.Direction = ParameterDirection.ReturnValue
        InsertCommand.Parameters.Add(pReturn)

        Dim resultado As Integer
        'Ejecutamos la orden 
        Try
            InsertCommand.ExecuteNonQuery()
            ' A NULL return value throws InvalidCastException here rather than giving 0, and a
            ' value outside the Short range throws OverflowException.
            resultado = CShort(InsertCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            ConexionBBDD.Close()
        End Try

        Return resultado


    End Function
    ''' <summary>
    ''' Sends a destination number with its product, service, description and loading-zone text to
    ''' dbo.gestion_ActualizaDestino, then returns the procedure's return value.
    ''' </summary>
    Public Function ActualizaDestino(ByVal CadenaConexion As String, ByVal Destino As Integer, ByVal producto As Integer, ByVal Servicio As Integer, ByVal Descripcion As String, ByVal ZonaCarga As String) As Integer
        Dim ConexionBBDD As New SqlConnection(CadenaConexion)


        Try
            If ConexionBBDD.State <> ConnectionState.Open Then
                ConexionBBDD.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim InsertCommand As New SqlCommand
        InsertCommand.Connection = ConexionBBDD
        InsertCommand.CommandText = "dbo.gestion_ActualizaDestino"
        'Indicamos que es un procedimiento 
        InsertCommand.CommandType = CommandType.StoredProcedure

        'Añadimos los parámetros necesarios 
        Dim pDestino As New SqlParameter("@destino", SqlDbType.Int)
        pDestino.Value = Destino
        InsertCommand.Parameters.Add(pDestino)

        Dim pProducto As New SqlParameter("@producto", SqlDbType.Int)
        pProducto.Value = producto
        InsertCommand.Parameters.Add(pProducto)

        Dim pServicio As New SqlParameter("@servicio", SqlDbType.Int)
        pServicio.Value = Servicio
        InsertCommand.Parameters.Add(pServicio)

        ' Descripcion and ZonaCarga are sent as Char, unlike the NVarChar used for descripcion in
        ' ActualizaIncidencia, so the text goes as non-Unicode characters. The length of each
        ' comes from the value passed.
        Dim pDescripcion As New SqlParameter("@descripcion", SqlDbType.Char)
        pDescripcion.Value = Descripcion
        InsertCommand.Parameters.Add(pDescripcion)

        Dim pzona As New SqlParameter("@zonacarga", SqlDbType.Char)
        pzona.Value = ZonaCarga
        InsertCommand.Parameters.Add(pzona)

        Dim pReturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        pReturn.Direction = ParameterDirection.ReturnValue
        InsertCommand.Parameters.Add(pReturn)

        Dim resultado As Integer
        'Ejecutamos la orden 
        Try
            InsertCommand.ExecuteNonQuery()
            ' As in ActualizaCP, a NULL return throws here and values outside the Short range
            ' overflow, while the Finally still closes the connection.
            resultado = CShort(InsertCommand.Parameters("@RETURN_VALUE").Value)
        Finally
            ConexionBBDD.Close()
        End Try

        Return resultado


    End Function

End Class
End Namespace
