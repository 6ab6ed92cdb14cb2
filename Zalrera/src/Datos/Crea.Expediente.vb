Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' Registers a new case file through the procedure dbo.gestion_NuevoExpediente and returns the
    ''' integer the procedure gives back with RETURN. Every argument is passed on as exactly one
    ''' procedure parameter. Each certificate comes as three values: a Boolean flag, a start date
    ''' and an end date. The dates are always sent, even when the flag is False, so callers must
    ''' supply a date the server accepts for every one of them. The connection is created inside
    ''' this call and is not shared with the caller.
    ''' </summary>
    Public Function NuevoExpediente(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal idbuque As Integer, ByVal idcliente As Integer, ByVal idclienterepre As Integer, ByVal descripcion As String, ByVal idpropietario As Integer, ByVal idpropietariorepre As Integer, ByVal idexplotador As Integer, ByVal idexplotadorepre As Integer, ByVal idapoderado As Integer, ByVal idapoderadorepre As Integer, ByVal idtituloembarcacion As Integer, ByVal fecaducidadtitulo As Date, ByVal despacho As String, ByVal feciniciotitulo As Date, ByVal fecfintitulo As Date, ByVal idcontrato As Integer, ByVal feciniciocontrato As Date, ByVal fecfincontrato As Date, ByVal observaciones As String, ByVal seguro As Boolean, ByVal idseguro As Integer, ByVal fecinicioseguro As Date, ByVal fecfinseguro As Date, ByVal valorasegurado As Double, ByVal notas As String, ByVal cerseguridad As Boolean, ByVal cerseguridadinicio As Date, ByVal cerseguridadfin As Date, ByVal cohetes As Boolean, ByVal cohetesinicio As Date, ByVal cohetefin As Date, ByVal bengalas As Boolean, ByVal bengalasinicio As Date, ByVal bengalafin As Date, ByVal navegabilidad As Boolean, ByVal navagabilidadinicio As Date, ByVal navegabilidadfin As Date, ByVal materialnautico As Boolean, ByVal materialnauticoinicio As Date, ByVal materialnauticofin As Date, ByVal radio As Boolean, ByVal radioinicio As Date, ByVal radiofin As Date, ByVal radiobaliza As Boolean, ByVal radiobalizainicio As Date, ByVal radiobalizafin As Date, ByVal hidroestatico As Boolean, ByVal hidroestaticoinicio As Date, ByVal hidroestaticofin As Date, ByVal balsas As Boolean, ByVal balsasinicio As Date, ByVal balsasfin As Date, ByVal tablilla As Boolean, ByVal tablillainicio As Date, ByVal tablillafin As Date, ByVal franco As Boolean, ByVal francoinicio As Date, ByVal francofin As Date, ByVal sanitario As Boolean, ByVal sanitarioinicio As Date, ByVal sanitariofin As Date, ByVal anual As Boolean, ByVal anualinicio As Date, ByVal anualfin As Date, ByVal pesca As Boolean, ByVal pescainicio As Date, ByVal pescafin As Date, _
        ByVal certificado16 As Boolean, ByVal certificado16inicio As Date, ByVal certificado16fin As Date, ByVal certificado17 As Boolean, ByVal certificado17inicio As Date, ByVal certificado17fin As Date, ByVal certificado18 As Boolean, ByVal certificado18inicio As Date, ByVal certificado18fin As Date, ByVal certificado19 As Boolean, ByVal certificado19inicio As Date, ByVal certificado19fin As Date, ByVal certificado20 As Boolean, ByVal certificado20inicio As Date, ByVal certificado20fin As Date, ByVal certificado21 As Boolean, ByVal certificado21inicio As Date, ByVal certificado21fin As Date, ByVal certificado22 As Boolean, ByVal certificado22inicio As Date, ByVal certificado22fin As Date, ByVal certificado23 As Boolean, ByVal certificado23inicio As Date, ByVal certificado23fin As Date, _
        ByVal certificado24 As Boolean, ByVal certificado24inicio As Date, ByVal certificado24fin As Date, ByVal certificado25 As Boolean, ByVal certificado25inicio As Date, ByVal certificado25fin As Date, ByVal certificado26 As Boolean, ByVal certificado26inicio As Date, ByVal certificado26fin As Date, ByVal certificado27 As Boolean, ByVal certificado27inicio As Date, ByVal certificado27fin As Date, ByVal certificado28 As Boolean, ByVal certificado28inicio As Date, ByVal certificado28fin As Date, ByVal certificado29 As Boolean, ByVal certificado29inicio As Date, ByVal certificado29fin As Date, ByVal imagen1 As String, ByVal imagen2 As String, ByVal imagen3 As String, ByVal imagen4 As String, ByVal imagen5 As String, ByVal baja As Boolean, ByVal fecbaja As Date, ByVal motivobaja As String, ByVal fecha As Date, ByVal idcategorianavegacion As Integer, _
        ByVal idcaladero As Integer, ByVal idpuretobase As Integer, ByVal idmodalidad As Integer, _
        ByVal idcenso As Integer, ByVal fecsituacion As Date, ByVal fecentradaservicio As Date, ByVal idcita As Integer, ByVal idestado As Integer, ByVal cta As String, ByVal pagado As Boolean, ByVal fecpago As Date, ByVal entregado As Double, ByVal importe As Double, ByVal ejercicio As Integer, ByVal idcentro As Integer, ByVal serie As String, ByVal numero As Integer, ByVal idfpago As Integer, ByVal idcaja As Integer, ByVal idusuario As Integer, ByVal idarticulo As String) As Integer


        ' The connection is created here and used by this call alone. An invalid connection string
        ' makes this constructor throw ArgumentException before the Try below is entered, so that
        ' error goes straight to the caller without the message box.
        Dim conn As New SqlConnection(CadenaConexion)

        ' Only SqlException is caught here, for example when the server cannot be reached or the
        ' login is refused. Other failures of Open skip the message box and go straight to the
        ' caller, such as InvalidOperationException when the connection string is empty.
        Try
            ' conn was created just above, so it is always closed at this point, and Open always
            ' runs.
            If conn.State <> ConnectionState.Open Then conn.Open()
        Catch ex As SqlException
            ' The message box is modal and blocks the calling thread until the user closes it. The
            ' exception is rethrown only after that, so a caller that also shows errors displays
            ' this one a second time.
            MessageBox.Show(ex.Message)
            ' Throw with no argument rethrows the same SqlException and keeps its stack trace. The
            ' method ends here, so no command is built on a connection that failed to open.
            Throw
        End Try

        ' The command is bound to conn, which the block above has opened. ExecuteNonQuery throws
        ' InvalidOperationException on a connection that is not open, so the open step must stay
        ' ahead of execution.
        Dim comm As New SqlCommand
        comm.Connection = conn
        ' With CommandType.StoredProcedure, CommandText is only the procedure name. SqlClient
        ' sends the parameters by name. The names must match the procedure's declarations, and the
        ' order of the Add calls does not bind them.
        comm.CommandText = "dbo.gestion_NuevoExpediente"
        ' Without this line CommandType stays Text, and the name would run as a plain batch. The
        ' procedure would then receive none of the parameter values, and @RETURN_VALUE would not
        ' carry its RETURN code.
        comm.CommandType = CommandType.StoredProcedure

        ' Each Integer argument goes out as SQL int, which has the same range as a VB Integer, so
        ' these values cannot overflow on the way. A zero is sent as 0 and not as NULL. An id the
        ' caller never set therefore reaches the procedure as 0.
        Dim par0 As New SqlParameter("@idcodigo", SqlDbType.Int)
        par0.Value = idcodigo
        comm.Parameters.Add(par0)

        Dim par01 As New SqlParameter("@idbuque", SqlDbType.Int)
        par01.Value = idbuque
        comm.Parameters.Add(par01)

        ' Each party comes as two separate ids, the main one and its repre id: cliente,
        ' propietario, explotador and apoderado. The ids are sent independently. Nothing here
        ' checks that the two ids of a pair differ or that either one exists.
        Dim par1 As New SqlParameter("@idcliente", SqlDbType.Int)
        par1.Value = idcliente
        comm.Parameters.Add(par1)

        Dim par2 As New SqlParameter("@idclienterepre", SqlDbType.Int)
        par2.Value = idclienterepre
        comm.Parameters.Add(par2)

        ' For NVarChar with no size given, SqlClient takes the size from the string's length. A
        ' Nothing string leaves Value null. SqlClient then does not send SQL NULL: the procedure
        ' falls back to its declared default, or fails if the parameter has none. The same holds
        ' for every string parameter below.
        Dim par3 As New SqlParameter("@descripcion", SqlDbType.NVarChar)
        par3.Value = descripcion
        comm.Parameters.Add(par3)

        Dim par4 As New SqlParameter("@idpropietario", SqlDbType.Int)
        par4.Value = idpropietario
        comm.Parameters.Add(par4)

        Dim par5 As New SqlParameter("@idpropietariorepre", SqlDbType.Int)
        par5.Value = idpropietariorepre
        comm.Parameters.Add(par5)

        Dim par6 As New SqlParameter("@idexplotador", SqlDbType.Int)
        par6.Value = idexplotador
        comm.Parameters.Add(par6)

        Dim par7 As New SqlParameter("@idexplotadorepre", SqlDbType.Int)
        par7.Value = idexplotadorepre
        comm.Parameters.Add(par7)

        Dim par8 As New SqlParameter("@idapoderado", SqlDbType.Int)
        par8.Value = idapoderado
        comm.Parameters.Add(par8)

        Dim par9 As New SqlParameter("@idapoderadorepre", SqlDbType.Int)
        par9.Value = idapoderadorepre
        comm.Parameters.Add(par9)

        Dim par10 As New SqlParameter("@idtituloembarcacion", SqlDbType.Int)
        par10.Value = idtituloembarcacion
        comm.Parameters.Add(par10)

        ' SqlDbType.DateTime only accepts 1753-01-01 through 9999-12-31. An unset VB Date is
        ' 0001-01-01 (Date.MinValue). Such a value makes the call fail when the command executes,
        ' not here where the value is assigned. This applies to every DateTime parameter below,
        ' including the dates of certificates whose flag is False.
        Dim par11 As New SqlParameter("@fecaducidadtitulo", SqlDbType.DateTime)
        ' SQL datetime keeps the time of day but rounds it to steps of .000, .003 or .007 seconds.
        ' For example, 10:30:00.001 is stored as 10:30:00.000 and 10:30:00.002 as 10:30:00.003. A
        ' Date read back later can therefore differ slightly from the one sent here.
        par11.Value = fecaducidadtitulo
        comm.Parameters.Add(par11)

        Dim par12 As New SqlParameter("@despacho", SqlDbType.NVarChar)
        par12.Value = despacho
        comm.Parameters.Add(par12)

        ' The title start and end dates are sent as given. Nothing here requires feciniciotitulo
        ' to come before fecfintitulo, so a reversed pair reaches the procedure unchanged.
        Dim par13 As New SqlParameter("@feciniciotitulo", SqlDbType.DateTime)
        par13.Value = feciniciotitulo
        comm.Parameters.Add(par13)

        Dim par14 As New SqlParameter("@fecfintitulo", SqlDbType.DateTime)
        par14.Value = fecfintitulo
        comm.Parameters.Add(par14)

        Dim par15 As New SqlParameter("idcontrato", SqlDbType.Int)
        par15.Value = idcontrato
        comm.Parameters.Add(par15)

        ' The contract dates follow the same rule as the title dates. Both are sent even when
        ' idcontrato is 0, so both must still be valid DateTime values.
        Dim par16 As New SqlParameter("@feciniciocontrato", SqlDbType.DateTime)
        par16.Value = feciniciocontrato
        comm.Parameters.Add(par16)

        Dim par17 As New SqlParameter("@fecfincontrato", SqlDbType.DateTime)
        par17.Value = fecfincontrato
        comm.Parameters.Add(par17)

        Dim par18 As New SqlParameter("@observaciones", SqlDbType.NVarChar)
        par18.Value = observaciones
        comm.Parameters.Add(par18)

        ' Boolean values go out as bit 1 or 0. Here this is the insurance flag; its dates and the
        ' insured value follow whether it is True or False.
        Dim par19 As New SqlParameter("@seguro", SqlDbType.Bit)
        par19.Value = seguro
        comm.Parameters.Add(par19)

        ' idseguro, fecinicioseguro and fecfinseguro are sent whatever the value of seguro. A case
        ' file with no insurance still needs both dates inside the DateTime range, and no order
        ' between start and end is checked.
        Dim par20 As New SqlParameter("@idseguro", SqlDbType.Int)
        par20.Value = idseguro
        comm.Parameters.Add(par20)

        Dim par21 As New SqlParameter("@fecinicioseguro", SqlDbType.DateTime)
        par21.Value = fecinicioseguro
        comm.Parameters.Add(par21)

        Dim par22 As New SqlParameter("@fecfinseguro", SqlDbType.DateTime)
        par22.Value = fecfinseguro
        comm.Parameters.Add(par22)

        Dim par23 As New SqlParameter("@valorasegurado", SqlDbType.NVarChar)
        par23.Value = valorasegurado
        comm.Parameters.Add(par23)

        Dim par24 As New SqlParameter("@notas", SqlDbType.NVarChar)
        par24.Value = notas
        comm.Parameters.Add(par24)

        ' The certificates start here. par25 through par108 hold 28 triples of flag, start and
        ' end, 84 parameters in all: 14 named certificates from cerseguridad to pesca, then 14
        ' numbered ones. Each triple is added in the order flag, inicio, fin, but only the names
        ' bind the values.
        Dim par25 As New SqlParameter("@cerseguridad", SqlDbType.Bit)
        par25.Value = cerseguridad
        comm.Parameters.Add(par25)

        ' Like every certificate date, cerseguridadinicio is sent even when cerseguridad is False.
        ' Across the 28 certificates that makes 56 dates. A Date.MinValue in any one of them fails
        ' the whole call, not just that certificate.
        Dim par26 As New SqlParameter("@cerseguridadinicio", SqlDbType.DateTime)
        par26.Value = cerseguridadinicio
        comm.Parameters.Add(par26)

        Dim par27 As New SqlParameter("@cerseguridadfin", SqlDbType.DateTime)
        par27.Value = cerseguridadfin
        comm.Parameters.Add(par27)

        ' The parameter names here and below must stay exactly as written, including
        ' @cohetesinicio paired with @cohetefin, @bengalasinicio with @bengalafin, and
        ' @navagabilidadinicio. Binding is by name, so renaming one side only, in this code or in
        ' the procedure, makes SQL Server reject the call with a SqlException.
        Dim par28 As New SqlParameter("@cohetes", SqlDbType.Bit)
        par28.Value = cohetes
        comm.Parameters.Add(par28)

        Dim par29 As New SqlParameter("@cohetesinicio", SqlDbType.DateTime)
        par29.Value = cohetesinicio
        comm.Parameters.Add(par29)

        Dim par30 As New SqlParameter("@cohetefin", SqlDbType.DateTime)
        par30.Value = cohetefin
        comm.Parameters.Add(par30)

        Dim par31 As New SqlParameter("@bengalas", SqlDbType.Bit)
        par31.Value = bengalas
        comm.Parameters.Add(par31)

        Dim par32 As New SqlParameter("@bengalasinicio", SqlDbType.DateTime)
        par32.Value = bengalasinicio
        comm.Parameters.Add(par32)

        Dim par33 As New SqlParameter("@bengalafin", SqlDbType.DateTime)
        par33.Value = bengalafin
        comm.Parameters.Add(par33)

        Dim par34 As New SqlParameter("@navegabilidad", SqlDbType.Bit)
        par34.Value = navegabilidad
        comm.Parameters.Add(par34)

        Dim par35 As New SqlParameter("@navagabilidadinicio", SqlDbType.DateTime)
        par35.Value = navagabilidadinicio
        comm.Parameters.Add(par35)

        Dim par36 As New SqlParameter("@navegabilidadfin", SqlDbType.DateTime)
        par36.Value = navegabilidadfin
        comm.Parameters.Add(par36)

        Dim par37 As New SqlParameter("@materialnautico", SqlDbType.Bit)
        par37.Value = materialnautico
        comm.Parameters.Add(par37)

        Dim par38 As New SqlParameter("@materialnauticoinicio", SqlDbType.DateTime)
        par38.Value = materialnauticoinicio
        comm.Parameters.Add(par38)

        Dim par39 As New SqlParameter("@materialnauticofin", SqlDbType.DateTime)
        par39.Value = materialnauticofin
        comm.Parameters.Add(par39)

        Dim par40 As New SqlParameter("@radio", SqlDbType.Bit)
        par40.Value = radio
        comm.Parameters.Add(par40)

        Dim par41 As New SqlParameter("@radioinicio", SqlDbType.DateTime)
        par41.Value = radioinicio
        comm.Parameters.Add(par41)

        Dim par42 As New SqlParameter("@radiofin", SqlDbType.DateTime)
        par42.Value = radiofin
        comm.Parameters.Add(par42)

        Dim par43 As New SqlParameter("@radiobaliza", SqlDbType.Bit)
        par43.Value = radiobaliza
        comm.Parameters.Add(par43)

        Dim par44 As New SqlParameter("@radiobalizainicio", SqlDbType.DateTime)
        par44.Value = radiobalizainicio
        comm.Parameters.Add(par44)

        Dim par45 As New SqlParameter("@radiobalizafin", SqlDbType.DateTime)
        par45.Value = radiobalizafin
        comm.Parameters.Add(par45)

        Dim par46 As New SqlParameter("@hidroestatico", SqlDbType.Bit)
        par46.Value = hidroestatico
        comm.Parameters.Add(par46)

        Dim par47 As New SqlParameter("@hidroestaticoinicio", SqlDbType.DateTime)
        par47.Value = hidroestaticoinicio
        comm.Parameters.Add(par47)

        Dim par48 As New SqlParameter("@hidroestaticofin", SqlDbType.DateTime)
        par48.Value = hidroestaticofin
        comm.Parameters.Add(par48)

        Dim par49 As New SqlParameter("@balsas", SqlDbType.Bit)
        par49.Value = balsas
        comm.Parameters.Add(par49)

        Dim par50 As New SqlParameter("@balsasinicio", SqlDbType.DateTime)
        par50.Value = balsasinicio
        comm.Parameters.Add(par50)

        Dim par51 As New SqlParameter("@balsasfin", SqlDbType.DateTime)
        par51.Value = balsasfin
        comm.Parameters.Add(par51)

        Dim par52 As New SqlParameter("@tablilla", SqlDbType.Bit)
        par52.Value = tablilla
        comm.Parameters.Add(par52)

        Dim par53 As New SqlParameter("@tablillainicio", SqlDbType.DateTime)
        par53.Value = tablillainicio
        comm.Parameters.Add(par53)

        Dim par54 As New SqlParameter("@tablillafin", SqlDbType.DateTime)
        par54.Value = tablillafin
        comm.Parameters.Add(par54)

        Dim par55 As New SqlParameter("@franco", SqlDbType.Bit)
        par55.Value = franco
        comm.Parameters.Add(par55)

        Dim par56 As New SqlParameter("@francoinicio", SqlDbType.DateTime)
        par56.Value = francoinicio
        comm.Parameters.Add(par56)

        Dim par57 As New SqlParameter("@francofin", SqlDbType.DateTime)
        par57.Value = francofin
        comm.Parameters.Add(par57)

        Dim par58 As New SqlParameter("@sanitario", SqlDbType.Bit)
        par58.Value = sanitario
        comm.Parameters.Add(par58)

        Dim par59 As New SqlParameter("@sanitarioinicio", SqlDbType.DateTime)
        par59.Value = sanitarioinicio
        comm.Parameters.Add(par59)

        Dim par60 As New SqlParameter("@sanitariofin", SqlDbType.DateTime)
        par60.Value = sanitariofin
        comm.Parameters.Add(par60)

        Dim par61 As New SqlParameter("@anual", SqlDbType.Bit)
        par61.Value = anual
        comm.Parameters.Add(par61)

        Dim par62 As New SqlParameter("@anualinicio", SqlDbType.DateTime)
        par62.Value = anualinicio
        comm.Parameters.Add(par62)

        Dim par63 As New SqlParameter("@anualfin", SqlDbType.DateTime)
        par63.Value = anualfin
        comm.Parameters.Add(par63)

        Dim par64 As New SqlParameter("@pesca", SqlDbType.Bit)
        par64.Value = pesca
        comm.Parameters.Add(par64)

        Dim par65 As New SqlParameter("@pescainicio", SqlDbType.DateTime)
        par65.Value = pescainicio
        comm.Parameters.Add(par65)

        Dim par66 As New SqlParameter("@pescafin", SqlDbType.DateTime)
        par66.Value = pescafin
        comm.Parameters.Add(par66)

        ' certificado16 through certificado29 keep the same flag, start, end triple as the named
        ' certificates above. The parameter names pair each number with its own inicio and fin
        ' dates.
        Dim par67 As New SqlParameter("@certificado16", SqlDbType.Bit)
        par67.Value = certificado16
        comm.Parameters.Add(par67)

        Dim par68 As New SqlParameter("@certificado16inicio", SqlDbType.DateTime)
        par68.Value = certificado16inicio
        comm.Parameters.Add(par68)

        Dim par69 As New SqlParameter("@certificado16fin", SqlDbType.DateTime)
        par69.Value = certificado16fin
        comm.Parameters.Add(par69)

        Dim par70 As New SqlParameter("@certificado17", SqlDbType.Bit)
        par70.Value = certificado17
        comm.Parameters.Add(par70)

        Dim par71 As New SqlParameter("@certificado17inicio", SqlDbType.DateTime)
        par71.Value = certificado17inicio
        comm.Parameters.Add(par71)

        Dim par72 As New SqlParameter("@certificado17fin", SqlDbType.DateTime)
        par72.Value = certificado17fin
        comm.Parameters.Add(par72)

        Dim par73 As New SqlParameter("@certificado18", SqlDbType.Bit)
        par73.Value = certificado18
        comm.Parameters.Add(par73)

        Dim par74 As New SqlParameter("@certificado18inicio", SqlDbType.DateTime)
        par74.Value = certificado18inicio
        comm.Parameters.Add(par74)

        Dim par75 As New SqlParameter("@certificado18fin", SqlDbType.DateTime)
        par75.Value = certificado18fin
        comm.Parameters.Add(par75)

        Dim par76 As New SqlParameter("@certificado19", SqlDbType.Bit)
        par76.Value = certificado19
        comm.Parameters.Add(par76)

        Dim par77 As New SqlParameter("@certificado19inicio", SqlDbType.DateTime)
        par77.Value = certificado19inicio
        comm.Parameters.Add(par77)

        Dim par78 As New SqlParameter("@certificado19fin", SqlDbType.DateTime)
        par78.Value = certificado19fin
        comm.Parameters.Add(par78)

        Dim par79 As New SqlParameter("@certificado20", SqlDbType.Bit)
        par79.Value = certificado20
        comm.Parameters.Add(par79)

        Dim par80 As New SqlParameter("@certificado20inicio", SqlDbType.DateTime)
        par80.Value = certificado20inicio
        comm.Parameters.Add(par80)

        Dim par81 As New SqlParameter("@certificado20fin", SqlDbType.DateTime)
        par81.Value = certificado20fin
        comm.Parameters.Add(par81)

        Dim par82 As New SqlParameter("@certificado21", SqlDbType.Bit)
        par82.Value = certificado21
        comm.Parameters.Add(par82)

        Dim par83 As New SqlParameter("@certificado21inicio", SqlDbType.DateTime)
        par83.Value = certificado21inicio
        comm.Parameters.Add(par83)

        Dim par84 As New SqlParameter("@certificado21fin", SqlDbType.DateTime)
        par84.Value = certificado21fin
        comm.Parameters.Add(par84)

        Dim par85 As New SqlParameter("@certificado22", SqlDbType.Bit)
        par85.Value = certificado22
        comm.Parameters.Add(par85)

        Dim par86 As New SqlParameter("@certificado22inicio", SqlDbType.DateTime)
        par86.Value = certificado22inicio
        comm.Parameters.Add(par86)

        Dim par87 As New SqlParameter("@certificado22fin", SqlDbType.DateTime)
        par87.Value = certificado22fin
        comm.Parameters.Add(par87)

        Dim par88 As New SqlParameter("@certificado23", SqlDbType.Bit)
        par88.Value = certificado23
        comm.Parameters.Add(par88)

        Dim par89 As New SqlParameter("@certificado23inicio", SqlDbType.DateTime)
        par89.Value = certificado23inicio
        comm.Parameters.Add(par89)

        Dim par90 As New SqlParameter("@certificado23fin", SqlDbType.DateTime)
        par90.Value = certificado23fin
        comm.Parameters.Add(par90)

        Dim par91 As New SqlParameter("@certificado24", SqlDbType.Bit)
        par91.Value = certificado24
        comm.Parameters.Add(par91)

        Dim par92 As New SqlParameter("@certificado24inicio", SqlDbType.DateTime)
        par92.Value = certificado24inicio
        comm.Parameters.Add(par92)

        Dim par93 As New SqlParameter("@certificado24fin", SqlDbType.DateTime)
        par93.Value = certificado24fin
        comm.Parameters.Add(par93)

        Dim par94 As New SqlParameter("@certificado25", SqlDbType.Bit)
        par94.Value = certificado25
        comm.Parameters.Add(par94)

        Dim par95 As New SqlParameter("@certificado25inicio", SqlDbType.DateTime)
        par95.Value = certificado25inicio
        comm.Parameters.Add(par95)

        Dim par96 As New SqlParameter("@certificado25fin", SqlDbType.DateTime)
        par96.Value = certificado25fin
        comm.Parameters.Add(par96)

        Dim par97 As New SqlParameter("@certificado26", SqlDbType.Bit)
        par97.Value = certificado26
        comm.Parameters.Add(par97)

        Dim par98 As New SqlParameter("@certificado26inicio", SqlDbType.DateTime)
        par98.Value = certificado26inicio
        comm.Parameters.Add(par98)

        Dim par99 As New SqlParameter("@certificado26fin", SqlDbType.DateTime)
        par99.Value = certificado26fin
        comm.Parameters.Add(par99)

        Dim par100 As New SqlParameter("@certificado27", SqlDbType.Bit)
        par100.Value = certificado27
        comm.Parameters.Add(par100)

        Dim par101 As New SqlParameter("@certificado27inicio", SqlDbType.DateTime)
        par101.Value = certificado27inicio
        comm.Parameters.Add(par101)

        Dim par102 As New SqlParameter("@certificado27fin", SqlDbType.DateTime)
        par102.Value = certificado27fin
        comm.Parameters.Add(par102)

        Dim par103 As New SqlParameter("@certificado28", SqlDbType.Bit)
        par103.Value = certificado28
        comm.Parameters.Add(par103)

        Dim par104 As New SqlParameter("@certificado28inicio", SqlDbType.DateTime)
        par104.Value = certificado28inicio
        comm.Parameters.Add(par104)

        Dim par105 As New SqlParameter("@certificado28fin", SqlDbType.DateTime)
        par105.Value = certificado28fin
        comm.Parameters.Add(par105)

        ' certificado29 closes the list. Adding another certificate takes a new argument, a new
        ' triple of Add calls with fresh par numbers, and matching parameters in the procedure.
        ' Where the new Add calls sit in this list does not matter.
        Dim par106 As New SqlParameter("@certificado29", SqlDbType.Bit)
        par106.Value = certificado29
        comm.Parameters.Add(par106)

        Dim par107 As New SqlParameter("@certificado29inicio", SqlDbType.DateTime)
        par107.Value = certificado29inicio
        comm.Parameters.Add(par107)

        Dim par108 As New SqlParameter("@certificado29fin", SqlDbType.DateTime)
        par108.Value = certificado29fin
        comm.Parameters.Add(par108)

        ' The five image values are sent as text strings in fixed slots 1 to 5. Slots are never
        ' shifted or compacted here, so an empty slot keeps its position.
        Dim par109 As New SqlParameter("@imagen1", SqlDbType.NVarChar)
        par109.Value = imagen1
        comm.Parameters.Add(par109)

        Dim par110 As New SqlParameter("@imagen2", SqlDbType.NVarChar)
        par110.Value = imagen2
        comm.Parameters.Add(par110)

        Dim par111 As New SqlParameter("@imagen3", SqlDbType.NVarChar)
        par111.Value = imagen3
        comm.Parameters.Add(par111)

        Dim par112 As New SqlParameter("@imagen4", SqlDbType.NVarChar)
        par112.Value = imagen4
        comm.Parameters.Add(par112)

        Dim par113 As New SqlParameter("@imagen5", SqlDbType.NVarChar)
        par113.Value = imagen5
        comm.Parameters.Add(par113)

        ' The withdrawal flag, date and reason are always sent together. fecbaja still has to be a
        ' valid DateTime when baja is False.
        Dim par114 As New SqlParameter("@baja", SqlDbType.Bit)
        par114.Value = baja
        comm.Parameters.Add(par114)

        Dim par115 As New SqlParameter("@fecbaja", SqlDbType.DateTime)
        par115.Value = fecbaja
        comm.Parameters.Add(par115)

        Dim par116 As New SqlParameter("@motivobaja", SqlDbType.NVarChar)
        par116.Value = motivobaja
        comm.Parameters.Add(par116)

        ' @fecha is a separate date from fecbaja, fecsituacion, fecentradaservicio and fecpago. It
        ' is passed on exactly as the caller gives it; no current date or time is filled in here.
        Dim par117 As New SqlParameter("@fecha", SqlDbType.DateTime)
        par117.Value = fecha
        comm.Parameters.Add(par117)

        ' idcategorianavegacion, idcaladero, idpuretobase, idmodalidad and idcenso go out as plain
        ' Int values. None of them is looked up or validated here. A 0 or an unknown id is caught
        ' only by the procedure, if it checks for one.
        Dim par118 As New SqlParameter("@idcategorianavegacion", SqlDbType.Int)
        par118.Value = idcategorianavegacion
        comm.Parameters.Add(par118)

        Dim par119 As New SqlParameter("@idcaladero", SqlDbType.Int)
        par119.Value = idcaladero
        comm.Parameters.Add(par119)

        Dim par120 As New SqlParameter("@idpuretobase", SqlDbType.Int)
        par120.Value = idpuretobase
        comm.Parameters.Add(par120)

        Dim par121 As New SqlParameter("@idmodalidad", SqlDbType.Int)
        par121.Value = idmodalidad
        comm.Parameters.Add(par121)

        Dim par122 As New SqlParameter("@idcenso", SqlDbType.Int)
        par122.Value = idcenso
        comm.Parameters.Add(par122)

        ' fecsituacion and fecentradaservicio have no flag of their own. Both are sent on every
        ' call and must lie within the DateTime range on every call.
        Dim par123 As New SqlParameter("@fecsituacion", SqlDbType.DateTime)
        par123.Value = fecsituacion
        comm.Parameters.Add(par123)

        Dim par124 As New SqlParameter("@fecentradaservicio", SqlDbType.DateTime)
        par124.Value = fecentradaservicio
        comm.Parameters.Add(par124)

        Dim par125 As New SqlParameter("@idcita", SqlDbType.Int)
        par125.Value = idcita
        comm.Parameters.Add(par125)

        Dim par126 As New SqlParameter("@idestado", SqlDbType.Int)
        par126.Value = idestado
        comm.Parameters.Add(par126)

        ' For Char with no size given, the length of the cta string determines the size of the
        ' value sent.
        Dim par127 As New SqlParameter("@cta", SqlDbType.Char)
        par127.Value = cta
        comm.Parameters.Add(par127)

        Dim par128 As New SqlParameter("@pagado", SqlDbType.Bit)
        par128.Value = pagado
        comm.Parameters.Add(par128)

        ' fecpago is sent even when pagado is False, so an unpaid case file still needs a valid
        ' DateTime here. The payment date is not compared with fecha or with any other date.
        Dim par129 As New SqlParameter("@fecpago", SqlDbType.DateTime)
        par129.Value = fecpago
        comm.Parameters.Add(par129)

        ' Money keeps four decimal places and covers about plus or minus 922 trillion. The Double
        ' is converted to that type, so digits beyond the fourth decimal are not kept.
        Dim par130 As New SqlParameter("@entregado", SqlDbType.Money)
        par130.Value = entregado
        comm.Parameters.Add(par130)

        ' importe and entregado are sent independently. Nothing here checks one against the other
        ' or against pagado.
        Dim par131 As New SqlParameter("@importe", SqlDbType.Money)
        par131.Value = importe
        comm.Parameters.Add(par131)

        Dim par132 As New SqlParameter("@ejercicio", SqlDbType.Int)
        par132.Value = ejercicio
        comm.Parameters.Add(par132)

        Dim par133 As New SqlParameter("@idcentro", SqlDbType.Int)
        par133.Value = idcentro
        comm.Parameters.Add(par133)

        ' @serie goes out as NVarChar here, while the shipment, label and notice methods of Crea
        ' send @serie as Char. Each method follows its own procedure's declaration, so a type
        ' should not be copied from one method to another without checking that declaration.
        Dim par134 As New SqlParameter("@serie", SqlDbType.NVarChar)
        par134.Value = serie
        comm.Parameters.Add(par134)

        ' @numero goes out as Int here, whereas the other methods of Crea send @numero as Decimal.
        ' An Integer fits either type; the choice matters only in matching what this procedure
        ' declares.
        Dim par135 As New SqlParameter("@numero", SqlDbType.Int)
        par135.Value = numero
        comm.Parameters.Add(par135)

        ' idfpago, idcaja and idusuario are passed on exactly as the caller gives them. The user
        ' id is not taken from the connection's login, so the caller decides which user is
        ' recorded.
        Dim par136 As New SqlParameter("@idfpago", SqlDbType.Int)
        par136.Value = idfpago
        comm.Parameters.Add(par136)

        Dim par137 As New SqlParameter("@idcaja", SqlDbType.Int)
        par137.Value = idcaja
        comm.Parameters.Add(par137)

        Dim par138 As New SqlParameter("@idusuario", SqlDbType.Int)
        par138.Value = idusuario
        comm.Parameters.Add(par138)

        ' idarticulo is a String, unlike the other id arguments, and goes out as NVarChar. A code
        ' such as "007" therefore reaches the procedure with its leading zeros, which an Int
        ' parameter would drop.
        Dim par139 As New SqlParameter("@idarticulo", SqlDbType.NVarChar)
        par139.Value = idarticulo
        comm.Parameters.Add(par139)

        'PARAMETRO DE RETORNO
        Dim parreturn As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' A ReturnValue parameter sends nothing to the server; it only receives the procedure's
        ' RETURN code. A procedure that ends without an explicit RETURN value gives 0, so 0 comes
        ' back in that case.
        parreturn.Direction = ParameterDirection.ReturnValue
        ' The parameter must stay in the collection, because the result is read by the name
        ' "@RETURN_VALUE" after execution. If it is removed or renamed, that lookup by name throws
        ' IndexOutOfRangeException.
        comm.Parameters.Add(parreturn)

        ' Nothing is read from result sets. Only the RETURN code is used, so any rows the
        ' procedure selects are discarded. A SqlException raised by the procedure propagates to
        ' the caller from this line.
        Try
            ' No CommandTimeout is set, so the default of 30 seconds applies, and a slower
            ' procedure ends in a SqlException. The row count that ExecuteNonQuery returns is not
            ' used.
            comm.ExecuteNonQuery()
            ' CInt reads the return code as the full Integer that @RETURN_VALUE holds. Assigning
            ' to the function name sets the value that the function returns.
            NuevoExpediente = CInt(comm.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Close returns the underlying connection to the SqlClient pool when pooling is on, which
            ' is the default.
            conn.Close()
            ' Both cleanup steps run whether execution succeeded or threw. On failure the function
            ' value is never assigned, and the exception leaves the method once the connection is
            ' closed and the command disposed. On success the result was copied out before
            ' Dispose, so disposing loses nothing.
            comm.Dispose()
        End Try

    End Function

End Class
End Namespace
