' Updates a record through the stored procedure dbo.gestion_ActualizaPedidoVentasC and returns the
' procedure's integer return code. The single method opens its own connection from the given
' connection string. It then builds one typed, named parameter for each argument except the
' connection string, adds a return-value parameter last, and runs the procedure without reading
' rows. Finally it reads the return code. Nothing is kept between calls: the connection and
' command are local, and once execution starts they are released in a Finally block.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' Callers must supply every positional argument down to idusuario. The seven Optional
    ''' arguments default to 0, False and 1 January 2000, and those defaults are still sent to the
    ''' procedure as real values rather than left out. The result is the integer the procedure
    ''' returns, passed through Short. If the procedure has no explicit RETURN, SQL Server yields 0.
    ''' </summary>
    Public Function ActualizaPedidoVentas1(ByVal CadenaConexion As String, _
                            ByVal Ejercicio As Integer, _
                            ByVal Centro As Integer, _
                            ByVal Serie As String, _
                            ByVal Numero As Integer, _
                            ByVal Seriealbaran As String, _
                            ByVal Numeroalbaran As Integer, _
                            ByVal Seriefactura As String, _
                            ByVal Numerofactura As Integer, _
                            ByVal idcliente As Integer, _
                            ByVal Dto As Double, _
                            ByVal Dtopp As Double, _
                            ByVal Idfpago As Integer, _
                            ByVal Fecha As Date, _
                            ByVal Entregado As Double, _
                            ByVal Observaciones As String, _
                            ByVal Facturado As Boolean, _
                            ByVal Contabilizado As Boolean, _
                            ByVal pagado As Boolean, _
                            ByVal Naturaleza As String, _
                            ByVal Idcuenta As String, _
                            ByVal Idcuentaabono As String, _
                            ByVal Iva As Integer, _
                            ByVal Bultos As Integer, _
                            ByVal Idagente1 As Integer, _
                            ByVal Comision1 As Double, _
                            ByVal Idagente2 As Integer, _
                            ByVal Comision2 As Double, _
                            ByVal Idmoneda As Integer, _
                            ByVal Kilos As Double, _
                            ByVal Completo As Boolean, _
                            ByVal idzona As Integer, _
                            ByVal Idrepartidor As Integer, _
                            ByVal Aceptado As Boolean, _
                            ByVal Portes As Double, _
                            ByVal Suplidos As Double, _
                            ByVal Pverde As Boolean, _
                            ByVal Reqfinanciero As Double, _
                            ByVal Fecsalida As Date, _
                            ByVal Idtipoportes As Integer, _
                            ByVal Idtransporte As Integer, _
                            ByVal Expedicion As String, _
                            ByVal tracking As String, _
                            ByVal fecprevistasalida As Date, _
                            ByVal idcodigoespecia As Integer, _
                            ByVal fecprevisto As Date, _
                            ByVal caja As Integer, _
                            ByVal feccontable As Date, _
                            ByVal idincidencias As Integer, _
                            ByVal fecservicio As Date, _
                            ByVal fecvisita As Date, _
                            ByVal liqcomision1 As Boolean, _
                            ByVal liqcomision2 As Boolean, _
                            ByVal idtecnico As Integer, _
                            ByVal fecreparacion As Date, _
                            ByVal bi1 As Double, _
                            ByVal bi2 As Double, _
                            ByVal bi3 As Double, _
                            ByVal bi4 As Double, _
                            ByVal bi5 As Double, _
                            ByVal bi6 As Double, _
                            ByVal bi7 As Double, _
                            ByVal iva1 As Double, _
                            ByVal iva2 As Double, _
                            ByVal iva3 As Double, _
                            ByVal iva4 As Double, _
                            ByVal iva5 As Double, _
                            ByVal iva6 As Double, _
                            ByVal iva7 As Double, _
                            ByVal irq1 As Double, _
                            ByVal irq2 As Double, _
                            ByVal irq3 As Double, _
                            ByVal irq4 As Double, _
                            ByVal irq5 As Double, _
                            ByVal irq6 As Double, _
                            ByVal irq7 As Double, _
                            ByVal irpf1 As Double, _
                            ByVal irpf2 As Double, _
                            ByVal irpf3 As Double, _
                            ByVal irpf4 As Double, _
                            ByVal irpf5 As Double, _
                            ByVal irpf6 As Double, _
                            ByVal irpf7 As Double, _
                            ByVal asunto As String, _
                            ByVal personacontacto As String, _
                            ByVal feccomienzo As Date, _
                            ByVal fecfinalizacion As Date, _
                            ByVal estado As Integer, _
                            ByVal fectope As Date, _
                            ByVal idusuario As Integer, _
                            Optional ByVal idproveedor As Integer = 0, _
                            Optional ByVal idserviciocontratado As Integer = 0, _
                            Optional ByVal idportes As Integer = 0, _
                            Optional ByVal idcde As Integer = 0, _
                            Optional ByVal idreembolso As Integer = 0, _
                            Optional ByVal copia As Boolean = False, _
                            Optional ByVal fechacopia As Date = #1/1/2000#) As Integer

        ' Each call gets a new connection object. SqlClient pooling reuses the physical connection
        ' when the connection string matches exactly. A malformed connection string throws
        ' ArgumentException in this constructor, which is outside the Try below, so it reaches the
        ' caller without a message box.
        Dim con As New SqlConnection(CadenaConexion)
        ' Holds the return code until after the Finally block has run. It starts at 0, but any
        ' exception skips the final assignment, so a caller never receives that 0 from a failed
        ' run.
        Dim miReturnValue As Integer

        ' Only the open step is inside this Try. If opening fails, the message is shown and the
        ' error is passed on to the caller.
        Try
            ' A freshly created connection is Closed, so in practice Open always runs here.
            If con.State <> ConnectionState.Open Then
                con.Open()
            End If
        Catch myerror As SqlException
            ' Only a SqlException, such as an unreachable server or a failed login, is shown to
            ' the user. Other exception types from Open, such as InvalidOperationException, go
            ' straight to the caller with no message.
            MessageBox.Show(myerror.Message)
            ' MessageBox.Show blocks until the user dismisses it. A Throw without an argument then
            ' rethrows the same exception with its original stack trace intact.
            Throw
        End Try


        Dim cmd As New SqlCommand
        cmd.Connection = con
        ' With CommandType.StoredProcedure, SqlClient sends each parameter to the procedure by
        ' name, not by its position in the collection. The Add order below does not matter, but a
        ' name the procedure does not declare makes execution fail.
        cmd.CommandText = "dbo.gestion_ActualizaPedidoVentasC"
        cmd.CommandType = CommandType.StoredProcedure

        Dim Param_Ejercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        Param_Ejercicio.Value = Ejercicio
        cmd.Parameters.Add(Param_Ejercicio)

        ' The argument Centro travels under the name @Idcentro, so renaming either side means
        ' keeping this pair in step.
        Dim Param_Idcentro As New SqlParameter("@Idcentro", SqlDbType.Int)
        Param_Idcentro.Value = Centro
        cmd.Parameters.Add(Param_Idcentro)

        ' Char and NVarChar parameters are created without a Size, so SqlClient sizes each one
        ' from the string it is given. A string argument of Nothing leaves Value as Nothing, which
        ' SqlClient does not send as NULL. The procedure then uses its own default or reports the
        ' parameter as not supplied.
        Dim Param_Serie As New SqlParameter("@Serie", SqlDbType.Char)
        Param_Serie.Value = Serie
        cmd.Parameters.Add(Param_Serie)

        ' Integer values go out as Decimal with no precision or scale set, so SqlClient infers
        ' both from the value. For example, 4521 is sent as a decimal with scale 0 and converted
        ' by the server to the procedure's declared type. The same applies to @Numeroalbaran,
        ' @Numerofactura, @Idcliente, @Bultos and @idproveedor.
        Dim Param_Numero As New SqlParameter("@Numero", SqlDbType.Decimal)
        Param_Numero.Value = Numero
        cmd.Parameters.Add(Param_Numero)

        Dim Param_Seriealbaran As New SqlParameter("@Seriealbaran", SqlDbType.Char)
        Param_Seriealbaran.Value = Seriealbaran
        cmd.Parameters.Add(Param_Seriealbaran)

        Dim Param_Numeroalbaran As New SqlParameter("@Numeroalbaran", SqlDbType.Decimal)
        Param_Numeroalbaran.Value = Numeroalbaran
        cmd.Parameters.Add(Param_Numeroalbaran)

        Dim Param_Seriefactura As New SqlParameter("@Seriefactura", SqlDbType.Char)
        Param_Seriefactura.Value = Seriefactura
        cmd.Parameters.Add(Param_Seriefactura)

        Dim Param_Numerofactura As New SqlParameter("@Numerofactura", SqlDbType.Decimal)
        Param_Numerofactura.Value = Numerofactura
        cmd.Parameters.Add(Param_Numerofactura)

        Dim Param_Idcliente As New SqlParameter("@Idcliente", SqlDbType.Decimal)
        Param_Idcliente.Value = idcliente
        cmd.Parameters.Add(Param_Idcliente)

        ' Float maps directly to a .NET Double, so this value and the other Float parameters
        ' (@Dtopp, @Comision1, @Comision2, @Kilos, @Reqfinanciero) are not rounded on the client
        ' side.
        Dim Param_Dto As New SqlParameter("@Dto", SqlDbType.Float)
        Param_Dto.Value = Dto
        cmd.Parameters.Add(Param_Dto)

        Dim Param_Dtopp As New SqlParameter("@Dtopp", SqlDbType.Float)
        Param_Dtopp.Value = Dtopp
        cmd.Parameters.Add(Param_Dtopp)

        Dim Param_Idfpago As New SqlParameter("@Idfpago", SqlDbType.Int)
        Param_Idfpago.Value = Idfpago
        cmd.Parameters.Add(Param_Idfpago)

        ' DateTime parameters accept only dates from 1 January 1753 onward. A Date argument left
        ' at its Visual Basic default of 1 January 0001 makes the execution below fail with an
        ' out-of-range error. Callers must therefore pass a real date for every date argument,
        ' including ones they do not use.
        Dim Param_Fecha As New SqlParameter("@Fecha", SqlDbType.DateTime)
        Param_Fecha.Value = Fecha
        cmd.Parameters.Add(Param_Fecha)

        ' Money keeps four decimal places, so digits beyond the fourth in a Double such as
        ' 12.345678 do not survive. Values beyond roughly 922 trillion in either direction fail at
        ' execution. The same holds for every Money parameter below.
        Dim Param_Entregado As New SqlParameter("@Entregado", SqlDbType.Money)
        Param_Entregado.Value = Entregado
        cmd.Parameters.Add(Param_Entregado)

        Dim Param_Observaciones As New SqlParameter("@Observaciones", SqlDbType.NVarChar)
        Param_Observaciones.Value = Observaciones
        cmd.Parameters.Add(Param_Observaciones)

        ' Boolean arguments go out as Bit: True becomes 1 and False becomes 0.
        Dim Param_Facturado As New SqlParameter("@Facturado", SqlDbType.Bit)
        Param_Facturado.Value = Facturado
        cmd.Parameters.Add(Param_Facturado)

        Dim Param_Contabilizado As New SqlParameter("@Contabilizado", SqlDbType.Bit)
        Param_Contabilizado.Value = Contabilizado
        cmd.Parameters.Add(Param_Contabilizado)

        Dim Param_Pagado As New SqlParameter("@Pagado", SqlDbType.Bit)
        Param_Pagado.Value = pagado
        cmd.Parameters.Add(Param_Pagado)

        Dim Param_Naturaleza As New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        Param_Naturaleza.Value = Naturaleza
        cmd.Parameters.Add(Param_Naturaleza)

        Dim Param_Idcuenta As New SqlParameter("@Idcuenta", SqlDbType.Char)
        Param_Idcuenta.Value = Idcuenta
        cmd.Parameters.Add(Param_Idcuenta)

        Dim Param_Idcuentaabono As New SqlParameter("@Idcuentaabono", SqlDbType.Char)
        Param_Idcuentaabono.Value = Idcuentaabono
        cmd.Parameters.Add(Param_Idcuentaabono)

        Dim Param_Iva As New SqlParameter("@Iva", SqlDbType.Int)
        Param_Iva.Value = Iva
        cmd.Parameters.Add(Param_Iva)

        Dim Param_Bultos As New SqlParameter("@Bultos", SqlDbType.Decimal)
        Param_Bultos.Value = Bultos
        cmd.Parameters.Add(Param_Bultos)

        Dim Param_Idagente1 As New SqlParameter("@Idagente1", SqlDbType.Int)
        Param_Idagente1.Value = Idagente1
        cmd.Parameters.Add(Param_Idagente1)

        Dim Param_Comision1 As New SqlParameter("@Comision1", SqlDbType.Float)
        Param_Comision1.Value = Comision1
        cmd.Parameters.Add(Param_Comision1)

        Dim Param_Idagente2 As New SqlParameter("@Idagente2", SqlDbType.Int)
        Param_Idagente2.Value = Idagente2
        cmd.Parameters.Add(Param_Idagente2)

        Dim Param_Comision2 As New SqlParameter("@Comision2", SqlDbType.Float)
        Param_Comision2.Value = Comision2
        cmd.Parameters.Add(Param_Comision2)

        Dim Param_Idmoneda As New SqlParameter("@Idmoneda", SqlDbType.Int)
        Param_Idmoneda.Value = Idmoneda
        cmd.Parameters.Add(Param_Idmoneda)

        Dim Param_Kilos As New SqlParameter("@Kilos", SqlDbType.Float)
        Param_Kilos.Value = Kilos
        cmd.Parameters.Add(Param_Kilos)

        Dim Param_Completo As New SqlParameter("@Completo", SqlDbType.Bit)
        Param_Completo.Value = Completo
        cmd.Parameters.Add(Param_Completo)

        Dim Param_Idzona As New SqlParameter("@Idzona", SqlDbType.Int)
        Param_Idzona.Value = idzona
        cmd.Parameters.Add(Param_Idzona)

        Dim Param_Idrepartidor As New SqlParameter("@Idrepartidor", SqlDbType.Int)
        Param_Idrepartidor.Value = Idrepartidor
        cmd.Parameters.Add(Param_Idrepartidor)

        Dim Param_Aceptado As New SqlParameter("@Aceptado", SqlDbType.Bit)
        Param_Aceptado.Value = Aceptado
        cmd.Parameters.Add(Param_Aceptado)

        Dim Param_Portes As New SqlParameter("@Portes", SqlDbType.Money)
        Param_Portes.Value = Portes
        cmd.Parameters.Add(Param_Portes)

        Dim Param_Suplidos As New SqlParameter("@Suplidos", SqlDbType.Money)
        Param_Suplidos.Value = Suplidos
        cmd.Parameters.Add(Param_Suplidos)

        Dim Param_Pverde As New SqlParameter("@Pverde", SqlDbType.Bit)
        Param_Pverde.Value = Pverde
        cmd.Parameters.Add(Param_Pverde)

        Dim Param_Reqfinanciero As New SqlParameter("@Reqfinanciero", SqlDbType.Float)
        Param_Reqfinanciero.Value = Reqfinanciero
        cmd.Parameters.Add(Param_Reqfinanciero)

        Dim Param_Fecsalida As New SqlParameter("@Fecsalida", SqlDbType.DateTime)
        Param_Fecsalida.Value = Fecsalida
        cmd.Parameters.Add(Param_Fecsalida)

        Dim Param_Idtipoportes As New SqlParameter("@Idtipoportes", SqlDbType.Int)
        Param_Idtipoportes.Value = Idtipoportes
        cmd.Parameters.Add(Param_Idtipoportes)

        Dim Param_Idtransporte As New SqlParameter("@Idtransporte", SqlDbType.Int)
        Param_Idtransporte.Value = Idtransporte
        cmd.Parameters.Add(Param_Idtransporte)

        Dim Param_Expedicion As New SqlParameter("@expedicion", SqlDbType.Char)
        Param_Expedicion.Value = Expedicion
        cmd.Parameters.Add(Param_Expedicion)

        Dim param_tracking As New SqlParameter("@tracking", SqlDbType.Char)
        param_tracking.Value = tracking
        cmd.Parameters.Add(param_tracking)

        Dim param_fecprevistasalida As New SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        param_fecprevistasalida.Value = fecprevistasalida
        cmd.Parameters.Add(param_fecprevistasalida)

        Dim param_idcodigoespecia As New SqlParameter("@idcodigoespecia", SqlDbType.Int)
        param_idcodigoespecia.Value = idcodigoespecia
        cmd.Parameters.Add(param_idcodigoespecia)

        Dim param_fecprevisto As New SqlParameter("@fecprevisto", SqlDbType.DateTime)
        param_fecprevisto.Value = fecprevisto
        cmd.Parameters.Add(param_fecprevisto)

        Dim param_caja As New SqlParameter("@caja", SqlDbType.Int)
        param_caja.Value = caja
        cmd.Parameters.Add(param_caja)

        Dim param_feccontable As New SqlParameter("@feccontable", SqlDbType.DateTime)
        param_feccontable.Value = feccontable
        cmd.Parameters.Add(param_feccontable)

        Dim param_idincidencias As New SqlParameter("@idincidencias", SqlDbType.Int)
        param_idincidencias.Value = idincidencias
        cmd.Parameters.Add(param_idincidencias)

        Dim param_fecservicio As New SqlParameter("@fecservicio", SqlDbType.DateTime)
        param_fecservicio.Value = fecservicio
        cmd.Parameters.Add(param_fecservicio)

        Dim param_fecvisita As New SqlParameter("@fecvisita", SqlDbType.DateTime)
        param_fecvisita.Value = fecvisita
        cmd.Parameters.Add(param_fecvisita)

        Dim Param_liqcomision1 As New SqlParameter("@liqcomision1", SqlDbType.Bit)
        Param_liqcomision1.Value = liqcomision1
        cmd.Parameters.Add(Param_liqcomision1)

        Dim Param_liqcomision2 As New SqlParameter("@liqcomision2", SqlDbType.Bit)
        Param_liqcomision2.Value = liqcomision2
        cmd.Parameters.Add(Param_liqcomision2)

        Dim Param_Idtecnico As New SqlParameter("@idtecnico", SqlDbType.Int)
        Param_Idtecnico.Value = idtecnico
        cmd.Parameters.Add(Param_Idtecnico)

        Dim Param_fecreparacion As New SqlParameter("@fecreparacion", SqlDbType.DateTime)
        Param_fecreparacion.Value = fecreparacion
        cmd.Parameters.Add(Param_fecreparacion)

        ' The arguments bi1 to bi7, iva1 to iva7, irq1 to irq7 and irpf1 to irpf7 form four
        ' parallel groups of seven Money values, sent under matching numbered names. Nothing here
        ' checks, rounds or totals them; they reach the procedure exactly as the caller computed
        ' them.
        Dim Param_bi1 As New SqlParameter("@bi1", SqlDbType.Money)
        Param_bi1.Value = bi1
        cmd.Parameters.Add(Param_bi1)

        Dim Param_bi2 As New SqlParameter("@bi2", SqlDbType.Money)
        Param_bi2.Value = bi2
        cmd.Parameters.Add(Param_bi2)

        Dim Param_bi3 As New SqlParameter("@bi3", SqlDbType.Money)
        Param_bi3.Value = bi3
        cmd.Parameters.Add(Param_bi3)

        Dim Param_bi4 As New SqlParameter("@bi4", SqlDbType.Money)
        Param_bi4.Value = bi4
        cmd.Parameters.Add(Param_bi4)

        Dim Param_bi5 As New SqlParameter("@bi5", SqlDbType.Money)
        Param_bi5.Value = bi5
        cmd.Parameters.Add(Param_bi5)

        Dim Param_bi6 As New SqlParameter("@bi6", SqlDbType.Money)
        Param_bi6.Value = bi6
        cmd.Parameters.Add(Param_bi6)

        Dim Param_bi7 As New SqlParameter("@bi7", SqlDbType.Money)
        Param_bi7.Value = bi7
        cmd.Parameters.Add(Param_bi7)

        Dim Param_iva1 As New SqlParameter("@iva1", SqlDbType.Money)
        Param_iva1.Value = iva1
        cmd.Parameters.Add(Param_iva1)

        Dim Param_iva2 As New SqlParameter("@iva2", SqlDbType.Money)
        Param_iva2.Value = iva2
        cmd.Parameters.Add(Param_iva2)

        Dim Param_iva3 As New SqlParameter("@iva3", SqlDbType.Money)
        Param_iva3.Value = iva3
        cmd.Parameters.Add(Param_iva3)

        Dim Param_iva4 As New SqlParameter("@iva4", SqlDbType.Money)
        Param_iva4.Value = iva4
        cmd.Parameters.Add(Param_iva4)

        Dim Param_iva5 As New SqlParameter("@iva5", SqlDbType.Money)
        Param_iva5.Value = iva5
        cmd.Parameters.Add(Param_iva5)

        Dim Param_iva6 As New SqlParameter("@iva6", SqlDbType.Money)
        Param_iva6.Value = iva6
        cmd.Parameters.Add(Param_iva6)

        Dim Param_iva7 As New SqlParameter("@iva7", SqlDbType.Money)
        Param_iva7.Value = iva7
        cmd.Parameters.Add(Param_iva7)

        Dim Param_irq1 As New SqlParameter("@irq1", SqlDbType.Money)
        Param_irq1.Value = irq1
        cmd.Parameters.Add(Param_irq1)

        Dim Param_irq2 As New SqlParameter("@irq2", SqlDbType.Money)
        Param_irq2.Value = irq2
        cmd.Parameters.Add(Param_irq2)

        Dim Param_irq3 As New SqlParameter("@irq3", SqlDbType.Money)
        Param_irq3.Value = irq3
        cmd.Parameters.Add(Param_irq3)

        Dim Param_irq4 As New SqlParameter("@irq4", SqlDbType.Money)
        Param_irq4.Value = irq4
        cmd.Parameters.Add(Param_irq4)

        Dim Param_irq5 As New SqlParameter("@irq5", SqlDbType.Money)
        Param_irq5.Value = irq5
        cmd.Parameters.Add(Param_irq5)

        Dim Param_irq6 As New SqlParameter("@irq6", SqlDbType.Money)
        Param_irq6.Value = irq6
        cmd.Parameters.Add(Param_irq6)

        Dim Param_irq7 As New SqlParameter("@irq7", SqlDbType.Money)
        Param_irq7.Value = irq7
        cmd.Parameters.Add(Param_irq7)

        Dim Param_irpf1 As New SqlParameter("@irpf1", SqlDbType.Money)
        Param_irpf1.Value = irpf1
        cmd.Parameters.Add(Param_irpf1)

        Dim Param_irpf2 As New SqlParameter("@irpf2", SqlDbType.Money)
        Param_irpf2.Value = irpf2
        cmd.Parameters.Add(Param_irpf2)

        Dim Param_irpf3 As New SqlParameter("@irpf3", SqlDbType.Money)
        Param_irpf3.Value = irpf3
        cmd.Parameters.Add(Param_irpf3)

        Dim Param_irpf4 As New SqlParameter("@irpf4", SqlDbType.Money)
        Param_irpf4.Value = irpf4
        cmd.Parameters.Add(Param_irpf4)

        Dim Param_irpf5 As New SqlParameter("@irpf5", SqlDbType.Money)
        Param_irpf5.Value = irpf5
        cmd.Parameters.Add(Param_irpf5)

        Dim Param_irpf6 As New SqlParameter("@irpf6", SqlDbType.Money)
        Param_irpf6.Value = irpf6
        cmd.Parameters.Add(Param_irpf6)

        Dim Param_irpf7 As New SqlParameter("@irpf7", SqlDbType.Money)
        Param_irpf7.Value = irpf7
        cmd.Parameters.Add(Param_irpf7)

        ' Free text goes out as NVarChar, so it keeps Unicode characters. The Char parameters
        ' above are non-Unicode and may lose characters that their code page cannot represent.
        Dim Param_asunto As New SqlParameter("@asunto", SqlDbType.NVarChar)
        Param_asunto.Value = asunto
        cmd.Parameters.Add(Param_asunto)

        Dim Param_personacontacto As New SqlParameter("@personacontacto", SqlDbType.NVarChar)
        Param_personacontacto.Value = personacontacto
        cmd.Parameters.Add(Param_personacontacto)

        Dim Param_feccomienzo As New SqlParameter("@feccomienzo", SqlDbType.DateTime)
        Param_feccomienzo.Value = feccomienzo
        cmd.Parameters.Add(Param_feccomienzo)

        Dim Param_fecfinalizacion As New SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        Param_fecfinalizacion.Value = fecfinalizacion
        cmd.Parameters.Add(Param_fecfinalizacion)

        Dim Param_estado As New SqlParameter("@estado", SqlDbType.Int)
        Param_estado.Value = estado
        cmd.Parameters.Add(Param_estado)

        Dim Param_fectope As New SqlParameter("@fectope", SqlDbType.DateTime)
        Param_fectope.Value = fectope
        cmd.Parameters.Add(Param_fectope)

        Dim Param_idusuario As New SqlParameter("@idusuario", SqlDbType.Int)
        Param_idusuario.Value = idusuario
        cmd.Parameters.Add(Param_idusuario)

        ' The optional arguments start here. idproveedor goes out as Decimal like the integer keys
        ' above, while the other optional integers are sent as Int.
        Dim Param_idproveedor As New SqlParameter("@idproveedor", SqlDbType.Decimal)
        Param_idproveedor.Value = idproveedor
        cmd.Parameters.Add(Param_idproveedor)

        Dim Param_idserviciocontratado As New SqlParameter("@idserviciocontratado", SqlDbType.Int)
        Param_idserviciocontratado.Value = idserviciocontratado
        cmd.Parameters.Add(Param_idserviciocontratado)

        Dim Param_idportes As New SqlParameter("@idportes", SqlDbType.Int)
        Param_idportes.Value = idportes
        cmd.Parameters.Add(Param_idportes)

        Dim Param_idcde As New SqlParameter("@idcde", SqlDbType.Int)
        Param_idcde.Value = idcde
        cmd.Parameters.Add(Param_idcde)

        Dim Param_idreembolso As New SqlParameter("@idreembolso", SqlDbType.Int)
        Param_idreembolso.Value = idreembolso
        cmd.Parameters.Add(Param_idreembolso)

        ' copia is sent even when the caller omits it, as False, so the procedure always receives
        ' an explicit value instead of falling back to its own default.
        Dim Param_copia As New SqlParameter("@copia", SqlDbType.Bit)
        Param_copia.Value = copia
        cmd.Parameters.Add(Param_copia)

        ' fechacopia defaults to 1 January 2000, which is inside the DateTime range, so omitting
        ' it never triggers the date range failure described above.
        Dim Param_fechacopia As New SqlParameter("@fechacopia", SqlDbType.DateTime)
        Param_fechacopia.Value = fechacopia
        cmd.Parameters.Add(Param_fechacopia)

        ' Direction ReturnValue makes this slot receive the procedure's RETURN code. Its name is
        ' used only for the lookup after execution and is not sent as an input.
        Dim Parameter As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Parameter.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(Parameter)


        ' Errors raised by the procedure or by parameter conversion are not caught here and reach
        ' the caller. The Finally below still closes the connection.
        Try
            ' The returned row count is ignored; only the return value is used. A call that runs
            ' past the default 30-second command timeout also ends here with an exception.
            cmd.ExecuteNonQuery()


            ' The Int return value arrives boxed as Object, is converted to Short, and is widened
            ' back to Integer on assignment. A return of 3 yields 3. A code outside -32768 to
            ' 32767, such as 40000, throws OverflowException here, after the procedure has already
            ' run.
            miReturnValue = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Runs both on success and on any exception from the two lines above, so the command
            ' and connection are released either way. Close returns the connection to the pool.
            cmd.Dispose()
            con.Close()
        End Try
        ' Assigning to the function name sets the result. This line is reached only when both the
        ' execution and the Short conversion succeeded.
        ActualizaPedidoVentas1 = miReturnValue


    End Function

End Class
End Namespace
