' Sends argument values to four SQL Server stored procedures, one per public method of this part
' of the Crea class, and hands back each procedure's integer return value. Every method follows
' the same path: it builds a new connection from the string it is given and opens it, showing and
' rethrowing an SqlException raised while opening. It then adds one typed input parameter per
' argument plus a return-value parameter, runs ExecuteNonQuery, reads @RETURN_VALUE and closes the
' connection in a Finally block. The methods share no state, since each owns its own connection
' for a single call, so they can be called in any order.
Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' Passes fourteen values to dbo.gestion_NuevaLecturaContadorFotocopia and returns whatever
    ''' integer that procedure returns. The meaning of that integer, such as an identity or a status
    ''' code, is decided by the procedure, not here.
    ''' </summary>
    Public Function NuevaLecturaContadorFotocopia(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal feclectura As Date, ByVal nli As Integer, ByVal idmaquina As Integer, ByVal idcontador As Integer, ByVal lectura As Integer, ByVal bonificacion As Double, ByVal dto As Double, ByVal precio As Double, ByVal inicial As Boolean, ByVal idtpolectura As Integer, ByVal toner As Boolean, ByVal preciotoner As Double, ByVal facturado As Boolean) As Integer
        ' The connection is created per call from the caller's string. A malformed connection
        ' string throws here in the constructor, before the Try below, so no message box is shown
        ' for it.
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)

        Dim returnValue As Integer
        Dim returnCommand As SqlClient.SqlCommand
        Dim returnParameter As SqlClient.SqlParameter


        Dim inicialParameter As SqlClient.SqlParameter
        Dim idcodigoParameter As SqlClient.SqlParameter
        Dim idtpolecturaParameter As SqlClient.SqlParameter
        Dim tonerParameter As SqlClient.SqlParameter
        Dim preciotonerParameter As SqlClient.SqlParameter
        Dim feclecturaParameter As SqlClient.SqlParameter
        Dim nliParameter As SqlClient.SqlParameter
        Dim facturadoParameter As SqlClient.SqlParameter
        Dim idmaquinaParameter As SqlClient.SqlParameter
        Dim idcontadorParameter As SqlClient.SqlParameter
        Dim lecturaParameter As SqlClient.SqlParameter
        Dim bonificacionParameter As SqlClient.SqlParameter
        Dim dtoParameter As SqlClient.SqlParameter
        Dim precioParameter As SqlClient.SqlParameter

        ' Only an SqlException raised while opening is caught. The message is shown and the
        ' exception is passed on to the caller. Exceptions from ExecuteNonQuery are not caught
        ' here and reach the caller.
        Try
            ' The connection was created just above, so it is still closed at this point and Open
            ' runs.
            If (Conexion.State <> ConnectionState.Open) Then
                Conexion.Open()
            End If

        Catch ex As SqlClient.SqlException
            ' MessageBox.Show is modal, so the rethrow below waits until the user dismisses the
            ' message.
            MessageBox.Show(ex.Message)
            Throw

        End Try

        returnCommand = New SqlClient.SqlCommand

        returnCommand.Connection = Conexion
        ' With CommandType.StoredProcedure, SqlClient sends the parameters by name. Each name
        ' added below must therefore match a parameter the procedure declares, or the call fails
        ' when it runs.
        returnCommand.CommandText = "dbo.gestion_NuevaLecturaContadorFotocopia"
        returnCommand.CommandType = CommandType.StoredProcedure


        ' The order in which parameters are added does not matter when they are bound by name,
        ' which is why it differs from the order of the declarations above.
        idcodigoParameter = New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        idcodigoParameter.Value = idcodigo
        returnCommand.Parameters.Add(idcodigoParameter)


        ' SQL datetime has a narrower range than a .NET Date and rounds to about three
        ' milliseconds. A Date left at its default value is below that range and fails when the
        ' command runs.
        feclecturaParameter = New SqlClient.SqlParameter("@feclectura", SqlDbType.DateTime)
        feclecturaParameter.Value = feclectura
        returnCommand.Parameters.Add(feclecturaParameter)


        nliParameter = New SqlClient.SqlParameter("@nli", SqlDbType.Int)
        nliParameter.Value = nli
        returnCommand.Parameters.Add(nliParameter)

        idmaquinaParameter = New SqlClient.SqlParameter("@idmaquina", SqlDbType.Int)
        idmaquinaParameter.Value = idmaquina
        returnCommand.Parameters.Add(idmaquinaParameter)

        idcontadorParameter = New SqlClient.SqlParameter("@idcontador", SqlDbType.Int)
        idcontadorParameter.Value = idcontador
        returnCommand.Parameters.Add(idcontadorParameter)

        lecturaParameter = New SqlClient.SqlParameter("@lectura", SqlDbType.Int)
        lecturaParameter.Value = lectura
        returnCommand.Parameters.Add(lecturaParameter)

        ' SqlDbType.Float is the 8-byte floating type, the same size as Double, so bonificacion
        ' and dto reach the server unchanged; for example, 0.125 arrives as 0.125.
        bonificacionParameter = New SqlClient.SqlParameter("@bonificacion", SqlDbType.Float)
        bonificacionParameter.Value = bonificacion
        returnCommand.Parameters.Add(bonificacionParameter)

        dtoParameter = New SqlClient.SqlParameter("@dto", SqlDbType.Float)
        dtoParameter.Value = dto
        returnCommand.Parameters.Add(dtoParameter)

        ' Money keeps four decimal places, so digits of the Double beyond the fourth decimal are
        ' not kept.
        precioParameter = New SqlClient.SqlParameter("@precio", SqlDbType.Money)
        precioParameter.Value = precio
        returnCommand.Parameters.Add(precioParameter)

        ' Each Boolean argument is sent as a bit: True becomes 1 and False becomes 0. The same
        ' applies to toner and facturado.
        inicialParameter = New SqlClient.SqlParameter("@inicial", SqlDbType.Bit)
        inicialParameter.Value = inicial
        returnCommand.Parameters.Add(inicialParameter)

        idtpolecturaParameter = New SqlClient.SqlParameter("@idtpolectura", SqlDbType.Int)
        idtpolecturaParameter.Value = idtpolectura
        returnCommand.Parameters.Add(idtpolecturaParameter)

        tonerParameter = New SqlClient.SqlParameter("@toner", SqlDbType.Bit)
        tonerParameter.Value = toner
        returnCommand.Parameters.Add(tonerParameter)

        preciotonerParameter = New SqlClient.SqlParameter("@preciotoner", SqlDbType.Money)
        preciotonerParameter.Value = preciotoner
        returnCommand.Parameters.Add(preciotonerParameter)

        facturadoParameter = New SqlClient.SqlParameter("@facturado", SqlDbType.Bit)
        facturadoParameter.Value = facturado
        returnCommand.Parameters.Add(facturadoParameter)

        ' A ReturnValue parameter receives the integer from the procedure's RETURN statement. A
        ' procedure that ends without an explicit RETURN yields 0.
        returnParameter = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)

        returnParameter.Direction = ParameterDirection.ReturnValue
        returnCommand.Parameters.Add(returnParameter)

        Try
            ' Any rows or row counts produced by the procedure are ignored; only the return value
            ' is read. If execution throws, the Finally block closes the connection and the
            ' exception leaves the method, so no value is returned.
            returnCommand.ExecuteNonQuery()


            ' Assigning the Object held by Value directly to an Integer relies on implicit
            ' conversion, which compiles only with Option Strict Off.
            returnValue = returnCommand.Parameters.Item("@RETURN_VALUE").Value
        Finally
            ' Close hands the connection back to the pool. It is reached even when an exception
            ' leaves the method.
            Conexion.Close()
        End Try

        ' This line is reached only when ExecuteNonQuery completed and the return value was read.
        Return returnValue

    End Function

    Public Function NuevaLineaPractica(ByVal CadenaConexion As String, ByVal curso As Integer, ByVal idpractica As Integer, ByVal creditos As Integer, ByVal idfp As Integer, ByVal obs As String, ByVal referencia As String) As Integer
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)

        Dim returnValue As Integer
        Dim returnCommand As SqlClient.SqlCommand
        Dim returnParameter, idcursoParameter As SqlClient.SqlParameter
        Dim idpracticaParameter, creditosParameter As SqlClient.SqlParameter
        Dim idfpParameter, obsParameter As SqlClient.SqlParameter
        Dim referenciaParameter As SqlClient.SqlParameter

        Try
            If (Conexion.State <> ConnectionState.Open) Then
                Conexion.Open()
            End If

        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw

        End Try

        returnCommand = New SqlClient.SqlCommand

        returnCommand.Connection = Conexion
        returnCommand.CommandText = "dbo.gestion_NuevaLineaPractica"
        returnCommand.CommandType = CommandType.StoredProcedure

        idcursoParameter = New SqlClient.SqlParameter("@idcurso", SqlDbType.Int)
        idcursoParameter.Value = curso
        returnCommand.Parameters.Add(idcursoParameter)

        idpracticaParameter = New SqlClient.SqlParameter("@idpractica", SqlDbType.Int)
        idpracticaParameter.Value = idpractica
        returnCommand.Parameters.Add(idpracticaParameter)

        creditosParameter = New SqlClient.SqlParameter("@creditos", SqlDbType.Int)
        creditosParameter.Value = creditos
        returnCommand.Parameters.Add(creditosParameter)

        idfpParameter = New SqlClient.SqlParameter("@idfp", SqlDbType.Int)
        idfpParameter.Value = idfp
        returnCommand.Parameters.Add(idfpParameter)

        ' No size is set on the NVarChar parameters, so SqlClient takes it from the length of the
        ' value. A string that is Nothing is not sent as DBNull.Value. The procedure then sees the
        ' parameter as not supplied and must have a default for it.
        obsParameter = New SqlClient.SqlParameter("@obs", SqlDbType.NVarChar)
        obsParameter.Value = obs
        returnCommand.Parameters.Add(obsParameter)


        referenciaParameter = New SqlClient.SqlParameter("@referencia", SqlDbType.NVarChar)
        referenciaParameter.Value = referencia
        returnCommand.Parameters.Add(referenciaParameter)

        returnParameter = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        returnParameter.Direction = ParameterDirection.ReturnValue
        returnCommand.Parameters.Add(returnParameter)

        Try
            returnCommand.ExecuteNonQuery()

            ' When @RETURN_VALUE comes back as DBNull the method returns 0. A caller cannot tell
            ' that case apart from a procedure that really returned 0.
            returnValue = 0
            If Not (IsDBNull(returnCommand.Parameters.Item("@RETURN_VALUE").Value)) Then
                ' CInt converts to Int32, matching both the parameter and returnValue.
                returnValue = CInt(returnCommand.Parameters.Item("@RETURN_VALUE").Value)
            End If
        Finally
            Conexion.Close()
        End Try

        Return returnValue

    End Function


    ''' <summary>
    ''' Passes twenty-one values, in a fixed set of names and types, to
    ''' dbo.gestion_NuevoMovimientoCaja and returns its integer result. Money amounts go as money,
    ''' identifiers as int, and texts as nvarchar or char.
    ''' </summary>
    Public Function NuevoMovimientoCaja(ByVal CadenaConexion As String, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer, ByVal idcaja As Integer, ByVal fecha As Date, ByVal idfp As Integer, ByVal concepto As String, ByVal idagente As Integer, ByVal importe As Double, ByVal obs As String, ByVal cta As String, ByVal nli As Integer, ByVal importeinicio As Double, ByVal importefinal As Double, ByVal idalmacen As Integer, ByVal idterminal As Integer, ByVal idbanco As Integer, ByVal referencia As String, ByVal modo As Integer, ByVal clipro As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)

        Dim returnValue As Integer
        Dim returnCommand As SqlClient.SqlCommand
        Dim returnParameter As SqlClient.SqlParameter

        Dim ejercicioParameter As SqlClient.SqlParameter
        Dim centroParameter As SqlClient.SqlParameter
        Dim serieParameter As SqlClient.SqlParameter
        Dim numeroParameter As SqlClient.SqlParameter
        Dim idcajaParameter As SqlClient.SqlParameter
        Dim fechaParameter As SqlClient.SqlParameter
        Dim idfpParameter As SqlClient.SqlParameter
        Dim conceptoParameter As SqlClient.SqlParameter
        Dim idagenteParameter As SqlClient.SqlParameter
        Dim importeParameter As SqlClient.SqlParameter

        Dim obsParameter As SqlClient.SqlParameter
        Dim ctaParameter As SqlClient.SqlParameter
        Dim nliParameter As SqlClient.SqlParameter
        Dim importeinicioParameter As SqlClient.SqlParameter
        Dim importefinalParameter As SqlClient.SqlParameter
        Dim idalmacenParameter As SqlClient.SqlParameter

        Dim idterminalParameter As SqlClient.SqlParameter
        Dim idbancoParameter As SqlClient.SqlParameter
        Dim referenciaParameter As SqlClient.SqlParameter
        Dim modoParameter As SqlClient.SqlParameter
        Dim clipro1Parameter As SqlClient.SqlParameter

        Try
            If (Conexion.State <> ConnectionState.Open) Then
                Conexion.Open()
            End If

        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw

        End Try

        returnCommand = New SqlClient.SqlCommand

        returnCommand.Connection = Conexion
        returnCommand.CommandText = "dbo.gestion_NuevoMovimientoCaja"
        returnCommand.CommandType = CommandType.StoredProcedure

        ejercicioParameter = New SqlClient.SqlParameter("@ejercicio", SqlDbType.Int)
        ejercicioParameter.Value = ejercicio
        returnCommand.Parameters.Add(ejercicioParameter)

        centroParameter = New SqlClient.SqlParameter("@centro", SqlDbType.Int)
        centroParameter.Value = centro
        returnCommand.Parameters.Add(centroParameter)

        ' Char is a fixed-length type. With no size set, the length sent is taken from the string
        ' value passed as serie.
        serieParameter = New SqlClient.SqlParameter("@serie", SqlDbType.Char)
        serieParameter.Value = serie
        returnCommand.Parameters.Add(serieParameter)

        numeroParameter = New SqlClient.SqlParameter("@numero", SqlDbType.Int)
        numeroParameter.Value = numero
        returnCommand.Parameters.Add(numeroParameter)

        idcajaParameter = New SqlClient.SqlParameter("@idcaja", SqlDbType.Int)
        idcajaParameter.Value = idcaja
        returnCommand.Parameters.Add(idcajaParameter)

        fechaParameter = New SqlClient.SqlParameter("@fecha", SqlDbType.DateTime)
        fechaParameter.Value = fecha
        returnCommand.Parameters.Add(fechaParameter)

        idfpParameter = New SqlClient.SqlParameter("@idfp", SqlDbType.Int)
        idfpParameter.Value = idfp
        returnCommand.Parameters.Add(idfpParameter)

        ' concepto, obs, cta and referencia are all sent as NVarChar with the length of their
        ' values. A Nothing string in any of them is handled as not supplied, as described for
        ' NuevaLineaPractica.
        conceptoParameter = New SqlClient.SqlParameter("@concepto", SqlDbType.NVarChar)
        conceptoParameter.Value = concepto
        returnCommand.Parameters.Add(conceptoParameter)

        idagenteParameter = New SqlClient.SqlParameter("@idagente", SqlDbType.Int)
        idagenteParameter.Value = idagente
        returnCommand.Parameters.Add(idagenteParameter)

        ' importe, importeinicio and importefinal are converted from Double to money, which keeps
        ' four decimal places.
        importeParameter = New SqlClient.SqlParameter("@importe", SqlDbType.Money)
        importeParameter.Value = importe
        returnCommand.Parameters.Add(importeParameter)

        obsParameter = New SqlClient.SqlParameter("@obs", SqlDbType.NVarChar)
        obsParameter.Value = obs
        returnCommand.Parameters.Add(obsParameter)

        ctaParameter = New SqlClient.SqlParameter("@cta", SqlDbType.NVarChar)
        ctaParameter.Value = cta
        returnCommand.Parameters.Add(ctaParameter)

        nliParameter = New SqlClient.SqlParameter("@nli", SqlDbType.Int)
        nliParameter.Value = nli
        returnCommand.Parameters.Add(nliParameter)

        importeinicioParameter = New SqlClient.SqlParameter("@importeinicio", SqlDbType.Money)
        importeinicioParameter.Value = importeinicio
        returnCommand.Parameters.Add(importeinicioParameter)

        importefinalParameter = New SqlClient.SqlParameter("@importefinal", SqlDbType.Money)
        importefinalParameter.Value = importefinal
        returnCommand.Parameters.Add(importefinalParameter)

        idalmacenParameter = New SqlClient.SqlParameter("@idalmacen", SqlDbType.Int)
        idalmacenParameter.Value = idalmacen
        returnCommand.Parameters.Add(idalmacenParameter)

        idterminalParameter = New SqlClient.SqlParameter("@idterminal", SqlDbType.Int)
        idterminalParameter.Value = idterminal
        returnCommand.Parameters.Add(idterminalParameter)

        idbancoParameter = New SqlClient.SqlParameter("@idbanco", SqlDbType.Int)
        idbancoParameter.Value = idbanco
        returnCommand.Parameters.Add(idbancoParameter)

        referenciaParameter = New SqlClient.SqlParameter("@referencia", SqlDbType.NVarChar)
        referenciaParameter.Value = referencia
        returnCommand.Parameters.Add(referenciaParameter)

        modoParameter = New SqlClient.SqlParameter("@modo", SqlDbType.Int)
        modoParameter.Value = modo
        returnCommand.Parameters.Add(modoParameter)

        ' The variable named clipro1Parameter carries the argument clipro under the name @clipro.
        clipro1Parameter = New SqlClient.SqlParameter("@clipro", SqlDbType.Int)
        clipro1Parameter.Value = clipro
        returnCommand.Parameters.Add(clipro1Parameter)


        ' The same return-value handling as in the other methods follows: the integer comes from
        ' the procedure's RETURN, and DBNull becomes 0.
        returnParameter = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        returnParameter.Direction = ParameterDirection.ReturnValue
        returnCommand.Parameters.Add(returnParameter)

        Try
            returnCommand.ExecuteNonQuery()

            returnValue = 0
            ' The value is read from the parameters collection by name after execution, because a
            ' ReturnValue parameter is filled only once ExecuteNonQuery has finished.
            If Not (IsDBNull(returnCommand.Parameters.Item("@RETURN_VALUE").Value)) Then
                returnValue = CInt(returnCommand.Parameters.Item("@RETURN_VALUE").Value)
            End If
        Finally
            Conexion.Close()
        End Try

        Return returnValue

    End Function

    ''' <summary>
    ''' Passes ten values to dbo.gestion_NuevaCaja and returns its integer result. The line
    ''' continuations only split the long parameter list; every argument is passed by value.
    ''' </summary>
    Public Function NuevaCaja(ByVal CadenaConexion As String, _
                                ByVal descripcion As String, _
                                ByVal fechacaja As Date, _
                                ByVal fechacierre As Date, _
                                ByVal seriefactura As String, _
                                ByVal nfactura As Integer, _
                                ByVal prinumero As Integer, _
                                ByVal ultnumero As Integer, _
                                ByVal seriet As String, _
                                ByVal seriealbaran As String, _
                                ByVal nalbaran As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)

        Dim returnValue As Integer
        Dim returnCommand As SqlClient.SqlCommand
        ' All parameter variables share one declaration. Each one is assigned exactly once below,
        ' and the name it carries is the one that reaches the procedure.
        Dim returnParameter, descripcionParameter, fechacajaParameter, fechacierreParameter, seriefacturaParameter, nfacturaParameter, prinumeroParameter, ultnumeroParameter, seritParameter, serialbaranParameter, nalbaranParameter As SqlClient.SqlParameter

        Try
            If (Conexion.State <> ConnectionState.Open) Then
                Conexion.Open()
            End If

        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw

        End Try

        returnCommand = New SqlClient.SqlCommand

        returnCommand.Connection = Conexion
        returnCommand.CommandText = "dbo.gestion_NuevaCaja"
        returnCommand.CommandType = CommandType.StoredProcedure

        descripcionParameter = New SqlClient.SqlParameter("@descripcion", SqlDbType.NVarChar)
        descripcionParameter.Value = descripcion
        returnCommand.Parameters.Add(descripcionParameter)

        ' fechacaja and fechacierre are both sent as DateTime, so each must lie within the SQL
        ' datetime range.
        fechacajaParameter = New SqlClient.SqlParameter("@fechacaja", SqlDbType.DateTime)
        fechacajaParameter.Value = fechacaja
        returnCommand.Parameters.Add(fechacajaParameter)

        fechacierreParameter = New SqlClient.SqlParameter("@fechacierre", SqlDbType.DateTime)
        fechacierreParameter.Value = fechacierre
        returnCommand.Parameters.Add(fechacierreParameter)

        ' The series arguments seriefactura, seriet and seriealbaran are sent as Char, with sizes
        ' taken from their string lengths.
        seriefacturaParameter = New SqlClient.SqlParameter("@seriefactura", SqlDbType.Char)
        seriefacturaParameter.Value = seriefactura
        returnCommand.Parameters.Add(seriefacturaParameter)

        nfacturaParameter = New SqlClient.SqlParameter("@nfactura", SqlDbType.Int)
        nfacturaParameter.Value = nfactura
        returnCommand.Parameters.Add(nfacturaParameter)

        ' prinumero and ultnumero are passed through as plain integers. No check here compares
        ' them with each other or with nfactura.
        prinumeroParameter = New SqlClient.SqlParameter("@prinumero", SqlDbType.Int)
        prinumeroParameter.Value = prinumero
        returnCommand.Parameters.Add(prinumeroParameter)

        ultnumeroParameter = New SqlClient.SqlParameter("@ultnumero", SqlDbType.Int)
        ultnumeroParameter.Value = ultnumero
        returnCommand.Parameters.Add(ultnumeroParameter)

        ' The variable seritParameter carries the argument seriet under the name @seriet.
        seritParameter = New SqlClient.SqlParameter("@seriet", SqlDbType.Char)
        seritParameter.Value = seriet
        returnCommand.Parameters.Add(seritParameter)

        serialbaranParameter = New SqlClient.SqlParameter("@seriealbaan", SqlDbType.Char)
        serialbaranParameter.Value = seriealbaran
        returnCommand.Parameters.Add(serialbaranParameter)

        nalbaranParameter = New SqlClient.SqlParameter("@nalbaran", SqlDbType.Int)
        nalbaranParameter.Value = nalbaran
        returnCommand.Parameters.Add(nalbaranParameter)

        returnParameter = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        returnParameter.Direction = ParameterDirection.ReturnValue
        returnCommand.Parameters.Add(returnParameter)

        Try
            returnCommand.ExecuteNonQuery()

            returnValue = 0
            ' When the return value is DBNull, returnValue stays at 0. Otherwise CInt converts the
            ' boxed value to an Integer.
            If Not (IsDBNull(returnCommand.Parameters.Item("@RETURN_VALUE").Value)) Then
                returnValue = CInt(returnCommand.Parameters.Item("@RETURN_VALUE").Value)
            End If
        Finally
            Conexion.Close()
        End Try

        ' The integer reaches the caller unchanged. An exception raised earlier leaves the method
        ' before this line, after the Finally block has closed the connection.
        Return returnValue

    End Function

End Class
End Namespace
