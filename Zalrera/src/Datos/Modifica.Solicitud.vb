' Passes a full set of field values to the SQL Server stored procedure
' dbo.gestion_ActualizaSolicitud and returns the integer the procedure hands back with RETURN. The
' single method opens its own SqlConnection, builds one typed SqlParameter per argument, assigns
' each argument to its parameter, adds them all plus a return-value parameter to the command,
' executes it, and closes the connection in a Finally block. Connection, command and parameters
' are all locals, so nothing is shared between calls. An SqlException while opening is shown in a
' message box and rethrown. Every other failure reaches the caller unchanged.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Namespace Datos
Partial Public Class Modifica
    ''' <summary>
    ''' Every argument is ByVal and positional, so a caller must supply all of them in exactly this
    ''' order. Many neighbours share a type (long runs of Integer, String, Boolean and Date), so a
    ''' shifted argument compiles cleanly and sends the wrong value to the wrong procedure
    ''' parameter. The result is the procedure's RETURN code, narrowed through Short and widened
    ''' back to Integer. The method never returns early. It either returns that code or throws, and
    ''' the connection it opened is closed on the execution path by the Finally block.
    ''' </summary>
    Public Function ActualizaSolicitud(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal tipo As Integer, ByVal tiposolicitud As Integer, ByVal tipoduplicado As Integer, ByVal tipodoc As Integer, ByVal motivosolicitud As Integer, ByVal identidadinspeccion As Integer, ByVal tipoinspeccion As Integer, ByVal idtaller As Integer, ByVal idmotordes As Integer, ByVal idmotormon As Integer, ByVal tipoprocedimiento As Integer, ByVal idnotificacion As Integer, ByVal idbuque As Integer, ByVal idlista As Integer, ByVal idcategorianavegacion As Integer, ByVal personas As Integer, ByVal idcliente As Integer, ByVal idclienterepre As Integer, ByVal idpropietario As Integer, ByVal idpropietariorepre As Integer, ByVal idexplotador As Integer, ByVal idexplotadorepre As Integer, ByVal idapoderado As Integer, ByVal idapoderadorepre As Integer, ByVal idsanitario As Integer, ByVal calidadde As Integer, ByVal idpuertorev As Integer, ByVal idproxpuerto As Integer, ByVal tripulantes As Integer, ByVal idaseguradoracausante As Integer, ByVal idbuquecausante As Integer, ByVal idbuqueafectado As Integer, ByVal titulo As Integer, ByVal tarjeta As Integer, ByVal certificado As Integer, ByVal libreta As Integer, ByVal fecsolicitud As Date, ByVal fechainspeccion As Date, ByVal fecinicio As Date, ByVal fecpreveta As Date, ByVal fecprevsalida As Date, ByVal dfecha As Date, ByVal hfecha As Date, ByVal lugarinspeccion As String, ByVal asunto As String, ByVal examinando As String, ByVal resultado As String, ByVal considerando As String, ByVal otraparte As String, ByVal conclusion As String, ByVal propone As String, ByVal ccsegs As String, ByVal nivelsanitario As String, ByVal locapuerto As String, ByVal nombre As String, ByVal sustancias As String, ByVal tipoboti As String, ByVal tipobarco As String, ByVal idarmadorcausante As Integer, ByVal idpatroncausante As Integer, ByVal idpropietariocausante As Integer, ByVal polizacausante As String, ByVal idarmadorafectado As Integer, ByVal idpatronafectado As Integer, ByVal idpropietarioafectado As Integer, ByVal idaseguradoraafectado As Integer, ByVal polizaafectado As String, ByVal situaciongeolatcausante As String, ByVal situaciongeoloncausante As String, ByVal situaciongeolatafectado As String, ByVal situaciongeolonafectado As String, ByVal tiempoduro As String, ByVal fecha As Date, ByVal condicionesmar As String, ByVal condicionesviento As String, ByVal condicionesvisibilidad As String, ByVal condicionesotra As String, ByVal millasnavegadascausante As String, ByVal millasapuertobasecausante As String, ByVal millasnavegadasafectado As String, ByVal millaspuertobaseafectado As String, ByVal sisonpesqueros As String, ByVal dureacionmarea As String, ByVal sipescacantidad As String, ByVal caluficacionincidencia As String, ByVal danoscausados As String, ByVal durancionmarea As String, ByVal acuerdo As String, ByVal observaciones As String, ByVal opcion1 As Boolean, ByVal opcion2 As Boolean, ByVal opcion3 As Boolean, ByVal opcion4 As Boolean, ByVal opcion5 As Boolean, ByVal opcion6 As Boolean, ByVal opcion7 As Boolean, ByVal opcion8 As Boolean, ByVal opcion9 As Boolean, ByVal opcion10 As Boolean, ByVal opcion11 As Boolean, ByVal opcion12 As Boolean, ByVal opcion13 As Boolean, ByVal opcion14 As Boolean, ByVal opcion15 As Boolean, ByVal opcion16 As Boolean, ByVal opcion17 As Boolean, ByVal opcion18 As Boolean, ByVal opcion19 As Boolean, ByVal opcion20 As Boolean, ByVal opcion21 As Boolean, ByVal opcion22 As Boolean, ByVal opcion23 As Boolean, ByVal opcion24 As Boolean, ByVal opcion25 As Boolean, ByVal opcion26 As Boolean, ByVal opcion27 As Boolean, ByVal opcion28 As Boolean, ByVal opcion29 As Boolean, ByVal opcion30 As Boolean, ByVal opcion31 As Boolean, ByVal opcion32 As Boolean, ByVal opcion33 As Boolean, ByVal opcion34 As Boolean, ByVal opcion35 As Boolean, ByVal opcion36 As Boolean, ByVal opcion37 As Boolean, ByVal opcion38 As Boolean, ByVal opcion39 As Boolean, ByVal opcion40 As Boolean, ByVal cantidad1 As Double, ByVal cantidad2 As Double, ByVal cantidad3 As Double, ByVal cantidad4 As Double, ByVal cantidad5 As Double, ByVal cantidad6 As Double, ByVal cantidad7 As Double, ByVal cantidad8 As Double, ByVal cantidad9 As Double, ByVal cantidad10 As Double, ByVal capitania As Integer, ByVal autoriza As String, ByVal dniautoriza As String, ByVal ubicada As String, ByVal distrito As String, ByVal zona As String, ByVal tiempo As String, ByVal nombre1 As String, ByVal nombre2 As String, ByVal nombre3 As String, ByVal nombre4 As String, ByVal idcita As Integer, ByVal idestado As Integer, ByVal cta As String, ByVal pagado As Boolean, ByVal fecpago As Date, ByVal entregado As Double, ByVal importe As Double, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer, ByVal idfpago As Integer, ByVal idcaja As Integer, ByVal idusuario As Integer, ByVal idarticulo As String, ByVal fi1 As Date, ByVal ff1 As Date, ByVal fi2 As Date, ByVal ff2 As Date, ByVal fi3 As Date, ByVal ff3 As Date, ByVal fi4 As Date, ByVal ff4 As Date, ByVal fi5 As Date, ByVal ff5 As Date, ByVal fi6 As Date, ByVal ff6 As Date, ByVal fi7 As Date, ByVal ff7 As Date, ByVal fi8 As Date, ByVal ff8 As Date, ByVal fi9 As Date, ByVal ff9 As Date, ByVal fi10 As Date, ByVal ff10 As Date, ByVal fi11 As Date, ByVal ff11 As Date, ByVal fi12 As Date, ByVal ff12 As Date, ByVal fi13 As Date, ByVal ff13 As Date, ByVal fi14 As Date, ByVal ff14 As Date, ByVal fi15 As Date, ByVal ff15 As Date, ByVal fi16 As Date, ByVal ff16 As Date, ByVal fi17 As Date, ByVal ff17 As Date, ByVal fi18 As Date, ByVal ff18 As Date, ByVal fi19 As Date, ByVal ff19 As Date, ByVal fi20 As Date, ByVal ff20 As Date, ByVal fi21 As Date, ByVal ff21 As Date, ByVal fi22 As Date, ByVal ff22 As Date, ByVal fi23 As Date, ByVal ff23 As Date, ByVal fi24 As Date, ByVal ff24 As Date, ByVal fi25 As Date, ByVal ff25 As Date, ByVal fi26 As Date, ByVal ff26 As Date, ByVal fi27 As Date, ByVal ff27 As Date, ByVal fi28 As Date, ByVal ff28 As Date, ByVal fi29 As Date, ByVal ff29 As Date, ByVal fi30 As Date, ByVal ff30 As Date, ByVal fi31 As Date, ByVal ff31 As Date, ByVal fi32 As Date, ByVal ff32 As Date, ByVal fi33 As Date, ByVal ff33 As Date, ByVal fi34 As Date, ByVal ff34 As Date, ByVal fi35 As Date, ByVal ff35 As Date, ByVal fi36 As Date, ByVal ff36 As Date, ByVal fi37 As Date, ByVal ff37 As Date, ByVal fi38 As Date, ByVal ff38 As Date, ByVal fi39 As Date, ByVal ff39 As Date, ByVal fi40 As Date, ByVal ff40 As Date) As Integer
        ' A new connection is built from the caller's connection string on each call. Its lifetime
        ' is confined to this method, and the Finally block near the end closes it.
        Dim cns As New SqlConnection(CadenaConexion)
        'abre la conexion
        Try
            ' A freshly constructed SqlConnection is in the Closed state, so Open runs here on
            ' every call. With ADO.NET pooling, Open normally hands out a pooled physical
            ' connection rather than creating a new one.
            If cns.State <> ConnectionState.Open Then cns.Open()
        Catch ex As SqlException
            ' Only SqlException from Open is handled: its text is shown and it is rethrown.
            ' MessageBox.Show blocks the calling thread until the user dismisses it, so this method
            ' must run on a thread that can show a window. Other exception types from Open reach the
            ' caller.
            MessageBox.Show(ex.Message)
            ' Rethrowing with a bare Throw keeps the original stack trace. The caller therefore
            ' receives the same SqlException after the user has closed the message box, and no
            ' command is built or executed.
            Throw
        End Try
        'comando
        Dim cms As New SqlCommand
        ' The command runs on the connection opened above.
        cms.Connection = cns
        ' The procedure is resolved in the dbo schema on the database named by the connection
        ' string. This text must match the server-side procedure name exactly, or execution fails
        ' with an SqlException from ExecuteNonQuery.
        cms.CommandText = "dbo.gestion_ActualizaSolicitud"
        ' With CommandType.StoredProcedure, SqlClient sends an RPC call using the procedure name
        ' above. Parameters are matched to the procedure's declared parameters by name, not by the
        ' order in which they are added.
        cms.CommandType = CommandType.StoredProcedure
        'parametros
        Dim idcodigoP As New SqlParameter("idcodigo", SqlDbType.Int)
        ' Int parameters are 32-bit, the same range as VB Integer, so these values reach the
        ' server without narrowing. A zero argument is sent as the number zero, not as NULL.
        Dim tipoP As New SqlParameter("@tipo", SqlDbType.Int)
        Dim tiposolicitudP As New SqlParameter("@tiposolicitud", SqlDbType.Int)
        Dim tipoduplicadoP As New SqlParameter("@tipoduplicado", SqlDbType.Int)
        Dim tipodocP As New SqlParameter("@tipodoc", SqlDbType.Int)
        Dim motivosolicitudP As New SqlParameter("@motivosolicitud", SqlDbType.Int)
        Dim identidadinspeccionP As New SqlParameter("@identidadinspeccion", SqlDbType.Int)
        Dim tipoinspeccionP As New SqlParameter("@tipoinspeccion", SqlDbType.Int)
        Dim idtallerP As New SqlParameter("@idtaller", SqlDbType.Int)
        Dim idmotordesP As New SqlParameter("@idmotordes", SqlDbType.Int)
        Dim idmotormonP As New SqlParameter("@idmotormon", SqlDbType.Int)
        Dim tipoprocedimientoP As New SqlParameter("@tipoprocedimiento", SqlDbType.Int)
        Dim idnotificacionP As New SqlParameter("@idnotificacion", SqlDbType.Int)
        Dim idbuqueP As New SqlParameter("@idbuque", SqlDbType.Int)
        Dim idlistaP As New SqlParameter("@idlista", SqlDbType.Int)
        Dim idcategorianavegacionP As New SqlParameter("@idcategorianavegacion", SqlDbType.Int)
        Dim personasP As New SqlParameter("@personas", SqlDbType.Int)
        ' This run of Int parameters is declared in the same name-matching way as the group above.
        ' Adding another Int field means adding a declaration here, an assignment in the value
        ' block and an Add call, and the procedure must declare a parameter of the same name.
        Dim idclienteP As New SqlParameter("@idcliente", SqlDbType.Int)
        Dim idclienterepreP As New SqlParameter("@idclienterepre", SqlDbType.Int)
        Dim idpropietarioP As New SqlParameter("@idpropietario", SqlDbType.Int)
        Dim idpropietariorepreP As New SqlParameter("@idpropietariorepre", SqlDbType.Int)
        Dim idexplotadorP As New SqlParameter("@idexplotador", SqlDbType.Int)
        Dim idexplotadorepreP As New SqlParameter("@idexplotadorepre", SqlDbType.Int)
        Dim idapoderadoP As New SqlParameter("@idapoderado", SqlDbType.Int)
        Dim idapoderadorepreP As New SqlParameter("@idapoderadorepre", SqlDbType.Int)
        Dim idsanitarioP As New SqlParameter("@idsanitario", SqlDbType.Int)
        Dim calidaddeP As New SqlParameter("@calidadde", SqlDbType.Int)
        Dim idpuertorevP As New SqlParameter("@idpuertorev", SqlDbType.Int)
        Dim idproxpuertoP As New SqlParameter("@idproxpuerto", SqlDbType.Int)
        Dim tripulantesP As New SqlParameter("@tripulantes", SqlDbType.Int)
        Dim idaseguradoracausanteP As New SqlParameter("@idaseguradoracausante", SqlDbType.Int)
        Dim idbuquecausanteP As New SqlParameter("@idbuquecausante", SqlDbType.Int)
        Dim idbuqueafectadoP As New SqlParameter("@idbuqueafectado", SqlDbType.Int)
        Dim tituloP As New SqlParameter("@titulo", SqlDbType.Int)
        Dim tarjetaP As New SqlParameter("@tarjeta", SqlDbType.Int)
        Dim certificadoP As New SqlParameter("@certificado", SqlDbType.Int)
        Dim libretaP As New SqlParameter("@libreta", SqlDbType.Int)
        ' SQL Server datetime accepts a narrower range than VB Date, and the default value of a VB
        ' Date lies below its lower bound. A caller passing an unset Date therefore gets an error
        ' at execution, not at assignment. Values inside the range are stored rounded to the
        ' datetime type's resolution of about three milliseconds.
        Dim fecsolicitudP As New SqlParameter("@fecsolicitud", SqlDbType.DateTime)
        Dim fechainspeccionP As New SqlParameter("@fechainspeccion", SqlDbType.DateTime)
        Dim fecinicioP As New SqlParameter("@fecinicio", SqlDbType.DateTime)
        Dim fecprevetaP As New SqlParameter("@fecpreveta", SqlDbType.DateTime)
        Dim fecprevsalidaP As New SqlParameter("@fecprevsalida", SqlDbType.DateTime)
        Dim dfechaP As New SqlParameter("@dfecha", SqlDbType.DateTime)
        Dim hfechaP As New SqlParameter("@hfecha", SqlDbType.DateTime)
        ' No Size is set on these NVarChar parameters, so SqlClient derives the size from the
        ' length of the string actually assigned. Whether a long string fits is then decided by
        ' the procedure's own declared length, on the server side.
        Dim lugarinspeccionP As New SqlParameter("@lugarinspeccion", SqlDbType.NVarChar)
        Dim asuntoP As New SqlParameter("@asunto", SqlDbType.NVarChar)
        ' These six text parameters are declared as NText rather than NVarChar, so they carry text
        ' of unbounded length. As with NVarChar, no Size is set and the length of each string
        ' supplied is what gets sent.
        Dim examinandoP As New SqlParameter("@examinando", SqlDbType.NText)
        Dim resultadoP As New SqlParameter("@resultado", SqlDbType.NText)
        Dim considerandoP As New SqlParameter("@considerando", SqlDbType.NText)
        Dim otraparteP As New SqlParameter("@otraparte", SqlDbType.NText)
        Dim conclusionP As New SqlParameter("@conclusion", SqlDbType.NText)
        Dim proponeP As New SqlParameter("@propone", SqlDbType.NText)
        Dim ccsegsP As New SqlParameter("@ccsegs", SqlDbType.NVarChar)
        Dim nivelsanitarioP As New SqlParameter("@nivelsanitario", SqlDbType.NVarChar)
        Dim locapuertoP As New SqlParameter("@locapuerto", SqlDbType.NVarChar)
        Dim nombreP As New SqlParameter("@nombre", SqlDbType.NVarChar)
        Dim sustanciasP As New SqlParameter("@sustancias", SqlDbType.NVarChar)
        Dim tipobotiP As New SqlParameter("@tipoboti", SqlDbType.NVarChar)
        Dim tipobarcoP As New SqlParameter("@tipobarco", SqlDbType.NVarChar)
        Dim idarmadorcausanteP As New SqlParameter("@idarmadorcausante", SqlDbType.NVarChar)
        Dim idpatroncausanteP As New SqlParameter("@idpatroncausante", SqlDbType.Int)
        Dim idpropietariocausanteP As New SqlParameter("@idpropietariocausante", SqlDbType.Int)
        Dim polizacausanteP As New SqlParameter("@polizacausante", SqlDbType.NVarChar)
        Dim idarmadorafectadoP As New SqlParameter("@idarmadorafectado", SqlDbType.Int)
        Dim idpatronafectadoP As New SqlParameter("@idpatronafectado", SqlDbType.Int)
        Dim idpropietarioafectadoP As New SqlParameter("@idpropietarioafectado", SqlDbType.Int)
        Dim idaseguradoraafectadoP As New SqlParameter("@idaseguradoraafectado", SqlDbType.Int)
        Dim polizaafectadoP As New SqlParameter("@polizaafectado", SqlDbType.NVarChar)
        ' The coordinate, duration, condition and distance fields from here on travel as text.
        ' This method does no parsing, range checking or numeric validation on them, so any format
        ' rules are enforced only by the procedure or by the caller.
        Dim situaciongeolatcausanteP As New SqlParameter("@situaciongeolatcausante", SqlDbType.NVarChar)
        Dim situaciongeoloncausanteP As New SqlParameter("@situaciongeoloncausante", SqlDbType.NVarChar)
        Dim situaciongeolatafectadoP As New SqlParameter("@situaciongeolatafectado", SqlDbType.NVarChar)
        Dim situaciongeolonafectadoP As New SqlParameter("@situaciongeolonafectado", SqlDbType.NVarChar)
        Dim tiempoduroP As New SqlParameter("@tiempoduro", SqlDbType.NVarChar)
        ' This is the only DateTime parameter between the text fields. It follows the same range
        ' and rounding rules as the other dates: an unset VB Date is rejected at execution.
        Dim fechaP As New SqlParameter("@fecha", SqlDbType.DateTime)
        Dim condicionesmarP As New SqlParameter("@condicionesmar", SqlDbType.NVarChar)
        Dim condicionesvientoP As New SqlParameter("@condicionesviento", SqlDbType.NVarChar)
        Dim condicionesvisibilidadP As New SqlParameter("@condicionesvisibilidad", SqlDbType.NVarChar)
        Dim condicionesotraP As New SqlParameter("@condicionesotra", SqlDbType.NVarChar)
        Dim millasnavegadascausanteP As New SqlParameter("@millasnavegadascausante", SqlDbType.NVarChar)
        Dim millasapuertobasecausanteP As New SqlParameter("@millasapuertobasecausante", SqlDbType.NVarChar)
        Dim millasnavegadasafectadoP As New SqlParameter("@millasnavegadasafectado", SqlDbType.NVarChar)
        Dim millaspuertobaseafectadoP As New SqlParameter("@millaspuertobaseafectado", SqlDbType.NVarChar)
        Dim sisonpesquerosP As New SqlParameter("@sisonpesqueros", SqlDbType.NVarChar)
        Dim dureacionmareaP As New SqlParameter("@dureacionmarea", SqlDbType.NVarChar)
        Dim sipescacantidadP As New SqlParameter("@sipescacantidad", SqlDbType.NVarChar)
        Dim caluficacionincidenciaP As New SqlParameter("@caluficacionincidencia", SqlDbType.NVarChar)
        Dim danoscausadosP As New SqlParameter("@danoscausados", SqlDbType.NVarChar)
        Dim durancionmareaP As New SqlParameter("@durancionmarea", SqlDbType.NVarChar)
        Dim acuerdoP As New SqlParameter("@acuerdo", SqlDbType.NVarChar)
        Dim observacionesP As New SqlParameter("@observaciones", SqlDbType.NVarChar)
        ' The forty option flags map VB Boolean to SQL bit, with True sent as 1 and False as 0.
        ' Each flag is separate, and its meaning is defined only by the procedure that receives
        ' it.
        Dim opcion1P As New SqlParameter("@opcion1", SqlDbType.Bit)
        Dim opcion2P As New SqlParameter("@opcion2", SqlDbType.Bit)
        Dim opcion3P As New SqlParameter("@opcion3", SqlDbType.Bit)
        Dim opcion4P As New SqlParameter("@opcion4", SqlDbType.Bit)
        Dim opcion5P As New SqlParameter("@opcion5", SqlDbType.Bit)
        Dim opcion6P As New SqlParameter("@opcion6", SqlDbType.Bit)
        Dim opcion7P As New SqlParameter("@opcion7", SqlDbType.Bit)
        Dim opcion8P As New SqlParameter("@opcion8", SqlDbType.Bit)
        Dim opcion9P As New SqlParameter("@opcion9", SqlDbType.Bit)
        Dim opcion10P As New SqlParameter("@opcion10", SqlDbType.Bit)
        Dim opcion11P As New SqlParameter("@opcion11", SqlDbType.Bit)
        Dim opcion12P As New SqlParameter("@opcion12", SqlDbType.Bit)
        Dim opcion13P As New SqlParameter("@opcion13", SqlDbType.Bit)
        Dim opcion14P As New SqlParameter("@opcion14", SqlDbType.Bit)
        Dim opcion15P As New SqlParameter("@opcion15", SqlDbType.Bit)
        Dim opcion16P As New SqlParameter("@opcion16", SqlDbType.Bit)
        Dim opcion17P As New SqlParameter("@opcion17", SqlDbType.Bit)
        Dim opcion18P As New SqlParameter("@opcion18", SqlDbType.Bit)
        Dim opcion19P As New SqlParameter("@opcion19", SqlDbType.Bit)
        Dim opcion20P As New SqlParameter("@opcion20", SqlDbType.Bit)
        Dim opcion21P As New SqlParameter("@opcion21", SqlDbType.Bit)
        Dim opcion22P As New SqlParameter("@opcion22", SqlDbType.Bit)
        Dim opcion23P As New SqlParameter("@opcion23", SqlDbType.Bit)
        Dim opcion24P As New SqlParameter("@opcion24", SqlDbType.Bit)
        Dim opcion25P As New SqlParameter("@opcion25", SqlDbType.Bit)
        Dim opcion26P As New SqlParameter("@opcion26", SqlDbType.Bit)
        Dim opcion27P As New SqlParameter("@opcion27", SqlDbType.Bit)
        Dim opcion28P As New SqlParameter("@opcion28", SqlDbType.Bit)
        Dim opcion29P As New SqlParameter("@opcion29", SqlDbType.Bit)
        Dim opcion30P As New SqlParameter("@opcion30", SqlDbType.Bit)
        Dim opcion31P As New SqlParameter("@opcion31", SqlDbType.Bit)
        Dim opcion32P As New SqlParameter("@opcion32", SqlDbType.Bit)
        Dim opcion33P As New SqlParameter("@opcion33", SqlDbType.Bit)
        Dim opcion34P As New SqlParameter("@opcion34", SqlDbType.Bit)
        Dim opcion35P As New SqlParameter("@opcion35", SqlDbType.Bit)
        Dim opcion36P As New SqlParameter("@opcion36", SqlDbType.Bit)
        Dim opcion37P As New SqlParameter("@opcion37", SqlDbType.Bit)
        Dim opcion38P As New SqlParameter("@opcion38", SqlDbType.Bit)
        Dim opcion39P As New SqlParameter("@opcion39", SqlDbType.Bit)
        Dim opcion40P As New SqlParameter("@opcion40", SqlDbType.Bit)
        ' Float is SQL Server's double-precision type, matching VB Double, so the ten quantities
        ' are sent without loss of precision.
        Dim cantidad1P As New SqlParameter("@cantidad1", SqlDbType.Float)
        Dim cantidad2P As New SqlParameter("@cantidad2", SqlDbType.Float)
        Dim cantidad3P As New SqlParameter("@cantidad3", SqlDbType.Float)
        Dim cantidad4P As New SqlParameter("@cantidad4", SqlDbType.Float)
        Dim cantidad5P As New SqlParameter("@cantidad5", SqlDbType.Float)
        Dim cantidad6P As New SqlParameter("@cantidad6", SqlDbType.Float)
        Dim cantidad7P As New SqlParameter("@cantidad7", SqlDbType.Float)
        Dim cantidad8P As New SqlParameter("@cantidad8", SqlDbType.Float)
        Dim cantidad9P As New SqlParameter("@cantidad9", SqlDbType.Float)
        Dim cantidad10P As New SqlParameter("@cantidad10", SqlDbType.Float)
        ' This SQL name differs from its VB argument: the argument capitania is bound to the
        ' procedure parameter named idcapitania. Any rename on either side must keep that mapping.
        Dim capitaniaP As New SqlParameter("@idcapitania", SqlDbType.Int)
        Dim autorizaP As New SqlParameter("@autoriza", SqlDbType.NVarChar)
        Dim dniautorizaP As New SqlParameter("@dniautoriza", SqlDbType.NVarChar)
        Dim ubicadaP As New SqlParameter("@ubicada", SqlDbType.NVarChar)
        Dim distritoP As New SqlParameter("@distrito", SqlDbType.NVarChar)
        Dim zonaP As New SqlParameter("@zona", SqlDbType.NVarChar)
        Dim tiempoP As New SqlParameter("@tiempo", SqlDbType.NVarChar)
        Dim nombre1P As New SqlParameter("@nombre1", SqlDbType.NVarChar)
        Dim nombre2P As New SqlParameter("@nombre2", SqlDbType.NVarChar)
        Dim nombre3P As New SqlParameter("@nombre3", SqlDbType.NVarChar)
        Dim nombre4P As New SqlParameter("@nombre4", SqlDbType.NVarChar)
        Dim idcitaP As New SqlParameter("@idcita", SqlDbType.Int)
        Dim idestadoP As New SqlParameter("@idestado", SqlDbType.Int)
        ' Char is fixed-length on the server. With no Size set, the length sent is that of the
        ' string given, and any padding to the column width depends on the procedure's
        ' declaration.
        Dim ctaP As New SqlParameter("@cta", SqlDbType.Char)
        Dim pagadoP As New SqlParameter("@pagado", SqlDbType.Bit)
        Dim fecpagoP As New SqlParameter("@fecpago", SqlDbType.DateTime)
        ' Money keeps four decimal places. The Double arguments assigned to these two parameters
        ' are converted when the command runs. For example, 12.5 arrives as 12.5000, while a value
        ' such as 3.141592 loses the digits beyond the fourth decimal place.
        Dim entregadoP As New SqlParameter("@entregado", SqlDbType.Money)
        Dim importeP As New SqlParameter("@importe", SqlDbType.Money)
        Dim ejercicioP As New SqlParameter("@ejercicio", SqlDbType.Int)
        Dim centroP As New SqlParameter("@centro", SqlDbType.Int)
        Dim serieP As New SqlParameter("@serie", SqlDbType.Char)
        ' The Integer argument numero is sent as SQL decimal. No Precision or Scale is set, so the
        ' conversion uses the value itself. For example, 42 arrives as the decimal 42 with no
        ' fractional part.
        Dim numeroP As New SqlParameter("@numero", SqlDbType.Decimal)
        Dim idfpagoP As New SqlParameter("@idfpago", SqlDbType.Int)
        Dim idcajaP As New SqlParameter("@idcaja", SqlDbType.Int)
        Dim idusuarioP As New SqlParameter("@idusuario", SqlDbType.Int)
        Dim idarticuloP As New SqlParameter("@idarticulo", SqlDbType.NVarChar)
        ' The forty numbered pairs that follow are all DateTime. They are declared in the same
        ' pattern, each fi followed by the ff with the same number, and each is bound by its own
        ' name. An unset VB Date in any pair fails the whole call at execution.
        Dim fi1P As New SqlParameter("@fi1", SqlDbType.DateTime)
        Dim ff1P As New SqlParameter("@ff1", SqlDbType.DateTime)
        Dim fi2P As New SqlParameter("@fi2", SqlDbType.DateTime)
        Dim ff2P As New SqlParameter("@ff2", SqlDbType.DateTime)
        Dim fi3P As New SqlParameter("@fi3", SqlDbType.DateTime)
        Dim ff3P As New SqlParameter("@ff3", SqlDbType.DateTime)
        Dim fi4P As New SqlParameter("@fi4", SqlDbType.DateTime)
        Dim ff4P As New SqlParameter("@ff4", SqlDbType.DateTime)
        Dim fi5P As New SqlParameter("@fi5", SqlDbType.DateTime)
        Dim ff5P As New SqlParameter("@ff5", SqlDbType.DateTime)
        Dim fi6P As New SqlParameter("@fi6", SqlDbType.DateTime)
        Dim ff6P As New SqlParameter("@ff6", SqlDbType.DateTime)
        Dim fi7P As New SqlParameter("@fi7", SqlDbType.DateTime)
        Dim ff7P As New SqlParameter("@ff7", SqlDbType.DateTime)
        Dim fi8P As New SqlParameter("@fi8", SqlDbType.DateTime)
        Dim ff8P As New SqlParameter("@ff8", SqlDbType.DateTime)
        Dim fi9P As New SqlParameter("@fi9", SqlDbType.DateTime)
        Dim ff9P As New SqlParameter("@ff9", SqlDbType.DateTime)
        Dim fi10P As New SqlParameter("@fi10", SqlDbType.DateTime)
        Dim ff10P As New SqlParameter("@ff10", SqlDbType.DateTime)
        Dim fi11P As New SqlParameter("@fi11", SqlDbType.DateTime)
        Dim ff11P As New SqlParameter("@ff11", SqlDbType.DateTime)
        Dim fi12P As New SqlParameter("@fi12", SqlDbType.DateTime)
        Dim ff12P As New SqlParameter("@ff12", SqlDbType.DateTime)
        Dim fi13P As New SqlParameter("@fi13", SqlDbType.DateTime)
        Dim ff13P As New SqlParameter("@ff13", SqlDbType.DateTime)
        Dim fi14P As New SqlParameter("@fi14", SqlDbType.DateTime)
        Dim ff14P As New SqlParameter("@ff14", SqlDbType.DateTime)
        Dim fi15P As New SqlParameter("@fi15", SqlDbType.DateTime)
        Dim ff15P As New SqlParameter("@ff15", SqlDbType.DateTime)
        Dim fi16P As New SqlParameter("@fi16", SqlDbType.DateTime)
        Dim ff16P As New SqlParameter("@ff16", SqlDbType.DateTime)
        Dim fi17P As New SqlParameter("@fi17", SqlDbType.DateTime)
        Dim ff17P As New SqlParameter("@ff17", SqlDbType.DateTime)
        Dim fi18P As New SqlParameter("@fi18", SqlDbType.DateTime)
        Dim ff18P As New SqlParameter("@ff18", SqlDbType.DateTime)
        Dim fi19P As New SqlParameter("@fi19", SqlDbType.DateTime)
        Dim ff19P As New SqlParameter("@ff19", SqlDbType.DateTime)
        Dim fi20P As New SqlParameter("@fi20", SqlDbType.DateTime)
        Dim ff20P As New SqlParameter("@ff20", SqlDbType.DateTime)
        Dim fi21P As New SqlParameter("@fi21", SqlDbType.DateTime)
        Dim ff21P As New SqlParameter("@ff21", SqlDbType.DateTime)
        Dim fi22P As New SqlParameter("@fi22", SqlDbType.DateTime)
        Dim ff22P As New SqlParameter("@ff22", SqlDbType.DateTime)
        Dim fi23P As New SqlParameter("@fi23", SqlDbType.DateTime)
        Dim ff23P As New SqlParameter("@ff23", SqlDbType.DateTime)
        Dim fi24P As New SqlParameter("@fi24", SqlDbType.DateTime)
        Dim ff24P As New SqlParameter("@ff24", SqlDbType.DateTime)
        Dim fi25P As New SqlParameter("@fi25", SqlDbType.DateTime)
        Dim ff25P As New SqlParameter("@ff25", SqlDbType.DateTime)
        Dim fi26P As New SqlParameter("@fi26", SqlDbType.DateTime)
        Dim ff26P As New SqlParameter("@ff26", SqlDbType.DateTime)
        Dim fi27P As New SqlParameter("@fi27", SqlDbType.DateTime)
        Dim ff27P As New SqlParameter("@ff27", SqlDbType.DateTime)
        Dim fi28P As New SqlParameter("@fi28", SqlDbType.DateTime)
        Dim ff28P As New SqlParameter("@ff28", SqlDbType.DateTime)
        Dim fi29P As New SqlParameter("@fi29", SqlDbType.DateTime)
        Dim ff29P As New SqlParameter("@ff29", SqlDbType.DateTime)
        Dim fi30P As New SqlParameter("@fi30", SqlDbType.DateTime)
        Dim ff30P As New SqlParameter("@ff30", SqlDbType.DateTime)
        Dim fi31P As New SqlParameter("@fi31", SqlDbType.DateTime)
        Dim ff31P As New SqlParameter("@ff31", SqlDbType.DateTime)
        Dim fi32P As New SqlParameter("@fi32", SqlDbType.DateTime)
        Dim ff32P As New SqlParameter("@ff32", SqlDbType.DateTime)
        Dim fi33P As New SqlParameter("@fi33", SqlDbType.DateTime)
        Dim ff33P As New SqlParameter("@ff33", SqlDbType.DateTime)
        Dim fi34P As New SqlParameter("@fi34", SqlDbType.DateTime)
        Dim ff34P As New SqlParameter("@ff34", SqlDbType.DateTime)
        Dim fi35P As New SqlParameter("@fi35", SqlDbType.DateTime)
        Dim ff35P As New SqlParameter("@ff35", SqlDbType.DateTime)
        Dim fi36P As New SqlParameter("@fi36", SqlDbType.DateTime)
        Dim ff36P As New SqlParameter("@ff36", SqlDbType.DateTime)
        Dim fi37P As New SqlParameter("@fi37", SqlDbType.DateTime)
        Dim ff37P As New SqlParameter("@ff37", SqlDbType.DateTime)
        Dim fi38P As New SqlParameter("@fi38", SqlDbType.DateTime)
        Dim ff38P As New SqlParameter("@ff38", SqlDbType.DateTime)
        Dim fi39P As New SqlParameter("@fi39", SqlDbType.DateTime)
        Dim ff39P As New SqlParameter("@ff39", SqlDbType.DateTime)
        Dim fi40P As New SqlParameter("@fi40", SqlDbType.DateTime)
        Dim ff40P As New SqlParameter("@ff40", SqlDbType.DateTime)

        ' Setting Value does not check it against the declared SqlDbType. Conversion to the SQL
        ' type happens when the command is sent, so a conversion error surfaces from
        ' ExecuteNonQuery inside the Try/Finally, after the connection is already open.
        idcodigoP.Value = idcodigo
        tipoP.Value = tipo
        tiposolicitudP.Value = tiposolicitud
        tipoduplicadoP.Value = tipoduplicado
        tipodocP.Value = tipodoc
        motivosolicitudP.Value = motivosolicitud
        identidadinspeccionP.Value = identidadinspeccion
        tipoinspeccionP.Value = tipoinspeccion
        idtallerP.Value = idtaller
        idmotordesP.Value = idmotordes
        idmotormonP.Value = idmotormon
        tipoprocedimientoP.Value = tipoprocedimiento
        idnotificacionP.Value = idnotificacion
        idbuqueP.Value = idbuque
        idlistaP.Value = idlista
        idcategorianavegacionP.Value = idcategorianavegacion
        personasP.Value = personas
        idclienteP.Value = idcliente
        idclienterepreP.Value = idclienterepre
        idpropietarioP.Value = idpropietario
        idpropietariorepreP.Value = idpropietariorepre
        idexplotadorP.Value = idexplotador
        idexplotadorepreP.Value = idexplotadorepre
        idapoderadoP.Value = idapoderado
        idapoderadorepreP.Value = idapoderadorepre
        idsanitarioP.Value = idsanitario
        calidaddeP.Value = calidadde
        idpuertorevP.Value = idpuertorev
        idproxpuertoP.Value = idproxpuerto
        tripulantesP.Value = tripulantes
        idaseguradoracausanteP.Value = idaseguradoracausante
        idbuquecausanteP.Value = idbuquecausante
        idbuqueafectadoP.Value = idbuqueafectado
        tituloP.Value = titulo
        tarjetaP.Value = tarjeta
        certificadoP.Value = certificado
        libretaP.Value = libreta
        ' Each Date argument is stored as given. The range check against SQL datetime is performed
        ' by the server and the client library during execution, not here.
        fecsolicitudP.Value = fecsolicitud
        fechainspeccionP.Value = fechainspeccion
        fecinicioP.Value = fecinicio
        fecprevetaP.Value = fecpreveta
        fecprevsalidaP.Value = fecprevsalida
        dfechaP.Value = dfecha
        hfechaP.Value = hfecha
        ' String arguments are assigned as they stand. A Nothing string leaves Value as Nothing,
        ' which ADO.NET treats as a parameter that was not supplied; an explicit SQL NULL would
        ' need DBNull.Value. An empty string is sent as an empty string, not as NULL.
        lugarinspeccionP.Value = lugarinspeccion
        asuntoP.Value = asunto
        examinandoP.Value = examinando
        resultadoP.Value = resultado
        considerandoP.Value = considerando
        otraparteP.Value = otraparte
        conclusionP.Value = conclusion
        proponeP.Value = propone
        ccsegsP.Value = ccsegs
        nivelsanitarioP.Value = nivelsanitario
        locapuertoP.Value = locapuerto
        nombreP.Value = nombre
        sustanciasP.Value = sustancias
        tipobotiP.Value = tipoboti
        tipobarcoP.Value = tipobarco
        ' Each value here is assigned to the parameter object of the same stem, whatever SqlDbType
        ' that parameter was declared with above. The declared type, not the VB type of the
        ' argument, decides what the server receives.
        idarmadorcausanteP.Value = idarmadorcausante
        idpatroncausanteP.Value = idpatroncausante
        idpropietariocausanteP.Value = idpropietariocausante
        polizacausanteP.Value = polizacausante
        idarmadorafectadoP.Value = idarmadorafectado
        idpatronafectadoP.Value = idpatronafectado
        idpropietarioafectadoP.Value = idpropietarioafectado
        idaseguradoraafectadoP.Value = idaseguradoraafectado
        polizaafectadoP.Value = polizaafectado
        situaciongeolatcausanteP.Value = situaciongeolatcausante
        situaciongeoloncausanteP.Value = situaciongeoloncausante
        situaciongeolatafectadoP.Value = situaciongeolatafectado
        situaciongeolonafectadoP.Value = situaciongeolonafectado
        tiempoduroP.Value = tiempoduro
        fechaP.Value = fecha
        condicionesmarP.Value = condicionesmar
        condicionesvientoP.Value = condicionesviento
        condicionesvisibilidadP.Value = condicionesvisibilidad
        condicionesotraP.Value = condicionesotra
        millasnavegadascausanteP.Value = millasnavegadascausante
        millasapuertobasecausanteP.Value = millasapuertobasecausante
        millasnavegadasafectadoP.Value = millasnavegadasafectado
        millaspuertobaseafectadoP.Value = millaspuertobaseafectado
        sisonpesquerosP.Value = sisonpesqueros
        dureacionmareaP.Value = dureacionmarea
        sipescacantidadP.Value = sipescacantidad
        caluficacionincidenciaP.Value = caluficacionincidencia
        danoscausadosP.Value = danoscausados
        durancionmareaP.Value = durancionmarea
        acuerdoP.Value = acuerdo
        observacionesP.Value = observaciones
        ' Boolean arguments become the Value of the bit parameters declared above. A False flag is
        ' still sent as 0, so the procedure receives all forty on every call.
        opcion1P.Value = opcion1
        opcion2P.Value = opcion2
        opcion3P.Value = opcion3
        opcion4P.Value = opcion4
        opcion5P.Value = opcion5
        opcion6P.Value = opcion6
        opcion7P.Value = opcion7
        opcion8P.Value = opcion8
        opcion9P.Value = opcion9
        opcion10P.Value = opcion10
        opcion11P.Value = opcion11
        opcion12P.Value = opcion12
        opcion13P.Value = opcion13
        opcion14P.Value = opcion14
        opcion15P.Value = opcion15
        opcion16P.Value = opcion16
        opcion17P.Value = opcion17
        opcion18P.Value = opcion18
        opcion19P.Value = opcion19
        opcion20P.Value = opcion20
        opcion21P.Value = opcion21
        opcion22P.Value = opcion22
        opcion23P.Value = opcion23
        opcion24P.Value = opcion24
        opcion25P.Value = opcion25
        opcion26P.Value = opcion26
        opcion27P.Value = opcion27
        opcion28P.Value = opcion28
        opcion29P.Value = opcion29
        opcion30P.Value = opcion30
        opcion31P.Value = opcion31
        opcion32P.Value = opcion32
        opcion33P.Value = opcion33
        opcion34P.Value = opcion34
        opcion35P.Value = opcion35
        opcion36P.Value = opcion36
        opcion37P.Value = opcion37
        opcion38P.Value = opcion38
        opcion39P.Value = opcion39
        opcion40P.Value = opcion40
        ' Double arguments go to Float parameters, so these ten assignments need no conversion.
        cantidad1P.Value = cantidad1
        cantidad2P.Value = cantidad2
        cantidad3P.Value = cantidad3
        cantidad4P.Value = cantidad4
        cantidad5P.Value = cantidad5
        cantidad6P.Value = cantidad6
        cantidad7P.Value = cantidad7
        cantidad8P.Value = cantidad8
        cantidad9P.Value = cantidad9
        cantidad10P.Value = cantidad10
        ' The capitania argument is routed to the parameter named idcapitania here, the only place
        ' the two names meet.
        capitaniaP.Value = capitania
        autorizaP.Value = autoriza
        dniautorizaP.Value = dniautoriza
        ubicadaP.Value = ubicada
        distritoP.Value = distrito
        zonaP.Value = zona
        tiempoP.Value = tiempo
        nombre1P.Value = nombre1
        nombre2P.Value = nombre2
        nombre3P.Value = nombre3
        nombre4P.Value = nombre4
        idcitaP.Value = idcita
        idestadoP.Value = idestado
        ctaP.Value = cta
        pagadoP.Value = pagado
        ' The payment date follows the same datetime range rule as the other dates, so an unpaid
        ' record still needs a valid date from the caller.
        fecpagoP.Value = fecpago
        ' These two Double arguments go to Money parameters, so the four-decimal-place limit
        ' applies when the command is sent.
        entregadoP.Value = entregado
        importeP.Value = importe
        ejercicioP.Value = ejercicio
        centroP.Value = centro
        serieP.Value = serie
        ' The Integer argument is boxed into Value and converted to the parameter's Decimal type
        ' at execution.
        numeroP.Value = numero
        idfpagoP.Value = idfpago
        idcajaP.Value = idcaja
        idusuarioP.Value = idusuario
        idarticuloP.Value = idarticulo
        ' The forty fi/ff pairs are assigned in the same order they were declared and are added
        ' below in the same order. Only the names matter for binding, so the ordering is kept
        ' purely for readability.
        fi1P.Value = fi1
        ff1P.Value = ff1
        fi2P.Value = fi2
        ff2P.Value = ff2
        fi3P.Value = fi3
        ff3P.Value = ff3
        fi4P.Value = fi4
        ff4P.Value = ff4
        fi5P.Value = fi5
        ff5P.Value = ff5
        fi6P.Value = fi6
        ff6P.Value = ff6
        fi7P.Value = fi7
        ff7P.Value = ff7
        fi8P.Value = fi8
        ff8P.Value = ff8
        fi9P.Value = fi9
        ff9P.Value = ff9
        fi10P.Value = fi10
        ff10P.Value = ff10
        fi11P.Value = fi11
        ff11P.Value = ff11
        fi12P.Value = fi12
        ff12P.Value = ff12
        fi13P.Value = fi13
        ff13P.Value = ff13
        fi14P.Value = fi14
        ff14P.Value = ff14
        fi15P.Value = fi15
        ff15P.Value = ff15
        fi16P.Value = fi16
        ff16P.Value = ff16
        fi17P.Value = fi17
        ff17P.Value = ff17
        fi18P.Value = fi18
        ff18P.Value = ff18
        fi19P.Value = fi19
        ff19P.Value = ff19
        fi20P.Value = fi20
        ff20P.Value = ff20
        fi21P.Value = fi21
        ff21P.Value = ff21
        fi22P.Value = fi22
        ff22P.Value = ff22
        fi23P.Value = fi23
        ff23P.Value = ff23
        fi24P.Value = fi24
        ff24P.Value = ff24
        fi25P.Value = fi25
        ff25P.Value = ff25
        fi26P.Value = fi26
        ff26P.Value = ff26
        fi27P.Value = fi27
        ff27P.Value = ff27
        fi28P.Value = fi28
        ff28P.Value = ff28
        fi29P.Value = fi29
        ff29P.Value = ff29
        fi30P.Value = fi30
        ff30P.Value = ff30
        fi31P.Value = fi31
        ff31P.Value = ff31
        fi32P.Value = fi32
        ff32P.Value = ff32
        fi33P.Value = fi33
        ff33P.Value = ff33
        fi34P.Value = fi34
        ff34P.Value = ff34
        fi35P.Value = fi35
        ff35P.Value = ff35
        fi36P.Value = fi36
        ff36P.Value = ff36
        fi37P.Value = fi37
        ff37P.Value = ff37
        fi38P.Value = fi38
        ff38P.Value = ff38
        fi39P.Value = fi39
        ff39P.Value = ff39
        fi40P.Value = fi40
        ff40P.Value = ff40

        ' The name of this parameter is never sent as a procedure argument. It is used only as the
        ' lookup key when the code reads the result back after execution, so the two strings must
        ' stay identical.
        Dim returnValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' ReturnValue direction captures the integer from the procedure's RETURN statement. A
        ' procedure that ends without an explicit RETURN yields 0 here.
        returnValue.Direction = ParameterDirection.ReturnValue

        ' Parameters are added one by one to this command's collection. Because binding is by
        ' name, the position of each Add does not affect which procedure parameter receives which
        ' value. A parameter left out of this block is simply not sent.
        cms.Parameters.Add(idcodigoP)
        cms.Parameters.Add(tipoP)
        cms.Parameters.Add(tiposolicitudP)
        cms.Parameters.Add(tipoduplicadoP)
        cms.Parameters.Add(tipodocP)
        cms.Parameters.Add(motivosolicitudP)
        cms.Parameters.Add(identidadinspeccionP)
        cms.Parameters.Add(tipoinspeccionP)
        cms.Parameters.Add(idtallerP)
        cms.Parameters.Add(idmotordesP)
        cms.Parameters.Add(idmotormonP)
        cms.Parameters.Add(tipoprocedimientoP)
        cms.Parameters.Add(idnotificacionP)
        cms.Parameters.Add(idbuqueP)
        cms.Parameters.Add(idlistaP)
        cms.Parameters.Add(idcategorianavegacionP)
        cms.Parameters.Add(personasP)
        cms.Parameters.Add(idclienteP)
        cms.Parameters.Add(idclienterepreP)
        cms.Parameters.Add(idpropietarioP)
        cms.Parameters.Add(idpropietariorepreP)
        cms.Parameters.Add(idexplotadorP)
        cms.Parameters.Add(idexplotadorepreP)
        cms.Parameters.Add(idapoderadoP)
        cms.Parameters.Add(idapoderadorepreP)
        cms.Parameters.Add(idsanitarioP)
        cms.Parameters.Add(calidaddeP)
        cms.Parameters.Add(idpuertorevP)
        cms.Parameters.Add(idproxpuertoP)
        cms.Parameters.Add(tripulantesP)
        cms.Parameters.Add(idaseguradoracausanteP)
        cms.Parameters.Add(idbuquecausanteP)
        cms.Parameters.Add(idbuqueafectadoP)
        cms.Parameters.Add(tituloP)
        cms.Parameters.Add(tarjetaP)
        cms.Parameters.Add(certificadoP)
        cms.Parameters.Add(libretaP)
        cms.Parameters.Add(fecsolicitudP)
        cms.Parameters.Add(fechainspeccionP)
        cms.Parameters.Add(fecinicioP)
        cms.Parameters.Add(fecprevetaP)
        cms.Parameters.Add(fecprevsalidaP)
        cms.Parameters.Add(dfechaP)
        cms.Parameters.Add(hfechaP)
        cms.Parameters.Add(lugarinspeccionP)
        cms.Parameters.Add(asuntoP)
        cms.Parameters.Add(examinandoP)
        cms.Parameters.Add(resultadoP)
        cms.Parameters.Add(considerandoP)
        cms.Parameters.Add(otraparteP)
        cms.Parameters.Add(conclusionP)
        cms.Parameters.Add(proponeP)
        cms.Parameters.Add(ccsegsP)
        cms.Parameters.Add(nivelsanitarioP)
        cms.Parameters.Add(locapuertoP)
        cms.Parameters.Add(nombreP)
        cms.Parameters.Add(sustanciasP)
        cms.Parameters.Add(tipobotiP)
        cms.Parameters.Add(tipobarcoP)
        ' Every SqlParameter object created above is added exactly once. A parameter object can
        ' belong to only one parameter collection at a time.
        cms.Parameters.Add(idarmadorcausanteP)
        cms.Parameters.Add(idpatroncausanteP)
        cms.Parameters.Add(idpropietariocausanteP)
        cms.Parameters.Add(polizacausanteP)
        cms.Parameters.Add(idarmadorafectadoP)
        cms.Parameters.Add(idpatronafectadoP)
        cms.Parameters.Add(idpropietarioafectadoP)
        cms.Parameters.Add(idaseguradoraafectadoP)
        cms.Parameters.Add(polizaafectadoP)
        cms.Parameters.Add(situaciongeolatcausanteP)
        cms.Parameters.Add(situaciongeoloncausanteP)
        cms.Parameters.Add(situaciongeolatafectadoP)
        cms.Parameters.Add(situaciongeolonafectadoP)
        cms.Parameters.Add(tiempoduroP)
        cms.Parameters.Add(fechaP)
        cms.Parameters.Add(condicionesmarP)
        cms.Parameters.Add(condicionesvientoP)
        cms.Parameters.Add(condicionesvisibilidadP)
        cms.Parameters.Add(condicionesotraP)
        cms.Parameters.Add(millasnavegadascausanteP)
        cms.Parameters.Add(millasapuertobasecausanteP)
        cms.Parameters.Add(millasnavegadasafectadoP)
        cms.Parameters.Add(millaspuertobaseafectadoP)
        cms.Parameters.Add(sisonpesquerosP)
        cms.Parameters.Add(dureacionmareaP)
        cms.Parameters.Add(sipescacantidadP)
        cms.Parameters.Add(caluficacionincidenciaP)
        cms.Parameters.Add(danoscausadosP)
        cms.Parameters.Add(durancionmareaP)
        cms.Parameters.Add(acuerdoP)
        cms.Parameters.Add(observacionesP)
        cms.Parameters.Add(opcion1P)
        cms.Parameters.Add(opcion2P)
        cms.Parameters.Add(opcion3P)
        cms.Parameters.Add(opcion4P)
        cms.Parameters.Add(opcion5P)
        cms.Parameters.Add(opcion6P)
        cms.Parameters.Add(opcion7P)
        cms.Parameters.Add(opcion8P)
        cms.Parameters.Add(opcion9P)
        cms.Parameters.Add(opcion10P)
        cms.Parameters.Add(opcion11P)
        cms.Parameters.Add(opcion12P)
        cms.Parameters.Add(opcion13P)
        cms.Parameters.Add(opcion14P)
        cms.Parameters.Add(opcion15P)
        cms.Parameters.Add(opcion16P)
        cms.Parameters.Add(opcion17P)
        cms.Parameters.Add(opcion18P)
        cms.Parameters.Add(opcion19P)
        cms.Parameters.Add(opcion20P)
        cms.Parameters.Add(opcion21P)
        cms.Parameters.Add(opcion22P)
        cms.Parameters.Add(opcion23P)
        cms.Parameters.Add(opcion24P)
        cms.Parameters.Add(opcion25P)
        cms.Parameters.Add(opcion26P)
        cms.Parameters.Add(opcion27P)
        cms.Parameters.Add(opcion28P)
        cms.Parameters.Add(opcion29P)
        cms.Parameters.Add(opcion30P)
        cms.Parameters.Add(opcion31P)
        cms.Parameters.Add(opcion32P)
        cms.Parameters.Add(opcion33P)
        cms.Parameters.Add(opcion34P)
        cms.Parameters.Add(opcion35P)
        cms.Parameters.Add(opcion36P)
        cms.Parameters.Add(opcion37P)
        cms.Parameters.Add(opcion38P)
        cms.Parameters.Add(opcion39P)
        cms.Parameters.Add(opcion40P)
        cms.Parameters.Add(cantidad1P)
        cms.Parameters.Add(cantidad2P)
        cms.Parameters.Add(cantidad3P)
        cms.Parameters.Add(cantidad4P)
        cms.Parameters.Add(cantidad5P)
        cms.Parameters.Add(cantidad6P)
        cms.Parameters.Add(cantidad7P)
        cms.Parameters.Add(cantidad8P)
        cms.Parameters.Add(cantidad9P)
        cms.Parameters.Add(cantidad10P)
        cms.Parameters.Add(capitaniaP)
        cms.Parameters.Add(autorizaP)
        cms.Parameters.Add(dniautorizaP)
        cms.Parameters.Add(ubicadaP)
        cms.Parameters.Add(distritoP)
        cms.Parameters.Add(zonaP)
        cms.Parameters.Add(tiempoP)
        cms.Parameters.Add(nombre1P)
        cms.Parameters.Add(nombre2P)
        cms.Parameters.Add(nombre3P)
        cms.Parameters.Add(nombre4P)
        cms.Parameters.Add(idcitaP)
        cms.Parameters.Add(idestadoP)
        cms.Parameters.Add(ctaP)
        cms.Parameters.Add(pagadoP)
        cms.Parameters.Add(fecpagoP)
        cms.Parameters.Add(entregadoP)
        cms.Parameters.Add(importeP)
        cms.Parameters.Add(ejercicioP)
        cms.Parameters.Add(centroP)
        cms.Parameters.Add(serieP)
        cms.Parameters.Add(numeroP)
        cms.Parameters.Add(idfpagoP)
        cms.Parameters.Add(idcajaP)
        cms.Parameters.Add(idusuarioP)
        cms.Parameters.Add(idarticuloP)
        ' The fi/ff pairs are the last input parameters added, mirroring their order in the
        ' signature, declarations and assignments.
        cms.Parameters.Add(fi1P)
        cms.Parameters.Add(ff1P)
        cms.Parameters.Add(fi2P)
        cms.Parameters.Add(ff2P)
        cms.Parameters.Add(fi3P)
        cms.Parameters.Add(ff3P)
        cms.Parameters.Add(fi4P)
        cms.Parameters.Add(ff4P)
        cms.Parameters.Add(fi5P)
        cms.Parameters.Add(ff5P)
        cms.Parameters.Add(fi6P)
        cms.Parameters.Add(ff6P)
        cms.Parameters.Add(fi7P)
        cms.Parameters.Add(ff7P)
        cms.Parameters.Add(fi8P)
        cms.Parameters.Add(ff8P)
        cms.Parameters.Add(fi9P)
        cms.Parameters.Add(ff9P)
        cms.Parameters.Add(fi10P)
        cms.Parameters.Add(ff10P)
        cms.Parameters.Add(fi11P)
        cms.Parameters.Add(ff11P)
        cms.Parameters.Add(fi12P)
        cms.Parameters.Add(ff12P)
        cms.Parameters.Add(fi13P)
        cms.Parameters.Add(ff13P)
        cms.Parameters.Add(fi14P)
        cms.Parameters.Add(ff14P)
        cms.Parameters.Add(fi15P)
        cms.Parameters.Add(ff15P)
        cms.Parameters.Add(fi16P)
        cms.Parameters.Add(ff16P)
        cms.Parameters.Add(fi17P)
        cms.Parameters.Add(ff17P)
        cms.Parameters.Add(fi18P)
        cms.Parameters.Add(ff18P)
        cms.Parameters.Add(fi19P)
        cms.Parameters.Add(ff19P)
        cms.Parameters.Add(fi20P)
        cms.Parameters.Add(ff20P)
        cms.Parameters.Add(fi21P)
        cms.Parameters.Add(ff21P)
        cms.Parameters.Add(fi22P)
        cms.Parameters.Add(ff22P)
        cms.Parameters.Add(fi23P)
        cms.Parameters.Add(ff23P)
        cms.Parameters.Add(fi24P)
        cms.Parameters.Add(ff24P)
        cms.Parameters.Add(fi25P)
        cms.Parameters.Add(ff25P)
        cms.Parameters.Add(fi26P)
        cms.Parameters.Add(ff26P)
        cms.Parameters.Add(fi27P)
        cms.Parameters.Add(ff27P)
        cms.Parameters.Add(fi28P)
        cms.Parameters.Add(ff28P)
        cms.Parameters.Add(fi29P)
        cms.Parameters.Add(ff29P)
        cms.Parameters.Add(fi30P)
        cms.Parameters.Add(ff30P)
        cms.Parameters.Add(fi31P)
        cms.Parameters.Add(ff31P)
        cms.Parameters.Add(fi32P)
        cms.Parameters.Add(ff32P)
        cms.Parameters.Add(fi33P)
        cms.Parameters.Add(ff33P)
        cms.Parameters.Add(fi34P)
        cms.Parameters.Add(ff34P)
        cms.Parameters.Add(fi35P)
        cms.Parameters.Add(ff35P)
        cms.Parameters.Add(fi36P)
        cms.Parameters.Add(ff36P)
        cms.Parameters.Add(fi37P)
        cms.Parameters.Add(ff37P)
        cms.Parameters.Add(fi38P)
        cms.Parameters.Add(ff38P)
        cms.Parameters.Add(fi39P)
        cms.Parameters.Add(ff39P)
        cms.Parameters.Add(fi40P)
        cms.Parameters.Add(ff40P)

        ' The return-value parameter is added last. Its position is irrelevant, since SqlClient
        ' identifies it by its ReturnValue direction.
        cms.Parameters.Add(returnValue)
        ' The result starts at 0. The Finally block has no Catch, so if execution throws, the
        ' Return statement is not reached and this default is never returned.
        Dim returnvalue_devuelvo As Integer
        ' Try/Finally without Catch ensures the connection is closed whether execution or the
        ' result read succeeds or throws. Any exception still propagates to the caller after the
        ' Finally block runs.
        Try
            ' ExecuteNonQuery runs the procedure. Its rows-affected count is discarded, because
            ' the method reports only the RETURN code. Output and return-value parameters are
            ' populated once the call completes.
            cms.ExecuteNonQuery()

            ' CShort narrows the boxed return value to the Short range of -32768 to 32767 before
            ' it is widened back into the Integer variable. A RETURN of 5 yields 5 and a RETURN of
            ' -1 yields -1, but 40000 raises OverflowException; the Finally block still closes the
            ' connection in that case.
            returnvalue_devuelvo = CShort(cms.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' Close runs on the execution path whether execution succeeded or threw. With pooling
            ' enabled, Close returns the physical connection to the pool instead of tearing it
            ' down.
            cns.Close()
        End Try

        ' The method returns the value read from the RETURN parameter, already limited to the
        ' Short range by the conversion above. The caller must interpret its meaning according to
        ' the procedure's own convention, since this method attaches none.
        Return returnvalue_devuelvo
    End Function
End Class
End Namespace
