' Updates one stored record by calling the SQL Server stored procedure
' dbo.gestion_ActualizaExpediente and hands back the integer that the procedure returns. A single
' function takes every value as an argument and opens its own connection from the connection
' string it is given. It wraps each argument in a typed SqlParameter that is bound by name, adds a
' return-value parameter, runs the procedure once and reads that return value back. Calls share no
' state, because each call creates, uses and releases its own connection and command. A failure
' while opening is shown in a message box and then rethrown, while a failure while executing
' reaches the caller directly after cleanup.
Namespace Datos
Partial Public Class Modifica
    ''' <summary>
    ''' Each argument maps to one procedure parameter and is passed through unchanged, with no
    ''' validation, defaulting or computation in this method. None of the arguments is Optional, so
    ''' callers must supply all of them, and every Date must fall within the SQL DateTime range
    ''' described below. Groups made of a Boolean and two Dates are sent as given, so the caller
    ''' alone decides whether the dates carry meaning when the Boolean is False. The Integer result
    ''' is the procedure's RETURN code, and its meaning is defined by the procedure.
    ''' </summary>
    Function ActualizaExpediente(ByVal CadenaConexion As String, _
                ByVal idcodigo As Integer, ByVal idbuque As Integer, ByVal idcliente As Integer, ByVal idclienterepre As Integer, ByVal descripcion As String, _
                ByVal idpropietario As Integer, ByVal idpropietariorepre As Integer, ByVal idexplotador As Integer, ByVal idexplotadorepre As Integer, _
                ByVal idapoderado As Integer, ByVal idapoderadorepre As Integer, ByVal idtituloembarcacion As Integer, ByVal fecaducidadtitulo As Date, _
                ByVal despacho As String, ByVal feciniciotitulo As Date, ByVal fecfintitulo As Date, ByVal idcontrato As Integer, ByVal feciniciocontrato As Date, _
                ByVal fecfincontrato As Date, ByVal observaciones As String, ByVal seguro As Boolean, ByVal idseguro As Integer, ByVal fecinicioseguro As Date, _
                ByVal fecfinseguro As Date, ByVal valorasegurado As Double, ByVal notas As String, ByVal cerseguridad As Boolean, ByVal cerseguridadinicio As Date, _
                ByVal cerseguridadfin As Date, ByVal cohetes As Boolean, ByVal cohetesinicio As Date, ByVal cohetefin As Date, ByVal bengalas As Boolean, _
                ByVal bengalasinicio As Date, ByVal bengalafin As Date, ByVal navegabilidad As Boolean, ByVal navagabilidadinicio As Date, ByVal navegabilidadfin As Date, _
                ByVal materialnautico As Boolean, ByVal materialnauticoinicio As Date, ByVal materialnauticofin As Date, ByVal radio As Boolean, ByVal radioinicio As Date, _
                ByVal radiofin As Date, ByVal radiobaliza As Boolean, ByVal radiobalizainicio As Date, ByVal radiobalizafin As Date, ByVal hidroestatico As Boolean, _
                ByVal hidroestaticoinicio As Date, ByVal hidroestaticofin As Date, ByVal balsas As Boolean, ByVal balsasinicio As Date, ByVal balsasfin As Date, _
                ByVal tablilla As Boolean, ByVal tablillainicio As Date, ByVal tablillafin As Date, ByVal franco As Boolean, ByVal francoinicio As Date, _
                ByVal francofin As Date, ByVal sanitario As Boolean, ByVal sanitarioinicio As Date, ByVal sanitariofin As Date, ByVal anual As Boolean, _
                ByVal anualinicio As Date, ByVal anualfin As Date, ByVal pesca As Boolean, ByVal pescainicio As Date, ByVal pescafin As Date, _
                ByVal certificado16 As Boolean, ByVal certificado16inicio As Date, ByVal certificado16fin As Date, ByVal certificado17 As Boolean, _
                ByVal certificado17inicio As Date, ByVal certificado17fin As Date, ByVal certificado18 As Boolean, ByVal certificado18inicio As Date, _
                ByVal certificado18fin As Date, ByVal certificado19 As Boolean, ByVal certificado19inicio As Date, ByVal certificado19fin As Date, ByVal certificado20 As Boolean, _
                ByVal certificado20inicio As Date, ByVal certificado20fin As Date, ByVal certificado21 As Boolean, ByVal certificado21inicio As Date, _
                ByVal certificado21fin As Date, ByVal certificado22 As Boolean, ByVal certificado22inicio As Date, ByVal certificado22fin As Date, _
                ByVal certificado23 As Boolean, ByVal certificado23inicio As Date, ByVal certificado23fin As Date, ByVal certificado24 As Boolean, ByVal certificado24inicio As Date, _
                ByVal certificado24fin As Date, ByVal certificado25 As Boolean, ByVal certificado25inicio As Date, ByVal certificado25fin As Date, ByVal certificado26 As Boolean, _
                ByVal certificado26inicio As Date, ByVal certificado26fin As Date, ByVal certificado27 As Boolean, ByVal certificado27inicio As Date, _
                ByVal certificado27fin As Date, ByVal certificado28 As Boolean, ByVal certificado28inicio As Date, ByVal certificado28fin As Date, ByVal certificado29 As Boolean, _
                ByVal certificado29inicio As Date, ByVal certificado29fin As Date, ByVal imagen1 As String, ByVal imagen2 As String, ByVal imagen3 As String, _
                ByVal imagen4 As String, ByVal imagen5 As String, ByVal baja As Boolean, ByVal fecbaja As Date, _
                ByVal motivobaja As String, ByVal fecha As Date, ByVal idcategorianavegacion As Integer, ByVal idcaladero As Integer, ByVal idpuretobase As Integer, _
                ByVal idmodalidad As Integer, ByVal idcenso As Integer, ByVal fecsituacion As Date, ByVal fecentradaservicio As Date, _
                ByVal idcita As Integer, ByVal idestado As Integer, ByVal cta As String, ByVal pagado As Boolean, ByVal fecpago As Date, _
                ByVal entregado As Double, ByVal importe As Double, ByVal ejercicio As Integer, ByVal idcentro As Integer, ByVal serie As String, ByVal numero As Integer, _
                ByVal idfpago As Integer, ByVal idcaja As Integer, ByVal idusuario As Integer, ByVal idarticulo As String) _
                                                    As Integer
        ' The connection is built from the caller's string on every call. SqlClient pools
        ' connections by default, so repeated calls with the same string reuse physical
        ' connections, and opening here and closing at the end stays inexpensive. An invalid
        ' connection string makes this constructor throw an ArgumentException, which happens
        ' outside the Try below and so is not shown in a message box.
        Dim cn As New SqlClient.SqlConnection(CadenaConexion)
        ' Stays 0 until the return value is read after a successful execution. If execution
        ' throws, this value is never returned.
        Dim retorno As Integer
        ' Abre la conexión.
        Try
            ' A connection that was just constructed from a string starts in the Closed state, so
            ' in practice Open runs on every call of this method.
            If cn.State <> ConnectionState.Open Then
                ' Open raises a SqlException when the server cannot be reached or the login is
                ' refused, and that is the only exception type the Catch below handles.
                cn.Open()
            End If
        Catch oExcept As SqlClient.SqlException
            ' Only SqlException is caught. Its message is shown to the user and it is then passed on
            ' to the caller.
            MessageBox.Show(oExcept.Message)
            ' MessageBox.Show is modal, so the exception reaches the caller only after the user
            ' closes the box. A bare Throw rethrows the same exception with its original stack
            ' trace, so a caller that also shows the message will display it a second time. Other
            ' exception types from Open pass straight to the caller with no message box.
            Throw
        End Try

        ' Establece el comando para llamar al procedimiento almacenado.
        ' Establece el tipo de comando para indicar procedimiento almacenado.
        Dim da As New SqlClient.SqlCommand
        ' The command runs on the connection that was opened above, and ExecuteNonQuery requires
        ' that connection to be open. The order of steps therefore matters: opening must happen
        ' before execution.
        da.Connection = cn
        ' The schema-qualified procedure name on its own. With CommandType.StoredProcedure,
        ' SqlClient sends this as a remote procedure call, so the text must not contain EXEC or an
        ' argument list.
        da.CommandText = "dbo.gestion_ActualizaExpediente"
        ' This is also what lets the ReturnValue parameter added near the end receive the
        ' procedure's RETURN code.
        da.CommandType = CommandType.StoredProcedure

        ' Construye y ejecuta un comando Transact-SQL que produce un conjunto de resultados o recupera datos del mismo.
        Dim ParameterIDCodigo As New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        ' Every value below goes through the same three steps: create the parameter with its SQL
        ' type, assign the argument, and add it to the command. SqlClient matches parameters to
        ' the procedure by name, not by position. The order of the Add calls therefore has no
        ' effect, but each name has to match a procedure parameter exactly as it is spelled here.
        ParameterIDCodigo.Value = idcodigo
        da.Parameters.Add(ParameterIDCodigo)

        Dim ParameterIDBuque As New SqlClient.SqlParameter("@idbuque", SqlDbType.Int)
        ParameterIDBuque.Value = idbuque
        da.Parameters.Add(ParameterIDBuque)

        Dim ParameterIDCliente As New SqlClient.SqlParameter("@idcliente", SqlDbType.Int)
        ParameterIDCliente.Value = idcliente
        da.Parameters.Add(ParameterIDCliente)

        Dim ParameterIDClienterepre As New SqlClient.SqlParameter("@idclienterepre", SqlDbType.Int)
        ParameterIDClienterepre.Value = idclienterepre
        da.Parameters.Add(ParameterIDClienterepre)

        ' An NVarChar with no explicit Size takes its length from the string on each call. A
        ' string argument that is Nothing leaves Value as null, which SqlClient treats as the
        ' parameter not being supplied. That differs from DBNull.Value, which sends SQL NULL, and
        ' if the procedure has no default for that parameter the call fails.
        Dim ParameterDescripcion As New SqlClient.SqlParameter("@descripcion", SqlDbType.NVarChar)
        ParameterDescripcion.Value = descripcion
        da.Parameters.Add(ParameterDescripcion)

        Dim ParameterIDPropietario As New SqlClient.SqlParameter("@idpropietario", SqlDbType.Int)
        ParameterIDPropietario.Value = idpropietario
        da.Parameters.Add(ParameterIDPropietario)

        Dim ParameterIDPropietariorepre As New SqlClient.SqlParameter("@idpropietariorepre", SqlDbType.Int)
        ParameterIDPropietariorepre.Value = idpropietariorepre
        da.Parameters.Add(ParameterIDPropietariorepre)

        Dim ParameterIDExplotador As New SqlClient.SqlParameter("@idexplotador", SqlDbType.Int)
        ParameterIDExplotador.Value = idexplotador
        da.Parameters.Add(ParameterIDExplotador)

        Dim ParameterIDExplotadorrepre As New SqlClient.SqlParameter("@idexplotadorepre", SqlDbType.Int)
        ParameterIDExplotadorrepre.Value = idexplotadorepre
        da.Parameters.Add(ParameterIDExplotadorrepre)

        Dim ParameterIDApoderado As New SqlClient.SqlParameter("@idapoderado", SqlDbType.Int)
        ParameterIDApoderado.Value = idapoderado
        da.Parameters.Add(ParameterIDApoderado)

        Dim ParameterIDApoderadorepre As New SqlClient.SqlParameter("@idapoderadorepre", SqlDbType.Int)
        ParameterIDApoderadorepre.Value = idapoderadorepre
        da.Parameters.Add(ParameterIDApoderadorepre)

        Dim ParameterIDTituloEmbarcacion As New SqlClient.SqlParameter("@idtituloembarcacion", SqlDbType.Int)
        ParameterIDTituloEmbarcacion.Value = idtituloembarcacion
        da.Parameters.Add(ParameterIDTituloEmbarcacion)

        ' The SQL DateTime type cannot hold years before 1753. A VB Date left at its default
        ' value, which falls in year 1, is outside that range and makes ExecuteNonQuery throw a
        ' SqlTypeException. Callers must therefore pass an in-range date for every Date argument,
        ' including fields they regard as empty. Time-of-day parts are kept at DateTime precision.
        Dim ParameterFecAduciadadTitulo As New SqlClient.SqlParameter("@fecaducidadtitulo", SqlDbType.DateTime)
        ParameterFecAduciadadTitulo.Value = fecaducidadtitulo
        da.Parameters.Add(ParameterFecAduciadadTitulo)

        Dim ParameterDespacho As New SqlClient.SqlParameter("@despacho", SqlDbType.NVarChar)
        ParameterDespacho.Value = despacho
        da.Parameters.Add(ParameterDespacho)

        Dim ParameterFecInicioTitulo As New SqlClient.SqlParameter("@feciniciotitulo", SqlDbType.DateTime)
        ParameterFecInicioTitulo.Value = feciniciotitulo
        da.Parameters.Add(ParameterFecInicioTitulo)

        Dim ParameterFecFinTitulo As New SqlClient.SqlParameter("@fecfintitulo", SqlDbType.DateTime)
        ParameterFecFinTitulo.Value = fecfintitulo
        da.Parameters.Add(ParameterFecFinTitulo)

        Dim ParameterIDContrato As New SqlClient.SqlParameter("idcontrato", SqlDbType.Int)
        ParameterIDContrato.Value = idcontrato
        da.Parameters.Add(ParameterIDContrato)

        Dim ParameterFecInicioContrato As New SqlClient.SqlParameter("@feciniciocontrato", SqlDbType.DateTime)
        ParameterFecInicioContrato.Value = feciniciocontrato
        da.Parameters.Add(ParameterFecInicioContrato)

        Dim ParameterFecFinContrato As New SqlClient.SqlParameter("@fecfincontrato", SqlDbType.DateTime)
        ParameterFecFinContrato.Value = fecfincontrato
        da.Parameters.Add(ParameterFecFinContrato)

        Dim ParameterOBservaciones As New SqlClient.SqlParameter("@observaciones", SqlDbType.NVarChar)
        ParameterOBservaciones.Value = observaciones
        da.Parameters.Add(ParameterOBservaciones)

        ' A Bit parameter sends a Boolean True as 1 and False as 0.
        Dim ParameterSeguro As New SqlClient.SqlParameter("@seguro", SqlDbType.Bit)
        ParameterSeguro.Value = seguro
        da.Parameters.Add(ParameterSeguro)

        Dim ParameterIDSeguro As New SqlClient.SqlParameter("@idseguro", SqlDbType.Int)
        ParameterIDSeguro.Value = idseguro
        da.Parameters.Add(ParameterIDSeguro)

        Dim ParameterFecInicioSeguro As New SqlClient.SqlParameter("@fecinicioseguro", SqlDbType.DateTime)
        ParameterFecInicioSeguro.Value = fecinicioseguro
        da.Parameters.Add(ParameterFecInicioSeguro)

        Dim ParameterFecFinSeguro As New SqlClient.SqlParameter("@fecfinseguro", SqlDbType.DateTime)
        ParameterFecFinSeguro.Value = fecfinseguro
        da.Parameters.Add(ParameterFecFinSeguro)

        Dim ParameterValorAsegurado As New SqlClient.SqlParameter("@valorasegurado", SqlDbType.NVarChar)
        ParameterValorAsegurado.Value = valorasegurado
        da.Parameters.Add(ParameterValorAsegurado)

        Dim ParameterNotas As New SqlClient.SqlParameter("@notas", SqlDbType.NVarChar)
        ParameterNotas.Value = notas
        da.Parameters.Add(ParameterNotas)

        ' From here on, most items come as triples: a Bit flag followed by two DateTime values for
        ' the start and the end. Nothing here checks that the start comes before the end, or that
        ' the dates matter only when the flag is True, so a False flag is stored together with
        ' whatever dates the caller passed.
        Dim ParameterCerSeguridad As New SqlClient.SqlParameter("@cerseguridad", SqlDbType.Bit)
        ParameterCerSeguridad.Value = cerseguridad
        da.Parameters.Add(ParameterCerSeguridad)

        Dim ParameterCerSeguridadInicio As New SqlClient.SqlParameter("@cerseguridadinicio", SqlDbType.DateTime)
        ParameterCerSeguridadInicio.Value = cerseguridadinicio
        da.Parameters.Add(ParameterCerSeguridadInicio)

        Dim ParameterCerSeguridadFin As New SqlClient.SqlParameter("@cerseguridadfin", SqlDbType.DateTime)
        ParameterCerSeguridadFin.Value = cerseguridadfin
        da.Parameters.Add(ParameterCerSeguridadFin)


        ' Because binding is by name, each triple has to use the procedure's names exactly as
        ' spelled. For this item, the start is @cohetesinicio and the end is @cohetefin.
        Dim ParameterCohetes As New SqlClient.SqlParameter("@cohetes", SqlDbType.Bit)
        ParameterCohetes.Value = cohetes
        da.Parameters.Add(ParameterCohetes)

        Dim ParameterCohetesInicio As New SqlClient.SqlParameter("@cohetesinicio", SqlDbType.DateTime)
        ParameterCohetesInicio.Value = cohetesinicio
        da.Parameters.Add(ParameterCohetesInicio)

        Dim ParameterCohetesFin As New SqlClient.SqlParameter("@cohetefin", SqlDbType.DateTime)
        ParameterCohetesFin.Value = cohetefin
        da.Parameters.Add(ParameterCohetesFin)

        Dim ParameterBengalas As New SqlClient.SqlParameter("@bengalas", SqlDbType.Bit)
        ParameterBengalas.Value = bengalas
        da.Parameters.Add(ParameterBengalas)

        Dim ParameterBengalasInicio As New SqlClient.SqlParameter("@bengalasinicio", SqlDbType.DateTime)
        ParameterBengalasInicio.Value = bengalasinicio
        da.Parameters.Add(ParameterBengalasInicio)

        Dim ParameterBengalasFin As New SqlClient.SqlParameter("@bengalafin", SqlDbType.DateTime)
        ParameterBengalasFin.Value = bengalafin
        da.Parameters.Add(ParameterBengalasFin)

        ' Here the start of the triple is named @navagabilidadinicio while the end is
        ' @navegabilidadfin, and both spellings must stay as they are written.
        Dim ParameterNavegabilidad As New SqlClient.SqlParameter("@navegabilidad", SqlDbType.Bit)
        ParameterNavegabilidad.Value = navegabilidad
        da.Parameters.Add(ParameterNavegabilidad)

        Dim ParameterNavegabilidadInicio As New SqlClient.SqlParameter("@navagabilidadinicio", SqlDbType.DateTime)
        ParameterNavegabilidadInicio.Value = navagabilidadinicio
        da.Parameters.Add(ParameterNavegabilidadInicio)

        Dim ParameterNavegabilidadFin As New SqlClient.SqlParameter("@navegabilidadfin", SqlDbType.DateTime)
        ParameterNavegabilidadFin.Value = navegabilidadfin
        da.Parameters.Add(ParameterNavegabilidadFin)

        Dim ParameterMaterialnautico As New SqlClient.SqlParameter("@materialnautico", SqlDbType.Bit)
        ParameterMaterialnautico.Value = materialnautico
        da.Parameters.Add(ParameterMaterialnautico)

        Dim ParameterMaterialnauticoinicio As New SqlClient.SqlParameter("@materialnauticoinicio", SqlDbType.DateTime)
        ParameterMaterialnauticoinicio.Value = materialnauticoinicio
        da.Parameters.Add(ParameterMaterialnauticoinicio)

        Dim ParameterMaterialnauticofin As New SqlClient.SqlParameter("@materialnauticofin", SqlDbType.DateTime)
        ParameterMaterialnauticofin.Value = materialnauticofin
        da.Parameters.Add(ParameterMaterialnauticofin)

        Dim ParameterRadio As New SqlClient.SqlParameter("@radio", SqlDbType.Bit)
        ParameterRadio.Value = radio
        da.Parameters.Add(ParameterRadio)

        Dim ParameterRadioinicio As New SqlClient.SqlParameter("@radioinicio", SqlDbType.DateTime)
        ParameterRadioinicio.Value = radioinicio
        da.Parameters.Add(ParameterRadioinicio)

        Dim ParameterRadiofin As New SqlClient.SqlParameter("@radiofin", SqlDbType.DateTime)
        ParameterRadiofin.Value = radiofin
        da.Parameters.Add(ParameterRadiofin)

        Dim ParameterRadioBaliza As New SqlClient.SqlParameter("@radiobaliza", SqlDbType.Bit)
        ParameterRadioBaliza.Value = radiobaliza
        da.Parameters.Add(ParameterRadioBaliza)

        Dim ParameterRadioBalizaInicio As New SqlClient.SqlParameter("@radiobalizainicio", SqlDbType.DateTime)
        ParameterRadioBalizaInicio.Value = radiobalizainicio
        da.Parameters.Add(ParameterRadioBalizaInicio)

        Dim ParameterRadioBalizaFin As New SqlClient.SqlParameter("@radiobalizafin", SqlDbType.DateTime)
        ParameterRadioBalizaFin.Value = radiobalizafin
        da.Parameters.Add(ParameterRadioBalizaFin)

        Dim ParameterHidroestatico As New SqlClient.SqlParameter("@hidroestatico", SqlDbType.Bit)
        ParameterHidroestatico.Value = hidroestatico
        da.Parameters.Add(ParameterHidroestatico)

        Dim ParameterHidroestaticoInicio As New SqlClient.SqlParameter("@hidroestaticoinicio", SqlDbType.DateTime)
        ParameterHidroestaticoInicio.Value = hidroestaticoinicio
        da.Parameters.Add(ParameterHidroestaticoInicio)

        Dim ParameterHidroestaticoFin As New SqlClient.SqlParameter("@hidroestaticofin", SqlDbType.DateTime)
        ParameterHidroestaticoFin.Value = hidroestaticofin
        da.Parameters.Add(ParameterHidroestaticoFin)

        Dim ParameterBalsas As New SqlClient.SqlParameter("@balsas", SqlDbType.Bit)
        ParameterBalsas.Value = balsas
        da.Parameters.Add(ParameterBalsas)

        Dim ParameterBalsasInicio As New SqlClient.SqlParameter("@balsasinicio", SqlDbType.DateTime)
        ParameterBalsasInicio.Value = balsasinicio
        da.Parameters.Add(ParameterBalsasInicio)

        Dim ParameterBalsasFin As New SqlClient.SqlParameter("@balsasfin", SqlDbType.DateTime)
        ParameterBalsasFin.Value = balsasfin
        da.Parameters.Add(ParameterBalsasFin)



        Dim ParameterTablilla As New SqlClient.SqlParameter("@tablilla", SqlDbType.Bit)
        ParameterTablilla.Value = tablilla
        da.Parameters.Add(ParameterTablilla)

        Dim ParameterTablillaInicio As New SqlClient.SqlParameter("@tablillainicio", SqlDbType.DateTime)
        ParameterTablillaInicio.Value = tablillainicio
        da.Parameters.Add(ParameterTablillaInicio)

        Dim ParameterTablillaFin As New SqlClient.SqlParameter("@tablillafin", SqlDbType.DateTime)
        ParameterTablillaFin.Value = tablillafin
        da.Parameters.Add(ParameterTablillaFin)

        Dim ParameterFranco As New SqlClient.SqlParameter("@franco", SqlDbType.Bit)
        ParameterFranco.Value = franco
        da.Parameters.Add(ParameterFranco)

        Dim ParameterFrancoInicio As New SqlClient.SqlParameter("@francoinicio", SqlDbType.DateTime)
        ParameterFrancoInicio.Value = francoinicio
        da.Parameters.Add(ParameterFrancoInicio)

        Dim ParameterFrancoFin As New SqlClient.SqlParameter("@francofin", SqlDbType.DateTime)
        ParameterFrancoFin.Value = francofin
        da.Parameters.Add(ParameterFrancoFin)

        Dim ParameterSanitario As New SqlClient.SqlParameter("@sanitario", SqlDbType.Bit)
        ParameterSanitario.Value = sanitario
        da.Parameters.Add(ParameterSanitario)

        Dim ParameterSanitarioInicio As New SqlClient.SqlParameter("@sanitarioinicio", SqlDbType.DateTime)
        ParameterSanitarioInicio.Value = sanitarioinicio
        da.Parameters.Add(ParameterSanitarioInicio)

        Dim ParameterSanitarioFin As New SqlClient.SqlParameter("@sanitariofin", SqlDbType.DateTime)
        ParameterSanitarioFin.Value = sanitariofin
        da.Parameters.Add(ParameterSanitarioFin)

        Dim ParameterAnual As New SqlClient.SqlParameter("@anual", SqlDbType.Bit)
        ParameterAnual.Value = anual
        da.Parameters.Add(ParameterAnual)

        Dim ParameterAnualInicio As New SqlClient.SqlParameter("@anualinicio", SqlDbType.DateTime)
        ParameterAnualInicio.Value = anualinicio
        da.Parameters.Add(ParameterAnualInicio)

        Dim ParameterAnualFin As New SqlClient.SqlParameter("@anualfin", SqlDbType.DateTime)
        ParameterAnualFin.Value = anualfin
        da.Parameters.Add(ParameterAnualFin)

        Dim ParameterPesca As New SqlClient.SqlParameter("@pesca", SqlDbType.Bit)
        ParameterPesca.Value = pesca
        da.Parameters.Add(ParameterPesca)

        Dim ParameterPescaInicio As New SqlClient.SqlParameter("@pescainicio", SqlDbType.DateTime)
        ParameterPescaInicio.Value = pescainicio
        da.Parameters.Add(ParameterPescaInicio)

        Dim ParameterPescaFin As New SqlClient.SqlParameter("@pescafin", SqlDbType.DateTime)
        ParameterPescaFin.Value = pescafin
        da.Parameters.Add(ParameterPescaFin)

        ' The numbered items from 16 to 29 repeat the same flag, start and end pattern as the
        ' named items above, and only their parameter names carry the number. Adding another
        ' numbered item needs a new argument, three parameters here and matching parameters in the
        ' procedure.
        Dim ParameterCertificado16 As New SqlClient.SqlParameter("@certificado16", SqlDbType.Bit)
        ParameterCertificado16.Value = certificado16
        da.Parameters.Add(ParameterCertificado16)

        Dim ParameterCertificado16Inicio As New SqlClient.SqlParameter("@certificado16inicio", SqlDbType.DateTime)
        ParameterCertificado16Inicio.Value = certificado16inicio
        da.Parameters.Add(ParameterCertificado16Inicio)

        Dim ParameterCertificado16Fin As New SqlClient.SqlParameter("@certificado16fin", SqlDbType.DateTime)
        ParameterCertificado16Fin.Value = certificado16fin
        da.Parameters.Add(ParameterCertificado16Fin)

        Dim ParameterCertificado17 As New SqlClient.SqlParameter("@certificado17", SqlDbType.Bit)
        ParameterCertificado17.Value = certificado17
        da.Parameters.Add(ParameterCertificado17)

        Dim ParameterCertificado17Inicio As New SqlClient.SqlParameter("@certificado17inicio", SqlDbType.DateTime)
        ParameterCertificado17Inicio.Value = certificado17inicio
        da.Parameters.Add(ParameterCertificado17Inicio)

        Dim ParameterCertificado17Fin As New SqlClient.SqlParameter("@certificado17fin", SqlDbType.DateTime)
        ParameterCertificado17Fin.Value = certificado17fin
        da.Parameters.Add(ParameterCertificado17Fin)

        Dim ParameterCertificado18 As New SqlClient.SqlParameter("@certificado18", SqlDbType.Bit)
        ParameterCertificado18.Value = certificado18
        da.Parameters.Add(ParameterCertificado18)

        Dim ParameterCertificado18Inicio As New SqlClient.SqlParameter("@certificado18inicio", SqlDbType.DateTime)
        ParameterCertificado18Inicio.Value = certificado18inicio
        da.Parameters.Add(ParameterCertificado18Inicio)

        Dim ParameterCertificado18Fin As New SqlClient.SqlParameter("@certificado18fin", SqlDbType.DateTime)
        ParameterCertificado18Fin.Value = certificado18fin
        da.Parameters.Add(ParameterCertificado18Fin)

        Dim ParameterCertificado19 As New SqlClient.SqlParameter("@certificado19", SqlDbType.Bit)
        ParameterCertificado19.Value = certificado19
        da.Parameters.Add(ParameterCertificado19)

        Dim ParameterCertificado19Inicio As New SqlClient.SqlParameter("@certificado19inicio", SqlDbType.DateTime)
        ParameterCertificado19Inicio.Value = certificado19inicio
        da.Parameters.Add(ParameterCertificado19Inicio)

        Dim ParameterCertificado19Fin As New SqlClient.SqlParameter("@certificado19fin", SqlDbType.DateTime)
        ParameterCertificado19Fin.Value = certificado19fin
        da.Parameters.Add(ParameterCertificado19Fin)


        Dim ParameterCertificado20 As New SqlClient.SqlParameter("@certificado20", SqlDbType.Bit)
        ParameterCertificado20.Value = certificado20
        da.Parameters.Add(ParameterCertificado20)

        Dim ParameterCertificado20Inicio As New SqlClient.SqlParameter("@certificado20inicio", SqlDbType.DateTime)
        ParameterCertificado20Inicio.Value = certificado20inicio
        da.Parameters.Add(ParameterCertificado20Inicio)

        Dim ParameterCertificado20Fin As New SqlClient.SqlParameter("@certificado20fin", SqlDbType.DateTime)
        ParameterCertificado20Fin.Value = certificado20fin
        da.Parameters.Add(ParameterCertificado20Fin)


        Dim ParameterCertificado21 As New SqlClient.SqlParameter("@certificado21", SqlDbType.Bit)
        ParameterCertificado21.Value = certificado21
        da.Parameters.Add(ParameterCertificado21)

        Dim ParameterCertificado21Inicio As New SqlClient.SqlParameter("@certificado21inicio", SqlDbType.DateTime)
        ParameterCertificado21Inicio.Value = certificado21inicio
        da.Parameters.Add(ParameterCertificado21Inicio)

        Dim ParameterCertificado21Fin As New SqlClient.SqlParameter("@certificado21fin", SqlDbType.DateTime)
        ParameterCertificado21Fin.Value = certificado21fin
        da.Parameters.Add(ParameterCertificado21Fin)


        Dim ParameterCertificado22 As New SqlClient.SqlParameter("@certificado22", SqlDbType.Bit)
        ParameterCertificado22.Value = certificado22
        da.Parameters.Add(ParameterCertificado22)

        Dim ParameterCertificado22inicio As New SqlClient.SqlParameter("@certificado22inicio", SqlDbType.DateTime)
        ParameterCertificado22inicio.Value = certificado22inicio
        da.Parameters.Add(ParameterCertificado22inicio)

        Dim ParameterCertificado22Fin As New SqlClient.SqlParameter("@certificado22fin", SqlDbType.DateTime)
        ParameterCertificado22Fin.Value = certificado22fin
        da.Parameters.Add(ParameterCertificado22Fin)

        Dim ParameterCertificado23 As New SqlClient.SqlParameter("@certificado23", SqlDbType.Bit)
        ParameterCertificado23.Value = certificado23
        da.Parameters.Add(ParameterCertificado23)

        Dim ParameterCertificado23Inicio As New SqlClient.SqlParameter("@certificado23inicio", SqlDbType.DateTime)
        ParameterCertificado23Inicio.Value = certificado23inicio
        da.Parameters.Add(ParameterCertificado23Inicio)

        Dim ParameterCertificado23Fin As New SqlClient.SqlParameter("@certificado23fin", SqlDbType.DateTime)
        ParameterCertificado23Fin.Value = certificado23fin
        da.Parameters.Add(ParameterCertificado23Fin)

        Dim ParameterCertificado24 As New SqlClient.SqlParameter("@certificado24", SqlDbType.Bit)
        ParameterCertificado24.Value = certificado24
        da.Parameters.Add(ParameterCertificado24)

        Dim ParameterCertificado24Inicio As New SqlClient.SqlParameter("@certificado24inicio", SqlDbType.DateTime)
        ParameterCertificado24Inicio.Value = certificado24inicio
        da.Parameters.Add(ParameterCertificado24Inicio)

        Dim ParameterCertificado24Fin As New SqlClient.SqlParameter("@certificado24fin", SqlDbType.DateTime)
        ParameterCertificado24Fin.Value = certificado24fin
        da.Parameters.Add(ParameterCertificado24Fin)

        Dim ParameterCertificado25 As New SqlClient.SqlParameter("@certificado25", SqlDbType.Bit)
        ParameterCertificado25.Value = certificado25
        da.Parameters.Add(ParameterCertificado25)

        Dim ParameterCertificado25Inicio As New SqlClient.SqlParameter("@certificado25inicio", SqlDbType.DateTime)
        ParameterCertificado25Inicio.Value = certificado25inicio
        da.Parameters.Add(ParameterCertificado25Inicio)

        Dim ParameterCertificado25Fin As New SqlClient.SqlParameter("@certificado25fin", SqlDbType.DateTime)
        ParameterCertificado25Fin.Value = certificado25fin
        da.Parameters.Add(ParameterCertificado25Fin)


        Dim ParameterCertificado26 As New SqlClient.SqlParameter("@certificado26", SqlDbType.Bit)
        ParameterCertificado26.Value = certificado26
        da.Parameters.Add(ParameterCertificado26)

        Dim ParameterCertificado26Inicio As New SqlClient.SqlParameter("@certificado26inicio", SqlDbType.DateTime)
        ParameterCertificado26Inicio.Value = certificado26inicio
        da.Parameters.Add(ParameterCertificado26Inicio)

        Dim ParameterCertificado26Fin As New SqlClient.SqlParameter("@certificado26fin", SqlDbType.DateTime)
        ParameterCertificado26Fin.Value = certificado26fin
        da.Parameters.Add(ParameterCertificado26Fin)

        Dim ParameterCertificado27 As New SqlClient.SqlParameter("@certificado27", SqlDbType.Bit)
        ParameterCertificado27.Value = certificado27
        da.Parameters.Add(ParameterCertificado27)

        Dim ParameterCertificado27Inicio As New SqlClient.SqlParameter("@certificado27inicio", SqlDbType.DateTime)
        ParameterCertificado27Inicio.Value = certificado27inicio
        da.Parameters.Add(ParameterCertificado27Inicio)

        Dim ParameterCertificado27Fin As New SqlClient.SqlParameter("@certificado27fin", SqlDbType.DateTime)
        ParameterCertificado27Fin.Value = certificado27fin
        da.Parameters.Add(ParameterCertificado27Fin)

        Dim ParameterCertificado28 As New SqlClient.SqlParameter("@certificado28", SqlDbType.Bit)
        ParameterCertificado28.Value = certificado28
        da.Parameters.Add(ParameterCertificado28)

        Dim ParameterCertificado28Inicio As New SqlClient.SqlParameter("@certificado28inicio", SqlDbType.DateTime)
        ParameterCertificado28Inicio.Value = certificado28inicio
        da.Parameters.Add(ParameterCertificado28Inicio)

        Dim ParameterCertificado28Fin As New SqlClient.SqlParameter("@certificado28fin", SqlDbType.DateTime)
        ParameterCertificado28Fin.Value = certificado28fin
        da.Parameters.Add(ParameterCertificado28Fin)

        Dim ParameterCertificado29 As New SqlClient.SqlParameter("@certificado29", SqlDbType.Bit)
        ParameterCertificado29.Value = certificado29
        da.Parameters.Add(ParameterCertificado29)

        Dim ParameterCertificado29Inicio As New SqlClient.SqlParameter("@certificado29inicio", SqlDbType.DateTime)
        ParameterCertificado29Inicio.Value = certificado29inicio
        da.Parameters.Add(ParameterCertificado29Inicio)

        Dim ParameterCertificado29Fin As New SqlClient.SqlParameter("@certificado29fin", SqlDbType.DateTime)
        ParameterCertificado29Fin.Value = certificado29fin
        da.Parameters.Add(ParameterCertificado29Fin)


        ' The five image values are plain NVarChar text, each sized from the length of its own
        ' string. This method neither reads nor checks their contents.
        Dim ParameterImagen1 As New SqlClient.SqlParameter("@imagen1", SqlDbType.NVarChar)
        ParameterImagen1.Value = imagen1
        da.Parameters.Add(ParameterImagen1)

        Dim ParameterImagen2 As New SqlClient.SqlParameter("@imagen2", SqlDbType.NVarChar)
        ParameterImagen2.Value = imagen2
        da.Parameters.Add(ParameterImagen2)

        Dim ParameterImagen3 As New SqlClient.SqlParameter("@imagen3", SqlDbType.NVarChar)
        ParameterImagen3.Value = imagen3
        da.Parameters.Add(ParameterImagen3)

        Dim ParameterImagen4 As New SqlClient.SqlParameter("@imagen4", SqlDbType.NVarChar)
        ParameterImagen4.Value = imagen4
        da.Parameters.Add(ParameterImagen4)

        Dim ParameterImagen5 As New SqlClient.SqlParameter("@imagen5", SqlDbType.NVarChar)
        ParameterImagen5.Value = imagen5
        da.Parameters.Add(ParameterImagen5)


        ' The @baja flag, the @fecbaja date and the @motivobaja text are sent as three independent
        ' values. A False flag still sends the date and the text the caller gave, and the date
        ' must follow the same DateTime range rule.
        Dim ParameterBaja As New SqlClient.SqlParameter("@baja", SqlDbType.Bit)
        ParameterBaja.Value = baja
        da.Parameters.Add(ParameterBaja)

        Dim ParameterFecBaja As New SqlClient.SqlParameter("@fecbaja", SqlDbType.DateTime)
        ParameterFecBaja.Value = fecbaja
        da.Parameters.Add(ParameterFecBaja)

        Dim ParameterMotivoBaja As New SqlClient.SqlParameter("@motivobaja", SqlDbType.NVarChar)
        ParameterMotivoBaja.Value = motivobaja
        da.Parameters.Add(ParameterMotivoBaja)

        ' @fecha is a separate DateTime value with no link to any flag, so the DateTime range rule
        ' applies to it.
        Dim ParameterFecha As New SqlClient.SqlParameter("@fecha", SqlDbType.DateTime)
        ParameterFecha.Value = fecha
        da.Parameters.Add(ParameterFecha)

        ' The Integer identifiers are sent as Int. A value of 0 is sent as the number 0, not as
        ' NULL, so whether 0 means that nothing was chosen is for the procedure or the table
        ' constraints to decide.
        Dim ParameterIDCategoriaNavegacion As New SqlClient.SqlParameter("@idcategorianavegacion", SqlDbType.Int)
        ParameterIDCategoriaNavegacion.Value = idcategorianavegacion
        da.Parameters.Add(ParameterIDCategoriaNavegacion)

        Dim ParameterIDCaladero As New SqlClient.SqlParameter("@idcaladero", SqlDbType.Int)
        ParameterIDCaladero.Value = idcaladero
        da.Parameters.Add(ParameterIDCaladero)

        Dim ParameterIDPuretoBase As New SqlClient.SqlParameter("@idpuretobase", SqlDbType.Int)
        ParameterIDPuretoBase.Value = idpuretobase
        da.Parameters.Add(ParameterIDPuretoBase)

        Dim ParameterIDModalidad As New SqlClient.SqlParameter("@idmodalidad", SqlDbType.Int)
        ParameterIDModalidad.Value = idmodalidad
        da.Parameters.Add(ParameterIDModalidad)

        Dim ParameterIDCenso As New SqlClient.SqlParameter("@idcenso", SqlDbType.Int)
        ParameterIDCenso.Value = idcenso
        da.Parameters.Add(ParameterIDCenso)

        ' Both dates are always sent, and each follows the DateTime range rule.
        Dim ParameterFecSituacion As New SqlClient.SqlParameter("@fecsituacion", SqlDbType.DateTime)
        ParameterFecSituacion.Value = fecsituacion
        da.Parameters.Add(ParameterFecSituacion)

        Dim ParameterFecEntserv As New SqlClient.SqlParameter("@fecentradaservicio", SqlDbType.DateTime)
        ParameterFecEntserv.Value = fecentradaservicio
        da.Parameters.Add(ParameterFecEntserv)


        ' @idcita and @idestado are plain Int values that are passed through without any lookup.
        Dim ParameterIDCita As New SqlClient.SqlParameter("@idcita", SqlDbType.Int)
        ParameterIDCita.Value = idcita
        da.Parameters.Add(ParameterIDCita)

        Dim Parameteridestado As New SqlClient.SqlParameter("@idestado", SqlDbType.Int)
        Parameteridestado.Value = idestado
        da.Parameters.Add(Parameteridestado)

        ' Char is a fixed-length SQL type. Since no Size is set, SqlClient takes the length from
        ' the string, and the length declared in the procedure then decides how the value is
        ' stored.
        Dim ParameterCta As New SqlClient.SqlParameter("@cta", SqlDbType.Char)
        ParameterCta.Value = cta
        da.Parameters.Add(ParameterCta)

        ' @pagado, @fecpago and the two Money values that follow are passed independently. This
        ' method computes nothing from them; for example, it does not compare @entregado with
        ' @importe.
        Dim ParameterPagado As New SqlClient.SqlParameter("@pagado", SqlDbType.Bit)
        ParameterPagado.Value = pagado
        da.Parameters.Add(ParameterPagado)

        Dim ParameterFecPago As New SqlClient.SqlParameter("@fecpago", SqlDbType.DateTime)
        ParameterFecPago.Value = fecpago
        da.Parameters.Add(ParameterFecPago)

        ' A Money parameter given a Double is converted to a decimal, and SQL money keeps four
        ' decimal places, so 10.123456 arrives as 10.1235. Values outside the money range, about
        ' plus or minus 922 trillion, make the execution fail.
        Dim ParameterEntregado As New SqlClient.SqlParameter("@entregado", SqlDbType.Money)
        ParameterEntregado.Value = entregado
        da.Parameters.Add(ParameterEntregado)


        ' Uses the same Money conversion and four-decimal precision as @entregado above.
        Dim ParameterImporte As New SqlClient.SqlParameter("@importe", SqlDbType.Money)
        ParameterImporte.Value = importe
        da.Parameters.Add(ParameterImporte)

        ' @ejercicio and the identifiers that follow get no range or existence check here. A
        ' reference to a row that does not exist is left for the procedure or the database
        ' constraints to reject.
        Dim ParameterEjercicio As New SqlClient.SqlParameter("@ejercicio", SqlDbType.Int)
        ParameterEjercicio.Value = ejercicio
        da.Parameters.Add(ParameterEjercicio)

        Dim ParameterCentro As New SqlClient.SqlParameter("@idcentro", SqlDbType.Int)
        ParameterCentro.Value = idcentro
        da.Parameters.Add(ParameterCentro)

        ' @serie and @numero travel as separate values. @serie is NVarChar sized from its string,
        ' and @numero is an Int.
        Dim ParameterSerie As New SqlClient.SqlParameter("@serie", SqlDbType.NVarChar)
        ParameterSerie.Value = serie
        da.Parameters.Add(ParameterSerie)

        Dim ParameterNumero As New SqlClient.SqlParameter("@numero", SqlDbType.Int)
        ParameterNumero.Value = numero
        da.Parameters.Add(ParameterNumero)

        Dim ParameterIDFPago As New SqlClient.SqlParameter("@idfpago", SqlDbType.Int)
        ParameterIDFPago.Value = idfpago
        da.Parameters.Add(ParameterIDFPago)

        Dim ParameterIDCaja As New SqlClient.SqlParameter("@idcaja", SqlDbType.Int)
        ParameterIDCaja.Value = idcaja
        da.Parameters.Add(ParameterIDCaja)

        ' Passed as given; this method does not take the user from any session or context.
        Dim ParameterIDUsuario As New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
        ParameterIDUsuario.Value = idusuario
        da.Parameters.Add(ParameterIDUsuario)

        ' Unlike the other identifiers, which are Integers, @idarticulo is a String and is sent as
        ' NVarChar. The rule about a Nothing string being treated as not supplied applies to it.
        Dim ParameterIDArticulo As New SqlClient.SqlParameter("@idarticulo", SqlDbType.NVarChar)
        ParameterIDArticulo.Value = idarticulo
        da.Parameters.Add(ParameterIDArticulo)

        ' This parameter receives the integer that the procedure passes to RETURN. SQL Server
        ' returns 0 when the procedure finishes without an explicit RETURN value, so a 0 result
        ' can also mean that no code was set. The name is used only to read the value back later.
        Dim pretorno As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' Marking the parameter as ReturnValue keeps it out of the argument list sent to the
        ' procedure. Its Value is filled in only after execution completes.
        pretorno.Direction = ParameterDirection.ReturnValue
        da.Parameters.Add(pretorno)

        ' Wrapping execution in Try ensures the command is disposed and the connection closed
        ' whether or not the call succeeds. There is no Catch here, so a failure during execution
        ' skips the read of the return value and propagates to the caller without a message box.
        Try
            ' ExecuteNonQuery runs the procedure once and returns the number of rows affected,
            ' which is discarded here, so the only outcome used is the return value. An error
            ' raised in the procedure with severity 11 or higher surfaces here as a SqlException.
            da.ExecuteNonQuery()

            ' The value is found by the same name it was added under and converted with CShort, so
            ' it has to fit in the Short range of -32768 to 32767. A return of 5 becomes the
            ' Integer 5, while a return of 40000 raises an OverflowException that skips the
            ' Return.
            retorno = CShort(da.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' The return value was already copied into retorno, so disposing the command here has
            ' no effect on the result.
            da.Dispose()
            ' Close hands the connection back to the pool. It runs on both the success path and
            ' the failure path, and when an exception is in flight, that same exception continues
            ' to the caller afterwards.
            cn.Close()
        End Try
        ' Reached only when execution succeeded and the return value converted without error, so
        ' the result is exactly what the procedure returned.
        Return retorno

    End Function


End Class
End Namespace
