' Each function in this part of Modifica opens its own SqlConnection from the connection string it
' receives, runs one stored procedure with typed parameters, and closes the connection in a
' Finally block. ActualizaCliente sends a complete client record in one call and returns the
' procedure's return code. ActualizaCabeceraSerieNumeroPedido and ActualizaLineasSerieNumeroPedido
' take the same six values and send them to two different procedures, one ending in C and one in
' L. Both return 0 whatever happens. No state is shared between the functions, and no call order
' is enforced here. A caller that wants both procedures run must call both.
Imports System
Imports System.Data
Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' Sends every field of one client, keyed by idcliente, to dbo.gestion_ActualizaCliente and
    ''' returns the integer the procedure gives in its RETURN statement. All arguments are passed by
    ''' value, and every one is sent each time, so the caller must supply the full current record,
    ''' not just the changed fields. Nothing is validated on the client side. Ranges, lengths and
    ''' relations between fields are left to the procedure and to the SqlParameter type conversions
    ''' applied at execution.
    ''' </summary>
    Public Function ActualizaCliente(ByVal CadenaConexion As String, ByVal idcliente As Integer, ByVal nombrefiscal As String, ByVal nombrecomercial As String, ByVal cif As String, ByVal fechaalta As Date, ByVal observaciones As String, ByVal idtipocliente As Integer, ByVal idformadepago As Integer, ByVal cuentacontable As String, ByVal recargo As String, ByVal catalogo As String, ByVal muestras As Boolean, ByVal apoyos As Boolean, ByVal maquetas As Boolean, ByVal expositores As Boolean, ByVal pedidominimo As Boolean, ByVal pedminimo As Double, ByVal bloquear As Boolean, ByVal idtransportista As Integer, ByVal tipofactura As Integer, ByVal portes As Integer, ByVal dtohabitual As Double, ByVal dtopp As Double, ByVal facturara As Decimal, ByVal mesvacaciones As Integer, ByVal recargovacaciones As Double, ByVal riesgoconcedido As Double, ByVal riesgodispuesto As Double, ByVal riesgoactual As Double, ByVal modoretencion As Integer, ByVal irpf As Boolean, ByVal clavemailing As Integer, ByVal dia1 As Integer, ByVal dia2 As Integer, ByVal dia3 As Integer, ByVal pendientefacturar As Double, ByVal albaranfactura As Integer, ByVal idzona As Integer, ByVal idruta As Integer, ByVal idagente As Integer, ByVal idagente2 As Integer, ByVal comision As Double, ByVal comision2 As Double, ByVal recargofinanciero As Double, ByVal puntoverde As Integer, ByVal iva As Integer, ByVal polizacredito As String, ByVal impoliza As Double, ByVal motivobloqueo As String, ByVal fnacimiento As Date, ByVal sexo As Integer, ByVal nifconyuge As String, ByVal nombreconyuge As String, ByVal lugarnaci As String, ByVal profesion As String, ByVal fcaducidad As Date, ByVal tipocarnet As String, ByVal lugar As String, ByVal direccion As String, ByVal cpostal As String, ByVal poblacion As String, ByVal provincia As String, ByVal pais As String, ByVal numero As String, ByVal escalera As String, ByVal piso As String, ByVal puerta As String, ByVal departamento As String, ByVal contacto As String, ByVal telefono As String, ByVal fax As String, ByVal email As String, ByVal extension As String, ByVal titulolicencia As String, ByVal agenciacomisiones As Integer, ByVal paginaweb As String, ByVal seriefactura As String, ByVal banco As String, ByVal bancoccc As String, ByVal bancodireccion As String, ByVal bancopoblacion As String, ByVal bancoprovincia As String, ByVal bancopais As String, ByVal bancotelefono As String, ByVal bancofax As String, ByVal bancocontacto As String, ByVal bancoobs As String, ByVal idtipodto As Integer, ByVal direccionF As String, ByVal poblacionF As String, ByVal provinciaF As String, ByVal cpostalF As String, ByVal telefonoF As String, ByVal contactoF As String, ByVal departamentoF As String, ByVal faxF As String, ByVal telefono2 As String, ByVal telefono3 As String, ByVal telefono4 As String, ByVal telefono5 As String, ByVal telefono6 As String, ByVal movil As String, ByVal cee As Boolean, ByVal extranjero As Boolean, ByVal Tarifa As Integer, ByVal numerofactura As Integer) As Integer
        ' A new connection object is built on every call. SqlClient's default pooling reuses the
        ' physical connection when the same connection string is passed again, so repeated calls
        ' stay cheap.
        Dim conConexion As New SqlConnection(CadenaConexion)
        Dim comComandoSQL As SqlCommand
        Dim paramParameter, param, param2, param3, param4 As SqlParameter
        ' Holds the procedure's return code. If ExecuteNonQuery throws, the exception leaves the
        ' function before this is assigned, so callers never receive a partial result.
        Dim VALOR_RETORNO As Integer
        Dim paramParameter2, paramParameter3, paramParameter4, paramParameter5, paramParameter6, paramParameter7, paramParameter8, paramParameter9 As SqlParameter
        Dim paramParameter10, paramParameter11, paramParameter12, paramParameter13, paramParameter14, paramParameter15, paramParameter16, paramParameter17 As SqlParameter
        Dim paramParameter18, paramParameter19, paramParameter20, paramParameter21, paramParameter22, paramParameter23, paramParameter24, paramParameter25 As SqlParameter
        Dim paramParameter26, paramParameter27, paramParameter28, paramParameter29, paramParameter30, paramParameter31, paramParameter32, paramParameter33 As SqlParameter
        Dim paramParameter34, paramParameter35, paramParameter36, paramParameter37, paramParameter38, paramParameter39, paramParameter40, paramParameter41 As SqlParameter
        Dim paramParameter42, paramParameter43, paramParameter44, paramParameter45, paramParameter46, paramParameter47, paramParameter48, paramParameter49 As SqlParameter
        Dim paramParameter50, paramParameter51, paramParameter52, paramParameter53, paramParameter54, paramParameter55, paramParameter56, paramParameter57 As SqlParameter
        Dim paramParameter58, paramParameter59, paramParameter60, paramParameter61, paramParameter62, paramParameter63, paramParameter64, paramParameter65 As SqlParameter
        Dim paramParameter66, paramParameter67, paramParameter68, paramParameter69, paramParameter70, paramParameter71, paramParameter72, paramParameter73 As SqlParameter
        Dim paramParameter74, paramParameter75, paramParameter76, paramParameter77, paramParameter78, paramParameter79, paramParameter80 As SqlParameter
        Dim paramParameter81, paramParameter82, paramParameter83, paramParameter84, paramParameter85, paramParameter86, paramParameter87, paramParameter88 As SqlParameter
        Dim paramParameter89, paramParameter90, paramParameter91, paramParameter92, paramParameter93, paramParameter94, paramParameter95, paramParameter96 As SqlParameter
        Dim paramParameter97, paramParameter98, paramParameter99, paramParameter100, paramParameter101, paramParameter102, paramParameter103, paramParameter104 As SqlParameter
        Dim paramParameter105, paramParameter106, paramParameter107, paramParameter108 As SqlParameter
        Dim paramParameter109, paramParameter110, paramParameter111, paramParameter112, paramParameter113 As SqlParameter
        Dim paramParameter114, paramParameter115, paramParameter116, paramParameter117, paramParameter118, paramParameter119, paramParameter120 As SqlParameter
        Dim paramParameter121, paramParameter122, paramParameter123, paramParameter124, paramParameter125, paramParameter126, paramParameter127 As SqlParameter
        Dim paramParameter128, paramParameter129, paramParameter130, paramParameter131, paramParameter132, paramParameter133, paramParameter134 As SqlParameter
        Dim paramParameter135, paramParameter136, paramParameter137, paramParameter138, paramParameter139, paramParameter140, paramParameter141 As SqlParameter
        Dim paramParameter142 As SqlParameter
        ' Only a SqlException raised by Open is caught and shown to the user. Any other exception
        ' propagates to the caller. After the message, the SqlException is passed on as well.
        Try
            ' A freshly constructed connection is always Closed, so this test is always true here
            ' and Open runs on every call.
            If conConexion.State <> ConnectionState.Open Then
                conConexion.Open()
            End If
        Catch objError As SqlException
            ' The message box appears before the exception reaches the caller, so a caller that
            ' also reports errors shows the same text twice.
            MessageBox.Show(objError.Message)
            Throw
        End Try

        ' With CommandType.StoredProcedure, SqlClient sends the parameters by name. The order of
        ' the Add calls below therefore does not matter, but each name string must match the
        ' procedure's declaration exactly.
        comComandoSQL = New SqlCommand
        comComandoSQL.Connection = conConexion
        comComandoSQL.CommandText = "dbo.gestion_ActualizaCliente"
        comComandoSQL.CommandType = CommandType.StoredProcedure

        ' The Integer argument is sent as a SQL decimal, so an idcliente of 1057 arrives as the
        ' decimal 1057 with no fractional part.
        paramParameter = New SqlParameter("@idcliente", SqlDbType.Decimal)
        paramParameter.Value = idcliente
        comComandoSQL.Parameters.Add(paramParameter)

        ' No Size is set on Char parameters, so SqlClient takes the size from the length of the
        ' string given. A Nothing string leaves Value as null rather than DBNull.Value, which
        ' SqlClient treats as not supplying the parameter. The procedure then falls back to its
        ' default or fails.
        paramParameter11 = New SqlParameter("@nombrefiscal", SqlDbType.Char)
        paramParameter11.Value = nombrefiscal
        comComandoSQL.Parameters.Add(paramParameter11)

        paramParameter16 = New SqlParameter("@nombrecomercial", SqlDbType.Char)
        paramParameter16.Value = nombrecomercial
        comComandoSQL.Parameters.Add(paramParameter16)

        paramParameter23 = New SqlParameter("@cif", SqlDbType.Char)
        paramParameter23.Value = cif
        comComandoSQL.Parameters.Add(paramParameter23)

        ' SQL datetime cannot hold dates before its minimum year, so a Date left at its default
        ' value makes the call fail when ExecuteNonQuery converts it.
        paramParameter28 = New SqlParameter("@fechaalta", SqlDbType.DateTime)
        paramParameter28.Value = fechaalta
        comComandoSQL.Parameters.Add(paramParameter28)

        paramParameter36 = New SqlParameter("@observaciones", SqlDbType.Char)
        paramParameter36.Value = observaciones
        comComandoSQL.Parameters.Add(paramParameter36)

        paramParameter46 = New SqlParameter("@idtipocliente", SqlDbType.Int)
        paramParameter46.Value = idtipocliente
        comComandoSQL.Parameters.Add(paramParameter46)

        paramParameter53 = New SqlParameter("@idformadepago", SqlDbType.Int)
        paramParameter53.Value = idformadepago
        comComandoSQL.Parameters.Add(paramParameter53)

        paramParameter65 = New SqlParameter("@cuentacontable", SqlDbType.Char)
        paramParameter65.Value = cuentacontable
        comComandoSQL.Parameters.Add(paramParameter65)

        param = New SqlParameter("@recargo", SqlDbType.Bit)
        param.Value = recargo
        comComandoSQL.Parameters.Add(param)

        paramParameter15 = New SqlParameter("@catalogo", SqlDbType.Bit)
        paramParameter15.Value = catalogo
        comComandoSQL.Parameters.Add(paramParameter15)

        ' Booleans map directly onto bit: True is sent as 1 and False as 0.
        paramParameter18 = New SqlParameter("@muestras", SqlDbType.Bit)
        paramParameter18.Value = muestras
        comComandoSQL.Parameters.Add(paramParameter18)

        paramParameter20 = New SqlParameter("@apoyos", SqlDbType.Bit)
        paramParameter20.Value = apoyos
        comComandoSQL.Parameters.Add(paramParameter20)

        paramParameter22 = New SqlParameter("@maquetas", SqlDbType.Bit)
        paramParameter22.Value = maquetas
        comComandoSQL.Parameters.Add(paramParameter22)

        paramParameter24 = New SqlParameter("@expositores", SqlDbType.Bit)
        paramParameter24.Value = expositores
        comComandoSQL.Parameters.Add(paramParameter24)

        paramParameter26 = New SqlParameter("@pedidominimo", SqlDbType.Bit)
        paramParameter26.Value = pedidominimo
        comComandoSQL.Parameters.Add(paramParameter26)

        ' The Double is converted to money, which keeps four decimal places, so 150.5 arrives as
        ' 150.5000.
        paramParameter35 = New SqlParameter("@pedminimo", SqlDbType.Money)
        paramParameter35.Value = pedminimo
        comComandoSQL.Parameters.Add(paramParameter35)

        paramParameter37 = New SqlParameter("@bloquear", SqlDbType.Bit)
        paramParameter37.Value = bloquear
        comComandoSQL.Parameters.Add(paramParameter37)

        paramParameter14 = New SqlParameter("@idtransportista", SqlDbType.Int)
        paramParameter14.Value = idtransportista
        comComandoSQL.Parameters.Add(paramParameter14)

        paramParameter39 = New SqlParameter("@tipofactura", SqlDbType.Int)
        paramParameter39.Value = tipofactura
        comComandoSQL.Parameters.Add(paramParameter39)

        paramParameter41 = New SqlParameter("@portes", SqlDbType.Int)
        paramParameter41.Value = portes
        comComandoSQL.Parameters.Add(paramParameter41)

        ' Float carries the Double unchanged as an eight-byte floating value, so a discount of
        ' 12.5 arrives as exactly 12.5.
        paramParameter42 = New SqlParameter("@dtohabitual", SqlDbType.Float)
        paramParameter42.Value = dtohabitual
        comComandoSQL.Parameters.Add(paramParameter42)

        paramParameter43 = New SqlParameter("@dtopp", SqlDbType.Float)
        paramParameter43.Value = dtopp
        comComandoSQL.Parameters.Add(paramParameter43)

        ' A Decimal argument goes to a decimal parameter without conversion. Precision and scale
        ' are taken from the value itself, because none are set here.
        paramParameter44 = New SqlParameter("@facturara", SqlDbType.Decimal)
        paramParameter44.Value = facturara
        comComandoSQL.Parameters.Add(paramParameter44)

        paramParameter45 = New SqlParameter("@mesvacaciones", SqlDbType.Int)
        paramParameter45.Value = mesvacaciones
        comComandoSQL.Parameters.Add(paramParameter45)

        paramParameter47 = New SqlParameter("@recargovacaciones", SqlDbType.Float)
        paramParameter47.Value = recargovacaciones
        comComandoSQL.Parameters.Add(paramParameter47)

        ' This and the next two risk amounts are sent independently. No relation between them is
        ' checked here, so each value reaches the procedure exactly as the caller computed it.
        paramParameter48 = New SqlParameter("@riesgoconcedido", SqlDbType.Money)
        paramParameter48.Value = riesgoconcedido
        comComandoSQL.Parameters.Add(paramParameter48)

        paramParameter49 = New SqlParameter("@riesgodispuesto", SqlDbType.Money)
        paramParameter49.Value = riesgodispuesto
        comComandoSQL.Parameters.Add(paramParameter49)

        paramParameter50 = New SqlParameter("@riesgoactual", SqlDbType.Money)
        paramParameter50.Value = riesgoactual
        comComandoSQL.Parameters.Add(paramParameter50)

        paramParameter51 = New SqlParameter("@modoretencion", SqlDbType.Int)
        paramParameter51.Value = modoretencion
        comComandoSQL.Parameters.Add(paramParameter51)

        paramParameter57 = New SqlParameter("@irpf", SqlDbType.Bit)
        paramParameter57.Value = irpf
        comComandoSQL.Parameters.Add(paramParameter57)

        paramParameter58 = New SqlParameter("@clavemailing", SqlDbType.Int)
        paramParameter58.Value = clavemailing
        comComandoSQL.Parameters.Add(paramParameter58)

        ' These three day values are sent as plain integers with no range check here, so 0 or 31
        ' pass through the same way.
        paramParameter59 = New SqlParameter("@dia1", SqlDbType.Int)
        paramParameter59.Value = dia1
        comComandoSQL.Parameters.Add(paramParameter59)

        paramParameter60 = New SqlParameter("@dia2", SqlDbType.Int)
        paramParameter60.Value = dia2
        comComandoSQL.Parameters.Add(paramParameter60)

        paramParameter61 = New SqlParameter("@dia3", SqlDbType.Int)
        paramParameter61.Value = dia3
        comComandoSQL.Parameters.Add(paramParameter61)

        paramParameter62 = New SqlParameter("@pendientefacturar", SqlDbType.Money)
        paramParameter62.Value = pendientefacturar
        comComandoSQL.Parameters.Add(paramParameter62)

        paramParameter63 = New SqlParameter("@albaranfactura", SqlDbType.Int)
        paramParameter63.Value = albaranfactura
        comComandoSQL.Parameters.Add(paramParameter63)

        paramParameter66 = New SqlParameter("@idzona", SqlDbType.Int)
        paramParameter66.Value = idzona
        comComandoSQL.Parameters.Add(paramParameter66)

        paramParameter67 = New SqlParameter("@idruta", SqlDbType.Int)
        paramParameter67.Value = idruta
        comComandoSQL.Parameters.Add(paramParameter67)

        paramParameter68 = New SqlParameter("@idagente", SqlDbType.Int)
        paramParameter68.Value = idagente
        comComandoSQL.Parameters.Add(paramParameter68)

        paramParameter69 = New SqlParameter("@idagente2", SqlDbType.Int)
        paramParameter69.Value = idagente2
        comComandoSQL.Parameters.Add(paramParameter69)

        paramParameter70 = New SqlParameter("@comision", SqlDbType.Float)
        paramParameter70.Value = comision
        comComandoSQL.Parameters.Add(paramParameter70)

        paramParameter71 = New SqlParameter("@comision2", SqlDbType.Float)
        paramParameter71.Value = comision2
        comComandoSQL.Parameters.Add(paramParameter71)

        paramParameter72 = New SqlParameter("@recargofinanciero", SqlDbType.Float)
        paramParameter72.Value = recargofinanciero
        comComandoSQL.Parameters.Add(paramParameter72)

        paramParameter73 = New SqlParameter("@puntoverde", SqlDbType.Bit)
        paramParameter73.Value = puntoverde
        comComandoSQL.Parameters.Add(paramParameter73)

        paramParameter74 = New SqlParameter("@iva", SqlDbType.Int)
        paramParameter74.Value = iva
        comComandoSQL.Parameters.Add(paramParameter74)

        paramParameter75 = New SqlParameter("@polizacredito", SqlDbType.Char)
        paramParameter75.Value = polizacredito
        comComandoSQL.Parameters.Add(paramParameter75)

        paramParameter76 = New SqlParameter("@impoliza", SqlDbType.Money)
        paramParameter76.Value = impoliza
        comComandoSQL.Parameters.Add(paramParameter76)

        paramParameter77 = New SqlParameter("@motivobloqueo", SqlDbType.Char)
        paramParameter77.Value = motivobloqueo
        comComandoSQL.Parameters.Add(paramParameter77)

        ' The datetime range rule described at @fechaalta applies here and at @fcaducidad too. A
        ' default Date in either field causes the whole update to fail, not just that field.
        paramParameter78 = New SqlParameter("@fnacimiento", SqlDbType.DateTime)
        paramParameter78.Value = fnacimiento
        comComandoSQL.Parameters.Add(paramParameter78)

        paramParameter80 = New SqlParameter("@sexo", SqlDbType.Int)
        paramParameter80.Value = sexo
        comComandoSQL.Parameters.Add(paramParameter80)

        paramParameter81 = New SqlParameter("@nifconyuge", SqlDbType.Char)
        paramParameter81.Value = nifconyuge
        comComandoSQL.Parameters.Add(paramParameter81)

        paramParameter82 = New SqlParameter("@nombreconyuge", SqlDbType.Char)
        paramParameter82.Value = nombreconyuge
        comComandoSQL.Parameters.Add(paramParameter82)

        paramParameter83 = New SqlParameter("@lugarnaci", SqlDbType.Char)
        paramParameter83.Value = lugarnaci
        comComandoSQL.Parameters.Add(paramParameter83)

        paramParameter84 = New SqlParameter("@profesion", SqlDbType.Char)
        paramParameter84.Value = profesion
        comComandoSQL.Parameters.Add(paramParameter84)

        paramParameter85 = New SqlParameter("@fcaducidad", SqlDbType.DateTime)
        paramParameter85.Value = fcaducidad
        comComandoSQL.Parameters.Add(paramParameter85)

        ' The procedure parameter is named @tiposcarnet while the argument is tipocarnet. Because
        ' parameters are bound by name, this string must follow the procedure's declaration, not
        ' the argument name.
        paramParameter86 = New SqlParameter("@tiposcarnet", SqlDbType.Char)
        paramParameter86.Value = tipocarnet
        comComandoSQL.Parameters.Add(paramParameter86)

        paramParameter87 = New SqlParameter("@lugar", SqlDbType.Char)
        paramParameter87.Value = lugar
        comComandoSQL.Parameters.Add(paramParameter87)

        paramParameter88 = New SqlParameter("@direccion", SqlDbType.Char)
        paramParameter88.Value = direccion
        comComandoSQL.Parameters.Add(paramParameter88)

        paramParameter89 = New SqlParameter("@cpostal", SqlDbType.Char)
        paramParameter89.Value = cpostal
        comComandoSQL.Parameters.Add(paramParameter89)

        paramParameter91 = New SqlParameter("@poblacion", SqlDbType.Char)
        paramParameter91.Value = poblacion
        comComandoSQL.Parameters.Add(paramParameter91)

        paramParameter92 = New SqlParameter("@provincia", SqlDbType.Char)
        paramParameter92.Value = provincia
        comComandoSQL.Parameters.Add(paramParameter92)

        paramParameter93 = New SqlParameter("@pais", SqlDbType.Char)
        paramParameter93.Value = pais
        comComandoSQL.Parameters.Add(paramParameter93)

        paramParameter94 = New SqlParameter("@numero", SqlDbType.Char)
        paramParameter94.Value = numero
        comComandoSQL.Parameters.Add(paramParameter94)

        paramParameter95 = New SqlParameter("@escalera", SqlDbType.Char)
        paramParameter95.Value = escalera
        comComandoSQL.Parameters.Add(paramParameter95)

        paramParameter96 = New SqlParameter("@piso", SqlDbType.Char)
        paramParameter96.Value = piso
        comComandoSQL.Parameters.Add(paramParameter96)

        paramParameter97 = New SqlParameter("@puerta", SqlDbType.Char)
        paramParameter97.Value = puerta
        comComandoSQL.Parameters.Add(paramParameter97)

        paramParameter98 = New SqlParameter("@departamento", SqlDbType.Char)
        paramParameter98.Value = departamento
        comComandoSQL.Parameters.Add(paramParameter98)

        paramParameter99 = New SqlParameter("@contacto", SqlDbType.Char)
        paramParameter99.Value = contacto
        comComandoSQL.Parameters.Add(paramParameter99)

        paramParameter100 = New SqlParameter("@telefono", SqlDbType.Char)
        paramParameter100.Value = telefono
        comComandoSQL.Parameters.Add(paramParameter100)

        paramParameter102 = New SqlParameter("@fax", SqlDbType.Char)
        paramParameter102.Value = fax
        comComandoSQL.Parameters.Add(paramParameter102)

        paramParameter103 = New SqlParameter("@email", SqlDbType.Char)
        paramParameter103.Value = email
        comComandoSQL.Parameters.Add(paramParameter103)

        paramParameter104 = New SqlParameter("@extension", SqlDbType.Char)
        paramParameter104.Value = extension
        comComandoSQL.Parameters.Add(paramParameter104)

        paramParameter105 = New SqlParameter("@titulolicencia", SqlDbType.Char)
        paramParameter105.Value = titulolicencia
        comComandoSQL.Parameters.Add(paramParameter105)

        ' As with @idcliente, an Integer is sent as a decimal, so 3 arrives as the decimal 3.
        paramParameter106 = New SqlParameter("@agenciacomisiones", SqlDbType.Decimal)
        paramParameter106.Value = agenciacomisiones
        comComandoSQL.Parameters.Add(paramParameter106)

        paramParameter107 = New SqlParameter("@paginaweb", SqlDbType.Char)
        paramParameter107.Value = paginaweb
        comComandoSQL.Parameters.Add(paramParameter107)

        paramParameter108 = New SqlParameter("@seriefactura", SqlDbType.Char)
        paramParameter108.Value = seriefactura
        comComandoSQL.Parameters.Add(paramParameter108)

        paramParameter109 = New SqlParameter("@banco", SqlDbType.Char)
        paramParameter109.Value = banco
        comComandoSQL.Parameters.Add(paramParameter109)

        paramParameter110 = New SqlParameter("@bancoccc", SqlDbType.Char)
        paramParameter110.Value = bancoccc
        comComandoSQL.Parameters.Add(paramParameter110)

        paramParameter111 = New SqlParameter("@bancodireccion", SqlDbType.Char)
        paramParameter111.Value = bancodireccion
        comComandoSQL.Parameters.Add(paramParameter111)

        paramParameter112 = New SqlParameter("@bancopoblacion", SqlDbType.Char)
        paramParameter112.Value = bancopoblacion
        comComandoSQL.Parameters.Add(paramParameter112)

        paramParameter113 = New SqlParameter("@bancoprovincia", SqlDbType.Char)
        paramParameter113.Value = bancoprovincia
        comComandoSQL.Parameters.Add(paramParameter113)

        paramParameter114 = New SqlParameter("@bancopais", SqlDbType.Char)
        paramParameter114.Value = bancopais
        comComandoSQL.Parameters.Add(paramParameter114)

        paramParameter115 = New SqlParameter("@bancotelefono", SqlDbType.Char)
        paramParameter115.Value = bancotelefono
        comComandoSQL.Parameters.Add(paramParameter115)

        paramParameter116 = New SqlParameter("@bancofax", SqlDbType.Char)
        paramParameter116.Value = bancofax
        comComandoSQL.Parameters.Add(paramParameter116)

        paramParameter117 = New SqlParameter("@bancocontacto", SqlDbType.Char)
        paramParameter117.Value = bancocontacto
        comComandoSQL.Parameters.Add(paramParameter117)

        paramParameter118 = New SqlParameter("@bancoobs", SqlDbType.Char)
        paramParameter118.Value = bancoobs
        comComandoSQL.Parameters.Add(paramParameter118)

        paramParameter119 = New SqlParameter("@idtipodto", SqlDbType.Int)
        paramParameter119.Value = idtipodto
        comComandoSQL.Parameters.Add(paramParameter119)

        ' From here through @movil, the strings are sent as NVarChar (Unicode). The Char
        ' parameters above are sent as non-Unicode text, so characters outside the server's code
        ' page survive only in these.
        paramParameter120 = New SqlParameter("@direccionF", SqlDbType.NVarChar)
        paramParameter120.Value = direccionF
        comComandoSQL.Parameters.Add(paramParameter120)

        paramParameter121 = New SqlParameter("@poblacionF", SqlDbType.NVarChar)
        paramParameter121.Value = poblacionF
        comComandoSQL.Parameters.Add(paramParameter121)

        paramParameter122 = New SqlParameter("@provinciaF", SqlDbType.NVarChar)
        paramParameter122.Value = provinciaF
        comComandoSQL.Parameters.Add(paramParameter122)

        paramParameter123 = New SqlParameter("@cpostalF", SqlDbType.NVarChar)
        paramParameter123.Value = cpostalF
        comComandoSQL.Parameters.Add(paramParameter123)

        paramParameter124 = New SqlParameter("@telefonoF", SqlDbType.NVarChar)
        paramParameter124.Value = telefonoF
        comComandoSQL.Parameters.Add(paramParameter124)

        paramParameter125 = New SqlParameter("@contactoF", SqlDbType.NVarChar)
        paramParameter125.Value = contactoF
        comComandoSQL.Parameters.Add(paramParameter125)

        paramParameter126 = New SqlParameter("@departamentoF", SqlDbType.NVarChar)
        paramParameter126.Value = departamentoF
        comComandoSQL.Parameters.Add(paramParameter126)

        paramParameter127 = New SqlParameter("@faxF", SqlDbType.NVarChar)
        paramParameter127.Value = faxF
        comComandoSQL.Parameters.Add(paramParameter127)

        paramParameter128 = New SqlParameter("@telefono2", SqlDbType.NVarChar)
        paramParameter128.Value = telefono2
        comComandoSQL.Parameters.Add(paramParameter128)

        paramParameter129 = New SqlParameter("@telefono3", SqlDbType.NVarChar)
        paramParameter129.Value = telefono3
        comComandoSQL.Parameters.Add(paramParameter129)

        paramParameter130 = New SqlParameter("@telefono4", SqlDbType.NVarChar)
        paramParameter130.Value = telefono4
        comComandoSQL.Parameters.Add(paramParameter130)

        paramParameter131 = New SqlParameter("@telefono5", SqlDbType.NVarChar)
        paramParameter131.Value = telefono5
        comComandoSQL.Parameters.Add(paramParameter131)

        paramParameter132 = New SqlParameter("@telefono6", SqlDbType.NVarChar)
        paramParameter132.Value = telefono6
        comComandoSQL.Parameters.Add(paramParameter132)

        paramParameter133 = New SqlParameter("@movil", SqlDbType.NVarChar)
        paramParameter133.Value = movil
        comComandoSQL.Parameters.Add(paramParameter133)

        ' @cee and @extranjero are separate bits and neither depends on the other here, so any
        ' combination, including both True, is passed on as given.
        param2 = New SqlParameter("@cee", SqlDbType.Bit)
        param2.Value = cee
        comComandoSQL.Parameters.Add(param2)

        param3 = New SqlParameter("@extranjero", SqlDbType.Bit)
        param3.Value = extranjero
        comComandoSQL.Parameters.Add(param3)

        param4 = New SqlParameter("@TARIFA", SqlDbType.Int)
        param4.Value = Tarifa
        comComandoSQL.Parameters.Add(param4)

        ' The Integer invoice number is sent as a decimal, so 2045 arrives as 2045.
        paramParameter13 = New SqlParameter("@numerofactura", SqlDbType.Decimal)
        paramParameter13.Value = numerofactura
        comComandoSQL.Parameters.Add(paramParameter13)

        ' The variable is reused, but the @idcliente parameter created earlier is already in the
        ' collection and is not affected. With Direction ReturnValue, the name only serves to look
        ' the value up afterwards.
        paramParameter = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramParameter.Direction = ParameterDirection.ReturnValue
        comComandoSQL.Parameters.Add(paramParameter)

        Try
            ' The affected-row count from ExecuteNonQuery is discarded, so only the return code
            ' reports the outcome. An update that matches no row is indistinguishable from a
            ' successful one unless the procedure signals it.
            comComandoSQL.ExecuteNonQuery()

            ' Return values are filled in only after the procedure finishes, which is why this
            ' read follows ExecuteNonQuery. A procedure with no explicit RETURN gives 0.
            VALOR_RETORNO = CShort(comComandoSQL.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' Closing in Finally returns the connection to the pool even when the procedure raises
            ' an error. The error itself still propagates to the caller.
            conConexion.Close()
        End Try

        ' The meaning of each code is defined by the procedure. This function passes it through
        ' without interpreting it.
        Return VALOR_RETORNO

    End Function


    ''' <summary>
    ''' Sends the current Ejercicio, Centro, Serie and Numero together with NuevaSerie and
    ''' NuevoNumero to dbo.gestion_ActualizaSerieNumeroPedidoC. Unlike ActualizaCliente, it declares
    ''' no return-value parameter, so the procedure's RETURN code is never read.
    ''' </summary>
    Public Function ActualizaCabeceraSerieNumeroPedido(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal NuevaSerie As String, ByVal NuevoNumero As Integer) As Integer
        ' Like ActualizaCliente, this uses its own connection. Running it together with the L
        ' procedure therefore gives two independent executions, and no transaction here ties them
        ' together.
        Dim conConexion As New SqlConnection(CadenaConexion)
        Dim comComandoSQL As SqlCommand
        Dim paramParameter, paramParameter2, paramParameter3, paramParameter4, paramParameter5, paramParameter6 As SqlParameter
        ' As in ActualizaCliente, only a SqlException from Open is caught and shown, and it is
        ' then passed on to the caller.
        Try
            ' The new connection is always Closed at this point, so Open always runs.
            If conConexion.State <> ConnectionState.Open Then
                conConexion.Open()
            End If
        Catch objError As SqlException
            ' The error is shown here and then rethrown, so the caller receives it as well.
            MessageBox.Show(objError.Message)
            Throw
        End Try

        comComandoSQL = New SqlCommand
        comComandoSQL.Connection = conConexion
        ' The L function below calls a separate procedure with identical parameters, and nothing
        ' in this function runs that one.
        comComandoSQL.CommandText = "dbo.gestion_ActualizaSerieNumeroPedidoC"
        comComandoSQL.CommandType = CommandType.StoredProcedure

        ' Int parameters map directly from the Integer arguments, so an Ejercicio of 2 arrives as
        ' 2.
        paramParameter = New SqlParameter("@Ejercicio", SqlDbType.Int)
        paramParameter.Value = Ejercicio
        comComandoSQL.Parameters.Add(paramParameter)

        paramParameter2 = New SqlParameter("@Centro", SqlDbType.Int)
        paramParameter2.Value = Centro
        comComandoSQL.Parameters.Add(paramParameter2)

        ' No Size is set, so the length of the Serie string decides the parameter size. A Nothing
        ' value means the parameter is not supplied, as described for ActualizaCliente.
        paramParameter3 = New SqlParameter("@Serie", SqlDbType.Char)
        paramParameter3.Value = Serie
        comComandoSQL.Parameters.Add(paramParameter3)

        ' Numero is an Integer sent as a decimal, so 3150 arrives as the decimal 3150.
        paramParameter4 = New SqlParameter("@Numero", SqlDbType.Decimal)
        paramParameter4.Value = Numero
        comComandoSQL.Parameters.Add(paramParameter4)

        ' The new values are sent even when they equal the current ones. Nothing here skips the
        ' call when Serie matches NuevaSerie and Numero matches NuevoNumero.
        paramParameter5 = New SqlParameter("@NuevaSerie", SqlDbType.Char)
        paramParameter5.Value = NuevaSerie
        comComandoSQL.Parameters.Add(paramParameter5)

        paramParameter6 = New SqlParameter("@NuevoNumero", SqlDbType.Decimal)
        paramParameter6.Value = NuevoNumero
        comComandoSQL.Parameters.Add(paramParameter6)

        Try
            ' The affected-row count is discarded, so a call that matches no rows looks the same
            ' to the caller as one that changes many.
            comComandoSQL.ExecuteNonQuery()
        Finally
            ' The connection is closed whether or not the procedure succeeded, and any exception
            ' from ExecuteNonQuery continues to the caller after this.
            conConexion.Close()
        End Try

        ' Always returns 0 regardless of outcome. Failures reach the caller only as exceptions
        ' raised by Open or ExecuteNonQuery.
        Return 0

    End Function

    ''' <summary>
    ''' Takes the same six arguments as ActualizaCabeceraSerieNumeroPedido but calls
    ''' dbo.gestion_ActualizaSerieNumeroPedidoL. Because each function opens and closes its own
    ''' connection, a failure here leaves any changes already made by the C procedure in place.
    ''' </summary>
    Public Function ActualizaLineasSerieNumeroPedido(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal NuevaSerie As String, ByVal NuevoNumero As Integer) As Integer
        Dim conConexion As New SqlConnection(CadenaConexion)
        Dim comComandoSQL As SqlCommand
        Dim paramParameter, paramParameter2, paramParameter3, paramParameter4, paramParameter5, paramParameter6 As SqlParameter
        ' Only a SqlException from Open is caught, shown and rethrown. Other exceptions reach the
        ' caller.
        Try
            ' Always true for the new connection, so Open is attempted on every call.
            If conConexion.State <> ConnectionState.Open Then
                conConexion.Open()
            End If
        Catch objError As SqlException
            MessageBox.Show(objError.Message)
            Throw
        End Try

        comComandoSQL = New SqlCommand
        comComandoSQL.Connection = conConexion
        ' Only the procedure name differs from the C function. Every parameter below is built the
        ' same way.
        comComandoSQL.CommandText = "dbo.gestion_ActualizaSerieNumeroPedidoL"
        comComandoSQL.CommandType = CommandType.StoredProcedure

        ' Ejercicio and Centro go as Int, matching the Integer arguments directly.
        paramParameter = New SqlParameter("@Ejercicio", SqlDbType.Int)
        paramParameter.Value = Ejercicio
        comComandoSQL.Parameters.Add(paramParameter)

        paramParameter2 = New SqlParameter("@Centro", SqlDbType.Int)
        paramParameter2.Value = Centro
        comComandoSQL.Parameters.Add(paramParameter2)

        ' The Char size follows the string's length, exactly as in the C function.
        paramParameter3 = New SqlParameter("@Serie", SqlDbType.Char)
        paramParameter3.Value = Serie
        comComandoSQL.Parameters.Add(paramParameter3)

        ' As in the C function, the Integer is sent as a decimal.
        paramParameter4 = New SqlParameter("@Numero", SqlDbType.Decimal)
        paramParameter4.Value = Numero
        comComandoSQL.Parameters.Add(paramParameter4)

        paramParameter5 = New SqlParameter("@NuevaSerie", SqlDbType.Char)
        paramParameter5.Value = NuevaSerie
        comComandoSQL.Parameters.Add(paramParameter5)

        ' NuevoNumero is also an Integer sent as a decimal, so 3151 arrives as 3151.
        paramParameter6 = New SqlParameter("@NuevoNumero", SqlDbType.Decimal)
        paramParameter6.Value = NuevoNumero
        comComandoSQL.Parameters.Add(paramParameter6)

        Try
            ' Any error raised by the procedure surfaces here as a SqlException, with no message
            ' box shown for it, unlike errors raised while opening.
            comComandoSQL.ExecuteNonQuery()
        Finally
            ' The Finally block closes the connection before an execution error leaves the
            ' function.
            conConexion.Close()
        End Try

        ' A caller comparing this result gets 0 whether one line, many lines or none were changed.
        Return 0

    End Function


End Class
End Namespace
