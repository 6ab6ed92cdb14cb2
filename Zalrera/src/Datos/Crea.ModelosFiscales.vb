' Saves tax-form records and accounting concepts in SQL Server by calling one stored procedure per
' public function and returning that procedure's integer RETURN value. Every function follows the
' same path: open a fresh SqlConnection from the given string, show any SqlException raised while
' opening in a MessageBox and rethrow it, bind each argument to a typed, named parameter, run the
' procedure with ExecuteNonQuery, read the return value, and close the connection in a Finally
' block. The functions share no state and need no call order; each one owns its connection for the
' length of a single call.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' Sends one record to dbo.conta_NuevoM300. The arguments are the declarant's identity and
    ''' address as text, then seven groups indexed 0 to 6, each with a base (bi) and quota (cuota)
    ''' sent as Money and a rate (tipo) sent as Float, then the boxes casilla21 to casilla50, then
    ''' payment, refund and filing details. The function does no arithmetic and cross-checks
    ''' nothing: bi1 = 1000 with tipo1 = 21 goes out exactly as given, next to whatever cuota1 the
    ''' caller passes.
    ''' </summary>
    Public Function NuevoM300(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal periodo As Integer, _
                              ByVal nif As String, ByVal apellidos As String, ByVal nombre As String, ByVal calle As String, _
                              ByVal direccion As String, ByVal numero As String, ByVal escalera As String, ByVal piso As String, _
                              ByVal puerta As String, ByVal telefono As String, ByVal cp As String, ByVal municipio As String, _
                              ByVal provincia As String, ByVal bi0 As Double, ByVal tipo0 As Double, ByVal cuota0 As Double, _
                              ByVal bi1 As Double, ByVal tipo1 As Double, ByVal cuota1 As Double, ByVal bi2 As Double, _
                              ByVal tipo2 As Double, ByVal cuota2 As Double, ByVal bi3 As Double, ByVal tipo3 As Double, _
                              ByVal cuota3 As Double, ByVal bi4 As Double, ByVal tipo4 As Double, ByVal cuota4 As Double, _
                              ByVal bi5 As Double, ByVal tipo5 As Double, ByVal cuota5 As Double, ByVal bi6 As Double, _
                              ByVal tipo6 As Double, ByVal cuota6 As Double, ByVal casilla21 As Double, ByVal casilla22 As Double, _
                              ByVal casilla23 As Double, ByVal casilla24 As Double, ByVal casilla25 As Double, ByVal casilla26 As Double, _
                              ByVal casilla27 As Double, ByVal casilla28 As Double, ByVal casilla29 As Double, ByVal casilla30 As Double, _
                              ByVal casilla31 As Double, ByVal casilla32 As Double, ByVal casilla33 As Double, ByVal casilla34 As Double, _
                              ByVal casilla35 As Double, ByVal casilla36 As Double, ByVal casilla37 As Double, ByVal casilla38 As Double, _
                              ByVal casilla39 As Double, ByVal casilla40 As Double, ByVal casilla41 As Double, ByVal casilla42 As Double, _
                              ByVal casilla43 As Double, ByVal casilla44 As Double, ByVal casilla45 As Double, ByVal casilla46 As Double, _
                              ByVal casilla47 As Double, ByVal casilla48 As Double, ByVal casilla49 As Double, ByVal casilla50 As Double, _
                              ByVal estado As Integer, ByVal codelectronico As String, ByVal importedevolucion As Double, ByVal cccdevolucion As String, _
                              ByVal fpago As Integer, ByVal encuenta As String, ByVal importeingreso As Double, ByVal cccingreso As String, _
                              ByVal fecha As Date, ByVal cuota18 As Double, ByVal importecompensar As Double, ByVal delegacion As String, _
                              ByVal administra As String, ByVal codadmini As String, ByVal complementaria As Boolean, ByVal justificante As String) As Integer
        'Llama al procedimiento que da de alta un modelo de M300

        'Definimos la conexion a la base de datos
        Dim sql_Cn As New SqlConnection(CadenaConexion)

        'Intentamos abrir la conexion
        Try
            ' The connection was created on the line above, so its State is Closed and Open always
            ' runs here. A malformed connection string fails earlier, in the SqlConnection
            ' constructor, with an ArgumentException that this Catch does not handle.
            If sql_Cn.State <> ConnectionState.Open Then sql_Cn.Open()
        Catch ex As SqlException
            ' The server's error text is shown to the user in a modal dialog before the caller
            ' sees the exception; MessageBox.Show blocks this thread until the dialog is
            ' dismissed.
            MessageBox.Show(ex.Message)
            ' A bare Throw rethrows the same SqlException with its original stack trace, so the
            ' function returns no value when the connection cannot be opened. Only SqlException is
            ' caught; any other exception from Open reaches the caller without the dialog.
            Throw
        End Try

        ' Building the command and its parameters only fills local objects; nothing is sent to the
        ' server until ExecuteNonQuery below.
        Dim sql_Cm As New SqlCommand

        'Creamos un objeto comand con la conexion anterior
        sql_Cm.Connection = sql_Cn
        'El procedimiento almacendo que vamos a utilizar
        sql_Cm.CommandText = "dbo.conta_NuevoM300"
        ' With CommandType.StoredProcedure, SqlClient calls the procedure by name and binds every
        ' parameter by its name, not by its position. The "@..." strings must therefore match the
        ' procedure's declared parameter names exactly, while the order of the Add calls does not
        ' matter.
        sql_Cm.CommandType = CommandType.StoredProcedure

        ' Ejercicio and periodo go out as Int with no range check, so a zero or negative value
        ' reaches the procedure unchanged.
        Dim sql_Ejercicio As SqlParameter = New SqlParameter("@Ejercicio", SqlDbType.Int)
        sql_Ejercicio.Value = Ejercicio
        sql_Cm.Parameters.Add(sql_Ejercicio)

        Dim sql_periodo As SqlParameter = New SqlParameter("@periodo", SqlDbType.Int)
        sql_periodo.Value = periodo
        sql_Cm.Parameters.Add(sql_periodo)

        ' NVarChar parameters here have no Size, so SqlClient sizes each one from the length of
        ' its value, and the procedure's declared length is what finally applies. A string
        ' argument that is Nothing leaves Value as Nothing, which SqlClient treats as a parameter
        ' that was not supplied; the call then fails unless the procedure gives that parameter a
        ' default. Only DBNull.Value sends SQL NULL.
        Dim sql_nif As SqlParameter = New SqlParameter("@nif", SqlDbType.NVarChar)
        sql_nif.Value = nif
        sql_Cm.Parameters.Add(sql_nif)

        Dim sql_apellidos As SqlParameter = New SqlParameter("@apellidos", SqlDbType.NVarChar)
        sql_apellidos.Value = apellidos
        sql_Cm.Parameters.Add(sql_apellidos)

        Dim sql_nombre As SqlParameter = New SqlParameter("@nombre", SqlDbType.NVarChar)
        sql_nombre.Value = nombre
        sql_Cm.Parameters.Add(sql_nombre)

        Dim sql_calle As SqlParameter = New SqlParameter("@calle", SqlDbType.NVarChar)
        sql_calle.Value = calle
        sql_Cm.Parameters.Add(sql_calle)

        Dim sql_direccion As SqlParameter = New SqlParameter("@direccion", SqlDbType.NVarChar)
        sql_direccion.Value = direccion
        sql_Cm.Parameters.Add(sql_direccion)

        ' The argument is numero but the parameter is named "@numerovia"; because binding is by
        ' name, the procedure's name is the one that counts.
        Dim sql_numero As SqlParameter = New SqlParameter("@numerovia", SqlDbType.NVarChar)
        sql_numero.Value = numero
        sql_Cm.Parameters.Add(sql_numero)

        Dim sql_escalera As SqlParameter = New SqlParameter("@escalera", SqlDbType.NVarChar)
        sql_escalera.Value = escalera
        sql_Cm.Parameters.Add(sql_escalera)

        Dim sql_piso As SqlParameter = New SqlParameter("@piso", SqlDbType.NVarChar)
        sql_piso.Value = piso
        sql_Cm.Parameters.Add(sql_piso)

        Dim sql_puerta As SqlParameter = New SqlParameter("@puerta", SqlDbType.NVarChar)
        sql_puerta.Value = puerta
        sql_Cm.Parameters.Add(sql_puerta)

        Dim sql_telefono As SqlParameter = New SqlParameter("@telefono", SqlDbType.NVarChar)
        sql_telefono.Value = telefono
        sql_Cm.Parameters.Add(sql_telefono)

        Dim sql_cp As SqlParameter = New SqlParameter("@cp", SqlDbType.NVarChar)
        sql_cp.Value = cp
        sql_Cm.Parameters.Add(sql_cp)

        Dim sql_municipio As SqlParameter = New SqlParameter("@municipio", SqlDbType.NVarChar)
        sql_municipio.Value = municipio
        sql_Cm.Parameters.Add(sql_municipio)

        Dim sql_provincia As SqlParameter = New SqlParameter("@provincia", SqlDbType.NVarChar)
        sql_provincia.Value = provincia
        sql_Cm.Parameters.Add(sql_provincia)

        ' Money keeps four decimal places, so a Double such as 1234.56789 reaches the server as
        ' 1234.5679. Every base and quota in this function uses Money, while every rate uses
        ' Float, a 64-bit type that carries a Double without rounding.
        Dim sql_bi0 As SqlParameter = New SqlParameter("@bi0", SqlDbType.Money)
        sql_bi0.Value = bi0
        sql_Cm.Parameters.Add(sql_bi0)

        Dim sql_tipo0 As SqlParameter = New SqlParameter("@tipo0", SqlDbType.Float)
        sql_tipo0.Value = tipo0
        sql_Cm.Parameters.Add(sql_tipo0)

        Dim sql_cuota0 As SqlParameter = New SqlParameter("@cuota0", SqlDbType.Money)
        sql_cuota0.Value = cuota0
        sql_Cm.Parameters.Add(sql_cuota0)

        Dim sql_bi1 As SqlParameter = New SqlParameter("@bi1", SqlDbType.Money)
        sql_bi1.Value = bi1
        sql_Cm.Parameters.Add(sql_bi1)

        Dim sql_tipo1 As SqlParameter = New SqlParameter("@tipo1", SqlDbType.Float)
        sql_tipo1.Value = tipo1
        sql_Cm.Parameters.Add(sql_tipo1)

        Dim sql_cuota1 As SqlParameter = New SqlParameter("@cuota1", SqlDbType.Money)
        sql_cuota1.Value = cuota1
        sql_Cm.Parameters.Add(sql_cuota1)

        Dim sql_bi2 As SqlParameter = New SqlParameter("@bi2", SqlDbType.Money)
        sql_bi2.Value = bi2
        sql_Cm.Parameters.Add(sql_bi2)

        Dim sql_tipo2 As SqlParameter = New SqlParameter("@tipo2", SqlDbType.Float)
        sql_tipo2.Value = tipo2
        sql_Cm.Parameters.Add(sql_tipo2)

        Dim sql_cuota2 As SqlParameter = New SqlParameter("@cuota2", SqlDbType.Money)
        sql_cuota2.Value = cuota2
        sql_Cm.Parameters.Add(sql_cuota2)

        Dim sql_bi3 As SqlParameter = New SqlParameter("@bi3", SqlDbType.Money)
        sql_bi3.Value = bi3
        sql_Cm.Parameters.Add(sql_bi3)

        Dim sql_tipo3 As SqlParameter = New SqlParameter("@tipo3", SqlDbType.Float)
        sql_tipo3.Value = tipo3
        sql_Cm.Parameters.Add(sql_tipo3)

        Dim sql_cuota3 As SqlParameter = New SqlParameter("@cuota3", SqlDbType.Money)
        sql_cuota3.Value = cuota3
        sql_Cm.Parameters.Add(sql_cuota3)

        Dim sql_bi4 As SqlParameter = New SqlParameter("@bi4", SqlDbType.Money)
        sql_bi4.Value = bi4
        sql_Cm.Parameters.Add(sql_bi4)

        Dim sql_tipo4 As SqlParameter = New SqlParameter("@tipo4", SqlDbType.Float)
        sql_tipo4.Value = tipo4
        sql_Cm.Parameters.Add(sql_tipo4)

        Dim sql_cuota4 As SqlParameter = New SqlParameter("@cuota4", SqlDbType.Money)
        sql_cuota4.Value = cuota4
        sql_Cm.Parameters.Add(sql_cuota4)

        Dim sql_bi5 As SqlParameter = New SqlParameter("@bi5", SqlDbType.Money)
        sql_bi5.Value = bi5
        sql_Cm.Parameters.Add(sql_bi5)

        Dim sql_tipo5 As SqlParameter = New SqlParameter("@tipo5", SqlDbType.Float)
        sql_tipo5.Value = tipo5
        sql_Cm.Parameters.Add(sql_tipo5)

        Dim sql_cuota5 As SqlParameter = New SqlParameter("@cuota5", SqlDbType.Money)
        sql_cuota5.Value = cuota5
        sql_Cm.Parameters.Add(sql_cuota5)

        Dim sql_bi6 As SqlParameter = New SqlParameter("@bi6", SqlDbType.Money)
        sql_bi6.Value = bi6
        sql_Cm.Parameters.Add(sql_bi6)

        Dim sql_tipo6 As SqlParameter = New SqlParameter("@tipo6", SqlDbType.Float)
        sql_tipo6.Value = tipo6
        sql_Cm.Parameters.Add(sql_tipo6)

        Dim sql_cuota6 As SqlParameter = New SqlParameter("@cuota6", SqlDbType.Money)
        sql_cuota6.Value = cuota6
        sql_Cm.Parameters.Add(sql_cuota6)

        ' Boxes casilla21 to casilla50 are 30 Money parameters. The local variables are named
        ' sql_clauNN but the parameters are named "@casillaNN", and only the parameter name
        ' reaches the server.
        Dim sql_clau21 As SqlParameter = New SqlParameter("@casilla21", SqlDbType.Money)
        sql_clau21.Value = casilla21
        sql_Cm.Parameters.Add(sql_clau21)

        Dim sql_clau22 As SqlParameter = New SqlParameter("@casilla22", SqlDbType.Money)
        sql_clau22.Value = casilla22
        sql_Cm.Parameters.Add(sql_clau22)

        Dim sql_clau23 As SqlParameter = New SqlParameter("@casilla23", SqlDbType.Money)
        sql_clau23.Value = casilla23
        sql_Cm.Parameters.Add(sql_clau23)

        Dim sql_clau24 As SqlParameter = New SqlParameter("@casilla24", SqlDbType.Money)
        sql_clau24.Value = casilla24
        sql_Cm.Parameters.Add(sql_clau24)

        Dim sql_clau25 As SqlParameter = New SqlParameter("@casilla25", SqlDbType.Money)
        sql_clau25.Value = casilla25
        sql_Cm.Parameters.Add(sql_clau25)

        Dim sql_clau26 As SqlParameter = New SqlParameter("@casilla26", SqlDbType.Money)
        sql_clau26.Value = casilla26
        sql_Cm.Parameters.Add(sql_clau26)

        Dim sql_clau27 As SqlParameter = New SqlParameter("@casilla27", SqlDbType.Money)
        sql_clau27.Value = casilla27
        sql_Cm.Parameters.Add(sql_clau27)

        Dim sql_clau28 As SqlParameter = New SqlParameter("@casilla28", SqlDbType.Money)
        sql_clau28.Value = casilla28
        sql_Cm.Parameters.Add(sql_clau28)

        Dim sql_clau29 As SqlParameter = New SqlParameter("@casilla29", SqlDbType.Money)
        sql_clau29.Value = casilla29
        sql_Cm.Parameters.Add(sql_clau29)

        Dim sql_clau30 As SqlParameter = New SqlParameter("@casilla30", SqlDbType.Money)
        sql_clau30.Value = casilla30
        sql_Cm.Parameters.Add(sql_clau30)

        Dim sql_clau31 As SqlParameter = New SqlParameter("@casilla31", SqlDbType.Money)
        sql_clau31.Value = casilla31
        sql_Cm.Parameters.Add(sql_clau31)

        Dim sql_clau32 As SqlParameter = New SqlParameter("@casilla32", SqlDbType.Money)
        sql_clau32.Value = casilla32
        sql_Cm.Parameters.Add(sql_clau32)

        Dim sql_clau33 As SqlParameter = New SqlParameter("@casilla33", SqlDbType.Money)
        sql_clau33.Value = casilla33
        sql_Cm.Parameters.Add(sql_clau33)

        Dim sql_clau34 As SqlParameter = New SqlParameter("@casilla34", SqlDbType.Money)
        sql_clau34.Value = casilla34
        sql_Cm.Parameters.Add(sql_clau34)

        Dim sql_clau35 As SqlParameter = New SqlParameter("@casilla35", SqlDbType.Money)
        sql_clau35.Value = casilla35
        sql_Cm.Parameters.Add(sql_clau35)

        Dim sql_clau36 As SqlParameter = New SqlParameter("@casilla36", SqlDbType.Money)
        sql_clau36.Value = casilla36
        sql_Cm.Parameters.Add(sql_clau36)

        Dim sql_clau37 As SqlParameter = New SqlParameter("@casilla37", SqlDbType.Money)
        sql_clau37.Value = casilla37
        sql_Cm.Parameters.Add(sql_clau37)

        Dim sql_clau38 As SqlParameter = New SqlParameter("@casilla38", SqlDbType.Money)
        sql_clau38.Value = casilla38
        sql_Cm.Parameters.Add(sql_clau38)

        Dim sql_clau39 As SqlParameter = New SqlParameter("@casilla39", SqlDbType.Money)
        sql_clau39.Value = casilla39
        sql_Cm.Parameters.Add(sql_clau39)

        Dim sql_clau40 As SqlParameter = New SqlParameter("@casilla40", SqlDbType.Money)
        sql_clau40.Value = casilla40
        sql_Cm.Parameters.Add(sql_clau40)

        Dim sql_clau41 As SqlParameter = New SqlParameter("@casilla41", SqlDbType.Money)
        sql_clau41.Value = casilla41
        sql_Cm.Parameters.Add(sql_clau41)

        Dim sql_clau42 As SqlParameter = New SqlParameter("@casilla42", SqlDbType.Money)
        sql_clau42.Value = casilla42
        sql_Cm.Parameters.Add(sql_clau42)

        Dim sql_clau43 As SqlParameter = New SqlParameter("@casilla43", SqlDbType.Money)
        sql_clau43.Value = casilla43
        sql_Cm.Parameters.Add(sql_clau43)

        Dim sql_clau44 As SqlParameter = New SqlParameter("@casilla44", SqlDbType.Money)
        sql_clau44.Value = casilla44
        sql_Cm.Parameters.Add(sql_clau44)

        Dim sql_clau45 As SqlParameter = New SqlParameter("@casilla45", SqlDbType.Money)
        sql_clau45.Value = casilla45
        sql_Cm.Parameters.Add(sql_clau45)

        Dim sql_clau46 As SqlParameter = New SqlParameter("@casilla46", SqlDbType.Money)
        sql_clau46.Value = casilla46
        sql_Cm.Parameters.Add(sql_clau46)

        Dim sql_clau47 As SqlParameter = New SqlParameter("@casilla47", SqlDbType.Money)
        sql_clau47.Value = casilla47
        sql_Cm.Parameters.Add(sql_clau47)

        Dim sql_clau48 As SqlParameter = New SqlParameter("@casilla48", SqlDbType.Money)
        sql_clau48.Value = casilla48
        sql_Cm.Parameters.Add(sql_clau48)

        Dim sql_clau49 As SqlParameter = New SqlParameter("@casilla49", SqlDbType.Money)
        sql_clau49.Value = casilla49
        sql_Cm.Parameters.Add(sql_clau49)

        Dim sql_clau50 As SqlParameter = New SqlParameter("@casilla50", SqlDbType.Money)
        sql_clau50.Value = casilla50
        sql_Cm.Parameters.Add(sql_clau50)

        ' estado is sent as a plain integer; this function gives it no meaning and applies no
        ' range check, and the same holds for fpago further down.
        Dim sql_estado As SqlParameter = New SqlParameter("@estado", SqlDbType.Int)
        sql_estado.Value = estado
        sql_Cm.Parameters.Add(sql_estado)

        Dim sql_codelectronico As SqlParameter = New SqlParameter("@codelectronico", SqlDbType.NVarChar)
        sql_codelectronico.Value = codelectronico
        sql_Cm.Parameters.Add(sql_codelectronico)

        Dim sql_importedevolucion As SqlParameter = New SqlParameter("@importedevolucion", SqlDbType.Money)
        sql_importedevolucion.Value = importedevolucion
        sql_Cm.Parameters.Add(sql_importedevolucion)

        ' cccdevolucion uses SqlDbType.Char, a fixed-length non-Unicode type, while cccingreso
        ' below uses NVarChar; neither sets a Size, so the length again comes from the string
        ' passed.
        Dim sql_cccdevolucion As SqlParameter = New SqlParameter("@cccdevolucion", SqlDbType.Char)
        sql_cccdevolucion.Value = cccdevolucion
        sql_Cm.Parameters.Add(sql_cccdevolucion)

        Dim sql_fpago As SqlParameter = New SqlParameter("@fpago", SqlDbType.Int)
        sql_fpago.Value = fpago
        sql_Cm.Parameters.Add(sql_fpago)

        Dim sql_encuenta As SqlParameter = New SqlParameter("@encuenta", SqlDbType.NVarChar)
        sql_encuenta.Value = encuenta
        sql_Cm.Parameters.Add(sql_encuenta)

        Dim sql_importeingreso As SqlParameter = New SqlParameter("@importeingreso", SqlDbType.Money)
        sql_importeingreso.Value = importeingreso
        sql_Cm.Parameters.Add(sql_importeingreso)

        Dim sql_cccingreso As SqlParameter = New SqlParameter("@cccingreso", SqlDbType.NVarChar)
        sql_cccingreso.Value = cccingreso
        sql_Cm.Parameters.Add(sql_cccingreso)

        ' fecha goes out as SQL datetime, whose range begins far later than Date.MinValue. An
        ' unset Date therefore fails with an out-of-range error when ExecuteNonQuery runs, not at
        ' this assignment.
        Dim sql_fecha As SqlParameter = New SqlParameter("@fecha", SqlDbType.DateTime)
        sql_fecha.Value = fecha
        sql_Cm.Parameters.Add(sql_fecha)

        Dim sql_cuota18 As SqlParameter = New SqlParameter("@cuota18", SqlDbType.Money)
        sql_cuota18.Value = cuota18
        sql_Cm.Parameters.Add(sql_cuota18)

        Dim sql_importecompensar As SqlParameter = New SqlParameter("@importecompensar", SqlDbType.Money)
        sql_importecompensar.Value = importecompensar
        sql_Cm.Parameters.Add(sql_importecompensar)

        Dim sql_delegacion As SqlParameter = New SqlParameter("@delegacion", SqlDbType.NVarChar)
        sql_delegacion.Value = delegacion
        sql_Cm.Parameters.Add(sql_delegacion)

        Dim sql_administra As SqlParameter = New SqlParameter("@administra", SqlDbType.NVarChar)
        sql_administra.Value = administra
        sql_Cm.Parameters.Add(sql_administra)

        Dim sql_codadmini As SqlParameter = New SqlParameter("@codadmini", SqlDbType.NVarChar)
        sql_codadmini.Value = codadmini
        sql_Cm.Parameters.Add(sql_codadmini)

        ' complementaria is sent as Bit, True as 1 and False as 0. The next parameter is named
        ' "@bjustificante" while the argument is justificante; again only the procedure's name
        ' must match.
        Dim sql_complementaria As SqlParameter = New SqlParameter("@complementaria", SqlDbType.Bit)
        sql_complementaria.Value = complementaria
        sql_Cm.Parameters.Add(sql_complementaria)

        Dim sql_bjustificante As SqlParameter = New SqlParameter("@bjustificante", SqlDbType.NVarChar)
        sql_bjustificante.Value = justificante
        sql_Cm.Parameters.Add(sql_bjustificante)

        ' This parameter sends nothing. Because its Direction is ReturnValue, it receives the
        ' integer from the procedure's RETURN statement, which is 0 when the procedure ends
        ' without an explicit RETURN.
        Dim sql_devuelve As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' Hay que indicar la direccion 
        sql_devuelve.Direction = ParameterDirection.ReturnValue
        sql_Cm.Parameters.Add(sql_devuelve)

        ' The Try starts only once the command is fully built. Finally closes the connection
        ' whether execution succeeds or throws, returning it to the pool, and any exception still
        ' propagates afterwards. The return value passes through CShort before widening to
        ' Integer, so it must lie between -32768 and 32767: a RETURN of 40000 raises
        ' OverflowException after the procedure has already run.
        Try
            'Ejecutamos el procedimiento almacenado
            sql_Cm.ExecuteNonQuery()

            'Devolvemos el valor retornado
            NuevoM300 = CShort(sql_Cm.Parameters("@RETURN_VALUE").Value)
        Finally
            'Cerramos la conexion
            sql_Cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Sends one record to dbo.gestion_NuevoM347 with Ejercicio, tipo, nif, total, idmodo, the
    ''' flags tiposoporte, tipoimpreso, sustitutiva and complementaria, numeroanterior, the fields
    ''' c01 to c07, a date and three integer codes. It uses the same open, bind, execute and close
    ''' sequence as NuevoM300, shows the same dialog on an open failure and applies the same Short
    ''' range to the returned value.
    ''' </summary>
    Public Function NuevoM347(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal tipo As String, _
                              ByVal nif As String, ByVal total As Double, ByVal idmodo As Integer, ByVal tiposoporte As Boolean, _
                              ByVal tipoimpreso As Boolean, ByVal sustitutiva As Boolean, ByVal numeroanterior As String, _
                              ByVal complementaria As Boolean, ByVal c01 As Integer, ByVal c02 As String, ByVal c03 As Integer, _
                              ByVal c04 As Integer, ByVal c05 As Integer, ByVal c06 As Integer, ByVal c07 As String, _
                              ByVal fecha As Date, ByVal delegacion As Integer, ByVal administracion As Integer, ByVal codadmin As Integer) As Integer

        'Llama al procedimiento que da de alta un modelo de M347

        'Definimos la conexion a la base de datos
        Dim sql_Cn As New SqlConnection(CadenaConexion)

        'Intentamos abrir la conexion
        Try
            If sql_Cn.State <> ConnectionState.Open Then sql_Cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            ' Rethrowing means the caller never receives a result for a record whose connection
            ' could not be opened.
            Throw
        End Try

        Dim sql_Cm As New SqlCommand

        'Creamos un objeto comand con la conexion anterior
        sql_Cm.Connection = sql_Cn
        'El procedimiento almacendo que vamos a utilizar
        sql_Cm.CommandText = "dbo.gestion_NuevoM347"
        ' Parameters bind by name here too. complementaria is added before sustitutiva, although
        ' the signature lists them the other way round, and this makes no difference to the call.
        sql_Cm.CommandType = CommandType.StoredProcedure

        Dim sql_Ejercicio As SqlParameter = New SqlParameter("@Ejercicio", SqlDbType.Int)
        sql_Ejercicio.Value = Ejercicio
        sql_Cm.Parameters.Add(sql_Ejercicio)

        Dim sql_tipo As SqlParameter = New SqlParameter("@tipo", SqlDbType.NVarChar)
        sql_tipo.Value = tipo
        sql_Cm.Parameters.Add(sql_tipo)

        Dim sql_nif As SqlParameter = New SqlParameter("@nif", SqlDbType.NVarChar)
        sql_nif.Value = nif
        sql_Cm.Parameters.Add(sql_nif)

        Dim sql_total As SqlParameter = New SqlParameter("@total", SqlDbType.Money)
        sql_total.Value = total
        sql_Cm.Parameters.Add(sql_total)

        Dim sql_idmodo As SqlParameter = New SqlParameter("@idmodo", SqlDbType.Int)
        sql_idmodo.Value = idmodo
        sql_Cm.Parameters.Add(sql_idmodo)

        Dim sql_tiposoporte As SqlParameter = New SqlParameter("@tiposoporte", SqlDbType.Bit)
        sql_tiposoporte.Value = tiposoporte
        sql_Cm.Parameters.Add(sql_tiposoporte)

        Dim sql_tipoimpreso As SqlParameter = New SqlParameter("@tipoimpreso", SqlDbType.Bit)
        sql_tipoimpreso.Value = tipoimpreso
        sql_Cm.Parameters.Add(sql_tipoimpreso)

        Dim sql_complementaria As SqlParameter = New SqlParameter("@complementaria", SqlDbType.Bit)
        sql_complementaria.Value = complementaria
        sql_Cm.Parameters.Add(sql_complementaria)

        Dim sql_sustitutiva As SqlParameter = New SqlParameter("@sustitutiva", SqlDbType.Bit)
        sql_sustitutiva.Value = sustitutiva
        sql_Cm.Parameters.Add(sql_sustitutiva)

        Dim sql_numeroanterior As SqlParameter = New SqlParameter("@numeroanterior", SqlDbType.NVarChar)
        sql_numeroanterior.Value = numeroanterior
        sql_Cm.Parameters.Add(sql_numeroanterior)

        Dim sql_c01 As SqlParameter = New SqlParameter("@c01", SqlDbType.Int)
        sql_c01.Value = c01
        sql_Cm.Parameters.Add(sql_c01)

        ' c02 is declared String but bound to a Money parameter, so SqlClient converts the text to
        ' a number when the command runs. The text must parse as a number; a non-numeric or empty
        ' string makes ExecuteNonQuery throw, not this assignment.
        Dim sql_c02 As SqlParameter = New SqlParameter("@c02", SqlDbType.Money)
        sql_c02.Value = c02
        sql_Cm.Parameters.Add(sql_c02)

        Dim sql_c03 As SqlParameter = New SqlParameter("@c03", SqlDbType.Int)
        sql_c03.Value = c03
        sql_Cm.Parameters.Add(sql_c03)

        Dim sql_c04 As SqlParameter = New SqlParameter("@c04", SqlDbType.Int)
        sql_c04.Value = c04
        sql_Cm.Parameters.Add(sql_c04)

        Dim sql_c05 As SqlParameter = New SqlParameter("@c05", SqlDbType.Int)
        sql_c05.Value = c05
        sql_Cm.Parameters.Add(sql_c05)

        Dim sql_c06 As SqlParameter = New SqlParameter("@c06", SqlDbType.Int)
        sql_c06.Value = c06
        sql_Cm.Parameters.Add(sql_c06)

        Dim sql_c07 As SqlParameter = New SqlParameter("@c07", SqlDbType.NVarChar)
        sql_c07.Value = c07
        sql_Cm.Parameters.Add(sql_c07)

        Dim sql_fecha As SqlParameter = New SqlParameter("@fecha", SqlDbType.DateTime)
        sql_fecha.Value = fecha
        sql_Cm.Parameters.Add(sql_fecha)

        ' delegacion, administracion and codadmin are Integers sent as Int, whereas NuevoM300
        ' takes delegacion, administra and codadmini as text. Each procedure's own declared types
        ' decide what it accepts.
        Dim sql_delegacion As SqlParameter = New SqlParameter("@delegacion", SqlDbType.Int)
        sql_delegacion.Value = delegacion
        sql_Cm.Parameters.Add(sql_delegacion)

        Dim sql_administracion As SqlParameter = New SqlParameter("@administracion", SqlDbType.Int)
        sql_administracion.Value = administracion
        sql_Cm.Parameters.Add(sql_administracion)

        Dim sql_codadmin As SqlParameter = New SqlParameter("@codadmin", SqlDbType.Int)
        sql_codadmin.Value = codadmin
        sql_Cm.Parameters.Add(sql_codadmin)

        ' The return value is available only after ExecuteNonQuery has completed, so it is read
        ' inside the Try below, never before execution.
        Dim sql_devuelve As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' Hay que indicar la direccion 
        sql_devuelve.Direction = ParameterDirection.ReturnValue
        sql_Cm.Parameters.Add(sql_devuelve)

        ' As in NuevoM300, the connection is closed in Finally, and CShort raises
        ' OverflowException for any return value outside -32768 to 32767.
        Try
            'Ejecutamos el procedimiento almacenado
            sql_Cm.ExecuteNonQuery()

            'Devolvemos el valor retornado
            NuevoM347 = CShort(sql_Cm.Parameters("@RETURN_VALUE").Value)
        Finally
            'Cerramos la conexion
            sql_Cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Sends one record to dbo.gestion_NuevoM3472 carrying Ejercicio, nli, clavecodigo, two NIFs,
    ''' importe, the seguro and arrendamiento flags, a second representative NIF, a name,
    ''' refcatastral and an address. The function neither calls NuevoM347 nor checks for a matching
    ''' record; any link between the two lies with the procedure and the caller.
    ''' </summary>
    Public Function NuevoM347L(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal nli As Integer, _
                              ByVal clavecodigo As String, ByVal nif As String, ByVal nifrepresentante As String, _
                              ByVal importe As Double, ByVal seguro As Boolean, ByVal arrendamiento As Boolean, _
                              ByVal nifrepre As String, ByVal nombre As String, ByVal refcatastral As String, _
                              ByVal codcp As String, ByVal municipio As String, ByVal calle As String, _
                              ByVal numero As String, ByVal escalera As String, ByVal piso As String, _
                              ByVal puerta As String) As Integer

        'Llama al procedimiento que da de alta una linea de un modelo de M347

        'Definimos la conexion a la base de datos
        Dim sql_Cn As New SqlConnection(CadenaConexion)

        'Intentamos abrir la conexion
        Try
            If sql_Cn.State <> ConnectionState.Open Then sql_Cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            ' As elsewhere, the SqlException is rethrown after the dialog, so the caller cannot
            ' continue as if the procedure had run.
            Throw
        End Try

        Dim sql_Cm As New SqlCommand

        'Creamos un objeto comand con la conexion anterior
        sql_Cm.Connection = sql_Cn
        'El procedimiento almacendo que vamos a utilizar
        sql_Cm.CommandText = "dbo.gestion_NuevoM3472"
        sql_Cm.CommandType = CommandType.StoredProcedure

        Dim sql_Ejercicio As SqlParameter = New SqlParameter("@Ejercicio", SqlDbType.Int)
        sql_Ejercicio.Value = Ejercicio
        sql_Cm.Parameters.Add(sql_Ejercicio)

        Dim sql_nli As SqlParameter = New SqlParameter("@nli", SqlDbType.Int)
        sql_nli.Value = nli
        sql_Cm.Parameters.Add(sql_nli)

        Dim sql_clavecodigo As SqlParameter = New SqlParameter("@clavecodigo", SqlDbType.NVarChar)
        sql_clavecodigo.Value = clavecodigo
        sql_Cm.Parameters.Add(sql_clavecodigo)

        Dim sql_nif As SqlParameter = New SqlParameter("@nif", SqlDbType.NVarChar)
        sql_nif.Value = nif
        sql_Cm.Parameters.Add(sql_nif)

        Dim sql_nifrepresentante As SqlParameter = New SqlParameter("@nifrepresentante", SqlDbType.NVarChar)
        sql_nifrepresentante.Value = nifrepresentante
        sql_Cm.Parameters.Add(sql_nifrepresentante)

        ' importe is the only amount here. It goes out as Money rounded to four decimals, so
        ' 99.99999 becomes 100.0000.
        Dim sql_importe As SqlParameter = New SqlParameter("@importe", SqlDbType.Money)
        sql_importe.Value = importe
        sql_Cm.Parameters.Add(sql_importe)

        Dim sql_seguro As SqlParameter = New SqlParameter("@seguro", SqlDbType.Bit)
        sql_seguro.Value = seguro
        sql_Cm.Parameters.Add(sql_seguro)

        Dim sql_arrendamiento As SqlParameter = New SqlParameter("@arrendamiento", SqlDbType.Bit)
        sql_arrendamiento.Value = arrendamiento
        sql_Cm.Parameters.Add(sql_arrendamiento)

        ' nifrepresentante and nifrepre are separate arguments bound to separate parameters;
        ' neither is copied into the other, so each must be supplied on its own.
        Dim sql_nifrepre As SqlParameter = New SqlParameter("@nifrepre", SqlDbType.NVarChar)
        sql_nifrepre.Value = nifrepre
        sql_Cm.Parameters.Add(sql_nifrepre)

        Dim sql_nombre As SqlParameter = New SqlParameter("@nombre", SqlDbType.NVarChar)
        sql_nombre.Value = nombre
        sql_Cm.Parameters.Add(sql_nombre)

        Dim sql_refcatastral As SqlParameter = New SqlParameter("@refcatastral", SqlDbType.NVarChar)
        sql_refcatastral.Value = refcatastral
        sql_Cm.Parameters.Add(sql_refcatastral)

        Dim sql_codcp As SqlParameter = New SqlParameter("@codcp", SqlDbType.NVarChar)
        sql_codcp.Value = codcp
        sql_Cm.Parameters.Add(sql_codcp)

        Dim sql_municipio As SqlParameter = New SqlParameter("@municipio", SqlDbType.NVarChar)
        sql_municipio.Value = municipio
        sql_Cm.Parameters.Add(sql_municipio)

        Dim sql_calle As SqlParameter = New SqlParameter("@calle", SqlDbType.NVarChar)
        sql_calle.Value = calle
        sql_Cm.Parameters.Add(sql_calle)

        ' This procedure receives the street number as "@numero", while NuevoM300 sends its numero
        ' as "@numerovia"; each name follows its own procedure.
        Dim sql_numero As SqlParameter = New SqlParameter("@numero", SqlDbType.NVarChar)
        sql_numero.Value = numero
        sql_Cm.Parameters.Add(sql_numero)

        Dim sql_escalera As SqlParameter = New SqlParameter("@escalera", SqlDbType.NVarChar)
        sql_escalera.Value = escalera
        sql_Cm.Parameters.Add(sql_escalera)

        Dim sql_piso As SqlParameter = New SqlParameter("@piso", SqlDbType.NVarChar)
        sql_piso.Value = piso
        sql_Cm.Parameters.Add(sql_piso)

        Dim sql_puerta As SqlParameter = New SqlParameter("@puerta", SqlDbType.NVarChar)
        sql_puerta.Value = puerta
        sql_Cm.Parameters.Add(sql_puerta)

        Dim sql_devuelve As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' Hay que indicar la direccion 
        sql_devuelve.Direction = ParameterDirection.ReturnValue
        sql_Cm.Parameters.Add(sql_devuelve)

        ' Finally closes the connection on both success and failure, and the CShort range limit
        ' applies to this return value as well.
        Try
            'Ejecutamos el procedimiento almacenado
            sql_Cm.ExecuteNonQuery()

            'Devolvemos el valor retornado
            NuevoM347L = CShort(sql_Cm.Parameters("@RETURN_VALUE").Value)
        Finally
            'Cerramos la conexion
            sql_Cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Creates a concept through dbo.conta_NuevoConcepto with a single text parameter. Descripcion
    ''' is Optional, so a call without it sends an empty string, which is a real value and not SQL
    ''' NULL. Passing Nothing explicitly leaves the parameter unsent instead.
    ''' </summary>
    Public Function NuevoConcepto(ByVal CadenaConexion As String, Optional ByVal Descripcion As String = "") As Integer
        'Llama al procedimiento que crea un nuevo concepto

        'Definimos la conexion a la base de datos
        Dim sql_Cn As New SqlConnection(CadenaConexion)

        'Intentamos abrir la conexion
        Try
            If sql_Cn.State <> ConnectionState.Open Then sql_Cn.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            ' An open failure shows the dialog and rethrows here too, so no id is returned.
            Throw
        End Try

        Dim sql_Cm As New SqlCommand

        'Creamos un objeto comand con la conexion anterior
        sql_Cm.Connection = sql_Cn
        'El procedimiento almacendo que vamos a utilizar
        sql_Cm.CommandText = "dbo.conta_NuevoConcepto"
        sql_Cm.CommandType = CommandType.StoredProcedure

        ' The description is bound as NVarChar with no Size, so its length is taken from the
        ' string itself, and an empty string goes out with length zero.
        Dim sql_Descripcion As SqlParameter = New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        sql_Descripcion.Value = Descripcion
        sql_Cm.Parameters.Add(sql_Descripcion)

        ' As in the other routines, the RETURN value is read after execution. It is the new
        ' concept's id, so CInt keeps it whole.
        Dim sql_devuelve As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' Hay que indicar la direccion 
        sql_devuelve.Direction = ParameterDirection.ReturnValue
        sql_Cm.Parameters.Add(sql_devuelve)

        ' Because CInt is used here, an id of 70000 comes back as 70000. The three form functions
        ' above pass their value through CShort, which would raise OverflowException for the same
        ' value.
        Try
            'Ejecutamos el procedimiento almacenado
            sql_Cm.ExecuteNonQuery()

            'Devolvemos el valor retornado
            NuevoConcepto = CInt(sql_Cm.Parameters("@RETURN_VALUE").Value)
        Finally
            'Cerramos la conexion
            sql_Cn.Close()
        End Try

    End Function

End Class
End Namespace
