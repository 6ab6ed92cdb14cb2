' Inserts a warehouse entry header by calling the stored procedure
' dbo.gestion_NuevoEntradaAlmacen1 and returns the integer the procedure hands back as its return
' value. NuevoEntradaAlmacen1 opens its own connection from the given connection string, builds
' one typed parameter per argument, executes, and reads the return value. Every argument after
' Numero is optional, so callers pass only the fields they know and the rest go to the procedure
' as zeros, empty strings, False or a fixed default date. The connection is closed in a Finally
' block, so the connection is released both when the insert succeeds and when it fails.
Namespace Datos
Partial Public Class Crea

#Region "gestion_NuevoEntradaAlmacen1"
    Public Function NuevoEntradaAlmacen1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, Optional ByVal Fecha As Date = #1/1/2000#, Optional ByVal proveedor As Integer = 0, Optional ByVal fpago As Integer = 0, Optional ByVal agente As Integer = 0, Optional ByVal bi1 As Double = 0, Optional ByVal bi2 As Double = 0, Optional ByVal bi3 As Double = 0, Optional ByVal bi4 As Double = 0, Optional ByVal bi5 As Double = 0, Optional ByVal bi6 As Double = 0, Optional ByVal bi7 As Double = 0, Optional ByVal iva1 As Double = 0, Optional ByVal iva2 As Double = 0, Optional ByVal iva3 As Double = 0, Optional ByVal iva4 As Double = 0, Optional ByVal iva5 As Double = 0, Optional ByVal iva6 As Double = 0, Optional ByVal iva7 As Double = 0, Optional ByVal irq1 As Double = 0, Optional ByVal irq2 As Double = 0, Optional ByVal irq3 As Double = 0, Optional ByVal irq4 As Double = 0, Optional ByVal irq5 As Double = 0, Optional ByVal irq6 As Double = 0, Optional ByVal irq7 As Double = 0, Optional ByVal irpf1 As Double = 0, Optional ByVal irpf2 As Double = 0, Optional ByVal irpf3 As Double = 0, Optional ByVal irpf4 As Double = 0, Optional ByVal irpf5 As Double = 0, Optional ByVal irpf6 As Double = 0, Optional ByVal irpf7 As Double = 0, Optional ByVal transporte As Integer = 0, Optional ByVal dto As Double = 0, Optional ByVal dtopp As Double = 0, Optional ByVal cliente As Integer = 0, Optional ByVal portes As Integer = 0, Optional ByVal estado As Integer = 0, Optional ByVal usuario As Integer = 0, Optional ByVal completo As Boolean = False, Optional ByVal kilos As Double = 0, Optional ByVal bultos As Integer = 0, Optional ByVal iva As Integer = 0, Optional ByVal observaciones As String = "", Optional ByVal tipo As Integer = 0, Optional ByVal ejerdoc As Integer = 0, Optional ByVal centrodoc As Integer = 0, Optional ByVal seriedoc As String = "", Optional ByVal numerodoc As Integer = 0, Optional ByVal almacen As Integer = 0) As Integer
        ' Establece la conexión y el comando que se va
        ' a usar para ejecutar la consulta
        Dim ConexionBaseDatos As New SqlClient.SqlConnection(CadenaConexion)
        '31/07/2015 14.20
        'hacer el nuevo registro
        Try
            ' The connection was created on the line above and has not been opened yet, so this
            ' test passes on every call and Open always runs here.
            If ConexionBaseDatos.State <> ConnectionState.Open Then
                ConexionBaseDatos.Open()
            End If
        Catch msgerror As SqlClient.SqlException
            ' The error text is shown and the exception is then passed on to the caller, so
            ' ExecuteNonQuery below never runs on a connection that did not open.
            MessageBox.Show(msgerror.Message)
            Throw
        End Try
        ' The command is bound to the connection opened above, so it must be executed before the
        ' Finally block at the end closes that connection.
        Dim comando As New SqlClient.SqlCommand

        comando.Connection = ConexionBaseDatos
        ' The procedure name is given with its schema, and CommandType.StoredProcedure makes
        ' SqlClient send it as a procedure call rather than as SQL text.
        comando.CommandText = "dbo.gestion_NuevoEntradaAlmacen1"
        comando.CommandType = CommandType.StoredProcedure

        ' For a stored procedure call, SqlClient passes parameters by name, so each name such as
        ' @Ejercicio must match a parameter declared by the procedure; the order in which they are
        ' added does not decide which value goes where.
        Dim PEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        PEjercicio.Value = Ejercicio
        comando.Parameters.Add(PEjercicio)

        Dim PCentro As New SqlClient.SqlParameter("@centro", SqlDbType.Int)
        PCentro.Value = Centro
        comando.Parameters.Add(PCentro)

        ' No Size is set on this Char parameter, so SqlClient takes the length from the value; for
        ' example, a Serie of "A" is sent with a length of 1.
        Dim PSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        PSerie.Value = Serie
        comando.Parameters.Add(PSerie)

        ' The Integer Numero is sent as a Decimal. For example, 125 reaches the procedure as the
        ' decimal value 125, with no fractional part.
        Dim PNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        PNumero.Value = Numero
        comando.Parameters.Add(PNumero)

        ' When the caller omits Fecha, the literal default in the signature is what the procedure
        ' receives; a missing date is never sent as NULL.
        Dim PFecha As New SqlClient.SqlParameter("@fecha", SqlDbType.DateTime)
        PFecha.Value = Fecha
        comando.Parameters.Add(PFecha)

        ' As with Numero, the Integer proveedor is sent as a Decimal. A default of 0 is sent as
        ' the number 0 and not as NULL.
        Dim PProveedor As New SqlClient.SqlParameter("@Idproveedor", SqlDbType.Decimal)
        PProveedor.Value = proveedor
        comando.Parameters.Add(PProveedor)

        Dim PFpago As New SqlClient.SqlParameter("@Idfpago", SqlDbType.Int)
        PFpago.Value = fpago
        comando.Parameters.Add(PFpago)

        Dim PAgente As New SqlClient.SqlParameter("@idagente", SqlDbType.Int)
        PAgente.Value = agente
        comando.Parameters.Add(PAgente)

        ' The seven bi values, and the iva, req and irpf groups that follow, are Doubles sent as
        ' Money parameters, so SqlClient converts each one to Money before the call.
        Dim PBi1 As New SqlClient.SqlParameter("@bi1", SqlDbType.Money)
        PBi1.Value = bi1
        comando.Parameters.Add(PBi1)

        Dim Pbi2 As New SqlClient.SqlParameter("@bi2", SqlDbType.Money)
        Pbi2.Value = bi2
        comando.Parameters.Add(Pbi2)

        Dim Pbi3 As New SqlClient.SqlParameter("@bi3", SqlDbType.Money)
        Pbi3.Value = bi3
        comando.Parameters.Add(Pbi3)

        Dim Pbi4 As New SqlClient.SqlParameter("@bi4", SqlDbType.Money)
        Pbi4.Value = bi4
        comando.Parameters.Add(Pbi4)

        Dim Pbi5 As New SqlClient.SqlParameter("@bi5", SqlDbType.Money)
        Pbi5.Value = bi5
        comando.Parameters.Add(Pbi5)

        Dim Pbi6 As New SqlClient.SqlParameter("@bi6", SqlDbType.Money)
        Pbi6.Value = bi6
        comando.Parameters.Add(Pbi6)

        Dim Pbi7 As New SqlClient.SqlParameter("@bi7", SqlDbType.Money)
        Pbi7.Value = bi7
        comando.Parameters.Add(Pbi7)

        Dim PIva1 As New SqlClient.SqlParameter("@iva1", SqlDbType.Money)
        PIva1.Value = iva1
        comando.Parameters.Add(PIva1)

        Dim PIva2 As New SqlClient.SqlParameter("@iva2", SqlDbType.Money)
        PIva2.Value = iva2
        comando.Parameters.Add(PIva2)

        Dim PIva3 As New SqlClient.SqlParameter("@iva3", SqlDbType.Money)
        PIva3.Value = iva3
        comando.Parameters.Add(PIva3)

        Dim PIva4 As New SqlClient.SqlParameter("@iva4", SqlDbType.Money)
        PIva4.Value = iva4
        comando.Parameters.Add(PIva4)

        Dim PIva5 As New SqlClient.SqlParameter("@iva5", SqlDbType.Money)
        PIva5.Value = iva5
        comando.Parameters.Add(PIva5)

        Dim PIva6 As New SqlClient.SqlParameter("@iva6", SqlDbType.Money)
        PIva6.Value = iva6
        comando.Parameters.Add(PIva6)

        Dim PIva7 As New SqlClient.SqlParameter("@iva7", SqlDbType.Money)
        PIva7.Value = iva7
        comando.Parameters.Add(PIva7)

        ' The method arguments irq1 through irq7 feed procedure parameters named @req1 through
        ' @req7, so the procedure-side name differs from the argument name.
        Dim PIrq1 As New SqlClient.SqlParameter("@req1", SqlDbType.Money)
        PIrq1.Value = irq1
        comando.Parameters.Add(PIrq1)

        Dim PIrq2 As New SqlClient.SqlParameter("@req2", SqlDbType.Money)
        PIrq2.Value = irq2
        comando.Parameters.Add(PIrq2)

        Dim PIrq3 As New SqlClient.SqlParameter("@req3", SqlDbType.Money)
        PIrq3.Value = irq3
        comando.Parameters.Add(PIrq3)

        Dim PIrq4 As New SqlClient.SqlParameter("@req4", SqlDbType.Money)
        PIrq4.Value = irq4
        comando.Parameters.Add(PIrq4)

        Dim PIrq5 As New SqlClient.SqlParameter("@req5", SqlDbType.Money)
        PIrq5.Value = irq5
        comando.Parameters.Add(PIrq5)

        Dim PIrq6 As New SqlClient.SqlParameter("@req6", SqlDbType.Money)
        PIrq6.Value = irq6
        comando.Parameters.Add(PIrq6)

        Dim PIrq7 As New SqlClient.SqlParameter("@req7", SqlDbType.Money)
        PIrq7.Value = irq7
        comando.Parameters.Add(PIrq7)

        Dim PIrpf1 As New SqlClient.SqlParameter("@irpf1", SqlDbType.Money)
        PIrpf1.Value = irpf1
        comando.Parameters.Add(PIrpf1)

        Dim PIrpf2 As New SqlClient.SqlParameter("@irpf2", SqlDbType.Money)
        PIrpf2.Value = irpf2
        comando.Parameters.Add(PIrpf2)

        Dim PIrpf3 As New SqlClient.SqlParameter("@irpf3", SqlDbType.Money)
        PIrpf3.Value = irpf3
        comando.Parameters.Add(PIrpf3)

        Dim PIrpf4 As New SqlClient.SqlParameter("@irpf4", SqlDbType.Money)
        PIrpf4.Value = irpf4
        comando.Parameters.Add(PIrpf4)

        Dim PIrpf5 As New SqlClient.SqlParameter("@irpf5", SqlDbType.Money)
        PIrpf5.Value = irpf5
        comando.Parameters.Add(PIrpf5)

        Dim PIrpf6 As New SqlClient.SqlParameter("@irpf6", SqlDbType.Money)
        PIrpf6.Value = irpf6
        comando.Parameters.Add(PIrpf6)

        Dim PIrpf7 As New SqlClient.SqlParameter("@irpf7", SqlDbType.Money)
        PIrpf7.Value = irpf7
        comando.Parameters.Add(PIrpf7)

        Dim PTransporte As New SqlClient.SqlParameter("@idtransporte", SqlDbType.Int)
        PTransporte.Value = transporte
        comando.Parameters.Add(PTransporte)

        ' dto and dtopp are sent as Float, which holds a .NET Double without conversion. For
        ' example, 2.5 arrives as 2.5.
        Dim PDto As New SqlClient.SqlParameter("@dto", SqlDbType.Float)
        PDto.Value = dto
        comando.Parameters.Add(PDto)

        Dim Pdtopp As New SqlClient.SqlParameter("@dtopp", SqlDbType.Float)
        Pdtopp.Value = dtopp
        comando.Parameters.Add(Pdtopp)

        Dim PCliente As New SqlClient.SqlParameter("@idcliente", SqlDbType.Decimal)
        PCliente.Value = cliente
        comando.Parameters.Add(PCliente)

        Dim PPortes As New SqlClient.SqlParameter("@idportes", SqlDbType.Int)
        PPortes.Value = portes
        comando.Parameters.Add(PPortes)

        Dim PEstado As New SqlClient.SqlParameter("@estado", SqlDbType.Int)
        PEstado.Value = estado
        comando.Parameters.Add(PEstado)

        Dim PUsuario As New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
        PUsuario.Value = usuario
        comando.Parameters.Add(PUsuario)

        ' The Boolean completo maps to a Bit parameter, so True is sent as 1 and the default False
        ' as 0.
        Dim PCompleto As New SqlClient.SqlParameter("@completo", SqlDbType.Bit)
        PCompleto.Value = completo
        comando.Parameters.Add(PCompleto)

        Dim PKilos As New SqlClient.SqlParameter("@kilos", SqlDbType.Float)
        PKilos.Value = kilos
        comando.Parameters.Add(PKilos)

        ' bultos is an Integer sent as a Decimal, in the same way as Numero and proveedor.
        Dim Pbultos As New SqlClient.SqlParameter("@bultos", SqlDbType.Decimal)
        Pbultos.Value = bultos
        comando.Parameters.Add(Pbultos)

        Dim PIva As New SqlClient.SqlParameter("@iva", SqlDbType.Int)
        PIva.Value = iva
        comando.Parameters.Add(PIva)

        ' observaciones defaults to an empty string, which reaches the procedure as an empty
        ' NVarChar value and not as NULL.
        Dim PObservaciones As New SqlClient.SqlParameter("@observaciones", SqlDbType.NVarChar)
        PObservaciones.Value = observaciones
        comando.Parameters.Add(PObservaciones)

        Dim Ptipo As New SqlClient.SqlParameter("@tipo", SqlDbType.Int)
        Ptipo.Value = tipo
        comando.Parameters.Add(Ptipo)

        Dim PEjerdoc As New SqlClient.SqlParameter("@ejerdoc", SqlDbType.Int)
        PEjerdoc.Value = ejerdoc
        comando.Parameters.Add(PEjerdoc)

        ' The variable PEjerciciodoc carries the centrodoc argument into @centrodoc; @ejerdoc is
        ' filled by PEjerdoc just above.
        Dim PEjerciciodoc As New SqlClient.SqlParameter("@centrodoc", SqlDbType.Int)
        PEjerciciodoc.Value = centrodoc
        comando.Parameters.Add(PEjerciciodoc)

        ' Like @Serie, this Char parameter gets its length from seriedoc. When seriedoc is left at
        ' its empty-string default, the value sent has a length of 0.
        Dim PSeriedoc As New SqlClient.SqlParameter("@seriedoc", SqlDbType.Char)
        PSeriedoc.Value = seriedoc
        comando.Parameters.Add(PSeriedoc)

        Dim PNumerodoc As New SqlClient.SqlParameter("@numerodoc", SqlDbType.Decimal)
        PNumerodoc.Value = numerodoc
        comando.Parameters.Add(PNumerodoc)

        Dim PAlmacen As New SqlClient.SqlParameter("@idalmacen", SqlDbType.Int)
        PAlmacen.Value = almacen
        comando.Parameters.Add(PAlmacen)

        ' A ReturnValue parameter receives the procedure's RETURN status; with this direction, the
        ' name "@RETURN_VALUE" serves only as the key used to read the value back.
        Dim IdRetorno As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        IdRetorno.Direction = ParameterDirection.ReturnValue
        comando.Parameters.Add(IdRetorno)

        Try
            ' ExecuteNonQuery runs the procedure, and the return-value parameter is filled only
            ' once that call completes. If the call throws, the function result is never assigned,
            ' and the exception reaches the caller after the Finally block runs.
            comando.ExecuteNonQuery()
            ' CInt converts the returned object to the function's Integer result. A procedure that
            ' ends without an explicit RETURN yields 0 here.
            NuevoEntradaAlmacen1 = CInt(comando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Closing here releases the connection on every exit from the Try block, including
            ' when ExecuteNonQuery or the CInt conversion throws.
            ConexionBaseDatos.Close()
        End Try
    End Function
#End Region

End Class
End Namespace
