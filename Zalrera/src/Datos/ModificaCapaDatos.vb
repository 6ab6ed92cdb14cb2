' Sends one supplier's full record to the SQL Server stored procedure
' dbo.gestion_ActualizaProveedor and returns the integer the procedure reports. ActualizaProveedor
' opens its own connection from the connection string it is given. It then builds one typed
' SqlParameter per argument plus a return-value slot, runs the command once, and closes the
' connection in a Finally block. Nothing is kept between calls: each call creates, uses and
' releases its own connection and command. A SqlException from opening the connection is shown in
' a message box and rethrown, while errors during execution reach the caller unchanged.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Namespace Datos
Partial Public Class Modifica


#Region "Tablalaseries"


#End Region

#Region "Proveedores"
    Public Function ActualizaProveedor(ByVal CadenaConexion As String, Optional ByVal idproveedor As Integer = 0, Optional ByVal nombrefiscal As String = "", Optional ByVal Nombrecomercial As String = "", Optional ByVal Cif As String = "", Optional ByVal fechaalta As DateTime = #1/1/2000#, Optional ByVal observaciones As String = "", Optional ByVal Idtipocliente As Integer = 0, Optional ByVal Idformadepago As Integer = 0, Optional ByVal Cuentacontable As String = "", Optional ByVal Recargo As Boolean = False, Optional ByVal catalogo As Boolean = False, Optional ByVal Muestras As Boolean = False, Optional ByVal Apoyos As Boolean = False, Optional ByVal maquetas As Boolean = False, Optional ByVal Expositores As Boolean = False, Optional ByVal Pedidominimo As Boolean = False, Optional ByVal Pedminimoeuros As Integer = 0, Optional ByVal Bloquear As Boolean = False, Optional ByVal Idtransportista As Integer = 0, Optional ByVal Tipofactura As Integer = 0, Optional ByVal portes As Boolean = False, Optional ByVal Dtohabitual As Double = 0, Optional ByVal Dtopp As Double = 0, Optional ByVal facturara As Integer = 0, Optional ByVal mesvacaciones As Integer = 0, Optional ByVal recargovacaciones As Double = 0, Optional ByVal riesgoconcedido As Double = 0, Optional ByVal Riesgodispuesto As Integer = 0, Optional ByVal riesgoactual As Integer = 0, Optional ByVal modoretencion As Integer = 0, Optional ByVal Irpf As Boolean = False, Optional ByVal Clavemail As Integer = 0, Optional ByVal Dia1 As Integer = 0, Optional ByVal Dia2 As Integer = 0, Optional ByVal Dia3 As Integer = 0, Optional ByVal Pendientefacturar As Double = 0, Optional ByVal AlbaranFactura As Integer = 0, Optional ByVal Idzona As Integer = 0, Optional ByVal Idruta As Integer = 0, Optional ByVal Idagente As Integer = 0, Optional ByVal Idagente2 As Integer = 0, Optional ByVal Comision As Double = 0, Optional ByVal Comision2 As Double = 0, Optional ByVal Recargofinanciero As Double = 0, Optional ByVal Puntoverde As Boolean = False, Optional ByVal Iva As Boolean = False, Optional ByVal Polizacredito As String = "", Optional ByVal Impoliza As Double = 0, Optional ByVal Motivobloqueo As String = "", Optional ByVal Editorial As Integer = 0, Optional ByVal Diasdevolucion As Integer = 0, Optional ByVal Departamento As String = "", Optional ByVal Contacto As String = "", Optional ByVal Telefono As String = "", Optional ByVal Fax As String = "", Optional ByVal Email As String = "", Optional ByVal Extension As String = "", Optional ByVal lugar As String = "", Optional ByVal Direccion As String = "", Optional ByVal CPostal As String = "", Optional ByVal Poblacion As String = "", Optional ByVal provincia As String = "", Optional ByVal pais As String = "", Optional ByVal Agencia As String = "", Optional ByVal numero As String = "", Optional ByVal Escalera As String = "", Optional ByVal Piso As String = "", Optional ByVal puerta As String = "", Optional ByVal Paginaweb As String = "", Optional ByVal Faxpedidos As String = "", Optional ByVal Cuentacontablecliente As String = "", Optional ByVal banco As String = "", Optional ByVal bancoccc As String = "", Optional ByVal bancoDireccion As String = "", Optional ByVal bancopoblacion As String = "", Optional ByVal Bancoprovincia As String = "", Optional ByVal bancopais As String = "", Optional ByVal bancotelefono As String = "", Optional ByVal bancofax As String = "", Optional ByVal bancocontacto As String = "", Optional ByVal bancoobs As String = "") As Integer

' The connection belongs to this call alone. It is built from CadenaConexion here and closed in
' the Finally at the end, so callers pass only the string and must not expect an open connection
' afterwards. A malformed connection string already fails in this constructor with an
' ArgumentException, before the Try below is reached.
Dim ConexionSql As New SqlClient.SqlConnection(CadenaConexion)

  


        ' Only a SqlException raised while opening is caught. It is shown to the user and then
        ' passed on to the caller.
        Try
            If ConexionSql.State <> ConnectionState.Open Then
                ' Open is where an unreachable server or a rejected login shows up, as a
                ' SqlException handled just below. Other exception types raised by Open are not
                ' caught by that handler.
                ConexionSql.Open()
            End If
        Catch sqlex As SqlException
            ' The user sees the server's message text first. The bare Throw that follows rethrows
            ' the same exception object with its original stack trace, so the caller can still
            ' tell where the failure began.
            MessageBox.Show(sqlex.Message)
            Throw

        End Try

        Dim SqlComand As New SqlCommand
        SqlComand.Connection = ConexionSql
        ' With CommandType.StoredProcedure, CommandText is taken as a procedure name rather than
        ' SQL text. SqlClient then passes every parameter by name, so the order of the Add calls
        ' below does not matter. What matters is that each name matches a parameter the procedure
        ' declares.
        SqlComand.CommandText = "dbo.gestion_ActualizaProveedor"
        SqlComand.CommandType = CommandType.StoredProcedure


        ' idproveedor is an Integer but goes out as Decimal. Any Integer fits exactly, so 1234
        ' arrives as 1234.
        Dim ParameterIdproveedor As New SqlParameter("@Idproveedor", SqlDbType.Decimal)
        ParameterIdproveedor.Value = idproveedor
        SqlComand.Parameters.Add(ParameterIdproveedor)

        ' None of the Char parameters is given a Size, so SqlClient infers it from the string
        ' passed on each call. A longer name therefore produces a longer parameter without any
        ' change here.
        Dim ParameterNombrefiscal As New SqlParameter("@Nombrefiscal", SqlDbType.Char)
        ParameterNombrefiscal.Value = nombrefiscal
        SqlComand.Parameters.Add(ParameterNombrefiscal)

        Dim ParameterNombrecomercial As New SqlParameter("@Nombrecomercial", SqlDbType.Char)
        ParameterNombrecomercial.Value = Nombrecomercial
        SqlComand.Parameters.Add(ParameterNombrecomercial)

        Dim ParameterCif As New SqlParameter("@Cif", SqlDbType.Char)
        ParameterCif.Value = Cif
        SqlComand.Parameters.Add(ParameterCif)

        ' fechaalta is a non-nullable DateTime, so a value is always sent. When the caller leaves
        ' it out, the literal from the signature is used.
        Dim ParameterFechaalta As New SqlParameter("@Fechaalta", SqlDbType.DateTime)
        ParameterFechaalta.Value = fechaalta
        SqlComand.Parameters.Add(ParameterFechaalta)

        Dim ParameterObservaciones As New SqlParameter("@Observaciones", SqlDbType.Char)
        ParameterObservaciones.Value = observaciones
        SqlComand.Parameters.Add(ParameterObservaciones)

        Dim Parameteridtipocliente As New SqlParameter("@Idtipocliente", SqlDbType.Int)
        Parameteridtipocliente.Value = Idtipocliente
        SqlComand.Parameters.Add(Parameteridtipocliente)

        ' The SQL name @Idformapago differs from the VB argument Idformadepago. Only the SQL name
        ' has to agree with the procedure; the argument name matters only to callers who use named
        ' arguments.
        Dim ParameterIdformadepago As New SqlParameter("@Idformapago", SqlDbType.Int)
        ParameterIdformadepago.Value = Idformadepago
        SqlComand.Parameters.Add(ParameterIdformadepago)

        Dim ParameterCuentacontable As New SqlParameter("@Cuentacontable", SqlDbType.Char)
        ParameterCuentacontable.Value = Cuentacontable
        SqlComand.Parameters.Add(ParameterCuentacontable)

        ' Boolean arguments map straight onto Bit: True is sent as 1 and False as 0. The same
        ' holds for every Bit parameter below.
        Dim ParameterRecargo As New SqlParameter("@Recargo", SqlDbType.Bit)
        ParameterRecargo.Value = Recargo
        SqlComand.Parameters.Add(ParameterRecargo)

        Dim ParameterCatalogo As New SqlParameter("@Catalogo", SqlDbType.Bit)
        ParameterCatalogo.Value = catalogo
        SqlComand.Parameters.Add(ParameterCatalogo)

        Dim ParameterMuestras As New SqlParameter("@Muestras", SqlDbType.Bit)
        ParameterMuestras.Value = Muestras
        SqlComand.Parameters.Add(ParameterMuestras)

        Dim ParameterApoyos As New SqlParameter("@Apoyos", SqlDbType.Bit)
        ParameterApoyos.Value = Apoyos
        SqlComand.Parameters.Add(ParameterApoyos)

        Dim ParameterMaquetas As New SqlParameter("@Maquetas", SqlDbType.Bit)
        ParameterMaquetas.Value = maquetas
        SqlComand.Parameters.Add(ParameterMaquetas)

        Dim ParameterExpositores As New SqlParameter("@Expositores", SqlDbType.Bit)
        ParameterExpositores.Value = Expositores
        SqlComand.Parameters.Add(ParameterExpositores)

        Dim ParameterPedidominimo As New SqlParameter("@Pedidominimo", SqlDbType.Bit)
        ParameterPedidominimo.Value = Pedidominimo
        SqlComand.Parameters.Add(ParameterPedidominimo)

        ' Pedminimoeuros is an Integer sent as Money, so only whole amounts pass through. A
        ' minimum of 150 arrives as 150.0000.
        Dim ParameterPedminimoeuros As New SqlParameter("@Pedminimoeuros", SqlDbType.Money)
        ParameterPedminimoeuros.Value = Pedminimoeuros
        SqlComand.Parameters.Add(ParameterPedminimoeuros)

        Dim ParameterBloquear As New SqlParameter("@Bloquear", SqlDbType.Bit)
        ParameterBloquear.Value = Bloquear
        SqlComand.Parameters.Add(ParameterBloquear)

        ' The procedure has to declare @Idtrasportista spelled exactly this way, because binding
        ' is by name and not by the VB argument Idtransportista.
        Dim ParameterIdtransportista As New SqlParameter("@Idtrasportista", SqlDbType.Int)
        ParameterIdtransportista.Value = Idtransportista
        SqlComand.Parameters.Add(ParameterIdtransportista)

        Dim ParameterTipofactura As New SqlParameter("@Tipofactura", SqlDbType.Int)
        ParameterTipofactura.Value = Tipofactura
        SqlComand.Parameters.Add(ParameterTipofactura)

        Dim Parameterportes As New SqlParameter("@Portes", SqlDbType.Bit)
        Parameterportes.Value = portes
        SqlComand.Parameters.Add(Parameterportes)

        ' Float corresponds to a .NET Double, so Dtohabitual, Dtopp and the other Double arguments
        ' sent as Float keep their full Double precision.
        Dim ParameterDtohabitual As New SqlParameter("@Dtohabitual", SqlDbType.Float)
        ParameterDtohabitual.Value = Dtohabitual
        SqlComand.Parameters.Add(ParameterDtohabitual)

        Dim Parameterdtopp As New SqlParameter("@Dtopp", SqlDbType.Float)
        Parameterdtopp.Value = Dtopp
        SqlComand.Parameters.Add(Parameterdtopp)

        ' facturara is an Integer sent as Decimal, in the same way as @Idproveedor, so its whole
        ' value arrives unchanged.
        Dim Parameterfacturara As New SqlParameter("@Facturara", SqlDbType.Decimal)
        Parameterfacturara.Value = facturara
        SqlComand.Parameters.Add(Parameterfacturara)

        Dim Parametermesvacaciones As New SqlParameter("@Mesvacaciones", SqlDbType.Int)
        Parametermesvacaciones.Value = mesvacaciones
        SqlComand.Parameters.Add(Parametermesvacaciones)

        ' The SQL name here is @Recargovaciones, not the argument's spelling recargovacaciones.
        ' Any change must keep it in line with the procedure's own declaration.
        Dim Parameterrecargovacaciones As New SqlParameter("@Recargovaciones", SqlDbType.Float)
        Parameterrecargovacaciones.Value = recargovacaciones
        SqlComand.Parameters.Add(Parameterrecargovacaciones)

        ' riesgoconcedido is a Double sent as Money. SQL money holds four decimal places, so
        ' 1500.25 arrives as 1500.2500.
        Dim Parameterriesgoconcedido As New SqlParameter("@Riesgoconcedido", SqlDbType.Money)
        Parameterriesgoconcedido.Value = riesgoconcedido
        SqlComand.Parameters.Add(Parameterriesgoconcedido)

        ' Riesgodispuesto here and riesgoactual below are Integers sent as Money, so they carry
        ' whole amounts only. For example, 3000 arrives as 3000.0000.
        Dim Parameterriesgodispuesto As New SqlParameter("@Riesgodispuesto", SqlDbType.Money)
        Parameterriesgodispuesto.Value = Riesgodispuesto
        SqlComand.Parameters.Add(Parameterriesgodispuesto)

        Dim Parameterriesgoactual As New SqlParameter("@Riesgoactual", SqlDbType.Money)
        Parameterriesgoactual.Value = riesgoactual
        SqlComand.Parameters.Add(Parameterriesgoactual)

        Dim Parametermodoretencion As New SqlParameter("@Modoretencion", SqlDbType.Int)
        Parametermodoretencion.Value = modoretencion
        SqlComand.Parameters.Add(Parametermodoretencion)

        Dim Parameterirpf As New SqlParameter("@Irpf", SqlDbType.Bit)
        Parameterirpf.Value = Irpf
        SqlComand.Parameters.Add(Parameterirpf)

        Dim Parameterclavemail As New SqlParameter("@Clavemail", SqlDbType.Int)
        Parameterclavemail.Value = Clavemail
        SqlComand.Parameters.Add(Parameterclavemail)

        ' Dia1, Dia2 and Dia3 go out as three separate Int parameters. The procedure receives 0
        ' for any of them the caller omits.
        Dim Parameterdia1 As New SqlParameter("@Dia1", SqlDbType.Int)
        Parameterdia1.Value = Dia1
        SqlComand.Parameters.Add(Parameterdia1)

        Dim Parameterdia2 As New SqlParameter("@Dia2", SqlDbType.Int)
        Parameterdia2.Value = Dia2
        SqlComand.Parameters.Add(Parameterdia2)

        Dim Parameterdia3 As New SqlParameter("@Dia3", SqlDbType.Int)
        Parameterdia3.Value = Dia3
        SqlComand.Parameters.Add(Parameterdia3)

        ' Pendientefacturar is a Double sent as Money and behaves like @Riesgoconcedido, keeping
        ' four decimal places.
        Dim Parameterpendientefacturar As New SqlParameter("@Pendientefacturar", SqlDbType.Money)
        Parameterpendientefacturar.Value = Pendientefacturar
        SqlComand.Parameters.Add(Parameterpendientefacturar)

        Dim ParameterAlbaranfactura As New SqlParameter("@Albaranfactura", SqlDbType.Int)
        ParameterAlbaranfactura.Value = AlbaranFactura
        SqlComand.Parameters.Add(ParameterAlbaranfactura)

        Dim ParameterIdzona As New SqlParameter("@Idzona", SqlDbType.Int)
        ParameterIdzona.Value = Idzona
        SqlComand.Parameters.Add(ParameterIdzona)

        Dim ParameterIdruta As New SqlParameter("@Idruta", SqlDbType.Int)
        ParameterIdruta.Value = Idruta
        SqlComand.Parameters.Add(ParameterIdruta)

        Dim ParameterIdagente As New SqlParameter("@Idagente", SqlDbType.Int)
        ParameterIdagente.Value = Idagente
        SqlComand.Parameters.Add(ParameterIdagente)

        Dim ParameterIdagente2 As New SqlParameter("@Idagente2", SqlDbType.Int)
        ParameterIdagente2.Value = Idagente2
        SqlComand.Parameters.Add(ParameterIdagente2)

        Dim ParameterComision As New SqlParameter("@Comision", SqlDbType.Float)
        ParameterComision.Value = Comision
        SqlComand.Parameters.Add(ParameterComision)

        Dim ParameterComision2 As New SqlParameter("@Comision2", SqlDbType.Float)
        ParameterComision2.Value = Comision2
        SqlComand.Parameters.Add(ParameterComision2)

        ' Recargofinanciero is a Double, but this parameter is typed Int. An Int parameter holds
        ' no fraction, so a value such as 2.5 cannot reach the procedure as 2.5. The conversion
        ' happens only when the command runs.
        Dim Parameterrecargofinanciero As New SqlParameter("@Recargofinanciero", SqlDbType.Int)
        Parameterrecargofinanciero.Value = Recargofinanciero
        SqlComand.Parameters.Add(Parameterrecargofinanciero)

        Dim ParameterPuntoverde As New SqlParameter("@Puntoverde", SqlDbType.Bit)
        ParameterPuntoverde.Value = Puntoverde
        SqlComand.Parameters.Add(ParameterPuntoverde)

        Dim ParameterIva As New SqlParameter("@Iva", SqlDbType.Bit)
        ParameterIva.Value = Iva
        SqlComand.Parameters.Add(ParameterIva)

        ' Polizacredito is the text of the policy and Impoliza just below is its amount as Money.
        ' They are two independent parameters, so each must be passed for both to carry values.
        Dim ParameterPolizacredito As New SqlParameter("@Polizacredito", SqlDbType.Char)
        ParameterPolizacredito.Value = Polizacredito
        SqlComand.Parameters.Add(ParameterPolizacredito)

        Dim ParameterImpoliza As New SqlParameter("@Impoliza", SqlDbType.Money)
        ParameterImpoliza.Value = Impoliza
        SqlComand.Parameters.Add(ParameterImpoliza)

        Dim ParameterMotivobloqueo As New SqlParameter("@Motivobloqueo", SqlDbType.Char)
        ParameterMotivobloqueo.Value = Motivobloqueo
        SqlComand.Parameters.Add(ParameterMotivobloqueo)

        Dim Parametereditorial As New SqlParameter("@Editorial", SqlDbType.Int)
        Parametereditorial.Value = Editorial
        SqlComand.Parameters.Add(Parametereditorial)

        ' The parameter name @Diasdevolu is shorter than the VB argument Diasdevolucion. The
        ' procedure must declare it with exactly this shorter name.
        Dim Parameterdiasdevolucion As New SqlParameter("@Diasdevolu", SqlDbType.Int)
        Parameterdiasdevolucion.Value = Diasdevolucion
        SqlComand.Parameters.Add(Parameterdiasdevolucion)

        ' From @Departamento onward, contact and address details are all sent as Char. Omitted
        ' ones default to empty strings, like every other text argument.
        Dim ParameterDepartamento As New SqlParameter("@Departamento", SqlDbType.Char)
        ParameterDepartamento.Value = Departamento
        SqlComand.Parameters.Add(ParameterDepartamento)

        Dim Parametercontacto As New SqlParameter("@Contacto", SqlDbType.Char)
        Parametercontacto.Value = Contacto
        SqlComand.Parameters.Add(Parametercontacto)

        Dim Parametertelefono As New SqlParameter("@Telefono", SqlDbType.Char)
        Parametertelefono.Value = Telefono
        SqlComand.Parameters.Add(Parametertelefono)

        Dim Parameterfax As New SqlParameter("@Fax", SqlDbType.Char)
        Parameterfax.Value = Fax
        SqlComand.Parameters.Add(Parameterfax)

        Dim Parameteremail As New SqlParameter("@Email", SqlDbType.Char)
        Parameteremail.Value = Email
        SqlComand.Parameters.Add(Parameteremail)

        Dim Parameterextension As New SqlParameter("@Extension", SqlDbType.Char)
        Parameterextension.Value = Extension
        SqlComand.Parameters.Add(Parameterextension)

        Dim Parameterlugar As New SqlParameter("@Lugar", SqlDbType.Char)
        Parameterlugar.Value = lugar
        SqlComand.Parameters.Add(Parameterlugar)

        Dim ParameterDireccion As New SqlParameter("@Direccion", SqlDbType.Char)
        ParameterDireccion.Value = Direccion
        SqlComand.Parameters.Add(ParameterDireccion)

        Dim Parametercpostal As New SqlParameter("@Cpostal", SqlDbType.Char)
        Parametercpostal.Value = CPostal
        SqlComand.Parameters.Add(Parametercpostal)

        Dim Parameterpoblacion As New SqlParameter("@Poblacion", SqlDbType.Char)
        Parameterpoblacion.Value = Poblacion
        SqlComand.Parameters.Add(Parameterpoblacion)

        Dim Parameterprovincia As New SqlParameter("@Provincia", SqlDbType.Char)
        Parameterprovincia.Value = provincia
        SqlComand.Parameters.Add(Parameterprovincia)

        Dim Parameterpais As New SqlParameter("@Pais", SqlDbType.Char)
        Parameterpais.Value = pais
        SqlComand.Parameters.Add(Parameterpais)

        Dim Parameteragencia As New SqlParameter("@Agencia", SqlDbType.Char)
        Parameteragencia.Value = Agencia
        SqlComand.Parameters.Add(Parameteragencia)

        Dim Parameternumero As New SqlParameter("@Numero", SqlDbType.Char)
        Parameternumero.Value = numero
        SqlComand.Parameters.Add(Parameternumero)

        Dim Parameterescalera As New SqlParameter("@Escalera", SqlDbType.Char)
        Parameterescalera.Value = Escalera
        SqlComand.Parameters.Add(Parameterescalera)

        Dim Parameterpiso As New SqlParameter("@Piso", SqlDbType.Char)
        Parameterpiso.Value = Piso
        SqlComand.Parameters.Add(Parameterpiso)

        Dim Parameterpuerta As New SqlParameter("@Puerta", SqlDbType.Char)
        Parameterpuerta.Value = puerta
        SqlComand.Parameters.Add(Parameterpuerta)

        ' @paginaweb begins in lower case, unlike most names here. Any rename has to match the
        ' spelling the procedure declares.
        Dim Parameterpaginaweb As New SqlParameter("@paginaweb", SqlDbType.Char)
        Parameterpaginaweb.Value = Paginaweb
        SqlComand.Parameters.Add(Parameterpaginaweb)

        Dim ParameterFaxpedidos As New SqlParameter("@Faxpedidos", SqlDbType.Char)
        ParameterFaxpedidos.Value = Faxpedidos
        SqlComand.Parameters.Add(ParameterFaxpedidos)

        ' @Cuentacontablecliente is sent separately from @Cuentacontable above. Passing one does
        ' not fill the other.
        Dim ParameterCuentacontablecliente As New SqlParameter("@Cuentacontablecliente", SqlDbType.Char)
        ParameterCuentacontablecliente.Value = Cuentacontablecliente
        SqlComand.Parameters.Add(ParameterCuentacontablecliente)

        ' The bank group from @Banco to @bancoobs is all Char and all optional. Leaving any of
        ' them out sends an empty string for it.
        Dim Parameterbanco As New SqlParameter("@Banco", SqlDbType.Char)
        Parameterbanco.Value = banco
        SqlComand.Parameters.Add(Parameterbanco)

        Dim Parameterbancoccc As New SqlParameter("@Bancoccc", SqlDbType.Char)
        Parameterbancoccc.Value = bancoccc
        SqlComand.Parameters.Add(Parameterbancoccc)

        Dim Parameterbancodireccion As New SqlParameter("@Bancodireccion", SqlDbType.Char)
        Parameterbancodireccion.Value = bancoDireccion
        SqlComand.Parameters.Add(Parameterbancodireccion)

        Dim Parameterbancopoblacion As New SqlParameter("@bancopoblacion", SqlDbType.Char)
        Parameterbancopoblacion.Value = bancopoblacion
        SqlComand.Parameters.Add(Parameterbancopoblacion)

        Dim ParameterBancoprovincia As New SqlParameter("@bancoprovincia", SqlDbType.Char)
        ParameterBancoprovincia.Value = Bancoprovincia
        SqlComand.Parameters.Add(ParameterBancoprovincia)

        Dim Parameterbancopais As New SqlParameter("@Bancopais", SqlDbType.Char)
        Parameterbancopais.Value = bancopais
        SqlComand.Parameters.Add(Parameterbancopais)

        Dim ParameterBancotelefono As New SqlParameter("@Bancotelefono", SqlDbType.Char)
        ParameterBancotelefono.Value = bancotelefono
        SqlComand.Parameters.Add(ParameterBancotelefono)

        Dim Parameterfaxbanco As New SqlParameter("@Bancofax", SqlDbType.Char)
        Parameterfaxbanco.Value = bancofax
        SqlComand.Parameters.Add(Parameterfaxbanco)

        Dim Parameterbancocontacto As New SqlParameter("@Bancocontacto", SqlDbType.Char)
        Parameterbancocontacto.Value = bancocontacto
        SqlComand.Parameters.Add(Parameterbancocontacto)

        Dim Parameterbancoobs As New SqlParameter("@bancoobs", SqlDbType.Char)
        Parameterbancoobs.Value = bancoobs
        SqlComand.Parameters.Add(Parameterbancoobs)

        ' The procedure RETURNs the rows it updated.
        Dim ParameterRetorno As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' A ReturnValue direction tells SqlClient to fill this parameter from the procedure's
        ' RETURN statement once execution finishes. Its name does not bind to a declared procedure
        ' parameter. A procedure that ends without an explicit RETURN reports 0 here.
        ParameterRetorno.Direction = ParameterDirection.ReturnValue
        SqlComand.Parameters.Add(ParameterRetorno)

        ' Runs the procedure on the connection opened above. Errors the procedure raises, such as
        ' an unknown parameter name or a failed conversion, are not caught here and propagate to
        ' the caller as SqlException.
        Try
            ' The affected-row count that ExecuteNonQuery returns is discarded. The function's
            ' result comes only from @RETURN_VALUE, which is filled once this call completes.
            SqlComand.ExecuteNonQuery()
            ' The value can only be read after ExecuteNonQuery has returned, because SqlClient
            ' fills output and return slots when execution ends. CInt unboxes the Int32, so a
            ' procedure ending with RETURN 1 makes this function return 1.
            Return CInt(ParameterRetorno.Value)
        Finally
            ' The Finally block runs both after the Return expression has been evaluated and when
            ' ExecuteNonQuery throws. The command is released and the connection closed on either
            ' path, and the caller still receives the return value or the exception.
            SqlComand.Dispose()
            ' Close hands the connection back to the ADO.NET connection pool when pooling is on,
            ' which is the default. That keeps this per-call create, open and close sequence cheap
            ' across repeated updates.
            ConexionSql.Close()
        End Try

    End Function
#End Region

End Class
End Namespace
