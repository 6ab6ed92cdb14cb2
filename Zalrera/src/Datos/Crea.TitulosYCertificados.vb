' Sends new records to SQL Server by calling one stored procedure per method, and hands the
' procedure's integer return code back to the caller. Each method follows the same path. It builds
' a connection from the caller's connection string and opens it, then attaches a stored-procedure
' command. It adds one typed input parameter per value plus a ReturnValue parameter, executes,
' reads the code, and closes the connection in a Finally block. Nothing is kept between calls, so
' every call opens and closes its own connection. The return code exists only after execution,
' which is why it is read inside the same Try that runs the command.
Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Crea

#Region "Titulos"

    ''' <summary>
    ''' Records one new request through dbo.gestion_NuevoTitulos and returns the procedure's return
    ''' code. Each argument sent to the server goes to the procedure parameter of the same name.
    ''' </summary>
    Public Function NuevoTitulos( _
                            ByVal CadenaConexion As String, _
                            ByVal codigo As Integer, _
                            ByVal fecsolicitud As DateTime, _
                            ByVal tiposolicitud As Integer, _
                            ByVal tipoduplicado As Integer, _
                            ByVal tipodoc As Integer, _
                            ByVal idpropietario As Integer, _
                            ByVal idexplotador As Integer, _
                            ByVal idapoderado As Integer, _
                            ByVal idbuque As Integer, _
                            ByVal observaciones As String, _
                            ByVal titulo As Integer, _
                            ByVal tarjeta As Integer, _
                            ByVal certificado As Integer, _
                            ByVal libreta As Integer, _
                            ByVal opcion1 As Boolean, _
                            ByVal opcion2 As Boolean, _
                            ByVal opcion3 As Boolean, _
                            ByVal opcion4 As Boolean, _
                            ByVal opcion5 As Boolean, _
                            ByVal opcion6 As Boolean, _
                            ByVal opcion7 As Boolean, _
                            ByVal opcion8 As Boolean, _
                            ByVal opcion9 As Boolean, _
                            ByVal opcion10 As Boolean, _
                            ByVal opcion11 As Boolean, _
                            ByVal opcion12 As Boolean, _
                            ByVal opcion13 As Boolean, _
                            ByVal opcion14 As Boolean, _
                            ByVal opcion15 As Boolean, _
                            ByVal opcion16 As Boolean, _
                            ByVal opcion17 As Boolean, _
                            ByVal opcion18 As Boolean, _
                            ByVal opcion19 As Boolean, _
                            ByVal opcion20 As Boolean, _
                            ByVal opcion21 As Boolean, _
                            ByVal opcion22 As Boolean, _
                            ByVal opcion23 As Boolean, _
                            ByVal opcion24 As Boolean, _
                            ByVal opcion25 As Boolean, _
                            ByVal opcion26 As Boolean, _
                            ByVal opcion27 As Boolean, _
                            ByVal opcion28 As Boolean, _
                            ByVal opcion29 As Boolean, _
                            ByVal opcion30 As Boolean, _
                            ByVal opcion31 As Boolean, _
                            ByVal opcion32 As Boolean, _
                            ByVal opcion33 As Boolean, _
                            ByVal opcion34 As Boolean, _
                            ByVal opcion35 As Boolean, _
                            ByVal opcion36 As Boolean, _
                            ByVal opcion37 As Boolean, _
                            ByVal opcion38 As Boolean, _
                            ByVal opcion39 As Boolean, _
                            ByVal opcion40 As Boolean, _
                            ByVal autoriza As String, _
                            ByVal dniautoriza As String, _
                            ByVal ubicada As String, _
                            ByVal distrito As String, _
                            ByVal zona As String, _
                            ByVal tiempo As String, _
                            ByVal nombre1 As String, _
                            ByVal nombre2 As String, _
                            ByVal nombre3 As String,
                            ByVal nombre4 As String,
                            ByVal idcita As Integer,
                            ByVal idestado As Integer,
                            ByVal cta As String,
                            ByVal pagado As Boolean,
                            ByVal fecpago As DateTime,
                            ByVal entregado As Double,
                            ByVal importe As Double,
                            ByVal ejercicio As Integer,
                            ByVal centro As Integer,
                            ByVal serie As String,
                            ByVal numero As Integer,
                            ByVal idfpago As Integer,
                            ByVal idcaja As Integer,
                            ByVal idusuario As Integer,
                            ByVal idarticulo As String
    ) As Integer

        ' Creamos el objeto cnxBase de conexión.
        Dim cnxBase As SqlConnection = New SqlConnection(CadenaConexion)

        ' If Open fails, the SqlException message is shown in a message box and the exception is
        ' then passed on to the caller. A malformed connection string fails earlier, in the
        ' SqlConnection constructor, with an ArgumentException that this block does not catch.
        Try
            ' Intentamos abrir la conexión con los datos de conexión establecidos.
            ' Sólo se abre si está cerrada para evitar error.
            If cnxBase.State <> ConnectionState.Open Then
                ' The connection was created just above and starts Closed, so this Open runs on
                ' every call. With pooling enabled in the connection string, Open can take an
                ' existing physical connection from the pool instead of making a new one.
                cnxBase.Open()
            End If

        Catch excepcionSQL As SqlException
            ' Se produce si ha ocurrido error al abrir la conexión con la Base de Datos.
            MessageBox.Show(excepcionSQL.Message)
            ' Throw with no argument rethrows the same SqlException with its original stack trace.
            ' The caller still sees the failure after the user has seen the message, and no
            ' command is built or run in that case.
            Throw
        End Try

        ' Creamos el objeto Command para realizar la inserción.
        Dim cmdInsertar As New SqlCommand

        ' Indicamos que el objeto cnxBase es la conexión que se va a utilizar.
        cmdInsertar.Connection = cnxBase

        ' Indicamos el comando a ejecutar: el nombre del procedimiento almacenado
        ' y el tipo de comando (procedimiento almacenado).
        cmdInsertar.CommandText = "dbo.gestion_NuevoTitulos"
        ' With CommandType.StoredProcedure, SqlClient calls the procedure by name and passes each
        ' parameter by its name. The order of the Add calls below therefore does not matter, but
        ' every name must match a parameter the procedure declares, or the server rejects the
        ' call.
        cmdInsertar.CommandType = CommandType.StoredProcedure

        ' Creamos cada parámeto del procedimiento y les asignamos los valores
        ' capturados de la situación actual del programa.
        Dim param01 = New SqlParameter("@fecsolicitud", SqlDbType.DateTime)
        ' The SQL datetime type has a smaller range than .NET DateTime. A value below its minimum,
        ' such as an unset DateTime.MinValue, fails with an overflow error when the command
        ' executes. Times that are accepted are rounded to steps of .000, .003 or .007 seconds.
        param01.Value = fecsolicitud
        cmdInsertar.Parameters.Add(param01)

        ' @tiposolicitud, @tipoduplicado and @tipodoc are passed straight through as Int codes. No
        ' range check happens on this side, so any Integer reaches the procedure.
        Dim param10 = New SqlParameter("@tiposolicitud", SqlDbType.Int)
        param10.Value = tiposolicitud
        cmdInsertar.Parameters.Add(param10)

        Dim param11 = New SqlParameter("@tipoduplicado", SqlDbType.Int)
        param11.Value = tipoduplicado
        cmdInsertar.Parameters.Add(param11)

        Dim param12 = New SqlParameter("@tipodoc", SqlDbType.Int)
        param12.Value = tipodoc
        cmdInsertar.Parameters.Add(param12)

        ' Integer ids cannot be Nothing, so a 0 reaches the procedure as the value 0, not as NULL
        ' and not as an unsupplied parameter.
        Dim param04 = New SqlParameter("@idpropietario", SqlDbType.Int)
        param04.Value = idpropietario
        cmdInsertar.Parameters.Add(param04)

        Dim param07 = New SqlParameter("@idexplotador", SqlDbType.Int)
        param07.Value = idexplotador
        cmdInsertar.Parameters.Add(param07)

        Dim param13 = New SqlParameter("@idapoderado", SqlDbType.Int)
        param13.Value = idapoderado
        cmdInsertar.Parameters.Add(param13)

        Dim param18 = New SqlParameter("@idbuque", SqlDbType.Int)
        param18.Value = idbuque
        cmdInsertar.Parameters.Add(param18)

        ' NVarChar is declared without a size, so SqlClient sizes the parameter from the length of
        ' the string given. A string argument that is Nothing leaves Value as Nothing, which
        ' SqlClient treats as not supplied. The procedure then uses its default for
        ' @observaciones, or the server raises an error if it has none.
        Dim param24 = New SqlParameter("@observaciones", SqlDbType.NVarChar)
        param24.Value = observaciones
        cmdInsertar.Parameters.Add(param24)

        ' @titulo, @tarjeta, @certificado and @libreta are sent as Int values. Being Integer
        ' arguments, they are always supplied, including when they are 0.
        Dim param14 = New SqlParameter("@titulo", SqlDbType.Int)
        param14.Value = titulo
        cmdInsertar.Parameters.Add(param14)

        Dim param15 = New SqlParameter("@tarjeta", SqlDbType.Int)
        param15.Value = tarjeta
        cmdInsertar.Parameters.Add(param15)

        Dim param16 = New SqlParameter("@certificado", SqlDbType.Int)
        param16.Value = certificado
        cmdInsertar.Parameters.Add(param16)

        Dim param17 = New SqlParameter("@libreta", SqlDbType.Int)
        param17.Value = libreta
        cmdInsertar.Parameters.Add(param17)

        ' Each Boolean option goes to a Bit parameter, True as 1 and False as 0. The local
        ' variable names do not follow the option numbers (param33 carries @opcion1, param02
        ' carries @opcion3). Only the name string given to SqlParameter decides which procedure
        ' parameter receives the value.
        Dim param33 = New SqlParameter("@opcion1", SqlDbType.Bit)
        param33.Value = opcion1
        cmdInsertar.Parameters.Add(param33)

        Dim param40 = New SqlParameter("@opcion2", SqlDbType.Bit)
        param40.Value = opcion2
        cmdInsertar.Parameters.Add(param40)

        Dim param02 = New SqlParameter("@opcion3", SqlDbType.Bit)
        param02.Value = opcion3
        cmdInsertar.Parameters.Add(param02)

        Dim param04b = New SqlParameter("@opcion4", SqlDbType.Bit)
        param04b.Value = opcion4
        cmdInsertar.Parameters.Add(param04b)

        Dim param05 = New SqlParameter("@opcion5", SqlDbType.Bit)
        param05.Value = opcion5
        cmdInsertar.Parameters.Add(param05)

        Dim param06 = New SqlParameter("@opcion6", SqlDbType.Bit)
        param06.Value = opcion6
        cmdInsertar.Parameters.Add(param06)

        Dim param07b = New SqlParameter("@opcion7", SqlDbType.Bit)
        param07b.Value = opcion7
        cmdInsertar.Parameters.Add(param07b)

        Dim param08 = New SqlParameter("@opcion8", SqlDbType.Bit)
        param08.Value = opcion8
        cmdInsertar.Parameters.Add(param08)

        Dim param09 = New SqlParameter("@opcion9", SqlDbType.Bit)
        param09.Value = opcion9
        cmdInsertar.Parameters.Add(param09)

        Dim param10b = New SqlParameter("@opcion10", SqlDbType.Bit)
        param10b.Value = opcion10
        cmdInsertar.Parameters.Add(param10b)

        Dim param11b = New SqlParameter("@opcion11", SqlDbType.Bit)
        param11b.Value = opcion11
        cmdInsertar.Parameters.Add(param11b)

        Dim param19 = New SqlParameter("@opcion12", SqlDbType.Bit)
        param19.Value = opcion12
        cmdInsertar.Parameters.Add(param19)

        Dim param30 = New SqlParameter("@opcion13", SqlDbType.Bit)
        param30.Value = opcion13
        cmdInsertar.Parameters.Add(param30)

        Dim param26 = New SqlParameter("@opcion14", SqlDbType.Bit)
        param26.Value = opcion14
        cmdInsertar.Parameters.Add(param26)

        Dim param27 = New SqlParameter("@opcion15", SqlDbType.Bit)
        param27.Value = opcion15
        cmdInsertar.Parameters.Add(param27)

        Dim param36 = New SqlParameter("@opcion16", SqlDbType.Bit)
        param36.Value = opcion16
        cmdInsertar.Parameters.Add(param36)

        Dim param38 = New SqlParameter("@opcion17", SqlDbType.Bit)
        param38.Value = opcion17
        cmdInsertar.Parameters.Add(param38)

        Dim param39 = New SqlParameter("@opcion18", SqlDbType.Bit)
        param39.Value = opcion18
        cmdInsertar.Parameters.Add(param39)

        Dim param41 = New SqlParameter("@opcion19", SqlDbType.Bit)
        param41.Value = opcion19
        cmdInsertar.Parameters.Add(param41)

        Dim param20 = New SqlParameter("@opcion20", SqlDbType.Bit)
        param20.Value = opcion20
        cmdInsertar.Parameters.Add(param20)

        Dim param42 = New SqlParameter("@opcion21", SqlDbType.Bit)
        param42.Value = opcion21
        cmdInsertar.Parameters.Add(param42)

        Dim param21 = New SqlParameter("@opcion22", SqlDbType.Bit)
        param21.Value = opcion22
        cmdInsertar.Parameters.Add(param21)

        Dim param22 = New SqlParameter("@opcion23", SqlDbType.Bit)
        param22.Value = opcion23
        cmdInsertar.Parameters.Add(param22)

        Dim param23 = New SqlParameter("@opcion24", SqlDbType.Bit)
        param23.Value = opcion24
        cmdInsertar.Parameters.Add(param23)

        Dim param29 = New SqlParameter("@opcion25", SqlDbType.Bit)
        param29.Value = opcion25
        cmdInsertar.Parameters.Add(param29)

        Dim param43 = New SqlParameter("@opcion26", SqlDbType.Bit)
        param43.Value = opcion26
        cmdInsertar.Parameters.Add(param43)

        Dim param31 = New SqlParameter("@opcion27", SqlDbType.Bit)
        param31.Value = opcion27
        cmdInsertar.Parameters.Add(param31)

        Dim param32 = New SqlParameter("@opcion28", SqlDbType.Bit)
        param32.Value = opcion28
        cmdInsertar.Parameters.Add(param32)

        Dim param34 = New SqlParameter("@opcion29", SqlDbType.Bit)
        param34.Value = opcion29
        cmdInsertar.Parameters.Add(param34)

        Dim param35 = New SqlParameter("@opcion30", SqlDbType.Bit)
        param35.Value = opcion30
        cmdInsertar.Parameters.Add(param35)

        Dim param37 = New SqlParameter("@opcion31", SqlDbType.Bit)
        param37.Value = opcion31
        cmdInsertar.Parameters.Add(param37)


        ' The options continue up to @opcion40. Every one of the forty opcion arguments has its
        ' own Add, so the procedure is called with all forty Bit parameters named.
        Dim param56 = New SqlParameter("@opcion32", SqlDbType.Bit)
        param56.Value = opcion32
        cmdInsertar.Parameters.Add(param56)

        Dim param57 = New SqlParameter("@opcion33", SqlDbType.Bit)
        param57.Value = opcion33
        cmdInsertar.Parameters.Add(param57)

        Dim param58 = New SqlParameter("@opcion34", SqlDbType.Bit)
        param58.Value = opcion34
        cmdInsertar.Parameters.Add(param58)

        Dim param59 = New SqlParameter("@opcion35", SqlDbType.Bit)
        param59.Value = opcion35
        cmdInsertar.Parameters.Add(param59)

        Dim param60 = New SqlParameter("@opcion36", SqlDbType.Bit)
        param60.Value = opcion36
        cmdInsertar.Parameters.Add(param60)

        Dim param61 = New SqlParameter("@opcion37", SqlDbType.Bit)
        param61.Value = opcion37
        cmdInsertar.Parameters.Add(param61)

        Dim param62 = New SqlParameter("@opcion38", SqlDbType.Bit)
        param62.Value = opcion38
        cmdInsertar.Parameters.Add(param62)

        Dim param63 = New SqlParameter("@opcion39", SqlDbType.Bit)
        param63.Value = opcion39
        cmdInsertar.Parameters.Add(param63)

        Dim param64 = New SqlParameter("@opcion40", SqlDbType.Bit)
        param64.Value = opcion40
        cmdInsertar.Parameters.Add(param64)

        ' From here on, text values are unsized NVarChar like @observaciones, with the same rule:
        ' a Nothing argument means the parameter is not supplied.
        Dim param03 = New SqlParameter("@autoriza", SqlDbType.NVarChar)
        param03.Value = autoriza
        cmdInsertar.Parameters.Add(param03)

        Dim param44 = New SqlParameter("@dniautoriza", SqlDbType.NVarChar)
        param44.Value = dniautoriza
        cmdInsertar.Parameters.Add(param44)

        Dim param45 = New SqlParameter("@ubicada", SqlDbType.NVarChar)
        param45.Value = ubicada
        cmdInsertar.Parameters.Add(param45)

        Dim param46 = New SqlParameter("@distrito", SqlDbType.NVarChar)
        param46.Value = distrito
        cmdInsertar.Parameters.Add(param46)

        Dim param47 = New SqlParameter("@zona", SqlDbType.NVarChar)
        param47.Value = zona
        cmdInsertar.Parameters.Add(param47)

        Dim param48 = New SqlParameter("@tiempo", SqlDbType.NVarChar)
        param48.Value = tiempo
        cmdInsertar.Parameters.Add(param48)

        ' The four nombre values are sent independently of one another. This method neither joins
        ' nor checks them, and each follows the Nothing rule given for @observaciones.
        Dim param49 = New SqlParameter("@nombre1", SqlDbType.NVarChar)
        param49.Value = nombre1
        cmdInsertar.Parameters.Add(param49)

        Dim param51 = New SqlParameter("@nombre2", SqlDbType.NVarChar)
        param51.Value = nombre2
        cmdInsertar.Parameters.Add(param51)

        Dim param52 = New SqlParameter("@nombre3", SqlDbType.NVarChar)
        param52.Value = nombre3
        cmdInsertar.Parameters.Add(param52)

        Dim param53 = New SqlParameter("@nombre4", SqlDbType.NVarChar)
        param53.Value = nombre4
        cmdInsertar.Parameters.Add(param53)

        Dim param65 = New SqlParameter("@idcita", SqlDbType.Int)
        param65.Value = idcita
        cmdInsertar.Parameters.Add(param65)

        Dim param66 = New SqlParameter("@idestado", SqlDbType.Int)
        param66.Value = idestado
        cmdInsertar.Parameters.Add(param66)

        ' @cta is Char with no size, so its length comes from the string sent. If the procedure
        ' declares a fixed-length char parameter, a shorter value is padded with spaces by the
        ' server.
        Dim param67 = New SqlParameter("@cta", SqlDbType.Char)
        param67.Value = cta
        cmdInsertar.Parameters.Add(param67)

        ' @pagado and @fecpago are both sent on every call. fecpago must therefore be a valid SQL
        ' datetime even when pagado is False, under the same range rule as @fecsolicitud.
        Dim param68 = New SqlParameter("@pagado", SqlDbType.Bit)
        param68.Value = pagado
        cmdInsertar.Parameters.Add(param68)

        Dim param69 = New SqlParameter("@fecpago", SqlDbType.DateTime)
        param69.Value = fecpago
        cmdInsertar.Parameters.Add(param69)

        ' The Double amounts are converted for the Money type, which holds four decimal places.
        ' For example, 12.5 is stored as 12.5000. A value beyond the Money range fails when the
        ' command executes.
        Dim param70 = New SqlParameter("@entregado", SqlDbType.Money)
        param70.Value = entregado
        cmdInsertar.Parameters.Add(param70)

        Dim param71 = New SqlParameter("@importe", SqlDbType.Money)
        param71.Value = importe
        cmdInsertar.Parameters.Add(param71)

        Dim param72 = New SqlParameter("@ejercicio", SqlDbType.Int)
        param72.Value = ejercicio
        cmdInsertar.Parameters.Add(param72)

        Dim param73 = New SqlParameter("@centro", SqlDbType.Int)
        param73.Value = centro
        cmdInsertar.Parameters.Add(param73)

        ' @serie is another Char sized from the value given, and it follows the Nothing rule of
        ' the string parameters.
        Dim param74 = New SqlParameter("@serie", SqlDbType.Char)
        param74.Value = serie
        cmdInsertar.Parameters.Add(param74)

        ' @numero is an Integer sent as Decimal. With no Precision or Scale set, SqlClient takes
        ' them from the value, so 1234 goes across as a whole number with scale 0.
        Dim param75 = New SqlParameter("@numero", SqlDbType.Decimal)
        param75.Value = numero
        cmdInsertar.Parameters.Add(param75)

        Dim param76 = New SqlParameter("@idfpago", SqlDbType.Int)
        param76.Value = idfpago
        cmdInsertar.Parameters.Add(param76)

        Dim param77 = New SqlParameter("@idcaja", SqlDbType.Int)
        param77.Value = idcaja
        cmdInsertar.Parameters.Add(param77)

        Dim param78 = New SqlParameter("@idusuario", SqlDbType.Int)
        param78.Value = idusuario
        cmdInsertar.Parameters.Add(param78)

        ' @idarticulo is a String even though the other id arguments are Integer, so it follows
        ' the NVarChar sizing and Nothing rules rather than always being supplied.
        Dim param79 = New SqlParameter("@idarticulo", SqlDbType.NVarChar)
        param79.Value = idarticulo
        cmdInsertar.Parameters.Add(param79)

        ' The procedure's RETURN value comes back only through this ReturnValue parameter, which
        ' is read after ExecuteNonQuery. Its name is not sent to the server. A procedure that ends
        ' without RETURN gives 0.
        Dim param00 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        param00.Direction = ParameterDirection.ReturnValue
        cmdInsertar.Parameters.Add(param00)

        ' Ejecutamos. El método ExecuteNonQuery se utiliza para lanzar consultas
        ' de inserción ya que no devuelven filas de resultados.
        Dim devuelve As Integer
        ' Only the execution step is inside this Try. The Finally closes the connection whether
        ' the procedure succeeds, raises an error or times out. Unlike the open step, no message
        ' box is shown, so a SqlException here goes straight to the caller.
        Try
            ' ExecuteNonQuery waits up to the command's default timeout of 30 seconds. An error
            ' with severity above 10 raised inside the procedure makes this line throw, and then
            ' the return code is never read. The affected-row count this call returns is
            ' discarded.
            cmdInsertar.ExecuteNonQuery()

            ' Recogemos el resultado del Return_Value del procedimiento de inserción
            devuelve = CInt(cmdInsertar.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Cerramos el objeto de conexión.
            cnxBase.Close()
        End Try

        ' Devolvemos el valor de la inserción.
        Return devuelve

    End Function

#End Region

#Region "Certificados"

    ''' <summary>
    ''' Records a new professional certificate type through dbo.gestion_NuevaCertificado and returns
    ''' the procedure's return code, as in NuevoTitulos.
    ''' </summary>
    Public Function NuevoCertificado( _
                            ByVal CadenaConexion As String, _
                            ByVal Descripcion As String, _
                            ByVal acceso As String, _
                            ByVal formacion As String,
                            ByVal atribuciones As String,
                            ByVal experiencia As String,
                            ByVal idgrupo As Integer,
                            ByVal certificado As Boolean,
                            ByVal feccertificado As DateTime,
                            ByVal idcertificado As Integer
    ) As Integer

        ' Creamos el objeto cnxBase de conexión.
        Dim cnxBase As SqlConnection = New SqlConnection(CadenaConexion)

        ' The open step works as in NuevoTitulos. An SqlException from Open is shown to the user
        ' and rethrown, and no procedure call is attempted.
        Try
            ' Intentamos abrir la conexión con los datos de conexión establecidos.
            ' Sólo se abre si está cerrada para evitar error.
            If cnxBase.State <> ConnectionState.Open Then
                cnxBase.Open()
            End If

        Catch excepcionSQL As SqlException
            ' Se produce si ha ocurrido error al abrir la conexión con la Base de Datos.
            MessageBox.Show(excepcionSQL.Message)
            Throw
        End Try

        ' Creamos el objeto Command para realizar la inserción.
        Dim cmdInsertar As New SqlCommand

        ' Indicamos que el objeto cnxBase es la conexión que se va a utilizar.
        cmdInsertar.Connection = cnxBase

        ' Indicamos el comando a ejecutar: el nombre del procedimiento almacenado
        ' y el tipo de comando (procedimiento almacenado).
        cmdInsertar.CommandText = "dbo.gestion_NuevaCertificado"
        ' Nine named input parameters follow. As above, the names, not the Add order, tie each
        ' value to its procedure parameter.
        cmdInsertar.CommandType = CommandType.StoredProcedure

        ' Creamos cada parámeto del procedimiento y les asignamos los valores
        ' capturados de la situación actual del programa.
        Dim param01 = New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        ' Descripcion and the four text values after it are unsized NVarChar. Nothing in any of
        ' them means not supplied, so the procedure's default or a server error decides the
        ' outcome.
        param01.Value = Descripcion
        cmdInsertar.Parameters.Add(param01)

        Dim param02 = New SqlParameter("@acceso", SqlDbType.NVarChar)
        param02.Value = acceso
        cmdInsertar.Parameters.Add(param02)

        Dim param03 = New SqlParameter("@formacion", SqlDbType.NVarChar)
        param03.Value = formacion
        cmdInsertar.Parameters.Add(param03)

        Dim param04 = New SqlParameter("@atribuciones", SqlDbType.NVarChar)
        param04.Value = atribuciones
        cmdInsertar.Parameters.Add(param04)

        Dim param05 = New SqlParameter("@experiencia", SqlDbType.NVarChar)
        param05.Value = experiencia
        cmdInsertar.Parameters.Add(param05)

        Dim param06 = New SqlParameter("@idgrupo", SqlDbType.Int)
        param06.Value = idgrupo
        cmdInsertar.Parameters.Add(param06)

        ' @certificado is a Bit flag here, whereas NuevoTitulos sends a parameter of the same name
        ' as Int. The two calls go to different procedures, so the same name carries a different
        ' type in each.
        Dim param07 = New SqlParameter("@certificado", SqlDbType.Bit)
        param07.Value = certificado
        cmdInsertar.Parameters.Add(param07)

        ' feccertificado is sent even when certificado is False, so it must still fall inside the
        ' SQL datetime range described for NuevoTitulos.
        Dim param08 = New SqlParameter("@feccertificado", SqlDbType.DateTime)
        param08.Value = feccertificado
        cmdInsertar.Parameters.Add(param08)

        ' @idcertificado is an input value like the rest. The method returns only the procedure's
        ' code and reads no other output from the call.
        Dim param09 = New SqlParameter("@idcertificado", SqlDbType.Int)
        param09.Value = idcertificado
        cmdInsertar.Parameters.Add(param09)

        ' Read after ExecuteNonQuery. A procedure without RETURN gives 0.
        Dim param00 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        param00.Direction = ParameterDirection.ReturnValue
        cmdInsertar.Parameters.Add(param00)

        ' Ejecutamos. El método ExecuteNonQuery se utiliza para lanzar consultas
        ' de inserción ya que no devuelven filas de resultados.
        Dim devuelve As Integer
        ' As in NuevoTitulos, the Finally closes the connection even when execution fails, and the
        ' exception reaches the caller without a message box.
        Try
            ' The row count from ExecuteNonQuery is ignored here too. The caller gets only the
            ' RETURN code, read from the ReturnValue parameter once the call has completed.
            cmdInsertar.ExecuteNonQuery()

            ' Recogemos el resultado del Return_Value del procedimiento de inserción
            devuelve = CInt(cmdInsertar.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Cerramos el objeto de conexión.
            cnxBase.Close()
        End Try

        ' Devolvemos el valor de la inserción.
        Return devuelve

    End Function
#End Region

End Class
End Namespace
