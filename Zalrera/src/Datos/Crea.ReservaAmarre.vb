' Creates one mooring reservation record by calling the SQL Server stored procedure
' dbo.gestion_NuevoReservaAmarre and returns the integer the procedure hands back with RETURN.
' Control runs in a straight line through a single method: it opens a connection from the supplied
' connection string, builds a stored-procedure command, binds each argument to a named and typed
' parameter, adds a return-value parameter last, executes, reads that value and closes the
' connection in a Finally block. Each call makes its own connection and command, so calls share no
' state. Connection failures are shown to the user in a Windows Forms message box before they are
' rethrown; failures during execution are not shown.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms

Namespace Datos
Partial Public Class Crea
	''' <summary>
	''' Returns the value of the procedure's RETURN statement, read from the return-value parameter
	''' after ExecuteNonQuery; any result set or row count the procedure produces is ignored. No
	''' parameter is Optional, so every caller must pass all of them in this exact positional order.
	''' Arguments with the same type sit side by side (bi1..bi7, servicio1..servicio40), so a
	''' shifted argument still compiles and lands in the wrong column. A String argument passed as
	''' Nothing leaves the parameter's Value null, which ADO.NET treats as "not supplied" rather
	''' than SQL NULL. The procedure then uses its default for that parameter or fails if it has
	''' none.
	''' </summary>
	Public Function NuevoReservaAmarre( _
ByVal CadenaConexion As String, ByVal numeroamarre As String, ByVal Ejercicio As Integer, _
ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal ejeralbaran As Integer, _
ByVal centroalbaran As Integer, ByVal Seriealbaran As String, ByVal Numeroalbaran As Integer, _
ByVal ejerfactura As Integer, ByVal centrofactura As Integer, ByVal Seriefactura As String, _
ByVal Numerofactura As Integer, ByVal idcliente As Integer, ByVal idpropietario As Integer, ByVal Dto As Double, _
ByVal Dtopp As Double, ByVal Idfpago As Integer, ByVal Fecha As Date, _
ByVal Entregado As Double, ByVal Observaciones As String, ByVal Facturado As Boolean, _
ByVal Contabilizado As Boolean, ByVal pagado As Boolean, ByVal Naturaleza As String, ByVal Idcuenta As String, _
ByVal Idcuentaabono As String, ByVal Iva As Integer, ByVal Bultos As Integer, _
ByVal Idagente1 As Integer, ByVal Comision1 As Double, ByVal Idagente2 As Integer, _
ByVal Comision2 As Double, ByVal Idmoneda As Integer, ByVal Kilos As Double, ByVal Completo As Boolean, _
ByVal idzona As Integer, ByVal Idrepartidor As Integer, ByVal Aceptado As Boolean, _
ByVal Portes As Double, ByVal Suplidos As Double, ByVal Pverde As Boolean, ByVal Reqfinanciero As Double, _
ByVal Fecsalida As Date, ByVal Idtipoportes As Integer, ByVal Idtransporte As Integer, _
ByVal Expedicion As String, ByVal tracking As String, ByVal fecprevistasalida As Date, _
ByVal idcodigoespecia As Integer, ByVal fecprevisto As Date, _
ByVal caja As Integer, ByVal feccontable As Date, ByVal idincidencias As Integer, _
ByVal fecservicio As Date, ByVal fecvisita As Date, ByVal liqcomision1 As Boolean, _
ByVal liqcomision2 As Boolean, ByVal idtecnico As Integer, ByVal fecreparacion As Date, _
ByVal bi1 As Double, ByVal bi2 As Double, ByVal bi3 As Double, ByVal bi4 As Double, ByVal bi5 As Double, _
ByVal bi6 As Double, ByVal bi7 As Double, ByVal iva1 As Double, ByVal iva2 As Double, ByVal iva3 As Double, _
ByVal iva4 As Double, ByVal iva5 As Double, ByVal iva6 As Double, ByVal iva7 As Double, ByVal irq1 As Double, _
ByVal irq2 As Double, ByVal irq3 As Double, ByVal irq4 As Double, ByVal irq5 As Double, ByVal irq6 As Double, _
ByVal irq7 As Double, ByVal irpf1 As Double, ByVal irpf2 As Double, ByVal irpf3 As Double, _
ByVal irpf4 As Double, ByVal irpf5 As Double, ByVal irpf6 As Double, ByVal irpf7 As Double, ByVal asunto As String, _
ByVal personacontacto As String, ByVal feccomienzo As Date, ByVal fecfinalizacion As Date, _
ByVal estado As Integer, ByVal fectope As Date, _
ByVal idusuario As Integer, ByVal idproveedor As Integer, ByVal idserviciocontratado As Integer, _
ByVal idportes As Integer, ByVal idcde As Integer, ByVal idreembolso As Integer, _
ByVal copia As Boolean, ByVal fechacopia As Date, ByVal mesesduracion As Integer, _
ByVal renovacionautomatica As Boolean, ByVal periocidad As Integer, _
ByVal modofacturacion As Integer, ByVal ipc As Double, ByVal localizacion As String, _
ByVal manga As Double, ByVal eslora As Double, ByVal calado As Double, ByVal precioalquilermes As Double, _
ByVal precioalquilerano As Double, ByVal preciodueno As Double, ByVal disponible As Boolean, _
ByVal realquilado As Boolean, ByVal pantalan As Integer, ByVal idtipo As Integer, ByVal idpuerto As Integer, _
ByVal fechaconcesion As Date, ByVal imagen As String, ByVal obsrevaciones As String, ByVal situacionamarre As String, _
ByVal fecalta As Date, ByVal fecbaja As Date, ByVal fecultimoipc As Date, ByVal servicio1 As Boolean, _
ByVal servicio2 As Boolean, ByVal servicio3 As Boolean, ByVal servicio4 As Boolean, ByVal servicio5 As Boolean, ByVal servicio6 As Boolean, _
ByVal servicio7 As Boolean, ByVal servicio8 As Boolean, ByVal servicio9 As Boolean, ByVal servicio10 As Boolean, _
ByVal servicio11 As Boolean, ByVal servicio12 As Boolean, ByVal servicio13 As Boolean, ByVal servicio14 As Boolean, _
ByVal servicio15 As Boolean, ByVal servicio16 As Boolean, ByVal servicio17 As Boolean, ByVal servicio18 As Boolean, _
ByVal servicio19 As Boolean, ByVal servicio20 As Boolean, ByVal servicio21 As Boolean, ByVal servicio22 As Boolean, _
ByVal servicio23 As Boolean, ByVal servicio24 As Boolean, ByVal servicio25 As Boolean, ByVal servicio26 As Boolean, _
ByVal servicio27 As Boolean, ByVal servicio28 As Boolean, ByVal servicio29 As Boolean, ByVal servicio30 As Boolean, _
ByVal servicio31 As Boolean, ByVal servicio32 As Boolean, ByVal servicio33 As Boolean, ByVal servicio34 As Boolean, _
ByVal servicio35 As Boolean, ByVal servicio36 As Boolean, ByVal servicio37 As Boolean, ByVal servicio38 As Boolean, _
ByVal servicio39 As Boolean, ByVal servicio40 As Boolean _
) As Integer
		' The connection is built outside the Try. A malformed connection string therefore throws
		' here without reaching the message box below.
		Dim oConn As New SqlClient.SqlConnection(CadenaConexion)
		' Only SqlException is caught. Other failures from Open, such as
		' InvalidOperationException, reach the caller without a message.
		Try
			' A connection that was just constructed is always Closed, so in practice Open runs on
			' every call. The check only matters if the connection came from elsewhere.
			If oConn.State <> ConnectionState.Open Then
				oConn.Open()
			End If
		Catch oError As SqlClient.SqlException
			' MessageBox.Show is modal and blocks the calling thread until the user dismisses it.
			' This method therefore assumes it runs where a Windows Forms UI can be shown.
			MessageBox.Show(oError.Message)
			' A bare Throw rethrows the same SqlException with its original stack trace. The
			' caller still sees the failure after the user has been told, and no code past this
			' point runs with an unopened connection.
			Throw
		End Try

		' The command is tied to the connection opened above. It is never executed anywhere but
		' inside the Try at the end, where the connection is closed in Finally.
		Dim oCmd As New SqlClient.SqlCommand

		oCmd.Connection = oConn

		' The procedure name is schema-qualified. With CommandType.StoredProcedure, SqlClient
		' sends the parameters by name, not by position.
		oCmd.CommandText = "dbo.gestion_NuevoReservaAmarre"

		' Because binding is by name, the order of the Parameters.Add calls below does not matter
		' to SQL Server. What must match exactly is each "@name" string against the procedure's
		' own parameter names.
		oCmd.CommandType = CommandType.StoredProcedure

		' These variables are declared up front and assigned further down; other parameters are
		' declared inline where they are built. Both styles give one SqlParameter per variable,
		' and each is added to the command exactly once.
		Dim oParamNumeroamarre As SqlClient.SqlParameter
		Dim oParamEjercicio As SqlClient.SqlParameter
		Dim oParamMesesduracion As SqlClient.SqlParameter
		Dim oParamRenovacionAutomatica As SqlClient.SqlParameter
		Dim oParamPeriocidad As SqlClient.SqlParameter
		Dim oParamModofacturacion As SqlClient.SqlParameter
		Dim oParamIpc As SqlClient.SqlParameter
		Dim oParamLocalizacion As SqlClient.SqlParameter
		Dim oParamPropietario As SqlClient.SqlParameter
		Dim oParamManga As SqlClient.SqlParameter
		Dim oParamEslora As SqlClient.SqlParameter
		Dim oParamCalado As SqlClient.SqlParameter
		Dim oParamPrecioAlqMes As SqlClient.SqlParameter
		Dim oParamPrecioAlqAno As SqlClient.SqlParameter
		Dim oParamPrecioDueno As SqlClient.SqlParameter
		Dim oParamDisponible As SqlClient.SqlParameter
		Dim oParamRealquilado As SqlClient.SqlParameter
		Dim oParamPantalan As SqlClient.SqlParameter
		Dim oParamIdTipo As SqlClient.SqlParameter
		Dim oParamIdPuerto As SqlClient.SqlParameter
		Dim oParamFechaConcesion As SqlClient.SqlParameter
		Dim oParamImagen As SqlClient.SqlParameter
		Dim oParamObsrevaciones As SqlClient.SqlParameter
		Dim oParamSituacionAmarre As SqlClient.SqlParameter
		Dim oParamFecAlta As SqlClient.SqlParameter
		Dim oParamFecBaja As SqlClient.SqlParameter
		Dim oParamFecUltimoIpc As SqlClient.SqlParameter
		Dim oParamServicio1 As SqlClient.SqlParameter
		Dim oParamServicio2 As SqlClient.SqlParameter
		Dim oParamServicio3 As SqlClient.SqlParameter
		Dim oParamServicio4 As SqlClient.SqlParameter
		Dim oParamServicio5 As SqlClient.SqlParameter
		Dim oParamServicio6 As SqlClient.SqlParameter
		Dim oParamServicio7 As SqlClient.SqlParameter
		Dim oParamServicio8 As SqlClient.SqlParameter
		Dim oParamServicio9 As SqlClient.SqlParameter
		Dim oParamServicio10 As SqlClient.SqlParameter
		Dim oParamServicio11 As SqlClient.SqlParameter
		Dim oParamServicio12 As SqlClient.SqlParameter
		Dim oParamServicio13 As SqlClient.SqlParameter
		Dim oParamServicio14 As SqlClient.SqlParameter
		Dim oParamServicio15 As SqlClient.SqlParameter
		Dim oParamServicio16 As SqlClient.SqlParameter
		Dim oParamServicio17 As SqlClient.SqlParameter
		Dim oParamServicio18 As SqlClient.SqlParameter
		Dim oParamServicio19 As SqlClient.SqlParameter
		Dim oParamServicio20 As SqlClient.SqlParameter
		Dim oParamServicio21 As SqlClient.SqlParameter
		Dim oParamServicio22 As SqlClient.SqlParameter
		Dim oParamServicio23 As SqlClient.SqlParameter
		Dim oParamServicio24 As SqlClient.SqlParameter
		Dim oParamServicio25 As SqlClient.SqlParameter
		Dim oParamServicio26 As SqlClient.SqlParameter
		Dim oParamServicio27 As SqlClient.SqlParameter
		Dim oParamServicio28 As SqlClient.SqlParameter
		Dim oParamServicio29 As SqlClient.SqlParameter
		Dim oParamServicio30 As SqlClient.SqlParameter
		Dim oParamServicio31 As SqlClient.SqlParameter
		Dim oParamServicio32 As SqlClient.SqlParameter
		Dim oParamServicio33 As SqlClient.SqlParameter
		Dim oParamServicio34 As SqlClient.SqlParameter
		Dim oParamServicio35 As SqlClient.SqlParameter
		Dim oParamServicio36 As SqlClient.SqlParameter
		Dim oParamServicio37 As SqlClient.SqlParameter
		Dim oParamServicio38 As SqlClient.SqlParameter
		Dim oParamServicio39 As SqlClient.SqlParameter
		Dim oParamServicio40 As SqlClient.SqlParameter

		' NVarChar is given without a size, so SqlClient infers the size from the length of the
		' string at execution. The value reaches the procedure unchanged and is only cut if the
		' procedure's own parameter is shorter.
		oParamNumeroamarre = New SqlClient.SqlParameter("@numeroamarre", SqlDbType.NVarChar)
		oParamNumeroamarre.Value = numeroamarre
		oCmd.Parameters.Add(oParamNumeroamarre)

		' Int parameters take the VB Integer directly, so the full 32-bit range passes through
		' unchanged.
		oParamEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
		oParamEjercicio.Value = Ejercicio
		oCmd.Parameters.Add(oParamEjercicio)

		' The SQL name @Idcentro is filled from the argument named Centro. The VB and SQL names
		' differ, so searching for one will not find the other.
		Dim oParamIdcentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
		oParamIdcentro.Value = Centro
		oCmd.Parameters.Add(oParamIdcentro)

		' Char without a size also takes its length from the value, so the series text is sent
		' exactly as passed.
		Dim oParamSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
		oParamSerie.Value = Serie
		oCmd.Parameters.Add(oParamSerie)

		' The Integer argument Numero is sent with SqlDbType.Decimal. The widening is exact, so
		' Numero = 1234 arrives as the decimal 1234 with no rounding.
		Dim oParamNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
		oParamNumero.Value = Numero
		oCmd.Parameters.Add(oParamNumero)

		' Next come the delivery-note key parts (@ejeralbaran, @centroalbaran, @seriealbaran,
		' @numeroalbaran). They are bound one-to-one from the arguments of the same names, in the
		' same shape as the reservation's own exercise, centre, series and number above.
		Dim oParamEjeralbaran As New SqlClient.SqlParameter("@ejeralbaran", SqlDbType.Int)
		oParamEjeralbaran.Value = ejeralbaran
		oCmd.Parameters.Add(oParamEjeralbaran)

		Dim oParamCentroalbaran As New SqlClient.SqlParameter("@centroalbaran", SqlDbType.Int)
		oParamCentroalbaran.Value = centroalbaran
		oCmd.Parameters.Add(oParamCentroalbaran)

		Dim oParamSeriealbaran As New SqlClient.SqlParameter("@seriealbaran", SqlDbType.Char)
		oParamSeriealbaran.Value = Seriealbaran
		oCmd.Parameters.Add(oParamSeriealbaran)

		' The delivery-note number goes as Int, while the reservation number above and the invoice
		' number below go as Decimal. All three are VB Integer arguments.
		Dim oParamNumeroalbaran As New SqlClient.SqlParameter("@numeroalbaran", SqlDbType.Int)
		oParamNumeroalbaran.Value = Numeroalbaran
		oCmd.Parameters.Add(oParamNumeroalbaran)

		' The invoice key parts follow the same pattern as the delivery-note parts, again from the
		' same-named arguments.
		Dim oParamEjerfactura As New SqlClient.SqlParameter("@ejerfactura", SqlDbType.Int)
		oParamEjerfactura.Value = ejerfactura
		oCmd.Parameters.Add(oParamEjerfactura)

		Dim oParamCentrofactura As New SqlClient.SqlParameter("@centrofactura", SqlDbType.Int)
		oParamCentrofactura.Value = centrofactura
		oCmd.Parameters.Add(oParamCentrofactura)

		Dim oParamSeriefactura As New SqlClient.SqlParameter("@Seriefactura", SqlDbType.Char)
		oParamSeriefactura.Value = Seriefactura
		oCmd.Parameters.Add(oParamSeriefactura)

		Dim oParamNumerofactura As New SqlClient.SqlParameter("@Numerofactura", SqlDbType.Decimal)
		oParamNumerofactura.Value = Numerofactura
		oCmd.Parameters.Add(oParamNumerofactura)

		' The client id, an Integer argument, is sent as Decimal; the same holds for
		' @idpropietario below and @idproveedor later. For example, idcliente = 15 arrives as 15.
		Dim oParamIdcliente As New SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
		oParamIdcliente.Value = idcliente
		oCmd.Parameters.Add(oParamIdcliente)

		' @idpropietario fills one of the variables declared up front. It is bound in the middle
		' of the inline-declared parameters, which has no effect on name-based binding.
		oParamPropietario = New SqlClient.SqlParameter("@idpropietario", SqlDbType.Decimal)
		oParamPropietario.Value = idpropietario
		oCmd.Parameters.Add(oParamPropietario)

		' Float is SQL Server's 64-bit floating type and matches VB Double bit for bit. Discount
		' values therefore pass through without conversion loss.
		Dim oParamDto As New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
		oParamDto.Value = Dto
		oCmd.Parameters.Add(oParamDto)

		Dim oParamDtopp As New SqlClient.SqlParameter("@Dtopp", SqlDbType.Float)
		oParamDtopp.Value = Dtopp
		oCmd.Parameters.Add(oParamDtopp)

		Dim oParamIdfpago As New SqlClient.SqlParameter("@Idfpago", SqlDbType.Int)
		oParamIdfpago.Value = Idfpago
		oCmd.Parameters.Add(oParamIdfpago)

		' Every DateTime parameter in this method is fed from a non-nullable VB Date, so a date is
		' always sent. Date.MinValue, the default of an unset Date, lies below the lowest value
		' SQL datetime accepts. Passing it for any date argument makes ExecuteNonQuery fail, and
		' the catch near the top does not cover that.
		Dim oParamFecha As New SqlClient.SqlParameter("@Fecha", SqlDbType.DateTime)
		oParamFecha.Value = Fecha
		oCmd.Parameters.Add(oParamFecha)

		' Money stores four decimal places, so a Double such as 12.34567 is sent as 12.3457. The
		' same rounding applies to every Money parameter below: portes, suplidos, the
		' bi/iva/req/irpf amounts and the three prices.
		Dim oParamEntregado As New SqlClient.SqlParameter("@Entregado", SqlDbType.Money)
		oParamEntregado.Value = Entregado
		oCmd.Parameters.Add(oParamEntregado)

		Dim oParamObservaciones As New SqlClient.SqlParameter("@Observaciones", SqlDbType.NVarChar)
		oParamObservaciones.Value = Observaciones
		oCmd.Parameters.Add(oParamObservaciones)

		' Bit parameters take VB Booleans, True becoming 1 and False becoming 0. All Boolean
		' arguments, including the forty service flags, follow this rule.
		Dim oParamFacturado As New SqlClient.SqlParameter("@Facturado", SqlDbType.Bit)
		oParamFacturado.Value = Facturado
		oCmd.Parameters.Add(oParamFacturado)

		Dim oParamContabilizado As New SqlClient.SqlParameter("@Contabilizado", SqlDbType.Bit)
		oParamContabilizado.Value = Contabilizado
		oCmd.Parameters.Add(oParamContabilizado)

		Dim oParamPagado As New SqlClient.SqlParameter("@Pagado", SqlDbType.Bit)
		oParamPagado.Value = pagado
		oCmd.Parameters.Add(oParamPagado)

		' Naturaleza goes as NVarChar while the account ids below go as Char. Both take their
		' length from the value.
		Dim oParamNaturaleza As New SqlClient.SqlParameter("@Naturaleza", SqlDbType.NVarChar)
		oParamNaturaleza.Value = Naturaleza
		oCmd.Parameters.Add(oParamNaturaleza)

		Dim oParamIdcuenta As New SqlClient.SqlParameter("@Idcuenta", SqlDbType.Char)
		oParamIdcuenta.Value = Idcuenta
		oCmd.Parameters.Add(oParamIdcuenta)

		Dim oParamIdcuentaabono As New SqlClient.SqlParameter("@Idcuentaabono", SqlDbType.Char)
		oParamIdcuentaabono.Value = Idcuentaabono
		oCmd.Parameters.Add(oParamIdcuentaabono)

		Dim oParamIva As New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
		oParamIva.Value = Iva
		oCmd.Parameters.Add(oParamIva)

		' Bultos is an Integer argument sent as Decimal, exact as with the other
		' Integer-to-Decimal bindings.
		Dim oParamBultos As New SqlClient.SqlParameter("@Bultos", SqlDbType.Decimal)
		oParamBultos.Value = Bultos
		oCmd.Parameters.Add(oParamBultos)

		' The two agents and their commissions come in pairs: @Idagente1/@Comision1 and
		' @Idagente2/@Comision2. Ids go as Int and commissions as Float.
		Dim oParamIdagente1 As New SqlClient.SqlParameter("@Idagente1", SqlDbType.Int)
		oParamIdagente1.Value = Idagente1
		oCmd.Parameters.Add(oParamIdagente1)

		Dim oParamComision1 As New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
		oParamComision1.Value = Comision1
		oCmd.Parameters.Add(oParamComision1)

		Dim oParamIdagente2 As New SqlClient.SqlParameter("@Idagente2", SqlDbType.Int)
		oParamIdagente2.Value = Idagente2
		oCmd.Parameters.Add(oParamIdagente2)

		Dim oParamComision2 As New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
		oParamComision2.Value = Comision2
		oCmd.Parameters.Add(oParamComision2)

		Dim oParamIdmoneda As New SqlClient.SqlParameter("@idmoneda", SqlDbType.Int)
		oParamIdmoneda.Value = Idmoneda
		oCmd.Parameters.Add(oParamIdmoneda)

		Dim oParamKilos As New SqlClient.SqlParameter("@Kilos", SqlDbType.Float)
		oParamKilos.Value = Kilos
		oCmd.Parameters.Add(oParamKilos)

		Dim oParamCompleto As New SqlClient.SqlParameter("@Completo", SqlDbType.Bit)
		oParamCompleto.Value = Completo
		oCmd.Parameters.Add(oParamCompleto)

		Dim oParamIdzona As New SqlClient.SqlParameter("@Idzona", SqlDbType.Int)
		oParamIdzona.Value = idzona
		oCmd.Parameters.Add(oParamIdzona)

		Dim oParamIdrepartidor As New SqlClient.SqlParameter("@Idrepartidor", SqlDbType.Int)
		oParamIdrepartidor.Value = Idrepartidor
		oCmd.Parameters.Add(oParamIdrepartidor)

		Dim oParamAceptado As New SqlClient.SqlParameter("@Aceptado", SqlDbType.Bit)
		oParamAceptado.Value = Aceptado
		oCmd.Parameters.Add(oParamAceptado)

		' Portes and Suplidos are Money parameters, rounded to four decimals as described above.
		Dim oParamPortes As New SqlClient.SqlParameter("@Portes", SqlDbType.Money)
		oParamPortes.Value = Portes
		oCmd.Parameters.Add(oParamPortes)

		Dim oParamSuplidos As New SqlClient.SqlParameter("@Suplidos", SqlDbType.Money)
		oParamSuplidos.Value = Suplidos
		oCmd.Parameters.Add(oParamSuplidos)

		Dim oParamPverde As New SqlClient.SqlParameter("@pverde", SqlDbType.Bit)
		oParamPverde.Value = Pverde
		oCmd.Parameters.Add(oParamPverde)

		' @reqfinanciero is Float even though it sits among money-type values. Its Double argument
		' is therefore not rounded to four places.
		Dim oParamReqfinanciero As New SqlClient.SqlParameter("@reqfinanciero", SqlDbType.Float)
		oParamReqfinanciero.Value = Reqfinanciero
		oCmd.Parameters.Add(oParamReqfinanciero)

		Dim oParamFecsalida As New SqlClient.SqlParameter("@fecsalida", SqlDbType.DateTime)
		oParamFecsalida.Value = Fecsalida
		oCmd.Parameters.Add(oParamFecsalida)

		Dim oParamIdtipoportes As New SqlClient.SqlParameter("@Idtipoportes", SqlDbType.Int)
		oParamIdtipoportes.Value = Idtipoportes
		oCmd.Parameters.Add(oParamIdtipoportes)

		Dim oParamIdtransporte As New SqlClient.SqlParameter("@Idtransporte", SqlDbType.Int)
		oParamIdtransporte.Value = Idtransporte
		oCmd.Parameters.Add(oParamIdtransporte)

		' @expedicion and @tracking are Char parameters whose length comes from the passed string.
		Dim oParamexpedicion As New SqlClient.SqlParameter("@expedicion", SqlDbType.Char)
		oParamexpedicion.Value = Expedicion
		oCmd.Parameters.Add(oParamexpedicion)

		Dim oParamtracking As New SqlClient.SqlParameter("@tracking", SqlDbType.Char)
		oParamtracking.Value = tracking
		oCmd.Parameters.Add(oParamtracking)


		' From here the block binds a run of dates and ids, each fed from the same-named argument.
		' Every date here is subject to the SQL datetime range rule above.
		Dim oParamfecprevistasalida As New SqlClient.SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
		oParamfecprevistasalida.Value = fecprevistasalida
		oCmd.Parameters.Add(oParamfecprevistasalida)

		Dim oParamIdcodigoespecia As New SqlClient.SqlParameter("@idcodigoespecia", SqlDbType.Int)
		oParamIdcodigoespecia.Value = idcodigoespecia
		oCmd.Parameters.Add(oParamIdcodigoespecia)

		Dim oParamfecprevisto As New SqlClient.SqlParameter("@fecprevisto", SqlDbType.DateTime)
		oParamfecprevisto.Value = fecprevisto
		oCmd.Parameters.Add(oParamfecprevisto)

		Dim oParamcaja As New SqlClient.SqlParameter("@caja", SqlDbType.Int)
		oParamcaja.Value = caja
		oCmd.Parameters.Add(oParamcaja)

		Dim oParamfeccontable As New SqlClient.SqlParameter("@feccontable", SqlDbType.DateTime)
		oParamfeccontable.Value = feccontable
		oCmd.Parameters.Add(oParamfeccontable)

		Dim oParamidincidencias As New SqlClient.SqlParameter("@idincidencias", SqlDbType.Int)
		oParamidincidencias.Value = idincidencias
		oCmd.Parameters.Add(oParamidincidencias)

		Dim oParamfecservicio As New SqlClient.SqlParameter("@fecservicio", SqlDbType.DateTime)
		oParamfecservicio.Value = fecservicio
		oCmd.Parameters.Add(oParamfecservicio)

		Dim oParamfecvisita As New SqlClient.SqlParameter("@fecvisita", SqlDbType.DateTime)
		oParamfecvisita.Value = fecvisita
		oCmd.Parameters.Add(oParamfecvisita)

		' @liqcomision1 and @liqcomision2 pair with Comision1 and Comision2 by number, but the
		' method itself never relates them; each is bound independently.
		Dim oParamliqcomision1 As New SqlClient.SqlParameter("@liqcomision1", SqlDbType.Bit)
		oParamliqcomision1.Value = liqcomision1
		oCmd.Parameters.Add(oParamliqcomision1)

		Dim oParamliqcomision2 As New SqlClient.SqlParameter("@liqcomision2", SqlDbType.Bit)
		oParamliqcomision2.Value = liqcomision2
		oCmd.Parameters.Add(oParamliqcomision2)

		Dim oParamidtecnico As New SqlClient.SqlParameter("@idtecnico", SqlDbType.Int)
		oParamidtecnico.Value = idtecnico
		oCmd.Parameters.Add(oParamidtecnico)

		Dim oParamfecreparacion As New SqlClient.SqlParameter("@fecreparacion", SqlDbType.DateTime)
		oParamfecreparacion.Value = fecreparacion
		oCmd.Parameters.Add(oParamfecreparacion)

		' The amounts come as seven numbered sets: bi, iva, req and irpf, each numbered 1 to 7.
		' The nth argument of each set goes to the SQL parameter with the same number, for example
		' bi3 to @bi3 and iva3 to @iva3. Nothing here checks or computes any relation between
		' them; the caller supplies every figure.
		Dim oParambi1 As New SqlClient.SqlParameter("@bi1", SqlDbType.Money)
		oParambi1.Value = bi1
		oCmd.Parameters.Add(oParambi1)

		Dim oParambi2 As New SqlClient.SqlParameter("@bi2", SqlDbType.Money)
		oParambi2.Value = bi2
		oCmd.Parameters.Add(oParambi2)

		Dim oParambi3 As New SqlClient.SqlParameter("@bi3", SqlDbType.Money)
		oParambi3.Value = bi3
		oCmd.Parameters.Add(oParambi3)

		Dim oParambi4 As New SqlClient.SqlParameter("@bi4", SqlDbType.Money)
		oParambi4.Value = bi4
		oCmd.Parameters.Add(oParambi4)

		Dim oParambi5 As New SqlClient.SqlParameter("@bi5", SqlDbType.Money)
		oParambi5.Value = bi5
		oCmd.Parameters.Add(oParambi5)

		Dim oParambi6 As New SqlClient.SqlParameter("@bi6", SqlDbType.Money)
		oParambi6.Value = bi6
		oCmd.Parameters.Add(oParambi6)

		Dim oParambi7 As New SqlClient.SqlParameter("@bi7", SqlDbType.Money)
		oParambi7.Value = bi7
		oCmd.Parameters.Add(oParambi7)

		' Each @ivaN is a Money amount taken from the Double argument ivaN. It is separate from
		' the Integer @Iva bound earlier.
		Dim oParamiva1 As New SqlClient.SqlParameter("@iva1", SqlDbType.Money)
		oParamiva1.Value = iva1
		oCmd.Parameters.Add(oParamiva1)

		Dim oParamiva2 As New SqlClient.SqlParameter("@iva2", SqlDbType.Money)
		oParamiva2.Value = iva2
		oCmd.Parameters.Add(oParamiva2)

		Dim oParamiva3 As New SqlClient.SqlParameter("@iva3", SqlDbType.Money)
		oParamiva3.Value = iva3
		oCmd.Parameters.Add(oParamiva3)

		Dim oParamiva4 As New SqlClient.SqlParameter("@iva4", SqlDbType.Money)
		oParamiva4.Value = iva4
		oCmd.Parameters.Add(oParamiva4)

		Dim oParamiva5 As New SqlClient.SqlParameter("@iva5", SqlDbType.Money)
		oParamiva5.Value = iva5
		oCmd.Parameters.Add(oParamiva5)

		Dim oParamiva6 As New SqlClient.SqlParameter("@iva6", SqlDbType.Money)
		oParamiva6.Value = iva6
		oCmd.Parameters.Add(oParamiva6)

		Dim oParamiva7 As New SqlClient.SqlParameter("@iva7", SqlDbType.Money)
		oParamiva7.Value = iva7
		oCmd.Parameters.Add(oParamiva7)

		' The SQL parameters are named @req1..@req7, but their values come from the VB arguments
		' irq1..irq7. For example, irq5 = 2.5 is sent as @req5 = 2.5. Renaming either side without
		' the other breaks this mapping.
		Dim oParamreq1 As New SqlClient.SqlParameter("@req1", SqlDbType.Money)
		oParamreq1.Value = irq1
		oCmd.Parameters.Add(oParamreq1)

		Dim oParamreq2 As New SqlClient.SqlParameter("@req2", SqlDbType.Money)
		oParamreq2.Value = irq2
		oCmd.Parameters.Add(oParamreq2)

		Dim oParamreq3 As New SqlClient.SqlParameter("@req3", SqlDbType.Money)
		oParamreq3.Value = irq3
		oCmd.Parameters.Add(oParamreq3)

		Dim oParamreq4 As New SqlClient.SqlParameter("@req4", SqlDbType.Money)
		oParamreq4.Value = irq4
		oCmd.Parameters.Add(oParamreq4)

		Dim oParamreq5 As New SqlClient.SqlParameter("@req5", SqlDbType.Money)
		oParamreq5.Value = irq5
		oCmd.Parameters.Add(oParamreq5)

		Dim oParamreq6 As New SqlClient.SqlParameter("@req6", SqlDbType.Money)
		oParamreq6.Value = irq6
		oCmd.Parameters.Add(oParamreq6)

		Dim oParamreq7 As New SqlClient.SqlParameter("@req7", SqlDbType.Money)
		oParamreq7.Value = irq7
		oCmd.Parameters.Add(oParamreq7)

		' The @irpfN parameters take the irpfN arguments one-to-one, as Money values.
		Dim oParamirpf1 As New SqlClient.SqlParameter("@irpf1", SqlDbType.Money)
		oParamirpf1.Value = irpf1
		oCmd.Parameters.Add(oParamirpf1)

		Dim oParamirpf2 As New SqlClient.SqlParameter("@irpf2", SqlDbType.Money)
		oParamirpf2.Value = irpf2
		oCmd.Parameters.Add(oParamirpf2)

		Dim oParamirpf3 As New SqlClient.SqlParameter("@irpf3", SqlDbType.Money)
		oParamirpf3.Value = irpf3
		oCmd.Parameters.Add(oParamirpf3)

		Dim oParamirpf4 As New SqlClient.SqlParameter("@irpf4", SqlDbType.Money)
		oParamirpf4.Value = irpf4
		oCmd.Parameters.Add(oParamirpf4)

		Dim oParamirpf5 As New SqlClient.SqlParameter("@irpf5", SqlDbType.Money)
		oParamirpf5.Value = irpf5
		oCmd.Parameters.Add(oParamirpf5)

		Dim oParamirpf6 As New SqlClient.SqlParameter("@irpf6", SqlDbType.Money)
		oParamirpf6.Value = irpf6
		oCmd.Parameters.Add(oParamirpf6)

		Dim oParamirpf7 As New SqlClient.SqlParameter("@irpf7", SqlDbType.Money)
		oParamirpf7.Value = irpf7
		oCmd.Parameters.Add(oParamirpf7)

		' @asunto and @personacontacto are free text sent as NVarChar with their length taken from
		' the value.
		Dim oParamasunto As New SqlClient.SqlParameter("@asunto", SqlDbType.NVarChar)
		oParamasunto.Value = asunto
		oCmd.Parameters.Add(oParamasunto)

		Dim oParampersonacontacto As New SqlClient.SqlParameter("@personacontacto", SqlDbType.NVarChar)
		oParampersonacontacto.Value = personacontacto
		oCmd.Parameters.Add(oParampersonacontacto)

		' @feccomienzo, @fecfinalizacion and @fectope are sent exactly as passed. This method does
		' not check that the start precedes the end or that the deadline falls between them.
		Dim oParamfeccomienzo As New SqlClient.SqlParameter("@feccomienzo", SqlDbType.DateTime)
		oParamfeccomienzo.Value = feccomienzo
		oCmd.Parameters.Add(oParamfeccomienzo)

		Dim oParamfecfinalizacion As New SqlClient.SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
		oParamfecfinalizacion.Value = fecfinalizacion
		oCmd.Parameters.Add(oParamfecfinalizacion)

		Dim oParamestado As New SqlClient.SqlParameter("@estado", SqlDbType.Int)
		oParamestado.Value = estado
		oCmd.Parameters.Add(oParamestado)

		Dim oParamfectope As New SqlClient.SqlParameter("@fectope", SqlDbType.DateTime)
		oParamfectope.Value = fectope
		oCmd.Parameters.Add(oParamfectope)

		Dim oParamidusuario As New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
		oParamidusuario.Value = idusuario
		oCmd.Parameters.Add(oParamidusuario)


		' @idproveedor is another Integer id sent as Decimal.
		Dim oParamidproveedor As New SqlClient.SqlParameter("@idproveedor", SqlDbType.Decimal)
		oParamidproveedor.Value = idproveedor
		oCmd.Parameters.Add(oParamidproveedor)

		Dim oParamidserviciocontratado As New SqlClient.SqlParameter("@idserviciocontratado", SqlDbType.Int)
		oParamidserviciocontratado.Value = idserviciocontratado
		oCmd.Parameters.Add(oParamidserviciocontratado)

		Dim oParamidportes As New SqlClient.SqlParameter("@idportes", SqlDbType.Int)
		oParamidportes.Value = idportes
		oCmd.Parameters.Add(oParamidportes)

		Dim oParamidcde As New SqlClient.SqlParameter("@idcde", SqlDbType.Int)
		oParamidcde.Value = idcde
		oCmd.Parameters.Add(oParamidcde)

		Dim oParamidreembolso As New SqlClient.SqlParameter("@idreembolso", SqlDbType.Int)
		oParamidreembolso.Value = idreembolso
		oCmd.Parameters.Add(oParamidreembolso)

		' @copia and @fechacopia are bound independently. A date must be supplied even when copia
		' is False, and it must still be within the SQL datetime range.
		Dim oParamCopia As New SqlClient.SqlParameter("@copia", SqlDbType.Bit)
		oParamCopia.Value = copia
		oCmd.Parameters.Add(oParamCopia)

		Dim oParamFechaCopia As New SqlClient.SqlParameter("@fechacopia", SqlDbType.DateTime)
		oParamFechaCopia.Value = fechacopia
		oCmd.Parameters.Add(oParamFechaCopia)

		' From this point the variables declared at the top of the method are assigned, one per
		' parameter, in the order they were declared.
		oParamMesesduracion = New SqlClient.SqlParameter("@mesesduracion", SqlDbType.Int)
		oParamMesesduracion.Value = mesesduracion
		oCmd.Parameters.Add(oParamMesesduracion)

		oParamRenovacionAutomatica = New SqlClient.SqlParameter("@renovacionautomatica", SqlDbType.Bit)
		oParamRenovacionAutomatica.Value = renovacionautomatica
		oCmd.Parameters.Add(oParamRenovacionAutomatica)

		' @periocidad and @modofacturacion are plain Int values. This method does not check that
		' they are in range; any Integer is forwarded.
		oParamPeriocidad = New SqlClient.SqlParameter("@periocidad", SqlDbType.Int)
		oParamPeriocidad.Value = periocidad
		oCmd.Parameters.Add(oParamPeriocidad)

		oParamModofacturacion = New SqlClient.SqlParameter("@modofacturacion", SqlDbType.Int)
		oParamModofacturacion.Value = modofacturacion
		oCmd.Parameters.Add(oParamModofacturacion)

		' @ipc is Float, so the Double is sent unrounded.
		oParamIpc = New SqlClient.SqlParameter("@ipc", SqlDbType.Float)
		oParamIpc.Value = ipc
		oCmd.Parameters.Add(oParamIpc)

		oParamLocalizacion = New SqlClient.SqlParameter("@localizacion", SqlDbType.NVarChar)
		oParamLocalizacion.Value = localizacion
		oCmd.Parameters.Add(oParamLocalizacion)

		' The three hull dimensions (@manga, @eslora, @calado) are Float and pass through as
		' given. No check for zero or negative values happens here.
		oParamManga = New SqlClient.SqlParameter("@manga", SqlDbType.Float)
		oParamManga.Value = manga
		oCmd.Parameters.Add(oParamManga)

		oParamEslora = New SqlClient.SqlParameter("@eslora", SqlDbType.Float)
		oParamEslora.Value = eslora
		oCmd.Parameters.Add(oParamEslora)

		oParamCalado = New SqlClient.SqlParameter("@calado", SqlDbType.Float)
		oParamCalado.Value = calado
		oCmd.Parameters.Add(oParamCalado)

		' The monthly, yearly and owner prices are Money, rounded to four decimals when sent. This
		' method does not derive one from another.
		oParamPrecioAlqMes = New SqlClient.SqlParameter("@precioalquilermes", SqlDbType.Money)
		oParamPrecioAlqMes.Value = precioalquilermes
		oCmd.Parameters.Add(oParamPrecioAlqMes)

		oParamPrecioAlqAno = New SqlClient.SqlParameter("@precioalquilerano", SqlDbType.Money)
		oParamPrecioAlqAno.Value = precioalquilerano
		oCmd.Parameters.Add(oParamPrecioAlqAno)

		oParamPrecioDueno = New SqlClient.SqlParameter("@preciodueno", SqlDbType.Money)
		oParamPrecioDueno.Value = preciodueno
		oCmd.Parameters.Add(oParamPrecioDueno)

		oParamDisponible = New SqlClient.SqlParameter("@disponible", SqlDbType.Bit)
		oParamDisponible.Value = disponible
		oCmd.Parameters.Add(oParamDisponible)

		oParamRealquilado = New SqlClient.SqlParameter("@realquilado", SqlDbType.Bit)
		oParamRealquilado.Value = realquilado
		oCmd.Parameters.Add(oParamRealquilado)

		' @pantalan, @idtipo and @idpuerto are Int ids forwarded as given.
		oParamPantalan = New SqlClient.SqlParameter("@pantalan", SqlDbType.Int)
		oParamPantalan.Value = pantalan
		oCmd.Parameters.Add(oParamPantalan)

		oParamIdTipo = New SqlClient.SqlParameter("@idtipo", SqlDbType.Int)
		oParamIdTipo.Value = idtipo
		oCmd.Parameters.Add(oParamIdTipo)

		oParamIdPuerto = New SqlClient.SqlParameter("@idpuerto", SqlDbType.Int)
		oParamIdPuerto.Value = idpuerto
		oCmd.Parameters.Add(oParamIdPuerto)

		oParamFechaConcesion = New SqlClient.SqlParameter("@fechaconcesion", SqlDbType.DateTime)
		oParamFechaConcesion.Value = fechaconcesion
		oCmd.Parameters.Add(oParamFechaConcesion)

		' @imagen is sent as NVarChar text; this method only forwards the string it receives.
		oParamImagen = New SqlClient.SqlParameter("@imagen", SqlDbType.NVarChar)
		oParamImagen.Value = imagen
		oCmd.Parameters.Add(oParamImagen)

		' @obsrevaciones is a separate parameter from the @Observaciones added earlier. It carries
		' the argument obsrevaciones, not Observaciones, so the two texts reach the procedure
		' independently.
		oParamObsrevaciones = New SqlClient.SqlParameter("@obsrevaciones", SqlDbType.NVarChar)
		oParamObsrevaciones.Value = obsrevaciones
		oCmd.Parameters.Add(oParamObsrevaciones)

		oParamSituacionAmarre = New SqlClient.SqlParameter("@situacionamarre", SqlDbType.NVarChar)
		oParamSituacionAmarre.Value = situacionamarre
		oCmd.Parameters.Add(oParamSituacionAmarre)

		' The three dates @fecalta, @fecbaja and @fecultimoipc all must be supplied and within the
		' SQL datetime range, even where a caller has no value for them.
		oParamFecAlta = New SqlClient.SqlParameter("@fecalta", SqlDbType.DateTime)
		oParamFecAlta.Value = fecalta
		oCmd.Parameters.Add(oParamFecAlta)

		oParamFecBaja = New SqlClient.SqlParameter("@fecbaja", SqlDbType.DateTime)
		oParamFecBaja.Value = fecbaja
		oCmd.Parameters.Add(oParamFecBaja)

		oParamFecUltimoIpc = New SqlClient.SqlParameter("@fecultimoipc", SqlDbType.DateTime)
		oParamFecUltimoIpc.Value = fecultimoipc
		oCmd.Parameters.Add(oParamFecUltimoIpc)

		' Forty Bit flags follow, servicio1 through servicio40, each mapped to @servicioN with the
		' same number. For example, servicio12 = True is sent as @servicio12 = 1.
		oParamServicio1 = New SqlClient.SqlParameter("@servicio1", SqlDbType.Bit)
		oParamServicio1.Value = servicio1
		oCmd.Parameters.Add(oParamServicio1)

		oParamServicio2 = New SqlClient.SqlParameter("@servicio2", SqlDbType.Bit)
		oParamServicio2.Value = servicio2
		oCmd.Parameters.Add(oParamServicio2)

		oParamServicio3 = New SqlClient.SqlParameter("@servicio3", SqlDbType.Bit)
		oParamServicio3.Value = servicio3
		oCmd.Parameters.Add(oParamServicio3)

		oParamServicio4 = New SqlClient.SqlParameter("@servicio4", SqlDbType.Bit)
		oParamServicio4.Value = servicio4
		oCmd.Parameters.Add(oParamServicio4)

		oParamServicio5 = New SqlClient.SqlParameter("@servicio5", SqlDbType.Bit)
		oParamServicio5.Value = servicio5
		oCmd.Parameters.Add(oParamServicio5)

		oParamServicio6 = New SqlClient.SqlParameter("@servicio6", SqlDbType.Bit)
		oParamServicio6.Value = servicio6
		oCmd.Parameters.Add(oParamServicio6)

		oParamServicio7 = New SqlClient.SqlParameter("@servicio7", SqlDbType.Bit)
		oParamServicio7.Value = servicio7
		oCmd.Parameters.Add(oParamServicio7)

		oParamServicio8 = New SqlClient.SqlParameter("@servicio8", SqlDbType.Bit)
		oParamServicio8.Value = servicio8
		oCmd.Parameters.Add(oParamServicio8)

		oParamServicio9 = New SqlClient.SqlParameter("@servicio9", SqlDbType.Bit)
		oParamServicio9.Value = servicio9
		oCmd.Parameters.Add(oParamServicio9)

		oParamServicio10 = New SqlClient.SqlParameter("@servicio10", SqlDbType.Bit)
		oParamServicio10.Value = servicio10
		oCmd.Parameters.Add(oParamServicio10)

		oParamServicio11 = New SqlClient.SqlParameter("@servicio11", SqlDbType.Bit)
		oParamServicio11.Value = servicio11
		oCmd.Parameters.Add(oParamServicio11)

		oParamServicio12 = New SqlClient.SqlParameter("@servicio12", SqlDbType.Bit)
		oParamServicio12.Value = servicio12
		oCmd.Parameters.Add(oParamServicio12)

		oParamServicio13 = New SqlClient.SqlParameter("@servicio13", SqlDbType.Bit)
		oParamServicio13.Value = servicio13
		oCmd.Parameters.Add(oParamServicio13)

		oParamServicio14 = New SqlClient.SqlParameter("@servicio14", SqlDbType.Bit)
		oParamServicio14.Value = servicio14
		oCmd.Parameters.Add(oParamServicio14)

		oParamServicio15 = New SqlClient.SqlParameter("@servicio15", SqlDbType.Bit)
		oParamServicio15.Value = servicio15
		oCmd.Parameters.Add(oParamServicio15)

		oParamServicio16 = New SqlClient.SqlParameter("@servicio16", SqlDbType.Bit)
		oParamServicio16.Value = servicio16
		oCmd.Parameters.Add(oParamServicio16)

		oParamServicio17 = New SqlClient.SqlParameter("@servicio17", SqlDbType.Bit)
		oParamServicio17.Value = servicio17
		oCmd.Parameters.Add(oParamServicio17)

		oParamServicio18 = New SqlClient.SqlParameter("@servicio18", SqlDbType.Bit)
		oParamServicio18.Value = servicio18
		oCmd.Parameters.Add(oParamServicio18)

		oParamServicio19 = New SqlClient.SqlParameter("@servicio19", SqlDbType.Bit)
		oParamServicio19.Value = servicio19
		oCmd.Parameters.Add(oParamServicio19)

		oParamServicio20 = New SqlClient.SqlParameter("@servicio20", SqlDbType.Bit)
		oParamServicio20.Value = servicio20
		oCmd.Parameters.Add(oParamServicio20)

		oParamServicio21 = New SqlClient.SqlParameter("@servicio21", SqlDbType.Bit)
		oParamServicio21.Value = servicio21
		oCmd.Parameters.Add(oParamServicio21)

		oParamServicio22 = New SqlClient.SqlParameter("@servicio22", SqlDbType.Bit)
		oParamServicio22.Value = servicio22
		oCmd.Parameters.Add(oParamServicio22)

		oParamServicio23 = New SqlClient.SqlParameter("@servicio23", SqlDbType.Bit)
		oParamServicio23.Value = servicio23
		oCmd.Parameters.Add(oParamServicio23)

		oParamServicio24 = New SqlClient.SqlParameter("@servicio24", SqlDbType.Bit)
		oParamServicio24.Value = servicio24
		oCmd.Parameters.Add(oParamServicio24)

		oParamServicio25 = New SqlClient.SqlParameter("@servicio25", SqlDbType.Bit)
		oParamServicio25.Value = servicio25
		oCmd.Parameters.Add(oParamServicio25)

		oParamServicio26 = New SqlClient.SqlParameter("@servicio26", SqlDbType.Bit)
		oParamServicio26.Value = servicio26
		oCmd.Parameters.Add(oParamServicio26)

		oParamServicio27 = New SqlClient.SqlParameter("@servicio27", SqlDbType.Bit)
		oParamServicio27.Value = servicio27
		oCmd.Parameters.Add(oParamServicio27)

		oParamServicio28 = New SqlClient.SqlParameter("@servicio28", SqlDbType.Bit)
		oParamServicio28.Value = servicio28
		oCmd.Parameters.Add(oParamServicio28)

		oParamServicio29 = New SqlClient.SqlParameter("@servicio29", SqlDbType.Bit)
		oParamServicio29.Value = servicio29
		oCmd.Parameters.Add(oParamServicio29)

		oParamServicio30 = New SqlClient.SqlParameter("@servicio30", SqlDbType.Bit)
		oParamServicio30.Value = servicio30
		oCmd.Parameters.Add(oParamServicio30)

		oParamServicio31 = New SqlClient.SqlParameter("@servicio31", SqlDbType.Bit)
		oParamServicio31.Value = servicio31
		oCmd.Parameters.Add(oParamServicio31)

		oParamServicio32 = New SqlClient.SqlParameter("@servicio32", SqlDbType.Bit)
		oParamServicio32.Value = servicio32
		oCmd.Parameters.Add(oParamServicio32)

		oParamServicio33 = New SqlClient.SqlParameter("@servicio33", SqlDbType.Bit)
		oParamServicio33.Value = servicio33
		oCmd.Parameters.Add(oParamServicio33)

		oParamServicio34 = New SqlClient.SqlParameter("@servicio34", SqlDbType.Bit)
		oParamServicio34.Value = servicio34
		oCmd.Parameters.Add(oParamServicio34)

		oParamServicio35 = New SqlClient.SqlParameter("@servicio35", SqlDbType.Bit)
		oParamServicio35.Value = servicio35
		oCmd.Parameters.Add(oParamServicio35)

		oParamServicio36 = New SqlClient.SqlParameter("@servicio36", SqlDbType.Bit)
		oParamServicio36.Value = servicio36
		oCmd.Parameters.Add(oParamServicio36)

		oParamServicio37 = New SqlClient.SqlParameter("@servicio37", SqlDbType.Bit)
		oParamServicio37.Value = servicio37
		oCmd.Parameters.Add(oParamServicio37)

		oParamServicio38 = New SqlClient.SqlParameter("@servicio38", SqlDbType.Bit)
		oParamServicio38.Value = servicio38
		oCmd.Parameters.Add(oParamServicio38)

		oParamServicio39 = New SqlClient.SqlParameter("@servicio39", SqlDbType.Bit)
		oParamServicio39.Value = servicio39
		oCmd.Parameters.Add(oParamServicio39)

		oParamServicio40 = New SqlClient.SqlParameter("@servicio40", SqlDbType.Bit)
		oParamServicio40.Value = servicio40
		oCmd.Parameters.Add(oParamServicio40)

		' A ReturnValue parameter receives the integer from the procedure's RETURN statement. The
		' "@RETURN_VALUE" name is what the lookup after execution uses, so the two strings must
		' stay identical.
		Dim oParamReturnValue As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)

		oParamReturnValue.Direction = ParameterDirection.ReturnValue

		' Adding it last keeps it apart from the input parameters, though with name binding its
		' position is not significant.
		oCmd.Parameters.Add(oParamReturnValue)

		' idReturn starts at 0 and only changes if execution and the read both succeed; otherwise
		' the exception leaves the method before Return.
		Dim idReturn As Integer
		Try
			' SQL errors raised here are not caught, so no message box appears. The exception
			' propagates to the caller after the Finally block closes the connection.
			oCmd.ExecuteNonQuery()

			' The return value is populated once ExecuteNonQuery completes. A stored procedure's
			' return value is an int, and SQL Server returns 0 when the procedure ends without an
			' explicit RETURN. For example, RETURN 57 makes this method return 57.
			idReturn = CType(oCmd.Parameters("@RETURN_VALUE").Value, Integer)
		Finally
			' Closing in Finally releases the connection whether execution succeeded or threw.
			oConn.Close()
		End Try
		Return idReturn
	End Function

End Class
End Namespace
