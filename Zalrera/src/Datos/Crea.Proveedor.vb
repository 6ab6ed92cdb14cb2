' Inserts a new supplier by running the stored procedure dbo.gestion_NuevoProveedor on SQL Server
' through ADO.NET. NuevoProveedor opens its own connection from the connection string it is given,
' builds one typed parameter for each argument and executes the procedure once. It then closes and
' disposes the connection and the command whether the execution succeeds or throws. Calls share no
' state: every call creates, uses and releases its own connection and command. Callers usually
' pass only the named arguments they need, and every other argument reaches the procedure as the
' default written in the signature.
Imports System.Data.SqlClient

Namespace Datos
    Partial Public Class Crea
        ''' <summary>
        ''' Every argument except the connection string is optional, so a caller can name a few
        ''' values and let the rest default to zero, False, an empty string or the fixed date
        ''' literal. Each argument is copied into one procedure parameter below, and none is
        ''' validated, trimmed or range-checked here. Adding a column means adding an Optional
        ''' argument here and a matching parameter block below.
        ''' </summary>
        Public Function NuevoProveedor(ByVal CadenaConexion As String, Optional ByVal idproveedor As Integer = 0, Optional ByVal nombrefiscal As String = "", Optional ByVal Nombrecomercial As String = "", Optional ByVal Cif As String = "", Optional ByVal fechaalta As Date = #1/1/2000#, Optional ByVal observaciones As String = "", Optional ByVal Idtipocliente As Integer = 0, Optional ByVal Idformadepago As Integer = 0, Optional ByVal Cuentacontable As String = "", Optional ByVal Recargo As Boolean = False, Optional ByVal catalogo As Boolean = False, Optional ByVal Muestras As Boolean = False, Optional ByVal Apoyos As Boolean = False, Optional ByVal maquetas As Boolean = False, Optional ByVal Expositores As Boolean = False, Optional ByVal Pedidominimo As Boolean = False, Optional ByVal Pedminimoeuros As Integer = 0, Optional ByVal Bloquear As Boolean = False, Optional ByVal Idtransportista As Integer = 0, Optional ByVal Tipofactura As Integer = 0, Optional ByVal portes As Boolean = False, Optional ByVal Dtohabitual As Double = 0, Optional ByVal Dtopp As Double = 0, Optional ByVal facturara As Integer = 0, Optional ByVal mesvacaciones As Integer = 0, Optional ByVal recargovacaciones As Double = 0, Optional ByVal riesgoconcedido As Double = 0, Optional ByVal Riesgodispuesto As Integer = 0, Optional ByVal riesgoactual As Integer = 0, Optional ByVal modoretencion As Integer = 0, Optional ByVal Irpf As Boolean = False, Optional ByVal Clavemail As Integer = 0, Optional ByVal Dia1 As Integer = 0, Optional ByVal Dia2 As Integer = 0, Optional ByVal Dia3 As Integer = 0, Optional ByVal Pendientefacturar As Double = 0, Optional ByVal AlbaranFactura As Integer = 0, Optional ByVal Idzona As Integer = 0, Optional ByVal Idruta As Integer = 0, Optional ByVal Idagente As Integer = 0, Optional ByVal Idagente2 As Integer = 0, Optional ByVal Comision As Double = 0, Optional ByVal Comision2 As Double = 0, Optional ByVal Recargofinanciero As Double = 0, Optional ByVal Puntoverde As Boolean = False, Optional ByVal Iva As Boolean = False, Optional ByVal Polizacredito As String = "", Optional ByVal Impoliza As Double = 0, Optional ByVal Motivobloqueo As String = "", Optional ByVal Editorial As Integer = 0, Optional ByVal Diasdevolucion As Integer = 0, Optional ByVal Departamento As String = "", Optional ByVal Contacto As String = "", Optional ByVal Telefono As String = "", Optional ByVal Fax As String = "", Optional ByVal Email As String = "", Optional ByVal Extension As String = "", Optional ByVal lugar As String = "", Optional ByVal Direccion As String = "", Optional ByVal CPostal As String = "", Optional ByVal Poblacion As String = "", Optional ByVal provincia As String = "", Optional ByVal pais As String = "", Optional ByVal Agencia As String = "", Optional ByVal numero As String = "", Optional ByVal Escalera As String = "", Optional ByVal Piso As String = "", Optional ByVal puerta As String = "", Optional ByVal Paginaweb As String = "", Optional ByVal Faxpedidos As String = "", Optional ByVal Cuentacontablecliente As String = "", Optional ByVal banco As String = "", Optional ByVal bancoccc As String = "", Optional ByVal bancoDireccion As String = "", Optional ByVal bancopoblacion As String = "", Optional ByVal Bancoprovincia As String = "", Optional ByVal bancopais As String = "", Optional ByVal bancotelefono As String = "", Optional ByVal bancofax As String = "", Optional ByVal bancocontacto As String = "", Optional ByVal bancoobs As String = "") As Integer
            ' The connection belongs to this call alone and is closed and disposed in the Finally
            ' block at the end, so it must not be handed to code that expects it to stay open.
            Dim sqlConexion As New SqlConnection(CadenaConexion)

            ' Only a SqlException raised while opening is caught, and its message goes to the user
            ' in a message box before it is passed on. An exception of any other type from Open
            ' propagates to the caller.
            Try
                ' A connection that has just been constructed is in the Closed state, so in
                ' practice Open always runs here.
                If sqlConexion.State <> ConnectionState.Open Then
                    sqlConexion.Open()
                End If
            Catch ex As SqlException
                MessageBox.Show(ex.Message)
                Throw
            End Try

            ' The command uses the connection opened above, and both are disposed together once
            ' the procedure has run.
            Dim Sqlcmd As New SqlCommand
            Sqlcmd.Connection = sqlConexion

            ' With CommandType StoredProcedure, the text is taken as a procedure name rather than
            ' as SQL, and SqlClient passes each parameter by its name. Because of this, the order
            ' of the Add calls below does not decide which value lands in which procedure
            ' parameter.
            Sqlcmd.CommandText = "dbo.gestion_NuevoProveedor"
            Sqlcmd.CommandType = System.Data.CommandType.StoredProcedure

            ' Idproveedor is an Integer argument sent as a Decimal parameter. No precision or
            ' scale is set, so SqlClient derives them from the value; for example, 1234 goes as
            ' the decimal 1234. When the argument is omitted it is 0, and the procedure receives
            ' that 0 as a real value.
            Dim ParIdproveedor As New System.Data.SqlClient.SqlParameter("@Idproveedor", SqlDbType.Decimal)
            ParIdproveedor.Value = idproveedor
            Sqlcmd.Parameters.Add(ParIdproveedor)
            ' No Size is set on any Char parameter, so SqlClient sizes each one from the string
            ' passed; for example, a 12-character fiscal name is sent as a 12-character char
            ' value.
            Dim ParNombrefiscal As New System.Data.SqlClient.SqlParameter("@Nombrefiscal", SqlDbType.Char)
            ParNombrefiscal.Value = nombrefiscal
            Sqlcmd.Parameters.Add(ParNombrefiscal)
            Dim ParNombrecomercial As New System.Data.SqlClient.SqlParameter("@Nombrecomercial", SqlDbType.Char)
            ParNombrecomercial.Value = Nombrecomercial
            Sqlcmd.Parameters.Add(ParNombrecomercial)
            Dim ParCif As New System.Data.SqlClient.SqlParameter("@Cif", SqlDbType.Char)
            ParCif.Value = Cif
            Sqlcmd.Parameters.Add(ParCif)
            Dim ParFechaalta As New System.Data.SqlClient.SqlParameter("@Fechaalta", SqlDbType.DateTime)
            ' When the caller omits this argument, the fixed literal from the signature is sent
            ' instead of the current date, so a caller that wants today's date must pass it
            ' explicitly.
            ParFechaalta.Value = fechaalta
            Sqlcmd.Parameters.Add(ParFechaalta)
            Dim ParObservaciones As New System.Data.SqlClient.SqlParameter("@Observaciones", SqlDbType.Char)
            ParObservaciones.Value = observaciones
            Sqlcmd.Parameters.Add(ParObservaciones)
            Dim ParIdtipocliente As New System.Data.SqlClient.SqlParameter("@Idtipocliente", SqlDbType.Int)
            ParIdtipocliente.Value = Idtipocliente
            Sqlcmd.Parameters.Add(ParIdtipocliente)
            ' The procedure binds by this name string, not by the VB argument name. "@Idformapago"
            ' must keep matching the procedure's declaration even though the argument is called
            ' Idformadepago, while renaming only the argument is harmless.
            Dim ParIdformadepago As New System.Data.SqlClient.SqlParameter("@Idformapago", SqlDbType.Int)
            ParIdformadepago.Value = Idformadepago
            Sqlcmd.Parameters.Add(ParIdformadepago)
            Dim ParCuentacontable As New System.Data.SqlClient.SqlParameter("@Cuentacontable", SqlDbType.Char)
            ParCuentacontable.Value = Cuentacontable
            Sqlcmd.Parameters.Add(ParCuentacontable)
            ' Boolean arguments go as Bit, so True is sent as 1 and False as 0. The same holds for
            ' every Bit parameter below.
            Dim ParRecargo As New System.Data.SqlClient.SqlParameter("@Recargo", SqlDbType.Bit)
            ParRecargo.Value = Recargo
            Sqlcmd.Parameters.Add(ParRecargo)
            Dim ParCatalogo As New System.Data.SqlClient.SqlParameter("@Catalogo", SqlDbType.Bit)
            ParCatalogo.Value = catalogo
            Sqlcmd.Parameters.Add(ParCatalogo)
            Dim ParMuestras As New System.Data.SqlClient.SqlParameter("@Muestras", SqlDbType.Bit)
            ParMuestras.Value = Muestras
            Sqlcmd.Parameters.Add(ParMuestras)
            Dim ParApoyos As New System.Data.SqlClient.SqlParameter("@Apoyos", SqlDbType.Bit)
            ParApoyos.Value = Apoyos
            Sqlcmd.Parameters.Add(ParApoyos)
            Dim ParMaquetas As New System.Data.SqlClient.SqlParameter("@Maquetas", SqlDbType.Bit)
            ParMaquetas.Value = maquetas
            Sqlcmd.Parameters.Add(ParMaquetas)
            Dim ParExpositores As New System.Data.SqlClient.SqlParameter("@Expositores", SqlDbType.Bit)
            ParExpositores.Value = Expositores
            Sqlcmd.Parameters.Add(ParExpositores)
            Dim ParPedidominimo As New System.Data.SqlClient.SqlParameter("@Pedidominimo", SqlDbType.Bit)
            ParPedidominimo.Value = Pedidominimo
            Sqlcmd.Parameters.Add(ParPedidominimo)
            ' An Integer amount is sent as Money, which carries four decimal places. For example,
            ' 150 arrives as 150.0000, and this argument cannot express anything finer than whole
            ' units.
            Dim ParPedminimoeuros As New System.Data.SqlClient.SqlParameter("@Pedminimoeuros", SqlDbType.Money)
            ParPedminimoeuros.Value = Pedminimoeuros
            Sqlcmd.Parameters.Add(ParPedminimoeuros)
            Dim ParBloquear As New System.Data.SqlClient.SqlParameter("@Bloquear", SqlDbType.Bit)
            ParBloquear.Value = Bloquear
            Sqlcmd.Parameters.Add(ParBloquear)
            ' As with the payment parameter, the name string "@Idtrasportista" differs from the
            ' argument name. That string is what the procedure matches, so it has to stay in step
            ' with the procedure's declaration.
            Dim ParIdtransportista As New System.Data.SqlClient.SqlParameter("@Idtrasportista", SqlDbType.Int)
            ParIdtransportista.Value = Idtransportista
            Sqlcmd.Parameters.Add(ParIdtransportista)

            Dim ParTipofactura As New System.Data.SqlClient.SqlParameter("@Tipofactura", SqlDbType.Int)
            ParTipofactura.Value = Tipofactura
            Sqlcmd.Parameters.Add(ParTipofactura)
            Dim ParPortes As New System.Data.SqlClient.SqlParameter("@Portes", SqlDbType.Bit)
            ParPortes.Value = portes
            Sqlcmd.Parameters.Add(ParPortes)
            ' Double arguments map to Float, the 8-byte floating type that corresponds to Double,
            ' so these discount values pass unchanged.
            Dim ParDtohabitual As New System.Data.SqlClient.SqlParameter("@Dtohabitual", SqlDbType.Float)
            ParDtohabitual.Value = Dtohabitual
            Sqlcmd.Parameters.Add(ParDtohabitual)
            Dim ParDtopp As New System.Data.SqlClient.SqlParameter("@Dtopp", SqlDbType.Float)
            ParDtopp.Value = Dtopp
            Sqlcmd.Parameters.Add(ParDtopp)
            ' Facturara is another Integer sent as Decimal, with its precision inferred from the
            ' value as for the id above.
            Dim ParFacturara As New System.Data.SqlClient.SqlParameter("@Facturara", SqlDbType.Decimal)
            ParFacturara.Value = facturara
            Sqlcmd.Parameters.Add(ParFacturara)
            Dim ParMesvacaciones As New System.Data.SqlClient.SqlParameter("@Mesvacaciones", SqlDbType.Int)
            ParMesvacaciones.Value = mesvacaciones
            Sqlcmd.Parameters.Add(ParMesvacaciones)
            ' The procedure sees the name "@Recargovaciones", while the argument it carries is
            ' spelled recargovacaciones.
            Dim ParRecargovaciones As New System.Data.SqlClient.SqlParameter("@Recargovaciones", SqlDbType.Float)
            ParRecargovaciones.Value = recargovacaciones
            Sqlcmd.Parameters.Add(ParRecargovaciones)
            ' A Double sent as Money keeps only four decimal places, so any digits of
            ' riesgoconcedido beyond the fourth are not stored as given.
            Dim ParRiesgoconcedido As New System.Data.SqlClient.SqlParameter("@Riesgoconcedido", SqlDbType.Money)
            ParRiesgoconcedido.Value = riesgoconcedido
            Sqlcmd.Parameters.Add(ParRiesgoconcedido)
            ' Riesgodispuesto and riesgoactual are Integer arguments, so both amounts can only be
            ' whole numbers when they reach their Money parameters.
            Dim ParRiesgodispuesto As New System.Data.SqlClient.SqlParameter("@Riesgodispuesto", SqlDbType.Money)
            ParRiesgodispuesto.Value = Riesgodispuesto
            Sqlcmd.Parameters.Add(ParRiesgodispuesto)
            Dim ParRiesgoactual As New System.Data.SqlClient.SqlParameter("@Riesgoactual", SqlDbType.Money)
            ParRiesgoactual.Value = riesgoactual
            Sqlcmd.Parameters.Add(ParRiesgoactual)
            Dim ParModoretencion As New System.Data.SqlClient.SqlParameter("@Modoretencion", SqlDbType.Int)
            ParModoretencion.Value = modoretencion
            Sqlcmd.Parameters.Add(ParModoretencion)
            Dim ParIrpf As New System.Data.SqlClient.SqlParameter("@Irpf", SqlDbType.Bit)
            ParIrpf.Value = Irpf
            Sqlcmd.Parameters.Add(ParIrpf)
            Dim ParClavemail As New System.Data.SqlClient.SqlParameter("@Clavemail", SqlDbType.Int)
            ParClavemail.Value = Clavemail
            Sqlcmd.Parameters.Add(ParClavemail)
            ' Three separate day values are sent, and each is 0 when the caller leaves it out.
            Dim ParDia1 As New System.Data.SqlClient.SqlParameter("@Dia1", SqlDbType.Int)
            ParDia1.Value = Dia1
            Sqlcmd.Parameters.Add(ParDia1)
            Dim ParDia2 As New System.Data.SqlClient.SqlParameter("@Dia2", SqlDbType.Int)
            ParDia2.Value = Dia2
            Sqlcmd.Parameters.Add(ParDia2)
            Dim ParDia3 As New System.Data.SqlClient.SqlParameter("@Dia3", SqlDbType.Int)
            ParDia3.Value = Dia3
            Sqlcmd.Parameters.Add(ParDia3)
            ' Pendientefacturar is a Double, so the same four-place Money limit applies to it as
            ' to the granted risk.
            Dim ParPendientefacturar As New System.Data.SqlClient.SqlParameter("@Pendientefacturar", SqlDbType.Money)
            ParPendientefacturar.Value = Pendientefacturar
            Sqlcmd.Parameters.Add(ParPendientefacturar)
            Dim ParAlbaranfactura As New System.Data.SqlClient.SqlParameter("@Albaranfactura", SqlDbType.Int)
            ParAlbaranfactura.Value = AlbaranFactura
            Sqlcmd.Parameters.Add(ParAlbaranfactura)
            Dim ParIdzona As New System.Data.SqlClient.SqlParameter("@Idzona", SqlDbType.Int)
            ParIdzona.Value = Idzona
            Sqlcmd.Parameters.Add(ParIdzona)
            Dim ParIdruta As New System.Data.SqlClient.SqlParameter("@Idruta", SqlDbType.Int)
            ParIdruta.Value = Idruta
            Sqlcmd.Parameters.Add(ParIdruta)
            Dim ParIdagente As New System.Data.SqlClient.SqlParameter("@Idagente", SqlDbType.Int)
            ParIdagente.Value = Idagente
            Sqlcmd.Parameters.Add(ParIdagente)
            Dim ParIdagente2 As New System.Data.SqlClient.SqlParameter("@Idagente2", SqlDbType.Int)
            ParIdagente2.Value = Idagente2
            Sqlcmd.Parameters.Add(ParIdagente2)
            Dim ParComision As New System.Data.SqlClient.SqlParameter("@Comision", SqlDbType.Float)
            ParComision.Value = Comision
            Sqlcmd.Parameters.Add(ParComision)
            Dim ParComision2 As New System.Data.SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
            ParComision2.Value = Comision2
            Sqlcmd.Parameters.Add(ParComision2)
            Dim ParRecargofinanciero As New System.Data.SqlClient.SqlParameter("@Recargofinanciero", SqlDbType.Int)
            ParRecargofinanciero.Value = Recargofinanciero
            Sqlcmd.Parameters.Add(ParRecargofinanciero)
            Dim ParPuntoverde As New System.Data.SqlClient.SqlParameter("@Puntoverde", SqlDbType.Bit)
            ParPuntoverde.Value = Puntoverde
            Sqlcmd.Parameters.Add(ParPuntoverde)
            Dim ParIva As New System.Data.SqlClient.SqlParameter("@Iva", SqlDbType.Bit)
            ParIva.Value = Iva
            Sqlcmd.Parameters.Add(ParIva)
            Dim ParPolizacredito As New System.Data.SqlClient.SqlParameter("@Polizacredito", SqlDbType.Char)
            ParPolizacredito.Value = Polizacredito
            Sqlcmd.Parameters.Add(ParPolizacredito)
            ' Impoliza is also a Double going into Money, so it too is held to four decimal
            ' places.
            Dim ParImpoliza As New System.Data.SqlClient.SqlParameter("@Impoliza", SqlDbType.Money)
            ParImpoliza.Value = Impoliza
            Sqlcmd.Parameters.Add(ParImpoliza)
            Dim ParMotivobloqueo As New System.Data.SqlClient.SqlParameter("@Motivobloqueo", SqlDbType.Char)
            ParMotivobloqueo.Value = Motivobloqueo
            Sqlcmd.Parameters.Add(ParMotivobloqueo)
            Dim ParEditorial As New System.Data.SqlClient.SqlParameter("@Editorial", SqlDbType.Int)
            ParEditorial.Value = Editorial
            Sqlcmd.Parameters.Add(ParEditorial)
            ' The procedure parameter is named "@Diasdevolu", which is shorter than the argument
            ' name, and binding uses this string.
            Dim ParDiasdevolucion As New System.Data.SqlClient.SqlParameter("@Diasdevolu", SqlDbType.Int)
            ParDiasdevolucion.Value = Diasdevolucion
            Sqlcmd.Parameters.Add(ParDiasdevolucion)
            ' From here on, parameters are written as SqlClient.SqlParameter instead of the fully
            ' qualified name. Both forms resolve to the same System.Data.SqlClient.SqlParameter
            ' type, so the two styles can be mixed freely.
            Dim ParDepartamento As New SqlClient.SqlParameter("@Departamento", SqlDbType.Char)
            ParDepartamento.Value = Departamento
            Sqlcmd.Parameters.Add(ParDepartamento)
            Dim ParContacto As New SqlClient.SqlParameter("@Contacto", SqlDbType.Char)
            ParContacto.Value = Contacto
            Sqlcmd.Parameters.Add(ParContacto)
            Dim ParTelefono As New SqlClient.SqlParameter("@Telefono", SqlDbType.Char)
            ParTelefono.Value = Telefono
            Sqlcmd.Parameters.Add(ParTelefono)
            Dim ParFax As New SqlClient.SqlParameter("@Fax", SqlDbType.Char)
            ParFax.Value = Fax
            Sqlcmd.Parameters.Add(ParFax)
            Dim ParEmail As New SqlClient.SqlParameter("@Email", SqlDbType.Char)
            ParEmail.Value = Email
            Sqlcmd.Parameters.Add(ParEmail)
            Dim ParExtension As New SqlClient.SqlParameter("@Extension", SqlDbType.Char)
            ParExtension.Value = Extension
            Sqlcmd.Parameters.Add(ParExtension)
            Dim ParLugar As New SqlClient.SqlParameter("@Lugar", SqlDbType.Char)
            ParLugar.Value = lugar
            Sqlcmd.Parameters.Add(ParLugar)
            Dim ParDireccion As New SqlClient.SqlParameter("@Direccion", SqlDbType.Char)
            ParDireccion.Value = Direccion
            Sqlcmd.Parameters.Add(ParDireccion)
            Dim ParCpostal As New SqlClient.SqlParameter("@Cpostal", SqlDbType.Char)
            ParCpostal.Value = CPostal
            Sqlcmd.Parameters.Add(ParCpostal)
            Dim ParPoblacion As New SqlClient.SqlParameter("@Poblacion", SqlDbType.Char)
            ParPoblacion.Value = Poblacion
            Sqlcmd.Parameters.Add(ParPoblacion)
            Dim ParProvincia As New SqlClient.SqlParameter("@Provincia", SqlDbType.Char)
            ParProvincia.Value = provincia
            Sqlcmd.Parameters.Add(ParProvincia)
            Dim ParPais As New SqlClient.SqlParameter("@Pais", SqlDbType.Char)
            ParPais.Value = pais
            Sqlcmd.Parameters.Add(ParPais)
            Dim ParAgencia As New SqlClient.SqlParameter("@Agencia", SqlDbType.Char)
            ParAgencia.Value = Agencia
            Sqlcmd.Parameters.Add(ParAgencia)
            Dim ParNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Char)
            ParNumero.Value = numero
            Sqlcmd.Parameters.Add(ParNumero)
            Dim ParEscalera As New SqlClient.SqlParameter("@Escalera", SqlDbType.Char)
            ParEscalera.Value = Escalera
            Sqlcmd.Parameters.Add(ParEscalera)
            Dim ParPiso As New SqlClient.SqlParameter("@Piso", SqlDbType.Char)
            ParPiso.Value = Piso
            Sqlcmd.Parameters.Add(ParPiso)
            Dim ParPuerta As New SqlClient.SqlParameter("@Puerta", SqlDbType.Char)
            ParPuerta.Value = puerta
            Sqlcmd.Parameters.Add(ParPuerta)
            Dim Parpaginaweb As New SqlClient.SqlParameter("@paginaweb", SqlDbType.Char)
            Parpaginaweb.Value = Paginaweb
            Sqlcmd.Parameters.Add(Parpaginaweb)
            Dim ParFaxpedidos As New SqlClient.SqlParameter("@Faxpedidos", SqlDbType.Char)
            ParFaxpedidos.Value = Faxpedidos
            Sqlcmd.Parameters.Add(ParFaxpedidos)
            Dim ParCuentacontablecliente As New SqlClient.SqlParameter("@Cuentacontablecliente", SqlDbType.Char)
            ParCuentacontablecliente.Value = Cuentacontablecliente
            Sqlcmd.Parameters.Add(ParCuentacontablecliente)
            ' The bank details are all Char parameters sized from their strings, like the contact
            ' and address block above.
            Dim Parbanco As New SqlClient.SqlParameter("@Banco", SqlDbType.Char)
            Parbanco.Value = banco
            Sqlcmd.Parameters.Add(Parbanco)
            Dim Parbancoccc As New SqlClient.SqlParameter("@Bancoccc", SqlDbType.Char)
            Parbancoccc.Value = bancoccc
            Sqlcmd.Parameters.Add(Parbancoccc)
            Dim Parbancodireccion As New SqlClient.SqlParameter("@Bancodireccion", SqlDbType.Char)
            Parbancodireccion.Value = bancoDireccion
            Sqlcmd.Parameters.Add(Parbancodireccion)
            Dim Parbancopoblacion As New SqlClient.SqlParameter("@bancopoblacion", SqlDbType.Char)
            Parbancopoblacion.Value = bancopoblacion
            Sqlcmd.Parameters.Add(Parbancopoblacion)
            Dim Parbancoprovincia As New SqlClient.SqlParameter("@bancoprovincia", SqlDbType.Char)
            Parbancoprovincia.Value = Bancoprovincia
            Sqlcmd.Parameters.Add(Parbancoprovincia)
            Dim Parbancopais As New SqlClient.SqlParameter("@Bancopais", SqlDbType.Char)
            Parbancopais.Value = bancopais
            Sqlcmd.Parameters.Add(Parbancopais)
            Dim Parbancotelefono As New SqlClient.SqlParameter("@Bancotelefono", SqlDbType.Char)
            Parbancotelefono.Value = bancotelefono
            Sqlcmd.Parameters.Add(Parbancotelefono)
            Dim Parbancofax As New SqlClient.SqlParameter("@Bancofax", SqlDbType.Char)
            Parbancofax.Value = bancofax
            Sqlcmd.Parameters.Add(Parbancofax)
            Dim Parbancocontacto As New SqlClient.SqlParameter("@Bancocontacto", SqlDbType.Char)
            Parbancocontacto.Value = bancocontacto
            Sqlcmd.Parameters.Add(Parbancocontacto)
            Dim Parbancoobs As New SqlClient.SqlParameter("@bancoobs", SqlDbType.Char)
            Parbancoobs.Value = bancoobs
            Sqlcmd.Parameters.Add(Parbancoobs)

            ' Only the execution is guarded here. The Finally block releases the connection and
            ' the command whether the procedure succeeds or throws. Any exception still reaches
            ' the caller, without the message box shown when Open fails.
            Try
                ' The row count that ExecuteNonQuery returns is discarded, and no output parameter
                ' or procedure return value is read.
                Sqlcmd.ExecuteNonQuery()
            Finally
                ' Close comes before Dispose on the connection; disposing a connection that is
                ' already closed is harmless, and the command is disposed before the connection it
                ' used.
                sqlConexion.Close()
                Sqlcmd.Dispose()
                sqlConexion.Dispose()
            End Try

        End Function


    End Class
End Namespace
