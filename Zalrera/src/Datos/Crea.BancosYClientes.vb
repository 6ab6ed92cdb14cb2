' Adds a new bank or a new customer by calling one SQL Server stored procedure per record,
' dbo.gestion_NuevoBanco or dbo.gestion_NuevoCliente, and hands back that procedure's RETURN
' value. Both functions follow the same path: open a private SqlConnection from the string they
' receive, build a StoredProcedure SqlCommand, add one typed input parameter per argument and a
' ReturnValue parameter, run ExecuteNonQuery, then read the return value and close the connection
' in a Finally block. Neither reads or writes a field of Crea, so they can be called in any order
' and each call stands alone. A failed Open shows a message box and rethrows, while a failure
' during execution reaches the caller without that message.
Imports System.Data.SqlClient
Imports System.Management
Imports System.Security.Cryptography

Namespace Datos
Partial Public Class Crea

#Region "Funciones Clases NUEVO (Bancos)"

    ''' <summary>
    ''' Registers a bank through dbo.gestion_NuevoBanco and returns the procedure's RETURN code.
    ''' Every argument is sent as given; nothing is checked here. The method opens its own
    ''' connection from CadenaConexion and closes it when the call ends.
    ''' </summary>
    Public Function NuevoBanco(ByVal CadenaConexion As String, ByVal Nombre As String, ByVal Direccion As String, ByVal Poblacion As String, ByVal Codpostal As String, ByVal provincia As String, ByVal director As String, ByVal pcontacto As String, ByVal sucursal As String, ByVal observaciones As String, ByVal telefono As String, ByVal fax As String, ByVal entidad As String, ByVal oficina As String, ByVal dc As String, ByVal cuenta As String, ByVal ctacontable As String, ByVal ctaahorro As String, ByVal ctariesgo As String, ByVal ctadescuento As String, ByVal ctapagares As String, ByVal ctagastos As String, ByVal Riesgo As Double, ByVal Consumido As Double, ByVal diasdemora As Integer) As Integer
        ' A new connection is made on every call and is never shared with NuevoCliente; with
        ' SqlClient pooling, which is on unless the connection string turns it off, Close below
        ' returns the physical link to the pool instead of dropping it.
        Dim nCon As SqlConnection = New SqlConnection(CadenaConexion)
        ' Salida is assigned only after ExecuteNonQuery succeeds; every failure before that
        ' throws, so the caller never receives this default 0 as a result.
        Dim Salida As Integer
        ' Only SqlException is caught here. Its message is shown and the exception is thrown
        ' again, so the caller gets the original failure instead of a result code.
        ' A malformed connection string fails earlier, in the SqlConnection constructor, with
        ' ArgumentException.
        Try
            ' The connection was created just above and is still Closed, so this test is true on
            ' every call and Open always runs.
            If nCon.State <> ConnectionState.Open Then
                nCon.Open()
            End If
        Catch ex As SqlException
            ' MessageBox.Show is modal, so the exception is rethrown only after the user dismisses
            ' the box; a caller that also shows ex.Message will show the same text twice.
            MessageBox.Show(ex.Message)
            ' Throw without an operand keeps the original SqlException and its stack trace, and no
            ' command or parameter below is built on this path.
            Throw
        End Try

        ' The command gets no transaction and keeps SqlCommand's default CommandTimeout of 30
        ' seconds, so a procedure that runs longer fails with a SqlException from ExecuteNonQuery.
        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = nCon
        cmd.CommandText = "dbo.gestion_NuevoBanco"
        ' With StoredProcedure, CommandText is only the procedure name and SqlClient sends each
        ' parameter under its name, so the order of the Add calls below need not match the order
        ' in which the procedure declares them.
        cmd.CommandType = CommandType.StoredProcedure

        ' No Size is set on any Char parameter, so SqlClient takes it from each string's length at
        ' execution, e.g. a 12-character name goes as char(12); a Nothing string is not
        ' DBNull.Value, and SqlClient then sends no value, leaving the procedure's default or a
        ' missing-parameter error.
        Dim nombre_ParametroLocal As New SqlParameter("@nombre", SqlDbType.Char)
        nombre_ParametroLocal.Value = Nombre
        cmd.Parameters.Add(nombre_ParametroLocal)
        Dim direccion_ParametroLocal As New SqlParameter("@direccion", SqlDbType.Char)
        direccion_ParametroLocal.Value = Direccion
        cmd.Parameters.Add(direccion_ParametroLocal)
        Dim poblacion_ParametroLocal As New SqlParameter("@poblacion", SqlDbType.Char)
        poblacion_ParametroLocal.Value = Poblacion
        cmd.Parameters.Add(poblacion_ParametroLocal)
        Dim codpostal_ParametroLocal As New SqlParameter("@codpostal", SqlDbType.Char)
        codpostal_ParametroLocal.Value = Codpostal
        cmd.Parameters.Add(codpostal_ParametroLocal)
        Dim provincia_ParametroLocal As New SqlParameter("@provincia", SqlDbType.Char)
        provincia_ParametroLocal.Value = provincia
        cmd.Parameters.Add(provincia_ParametroLocal)
        Dim director_ParametroLocal As New SqlParameter("@director", SqlDbType.Char)
        director_ParametroLocal.Value = director
        cmd.Parameters.Add(director_ParametroLocal)
        Dim pcontacto_ParametroLocal As New SqlParameter("@pcontacto", SqlDbType.Char)
        pcontacto_ParametroLocal.Value = pcontacto
        cmd.Parameters.Add(pcontacto_ParametroLocal)
        Dim sucursal_ParametroLocal As New SqlParameter("@Sucursal", SqlDbType.Char)
        sucursal_ParametroLocal.Value = sucursal
        cmd.Parameters.Add(sucursal_ParametroLocal)
        ' Strings are sent untrimmed, so leading or trailing spaces in any text argument reach the
        ' procedure exactly as the caller passed them.
        Dim observaciones_ParametroLocal As New SqlParameter("@observaciones", SqlDbType.Char)
        observaciones_ParametroLocal.Value = observaciones
        cmd.Parameters.Add(observaciones_ParametroLocal)
        Dim telefono_ParametroLocal As New SqlParameter("@telefono", SqlDbType.Char)
        telefono_ParametroLocal.Value = telefono
        cmd.Parameters.Add(telefono_ParametroLocal)
        Dim fax_ParametroLocal As New SqlParameter("@fax", SqlDbType.Char)
        fax_ParametroLocal.Value = fax
        cmd.Parameters.Add(fax_ParametroLocal)
        ' The four parts entidad, oficina, dc and cuenta travel as separate Char parameters;
        ' nothing here joins them or checks dc against the other three, so a mismatched set is
        ' passed on as given.
        Dim entidad_ParametroLocal As New SqlParameter("@entidad", SqlDbType.Char)
        entidad_ParametroLocal.Value = entidad
        cmd.Parameters.Add(entidad_ParametroLocal)
        Dim oficina_ParametroLocal As New SqlParameter("@oficina", SqlDbType.Char)
        oficina_ParametroLocal.Value = oficina
        cmd.Parameters.Add(oficina_ParametroLocal)
        Dim dc_ParametroLocal As New SqlParameter("@dc", SqlDbType.Char)
        dc_ParametroLocal.Value = dc
        cmd.Parameters.Add(dc_ParametroLocal)
        Dim cuenta_ParametroLocal As New SqlParameter("@cuenta", SqlDbType.Char)
        cuenta_ParametroLocal.Value = cuenta
        cmd.Parameters.Add(cuenta_ParametroLocal)
        ' The six cta arguments are independent strings as well, with no check here that they are
        ' filled in or that they differ from one another.
        Dim ctacontable_ParametroLocal As New SqlParameter("@ctacontable", SqlDbType.Char)
        ctacontable_ParametroLocal.Value = ctacontable
        cmd.Parameters.Add(ctacontable_ParametroLocal)
        Dim ctaahorro_ParametroLocal As New SqlParameter("@ctaahorro", SqlDbType.Char)
        ctaahorro_ParametroLocal.Value = ctaahorro
        cmd.Parameters.Add(ctaahorro_ParametroLocal)
        Dim ctariesgo_ParametroLocal As New SqlParameter("@ctariesgo", SqlDbType.Char)
        ctariesgo_ParametroLocal.Value = ctariesgo
        cmd.Parameters.Add(ctariesgo_ParametroLocal)
        Dim ctadescuento_ParametroLocal As New SqlParameter("@ctadescuento", SqlDbType.Char)
        ctadescuento_ParametroLocal.Value = ctadescuento
        cmd.Parameters.Add(ctadescuento_ParametroLocal)
        Dim ctapagares_ParametroLocal As New SqlParameter("@ctapagares", SqlDbType.Char)
        ctapagares_ParametroLocal.Value = ctapagares
        cmd.Parameters.Add(ctapagares_ParametroLocal)
        Dim ctagastos_ParametroLocal As New SqlParameter("@ctagastos", SqlDbType.Char)
        ctagastos_ParametroLocal.Value = ctagastos
        cmd.Parameters.Add(ctagastos_ParametroLocal)
        ' Riesgo arrives as Double and goes out as Money, which keeps four decimal places, so
        ' 1234.56789 is stored as 1234.5679; a value outside Money's range of about plus or minus
        ' 922 trillion fails at execution.
        Dim riesgo_ParametroLocal As New SqlParameter("@riesgo", SqlDbType.Money)
        riesgo_ParametroLocal.Value = Riesgo
        cmd.Parameters.Add(riesgo_ParametroLocal)
        ' Riesgo and Consumido are sent independently; nothing here keeps Consumido at or below
        ' Riesgo, so a pair such as 5000 and 7000 is passed through unchanged.
        Dim consumido_ParametroLocal As New SqlParameter("@consumido", SqlDbType.Money)
        consumido_ParametroLocal.Value = Consumido
        cmd.Parameters.Add(consumido_ParametroLocal)
        ' diasdemora goes as Int with no range check, so zero or negative values reach the
        ' procedure unchanged.
        Dim diasdemora_ParametroLocal As New SqlParameter("@diasdemora", SqlDbType.Int)
        diasdemora_ParametroLocal.Value = diasdemora
        cmd.Parameters.Add(diasdemora_ParametroLocal)


        ' SqlClient fills this parameter because of its ReturnValue direction, not its name or
        ' position; the name @RETURN_VALUE only serves as the key used to read it back after
        ' execution.
        Dim Return_Valor As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Return_Valor.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(Return_Valor)


        Try
            ' ExecuteNonQuery's own result, the count of rows affected or -1 when the procedure
            ' sets NOCOUNT on, is discarded; only the return parameter feeds the function's
            ' result.
            cmd.ExecuteNonQuery()
            ' The procedure's RETURN value, the new bank's id, can be read only after
            ' ExecuteNonQuery has finished. It is kept as Integer, so an id above 32767 reaches the
            ' caller whole. A procedure that ends without an explicit RETURN yields 0.
            Salida = cmd.Parameters("@RETURN_VALUE").Value
        Finally
            ' Finally runs whether or not ExecuteNonQuery throws, so the connection is released
            ' even when the procedure raises an error, and that error then propagates without the
            ' message box used for Open failures.
            cmd.Dispose()
            nCon.Close()
            nCon.Dispose()
        End Try
        ' Assigning to the function's name sets its result; Salida is Integer here, so the code
        ' passes through unchanged.
        NuevoBanco = Salida

    End Function

#End Region
#Region "Funciones Clases NUEVO (Clientes)"

    ''' <summary>
    ''' Registers a customer through dbo.gestion_NuevoCliente and returns the procedure's RETURN
    ''' code. Every argument is sent as given, with no checks here. The caller supplies idcliente.
    ''' Booleans, flags passed as strings, and puntoverde all go as Bit. The method uses its own
    ''' connection, which is closed when the call ends.
    ''' </summary>
    Public Function NuevoCliente(ByVal CadenaConexion As String, ByVal idcliente As Integer, ByVal nombrefiscal As String, ByVal nombrecomercial As String, ByVal cif As String, ByVal fechaalta As DateTime, ByVal observaciones As String, ByVal idtipocliente As Integer, ByVal idformadepago As Integer, ByVal cuentacontable As String, ByVal recargo As String, ByVal catalogo As String, ByVal muestras As Boolean, ByVal apoyos As Boolean, ByVal maquetas As Boolean, ByVal expositores As Boolean, ByVal pedidominimo As Boolean, ByVal pedminimo As Double, ByVal bloquear As Boolean, ByVal idtransportista As Integer, ByVal tipofactura As Integer, ByVal portes As Integer, ByVal dtohabitual As Double, ByVal dtopp As Double, ByVal facturara As Decimal, ByVal mesvacaciones As Integer, ByVal recargovacaciones As Double, ByVal riesgoconcedido As Double, ByVal riesgodispuesto As Double, ByVal riesgoactual As Double, ByVal modoretencion As Integer, ByVal irpf As Boolean, ByVal clavemailing As Integer, ByVal dia1 As Integer, ByVal dia2 As Integer, ByVal dia3 As Integer, ByVal pendientefacturar As Double, ByVal albaranfactura As Integer, ByVal idzona As Integer, ByVal idruta As Integer, ByVal idagente As Integer, ByVal idagente2 As Integer, ByVal comision As Double, ByVal comision2 As Double, ByVal recargofinanciero As Double, ByVal puntoverde As Integer, ByVal iva As Integer, ByVal polizacredito As String, ByVal impoliza As Double, ByVal motivobloqueo As String, ByVal fnacimiento As DateTime, ByVal sexo As Integer, ByVal nifconyuge As String, ByVal nombreconyuge As String, ByVal lugarnaci As String, ByVal profesion As String, ByVal fcaducidad As DateTime, ByVal tipocarnet As String, ByVal lugar As String, ByVal direccion As String, ByVal cpostal As String, ByVal poblacion As String, ByVal provincia As String, ByVal pais As String, ByVal numero As String, ByVal escalera As String, ByVal piso As String, ByVal puerta As String, ByVal departamento As String, ByVal contacto As String, ByVal telefono As String, ByVal fax As String, ByVal email As String, ByVal extension As String, ByVal titulolicencia As String, ByVal agenciacomisiones As Integer, ByVal paginaweb As String, ByVal seriefactura As String, ByVal banco As String, ByVal bancoccc As String, ByVal bancodireccion As String, ByVal bancopoblacion As String, ByVal bancoprovincia As String, ByVal bancopais As String, ByVal bancotelefono As String, ByVal bancofax As String, ByVal bancocontacto As String, ByVal bancoobs As String, ByVal idtipodto As Integer, ByVal direccionF As String, ByVal poblacionF As String, ByVal provinciaF As String, ByVal cpostalF As String, ByVal telefonoF As String, ByVal contactoF As String, ByVal departamentoF As String, ByVal faxF As String, ByVal telefono2 As String, ByVal telefono3 As String, ByVal telefono4 As String, ByVal telefono5 As String, ByVal telefono6 As String, ByVal movil As String, ByVal cee As Boolean, ByVal extranjero As Boolean, ByVal Tarifa As Integer, ByVal numerofactura As Integer) As Integer
        ' Same private-connection pattern as NuevoBanco: one new SqlConnection per call, shared
        ' with nothing, released in the Finally below.
        Dim nCon As SqlConnection = New SqlConnection(CadenaConexion)
        ' Salida is Short while the function returns Integer; the value widens back on return, so
        ' the caller can never receive a code beyond the Short range.
        Dim Salida As Short
        ' As in NuevoBanco, a failed Open is shown to the user and the SqlException is thrown
        ' again, so the caller sees the original failure.
        Try
            ' A newly created connection is Closed, so Open always runs here.
            If nCon.State <> ConnectionState.Open Then
                nCon.Open()
            End If
        Catch ex As SqlException
            ' Shown before the rethrow, so the user sees the server's text even when the caller
            ' catches the exception without reporting it.
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Same setup as NuevoBanco: no transaction, the default 30-second timeout, and parameters
        ' matched by name rather than by the order of Add.
        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = nCon
        cmd.CommandText = "dbo.gestion_NuevoCliente"
        cmd.CommandType = CommandType.StoredProcedure

        ' idcliente is an Integer sent as Decimal with no Precision or Scale set; SqlClient
        ' derives both from the value, so 1500 goes out with scale 0 and the server converts it to
        ' the declared type.
        Dim idcliente_ParametroLocal As New SqlParameter("@idcliente", SqlDbType.Decimal)
        idcliente_ParametroLocal.Value = idcliente
        cmd.Parameters.Add(idcliente_ParametroLocal)
        Dim nombrefiscal_ParametroLocal As New SqlParameter("@nombrefiscal", SqlDbType.Char)
        nombrefiscal_ParametroLocal.Value = nombrefiscal
        cmd.Parameters.Add(nombrefiscal_ParametroLocal)
        Dim nombrecomercial_ParametroLocal As New SqlParameter("@nombrecomercial", SqlDbType.Char)
        nombrecomercial_ParametroLocal.Value = nombrecomercial
        cmd.Parameters.Add(nombrecomercial_ParametroLocal)
        Dim cif_ParametroLocal As New SqlParameter("@cif", SqlDbType.Char)
        cif_ParametroLocal.Value = cif
        cmd.Parameters.Add(cif_ParametroLocal)
        ' SqlDbType.DateTime cannot hold values as early as DateTime.MinValue, so an unset
        ' DateTime argument makes ExecuteNonQuery fail with an overflow error before the procedure
        ' runs.
        Dim fechaalta_ParametroLocal As New SqlParameter("@fechaalta", SqlDbType.DateTime)
        fechaalta_ParametroLocal.Value = fechaalta
        cmd.Parameters.Add(fechaalta_ParametroLocal)
        Dim observaciones_ParametroLocal As New SqlParameter("@observaciones", SqlDbType.Char)
        observaciones_ParametroLocal.Value = observaciones
        cmd.Parameters.Add(observaciones_ParametroLocal)
        Dim idtipocliente_ParametroLocal As New SqlParameter("@idtipocliente", SqlDbType.Int)
        idtipocliente_ParametroLocal.Value = idtipocliente
        cmd.Parameters.Add(idtipocliente_ParametroLocal)
        Dim idformadepago_ParametroLocal As New SqlParameter("@idformadepago", SqlDbType.Int)
        idformadepago_ParametroLocal.Value = idformadepago
        cmd.Parameters.Add(idformadepago_ParametroLocal)
        Dim cuentacontable_ParametroLocal As New SqlParameter("@cuentacontable", SqlDbType.Char)
        cuentacontable_ParametroLocal.Value = cuentacontable
        cmd.Parameters.Add(cuentacontable_ParametroLocal)
        ' recargo and catalogo are Strings bound as Bit; SqlClient converts them to Boolean at
        ' execution, which accepts True or False in any letter case, while a string such as 1
        ' fails with a conversion error from ExecuteNonQuery.
        Dim recargo_ParametroLocal As New SqlParameter("@recargo", SqlDbType.Bit)
        recargo_ParametroLocal.Value = recargo
        cmd.Parameters.Add(recargo_ParametroLocal)
        Dim catalogo_ParametroLocal As New SqlParameter("@catalogo", SqlDbType.Bit)
        catalogo_ParametroLocal.Value = catalogo
        cmd.Parameters.Add(catalogo_ParametroLocal)
        ' These Boolean arguments map straight to Bit, True as 1 and False as 0.
        Dim muestras_ParametroLocal As New SqlParameter("@muestras", SqlDbType.Bit)
        muestras_ParametroLocal.Value = muestras
        cmd.Parameters.Add(muestras_ParametroLocal)
        Dim apoyos_ParametroLocal As New SqlParameter("@apoyos", SqlDbType.Bit)
        apoyos_ParametroLocal.Value = apoyos
        cmd.Parameters.Add(apoyos_ParametroLocal)
        Dim maquetas_ParametroLocal As New SqlParameter("@maquetas", SqlDbType.Bit)
        maquetas_ParametroLocal.Value = maquetas
        cmd.Parameters.Add(maquetas_ParametroLocal)
        Dim expositores_ParametroLocal As New SqlParameter("@expositores", SqlDbType.Bit)
        expositores_ParametroLocal.Value = expositores
        cmd.Parameters.Add(expositores_ParametroLocal)
        ' The pedidominimo flag and the pedminimo amount are sent separately; nothing here zeroes
        ' the amount when the flag is False, so False with 250 passes both values on as given.
        Dim pedidominimo_ParametroLocal As New SqlParameter("@pedidominimo", SqlDbType.Bit)
        pedidominimo_ParametroLocal.Value = pedidominimo
        cmd.Parameters.Add(pedidominimo_ParametroLocal)
        Dim pedminimo_ParametroLocal As New SqlParameter("@pedminimo", SqlDbType.Money)
        pedminimo_ParametroLocal.Value = pedminimo
        cmd.Parameters.Add(pedminimo_ParametroLocal)
        ' bloquear and motivobloqueo, further down, are independent: a reason can be passed with
        ' bloquear False, and True can be passed with no reason.
        Dim bloquear_ParametroLocal As New SqlParameter("@bloquear", SqlDbType.Bit)
        bloquear_ParametroLocal.Value = bloquear
        cmd.Parameters.Add(bloquear_ParametroLocal)
        ' Id arguments go as Int exactly as given; 0 is never turned into DBNull, so the procedure
        ' receives 0 rather than NULL.
        Dim idtransportista_ParametroLocal As New SqlParameter("@idtransportista", SqlDbType.Int)
        idtransportista_ParametroLocal.Value = idtransportista
        cmd.Parameters.Add(idtransportista_ParametroLocal)
        Dim tipofactura_ParametroLocal As New SqlParameter("@tipofactura", SqlDbType.Int)
        tipofactura_ParametroLocal.Value = tipofactura
        cmd.Parameters.Add(tipofactura_ParametroLocal)
        Dim portes_ParametroLocal As New SqlParameter("@portes", SqlDbType.Int)
        portes_ParametroLocal.Value = portes
        cmd.Parameters.Add(portes_ParametroLocal)
        ' dtohabitual and dtopp go as Float, which holds a Double without loss, unlike the Money
        ' parameters that round to four decimals.
        Dim dtohabitual_ParametroLocal As New SqlParameter("@dtohabitual", SqlDbType.Float)
        dtohabitual_ParametroLocal.Value = dtohabitual
        cmd.Parameters.Add(dtohabitual_ParametroLocal)
        Dim dtopp_ParametroLocal As New SqlParameter("@dtopp", SqlDbType.Float)
        dtopp_ParametroLocal.Value = dtopp
        cmd.Parameters.Add(dtopp_ParametroLocal)
        ' facturara is already Decimal; precision and scale come from the value, so 12.50D goes
        ' with scale 2 and 12D with scale 0.
        Dim facturara_ParametroLocal As New SqlParameter("@facturara", SqlDbType.Decimal)
        facturara_ParametroLocal.Value = facturara
        cmd.Parameters.Add(facturara_ParametroLocal)
        ' mesvacaciones has no range check here, so any Integer, including 0 or 13, is passed on.
        Dim mesvacaciones_ParametroLocal As New SqlParameter("@mesvacaciones", SqlDbType.Int)
        mesvacaciones_ParametroLocal.Value = mesvacaciones
        cmd.Parameters.Add(mesvacaciones_ParametroLocal)
        Dim recargovacaciones_ParametroLocal As New SqlParameter("@recargovacaciones", SqlDbType.Float)
        recargovacaciones_ParametroLocal.Value = recargovacaciones
        cmd.Parameters.Add(recargovacaciones_ParametroLocal)
        ' The three riesgo amounts are Doubles converted to Money like Riesgo in NuevoBanco; none
        ' is derived from the others, so riesgoactual is not recomputed here.
        Dim riesgoconcedido_ParametroLocal As New SqlParameter("@riesgoconcedido", SqlDbType.Money)
        riesgoconcedido_ParametroLocal.Value = riesgoconcedido
        cmd.Parameters.Add(riesgoconcedido_ParametroLocal)
        Dim riesgodispuesto_ParametroLocal As New SqlParameter("@riesgodispuesto", SqlDbType.Money)
        riesgodispuesto_ParametroLocal.Value = riesgodispuesto
        cmd.Parameters.Add(riesgodispuesto_ParametroLocal)
        Dim riesgoactual_ParametroLocal As New SqlParameter("@riesgoactual", SqlDbType.Money)
        riesgoactual_ParametroLocal.Value = riesgoactual
        cmd.Parameters.Add(riesgoactual_ParametroLocal)
        Dim modoretencion_ParametroLocal As New SqlParameter("@modoretencion", SqlDbType.Int)
        modoretencion_ParametroLocal.Value = modoretencion
        cmd.Parameters.Add(modoretencion_ParametroLocal)
        Dim irpf_ParametroLocal As New SqlParameter("@irpf", SqlDbType.Bit)
        irpf_ParametroLocal.Value = irpf
        cmd.Parameters.Add(irpf_ParametroLocal)
        Dim clavemailing_ParametroLocal As New SqlParameter("@clavemailing", SqlDbType.Int)
        clavemailing_ParametroLocal.Value = clavemailing
        cmd.Parameters.Add(clavemailing_ParametroLocal)
        ' dia1, dia2 and dia3 are independent Ints with no ordering or range check, so a set such
        ' as 31, 0 and 15 passes unchanged.
        Dim dia1_ParametroLocal As New SqlParameter("@dia1", SqlDbType.Int)
        dia1_ParametroLocal.Value = dia1
        cmd.Parameters.Add(dia1_ParametroLocal)
        Dim dia2_ParametroLocal As New SqlParameter("@dia2", SqlDbType.Int)
        dia2_ParametroLocal.Value = dia2
        cmd.Parameters.Add(dia2_ParametroLocal)
        Dim dia3_ParametroLocal As New SqlParameter("@dia3", SqlDbType.Int)
        dia3_ParametroLocal.Value = dia3
        cmd.Parameters.Add(dia3_ParametroLocal)
        ' pendientefacturar is Money, so the same four-decimal rounding applies to it.
        Dim pendientefacturar_ParametroLocal As New SqlParameter("@pendientefacturar", SqlDbType.Money)
        pendientefacturar_ParametroLocal.Value = pendientefacturar
        cmd.Parameters.Add(pendientefacturar_ParametroLocal)
        Dim albaranfactura_ParametroLocal As New SqlParameter("@albaranfactura", SqlDbType.Int)
        albaranfactura_ParametroLocal.Value = albaranfactura
        cmd.Parameters.Add(albaranfactura_ParametroLocal)
        Dim idzona_ParametroLocal As New SqlParameter("@idzona", SqlDbType.Int)
        idzona_ParametroLocal.Value = idzona
        cmd.Parameters.Add(idzona_ParametroLocal)
        Dim idruta_ParametroLocal As New SqlParameter("@idruta", SqlDbType.Int)
        idruta_ParametroLocal.Value = idruta
        cmd.Parameters.Add(idruta_ParametroLocal)
        ' The two agents and the two commissions are passed independently; nothing here forces
        ' comision2 to 0 when idagente2 is 0.
        Dim idagente_ParametroLocal As New SqlParameter("@idagente", SqlDbType.Int)
        idagente_ParametroLocal.Value = idagente
        cmd.Parameters.Add(idagente_ParametroLocal)
        Dim idagente2_ParametroLocal As New SqlParameter("@idagente2", SqlDbType.Int)
        idagente2_ParametroLocal.Value = idagente2
        cmd.Parameters.Add(idagente2_ParametroLocal)
        Dim comision_ParametroLocal As New SqlParameter("@comision", SqlDbType.Float)
        comision_ParametroLocal.Value = comision
        cmd.Parameters.Add(comision_ParametroLocal)
        Dim comision2_ParametroLocal As New SqlParameter("@comision2", SqlDbType.Float)
        comision2_ParametroLocal.Value = comision2
        cmd.Parameters.Add(comision2_ParametroLocal)
        Dim recargofinanciero_ParametroLocal As New SqlParameter("@recargofinanciero", SqlDbType.Float)
        recargofinanciero_ParametroLocal.Value = recargofinanciero
        cmd.Parameters.Add(recargofinanciero_ParametroLocal)
        ' puntoverde is an Integer bound as Bit; the conversion treats any nonzero value as True,
        ' so 2 or -1 are stored as 1 and only 0 gives 0.
        Dim puntoverde_ParametroLocal As New SqlParameter("@puntoverde", SqlDbType.Bit)
        puntoverde_ParametroLocal.Value = puntoverde
        cmd.Parameters.Add(puntoverde_ParametroLocal)
        ' iva goes as Int, so a fractional value cannot be sent through this argument.
        Dim iva_ParametroLocal As New SqlParameter("@iva", SqlDbType.Int)
        iva_ParametroLocal.Value = iva
        cmd.Parameters.Add(iva_ParametroLocal)
        Dim polizacredito_ParametroLocal As New SqlParameter("@polizacredito", SqlDbType.Char)
        polizacredito_ParametroLocal.Value = polizacredito
        cmd.Parameters.Add(polizacredito_ParametroLocal)
        ' impoliza is Money, sent next to the Char polizacredito; the two are not linked or
        ' checked against each other here.
        Dim impoliza_ParametroLocal As New SqlParameter("@impoliza", SqlDbType.Money)
        impoliza_ParametroLocal.Value = impoliza
        cmd.Parameters.Add(impoliza_ParametroLocal)
        Dim motivobloqueo_ParametroLocal As New SqlParameter("@motivobloqueo", SqlDbType.Char)
        motivobloqueo_ParametroLocal.Value = motivobloqueo
        cmd.Parameters.Add(motivobloqueo_ParametroLocal)
        ' fnacimiento and fcaducidad have the same SqlDbType.DateTime range limit as fechaalta, so
        ' an unset value in either makes the whole insert fail.
        Dim fnacimiento_ParametroLocal As New SqlParameter("@fnacimiento", SqlDbType.DateTime)
        fnacimiento_ParametroLocal.Value = fnacimiento
        cmd.Parameters.Add(fnacimiento_ParametroLocal)
        Dim sexo_ParametroLocal As New SqlParameter("@sexo", SqlDbType.Int)
        sexo_ParametroLocal.Value = sexo
        cmd.Parameters.Add(sexo_ParametroLocal)
        Dim nifconyuge_ParametroLocal As New SqlParameter("@nifconyuge", SqlDbType.Char)
        nifconyuge_ParametroLocal.Value = nifconyuge
        cmd.Parameters.Add(nifconyuge_ParametroLocal)
        Dim nombreconyuge_ParametroLocal As New SqlParameter("@nombreconyuge", SqlDbType.Char)
        nombreconyuge_ParametroLocal.Value = nombreconyuge
        cmd.Parameters.Add(nombreconyuge_ParametroLocal)
        Dim lugarnaci_ParametroLocal As New SqlParameter("@lugarnaci", SqlDbType.Char)
        lugarnaci_ParametroLocal.Value = lugarnaci
        cmd.Parameters.Add(lugarnaci_ParametroLocal)
        Dim profesion_ParametroLocal As New SqlParameter("@profesion", SqlDbType.Char)
        profesion_ParametroLocal.Value = profesion
        cmd.Parameters.Add(profesion_ParametroLocal)
        Dim fcaducidad_ParametroLocal As New SqlParameter("@fcaducidad", SqlDbType.DateTime)
        fcaducidad_ParametroLocal.Value = fcaducidad
        cmd.Parameters.Add(fcaducidad_ParametroLocal)
        ' The argument tipocarnet is sent under the name @tiposcarnet; binding uses that quoted
        ' name, so it is the one the procedure must declare.
        Dim tipocarnet_ParametroLocal As New SqlParameter("@tiposcarnet", SqlDbType.Char)
        tipocarnet_ParametroLocal.Value = tipocarnet
        cmd.Parameters.Add(tipocarnet_ParametroLocal)
        Dim lugar_ParametroLocal As New SqlParameter("@lugar", SqlDbType.Char)
        lugar_ParametroLocal.Value = lugar
        cmd.Parameters.Add(lugar_ParametroLocal)
        ' The customer's own address fields go as Char, which is non-Unicode, so characters
        ' outside the server's code page may be replaced, unlike the NVarChar fields further down.
        Dim direccion_ParametroLocal As New SqlParameter("@direccion", SqlDbType.Char)
        direccion_ParametroLocal.Value = direccion
        cmd.Parameters.Add(direccion_ParametroLocal)
        Dim cpostal_ParametroLocal As New SqlParameter("@cpostal", SqlDbType.Char)
        cpostal_ParametroLocal.Value = cpostal
        cmd.Parameters.Add(cpostal_ParametroLocal)
        Dim poblacion_ParametroLocal As New SqlParameter("@poblacion", SqlDbType.Char)
        poblacion_ParametroLocal.Value = poblacion
        cmd.Parameters.Add(poblacion_ParametroLocal)
        Dim provincia_ParametroLocal As New SqlParameter("@provincia", SqlDbType.Char)
        provincia_ParametroLocal.Value = provincia
        cmd.Parameters.Add(provincia_ParametroLocal)
        Dim pais_ParametroLocal As New SqlParameter("@pais", SqlDbType.Char)
        pais_ParametroLocal.Value = pais
        cmd.Parameters.Add(pais_ParametroLocal)
        Dim numero_ParametroLocal As New SqlParameter("@numero", SqlDbType.Char)
        numero_ParametroLocal.Value = numero
        cmd.Parameters.Add(numero_ParametroLocal)
        Dim escalera_ParametroLocal As New SqlParameter("@escalera", SqlDbType.Char)
        escalera_ParametroLocal.Value = escalera
        cmd.Parameters.Add(escalera_ParametroLocal)
        Dim piso_ParametroLocal As New SqlParameter("@piso", SqlDbType.Char)
        piso_ParametroLocal.Value = piso
        cmd.Parameters.Add(piso_ParametroLocal)
        Dim puerta_ParametroLocal As New SqlParameter("@puerta", SqlDbType.Char)
        puerta_ParametroLocal.Value = puerta
        cmd.Parameters.Add(puerta_ParametroLocal)
        Dim departamento_ParametroLocal As New SqlParameter("@departamento", SqlDbType.Char)
        departamento_ParametroLocal.Value = departamento
        cmd.Parameters.Add(departamento_ParametroLocal)
        Dim contacto_ParametroLocal As New SqlParameter("@contacto", SqlDbType.Char)
        contacto_ParametroLocal.Value = contacto
        cmd.Parameters.Add(contacto_ParametroLocal)
        Dim telefono_ParametroLocal As New SqlParameter("@telefono", SqlDbType.Char)
        telefono_ParametroLocal.Value = telefono
        cmd.Parameters.Add(telefono_ParametroLocal)
        Dim fax_ParametroLocal As New SqlParameter("@fax", SqlDbType.Char)
        fax_ParametroLocal.Value = fax
        cmd.Parameters.Add(fax_ParametroLocal)
        Dim email_ParametroLocal As New SqlParameter("@email", SqlDbType.Char)
        email_ParametroLocal.Value = email
        cmd.Parameters.Add(email_ParametroLocal)
        Dim extension_ParametroLocal As New SqlParameter("@extension", SqlDbType.Char)
        extension_ParametroLocal.Value = extension
        cmd.Parameters.Add(extension_ParametroLocal)
        Dim titulolicencia_ParametroLocal As New SqlParameter("@titulolicencia", SqlDbType.Char)
        titulolicencia_ParametroLocal.Value = titulolicencia
        cmd.Parameters.Add(titulolicencia_ParametroLocal)
        ' agenciacomisiones is an Integer sent as Decimal with scale 0, the same inference as for
        ' @idcliente.
        Dim agenciacomisiones_ParametroLocal As New SqlParameter("@agenciacomisiones", SqlDbType.Decimal)
        agenciacomisiones_ParametroLocal.Value = agenciacomisiones
        cmd.Parameters.Add(agenciacomisiones_ParametroLocal)
        Dim paginaweb_ParametroLocal As New SqlParameter("@paginaweb", SqlDbType.Char)
        paginaweb_ParametroLocal.Value = paginaweb
        cmd.Parameters.Add(paginaweb_ParametroLocal)
        Dim seriefactura_ParametroLocal As New SqlParameter("@seriefactura", SqlDbType.Char)
        seriefactura_ParametroLocal.Value = seriefactura
        cmd.Parameters.Add(seriefactura_ParametroLocal)
        Dim banco_ParametroLocal As New SqlParameter("@banco", SqlDbType.Char)
        banco_ParametroLocal.Value = banco
        cmd.Parameters.Add(banco_ParametroLocal)
        ' Here the bank account is one string, bancoccc, not the four parts NuevoBanco takes, and
        ' it is sent with no format check.
        Dim bancoccc_ParametroLocal As New SqlParameter("@bancoccc", SqlDbType.Char)
        bancoccc_ParametroLocal.Value = bancoccc
        cmd.Parameters.Add(bancoccc_ParametroLocal)
        Dim bancodireccion_ParametroLocal As New SqlParameter("@bancodireccion", SqlDbType.Char)
        bancodireccion_ParametroLocal.Value = bancodireccion
        cmd.Parameters.Add(bancodireccion_ParametroLocal)
        Dim bancopoblacion_ParametroLocal As New SqlParameter("@bancopoblacion", SqlDbType.Char)
        bancopoblacion_ParametroLocal.Value = bancopoblacion
        cmd.Parameters.Add(bancopoblacion_ParametroLocal)
        Dim bancoprovincia_ParametroLocal As New SqlParameter("@bancoprovincia", SqlDbType.Char)
        bancoprovincia_ParametroLocal.Value = bancoprovincia
        cmd.Parameters.Add(bancoprovincia_ParametroLocal)
        Dim bancopais_ParametroLocal As New SqlParameter("@bancopais", SqlDbType.Char)
        bancopais_ParametroLocal.Value = bancopais
        cmd.Parameters.Add(bancopais_ParametroLocal)
        Dim bancotelefono_ParametroLocal As New SqlParameter("@bancotelefono", SqlDbType.Char)
        bancotelefono_ParametroLocal.Value = bancotelefono
        cmd.Parameters.Add(bancotelefono_ParametroLocal)
        Dim bancofax_ParametroLocal As New SqlParameter("@bancofax", SqlDbType.Char)
        bancofax_ParametroLocal.Value = bancofax
        cmd.Parameters.Add(bancofax_ParametroLocal)
        Dim bancocontacto_ParametroLocal As New SqlParameter("@bancocontacto", SqlDbType.Char)
        bancocontacto_ParametroLocal.Value = bancocontacto
        cmd.Parameters.Add(bancocontacto_ParametroLocal)
        Dim bancoobs_ParametroLocal As New SqlParameter("@bancoobs", SqlDbType.Char)
        bancoobs_ParametroLocal.Value = bancoobs
        cmd.Parameters.Add(bancoobs_ParametroLocal)
        Dim idtipodto_ParametroLocal As New SqlParameter("@idtipodto", SqlDbType.Int)
        idtipodto_ParametroLocal.Value = idtipodto
        cmd.Parameters.Add(idtipodto_ParametroLocal)
        ' From direccionF on, the text fields are NVarChar and travel as Unicode, with size again
        ' taken from each string's length; a value longer than the procedure's declared parameter
        ' is cut by the server.
        Dim direccionf_ParametroLocal As New SqlParameter("@direccionF", SqlDbType.NVarChar)
        direccionf_ParametroLocal.Value = direccionF
        cmd.Parameters.Add(direccionf_ParametroLocal)
        Dim poblacionf_ParametroLocal As New SqlParameter("@poblacionF", SqlDbType.NVarChar)
        poblacionf_ParametroLocal.Value = poblacionF
        cmd.Parameters.Add(poblacionf_ParametroLocal)
        Dim provinciaf_ParametroLocal As New SqlParameter("@provinciaF", SqlDbType.NVarChar)
        provinciaf_ParametroLocal.Value = provinciaF
        cmd.Parameters.Add(provinciaf_ParametroLocal)
        Dim cpostalf_ParametroLocal As New SqlParameter("@cpostalF", SqlDbType.NVarChar)
        cpostalf_ParametroLocal.Value = cpostalF
        cmd.Parameters.Add(cpostalf_ParametroLocal)
        Dim telefonof_ParametroLocal As New SqlParameter("@telefonoF", SqlDbType.NVarChar)
        telefonof_ParametroLocal.Value = telefonoF
        cmd.Parameters.Add(telefonof_ParametroLocal)
        Dim contactof_ParametroLocal As New SqlParameter("@contactoF", SqlDbType.NVarChar)
        contactof_ParametroLocal.Value = contactoF
        cmd.Parameters.Add(contactof_ParametroLocal)
        Dim departamentof_ParametroLocal As New SqlParameter("@departamentoF", SqlDbType.NVarChar)
        departamentof_ParametroLocal.Value = departamentoF
        cmd.Parameters.Add(departamentof_ParametroLocal)
        Dim faxf_ParametroLocal As New SqlParameter("@faxF", SqlDbType.NVarChar)
        faxf_ParametroLocal.Value = faxF
        cmd.Parameters.Add(faxf_ParametroLocal)
        ' The extra phone numbers and movil are separate parameters; nothing removes duplicates,
        ' so the same number can be sent in several of them.
        Dim telefono2_ParametroLocal As New SqlParameter("@telefono2", SqlDbType.NVarChar)
        telefono2_ParametroLocal.Value = telefono2
        cmd.Parameters.Add(telefono2_ParametroLocal)
        Dim telefono3_ParametroLocal As New SqlParameter("@telefono3", SqlDbType.NVarChar)
        telefono3_ParametroLocal.Value = telefono3
        cmd.Parameters.Add(telefono3_ParametroLocal)
        Dim telefono4_ParametroLocal As New SqlParameter("@telefono4", SqlDbType.NVarChar)
        telefono4_ParametroLocal.Value = telefono4
        cmd.Parameters.Add(telefono4_ParametroLocal)
        Dim telefono5_ParametroLocal As New SqlParameter("@telefono5", SqlDbType.NVarChar)
        telefono5_ParametroLocal.Value = telefono5
        cmd.Parameters.Add(telefono5_ParametroLocal)
        Dim telefono6_ParametroLocal As New SqlParameter("@telefono6", SqlDbType.NVarChar)
        telefono6_ParametroLocal.Value = telefono6
        cmd.Parameters.Add(telefono6_ParametroLocal)
        Dim movil_ParametroLocal As New SqlParameter("@movil", SqlDbType.NVarChar)
        movil_ParametroLocal.Value = movil
        cmd.Parameters.Add(movil_ParametroLocal)
        ' cee and extranjero are independent Bits; both True is passed without a check.
        Dim cee_ParametroLocal As New SqlParameter("@cee", SqlDbType.Bit)
        cee_ParametroLocal.Value = cee
        cmd.Parameters.Add(cee_ParametroLocal)
        Dim extranjero_ParametroLocal As New SqlParameter("@extranjero", SqlDbType.Bit)
        extranjero_ParametroLocal.Value = extranjero
        cmd.Parameters.Add(extranjero_ParametroLocal)
        ' Tarifa goes as Int under the name @TARIFA; as with the ids, 0 is sent as 0 and not as
        ' NULL.
        Dim Tarifa_ParametroLocal As New SqlParameter("@TARIFA", SqlDbType.Int)
        Tarifa_ParametroLocal.Value = Tarifa
        cmd.Parameters.Add(Tarifa_ParametroLocal)
        ' numerofactura, like idcliente, is an Integer widened to Decimal with scale 0, so 1045
        ' goes as 1045 with no fractional part.
        Dim numerofactura_ParametroLocal As New SqlParameter("@numerofactura", SqlDbType.Decimal)
        numerofactura_ParametroLocal.Value = numerofactura
        cmd.Parameters.Add(numerofactura_ParametroLocal)

        ' As in NuevoBanco, this parameter is filled because of its ReturnValue direction; its
        ' name only serves as the key for reading it back.
        Dim Return_Valor As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Return_Valor.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(Return_Valor)


        Try
            cmd.ExecuteNonQuery()
            ' The RETURN value is read only after execution, and it passes through a Short, so it
            ' must fit in the range -32768 to 32767 or an OverflowException is raised. A procedure
            ' that ends without an explicit RETURN yields 0.
            Salida = cmd.Parameters("@RETURN_VALUE").Value
        Finally
            ' Cleanup runs on success and on failure; a SqlException raised by the procedure then
            ' reaches the caller without any message box.
            cmd.Dispose()
            nCon.Close()
            nCon.Dispose()
        End Try
        ' The Short value widens to the Integer result, so a return of 120 reaches the caller as
        ' 120.
        NuevoCliente = Salida

    End Function

#End Region

End Class
End Namespace
