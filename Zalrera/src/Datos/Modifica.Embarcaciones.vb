Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' Sends one vessel record to the stored procedure and returns the procedure's RETURN code.
    ''' Each argument is copied into its parameter unchanged, with no trimming, validation or
    ''' mapping to NULL. An Integer id of 0 therefore reaches the procedure as 0, and an empty
    ''' string arrives as an empty NVarChar rather than as NULL. Any special meaning of those values
    ''' is decided by the procedure.
    ''' </summary>
    Public Function ActualizaEmbarcaciones(ByVal CadenaConexion As String, ByVal Codigo As Integer, ByVal nombre As String, ByVal idlista As Integer, ByVal matricula As String, ByVal folio As String, ByVal ano As Integer, ByVal idbandera As Integer, ByVal idpuerto As Integer, ByVal nombreembarcacion As String, ByVal eslora As String, ByVal manga As String, ByVal puntal As String, ByVal trb As String, ByVal idcasco As Integer, ByVal motores As String, ByVal potencia As String, ByVal idmarcamotores As Integer, ByVal idpropietario As Integer, ByVal despacho As String, ByVal nueva As Boolean, ByVal personas As Integer, ByVal idcombustible As Integer, ByVal idcategoria As Integer, ByVal iduso As Integer, ByVal idtipomotor As Integer, ByVal idestado As Integer, ByVal idcategorianavegacion As Integer, ByVal idcaladero As Integer, ByVal codigobuque As String, ByVal fecsituacion As Date, ByVal fecentradaservicio As Date, ByVal idtipobarco As Integer, ByVal actividad As String, ByVal botes As Integer, ByVal transportepeligrosas As String, ByVal imagen1 As String, ByVal imagen2 As String, ByVal imagen3 As String, ByVal imagen4 As String, ByVal imagen5 As String, ByVal idactividad As Integer, ByVal Calado As String, ByVal Timón As String, ByVal Baños As String, ByVal depositoagua As String, ByVal transmision As String, ByVal equipamiento As String, ByVal modelo As String, ByVal modelomotor As String, ByVal desplazamiento As String, ByVal depositocombustible As String, ByVal homologacion As String, ByVal cargamax As String, ByVal cocinagas As Boolean, ByVal cabinahabi As Boolean, ByVal camaraflotabi As Boolean, ByVal idpuertoatraque As Integer, ByVal nib As String, ByVal matriculareser As String, ByVal nconstruccion As String, ByVal idpuertoconstruc As Integer, ByVal arqueogt As String, ByVal idpuertobase As Integer, ByVal catdiseno As String, ByVal idzonanavegacion As Integer, ByVal modulo As String, ByVal nseriemotor As String, ByVal rpmmotor As String, ByVal personasmax As Integer, ByVal arqueo As String, ByVal marca As String, ByVal tripulacion As Integer, ByVal idastillero As Integer, ByVal idadministrador As Integer, ByVal idtitular As Integer, ByVal idexplotador As Integer, ByVal numerobastido As String, ByVal asientos As String, ByVal idnaviero As Integer, ByVal idastillerodestino As Integer, ByVal idtipoelectrogeno1 As Integer, ByVal idtipoelectrogeno2 As Integer, ByVal idtipoelectrogeno3 As Integer, ByVal idtipoelectrogeno4 As Integer, ByVal idtipoelectrogeno5 As Integer, ByVal bombaselectricas As String, ByVal bombamotor As String, ByVal bombamanual As String, ByVal sistemaci As String, ByVal detectorgas As String, ByVal extintor21b As String, ByVal extintor34b As String, ByVal extintor55b As String, ByVal extintorotros As String, ByVal extractorgas As String, ByVal baldes As String, ByVal achicador As String, ByVal balsas As Boolean, ByVal chalecos As String, ByVal aros As String, ByVal arosluz As String, ByVal bengalas As String, ByVal senaleslumi As String, ByVal cohetes As String, ByVal senalelumiflo As String, ByVal babor As String, ByVal estribor As String, ByVal tope As String, ByVal alcance As String, ByVal horizonte As String, ByVal linterna As String, ByVal lineasfondeo As String, ByVal anclas As String, ByVal estachas As String, ByVal inflador As String, ByVal canaemergencia As String, ByVal botiquin As String, ByVal bichero As String, ByVal remos As String, ByVal barometro As String, ByVal bocina As String, ByVal campana As String, ByVal cartas As String, ByVal codbanderas As String, ByVal codsenales As String, ByVal compas As String, ByVal compasmar As String, ByVal compaspun As String, ByVal coredera As String, ByVal cronometro As String, ByVal diario As String, ByVal espejo As String, ByVal linternaestanca As String, ByVal pabellon As String, ByVal prismaticos As String, ByVal regla As String, ByVal reflector As String, ByVal sextante As String, ByVal tablilladesvios As String, ByVal transportador As String, ByVal vhf As String, ByVal rbl As String, ByVal respondedor As String, ByVal vhfportatil As String, ByVal mf As String, ByVal navtex As String, ByVal gps As String, ByVal radar As String, ByVal sonda As String, ByVal observaciones As String) As Integer
        ' A new connection object is built on every call and never shared, so concurrent calls
        ' each use their own connection. SqlClient pools physical connections per connection
        ' string.
        Dim con As New SqlConnection(CadenaConexion)
        ' resultado is only returned after it has been assigned from the procedure's code. Every
        ' earlier failure, whether in Open, in execution or in the Short conversion, leaves the
        ' method through an exception. Its default of 0 is therefore never handed back when
        ' something goes wrong.
        Dim resultado As Integer
        ' Only SqlException is caught here. After the message is shown, the exception is passed
        ' on to the caller.
        Try
            ' The connection was created one statement earlier, so on this path its state is
            ' Closed and Open is always called.
            If con.State <> ConnectionState.Open Then
                ' Open is the first point where the server and the login are tested. A wrong
                ' server name or rejected credentials surface here as SqlException, before any
                ' parameter is built. A connection string the SqlConnection constructor cannot
                ' parse fails earlier, outside this Try, and shows no message box.
                con.Open()
            End If
        Catch ex As SqlException
            ' The message box blocks the calling thread until the user dismisses it.
            MessageBox.Show(ex.Message)
            ' A bare Throw rethrows the same exception object with its original stack trace, so
            ' the caller sees the SqlException raised by Open, not a new one from this line.
            ' Nothing after the Try runs and the function produces no return value.
            Throw
        End Try
        ' The command is built only after the connection has opened, and it stays tied to that one
        ' connection for the rest of the call. No SqlTransaction is attached, so any transaction
        ' handling is left to the procedure itself or to SQL Server's default autocommit.
        Dim strexecsql As New SqlCommand
        ' Assigning the connection does not check its state. ExecuteNonQuery later requires an
        ' open connection, which the block above guarantees by throwing otherwise.
        strexecsql.Connection = con
        ' With CommandType.StoredProcedure this text is the procedure name alone, schema included,
        ' not a SQL batch.
        strexecsql.CommandText = "dbo.gestion_ActualizaEmbarcacion"
        ' For a stored procedure, SqlClient binds parameters by name, not by position. The order
        ' of the Add calls below need not follow the procedure's declaration order, but every name
        ' must match a parameter the procedure declares. A name it does not declare makes the call
        ' fail.
        strexecsql.CommandType = CommandType.StoredProcedure
        ' Every parameter below follows the same three steps: create it with a name and type, copy
        ' the argument into Value, then add it to the command. Int parameters carry the Integer
        ' exactly as given.
        Dim idcodigo As New SqlParameter("@idcodigo", SqlDbType.Int)
        ' The caller's Codigo travels under the SQL name @idcodigo. The VB argument name and the
        ' parameter name differ here, so a text search for one will not find the other.
        idcodigo.Value = Codigo
        ' Each parameter is created fresh with New on every call. A SqlParameter already held by
        ' another command's collection could not be added here and would raise ArgumentException.
        strexecsql.Parameters.Add(idcodigo)
        ' NVarChar parameters are declared without a size, so SqlClient sizes each one from the
        ' string it carries. The procedure's own declared length decides whether longer text is
        ' cut. A Nothing string leaves the parameter without a value, which SQL Server treats as
        ' not supplied: the procedure's default applies, or the call fails if the procedure has no
        ' default.
        Dim Parnombre As New SqlParameter("@nombre", SqlDbType.NVarChar)
        ' From here on, each local is named after its SQL parameter with a trailing 1; Parnombre
        ' uses a prefix instead. The suffix is not a count, so imagen11 below is the parameter for
        ' imagen1, not an eleventh image, and idtipoelectrogeno11 is slot 1.
        Parnombre.Value = nombre
        strexecsql.Parameters.Add(Parnombre)
        Dim idlista1 As New SqlParameter("@idlista", SqlDbType.Int)
        ' idlista and the other id arguments reach the procedure as plain Int values. Any lookup
        ' or foreign-key check against existing rows happens on the server, not in this method.
        idlista1.Value = idlista
        strexecsql.Parameters.Add(idlista1)
        Dim matricula1 As New SqlParameter("@matricula", SqlDbType.NVarChar)
        matricula1.Value = matricula
        strexecsql.Parameters.Add(matricula1)
        Dim folio1 As New SqlParameter("@folio", SqlDbType.NVarChar)
        folio1.Value = folio
        strexecsql.Parameters.Add(folio1)
        ' ano is an Integer, so a year entered as text must already have been parsed by the
        ' caller. This method never converts strings to numbers.
        Dim ano1 As New SqlParameter("@ano", SqlDbType.Int)
        ano1.Value = ano
        strexecsql.Parameters.Add(ano1)
        Dim idbandera1 As New SqlParameter("@idbandera", SqlDbType.Int)
        idbandera1.Value = idbandera
        strexecsql.Parameters.Add(idbandera1)
        Dim idpuerto1 As New SqlParameter("@idpuerto", SqlDbType.Int)
        idpuerto1.Value = idpuerto
        strexecsql.Parameters.Add(idpuerto1)
        Dim nombreembarcacion1 As New SqlParameter("@nombreembarcacion", SqlDbType.NVarChar)
        nombreembarcacion1.Value = nombreembarcacion
        strexecsql.Parameters.Add(nombreembarcacion1)
        ' eslora, manga, puntal and trb travel as NVarChar text. Decimal separators and any units
        ' are sent exactly as the caller formatted them, with no culture conversion, and any
        ' numeric parsing would have to happen in the procedure.
        Dim eslora1 As New SqlParameter("@eslora", SqlDbType.NVarChar)
        eslora1.Value = eslora
        strexecsql.Parameters.Add(eslora1)
        Dim manga1 As New SqlParameter("@manga", SqlDbType.NVarChar)
        manga1.Value = manga
        strexecsql.Parameters.Add(manga1)
        Dim puntal1 As New SqlParameter("@puntal", SqlDbType.NVarChar)
        puntal1.Value = puntal
        strexecsql.Parameters.Add(puntal1)
        Dim trb1 As New SqlParameter("@trb", SqlDbType.NVarChar)
        trb1.Value = trb
        strexecsql.Parameters.Add(trb1)
        Dim idcasco1 As New SqlParameter("@idcasco", SqlDbType.Int)
        idcasco1.Value = idcasco
        strexecsql.Parameters.Add(idcasco1)
        Dim motores1 As New SqlParameter("@motores", SqlDbType.NVarChar)
        motores1.Value = motores
        strexecsql.Parameters.Add(motores1)
        Dim potencia1 As New SqlParameter("@potencia", SqlDbType.NVarChar)
        potencia1.Value = potencia
        strexecsql.Parameters.Add(potencia1)
        Dim idmarcamotores1 As New SqlParameter("@idmarcamotores", SqlDbType.Int)
        idmarcamotores1.Value = idmarcamotores
        strexecsql.Parameters.Add(idmarcamotores1)
        Dim idpropietario1 As New SqlParameter("@idpropietario", SqlDbType.Int)
        idpropietario1.Value = idpropietario
        strexecsql.Parameters.Add(idpropietario1)
        Dim despacho1 As New SqlParameter("@despacho", SqlDbType.NVarChar)
        despacho1.Value = despacho
        strexecsql.Parameters.Add(despacho1)
        ' A Boolean sent as Bit becomes 1 for True and 0 for False. The same holds for cocinagas,
        ' cabinahabi, camaraflotabi and balsas.
        Dim nueva1 As New SqlParameter("@nueva", SqlDbType.Bit)
        ' Boolean is a value type, so nueva can never be Nothing. Each Bit parameter in this
        ' method always carries 0 or 1, and this signature offers no way to send NULL for it.
        nueva1.Value = nueva
        strexecsql.Parameters.Add(nueva1)
        ' personas, tripulacion and botes are Integers passed through untouched. A negative number
        ' or an implausibly large one is not range-checked on this side.
        Dim personas1 As New SqlParameter("@personas", SqlDbType.Int)
        personas1.Value = personas
        strexecsql.Parameters.Add(personas1)
        Dim idcombustible1 As New SqlParameter("@idcombustible", SqlDbType.Int)
        idcombustible1.Value = idcombustible
        strexecsql.Parameters.Add(idcombustible1)
        Dim idcategoria1 As New SqlParameter("@idcategoria", SqlDbType.Int)
        idcategoria1.Value = idcategoria
        strexecsql.Parameters.Add(idcategoria1)
        Dim iduso1 As New SqlParameter("@iduso", SqlDbType.Int)
        iduso1.Value = iduso
        strexecsql.Parameters.Add(iduso1)
        Dim idtipomotor1 As New SqlParameter("@idtipomotor", SqlDbType.Int)
        idtipomotor1.Value = idtipomotor
        strexecsql.Parameters.Add(idtipomotor1)
        Dim idestado1 As New SqlParameter("@idestado", SqlDbType.Int)
        idestado1.Value = idestado
        strexecsql.Parameters.Add(idestado1)
        Dim idcategorianavegacion1 As New SqlParameter("@idcategorianavegacion", SqlDbType.Int)
        idcategorianavegacion1.Value = idcategorianavegacion
        strexecsql.Parameters.Add(idcategorianavegacion1)
        Dim idcaladero1 As New SqlParameter("@idcaladero", SqlDbType.Int)
        idcaladero1.Value = idcaladero
        strexecsql.Parameters.Add(idcaladero1)
        ' codigobuque is NVarChar rather than Int, so leading zeros survive. For example, "007" is
        ' sent as those three characters, not as 7.
        Dim codigobuque1 As New SqlParameter("@codigobuque", SqlDbType.NVarChar)
        codigobuque1.Value = codigobuque
        strexecsql.Parameters.Add(codigobuque1)
        ' SQL DateTime has a narrower range than .NET Date, so a Date left at its default value
        ' (Date.MinValue) cannot be sent and the command throws when executed. DateTime also
        ' rounds the time part to steps of about 3.33 ms. Both rules apply to fecentradaservicio
        ' as well.
        Dim fecsituacion1 As New SqlParameter("@fecsituacion", SqlDbType.DateTime)
        ' Date is also a value type, so fecsituacion always holds a value. A caller wanting "no
        ' date" has no NULL to send and must pass some date inside the SQL DateTime range.
        fecsituacion1.Value = fecsituacion
        strexecsql.Parameters.Add(fecsituacion1)
        Dim fecentradaservicio1 As New SqlParameter("@fecentradaservicio", SqlDbType.DateTime)
        fecentradaservicio1.Value = fecentradaservicio
        strexecsql.Parameters.Add(fecentradaservicio1)
        Dim idtipobarco1 As New SqlParameter("@idtipobarco", SqlDbType.Int)
        idtipobarco1.Value = idtipobarco
        strexecsql.Parameters.Add(idtipobarco1)
        Dim actividad1 As New SqlParameter("@actividad", SqlDbType.NVarChar)
        actividad1.Value = actividad
        strexecsql.Parameters.Add(actividad1)
        Dim botes1 As New SqlParameter("@botes", SqlDbType.Int)
        botes1.Value = botes
        strexecsql.Parameters.Add(botes1)
        Dim transportepeligrosas1 As New SqlParameter("@transportepeligrosas", SqlDbType.NVarChar)
        transportepeligrosas1.Value = transportepeligrosas
        strexecsql.Parameters.Add(transportepeligrosas1)
        ' The five image arguments are strings sent as NVarChar. What reaches the procedure is
        ' text, not binary image data, and this method reads or uploads no bytes.
        Dim imagen11 As New SqlParameter("@imagen1", SqlDbType.NVarChar)
        imagen11.Value = imagen1
        strexecsql.Parameters.Add(imagen11)
        Dim imagen21 As New SqlParameter("@imagen2", SqlDbType.NVarChar)
        imagen21.Value = imagen2
        strexecsql.Parameters.Add(imagen21)
        Dim imagen31 As New SqlParameter("@imagen3", SqlDbType.NVarChar)
        imagen31.Value = imagen3
        strexecsql.Parameters.Add(imagen31)
        Dim imagen41 As New SqlParameter("@imagen4", SqlDbType.NVarChar)
        imagen41.Value = imagen4
        strexecsql.Parameters.Add(imagen41)
        Dim imagen51 As New SqlParameter("@imagen5", SqlDbType.NVarChar)
        imagen51.Value = imagen5
        strexecsql.Parameters.Add(imagen51)
        ' idactividad (Int) and actividad (NVarChar, sent above) are two separate parameters. Both
        ' are sent without any check that they agree with each other.
        Dim idactividad1 As New SqlParameter("@idactividad", SqlDbType.Int)
        idactividad1.Value = idactividad
        strexecsql.Parameters.Add(idactividad1)
        Dim Calado1 As New SqlParameter("@Calado", SqlDbType.NVarChar)
        Calado1.Value = Calado
        strexecsql.Parameters.Add(Calado1)
        ' Because binding is by name, the accented names here and in @Baños must match the
        ' procedure's declared names character for character.
        Dim Timón1 As New SqlParameter("@Timón", SqlDbType.NVarChar)
        Timón1.Value = Timón
        strexecsql.Parameters.Add(Timón1)
        Dim Baños1 As New SqlParameter("@Baños", SqlDbType.NVarChar)
        Baños1.Value = Baños
        strexecsql.Parameters.Add(Baños1)
        Dim depositoagua1 As New SqlParameter("@depositoagua", SqlDbType.NVarChar)
        depositoagua1.Value = depositoagua
        strexecsql.Parameters.Add(depositoagua1)
        Dim transmision1 As New SqlParameter("@transmision", SqlDbType.NVarChar)
        transmision1.Value = transmision
        strexecsql.Parameters.Add(transmision1)
        Dim equipamiento1 As New SqlParameter("@equipamiento", SqlDbType.NVarChar)
        equipamiento1.Value = equipamiento
        strexecsql.Parameters.Add(equipamiento1)
        Dim modelo1 As New SqlParameter("@modelo", SqlDbType.NVarChar)
        modelo1.Value = modelo
        strexecsql.Parameters.Add(modelo1)
        Dim modelomotor1 As New SqlParameter("@modelomotor", SqlDbType.NVarChar)
        modelomotor1.Value = modelomotor
        strexecsql.Parameters.Add(modelomotor1)
        Dim desplazamiento1 As New SqlParameter("@desplazamiento", SqlDbType.NVarChar)
        desplazamiento1.Value = desplazamiento
        strexecsql.Parameters.Add(desplazamiento1)
        Dim depositocombustible1 As New SqlParameter("@depositocombustible", SqlDbType.NVarChar)
        depositocombustible1.Value = depositocombustible
        strexecsql.Parameters.Add(depositocombustible1)
        Dim homologacion1 As New SqlParameter("@homologacion", SqlDbType.NVarChar)
        homologacion1.Value = homologacion
        strexecsql.Parameters.Add(homologacion1)
        Dim cargamax1 As New SqlParameter("@cargamax", SqlDbType.NVarChar)
        cargamax1.Value = cargamax
        strexecsql.Parameters.Add(cargamax1)
        Dim cocinagas1 As New SqlParameter("@cocinagas", SqlDbType.Bit)
        cocinagas1.Value = cocinagas
        strexecsql.Parameters.Add(cocinagas1)
        Dim cabinahabi1 As New SqlParameter("@cabinahabi", SqlDbType.Bit)
        cabinahabi1.Value = cabinahabi
        strexecsql.Parameters.Add(cabinahabi1)
        Dim camaraflotabi1 As New SqlParameter("@camaraflotabi", SqlDbType.Bit)
        camaraflotabi1.Value = camaraflotabi
        strexecsql.Parameters.Add(camaraflotabi1)
        Dim idpuertoatraque1 As New SqlParameter("@idpuertoatraque", SqlDbType.Int)
        idpuertoatraque1.Value = idpuertoatraque
        strexecsql.Parameters.Add(idpuertoatraque1)
        Dim nib1 As New SqlParameter("@nib", SqlDbType.NVarChar)
        nib1.Value = nib
        strexecsql.Parameters.Add(nib1)
        Dim matriculareser1 As New SqlParameter("@matriculareser", SqlDbType.NVarChar)
        matriculareser1.Value = matriculareser
        strexecsql.Parameters.Add(matriculareser1)
        Dim nconstruccion1 As New SqlParameter("@nconstruccion", SqlDbType.NVarChar)
        nconstruccion1.Value = nconstruccion
        strexecsql.Parameters.Add(nconstruccion1)
        ' idpuertoconstruc, idpuertobase, idpuertoatraque and idpuerto are four independent Int
        ' parameters. The method does not require them to match or to differ, so the same id may
        ' appear in several of them.
        Dim idpuertoconstruc1 As New SqlParameter("@idpuertoconstruc", SqlDbType.Int)
        idpuertoconstruc1.Value = idpuertoconstruc
        strexecsql.Parameters.Add(idpuertoconstruc1)
        Dim arqueogt1 As New SqlParameter("@arqueogt", SqlDbType.NVarChar)
        arqueogt1.Value = arqueogt
        strexecsql.Parameters.Add(arqueogt1)
        Dim idpuertobase1 As New SqlParameter("@idpuertobase", SqlDbType.Int)
        idpuertobase1.Value = idpuertobase
        strexecsql.Parameters.Add(idpuertobase1)
        Dim catdiseno1 As New SqlParameter("@catdiseno", SqlDbType.NVarChar)
        catdiseno1.Value = catdiseno
        strexecsql.Parameters.Add(catdiseno1)
        Dim idzonanavegacion1 As New SqlParameter("@idzonanavegacion", SqlDbType.Int)
        idzonanavegacion1.Value = idzonanavegacion
        strexecsql.Parameters.Add(idzonanavegacion1)
        Dim modulo1 As New SqlParameter("@modulo", SqlDbType.NVarChar)
        modulo1.Value = modulo
        strexecsql.Parameters.Add(modulo1)
        Dim nseriemotor1 As New SqlParameter("@nseriemotor", SqlDbType.NVarChar)
        nseriemotor1.Value = nseriemotor
        strexecsql.Parameters.Add(nseriemotor1)
        Dim rpmmotor1 As New SqlParameter("@rpmmotor", SqlDbType.NVarChar)
        rpmmotor1.Value = rpmmotor
        strexecsql.Parameters.Add(rpmmotor1)
        ' personasmax and the earlier personas are independent Int values. Nothing here enforces
        ' that one is at least the other; for example, personas 10 with personasmax 6 is sent as
        ' given.
        Dim personasmax1 As New SqlParameter("@personasmax", SqlDbType.Int)
        personasmax1.Value = personasmax
        strexecsql.Parameters.Add(personasmax1)
        Dim arqueo1 As New SqlParameter("@arqueo", SqlDbType.NVarChar)
        arqueo1.Value = arqueo
        strexecsql.Parameters.Add(arqueo1)
        Dim marca1 As New SqlParameter("@marca", SqlDbType.NVarChar)
        marca1.Value = marca
        strexecsql.Parameters.Add(marca1)
        Dim tripulacion1 As New SqlParameter("@tripulacion", SqlDbType.Int)
        tripulacion1.Value = tripulacion
        strexecsql.Parameters.Add(tripulacion1)
        Dim idastillero1 As New SqlParameter("@idastillero", SqlDbType.Int)
        idastillero1.Value = idastillero
        strexecsql.Parameters.Add(idastillero1)
        Dim idadministrador1 As New SqlParameter("@idadministrador", SqlDbType.Int)
        idadministrador1.Value = idadministrador
        strexecsql.Parameters.Add(idadministrador1)
        ' idpropietario, idadministrador, idtitular, idexplotador and idnaviero are separate Int
        ' ids, and any of them may carry the same value. Each is sent under its own name with no
        ' cross-check.
        Dim idtitular1 As New SqlParameter("@idtitular", SqlDbType.Int)
        idtitular1.Value = idtitular
        strexecsql.Parameters.Add(idtitular1)
        Dim idexplotador1 As New SqlParameter("@idexplotador", SqlDbType.Int)
        idexplotador1.Value = idexplotador
        strexecsql.Parameters.Add(idexplotador1)
        ' numerobastido is bound under @numerobastido exactly as spelled. Since binding is by
        ' name, changing the spelling on only one side, here or in the procedure, makes the call
        ' fail.
        Dim numerobastido1 As New SqlParameter("@numerobastido", SqlDbType.NVarChar)
        numerobastido1.Value = numerobastido
        strexecsql.Parameters.Add(numerobastido1)
        Dim asientos1 As New SqlParameter("@asientos", SqlDbType.NVarChar)
        asientos1.Value = asientos
        strexecsql.Parameters.Add(asientos1)
        Dim idnaviero1 As New SqlParameter("@idnaviero", SqlDbType.Int)
        idnaviero1.Value = idnaviero
        strexecsql.Parameters.Add(idnaviero1)
        ' idastillerodestino is a separate parameter from idastillero. Both are sent, including
        ' when they hold the same value or 0.
        Dim idastillerodestino1 As New SqlParameter("@idastillerodestino", SqlDbType.Int)
        idastillerodestino1.Value = idastillerodestino
        strexecsql.Parameters.Add(idastillerodestino1)
        ' The five generator-type slots are always sent as five separate parameters, each with
        ' whatever Integer the caller passes, including 0.
        Dim idtipoelectrogeno11 As New SqlParameter("@idtipoelectrogeno1", SqlDbType.Int)
        idtipoelectrogeno11.Value = idtipoelectrogeno1
        strexecsql.Parameters.Add(idtipoelectrogeno11)
        Dim idtipoelectrogeno21 As New SqlParameter("@idtipoelectrogeno2", SqlDbType.Int)
        idtipoelectrogeno21.Value = idtipoelectrogeno2
        strexecsql.Parameters.Add(idtipoelectrogeno21)
        Dim idtipoelectrogeno31 As New SqlParameter("@idtipoelectrogeno3", SqlDbType.Int)
        idtipoelectrogeno31.Value = idtipoelectrogeno3
        strexecsql.Parameters.Add(idtipoelectrogeno31)
        Dim idtipoelectrogeno41 As New SqlParameter("@idtipoelectrogeno4", SqlDbType.Int)
        idtipoelectrogeno41.Value = idtipoelectrogeno4
        strexecsql.Parameters.Add(idtipoelectrogeno41)
        Dim idtipoelectrogeno51 As New SqlParameter("@idtipoelectrogeno5", SqlDbType.Int)
        idtipoelectrogeno51.Value = idtipoelectrogeno5
        strexecsql.Parameters.Add(idtipoelectrogeno51)
        ' From here to @sonda the equipment parameters are NVarChar, with @balsas as the only
        ' exception. Their values arrive as text, so "2", "02" and " 2" are three different
        ' strings to this method.
        Dim bombaselectricas1 As New SqlParameter("@bombaselectricas", SqlDbType.NVarChar)
        bombaselectricas1.Value = bombaselectricas
        strexecsql.Parameters.Add(bombaselectricas1)
        Dim bombamotor1 As New SqlParameter("@bombamotor", SqlDbType.NVarChar)
        bombamotor1.Value = bombamotor
        strexecsql.Parameters.Add(bombamotor1)
        Dim bombamanual1 As New SqlParameter("@bombamanual", SqlDbType.NVarChar)
        bombamanual1.Value = bombamanual
        strexecsql.Parameters.Add(bombamanual1)
        Dim sistemaci1 As New SqlParameter("@sistemaci", SqlDbType.NVarChar)
        sistemaci1.Value = sistemaci
        strexecsql.Parameters.Add(sistemaci1)
        Dim detectorgas1 As New SqlParameter("@detectorgas", SqlDbType.NVarChar)
        detectorgas1.Value = detectorgas
        strexecsql.Parameters.Add(detectorgas1)
        ' extintor21b, extintor34b, extintor55b and extintorotros are four separate text
        ' parameters. A caller with nothing to record for one of them must still pass a string,
        ' because Nothing would leave that parameter unsupplied.
        Dim extintor21b1 As New SqlParameter("@extintor21b", SqlDbType.NVarChar)
        extintor21b1.Value = extintor21b
        strexecsql.Parameters.Add(extintor21b1)
        Dim extintor34b1 As New SqlParameter("@extintor34b", SqlDbType.NVarChar)
        extintor34b1.Value = extintor34b
        strexecsql.Parameters.Add(extintor34b1)
        Dim extintor55b1 As New SqlParameter("@extintor55b", SqlDbType.NVarChar)
        extintor55b1.Value = extintor55b
        strexecsql.Parameters.Add(extintor55b1)
        Dim extintorotros1 As New SqlParameter("@extintorotros", SqlDbType.NVarChar)
        extintorotros1.Value = extintorotros
        strexecsql.Parameters.Add(extintorotros1)
        Dim extractorgas1 As New SqlParameter("@extractorgas", SqlDbType.NVarChar)
        extractorgas1.Value = extractorgas
        strexecsql.Parameters.Add(extractorgas1)
        Dim baldes1 As New SqlParameter("@baldes", SqlDbType.NVarChar)
        baldes1.Value = baldes
        strexecsql.Parameters.Add(baldes1)
        Dim achicador1 As New SqlParameter("@achicador", SqlDbType.NVarChar)
        achicador1.Value = achicador
        strexecsql.Parameters.Add(achicador1)
        ' @balsas is the only Bit among the equipment parameters. It records a plain True or
        ' False, while its neighbours can hold any text, so this signature cannot pass a quantity
        ' for it.
        Dim balsas1 As New SqlParameter("@balsas", SqlDbType.Bit)
        balsas1.Value = balsas
        strexecsql.Parameters.Add(balsas1)
        Dim chalecos1 As New SqlParameter("@chalecos", SqlDbType.NVarChar)
        chalecos1.Value = chalecos
        strexecsql.Parameters.Add(chalecos1)
        Dim aros1 As New SqlParameter("@aros", SqlDbType.NVarChar)
        aros1.Value = aros
        strexecsql.Parameters.Add(aros1)
        Dim arosluz1 As New SqlParameter("@arosluz", SqlDbType.NVarChar)
        arosluz1.Value = arosluz
        strexecsql.Parameters.Add(arosluz1)
        Dim bengalas1 As New SqlParameter("@bengalas", SqlDbType.NVarChar)
        bengalas1.Value = bengalas
        strexecsql.Parameters.Add(bengalas1)
        Dim senaleslumi1 As New SqlParameter("@senaleslumi", SqlDbType.NVarChar)
        senaleslumi1.Value = senaleslumi
        strexecsql.Parameters.Add(senaleslumi1)
        Dim cohetes1 As New SqlParameter("@cohetes", SqlDbType.NVarChar)
        cohetes1.Value = cohetes
        strexecsql.Parameters.Add(cohetes1)
        Dim senalelumiflo1 As New SqlParameter("@senalelumiflo", SqlDbType.NVarChar)
        senalelumiflo1.Value = senalelumiflo
        strexecsql.Parameters.Add(senalelumiflo1)
        Dim babor1 As New SqlParameter("@babor", SqlDbType.NVarChar)
        babor1.Value = babor
        strexecsql.Parameters.Add(babor1)
        Dim estribor1 As New SqlParameter("@estribor", SqlDbType.NVarChar)
        estribor1.Value = estribor
        strexecsql.Parameters.Add(estribor1)
        Dim tope1 As New SqlParameter("@tope", SqlDbType.NVarChar)
        tope1.Value = tope
        strexecsql.Parameters.Add(tope1)
        Dim alcance1 As New SqlParameter("@alcance", SqlDbType.NVarChar)
        alcance1.Value = alcance
        strexecsql.Parameters.Add(alcance1)
        Dim horizonte1 As New SqlParameter("@horizonte", SqlDbType.NVarChar)
        horizonte1.Value = horizonte
        strexecsql.Parameters.Add(horizonte1)
        Dim linterna1 As New SqlParameter("@linterna", SqlDbType.NVarChar)
        linterna1.Value = linterna
        strexecsql.Parameters.Add(linterna1)
        Dim lineasfondeo1 As New SqlParameter("@lineasfondeo", SqlDbType.NVarChar)
        lineasfondeo1.Value = lineasfondeo
        strexecsql.Parameters.Add(lineasfondeo1)
        Dim anclas1 As New SqlParameter("@anclas", SqlDbType.NVarChar)
        anclas1.Value = anclas
        strexecsql.Parameters.Add(anclas1)
        Dim estachas1 As New SqlParameter("@estachas", SqlDbType.NVarChar)
        estachas1.Value = estachas
        strexecsql.Parameters.Add(estachas1)
        Dim inflador1 As New SqlParameter("@inflador", SqlDbType.NVarChar)
        inflador1.Value = inflador
        strexecsql.Parameters.Add(inflador1)
        Dim canaemergencia1 As New SqlParameter("@canaemergencia", SqlDbType.NVarChar)
        canaemergencia1.Value = canaemergencia
        strexecsql.Parameters.Add(canaemergencia1)
        Dim botiquin1 As New SqlParameter("@botiquin", SqlDbType.NVarChar)
        botiquin1.Value = botiquin
        strexecsql.Parameters.Add(botiquin1)
        Dim bichero1 As New SqlParameter("@bichero", SqlDbType.NVarChar)
        bichero1.Value = bichero
        strexecsql.Parameters.Add(bichero1)
        Dim remos1 As New SqlParameter("@remos", SqlDbType.NVarChar)
        remos1.Value = remos
        strexecsql.Parameters.Add(remos1)
        Dim barometro1 As New SqlParameter("@barometro", SqlDbType.NVarChar)
        barometro1.Value = barometro
        strexecsql.Parameters.Add(barometro1)
        Dim bocina1 As New SqlParameter("@bocina", SqlDbType.NVarChar)
        bocina1.Value = bocina
        strexecsql.Parameters.Add(bocina1)
        Dim campana1 As New SqlParameter("@campana", SqlDbType.NVarChar)
        campana1.Value = campana
        strexecsql.Parameters.Add(campana1)
        Dim cartas1 As New SqlParameter("@cartas", SqlDbType.NVarChar)
        cartas1.Value = cartas
        strexecsql.Parameters.Add(cartas1)
        Dim codbanderas1 As New SqlParameter("@codbanderas", SqlDbType.NVarChar)
        codbanderas1.Value = codbanderas
        strexecsql.Parameters.Add(codbanderas1)
        Dim codsenales1 As New SqlParameter("@codsenales", SqlDbType.NVarChar)
        codsenales1.Value = codsenales
        strexecsql.Parameters.Add(codsenales1)
        Dim compas1 As New SqlParameter("@compas", SqlDbType.NVarChar)
        compas1.Value = compas
        strexecsql.Parameters.Add(compas1)
        Dim compasmar1 As New SqlParameter("@compasmar", SqlDbType.NVarChar)
        compasmar1.Value = compasmar
        strexecsql.Parameters.Add(compasmar1)
        Dim compaspun1 As New SqlParameter("@compaspun", SqlDbType.NVarChar)
        compaspun1.Value = compaspun
        strexecsql.Parameters.Add(compaspun1)
        Dim coredera1 As New SqlParameter("@coredera", SqlDbType.NVarChar)
        coredera1.Value = coredera
        strexecsql.Parameters.Add(coredera1)
        Dim cronometro1 As New SqlParameter("@cronometro", SqlDbType.NVarChar)
        cronometro1.Value = cronometro
        strexecsql.Parameters.Add(cronometro1)
        Dim diario1 As New SqlParameter("@diario", SqlDbType.NVarChar)
        diario1.Value = diario
        strexecsql.Parameters.Add(diario1)
        Dim espejo1 As New SqlParameter("@espejo", SqlDbType.NVarChar)
        espejo1.Value = espejo
        strexecsql.Parameters.Add(espejo1)
        Dim linternaestanca1 As New SqlParameter("@linternaestanca", SqlDbType.NVarChar)
        linternaestanca1.Value = linternaestanca
        strexecsql.Parameters.Add(linternaestanca1)
        Dim pabellon1 As New SqlParameter("@pabellon", SqlDbType.NVarChar)
        pabellon1.Value = pabellon
        strexecsql.Parameters.Add(pabellon1)
        Dim prismaticos1 As New SqlParameter("@prismaticos", SqlDbType.NVarChar)
        prismaticos1.Value = prismaticos
        strexecsql.Parameters.Add(prismaticos1)
        Dim regla1 As New SqlParameter("@regla", SqlDbType.NVarChar)
        regla1.Value = regla
        strexecsql.Parameters.Add(regla1)
        Dim reflector1 As New SqlParameter("@reflector", SqlDbType.NVarChar)
        reflector1.Value = reflector
        strexecsql.Parameters.Add(reflector1)
        Dim sextante1 As New SqlParameter("@sextante", SqlDbType.NVarChar)
        sextante1.Value = sextante
        strexecsql.Parameters.Add(sextante1)
        Dim tablilladesvios1 As New SqlParameter("@tablilladesvios", SqlDbType.NVarChar)
        tablilladesvios1.Value = tablilladesvios
        strexecsql.Parameters.Add(tablilladesvios1)
        Dim transportador1 As New SqlParameter("@transportador", SqlDbType.NVarChar)
        transportador1.Value = transportador
        strexecsql.Parameters.Add(transportador1)
        ' Adding another equipment item takes three matching changes: a new argument in the
        ' signature, a parameter block here, and a parameter in the procedure. The block can go
        ' anywhere among the others because binding is by name.
        Dim vhf1 As New SqlParameter("@vhf", SqlDbType.NVarChar)
        vhf1.Value = vhf
        strexecsql.Parameters.Add(vhf1)
        Dim rbl1 As New SqlParameter("@rbl", SqlDbType.NVarChar)
        rbl1.Value = rbl
        strexecsql.Parameters.Add(rbl1)
        Dim respondedor1 As New SqlParameter("@respondedor", SqlDbType.NVarChar)
        respondedor1.Value = respondedor
        strexecsql.Parameters.Add(respondedor1)
        Dim vhfportatil1 As New SqlParameter("@vhfportatil", SqlDbType.NVarChar)
        vhfportatil1.Value = vhfportatil
        strexecsql.Parameters.Add(vhfportatil1)
        Dim mf1 As New SqlParameter("@mf", SqlDbType.NVarChar)
        mf1.Value = mf
        strexecsql.Parameters.Add(mf1)
        Dim navtex1 As New SqlParameter("@navtex", SqlDbType.NVarChar)
        navtex1.Value = navtex
        strexecsql.Parameters.Add(navtex1)
        Dim gps1 As New SqlParameter("@gps", SqlDbType.NVarChar)
        gps1.Value = gps
        strexecsql.Parameters.Add(gps1)
        Dim radar1 As New SqlParameter("@radar", SqlDbType.NVarChar)
        radar1.Value = radar
        strexecsql.Parameters.Add(radar1)
        Dim sonda1 As New SqlParameter("@sonda", SqlDbType.NVarChar)
        sonda1.Value = sonda
        strexecsql.Parameters.Add(sonda1)
        ' observaciones is sent like every other NVarChar here. Line breaks, quotes and other
        ' characters in free text travel unchanged as parameter data and are never spliced into
        ' the command text.
        Dim observaciones1 As New SqlParameter("@observaciones", SqlDbType.NVarChar)
        observaciones1.Value = observaciones
        strexecsql.Parameters.Add(observaciones1)
        ' SqlClient does not match a ReturnValue parameter's name against the procedure. The name
        ' only has to agree with the lookup after execution. The parameter receives the integer
        ' from the procedure's RETURN statement.
        Dim Retorno1 As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' A SQL Server procedure that finishes without an explicit RETURN value yields 0. This
        ' parameter then reads 0, and callers cannot tell that case apart from an explicit RETURN
        ' 0.
        Retorno1.Direction = ParameterDirection.ReturnValue
        strexecsql.Parameters.Add(Retorno1)
        ' The row count that ExecuteNonQuery returns is discarded, because the result code comes
        ' from RETURN, not from affected rows. The return parameter holds its value only after
        ' this call completes.
        Try
            ' CommandTimeout is never set, so the default of 30 seconds applies, and a slower
            ' procedure raises SqlException here. Unlike a failure in Open, this one shows no
            ' message box. It goes straight to the caller after the Finally block closes the
            ' connection.
            strexecsql.ExecuteNonQuery()
            ' The value is converted to Short before being widened back to Integer, so the procedure's
            ' code must stay within -32768 to 32767. For example, RETURN 1 gives 1, while RETURN 40000
            ' throws OverflowException at this line.
            resultado = CType(strexecsql.Parameters.Item("@RETURN_VALUE").Value, Short)
        Finally
            ' Closing hands the physical connection back to the pool.
            con.Close()
        End Try
        ' This line is reached only when the procedure ran and its code converted to Short without
        ' error. The caller receives that code unchanged, for example 1 for RETURN 1, and this
        ' method gives it no interpretation.
        Return resultado
    End Function

End Class
End Namespace
