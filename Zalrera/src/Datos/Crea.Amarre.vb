Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Crea


    ''' <summary>
    ''' Registers one mooring berth through the stored procedure dbo.gestion_NuevoAmarre and returns
    ''' the integer the procedure gives back with RETURN, which callers take as the new record
    ''' number. Each argument is bound to a procedure parameter by name. Adding, removing or
    ''' renaming an argument needs the same change in the procedure's signature, or the call fails
    ''' when it runs, reporting a missing or unknown parameter.
    ''' </summary>
    Public Function NuevoAmarre(ByVal CadenaConexion As String, _
ByVal numeroamarre As String, _
ByVal Ejercicio As Integer, _
ByVal Centro As Integer, _
ByVal Serie As String, _
ByVal Numero As Integer, _
ByVal ejeralbaran As Integer, _
ByVal centroalbaran As Integer, _
ByVal Seriealbaran As String, _
ByVal Numeroalbaran As Integer, _
ByVal ejerfactura As Integer, _
ByVal centrofactura As Integer, _
ByVal Seriefactura As String, _
ByVal Numerofactura As Integer, _
ByVal idcliente As Integer, _
ByVal idpropietario As Integer, _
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
ByVal idproveedor As Integer, _
ByVal idserviciocontratado As Integer, _
ByVal idportes As Integer, _
ByVal idcde As Integer, _
ByVal idreembolso As Integer, _
ByVal copia As Boolean, _
ByVal fechacopia As Date, _
ByVal mesesduracion As Integer, _
ByVal renovacionautomatica As Boolean, _
ByVal periocidad As Integer, _
ByVal modofacturacion As Integer, _
ByVal ipc As Double, _
ByVal localizacion As String, _
ByVal manga As Double, _
ByVal eslora As Double, _
ByVal calado As Double, _
ByVal precioalquilermes As Double, _
ByVal precioalquilerano As Double, _
ByVal preciodueno As Double, _
ByVal disponible As Boolean, _
ByVal realquilado As Boolean, _
ByVal pantalan As Integer, _
ByVal idtipo As Integer, _
ByVal idpuerto As Integer, _
ByVal fechaconcesion As Date, _
ByVal imagen As String, _
ByVal obsrevaciones As String, _
ByVal situacionamarre As String, _
ByVal fecalta As Date, _
ByVal fecbaja As Date, _
ByVal fecultimoipc As Date, _
ByVal servicio1 As Boolean, _
ByVal servicio2 As Boolean, _
ByVal servicio3 As Boolean, _
ByVal servicio4 As Boolean, _
ByVal servicio5 As Boolean, _
ByVal servicio6 As Boolean, _
ByVal servicio7 As Boolean, _
ByVal servicio8 As Boolean, _
ByVal servicio9 As Boolean, _
ByVal servicio10 As Boolean, _
ByVal servicio11 As Boolean, _
ByVal servicio12 As Boolean, _
ByVal servicio13 As Boolean, _
ByVal servicio14 As Boolean, _
ByVal servicio15 As Boolean, _
ByVal servicio16 As Boolean, _
ByVal servicio17 As Boolean, _
ByVal servicio18 As Boolean, _
ByVal servicio19 As Boolean, _
ByVal servicio20 As Boolean, _
ByVal servicio21 As Boolean, _
ByVal servicio22 As Boolean, _
ByVal servicio23 As Boolean, _
ByVal servicio24 As Boolean, _
ByVal servicio25 As Boolean, _
ByVal servicio26 As Boolean, _
ByVal servicio27 As Boolean, _
ByVal servicio28 As Boolean, _
ByVal servicio29 As Boolean, _
ByVal servicio30 As Boolean, _
ByVal servicio31 As Boolean, _
ByVal servicio32 As Boolean, _
ByVal servicio33 As Boolean, _
ByVal servicio34 As Boolean, _
ByVal servicio35 As Boolean, _
ByVal servicio36 As Boolean, _
ByVal servicio37 As Boolean, _
ByVal servicio38 As Boolean, _
ByVal servicio39 As Boolean, _
ByVal servicio40 As Boolean) As Integer

        ' The SqlConnection constructor parses the connection string and throws ArgumentException
        ' for a malformed one. That happens here, outside the Try below, so it goes straight to
        ' the caller.
        Dim acceso As New SqlConnection(CadenaConexion)
        ' A freshly constructed SqlConnection is always Closed, so the State test always leads to
        ' Open here. The test could only skip Open for a connection that was already open, and
        ' acceso as built just above never is.
        Try
            If acceso.State <> ConnectionState.Open Then
                ' Open either takes an idle physical connection from the pool that matches
                ' CadenaConexion or logs in to the server. It blocks the calling thread until it
                ' succeeds, fails, or the connect timeout of the connection string runs out.
                acceso.Open()
            End If
        Catch ex As System.Data.SqlClient.SqlException
            ' Only SqlException is shown here and then rethrown; any other exception type raised by
            ' Open passes to the caller unchanged.
            MessageBox.Show(ex.Message)
            ' The bare Throw rethrows the same SqlException with its original stack trace.
            ' MessageBox.Show is modal, so this line runs only after the user closes the box, and
            ' in that case no command is built or run.
            Throw
        End Try

        ' No CommandTimeout is set, so SqlClient's default of 30 seconds applies to the procedure
        ' call.
        Dim comando As New SqlCommand

        ' No Transaction is assigned, so the procedure runs outside any transaction started in
        ' this function. Whatever it writes is kept or undone by the procedure's own statements,
        ' not by this code.
        comando.Connection = acceso
        ' The dbo prefix makes the name resolve to the same procedure whatever the login's default
        ' schema is.
        comando.CommandText = "dbo.gestion_NuevoAmarre"
        ' With StoredProcedure, SqlClient sends each parameter under its ParameterName. The order
        ' of the Add calls below therefore does not have to follow the order in which the
        ' procedure declares its parameters, but every name must match one the procedure declares.
        comando.CommandType = CommandType.StoredProcedure

        ' paramvalue receives the procedure's RETURN value. SqlClient fills it because of its
        ' ReturnValue direction, so adding it last rather than first makes no difference.
        Dim paramvalue As New SqlParameter
        ' Each of these objects starts with no name, value or type. Below, each one except
        ' paramvalue gets all three and is then added to comando once.
        Dim parameter_numeroamarre As New SqlParameter
        ' parameter_eje, parameter_cen, parameter_ser and parameter_num carry Ejercicio, Centro,
        ' Serie and Numero. The short-named eje, cen, cod and num declared a few lines down carry
        ' the delivery-note fields instead.
        Dim parameter_eje As New SqlParameter
        Dim parameter_cen As New SqlParameter
        Dim parameter_ser As New SqlParameter
        Dim parameter_num As New SqlParameter
        ' eje and parameter_eje are both Int. Swapping the two variables in the bindings below
        ' would exchange the two years silently, because both parameter names would still be valid
        ' and both types would still match.
        Dim eje As New SqlParameter
        Dim cen As New SqlParameter
        ' cod carries the text Seriealbaran, not a number. Of the four short names it is the only
        ' one holding a String.
        Dim cod As New SqlParameter
        Dim num As New SqlParameter
        ' parameter_fac, paramter_serf, parameter_numf and efacturacion together send the four
        ' invoice fields. The Dim order here has no effect on what is sent.
        Dim parameter_fac As New SqlParameter
        Dim paramter_serf As New SqlParameter
        Dim parameter_numf As New SqlParameter
        Dim efacturacion As New SqlParameter
        ' paramter_idc and parameter_ido carry idcliente and idpropietario. Both are later sent as
        ' Decimal rather than Int.
        Dim paramter_idc As New SqlParameter
        Dim parameter_ido As New SqlParameter
        Dim parameter_dto1 As New SqlParameter
        Dim param_dtopp As New SqlParameter
        Dim parameter_fpago As New SqlParameter
        Dim parameter_fecha As New SqlParameter
        Dim parameter_entregado As New SqlParameter
        Dim parameter_observaciones As New SqlParameter
        Dim parameter_facturado As New SqlParameter
        Dim parameter_contabilizado As New SqlParameter
        Dim parameter_pagado As New SqlParameter
        Dim parameter_naturaleza As New SqlParameter
        Dim parameter_idcuenta As New SqlParameter
        Dim parameter_idcuentaabono As New SqlParameter
        Dim parameter_iva As New SqlParameter
        Dim parameter_bultos As New SqlParameter
        Dim parameter_idagente1 As New SqlParameter
        Dim parameter_comision1 As New SqlParameter
        Dim parameter_idagente2 As New SqlParameter
        Dim parameter_comision2 As New SqlParameter
        Dim parameter_idmoneda As New SqlParameter
        Dim parameter_kilos As New SqlParameter
        Dim parameter_completo As New SqlParameter
        Dim parameter_idzona As New SqlParameter
        Dim parameter_idrepartidor As New SqlParameter
        Dim parameter_aceptado As New SqlParameter
        Dim parameter_portes As New SqlParameter
        Dim parameter_suplidos As New SqlParameter
        Dim parameter_pverde As New SqlParameter
        Dim parameter_reqfinanciero As New SqlParameter
        Dim parameter_fecsalida As New SqlParameter
        Dim parameter_idtipoportes As New SqlParameter
        Dim parameter_idtransporte As New SqlParameter
        Dim parameter_expedicion As New SqlParameter
        Dim parameter_tracking As New SqlParameter
        Dim parameter_fecprevistasalida As New SqlParameter
        Dim parameter_idcodigoespecia As New SqlParameter
        Dim parameter_fecprevisto As New SqlParameter
        Dim parameter_caja As New SqlParameter
        Dim parameter_feccontable As New SqlParameter
        Dim parameter_idincidencias As New SqlParameter
        Dim parameter_fecservicio As New SqlParameter
        Dim parameter_fecvisita As New SqlParameter
        Dim parameter_liqcomision1 As New SqlParameter
        Dim parameter_liqcomision2 As New SqlParameter
        Dim parameter_idtecnico As New SqlParameter
        Dim parameter_fecreparacion As New SqlParameter
        Dim parameter_bi1 As New SqlParameter
        Dim parameter_bi2 As New SqlParameter
        Dim parameter_bi3 As New SqlParameter
        Dim parameter_bi4 As New SqlParameter
        Dim parameter_bi5 As New SqlParameter
        Dim parameter_bi6 As New SqlParameter
        Dim parameter_bi7 As New SqlParameter
        Dim parameter_iva1 As New SqlParameter
        Dim parameter_iva2 As New SqlParameter
        Dim parameter_iva3 As New SqlParameter
        Dim parameter_iva4 As New SqlParameter
        Dim parameter_iva5 As New SqlParameter
        Dim parameter_iva6 As New SqlParameter
        Dim parameter_iva7 As New SqlParameter
        Dim parameter_req1 As New SqlParameter
        Dim parameter_req2 As New SqlParameter
        Dim parameter_req3 As New SqlParameter
        Dim parameter_req4 As New SqlParameter
        Dim parameter_req5 As New SqlParameter
        Dim parameter_req6 As New SqlParameter
        Dim parameter_req7 As New SqlParameter
        Dim parameter_irpf1 As New SqlParameter
        Dim parameter_irpf2 As New SqlParameter
        Dim parameter_irpf3 As New SqlParameter
        Dim parameter_irpf4 As New SqlParameter
        Dim parameter_irpf5 As New SqlParameter
        Dim parameter_irpf6 As New SqlParameter
        Dim parameter_irpf7 As New SqlParameter
        Dim parameter_asunto As New SqlParameter
        Dim parameter_personacontacto As New SqlParameter
        Dim parameter_feccomienzo As New SqlParameter
        Dim parameter_fecfinalizacion As New SqlParameter
        Dim parameter_estado As New SqlParameter
        Dim parameter_fectope As New SqlParameter
        Dim parameter_idusuario As New SqlParameter
        Dim parameter_idproveedor As New SqlParameter
        Dim parameter_idserviciocontratado As New SqlParameter
        Dim parameter_idportes As New SqlParameter
        Dim parameter_idcde As New SqlParameter
        Dim parameter_idreembolso As New SqlParameter
        Dim parameter_copia As New SqlParameter
        Dim parameter_fechacopia As New SqlParameter
        Dim parameter_mesesduracion As New SqlParameter
        Dim parameter_renovacionautomatica As New SqlParameter
        Dim parameter_periocidad As New SqlParameter
        Dim parameter_modofacturacion As New SqlParameter
        Dim parameter_ipc As New SqlParameter
        Dim parameter_localizacion As New SqlParameter
        Dim parameter_manga As New SqlParameter
        Dim parameter_eslora As New SqlParameter
        Dim parameter_calado As New SqlParameter
        Dim parameter_precioalquilermes As New SqlParameter
        Dim parameter_precioalquilerano As New SqlParameter
        Dim parameter_preciodueno As New SqlParameter
        Dim parameter_disponible As New SqlParameter
        Dim parameter_realquilado As New SqlParameter
        Dim parameter_pantalan As New SqlParameter
        Dim parameter_idtipo As New SqlParameter
        Dim parameter_idpuerto As New SqlParameter
        Dim parameter_fechaconcesion As New SqlParameter
        Dim parameter_imagen As New SqlParameter
        Dim parameter_obsrevaciones As New SqlParameter
        Dim parameter_situacionamarre As New SqlParameter
        Dim parameter_fecalta As New SqlParameter
        Dim parameter_fecbaja As New SqlParameter
        Dim parameter_fecultimoipc As New SqlParameter
        ' The forty servicio objects are declared one by one rather than as an array. A
        ' forty-first flag would need a new Dim, a new argument, a new binding block and a
        ' matching procedure parameter.
        Dim parameter_servicio1 As New SqlParameter
        Dim parameter_servicio2 As New SqlParameter
        Dim parameter_servicio3 As New SqlParameter
        Dim parameter_servicio4 As New SqlParameter
        Dim parameter_servicio5 As New SqlParameter
        Dim parameter_servicio6 As New SqlParameter
        Dim parameter_servicio7 As New SqlParameter
        Dim parameter_servicio8 As New SqlParameter
        Dim parameter_servicio9 As New SqlParameter
        Dim parameter_servicio10 As New SqlParameter
        Dim parameter_servicio11 As New SqlParameter
        Dim parameter_servicio12 As New SqlParameter
        Dim parameter_servicio13 As New SqlParameter
        Dim parameter_servicio14 As New SqlParameter
        Dim parameter_servicio15 As New SqlParameter
        Dim parameter_servicio16 As New SqlParameter
        Dim parameter_servicio17 As New SqlParameter
        Dim parameter_servicio18 As New SqlParameter
        Dim parameter_servicio19 As New SqlParameter
        Dim parameter_servicio20 As New SqlParameter
        Dim parameter_servicio21 As New SqlParameter
        Dim parameter_servicio22 As New SqlParameter
        Dim parameter_servicio23 As New SqlParameter
        Dim parameter_servicio24 As New SqlParameter
        Dim parameter_servicio25 As New SqlParameter
        Dim parameter_servicio26 As New SqlParameter
        Dim parameter_servicio27 As New SqlParameter
        Dim parameter_servicio28 As New SqlParameter
        Dim parameter_servicio29 As New SqlParameter
        Dim parameter_servicio30 As New SqlParameter
        Dim parameter_servicio31 As New SqlParameter
        Dim parameter_servicio32 As New SqlParameter
        Dim parameter_servicio33 As New SqlParameter
        Dim parameter_servicio34 As New SqlParameter
        Dim parameter_servicio35 As New SqlParameter
        Dim parameter_servicio36 As New SqlParameter
        Dim parameter_servicio37 As New SqlParameter
        Dim parameter_servicio38 As New SqlParameter
        Dim parameter_servicio39 As New SqlParameter
        Dim parameter_servicio40 As New SqlParameter


        ' String arguments that are Nothing leave the parameter with no value. SqlClient then does
        ' not send it, and the procedure either applies its own default or fails for a missing
        ' parameter. An empty string is sent as a zero-length string, not as NULL.
        parameter_numeroamarre.Value = numeroamarre
        ' Value, ParameterName and SqlDbType can be set in any order with the same result, because
        ' nothing is sent before ExecuteNonQuery. The explicit SqlDbType set afterwards replaces
        ' whatever type SqlClient inferred from the assigned Value.
        parameter_numeroamarre.ParameterName = "@numeroamarre"
        ' NVarChar keeps the text as Unicode, so accented characters such as those in 'pantalán'
        ' reach the procedure unchanged.
        parameter_numeroamarre.SqlDbType = System.Data.SqlDbType.NVarChar
        ' Once added, the parameter belongs to comando's collection. Adding the same SqlParameter
        ' object to another command's collection throws ArgumentException until it has been
        ' removed from this one.
        comando.Parameters.Add(parameter_numeroamarre)

        'Ejercicio
        parameter_eje.Value = Ejercicio
        ' Ejercicio is bound under the argument's own name, as most parameters below are. The
        ' exceptions, such as Centro to @Idcentro and irq1 to @req1, are the ones to check when
        ' the procedure changes.
        parameter_eje.ParameterName = "@Ejercicio"
        ' Int has the same 32-bit signed width as a VB Integer, so every Ejercicio value fits and
        ' arrives unchanged, with no rounding and no range check needed.
        parameter_eje.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_eje)

        'Centro
        parameter_cen.Value = Centro
        ' The VB argument Centro is bound to "@Idcentro"; a rename on either side must keep this
        ' pair in step.
        parameter_cen.ParameterName = "@Idcentro"
        ' @Idcentro is Int like @Ejercicio, so Centro travels as a plain 32-bit integer. Only its
        ' name differs from the argument's.
        parameter_cen.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_cen)

        ' Serie, Seriealbaran and Seriefactura are the three series fields, all sent as Char. Each
        ' sits beside a year, a centre and a number of its own group.
        parameter_ser.Value = Serie
        parameter_ser.ParameterName = "@Serie"
        ' Char is fixed-length, and the server pads a shorter value with trailing spaces up to the
        ' declared length. For example, 'A' held in a char(3) reads back as 'A  '.
        parameter_ser.SqlDbType = System.Data.SqlDbType.Char
        comando.Parameters.Add(parameter_ser)

        ' ParameterName is set before Value here, the reverse of the neighbouring blocks. The
        ' result is the same, since both properties are only read when the command runs.
        parameter_num.ParameterName = "@Numero"
        parameter_num.Value = Numero
        ' Numero is an Integer but goes as Decimal. It is converted for the call and arrives with
        ' no fractional part, so 1042 arrives as 1042. The procedure's declared precision has to
        ' hold the largest Integer, 2,147,483,647, which has ten digits.
        parameter_num.SqlDbType = System.Data.SqlDbType.Decimal
        ' @Numero, @Numerofactura, @Idcliente, @idpropietario, @Bultos and @idproveedor go as
        ' Decimal, while the other identifiers go as Int. A type change on the procedure side
        ' therefore has to be matched one parameter at a time here.
        comando.Parameters.Add(parameter_num)


        ' eje, cen, cod and num carry the delivery-note key: ejeralbaran, centroalbaran,
        ' Seriealbaran and Numeroalbaran. Unlike @Numero and @Numerofactura, @numeroalbaran goes
        ' as Int.
        eje.Value = ejeralbaran
        ' The delivery-note year reaches the procedure as @ejeralbaran. The record's own year was
        ' sent separately as @Ejercicio, and nothing here compares the two.
        eje.ParameterName = "@ejeralbaran"
        eje.SqlDbType = System.Data.SqlDbType.Int

        comando.Parameters.Add(eje)

        cen.Value = centroalbaran
        ' cen carries centroalbaran. The record's own centre went as @Idcentro, so the two centre
        ' values can differ.
        cen.ParameterName = "@centroalbaran"
        cen.SqlDbType = SqlDbType.Int
        comando.Parameters.Add(cen)

        ' cod holds the series text despite its name. Like the other series fields it goes as
        ' fixed-length Char.
        cod.Value = Seriealbaran
        cod.ParameterName = "@seriealbaran"
        cod.SqlDbType = SqlDbType.Char
        comando.Parameters.Add(cod)

        num.Value = Numeroalbaran
        num.ParameterName = "@numeroalbaran"

        ' Numeroalbaran arrives as a 32-bit integer. If the procedure declares @numeroalbaran with
        ' another numeric type, the server converts it implicitly, and a value too large for that
        ' type fails when the command runs.
        num.SqlDbType = SqlDbType.Int
        comando.Parameters.Add(num)


        ' efacturacion carries ejerfactura and parameter_fac carries centrofactura. The invoice
        ' number itself travels in parameter_numf.
        efacturacion.Value = ejerfactura
        ' efacturacion carries ejerfactura and is the one invoice variable without the parameter_
        ' or paramter_ prefix. The parameter name itself follows the argument.
        efacturacion.ParameterName = "@ejerfactura"
        efacturacion.SqlDbType = SqlDbType.Int
        comando.Parameters.Add(efacturacion)

        parameter_fac.Value = centrofactura
        ' @centrofactura takes centrofactura unchanged. Nothing here checks it against @Idcentro
        ' or @centroalbaran, so all three centres may differ.
        parameter_fac.ParameterName = "@centrofactura"

        parameter_fac.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_fac)

        paramter_serf.Value = Seriefactura
        paramter_serf.ParameterName = "@Seriefactura"

        paramter_serf.SqlDbType = System.Data.SqlDbType.Char
        comando.Parameters.Add(paramter_serf)


        ' Numerofactura is an Integer sent as Decimal, converted the same way as @Numero.
        parameter_numf.Value = Numerofactura
        ' Numerofactura travels as Decimal while Numeroalbaran travels as Int, so the two document
        ' numbers reach the procedure with different SQL types even though both arguments are
        ' Integer.
        parameter_numf.ParameterName = "@Numerofactura"

        parameter_numf.SqlDbType = System.Data.SqlDbType.Decimal
        comando.Parameters.Add(parameter_numf)

        ' idcliente, idpropietario and idproveedor are Integers sent as Decimal, with the same
        ' conversion and ten-digit need as @Numero.
        paramter_idc.Value = idcliente
        ' Idcliente and idpropietario arrive as Decimal, whereas Idagente1, Idagente2, idusuario
        ' and idtecnico arrive as Int.
        paramter_idc.ParameterName = "@Idcliente"
        paramter_idc.SqlDbType = System.Data.SqlDbType.Decimal
        comando.Parameters.Add(paramter_idc)

        parameter_ido.ParameterName = "@idpropietario"
        parameter_ido.Value = idpropietario
        parameter_ido.SqlDbType = System.Data.SqlDbType.Decimal
        comando.Parameters.Add(parameter_ido)

        ' Float holds a Double exactly, so Dto and Dtopp, for example 7.5, reach the procedure
        ' with no rounding on the way.
        parameter_dto1.Value = Dto
        ' Dto and Dtopp are sent as two separate values and are never combined here. A Dto of 10
        ' and a Dtopp of 2 arrive as 10 and 2, not as one figure of 12 or a compounded rate.
        parameter_dto1.ParameterName = "@Dto"
        parameter_dto1.SqlDbType = System.Data.SqlDbType.Float
        comando.Parameters.Add(parameter_dto1)

        param_dtopp.Value = Dtopp
        param_dtopp.ParameterName = "@Dtopp"
        param_dtopp.SqlDbType = System.Data.SqlDbType.Float
        comando.Parameters.Add(param_dtopp)

        ' Every Integer argument, this one included, always carries a number, because a VB Integer
        ' cannot be Nothing. An Idfpago of 0 is therefore sent as 0, never as NULL, and only the
        ' procedure can decide whether 0 means anything special.
        parameter_fpago.Value = Idfpago
        parameter_fpago.ParameterName = "@Idfpago"
        parameter_fpago.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_fpago)

        ' Every DateTime parameter accepts only the range of SQL datetime and is stored in steps
        ' of about 3.33 milliseconds. For example, 23:59:59.999 becomes 00:00:00.000 of the next
        ' day. A Date left at its default value, the first day of year one, lies below the
        ' earliest value datetime can hold and makes ExecuteNonQuery throw. Every Date argument of
        ' this function must therefore be set within range, even one the caller has no real value
        ' for.
        parameter_fecha.Value = Fecha
        ' Fecha is a VB Date and also holds a time of day. Because the type is DateTime and not
        ' Date, a value at noon is sent with its 12:00 time instead of being cut to midnight.
        parameter_fecha.ParameterName = "@Fecha"
        parameter_fecha.SqlDbType = System.Data.SqlDbType.DateTime
        comando.Parameters.Add(parameter_fecha)

        parameter_entregado.Value = Entregado
        parameter_entregado.ParameterName = "@Entregado"
        ' Money keeps four decimal places, so a Double such as one third, 0.333333…, arrives as
        ' 0.3333. Amounts beyond about ±922 trillion overflow and raise an error when the command
        ' runs.
        parameter_entregado.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_entregado)

        ' Observaciones and obsrevaciones are two separate arguments bound to @Observaciones and
        ' @obsrevaciones. Each name must stay spelled exactly as the procedure declares it.
        parameter_observaciones.Value = Observaciones
        ' @Observaciones has no Size set, so its length is taken from the string itself. The
        ' procedure's declared length of the parameter decides how much of a long text it keeps.
        parameter_observaciones.ParameterName = "@Observaciones"
        parameter_observaciones.SqlDbType = System.Data.SqlDbType.NVarChar
        comando.Parameters.Add(parameter_observaciones)

        ' Bit parameters take the Boolean as 1 for True and 0 for False.
        parameter_facturado.Value = Facturado
        ' Facturado, Contabilizado and pagado are three independent flags. A record can arrive
        ' with pagado True and Facturado False, because nothing here ties one flag to another.
        parameter_facturado.ParameterName = "@Facturado"
        parameter_facturado.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_facturado)

        parameter_contabilizado.Value = Contabilizado
        parameter_contabilizado.ParameterName = "@Contabilizado"
        parameter_contabilizado.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_contabilizado)

        parameter_pagado.Value = pagado
        parameter_pagado.ParameterName = "@Pagado"
        parameter_pagado.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_pagado)

        ' Naturaleza goes as NVarChar, not Char, so unlike the series and account fields it is not
        ' padded to a fixed length.
        parameter_naturaleza.Value = Naturaleza
        parameter_naturaleza.ParameterName = "@Naturaleza"
        parameter_naturaleza.SqlDbType = System.Data.SqlDbType.NVarChar
        comando.Parameters.Add(parameter_naturaleza)

        ' Idcuenta and Idcuentaabono are Strings sent as fixed-length Char, so shorter values are
        ' padded with spaces as with @Serie.
        parameter_idcuenta.Value = Idcuenta
        ' An Idcuenta such as '4300' sent into a longer char field reads back as '4300' followed
        ' by spaces. Equality comparisons in SQL Server ignore trailing spaces, but client code
        ' that reads the value back gets the padded string.
        parameter_idcuenta.ParameterName = "@Idcuenta"
        parameter_idcuenta.SqlDbType = System.Data.SqlDbType.Char
        comando.Parameters.Add(parameter_idcuenta)

        ' Idcuentaabono is bound independently of Idcuenta. The two may hold the same account, and
        ' nothing here compares them.
        parameter_idcuentaabono.Value = Idcuentaabono
        parameter_idcuentaabono.ParameterName = "@Idcuentaabono"
        parameter_idcuentaabono.SqlDbType = System.Data.SqlDbType.Char
        comando.Parameters.Add(parameter_idcuentaabono)

        ' @Iva is a single Int, separate from the seven money amounts iva1 to iva7 bound further
        ' down.
        parameter_iva.Value = Iva
        ' Iva is an Integer argument, so only whole numbers can travel through it. A rate such as
        ' 10.5 cannot be passed here at all.
        parameter_iva.ParameterName = "@Iva"
        parameter_iva.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_iva)

        ' Bultos is an Integer sent as Decimal, converted the same way as @Numero.
        parameter_bultos.Value = Bultos
        parameter_bultos.ParameterName = "@Bultos"
        parameter_bultos.SqlDbType = System.Data.SqlDbType.Decimal
        comando.Parameters.Add(parameter_bultos)

        ' Each agent has an Int id and a Float commission, sent as separate pairs: @Idagente1 with
        ' @Comision1 and @Idagente2 with @Comision2.
        parameter_idagente1.Value = Idagente1
        parameter_idagente1.ParameterName = "@Idagente1"
        parameter_idagente1.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_idagente1)

        ' Comision1 is passed exactly as given. No amount is computed from it here, so a value of
        ' 5 stays 5 whatever the procedure does with it.
        parameter_comision1.Value = Comision1
        parameter_comision1.ParameterName = "@Comision1"
        parameter_comision1.SqlDbType = System.Data.SqlDbType.Float
        comando.Parameters.Add(parameter_comision1)

        parameter_idagente2.Value = Idagente2
        parameter_idagente2.ParameterName = "@Idagente2"
        parameter_idagente2.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_idagente2)

        parameter_comision2.Value = Comision2
        parameter_comision2.ParameterName = "@Comision2"
        parameter_comision2.SqlDbType = System.Data.SqlDbType.Float
        comando.Parameters.Add(parameter_comision2)

        parameter_idmoneda.Value = Idmoneda
        ' The Money amounts bound below carry no currency marker of their own. Only this Int id
        ' travels alongside them.
        parameter_idmoneda.ParameterName = "@idmoneda"
        parameter_idmoneda.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_idmoneda)

        ' Kilos is a Float, like the discounts. A weight such as 12.75 passes without the
        ' four-decimal limit that applies to the Money fields.
        parameter_kilos.Value = Kilos
        parameter_kilos.ParameterName = "@Kilos"
        parameter_kilos.SqlDbType = System.Data.SqlDbType.Float
        comando.Parameters.Add(parameter_kilos)

        parameter_completo.Value = Completo
        parameter_completo.ParameterName = "@Completo"
        parameter_completo.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_completo)

        parameter_idzona.Value = idzona
        parameter_idzona.ParameterName = "@Idzona"
        parameter_idzona.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_idzona)

        parameter_idrepartidor.Value = Idrepartidor
        parameter_idrepartidor.ParameterName = "@Idrepartidor"
        parameter_idrepartidor.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_idrepartidor)

        parameter_aceptado.Value = Aceptado
        parameter_aceptado.ParameterName = "@Aceptado"
        parameter_aceptado.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_aceptado)

        ' Portes and Suplidos are both Money and are sent side by side. Nothing here adds them to
        ' Entregado or to any base, so any totals are formed by the procedure.
        parameter_portes.Value = Portes
        parameter_portes.ParameterName = "@Portes"
        parameter_portes.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_portes)

        parameter_suplidos.Value = Suplidos
        parameter_suplidos.ParameterName = "@Suplidos"
        parameter_suplidos.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_suplidos)

        ' The parameter name is the lower-case @pverde although the argument is Pverde. VB
        ' identifiers ignore case, but the string assigned to ParameterName is the name the
        ' procedure receives.
        parameter_pverde.Value = Pverde
        parameter_pverde.ParameterName = "@pverde"
        parameter_pverde.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_pverde)

        ' reqfinanciero goes as Float, like the discounts, so the Double value is passed without
        ' rounding.
        parameter_reqfinanciero.Value = Reqfinanciero
        parameter_reqfinanciero.ParameterName = "@reqfinanciero"
        parameter_reqfinanciero.SqlDbType = System.Data.SqlDbType.Float
        comando.Parameters.Add(parameter_reqfinanciero)

        ' @fecsalida and @fecprevistasalida are sent independently. A departure before the planned
        ' one, or after it, passes through with no check here.
        parameter_fecsalida.Value = Fecsalida
        parameter_fecsalida.ParameterName = "@fecsalida"
        parameter_fecsalida.SqlDbType = System.Data.SqlDbType.DateTime
        comando.Parameters.Add(parameter_fecsalida)

        ' @Idtipoportes and the later @idportes are two different Int parameters, each taking its
        ' own argument, so changing one has no effect on the other.
        parameter_idtipoportes.Value = Idtipoportes
        parameter_idtipoportes.ParameterName = "@Idtipoportes"
        parameter_idtipoportes.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_idtipoportes)

        parameter_idtransporte.Value = Idtransporte
        parameter_idtransporte.ParameterName = "@Idtransporte"
        parameter_idtransporte.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_idtransporte)

        ' expedicion and tracking are sent as Char, so values shorter than the declared length are
        ' stored padded with trailing spaces.
        parameter_expedicion.Value = Expedicion
        parameter_expedicion.ParameterName = "@expedicion"
        parameter_expedicion.SqlDbType = System.Data.SqlDbType.Char
        comando.Parameters.Add(parameter_expedicion)

        parameter_tracking.Value = tracking
        parameter_tracking.ParameterName = "@tracking"
        parameter_tracking.SqlDbType = System.Data.SqlDbType.Char
        comando.Parameters.Add(parameter_tracking)

        parameter_fecprevistasalida.Value = fecprevistasalida
        parameter_fecprevistasalida.ParameterName = "@fecprevistasalida"
        parameter_fecprevistasalida.SqlDbType = System.Data.SqlDbType.DateTime
        comando.Parameters.Add(parameter_fecprevistasalida)

        parameter_idcodigoespecia.Value = idcodigoespecia
        parameter_idcodigoespecia.ParameterName = "@idcodigoespecia"
        parameter_idcodigoespecia.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_idcodigoespecia)

        parameter_fecprevisto.Value = fecprevisto
        parameter_fecprevisto.ParameterName = "@fecprevisto"
        parameter_fecprevisto.SqlDbType = System.Data.SqlDbType.DateTime
        comando.Parameters.Add(parameter_fecprevisto)

        parameter_caja.Value = caja
        parameter_caja.ParameterName = "@caja"
        parameter_caja.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_caja)

        ' feccontable is bound independently of Fecha. The two dates may differ, and nothing here
        ' copies one into the other.
        parameter_feccontable.Value = feccontable
        parameter_feccontable.ParameterName = "@feccontable"
        parameter_feccontable.SqlDbType = System.Data.SqlDbType.DateTime
        comando.Parameters.Add(parameter_feccontable)

        parameter_idincidencias.Value = idincidencias
        parameter_idincidencias.ParameterName = "@idincidencias"
        parameter_idincidencias.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_idincidencias)

        parameter_fecservicio.Value = fecservicio
        parameter_fecservicio.ParameterName = "@fecservicio"
        parameter_fecservicio.SqlDbType = System.Data.SqlDbType.DateTime
        comando.Parameters.Add(parameter_fecservicio)

        parameter_fecvisita.Value = fecvisita
        parameter_fecvisita.ParameterName = "@fecvisita"
        parameter_fecvisita.SqlDbType = System.Data.SqlDbType.DateTime
        comando.Parameters.Add(parameter_fecvisita)


        ' liqcomision1 and liqcomision2 are sent exactly as given, independent of @Comision1 and
        ' @Comision2. A Comision1 of 0 can still travel with liqcomision1 True.
        parameter_liqcomision1.Value = liqcomision1
        parameter_liqcomision1.ParameterName = "@liqcomision1"
        parameter_liqcomision1.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_liqcomision1)

        parameter_liqcomision2.Value = liqcomision2
        parameter_liqcomision2.ParameterName = "@liqcomision2"
        parameter_liqcomision2.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_liqcomision2)

        parameter_idtecnico.Value = idtecnico
        parameter_idtecnico.ParameterName = "@idtecnico"
        parameter_idtecnico.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_idtecnico)

        parameter_fecreparacion.Value = fecreparacion
        parameter_fecreparacion.ParameterName = "@fecreparacion"
        parameter_fecreparacion.SqlDbType = System.Data.SqlDbType.DateTime
        comando.Parameters.Add(parameter_fecreparacion)

        ' The bi, iva, req and irpf groups each have seven numbered slots. Every argument goes to
        ' the parameter carrying the same number, so bi3 always reaches @bi3. All are Money and
        ' keep four decimal places.
        parameter_bi1.Value = bi1
        ' Each bi slot travels next to the iva, req and irpf slots of the same number, but no
        ' arithmetic happens here. A bi1 of 100 with an iva1 of 21 arrives as exactly those two
        ' amounts, with no check that one follows from the other.
        parameter_bi1.ParameterName = "@bi1"
        parameter_bi1.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_bi1)

        ' In each block the slot number appears three times: in the argument, in the variable and
        ' in the ParameterName. An edit that updates only two of them sends a value to a
        ' neighbouring slot without any error, since every slot has the same Money type.
        parameter_bi2.Value = bi2
        parameter_bi2.ParameterName = "@bi2"
        parameter_bi2.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_bi2)

        parameter_bi3.Value = bi3
        parameter_bi3.ParameterName = "@bi3"
        parameter_bi3.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_bi3)

        parameter_bi4.Value = bi4
        parameter_bi4.ParameterName = "@bi4"
        parameter_bi4.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_bi4)

        parameter_bi5.Value = bi5
        parameter_bi5.ParameterName = "@bi5"
        parameter_bi5.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_bi5)

        parameter_bi6.Value = bi6
        parameter_bi6.ParameterName = "@bi6"
        parameter_bi6.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_bi6)

        parameter_bi7.Value = bi7
        parameter_bi7.ParameterName = "@bi7"
        parameter_bi7.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_bi7)

        parameter_iva1.Value = iva1
        parameter_iva1.ParameterName = "@iva1"
        parameter_iva1.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_iva1)

        parameter_iva2.Value = iva2
        parameter_iva2.ParameterName = "@iva2"
        parameter_iva2.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_iva2)

        parameter_iva3.Value = iva3
        parameter_iva3.ParameterName = "@iva3"
        parameter_iva3.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_iva3)

        parameter_iva4.Value = iva4
        parameter_iva4.ParameterName = "@iva4"
        parameter_iva4.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_iva4)

        parameter_iva5.Value = iva5
        parameter_iva5.ParameterName = "@iva5"
        parameter_iva5.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_iva5)

        parameter_iva6.Value = iva6
        parameter_iva6.ParameterName = "@iva6"
        parameter_iva6.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_iva6)

        parameter_iva7.Value = iva7
        parameter_iva7.ParameterName = "@iva7"
        parameter_iva7.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_iva7)

        ' The VB arguments irq1 to irq7 are bound to @req1 to @req7. The variable names
        ' parameter_req follow the parameter names, not the argument names.
        parameter_req1.Value = irq1
        parameter_req1.ParameterName = "@req1"
        parameter_req1.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_req1)

        parameter_req2.Value = irq2
        parameter_req2.ParameterName = "@req2"
        parameter_req2.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_req2)

        parameter_req3.Value = irq3
        parameter_req3.ParameterName = "@req3"
        parameter_req3.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_req3)

        parameter_req4.Value = irq4
        parameter_req4.ParameterName = "@req4"
        parameter_req4.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_req4)

        parameter_req5.Value = irq5
        parameter_req5.ParameterName = "@req5"
        parameter_req5.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_req5)

        parameter_req6.Value = irq6
        parameter_req6.ParameterName = "@req6"
        parameter_req6.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_req6)

        parameter_req7.Value = irq7
        parameter_req7.ParameterName = "@req7"
        parameter_req7.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_req7)

        ' The irpf amounts are Money like the other groups. A negative irpf value is passed as
        ' negative, because no sign check is made here.
        parameter_irpf1.Value = irpf1
        parameter_irpf1.ParameterName = "@irpf1"
        parameter_irpf1.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_irpf1)

        parameter_irpf2.Value = irpf2
        parameter_irpf2.ParameterName = "@irpf2"
        parameter_irpf2.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_irpf2)

        parameter_irpf3.Value = irpf3
        parameter_irpf3.ParameterName = "@irpf3"
        parameter_irpf3.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_irpf3)

        parameter_irpf4.Value = irpf4
        parameter_irpf4.ParameterName = "@irpf4"
        parameter_irpf4.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_irpf4)

        parameter_irpf5.Value = irpf5
        parameter_irpf5.ParameterName = "@irpf5"
        parameter_irpf5.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_irpf5)

        parameter_irpf6.Value = irpf6
        parameter_irpf6.ParameterName = "@irpf6"
        parameter_irpf6.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_irpf6)

        parameter_irpf7.Value = irpf7
        parameter_irpf7.ParameterName = "@irpf7"
        parameter_irpf7.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_irpf7)

        ' asunto and personacontacto go as NVarChar, with the length taken from each string, so
        ' short and long texts are both sent without padding.
        parameter_asunto.Value = asunto
        parameter_asunto.ParameterName = "@asunto"
        parameter_asunto.SqlDbType = System.Data.SqlDbType.NVarChar
        comando.Parameters.Add(parameter_asunto)

        parameter_personacontacto.Value = personacontacto
        parameter_personacontacto.ParameterName = "@personacontacto"
        parameter_personacontacto.SqlDbType = System.Data.SqlDbType.NVarChar
        comando.Parameters.Add(parameter_personacontacto)

        ' feccomienzo and fecfinalizacion are sent exactly as given. A finish date earlier than
        ' the start date passes through unchecked.
        parameter_feccomienzo.Value = feccomienzo
        parameter_feccomienzo.ParameterName = "@feccomienzo"
        parameter_feccomienzo.SqlDbType = System.Data.SqlDbType.DateTime
        comando.Parameters.Add(parameter_feccomienzo)

        parameter_fecfinalizacion.Value = fecfinalizacion
        parameter_fecfinalizacion.ParameterName = "@fecfinalizacion"
        parameter_fecfinalizacion.SqlDbType = System.Data.SqlDbType.DateTime
        comando.Parameters.Add(parameter_fecfinalizacion)

        ' estado is a plain Int. Which numbers are valid is decided by the procedure or the
        ' database, not here, so any Integer value, including a negative one, is sent.
        parameter_estado.Value = estado
        parameter_estado.ParameterName = "@estado"
        parameter_estado.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_estado)

        parameter_fectope.Value = fectope
        parameter_fectope.ParameterName = "@fectope"
        parameter_fectope.SqlDbType = System.Data.SqlDbType.DateTime
        comando.Parameters.Add(parameter_fectope)

        parameter_idusuario.Value = idusuario
        parameter_idusuario.ParameterName = "@idusuario"
        parameter_idusuario.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_idusuario)

        parameter_idproveedor.Value = idproveedor
        parameter_idproveedor.ParameterName = "@idproveedor"
        parameter_idproveedor.SqlDbType = System.Data.SqlDbType.Decimal
        comando.Parameters.Add(parameter_idproveedor)

        parameter_idserviciocontratado.Value = idserviciocontratado
        parameter_idserviciocontratado.ParameterName = "@idserviciocontratado"
        parameter_idserviciocontratado.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_idserviciocontratado)

        parameter_idportes.Value = idportes
        parameter_idportes.ParameterName = "@idportes"
        parameter_idportes.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_idportes)

        parameter_idcde.Value = idcde
        parameter_idcde.ParameterName = "@idcde"
        parameter_idcde.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_idcde)

        parameter_idreembolso.Value = idreembolso
        parameter_idreembolso.ParameterName = "@idreembolso"
        parameter_idreembolso.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_idreembolso)

        ' copia and fechacopia are sent independently. fechacopia goes to the procedure even when
        ' copia is False, so it still needs a value inside the datetime range.
        parameter_copia.Value = copia
        parameter_copia.ParameterName = "@copia"
        parameter_copia.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_copia)

        parameter_fechacopia.Value = fechacopia
        parameter_fechacopia.ParameterName = "@fechacopia"
        parameter_fechacopia.SqlDbType = System.Data.SqlDbType.DateTime
        comando.Parameters.Add(parameter_fechacopia)

        ' mesesduracion, renovacionautomatica and periocidad are sent as separate values, and no
        ' end date is derived from them here. A start date with mesesduracion 12 does not produce
        ' a matching fecfinalizacion unless the caller passes one.
        parameter_mesesduracion.Value = mesesduracion
        parameter_mesesduracion.ParameterName = "@mesesduracion"
        parameter_mesesduracion.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_mesesduracion)

        ' renovacionautomatica is sent only as a Bit flag. This function neither schedules nor
        ' computes any renewal.
        parameter_renovacionautomatica.Value = renovacionautomatica
        parameter_renovacionautomatica.ParameterName = "@renovacionautomatica"
        parameter_renovacionautomatica.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_renovacionautomatica)

        parameter_periocidad.Value = periocidad
        parameter_periocidad.ParameterName = "@periocidad"
        parameter_periocidad.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_periocidad)

        parameter_modofacturacion.Value = modofacturacion
        parameter_modofacturacion.ParameterName = "@modofacturacion"
        parameter_modofacturacion.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_modofacturacion)

        ' ipc goes as Float, so the Double value is passed without rounding.
        parameter_ipc.Value = ipc
        parameter_ipc.ParameterName = "@ipc"
        parameter_ipc.SqlDbType = System.Data.SqlDbType.Float
        comando.Parameters.Add(parameter_ipc)

        parameter_localizacion.Value = localizacion
        parameter_localizacion.ParameterName = "@localizacion"
        parameter_localizacion.SqlDbType = System.Data.SqlDbType.NVarChar
        comando.Parameters.Add(parameter_localizacion)

        ' manga, eslora and calado are passed as Float with no unit conversion here. The numbers
        ' reach the procedure exactly as the caller supplied them.
        parameter_manga.Value = manga
        parameter_manga.ParameterName = "@manga"
        parameter_manga.SqlDbType = System.Data.SqlDbType.Float
        comando.Parameters.Add(parameter_manga)

        ' eslora is sent as its own Float. No ratio or check against manga or calado is made here.
        parameter_eslora.Value = eslora
        parameter_eslora.ParameterName = "@eslora"
        parameter_eslora.SqlDbType = System.Data.SqlDbType.Float
        comando.Parameters.Add(parameter_eslora)

        parameter_calado.Value = calado
        parameter_calado.ParameterName = "@calado"
        parameter_calado.SqlDbType = System.Data.SqlDbType.Float
        comando.Parameters.Add(parameter_calado)

        ' precioalquilermes and precioalquilerano are sent independently; neither is derived from
        ' the other here. A monthly 100 does not imply a yearly 1,200 unless the caller passes
        ' that value.
        parameter_precioalquilermes.Value = precioalquilermes
        parameter_precioalquilermes.ParameterName = "@precioalquilermes"
        parameter_precioalquilermes.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_precioalquilermes)

        parameter_precioalquilerano.Value = precioalquilerano
        parameter_precioalquilerano.ParameterName = "@precioalquilerano"
        parameter_precioalquilerano.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_precioalquilerano)

        ' preciodueno is a third, separate Money amount. It is not compared with the two rental
        ' prices, so it may be higher or lower than either.
        parameter_preciodueno.Value = preciodueno
        parameter_preciodueno.ParameterName = "@preciodueno"
        parameter_preciodueno.SqlDbType = System.Data.SqlDbType.Money
        comando.Parameters.Add(parameter_preciodueno)

        ' disponible and realquilado are both sent as given, and nothing here checks one against
        ' the other.
        parameter_disponible.Value = disponible
        parameter_disponible.ParameterName = "@disponible"
        parameter_disponible.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_disponible)

        parameter_realquilado.Value = realquilado
        parameter_realquilado.ParameterName = "@realquilado"
        parameter_realquilado.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_realquilado)

        ' pantalan is sent as an Int, not as NVarChar text like localizacion and situacionamarre,
        ' so it cannot carry letters.
        parameter_pantalan.Value = pantalan
        parameter_pantalan.ParameterName = "@pantalan"
        parameter_pantalan.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_pantalan)

        ' idtipo and idpuerto go as Int and are not looked up here. An id with no matching row is
        ' detected, if at all, only by the procedure or by database constraints.
        parameter_idtipo.Value = idtipo
        parameter_idtipo.ParameterName = "@idtipo"
        parameter_idtipo.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_idtipo)

        parameter_idpuerto.Value = idpuerto
        parameter_idpuerto.ParameterName = "@idpuerto"
        parameter_idpuerto.SqlDbType = System.Data.SqlDbType.Int
        comando.Parameters.Add(parameter_idpuerto)

        ' fechaconcesion, fecalta, fecbaja and fecultimoipc are always sent. fecbaja needs an
        ' in-range value even for a berth that has no end date.
        parameter_fechaconcesion.Value = fechaconcesion
        parameter_fechaconcesion.ParameterName = "@fechaconcesion"
        parameter_fechaconcesion.SqlDbType = System.Data.SqlDbType.DateTime
        comando.Parameters.Add(parameter_fechaconcesion)

        ' imagen is only text passed through as given; no file is read or checked here.
        parameter_imagen.Value = imagen
        parameter_imagen.ParameterName = "@imagen"
        parameter_imagen.SqlDbType = System.Data.SqlDbType.NVarChar
        comando.Parameters.Add(parameter_imagen)

        parameter_obsrevaciones.Value = obsrevaciones
        parameter_obsrevaciones.ParameterName = "@obsrevaciones"
        parameter_obsrevaciones.SqlDbType = System.Data.SqlDbType.NVarChar
        comando.Parameters.Add(parameter_obsrevaciones)

        ' situacionamarre goes as NVarChar text, independent of the disponible and realquilado
        ' flags sent earlier.
        parameter_situacionamarre.Value = situacionamarre
        parameter_situacionamarre.ParameterName = "@situacionamarre"
        parameter_situacionamarre.SqlDbType = System.Data.SqlDbType.NVarChar
        comando.Parameters.Add(parameter_situacionamarre)

        ' Nothing here requires fecbaja to come after fecalta. Both are sent exactly as given.
        parameter_fecalta.Value = fecalta
        parameter_fecalta.ParameterName = "@fecalta"
        parameter_fecalta.SqlDbType = System.Data.SqlDbType.DateTime
        comando.Parameters.Add(parameter_fecalta)

        parameter_fecbaja.Value = fecbaja
        parameter_fecbaja.ParameterName = "@fecbaja"
        parameter_fecbaja.SqlDbType = System.Data.SqlDbType.DateTime
        comando.Parameters.Add(parameter_fecbaja)

        ' fecultimoipc is sent alongside @ipc with no link between them. A new ipc value does not
        ' move this date.
        parameter_fecultimoipc.Value = fecultimoipc
        parameter_fecultimoipc.ParameterName = "@fecultimoipc"
        parameter_fecultimoipc.SqlDbType = System.Data.SqlDbType.DateTime
        comando.Parameters.Add(parameter_fecultimoipc)

        ' servicio1 to servicio40 are bit flags. Each goes to the @servicio parameter with the
        ' same number, so @servicioN always receives servicioN.
        parameter_servicio1.Value = servicio1
        ' A Boolean goes into a Bit parameter with no conversion step. A VB Boolean has no third
        ' state, so none of these forty flags can ever be sent as NULL.
        parameter_servicio1.ParameterName = "@servicio1"
        parameter_servicio1.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio1)

        parameter_servicio2.Value = servicio2
        parameter_servicio2.ParameterName = "@servicio2"
        parameter_servicio2.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio2)

        parameter_servicio3.Value = servicio3
        parameter_servicio3.ParameterName = "@servicio3"
        parameter_servicio3.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio3)

        parameter_servicio4.Value = servicio4
        parameter_servicio4.ParameterName = "@servicio4"
        parameter_servicio4.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio4)

        parameter_servicio5.Value = servicio5
        parameter_servicio5.ParameterName = "@servicio5"
        parameter_servicio5.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio5)

        parameter_servicio6.Value = servicio6
        parameter_servicio6.ParameterName = "@servicio6"
        parameter_servicio6.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio6)

        parameter_servicio7.Value = servicio7
        parameter_servicio7.ParameterName = "@servicio7"
        parameter_servicio7.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio7)

        parameter_servicio8.Value = servicio8
        parameter_servicio8.ParameterName = "@servicio8"
        parameter_servicio8.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio8)

        parameter_servicio9.Value = servicio9
        parameter_servicio9.ParameterName = "@servicio9"
        parameter_servicio9.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio9)

        ' From servicio10 on, the blocks keep the same three-line pattern. The only thing that
        ' changes between blocks is the number, which must be edited in the argument, the variable
        ' and the ParameterName together.
        parameter_servicio10.Value = servicio10
        parameter_servicio10.ParameterName = "@servicio10"
        parameter_servicio10.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio10)

        parameter_servicio11.Value = servicio11
        parameter_servicio11.ParameterName = "@servicio11"
        parameter_servicio11.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio11)

        parameter_servicio12.Value = servicio12
        parameter_servicio12.ParameterName = "@servicio12"
        parameter_servicio12.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio12)

        parameter_servicio13.Value = servicio13
        parameter_servicio13.ParameterName = "@servicio13"
        parameter_servicio13.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio13)

        parameter_servicio14.Value = servicio14
        parameter_servicio14.ParameterName = "@servicio14"
        parameter_servicio14.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio14)

        parameter_servicio15.Value = servicio15
        parameter_servicio15.ParameterName = "@servicio15"
        parameter_servicio15.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio15)

        parameter_servicio16.Value = servicio16
        parameter_servicio16.ParameterName = "@servicio16"
        parameter_servicio16.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio16)

        parameter_servicio17.Value = servicio17
        parameter_servicio17.ParameterName = "@servicio17"
        parameter_servicio17.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio17)

        parameter_servicio18.Value = servicio18
        parameter_servicio18.ParameterName = "@servicio18"
        parameter_servicio18.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio18)

        parameter_servicio19.Value = servicio19
        parameter_servicio19.ParameterName = "@servicio19"
        parameter_servicio19.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio19)

        parameter_servicio20.Value = servicio20
        parameter_servicio20.ParameterName = "@servicio20"
        parameter_servicio20.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio20)

        parameter_servicio21.Value = servicio21
        parameter_servicio21.ParameterName = "@servicio21"
        parameter_servicio21.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio21)


        ' Flags 21 to 40 are bound exactly like 1 to 20, and the numbering has no gap. The
        ' procedure therefore has to declare every @servicio name from 1 to 40.
        parameter_servicio22.Value = servicio22
        parameter_servicio22.ParameterName = "@servicio22"
        parameter_servicio22.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio22)

        parameter_servicio23.Value = servicio23
        parameter_servicio23.ParameterName = "@servicio23"
        parameter_servicio23.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio23)

        parameter_servicio24.Value = servicio24
        parameter_servicio24.ParameterName = "@servicio24"
        parameter_servicio24.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio24)

        parameter_servicio25.Value = servicio25
        parameter_servicio25.ParameterName = "@servicio25"
        parameter_servicio25.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio25)

        parameter_servicio26.Value = servicio26
        parameter_servicio26.ParameterName = "@servicio26"
        parameter_servicio26.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio26)

        parameter_servicio27.Value = servicio27
        parameter_servicio27.ParameterName = "@servicio27"
        parameter_servicio27.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio27)

        parameter_servicio28.Value = servicio28
        parameter_servicio28.ParameterName = "@servicio28"
        parameter_servicio28.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio28)

        parameter_servicio29.Value = servicio29
        parameter_servicio29.ParameterName = "@servicio29"
        parameter_servicio29.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio29)

        parameter_servicio30.Value = servicio30
        parameter_servicio30.ParameterName = "@servicio30"
        parameter_servicio30.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio30)

        parameter_servicio31.Value = servicio31
        parameter_servicio31.ParameterName = "@servicio31"
        parameter_servicio31.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio31)

        parameter_servicio32.Value = servicio32
        parameter_servicio32.ParameterName = "@servicio32"
        parameter_servicio32.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio32)

        parameter_servicio33.Value = servicio33
        parameter_servicio33.ParameterName = "@servicio33"
        parameter_servicio33.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio33)

        parameter_servicio34.Value = servicio34
        parameter_servicio34.ParameterName = "@servicio34"
        parameter_servicio34.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio34)

        parameter_servicio35.Value = servicio35
        parameter_servicio35.ParameterName = "@servicio35"
        parameter_servicio35.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio35)

        parameter_servicio36.Value = servicio36
        parameter_servicio36.ParameterName = "@servicio36"
        parameter_servicio36.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio36)

        parameter_servicio37.Value = servicio37
        parameter_servicio37.ParameterName = "@servicio37"
        parameter_servicio37.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio37)

        parameter_servicio38.Value = servicio38
        parameter_servicio38.ParameterName = "@servicio38"
        parameter_servicio38.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio38)

        parameter_servicio39.Value = servicio39
        parameter_servicio39.ParameterName = "@servicio39"
        parameter_servicio39.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio39)

        ' servicio40 is the last flag. After its Add, comando holds every input parameter and only
        ' the return slot remains to be added.
        parameter_servicio40.Value = servicio40
        parameter_servicio40.ParameterName = "@servicio40"
        parameter_servicio40.SqlDbType = System.Data.SqlDbType.Bit
        comando.Parameters.Add(parameter_servicio40)

        ' This name is also the key used to read the value back after execution, so both strings
        ' must stay identical.
        paramvalue.ParameterName = "@RETURN_VALUE"
        ' A T-SQL RETURN value is always an int, so Int here matches it and nothing is lost when
        ' the value is read back.
        paramvalue.SqlDbType = System.Data.SqlDbType.Int
        ' This is the only parameter given a Direction. Every other one keeps the default Input,
        ' so none of them receives anything back from the procedure.
        paramvalue.Direction = System.Data.ParameterDirection.ReturnValue
        comando.Parameters.Add(paramvalue)
        ' The row count that ExecuteNonQuery returns is discarded. The record number comes only
        ' from the RETURN value, which is filled in after the call completes. A procedure that
        ' ends without an explicit RETURN value yields 0.
        Dim valor_retorno As Integer
        ' The Try begins only at execution, so the Finally below runs whether ExecuteNonQuery
        ' succeeds or fails. A failure then reaches the caller after cleanup, with no message box,
        ' unlike a failure in Open.
        Try
            ' ExecuteNonQuery sends the procedure call with every parameter and waits for it to
            ' finish. An error raised by the procedure, or a value the server cannot convert,
            ' surfaces here as a SqlException.
            comando.ExecuteNonQuery()
            ' The lookup is by name, and an indexer given a name no parameter has throws rather
            ' than returning Nothing. CInt turns the boxed value back into a VB Integer.
            valor_retorno = CInt(comando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' comando is disposed before the connection is closed. Both steps run whether
            ' ExecuteNonQuery succeeded or threw.
            comando.Dispose()
            ' With connection pooling, which SqlClient enables by default, Close hands the connection
            ' back to the pool instead of ending the server session.
            acceso.Close()
        End Try
        ' This line is reached only when no exception occurred, so any value returned here came
        ' from the procedure's RETURN. A failure never returns 0 in its place.
        Return valor_retorno

    End Function

End Class
End Namespace
