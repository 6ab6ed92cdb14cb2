Imports System
Imports System.Data
Imports System.Data.SqlClient
Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' Inserts one vessel by calling dbo.gestion_NuevoEmbarcacion and returns the integer the
    ''' procedure gives back with RETURN, not a row count. Each argument becomes one named
    ''' parameter. Strings pass through untouched, so measurements such as eslora, manga or Calado
    ''' arrive as text in whatever format the caller supplied; "12,40" keeps its comma. Integer,
    ''' Boolean and DateTime arguments cannot be Nothing, so those columns always get a value: an id
    ''' of 0 reaches the procedure as 0, never as NULL.
    ''' </summary>
    Public Function NuevoEmbarcaciones(ByVal CadenaConexion As String, ByVal nombre As String, ByVal idlista As Integer, ByVal matricula As String, ByVal folio As String, ByVal ano As Integer, ByVal idbandera As Integer, ByVal idpuerto As Integer, ByVal nombreembarcacion As String, ByVal eslora As String, ByVal manga As String, ByVal puntal As String, ByVal trb As String, ByVal idcasco As Integer, ByVal motores As String, ByVal potencia As String, ByVal idmarcamotores As Integer, ByVal idpropietario As Integer, ByVal despacho As String, ByVal nueva As Boolean, ByVal personas As Integer, ByVal idcombustible As Integer, ByVal idcategoria As Integer, ByVal iduso As Integer, ByVal idtipomotor As Integer, ByVal idestado As Integer, ByVal idcategorianavegacion As Integer, ByVal idcaladero As Integer, ByVal codigobuque As String, ByVal fecsituacion As DateTime, ByVal fecentradaservicio As DateTime, ByVal idtipobarco As Integer, ByVal actividad As String, ByVal botes As Integer, ByVal transportepeligrosas As String, ByVal imagen1 As String, ByVal imagen2 As String, ByVal imagen3 As String, ByVal imagen4 As String, ByVal imagen5 As String, ByVal idactividad As Integer, ByVal Calado As String, ByVal Timón As String, ByVal Baños As String, ByVal depositoagua As String, ByVal transmision As String, ByVal equipamiento As String, ByVal modelo As String, ByVal modelomotor As String, ByVal desplazamiento As String, ByVal depositocombustible As String, ByVal homologacion As String, ByVal cargamax As String, ByVal cocinagas As Boolean, ByVal cabinahabi As Boolean, ByVal camaraflotabi As Boolean, ByVal idpuertoatraque As Integer, ByVal nib As String, ByVal matriculareser As String, ByVal nconstruccion As String, ByVal idpuertoconstruc As Integer, ByVal arqueogt As String, ByVal idpuertobase As Integer, ByVal catdiseno As String, ByVal idzonanavegacion As Integer, ByVal modulo As String, ByVal nseriemotor As String, ByVal rpmmotor As String, ByVal personasmax As Integer, ByVal arqueo As String, ByVal marca As String, ByVal tripulacion As Integer, ByVal idastillero As Integer, ByVal idadministrador As Integer, ByVal idtitular As Integer, ByVal idexplotador As Integer, ByVal numerobastido As String, ByVal asientos As String, ByVal idnaviero As Integer, ByVal idastillerodestino As Integer, ByVal idtipoelectrogeno1 As Integer, ByVal idtipoelectrogeno2 As Integer, ByVal idtipoelectrogeno3 As Integer, ByVal idtipoelectrogeno4 As Integer, ByVal idtipoelectrogeno5 As Integer, ByVal bombaselectricas As String, ByVal bombamotor As String, ByVal bombamanual As String, ByVal sistemaci As String, ByVal detectorgas As String, ByVal extintor21b As String, ByVal extintor34b As String, ByVal extintor55b As String, ByVal extintorotros As String, ByVal extractorgas As String, ByVal baldes As String, ByVal achicador As String, ByVal balsas As Boolean, ByVal chalecos As String, ByVal aros As String, ByVal arosluz As String, ByVal bengalas As String, ByVal senaleslumi As String, ByVal cohetes As String, ByVal senalelumiflo As String, ByVal babor As String, ByVal estribor As String, ByVal tope As String, ByVal alcance As String, ByVal horizonte As String, ByVal linterna As String, ByVal lineasfondeo As String, ByVal anclas As String, ByVal estachas As String, ByVal inflador As String, ByVal canaemergencia As String, ByVal botiquin As String, ByVal bichero As String, ByVal remos As String, ByVal barometro As String, ByVal bocina As String, ByVal campana As String, ByVal cartas As String, ByVal codbanderas As String, ByVal codsenales As String, ByVal compas As String, ByVal compasmar As String, ByVal compaspun As String, ByVal coredera As String, ByVal cronometro As String, ByVal diario As String, ByVal espejo As String, ByVal linternaestanca As String, ByVal pabellon As String, ByVal prismaticos As String, ByVal regla As String, ByVal reflector As String, ByVal sextante As String, ByVal tablilladesvios As String, ByVal transportador As String, ByVal vhf As String, ByVal rbl As String, ByVal respondedor As String, ByVal vhfportatil As String, ByVal mf As String, ByVal navtex As String, ByVal gps As String, ByVal radar As String, ByVal sonda As String, ByVal observaciones As String) As Integer

        ' The constructor parses CadenaConexion. A malformed string throws ArgumentException here,
        ' before the Try below, so it goes straight to the caller.
        Dim conx1 As SqlConnection = New SqlConnection(CadenaConexion)

        ' Only SqlException from Open is caught. After the message box it is passed on to the
        ' caller.
        Try
            ' A connection that was just built is always Closed, so this test passes and Open runs
            ' on every call.
            If conx1.State <> ConnectionState.Open Then
                ' Open runs synchronously and blocks until the connection is made or the
                ' connection string's connect timeout runs out. A timeout arrives as a
                ' SqlException and takes the Catch path below. With pooling on, Open may hand out
                ' a physical connection already pooled for the same connection string, so no new
                ' login takes place.
                conx1.Open()
            End If
        Catch ex As SqlException
            ' MessageBox.Show is modal, so the calling thread waits until the user closes the box,
            ' and only then does the exception go on to the caller. The box shows only the
            ' exception's Message text, with no procedure name or error number added.
            MessageBox.Show(ex.Message)
            ' A bare Throw rethrows the same SqlException and keeps its original stack trace, so
            ' the caller can still see that Open failed. Nothing after the Catch runs in that
            ' case: no command is built and no return value is read.
            Throw
        End Try

        ' Holds the procedure's return value. Despite the name, nothing here counts rows.
        Dim filas As Integer
        ' CommandTimeout is never set, so it keeps its default of 30 seconds. If the procedure
        ' runs longer, ExecuteNonQuery below throws a SqlException, and the Finally still closes
        ' the connection.
        Dim comando As New SqlCommand

        ' No SqlTransaction is attached, so the command runs under the server's autocommit unless
        ' the procedure opens a transaction of its own.
        comando.Connection = conx1

        ' The name is schema-qualified, so finding the procedure does not depend on the login's
        ' default schema.
        comando.CommandText = "dbo.gestion_NuevoEmbarcacion"
        ' With StoredProcedure, SqlClient sends every parameter by name, so the order of the Add
        ' calls below does not matter. Every name must match a parameter the procedure declares,
        ' including accents. A name the procedure does not declare makes the call fail on the
        ' server.
        comando.CommandType = CommandType.StoredProcedure

        ' NVarChar parameters are created without a size, so SqlClient sizes each one from its
        ' value: a 7-character string goes as nvarchar(7). If a string argument is Nothing, the
        ' parameter counts as not supplied. The procedure then uses its declared default or fails,
        ' saying the parameter was expected. Only DBNull.Value sends SQL NULL.
        Dim ParamNombre As SqlParameter
        ' The SqlDbType passed to the constructor fixes the type, so assigning a String to Value
        ' on the next line does not make SqlClient infer another type.
        ParamNombre = New SqlParameter("@nombre", SqlDbType.NVarChar)
        ' This value and nombreembarcacion further down go to two separate parameters. This method
        ' neither compares them nor fills one from the other when one is blank.
        ParamNombre.Value = nombre
        ' A SqlParameter can belong to only one collection at a time, so adding ParamNombre to a
        ' second command without removing it here first throws ArgumentException. Adding a second
        ' parameter named @nombre would send the name twice, and the server rejects that call.
        comando.Parameters.Add(ParamNombre)

        ' Local names such as ParamAvalor10 play no part in the call. Only the quoted string binds
        ' the value, so renaming or renumbering the locals is harmless, but changing the string is
        ' not.
        Dim ParamAvalor10 As SqlParameter
        ' Int maps one to one onto the VB Integer, so every value, negative ones included, reaches
        ' the procedure unchanged. No overflow can occur at this step.
        ParamAvalor10 = New SqlParameter("@idlista", SqlDbType.Int)
        ParamAvalor10.Value = idlista
        comando.Parameters.Add(ParamAvalor10)

        Dim ParamAvalor200 As SqlParameter
        ParamAvalor200 = New SqlParameter("@matricula", SqlDbType.NVarChar)
        ' Because matricula travels as text, leading zeros and letters are kept exactly. For
        ' example "0042-AB" arrives as seven characters, not as the number 42.
        ParamAvalor200.Value = matricula
        comando.Parameters.Add(ParamAvalor200)

        Dim ParamAvalor201 As SqlParameter
        ParamAvalor201 = New SqlParameter("@folio", SqlDbType.NVarChar)
        ' No trimming happens here. " 12 " is sent with both spaces, and any trimming or
        ' comparison is left to the server.
        ParamAvalor201.Value = folio
        comando.Parameters.Add(ParamAvalor201)

        Dim ParamAvalor202 As SqlParameter
        ParamAvalor202 = New SqlParameter("@ano", SqlDbType.Int)
        ' @ano is a plain Int, not a date. Nothing here compares it with fecsituacion or
        ' fecentradaservicio, so a year of 0 is sent as given.
        ParamAvalor202.Value = ano
        comando.Parameters.Add(ParamAvalor202)

        Dim ParamAvalor203 As SqlParameter
        ParamAvalor203 = New SqlParameter("@idbandera", SqlDbType.Int)
        ' Like every id parameter in this call, idbandera is not looked up before execution.
        ' Whether an id with no matching row is accepted is decided on the server.
        ParamAvalor203.Value = idbandera
        comando.Parameters.Add(ParamAvalor203)

        Dim ParamAvalor204 As SqlParameter
        ParamAvalor204 = New SqlParameter("@idpuerto", SqlDbType.Int)
        ' idpuerto is one of four port ids in this call. idpuertoatraque, idpuertoconstruc and
        ' idpuertobase further down are separate parameters, and each receives only its own
        ' argument.
        ParamAvalor204.Value = idpuerto
        comando.Parameters.Add(ParamAvalor204)

        Dim ParamAvalor205 As SqlParameter
        ParamAvalor205 = New SqlParameter("@nombreembarcacion", SqlDbType.NVarChar)
        ParamAvalor205.Value = nombreembarcacion
        comando.Parameters.Add(ParamAvalor205)

        Dim ParamAvalor206 As SqlParameter
        ParamAvalor206 = New SqlParameter("@eslora", SqlDbType.NVarChar)
        ' The text is sent without any conversion, so the client culture plays no part. If the
        ' procedure turns it into a number, the server's rules decide whether a comma or a dot is
        ' accepted.
        ParamAvalor206.Value = eslora
        comando.Parameters.Add(ParamAvalor206)

        Dim ParamAvalor207 As SqlParameter
        ParamAvalor207 = New SqlParameter("@manga", SqlDbType.NVarChar)
        ParamAvalor207.Value = manga
        comando.Parameters.Add(ParamAvalor207)

        Dim ParamAvalor208 As SqlParameter
        ParamAvalor208 = New SqlParameter("@puntal", SqlDbType.NVarChar)
        ParamAvalor208.Value = puntal
        comando.Parameters.Add(ParamAvalor208)

        Dim ParamAvalor209 As SqlParameter
        ParamAvalor209 = New SqlParameter("@trb", SqlDbType.NVarChar)
        ' trb, like eslora, manga and puntal before it, stays text here. A blank or non-numeric
        ' entry reaches the server unchanged instead of failing in this method.
        ParamAvalor209.Value = trb
        comando.Parameters.Add(ParamAvalor209)

        Dim ParamAvalor210 As SqlParameter
        ParamAvalor210 = New SqlParameter("@idcasco", SqlDbType.Int)
        ParamAvalor210.Value = idcasco
        comando.Parameters.Add(ParamAvalor210)

        Dim ParamAvalor211 As SqlParameter
        ParamAvalor211 = New SqlParameter("@motores", SqlDbType.NVarChar)
        ParamAvalor211.Value = motores
        comando.Parameters.Add(ParamAvalor211)

        Dim ParamAvalor212 As SqlParameter
        ParamAvalor212 = New SqlParameter("@potencia", SqlDbType.NVarChar)
        ' potencia is text, not a number, so this method accepts any characters for it and leaves
        ' any validation to the caller or the server.
        ParamAvalor212.Value = potencia
        comando.Parameters.Add(ParamAvalor212)

        Dim ParamAvalor213 As SqlParameter
        ParamAvalor213 = New SqlParameter("@idmarcamotores", SqlDbType.Int)
        ' idmarcamotores is an Int, while marca further down is a separate text parameter. The two
        ' are not made to agree here.
        ParamAvalor213.Value = idmarcamotores
        comando.Parameters.Add(ParamAvalor213)

        Dim ParamAvalor214 As SqlParameter
        ParamAvalor214 = New SqlParameter("@idpropietario", SqlDbType.Int)
        ' idpropietario is independent of idadministrador, idtitular, idexplotador and idnaviero
        ' further down. Each gets its own argument, and none is defaulted from another.
        ParamAvalor214.Value = idpropietario
        comando.Parameters.Add(ParamAvalor214)

        Dim ParamAvalor215 As SqlParameter
        ParamAvalor215 = New SqlParameter("@despacho", SqlDbType.NVarChar)
        ParamAvalor215.Value = despacho
        comando.Parameters.Add(ParamAvalor215)

        Dim ParamAvalor216 As SqlParameter
        ' A Boolean maps to bit: True is sent as 1 and False as 0.
        ParamAvalor216 = New SqlParameter("@nueva", SqlDbType.Bit)
        ' The Boolean goes straight into Value with no CInt, so VB's integer form of True, which
        ' is -1, never reaches the server.
        ParamAvalor216.Value = nueva
        comando.Parameters.Add(ParamAvalor216)

        Dim ParamAvalor217 As SqlParameter
        ParamAvalor217 = New SqlParameter("@personas", SqlDbType.Int)
        ' personas and personasmax further down are separate Ints. Nothing here checks that one
        ' does not exceed the other, so 12 and 8 are both sent as given.
        ParamAvalor217.Value = personas
        comando.Parameters.Add(ParamAvalor217)

        Dim ParamAvalor218 As SqlParameter
        ParamAvalor218 = New SqlParameter("@idcombustible", SqlDbType.Int)
        ParamAvalor218.Value = idcombustible
        comando.Parameters.Add(ParamAvalor218)

        Dim ParamAvalor219 As SqlParameter
        ParamAvalor219 = New SqlParameter("@idcategoria", SqlDbType.Int)
        ' idcategoria and idcategorianavegacion a few lines down are distinct parameters, and each
        ' is bound only by its own quoted name.
        ParamAvalor219.Value = idcategoria
        comando.Parameters.Add(ParamAvalor219)

        Dim ParamAvalor220 As SqlParameter
        ParamAvalor220 = New SqlParameter("@iduso", SqlDbType.Int)
        ParamAvalor220.Value = iduso
        comando.Parameters.Add(ParamAvalor220)

        Dim ParamAvalor221 As SqlParameter
        ParamAvalor221 = New SqlParameter("@idtipomotor", SqlDbType.Int)
        ParamAvalor221.Value = idtipomotor
        comando.Parameters.Add(ParamAvalor221)

        Dim ParamAvalor222 As SqlParameter
        ParamAvalor222 = New SqlParameter("@idestado", SqlDbType.Int)
        ParamAvalor222.Value = idestado
        comando.Parameters.Add(ParamAvalor222)

        Dim ParamAvalor223 As SqlParameter
        ParamAvalor223 = New SqlParameter("@idcategorianavegacion", SqlDbType.Int)
        ParamAvalor223.Value = idcategorianavegacion
        comando.Parameters.Add(ParamAvalor223)

        Dim ParamAvalor224 As SqlParameter
        ParamAvalor224 = New SqlParameter("@idcaladero", SqlDbType.Int)
        ParamAvalor224.Value = idcaladero
        comando.Parameters.Add(ParamAvalor224)

        Dim ParamAvalor225 As SqlParameter
        ParamAvalor225 = New SqlParameter("@codigobuque", SqlDbType.NVarChar)
        ' codigobuque is sent as the caller's text. No format or length check happens in this
        ' method.
        ParamAvalor225.Value = codigobuque
        comando.Parameters.Add(ParamAvalor225)

        Dim ParamAvalor226 As SqlParameter
        ' SqlDbType.DateTime accepts only the SQL Server datetime range. A value below its
        ' minimum, such as an unset DateTime (DateTime.MinValue), throws when the command
        ' executes. The time part is rounded to datetime precision, in steps of about 3
        ' milliseconds.
        ParamAvalor226 = New SqlParameter("@fecsituacion", SqlDbType.DateTime)
        ' The DateTime Kind is ignored. A Local or a Utc value is sent with the same clock reading
        ' and no time zone shift, so 10:00 Utc arrives as 10:00.
        ParamAvalor226.Value = fecsituacion
        comando.Parameters.Add(ParamAvalor226)

        Dim ParamAvalor227 As SqlParameter
        ' The same range and rounding rules as fecsituacion apply here.
        ParamAvalor227 = New SqlParameter("@fecentradaservicio", SqlDbType.DateTime)
        ' Nothing checks that this date falls on or after fecsituacion. Any pair of dates inside
        ' the datetime range is sent as given.
        ParamAvalor227.Value = fecentradaservicio
        comando.Parameters.Add(ParamAvalor227)

        Dim ParamAvalor228 As SqlParameter
        ParamAvalor228 = New SqlParameter("@idtipobarco", SqlDbType.Int)
        ParamAvalor228.Value = idtipobarco
        comando.Parameters.Add(ParamAvalor228)

        Dim ParamAvalor229 As SqlParameter
        ParamAvalor229 = New SqlParameter("@actividad", SqlDbType.NVarChar)
        ' actividad goes as text, while idactividad further down goes as an Int. The two are
        ' separate parameters, and this method does not make them match.
        ParamAvalor229.Value = actividad
        comando.Parameters.Add(ParamAvalor229)

        Dim ParamAvalor230 As SqlParameter
        ParamAvalor230 = New SqlParameter("@botes", SqlDbType.Int)
        ' botes is an Int, so an unused value still sends a number such as 0 and cannot reach the
        ' server as NULL.
        ParamAvalor230.Value = botes
        comando.Parameters.Add(ParamAvalor230)

        Dim ParamAvalor231 As SqlParameter
        ParamAvalor231 = New SqlParameter("@transportepeligrosas", SqlDbType.NVarChar)
        ParamAvalor231.Value = transportepeligrosas
        comando.Parameters.Add(ParamAvalor231)

        Dim ParamAvalor232 As SqlParameter
        ' The five imagen values go as plain text. No file is opened or checked here.
        ParamAvalor232 = New SqlParameter("@imagen1", SqlDbType.NVarChar)
        ' A long path only widens the inferred size. A string longer than 4000 characters goes as
        ' nvarchar(max), and the procedure's declared length then limits what it keeps.
        ParamAvalor232.Value = imagen1
        comando.Parameters.Add(ParamAvalor232)

        Dim ParamAvalor233 As SqlParameter
        ParamAvalor233 = New SqlParameter("@imagen2", SqlDbType.NVarChar)
        ParamAvalor233.Value = imagen2
        comando.Parameters.Add(ParamAvalor233)

        Dim ParamAvalor234 As SqlParameter
        ParamAvalor234 = New SqlParameter("@imagen3", SqlDbType.NVarChar)
        ParamAvalor234.Value = imagen3
        comando.Parameters.Add(ParamAvalor234)

        Dim ParamAvalor235 As SqlParameter
        ParamAvalor235 = New SqlParameter("@imagen4", SqlDbType.NVarChar)
        ParamAvalor235.Value = imagen4
        comando.Parameters.Add(ParamAvalor235)

        Dim ParamAvalor236 As SqlParameter
        ParamAvalor236 = New SqlParameter("@imagen5", SqlDbType.NVarChar)
        ParamAvalor236.Value = imagen5
        comando.Parameters.Add(ParamAvalor236)

        Dim ParamAvalor237 As SqlParameter
        ParamAvalor237 = New SqlParameter("@idactividad", SqlDbType.Int)
        ParamAvalor237.Value = idactividad
        comando.Parameters.Add(ParamAvalor237)

        Dim ParamAvalor238 As SqlParameter
        ParamAvalor238 = New SqlParameter("@Calado", SqlDbType.NVarChar)
        ' Calado stays text, like the other measurements, so "1,2" and "1.2" reach the server as
        ' different strings.
        ParamAvalor238.Value = Calado
        comando.Parameters.Add(ParamAvalor238)

        Dim ParamAvalor239 As SqlParameter
        ' The procedure must declare this parameter with the accented spelling @Timón. An
        ' unaccented name on the server would not bind.
        ParamAvalor239 = New SqlParameter("@Timón", SqlDbType.NVarChar)
        ' VB accepts accented identifiers, so the argument Timón is an ordinary local name. Only
        ' the quoted parameter name is matched against the procedure.
        ParamAvalor239.Value = Timón
        comando.Parameters.Add(ParamAvalor239)

        Dim ParamAvalor240 As SqlParameter
        ' As with @Timón, the spelling must match the procedure exactly, including the ñ in
        ' @Baños.
        ParamAvalor240 = New SqlParameter("@Baños", SqlDbType.NVarChar)
        ParamAvalor240.Value = Baños
        comando.Parameters.Add(ParamAvalor240)

        Dim ParamAvalor241 As SqlParameter
        ParamAvalor241 = New SqlParameter("@depositoagua", SqlDbType.NVarChar)
        ParamAvalor241.Value = depositoagua
        comando.Parameters.Add(ParamAvalor241)

        Dim ParamAvalor242 As SqlParameter
        ParamAvalor242 = New SqlParameter("@transmision", SqlDbType.NVarChar)
        ParamAvalor242.Value = transmision
        comando.Parameters.Add(ParamAvalor242)

        Dim ParamAvalor243 As SqlParameter
        ParamAvalor243 = New SqlParameter("@equipamiento", SqlDbType.NVarChar)
        ' equipamiento is free text and is sent whole. Any splitting into items happens outside
        ' this method, if at all.
        ParamAvalor243.Value = equipamiento
        comando.Parameters.Add(ParamAvalor243)

        Dim ParamAvalor244 As SqlParameter
        ParamAvalor244 = New SqlParameter("@modelo", SqlDbType.NVarChar)
        ParamAvalor244.Value = modelo
        comando.Parameters.Add(ParamAvalor244)

        Dim ParamAvalor245 As SqlParameter
        ParamAvalor245 = New SqlParameter("@modelomotor", SqlDbType.NVarChar)
        ParamAvalor245.Value = modelomotor
        comando.Parameters.Add(ParamAvalor245)

        Dim ParamAvalor246 As SqlParameter
        ParamAvalor246 = New SqlParameter("@desplazamiento", SqlDbType.NVarChar)
        ParamAvalor246.Value = desplazamiento
        comando.Parameters.Add(ParamAvalor246)

        Dim ParamAvalor247 As SqlParameter
        ParamAvalor247 = New SqlParameter("@depositocombustible", SqlDbType.NVarChar)
        ParamAvalor247.Value = depositocombustible
        comando.Parameters.Add(ParamAvalor247)

        Dim ParamAvalor248 As SqlParameter
        ParamAvalor248 = New SqlParameter("@homologacion", SqlDbType.NVarChar)
        ParamAvalor248.Value = homologacion
        ' homologacion is passed through as text without any check against catdiseno or the other
        ' fields.
        comando.Parameters.Add(ParamAvalor248)

        Dim ParamAvalor249 As SqlParameter
        ParamAvalor249 = New SqlParameter("@cargamax", SqlDbType.NVarChar)
        ParamAvalor249.Value = cargamax
        comando.Parameters.Add(ParamAvalor249)

        Dim ParamAvalor250 As SqlParameter
        ' This flag and the two that follow go as bit, in the same way as nueva.
        ParamAvalor250 = New SqlParameter("@cocinagas", SqlDbType.Bit)
        ParamAvalor250.Value = cocinagas
        comando.Parameters.Add(ParamAvalor250)

        Dim ParamAvalor251 As SqlParameter
        ParamAvalor251 = New SqlParameter("@cabinahabi", SqlDbType.Bit)
        ParamAvalor251.Value = cabinahabi
        comando.Parameters.Add(ParamAvalor251)

        Dim ParamAvalor252 As SqlParameter
        ParamAvalor252 = New SqlParameter("@camaraflotabi", SqlDbType.Bit)
        ParamAvalor252.Value = camaraflotabi
        comando.Parameters.Add(ParamAvalor252)

        Dim ParamAvalor253 As SqlParameter
        ParamAvalor253 = New SqlParameter("@idpuertoatraque", SqlDbType.Int)
        ' idpuertoatraque binds only to its own name, so passing the value meant for idpuerto here
        ' would store it under the wrong port without any error in this method.
        ParamAvalor253.Value = idpuertoatraque
        comando.Parameters.Add(ParamAvalor253)

        Dim ParamAvalor254 As SqlParameter
        ParamAvalor254 = New SqlParameter("@nib", SqlDbType.NVarChar)
        ParamAvalor254.Value = nib
        comando.Parameters.Add(ParamAvalor254)

        Dim ParamAvalor255 As SqlParameter
        ParamAvalor255 = New SqlParameter("@matriculareser", SqlDbType.NVarChar)
        ' matriculareser is separate from @matricula above. Both are text, and neither is copied
        ' into the other.
        ParamAvalor255.Value = matriculareser
        comando.Parameters.Add(ParamAvalor255)

        Dim ParamAvalor256 As SqlParameter
        ParamAvalor256 = New SqlParameter("@nconstruccion", SqlDbType.NVarChar)
        ParamAvalor256.Value = nconstruccion
        comando.Parameters.Add(ParamAvalor256)

        Dim ParamAvalor257 As SqlParameter
        ParamAvalor257 = New SqlParameter("@idpuertoconstruc", SqlDbType.Int)
        ParamAvalor257.Value = idpuertoconstruc
        comando.Parameters.Add(ParamAvalor257)

        Dim ParamAvalor258 As SqlParameter
        ParamAvalor258 = New SqlParameter("@arqueogt", SqlDbType.NVarChar)
        ParamAvalor258.Value = arqueogt
        comando.Parameters.Add(ParamAvalor258)

        Dim ParamAvalor259 As SqlParameter
        ParamAvalor259 = New SqlParameter("@idpuertobase", SqlDbType.Int)
        ' idpuertobase is one more port id, distinct from idpuertoconstruc just above. Swapping
        ' the two arguments at a call site still compiles because both are Integers.
        ParamAvalor259.Value = idpuertobase
        comando.Parameters.Add(ParamAvalor259)

        Dim ParamAvalor260 As SqlParameter
        ParamAvalor260 = New SqlParameter("@catdiseno", SqlDbType.NVarChar)
        ParamAvalor260.Value = catdiseno
        comando.Parameters.Add(ParamAvalor260)

        Dim ParamAvalor261 As SqlParameter
        ParamAvalor261 = New SqlParameter("@idzonanavegacion", SqlDbType.Int)
        ' idzonanavegacion is an Int like the other ids and is not looked up here.
        ParamAvalor261.Value = idzonanavegacion
        comando.Parameters.Add(ParamAvalor261)

        Dim ParamAvalor262 As SqlParameter
        ParamAvalor262 = New SqlParameter("@modulo", SqlDbType.NVarChar)
        ParamAvalor262.Value = modulo
        comando.Parameters.Add(ParamAvalor262)

        Dim ParamAvalor263 As SqlParameter
        ParamAvalor263 = New SqlParameter("@nseriemotor", SqlDbType.NVarChar)
        ParamAvalor263.Value = nseriemotor
        comando.Parameters.Add(ParamAvalor263)

        Dim ParamAvalor264 As SqlParameter
        ParamAvalor264 = New SqlParameter("@rpmmotor", SqlDbType.NVarChar)
        ' rpmmotor and nseriemotor are text, so values such as "2500" and "2.500" are both
        ' accepted here and sent exactly as typed.
        ParamAvalor264.Value = rpmmotor
        comando.Parameters.Add(ParamAvalor264)

        Dim ParamAvalor265 As SqlParameter
        ParamAvalor265 = New SqlParameter("@personasmax", SqlDbType.Int)
        ' personasmax travels as an Int apart from personas. Neither is derived from the other in
        ' this method.
        ParamAvalor265.Value = personasmax
        comando.Parameters.Add(ParamAvalor265)

        Dim ParamAvalor267 As SqlParameter
        ParamAvalor267 = New SqlParameter("@arqueo", SqlDbType.NVarChar)
        ' @arqueo and @arqueogt above are separate text parameters. Neither is computed from the
        ' other here.
        ParamAvalor267.Value = arqueo
        comando.Parameters.Add(ParamAvalor267)

        Dim ParamAvalor268 As SqlParameter
        ParamAvalor268 = New SqlParameter("@marca", SqlDbType.NVarChar)
        ' marca is text, while idmarcamotores above is an Int. Both go to the procedure as given.
        ParamAvalor268.Value = marca
        comando.Parameters.Add(ParamAvalor268)

        Dim ParamAvalor269 As SqlParameter
        ParamAvalor269 = New SqlParameter("@tripulacion", SqlDbType.Int)
        ' tripulacion is an Int, so leaving it unset at the call site sends 0 rather than NULL.
        ParamAvalor269.Value = tripulacion
        comando.Parameters.Add(ParamAvalor269)

        Dim ParamAvalor270 As SqlParameter
        ParamAvalor270 = New SqlParameter("@idastillero", SqlDbType.Int)
        ' idastillero and idastillerodestino further down are separate Int parameters. Passing
        ' them in the wrong order at a call site swaps them silently.
        ParamAvalor270.Value = idastillero
        comando.Parameters.Add(ParamAvalor270)

        Dim ParamAvalor271 As SqlParameter
        ParamAvalor271 = New SqlParameter("@idadministrador", SqlDbType.Int)
        ParamAvalor271.Value = idadministrador
        comando.Parameters.Add(ParamAvalor271)

        Dim ParamAvalor272 As SqlParameter
        ParamAvalor272 = New SqlParameter("@idtitular", SqlDbType.Int)
        ParamAvalor272.Value = idtitular
        comando.Parameters.Add(ParamAvalor272)

        Dim ParamAvalor273 As SqlParameter
        ParamAvalor273 = New SqlParameter("@idexplotador", SqlDbType.Int)
        ParamAvalor273.Value = idexplotador
        comando.Parameters.Add(ParamAvalor273)

        Dim ParamAvalor274 As SqlParameter
        ParamAvalor274 = New SqlParameter("@numerobastido", SqlDbType.NVarChar)
        ParamAvalor274.Value = numerobastido
        comando.Parameters.Add(ParamAvalor274)

        Dim ParamAvalor275 As SqlParameter
        ParamAvalor275 = New SqlParameter("@asientos", SqlDbType.NVarChar)
        ' asientos goes as text, unlike personas and personasmax, which go as Ints. A number here
        ' is sent as the characters typed.
        ParamAvalor275.Value = asientos
        comando.Parameters.Add(ParamAvalor275)

        Dim ParamAvalor276 As SqlParameter
        ParamAvalor276 = New SqlParameter("@idnaviero", SqlDbType.Int)
        ' idnaviero is independent of idtitular and idexplotador above, and no default is copied
        ' between them.
        ParamAvalor276.Value = idnaviero
        comando.Parameters.Add(ParamAvalor276)

        Dim ParamAvalor277 As SqlParameter
        ParamAvalor277 = New SqlParameter("@idastillerodestino", SqlDbType.Int)
        ParamAvalor277.Value = idastillerodestino
        comando.Parameters.Add(ParamAvalor277)

        Dim ParamAvalor278 As SqlParameter
        ' The five generator type ids are separate parameters. A slot that is not used still sends
        ' an integer, such as 0, because an Integer cannot be Nothing.
        ParamAvalor278 = New SqlParameter("@idtipoelectrogeno1", SqlDbType.Int)
        ParamAvalor278.Value = idtipoelectrogeno1
        comando.Parameters.Add(ParamAvalor278)

        Dim ParamAvalor279 As SqlParameter
        ParamAvalor279 = New SqlParameter("@idtipoelectrogeno2", SqlDbType.Int)
        ' Each generator slot binds only to its own numbered name. Passing the types in another
        ' order moves them to other slots, because nothing here sorts or packs them.
        ParamAvalor279.Value = idtipoelectrogeno2
        comando.Parameters.Add(ParamAvalor279)

        Dim ParamAvalor280 As SqlParameter
        ParamAvalor280 = New SqlParameter("@idtipoelectrogeno3", SqlDbType.Int)
        ParamAvalor280.Value = idtipoelectrogeno3
        comando.Parameters.Add(ParamAvalor280)

        Dim ParamAvalor281 As SqlParameter
        ParamAvalor281 = New SqlParameter("@idtipoelectrogeno4", SqlDbType.Int)
        ParamAvalor281.Value = idtipoelectrogeno4
        comando.Parameters.Add(ParamAvalor281)

        Dim ParamAvalor282 As SqlParameter
        ParamAvalor282 = New SqlParameter("@idtipoelectrogeno5", SqlDbType.Int)
        ParamAvalor282.Value = idtipoelectrogeno5
        comando.Parameters.Add(ParamAvalor282)

        Dim ParamAvalor283 As SqlParameter
        ParamAvalor283 = New SqlParameter("@bombaselectricas", SqlDbType.NVarChar)
        ' From here on, most equipment entries are free text. A count such as "2", a word or a
        ' blank all pass unchanged, since this method parses none of them.
        ParamAvalor283.Value = bombaselectricas
        comando.Parameters.Add(ParamAvalor283)

        Dim ParamAvalor284 As SqlParameter
        ParamAvalor284 = New SqlParameter("@bombamotor", SqlDbType.NVarChar)
        ParamAvalor284.Value = bombamotor
        comando.Parameters.Add(ParamAvalor284)

        Dim ParamAvalor285 As SqlParameter
        ParamAvalor285 = New SqlParameter("@bombamanual", SqlDbType.NVarChar)
        ParamAvalor285.Value = bombamanual
        comando.Parameters.Add(ParamAvalor285)

        Dim ParamAvalor286 As SqlParameter
        ParamAvalor286 = New SqlParameter("@sistemaci", SqlDbType.NVarChar)
        ParamAvalor286.Value = sistemaci
        comando.Parameters.Add(ParamAvalor286)

        Dim ParamAvalor287 As SqlParameter
        ParamAvalor287 = New SqlParameter("@detectorgas", SqlDbType.NVarChar)
        ParamAvalor287.Value = detectorgas
        comando.Parameters.Add(ParamAvalor287)

        Dim ParamAvalor288 As SqlParameter
        ParamAvalor288 = New SqlParameter("@extintor21b", SqlDbType.NVarChar)
        ' extintor21b, extintor34b, extintor55b and extintorotros are four separate parameters. A
        ' value passed for one reaches only that parameter.
        ParamAvalor288.Value = extintor21b
        comando.Parameters.Add(ParamAvalor288)

        Dim ParamAvalor289 As SqlParameter
        ParamAvalor289 = New SqlParameter("@extintor34b", SqlDbType.NVarChar)
        ParamAvalor289.Value = extintor34b
        comando.Parameters.Add(ParamAvalor289)

        Dim ParamAvalor290 As SqlParameter
        ParamAvalor290 = New SqlParameter("@extintor55b", SqlDbType.NVarChar)
        ParamAvalor290.Value = extintor55b
        comando.Parameters.Add(ParamAvalor290)

        Dim ParamAvalor291 As SqlParameter
        ParamAvalor291 = New SqlParameter("@extintorotros", SqlDbType.NVarChar)
        ParamAvalor291.Value = extintorotros
        comando.Parameters.Add(ParamAvalor291)

        Dim ParamAvalor292 As SqlParameter
        ParamAvalor292 = New SqlParameter("@extractorgas", SqlDbType.NVarChar)
        ParamAvalor292.Value = extractorgas
        comando.Parameters.Add(ParamAvalor292)

        Dim ParamAvalor293 As SqlParameter
        ParamAvalor293 = New SqlParameter("@baldes", SqlDbType.NVarChar)
        ParamAvalor293.Value = baldes
        comando.Parameters.Add(ParamAvalor293)

        Dim ParamAvalor294 As SqlParameter
        ParamAvalor294 = New SqlParameter("@achicador", SqlDbType.NVarChar)
        ParamAvalor294.Value = achicador
        comando.Parameters.Add(ParamAvalor294)

        Dim ParamAvalor295 As SqlParameter
        ' balsas is the only Boolean in the equipment list. All the other equipment values go as
        ' text.
        ParamAvalor295 = New SqlParameter("@balsas", SqlDbType.Bit)
        ' With no way to send NULL, leaving the answer unknown still stores False as 0.
        ParamAvalor295.Value = balsas
        comando.Parameters.Add(ParamAvalor295)

        Dim ParamAvalor296 As SqlParameter
        ParamAvalor296 = New SqlParameter("@chalecos", SqlDbType.NVarChar)
        ParamAvalor296.Value = chalecos
        comando.Parameters.Add(ParamAvalor296)

        Dim ParamAvalor0 As SqlParameter
        ParamAvalor0 = New SqlParameter("@aros", SqlDbType.NVarChar)
        ParamAvalor0.Value = aros
        comando.Parameters.Add(ParamAvalor0)


        Dim ParamAvalor1 As SqlParameter
        ParamAvalor1 = New SqlParameter("@arosluz", SqlDbType.NVarChar)
        ' arosluz is separate from @aros just above, and each gets only its own argument.
        ParamAvalor1.Value = arosluz
        comando.Parameters.Add(ParamAvalor1)


        Dim ParamAvalor2 As SqlParameter
        ParamAvalor2 = New SqlParameter("@bengalas", SqlDbType.NVarChar)
        ParamAvalor2.Value = bengalas
        comando.Parameters.Add(ParamAvalor2)

        Dim ParamAvalor3 As SqlParameter
        ParamAvalor3 = New SqlParameter("@senaleslumi", SqlDbType.NVarChar)
        ParamAvalor3.Value = senaleslumi
        comando.Parameters.Add(ParamAvalor3)

        Dim ParamAvalor4 As SqlParameter
        ParamAvalor4 = New SqlParameter("@cohetes", SqlDbType.NVarChar)
        ParamAvalor4.Value = cohetes
        comando.Parameters.Add(ParamAvalor4)

        Dim ParamAvalor5 As SqlParameter
        ParamAvalor5 = New SqlParameter("@senalelumiflo", SqlDbType.NVarChar)
        ParamAvalor5.Value = senalelumiflo
        comando.Parameters.Add(ParamAvalor5)

        Dim ParamAvalor6 As SqlParameter
        ParamAvalor6 = New SqlParameter("@babor", SqlDbType.NVarChar)
        ' babor, estribor and tope are three separate text parameters bound by name. Swapping the
        ' arguments at a call site still compiles and stores each value under the other name.
        ParamAvalor6.Value = babor
        comando.Parameters.Add(ParamAvalor6)

        Dim ParamAvalor7 As SqlParameter
        ParamAvalor7 = New SqlParameter("@estribor", SqlDbType.NVarChar)
        ParamAvalor7.Value = estribor
        comando.Parameters.Add(ParamAvalor7)

        Dim ParamAvalor8 As SqlParameter
        ParamAvalor8 = New SqlParameter("@tope", SqlDbType.NVarChar)
        ParamAvalor8.Value = tope
        comando.Parameters.Add(ParamAvalor8)

        Dim ParamAvalor9 As SqlParameter
        ParamAvalor9 = New SqlParameter("@alcance", SqlDbType.NVarChar)
        ParamAvalor9.Value = alcance
        comando.Parameters.Add(ParamAvalor9)

        Dim ParamAvalor11 As SqlParameter
        ParamAvalor11 = New SqlParameter("@horizonte", SqlDbType.NVarChar)
        ParamAvalor11.Value = horizonte
        comando.Parameters.Add(ParamAvalor11)

        Dim ParamAvalor12 As SqlParameter
        ParamAvalor12 = New SqlParameter("@linterna", SqlDbType.NVarChar)
        ParamAvalor12.Value = linterna
        comando.Parameters.Add(ParamAvalor12)

        Dim ParamAvalor13 As SqlParameter
        ParamAvalor13 = New SqlParameter("@lineasfondeo", SqlDbType.NVarChar)
        ParamAvalor13.Value = lineasfondeo
        comando.Parameters.Add(ParamAvalor13)

        Dim ParamAvalor14 As SqlParameter
        ParamAvalor14 = New SqlParameter("@anclas", SqlDbType.NVarChar)
        ParamAvalor14.Value = anclas
        comando.Parameters.Add(ParamAvalor14)

        Dim ParamAvalor15 As SqlParameter
        ParamAvalor15 = New SqlParameter("@estachas", SqlDbType.NVarChar)
        ParamAvalor15.Value = estachas
        comando.Parameters.Add(ParamAvalor15)

        Dim ParamAvalor16 As SqlParameter
        ParamAvalor16 = New SqlParameter("@inflador", SqlDbType.NVarChar)
        ParamAvalor16.Value = inflador
        comando.Parameters.Add(ParamAvalor16)

        Dim ParamAvalor17 As SqlParameter
        ParamAvalor17 = New SqlParameter("@canaemergencia", SqlDbType.NVarChar)
        ParamAvalor17.Value = canaemergencia
        comando.Parameters.Add(ParamAvalor17)

        Dim ParamAvalor18 As SqlParameter
        ParamAvalor18 = New SqlParameter("@botiquin", SqlDbType.NVarChar)
        ParamAvalor18.Value = botiquin
        comando.Parameters.Add(ParamAvalor18)

        Dim ParamAvalor19 As SqlParameter
        ParamAvalor19 = New SqlParameter("@bichero", SqlDbType.NVarChar)
        ParamAvalor19.Value = bichero
        comando.Parameters.Add(ParamAvalor19)

        Dim ParamAvalor20 As SqlParameter
        ParamAvalor20 = New SqlParameter("@remos", SqlDbType.NVarChar)
        ParamAvalor20.Value = remos
        comando.Parameters.Add(ParamAvalor20)

        Dim ParamAvalor22 As SqlParameter
        ParamAvalor22 = New SqlParameter("@barometro", SqlDbType.NVarChar)
        ParamAvalor22.Value = barometro
        comando.Parameters.Add(ParamAvalor22)

        Dim ParamAvalor23 As SqlParameter
        ParamAvalor23 = New SqlParameter("@bocina", SqlDbType.NVarChar)
        ParamAvalor23.Value = bocina
        comando.Parameters.Add(ParamAvalor23)

        Dim ParamAvalor24 As SqlParameter
        ParamAvalor24 = New SqlParameter("@campana", SqlDbType.NVarChar)
        ParamAvalor24.Value = campana
        comando.Parameters.Add(ParamAvalor24)

        Dim ParamAvalor25 As SqlParameter
        ParamAvalor25 = New SqlParameter("@cartas", SqlDbType.NVarChar)
        ParamAvalor25.Value = cartas
        comando.Parameters.Add(ParamAvalor25)

        Dim ParamAvalor26 As SqlParameter
        ParamAvalor26 = New SqlParameter("@codbanderas", SqlDbType.NVarChar)
        ParamAvalor26.Value = codbanderas
        comando.Parameters.Add(ParamAvalor26)

        Dim ParamAvalor27 As SqlParameter
        ParamAvalor27 = New SqlParameter("@codsenales", SqlDbType.NVarChar)
        ParamAvalor27.Value = codsenales
        comando.Parameters.Add(ParamAvalor27)

        Dim ParamAvalor28 As SqlParameter
        ParamAvalor28 = New SqlParameter("@compas", SqlDbType.NVarChar)
        ParamAvalor28.Value = compas
        comando.Parameters.Add(ParamAvalor28)

        Dim ParamAvalor29 As SqlParameter
        ParamAvalor29 = New SqlParameter("@compasmar", SqlDbType.NVarChar)
        ParamAvalor29.Value = compasmar
        comando.Parameters.Add(ParamAvalor29)

        Dim ParamAvalor30 As SqlParameter
        ParamAvalor30 = New SqlParameter("@compaspun", SqlDbType.NVarChar)
        ParamAvalor30.Value = compaspun
        comando.Parameters.Add(ParamAvalor30)

        Dim ParamAvalor31 As SqlParameter
        ' The name @coredera must match the procedure exactly as spelled here.
        ParamAvalor31 = New SqlParameter("@coredera", SqlDbType.NVarChar)
        ParamAvalor31.Value = coredera
        comando.Parameters.Add(ParamAvalor31)

        Dim ParamAvalor33 As SqlParameter
        ParamAvalor33 = New SqlParameter("@cronometro", SqlDbType.NVarChar)
        ParamAvalor33.Value = cronometro
        comando.Parameters.Add(ParamAvalor33)

        Dim ParamAvalor34 As SqlParameter
        ParamAvalor34 = New SqlParameter("@diario", SqlDbType.NVarChar)
        ParamAvalor34.Value = diario
        comando.Parameters.Add(ParamAvalor34)

        Dim ParamAvalor35 As SqlParameter
        ParamAvalor35 = New SqlParameter("@espejo", SqlDbType.NVarChar)
        ParamAvalor35.Value = espejo
        comando.Parameters.Add(ParamAvalor35)

        Dim ParamAvalor36 As SqlParameter
        ParamAvalor36 = New SqlParameter("@linternaestanca", SqlDbType.NVarChar)
        ParamAvalor36.Value = linternaestanca
        comando.Parameters.Add(ParamAvalor36)

        Dim ParamAvalor37 As SqlParameter
        ParamAvalor37 = New SqlParameter("@pabellon", SqlDbType.NVarChar)
        ParamAvalor37.Value = pabellon
        comando.Parameters.Add(ParamAvalor37)

        Dim ParamAvalor38 As SqlParameter
        ParamAvalor38 = New SqlParameter("@prismaticos", SqlDbType.NVarChar)
        ParamAvalor38.Value = prismaticos
        comando.Parameters.Add(ParamAvalor38)

        Dim ParamAvalor39 As SqlParameter
        ParamAvalor39 = New SqlParameter("@regla", SqlDbType.NVarChar)
        ParamAvalor39.Value = regla
        comando.Parameters.Add(ParamAvalor39)

        Dim ParamAvalor40 As SqlParameter
        ParamAvalor40 = New SqlParameter("@reflector", SqlDbType.NVarChar)
        ParamAvalor40.Value = reflector
        comando.Parameters.Add(ParamAvalor40)

        Dim ParamAvalor41 As SqlParameter
        ParamAvalor41 = New SqlParameter("@sextante", SqlDbType.NVarChar)
        ParamAvalor41.Value = sextante
        comando.Parameters.Add(ParamAvalor41)

        Dim ParamAvalor42 As SqlParameter
        ParamAvalor42 = New SqlParameter("@tablilladesvios", SqlDbType.NVarChar)
        ParamAvalor42.Value = tablilladesvios
        comando.Parameters.Add(ParamAvalor42)

        Dim ParamAvalor43 As SqlParameter
        ParamAvalor43 = New SqlParameter("@transportador", SqlDbType.NVarChar)
        ParamAvalor43.Value = transportador
        comando.Parameters.Add(ParamAvalor43)

        Dim ParamAvalor44 As SqlParameter
        ParamAvalor44 = New SqlParameter("@vhf", SqlDbType.NVarChar)
        ParamAvalor44.Value = vhf
        comando.Parameters.Add(ParamAvalor44)

        Dim ParamAvalor45 As SqlParameter
        ParamAvalor45 = New SqlParameter("@rbl", SqlDbType.NVarChar)
        ParamAvalor45.Value = rbl
        comando.Parameters.Add(ParamAvalor45)

        Dim ParamAvalor46 As SqlParameter
        ParamAvalor46 = New SqlParameter("@respondedor", SqlDbType.NVarChar)
        ParamAvalor46.Value = respondedor
        comando.Parameters.Add(ParamAvalor46)

        Dim ParamAvalor47 As SqlParameter
        ' vhfportatil is separate from @vhf above. A value for one is never copied to the other.
        ParamAvalor47 = New SqlParameter("@vhfportatil", SqlDbType.NVarChar)
        ParamAvalor47.Value = vhfportatil
        comando.Parameters.Add(ParamAvalor47)

        Dim ParamAvalor48 As SqlParameter
        ParamAvalor48 = New SqlParameter("@mf", SqlDbType.NVarChar)
        ParamAvalor48.Value = mf
        comando.Parameters.Add(ParamAvalor48)

        Dim ParamAvalor49 As SqlParameter
        ParamAvalor49 = New SqlParameter("@navtex", SqlDbType.NVarChar)
        ParamAvalor49.Value = navtex
        comando.Parameters.Add(ParamAvalor49)

        Dim ParamAvalor50 As SqlParameter
        ParamAvalor50 = New SqlParameter("@gps", SqlDbType.NVarChar)
        ParamAvalor50.Value = gps
        comando.Parameters.Add(ParamAvalor50)

        Dim ParamAvalor51 As SqlParameter
        ParamAvalor51 = New SqlParameter("@radar", SqlDbType.NVarChar)
        ParamAvalor51.Value = radar
        comando.Parameters.Add(ParamAvalor51)

        Dim ParamAvalor52 As SqlParameter
        ParamAvalor52 = New SqlParameter("@sonda", SqlDbType.NVarChar)
        ParamAvalor52.Value = sonda
        comando.Parameters.Add(ParamAvalor52)

        Dim ParamAvalor54 As SqlParameter
        ParamAvalor54 = New SqlParameter("@observaciones", SqlDbType.NVarChar)
        ' observaciones can be long. Its size is inferred from the text, and a string longer than
        ' 4000 characters goes as nvarchar(max). If the procedure declares a shorter nvarchar, SQL
        ' Server cuts the value to that length without raising an error.
        ParamAvalor54.Value = observaciones
        comando.Parameters.Add(ParamAvalor54)

        Dim ParamRetorno As SqlParameter
        ' Direction ReturnValue captures the integer from the procedure's RETURN statement. The
        ' name is only a lookup key and is used again below, so both spellings must stay
        ' identical. SQL Server reports 0 when the procedure ends without an explicit RETURN
        ' value.
        ParamRetorno = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' No Value is assigned to this parameter. Before ExecuteNonQuery runs, its Value is
        ' Nothing, not 0.
        ParamRetorno.Direction = ParameterDirection.ReturnValue
        ' Being last in the collection has no effect. SqlClient identifies the return value
        ' parameter by its ReturnValue Direction, not by its position.
        comando.Parameters.Add(ParamRetorno)

        ' The row count that ExecuteNonQuery reports is discarded. The return value parameter is
        ' filled only once this call completes. An error raised inside the procedure surfaces here
        ' as a SqlException and propagates to the caller.
        Try
            ' Messages the procedure raises with severity 10 or lower do not throw. They go to the
            ' connection's InfoMessage event, which has no handler attached here, and execution
            ' goes on to read the return value. Severity 11 and above throw. Any result sets the
            ' procedure returns are read and discarded before the return value becomes available.
            comando.ExecuteNonQuery()

            ' CInt unboxes the Int32 that SqlClient stores, so the full Integer range passes
            ' through: a RETURN of 40000 gives 40000 here, where the CShort used by
            ' NuevoDiaCharter and the other Crea methods would throw OverflowException. If this
            ' line throws, the exception leaves through the Finally and filas is never returned.
            filas = CInt(comando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' This line runs whether or not execution completed. Under the default pooling, Close
            ' returns the connection to the pool rather than ending it.
            conx1.Close()
        End Try

        ' The meaning of this value, whether a status or a new id, is set by the procedure, not by
        ' this method.
        Return filas
    End Function

End Class
End Namespace
