' Wraps five SQL Server stored procedures, one per public function, in the partial class Modifica.
' Every function follows the same path: it builds a fresh SqlConnection from the supplied
' connection string and opens it. It then fills a StoredProcedure command with typed parameters
' taken from its arguments, runs it with ExecuteNonQuery, and returns the procedure's RETURN
' status as an Integer. Nothing is shared between calls, so they need no particular order, and
' each call owns and closes its own connection. An SqlException while opening is shown in a
' message box and rethrown; errors raised during execution propagate without a message box.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Namespace Datos
Partial Public Class Modifica
    ''' <summary>
    ''' Sends one set of per-article values for a document keyed by year, centre, series and number
    ''' to dbo.gestion_ActualizaInventarioAlmacen2 and returns its status code. The per-article
    ''' values are the article code, description, current stock, counted inventory, the aplicar
    ''' flag, almacen and nli. Arguments pass through unchanged with no validation here, so any
    ''' range or consistency rule is left to the procedure.
    ''' </summary>
    Public Function ActualizaInventarioAlmacen2(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal articulo As String, ByVal descripcion As String, ByVal Sactual As Double, ByVal inventario As Double, ByVal aplicar As Boolean, ByVal almacen As Integer, ByVal nli As Integer) As Integer
        ' A new connection is created on every call; with a malformed connection string the
        ' constructor throws here, outside the Try, so no message box appears for that case.
        Dim ConexionSQL As New SqlConnection(CadenaConexion)
        Try
            ' A freshly constructed connection starts closed, so this test passes and Open always
            ' runs here.
            If ConexionSQL.State <> ConnectionState.Open Then
                ConexionSQL.Open()
            End If
        Catch errExc As SqlException
            ' Only SqlException is caught: the user sees its message, and the bare Throw rethrows
            ' the same exception with its original stack so the caller still learns of the
            ' failure. Other exception types from Open skip the message box.
            MessageBox.Show(errExc.Message)
            Throw
        End Try
        ' The command runs on the connection just opened; ExecuteNonQuery further down needs it
        ' open, which is why the Open block has to come first.
        Dim ComandoSQL As New SqlCommand()
        ComandoSQL.Connection = ConexionSQL
        ' With CommandType.StoredProcedure, SqlClient binds parameters by name, so the order of
        ' the Add calls below does not matter but each name must match the procedure's declared
        ' parameter exactly as spelled.
        ComandoSQL.CommandText = "dbo.gestion_ActualizaInventarioAlmacen2"
        ComandoSQL.CommandType = CommandType.StoredProcedure
        Dim parmEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        parmEjercicio.Value = Ejercicio
        ComandoSQL.Parameters.Add(parmEjercicio)
        Dim parmcentro As New SqlParameter("@centro", SqlDbType.Int)
        parmcentro.Value = Centro
        ComandoSQL.Parameters.Add(parmcentro)
        ' Char with no explicit Size: SqlClient takes the size from the length of the string at
        ' execution time.
        Dim parmSerie As New SqlParameter("@Serie", SqlDbType.Char)
        parmSerie.Value = Serie
        ComandoSQL.Parameters.Add(parmSerie)
        ' The Integer argument is sent as SQL decimal; every Int32 value fits exactly, so 1234
        ' arrives as 1234.
        Dim parmNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        parmNumero.Value = Numero
        ComandoSQL.Parameters.Add(parmNumero)
        ' A Nothing string leaves Value null, and SqlClient then does not send the parameter at
        ' all, so the procedure falls back to its default or fails for a missing parameter.
        Dim parmCodigo As New SqlParameter("@idarticulo", SqlDbType.NVarChar)
        parmCodigo.Value = articulo
        ComandoSQL.Parameters.Add(parmCodigo)
        Dim parmDescripcion As New SqlParameter("@descripcion", SqlDbType.NVarChar)
        parmDescripcion.Value = descripcion
        ComandoSQL.Parameters.Add(parmDescripcion)
        ' The procedure parameter is spelled @sotckactual, and name binding only succeeds while
        ' this spelling matches the procedure's.
        Dim parmsactual As New SqlParameter("@sotckactual", SqlDbType.Float)
        parmsactual.Value = Sactual
        ComandoSQL.Parameters.Add(parmsactual)
        Dim parmInventario As New SqlParameter("@inventario", SqlDbType.Float)
        parmInventario.Value = inventario
        ComandoSQL.Parameters.Add(parmInventario)
        ' The Boolean maps to bit: True is sent as 1, False as 0.
        Dim parmaplicar As New SqlParameter("@aplicar", SqlDbType.Bit)
        parmaplicar.Value = aplicar
        ComandoSQL.Parameters.Add(parmaplicar)
        Dim parmalmacen As New SqlParameter("@idalmacen", SqlDbType.Int)
        parmalmacen.Value = almacen
        ComandoSQL.Parameters.Add(parmalmacen)
        Dim parmnli As New SqlParameter("@nli", SqlDbType.Int)
        parmnli.Value = nli
        ComandoSQL.Parameters.Add(parmnli)
        ' A ReturnValue parameter receives the integer from the procedure's RETURN statement; its
        ' name is only a local key for reading it back after execution and is not matched against
        ' the procedure.
        Dim parmRetorno As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parmRetorno.Direction = ParameterDirection.ReturnValue
        ComandoSQL.Parameters.Add(parmRetorno)
        Try
            ' If the procedure raises an error, ExecuteNonQuery throws, the result is never
            ' assigned, and Finally still closes the connection before the exception leaves the
            ' method. On success the status is converted to Short and widened to the Integer
            ' result, so it must lie between -32768 and 32767: a RETURN of 1 yields 1, while 40000
            ' raises OverflowException.
            ComandoSQL.ExecuteNonQuery()
            'Obtener el retorno
            ActualizaInventarioAlmacen2 = CType(ComandoSQL.Parameters("@RETURN_VALUE").Value, Short)
        Finally
            'Cerrar la conexión
            ConexionSQL.Close()
        End Try
    End Function
    ''' <summary>
    ''' Sends a date, an observations text and an almacen for a document to
    ''' dbo.gestion_ActualizaInventarioAlmacenC and returns its status. It takes the same four key
    ''' arguments (year, centre, series, number) as ActualizaInventarioAlmacen2 but none of the
    ''' per-article values.
    ''' </summary>
    Public Function ActualizaInventarioAlmacen1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Fecha As DateTime, ByVal Observaciones As String, ByVal Almacen As Integer) As Integer
        ' Same connection handling as in ActualizaInventarioAlmacen2: one new connection per call,
        ' opened here and closed in the Finally below.
        Dim ConexionSQL As New SqlConnection(CadenaConexion)
        Try
            If ConexionSQL.State <> ConnectionState.Open Then
                ConexionSQL.Open()
            End If
        Catch errExc As SqlException
            MessageBox.Show(errExc.Message)
            Throw
        End Try
        Dim ComandoSQL As New SqlCommand()
        ComandoSQL.Connection = ConexionSQL
        ComandoSQL.CommandText = "dbo.gestion_ActualizaInventarioAlmacenC"
        ComandoSQL.CommandType = CommandType.StoredProcedure
        Dim parmEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        parmEjercicio.Value = Ejercicio
        ComandoSQL.Parameters.Add(parmEjercicio)
        ' The centre goes to @Idcentro and the almacen later to @almacen, whereas
        ' ActualizaInventarioAlmacen2 uses @centro and @idalmacen. Each name follows its own
        ' procedure's signature, so parameter blocks cannot be copied between methods unchanged.
        Dim parmcentro As New SqlParameter("@Idcentro", SqlDbType.Int)
        parmcentro.Value = Centro
        ComandoSQL.Parameters.Add(parmcentro)
        Dim parmSerie As New SqlParameter("@Serie", SqlDbType.Char)
        parmSerie.Value = Serie
        ComandoSQL.Parameters.Add(parmSerie)
        Dim parmNumero As New SqlParameter("@numero", SqlDbType.Decimal)
        parmNumero.Value = Numero
        ComandoSQL.Parameters.Add(parmNumero)
        ' A Date outside the SQL datetime range, such as an unset Date (Date.MinValue), makes
        ' execution fail with an exception instead of being stored.
        Dim parmFecha As New SqlParameter("@Fecha", SqlDbType.DateTime)
        parmFecha.Value = Fecha
        ComandoSQL.Parameters.Add(parmFecha)
        Dim parmObservaciones As New SqlParameter("@Observaciones", SqlDbType.NVarChar)
        parmObservaciones.Value = Observaciones
        ComandoSQL.Parameters.Add(parmObservaciones)
        Dim parmalmacen As New SqlParameter("@almacen", SqlDbType.Int)
        parmalmacen.Value = Almacen
        ComandoSQL.Parameters.Add(parmalmacen)

        ' The RETURN status is read back exactly as in ActualizaInventarioAlmacen2, through a
        ' conversion to Short with no DBNull check.
        Dim parmRetorno As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parmRetorno.Direction = ParameterDirection.ReturnValue
        ComandoSQL.Parameters.Add(parmRetorno)
        Try
            ' Errors from the procedure reach the caller after Finally closes the connection; no
            ' message box is shown for them.
            ComandoSQL.ExecuteNonQuery()
            'Obtener el retorno
            ActualizaInventarioAlmacen1 = CType(ComandoSQL.Parameters("@RETURN_VALUE").Value, Short)
        Finally
            'Cerrar la conexión
            ConexionSQL.Close()
        End Try
    End Function
    ''' <summary>
    ''' Sends an article code, centre, almacen, minimum and maximum quantities, a localizacion text
    ''' and a current quantity to dbo.gestion_ActualizaStockActual. It returns the procedure's
    ''' status, or 0 when that status comes back as DBNull. Unlike the inventory methods it takes no
    ''' year or document key.
    ''' </summary>
    Public Function ActualizaStockActual(ByVal CadenaConexion As String, ByVal Articulo As String, ByVal centro As Integer, ByVal almacen As Integer, ByVal Minimo As Double, ByVal Maximo As Double, ByVal localizacion As String, ByVal Actual As Double) As Integer
        Dim ConexionSQL As New SqlConnection(CadenaConexion)
        Try
            If ConexionSQL.State <> ConnectionState.Open Then
                ConexionSQL.Open()
            End If
        Catch errExc As SqlException
            MessageBox.Show(errExc.Message)
            Throw
        End Try
        Dim ComandoSQL As New SqlCommand()
        ComandoSQL.Connection = ConexionSQL
        ComandoSQL.CommandText = "dbo.gestion_ActualizaStockActual"
        ComandoSQL.CommandType = CommandType.StoredProcedure
        ' The article code is sent under @idcodigo, not @idarticulo as in
        ' ActualizaInventarioAlmacen2.
        Dim parmArticulo As New SqlParameter("@idcodigo", SqlDbType.NVarChar)
        parmArticulo.Value = Articulo
        ComandoSQL.Parameters.Add(parmArticulo)
        Dim parmcentro As New SqlParameter("@centro", SqlDbType.Int)
        parmcentro.Value = centro
        ComandoSQL.Parameters.Add(parmcentro)
        Dim parmalmacen As New SqlParameter("@almacen", SqlDbType.Int)
        parmalmacen.Value = almacen
        ComandoSQL.Parameters.Add(parmalmacen)

        ' Maximum is added before minimum, which is harmless under name binding. The argument
        ' list, however, has Minimo before Maximo, and because both are Double, a caller that
        ' swaps them still compiles and sends the limits reversed.
        Dim parmMaximo As New SqlParameter("@cantidadmaxima", SqlDbType.Float)
        parmMaximo.Value = Maximo
        ComandoSQL.Parameters.Add(parmMaximo)
        Dim parmMinimo As New SqlParameter("@cantidadminima", SqlDbType.Float)
        parmMinimo.Value = Minimo
        ComandoSQL.Parameters.Add(parmMinimo)

        Dim parmLocalizacion As New SqlParameter("@Localizacion", SqlDbType.NVarChar)
        parmLocalizacion.Value = localizacion
        ComandoSQL.Parameters.Add(parmLocalizacion)

        ' Actual is sent as float, so the Double reaches the procedure without conversion to a
        ' fixed number of decimals.
        Dim parmactual As New SqlParameter("@actual", SqlDbType.Float)
        parmactual.Value = Actual
        ComandoSQL.Parameters.Add(parmactual)

        Dim parmRetorno As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parmRetorno.Direction = ParameterDirection.ReturnValue
        ComandoSQL.Parameters.Add(parmRetorno)
        Try
            ' Errors raised by the procedure throw here, and the Finally below still closes the
            ' connection before the exception propagates.
            ComandoSQL.ExecuteNonQuery()
            'Obtener el retorno
            ActualizaStockActual = 0
            ' The result starts at 0 and is replaced only when the RETURN value is not DBNull, so
            ' a DBNull value yields 0 rather than reaching CType, which throws
            ' InvalidCastException on DBNull. Non-null values follow the same Short range rule as
            ' the other methods.
            If Not IsDBNull(ComandoSQL.Parameters("@RETURN_VALUE").Value) Then
                ActualizaStockActual = CType(ComandoSQL.Parameters("@RETURN_VALUE").Value, Short)
            End If
        Finally
            'Cerrar la conexión
            ConexionSQL.Close()
        End Try
    End Function
    ''' <summary>
    ''' Forwards year, periodo, identity and address strings, seven bi/tipo/cuota triples, casilla21
    ''' to casilla50, and payment, account and administration fields to dbo.conta_ActualizaM300.
    ''' That is 82 input parameters in all, and the method returns the procedure's status. Values
    ''' pass one to one with no arithmetic or checks here, so every total or consistency rule is the
    ''' procedure's concern. Because the amounts are positional Doubles, a call that shifts one
    ''' argument still compiles and sends every later amount to the wrong parameter.
    ''' </summary>
    Public Function ActualizaM300(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal periodo As Integer, ByVal nif As String, ByVal apellidos As String, ByVal nombre As String, ByVal calle As String, ByVal direccion As String, ByVal numero As String, ByVal escalera As String, ByVal piso As String, ByVal puerta As String, ByVal telefono As String, ByVal cp As String, ByVal municipio As String, ByVal provincia As String, ByVal bi0 As Double, ByVal tipo0 As Double, ByVal cuota0 As Double, ByVal bi1 As Double, ByVal tipo1 As Double, ByVal cuota1 As Double, ByVal bi2 As Double, ByVal tipo2 As Double, ByVal cuota2 As Double, ByVal bi3 As Double, ByVal tipo3 As Double, ByVal cuota3 As Double, ByVal bi4 As Double, ByVal tipo4 As Double, ByVal cuota4 As Double, ByVal bi5 As Double, ByVal tipo5 As Double, ByVal cuota5 As Double, ByVal bi6 As Double, ByVal tipo6 As Double, ByVal cuota6 As Double, ByVal casilla21 As Double, ByVal casilla22 As Double, ByVal casilla23 As Double, ByVal casilla24 As Double, ByVal casilla25 As Double, ByVal casilla26 As Double, ByVal casilla27 As Double, ByVal casilla28 As Double, ByVal casilla29 As Double, ByVal casilla30 As Double, ByVal casilla31 As Double, ByVal casilla32 As Double, ByVal casilla33 As Double, ByVal casilla34 As Double, ByVal casilla35 As Double, ByVal casilla36 As Double, ByVal casilla37 As Double, ByVal casilla38 As Double, ByVal casilla39 As Double, ByVal casilla40 As Double, ByVal casilla41 As Double, ByVal casilla42 As Double, ByVal casilla43 As Double, ByVal casilla44 As Double, ByVal casilla45 As Double, ByVal casilla46 As Double, ByVal casilla47 As Double, ByVal casilla48 As Double, ByVal casilla49 As Double, ByVal casilla50 As Double, ByVal estado As Integer, ByVal codelectronico As String, ByVal importedevolucion As Double, ByVal cccdevolucion As String, ByVal fpago As Integer, ByVal encuenta As String, ByVal importeingreso As Double, ByVal cccingreso As String, ByVal fecha As Date, ByVal cuota18 As Double, ByVal importecompensar As Double, ByVal delegacion As String, ByVal administra As String, ByVal codadmini As String, ByVal complementaria As Boolean, ByVal justificante As String) As Integer
        Dim ConexionSQL As New SqlConnection(CadenaConexion)
        Try
            If ConexionSQL.State <> ConnectionState.Open Then
                ConexionSQL.Open()
            End If
        Catch errExc As SqlException
            MessageBox.Show(errExc.Message)
            Throw
        End Try
        Dim ComandoSQL As New SqlCommand()
        ComandoSQL.Connection = ConexionSQL
        ComandoSQL.CommandText = "dbo.conta_ActualizaM300"
        ComandoSQL.CommandType = CommandType.StoredProcedure
        Dim parmEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        parmEjercicio.Value = Ejercicio
        ComandoSQL.Parameters.Add(parmEjercicio)
        Dim parmperiodo As New SqlParameter("@periodo", SqlDbType.Int)
        parmperiodo.Value = periodo
        ComandoSQL.Parameters.Add(parmperiodo)
        Dim parmnif As New SqlParameter("@nif", SqlDbType.NVarChar)
        parmnif.Value = nif
        ComandoSQL.Parameters.Add(parmnif)
        Dim parmapellidos As New SqlParameter("@apellidos", SqlDbType.NVarChar)
        parmapellidos.Value = apellidos
        ComandoSQL.Parameters.Add(parmapellidos)
        Dim parmnombre As New SqlParameter("@nombre", SqlDbType.NVarChar)
        parmnombre.Value = nombre
        ComandoSQL.Parameters.Add(parmnombre)
        Dim parmcalle As New SqlParameter("@calle", SqlDbType.NVarChar)
        parmcalle.Value = calle
        ComandoSQL.Parameters.Add(parmcalle)
        Dim parmdireccion As New SqlParameter("@direccion", SqlDbType.NVarChar)
        parmdireccion.Value = direccion
        ComandoSQL.Parameters.Add(parmdireccion)
        ' The string numero is sent as @numerovia; it is a text value, separate from the Integer
        ' Numero that keys documents in the inventory methods.
        Dim parmnumero As New SqlParameter("@numerovia", SqlDbType.NVarChar)
        parmnumero.Value = numero
        ComandoSQL.Parameters.Add(parmnumero)
        Dim parmescalera As New SqlParameter("@escalera", SqlDbType.NVarChar)
        parmescalera.Value = escalera
        ComandoSQL.Parameters.Add(parmescalera)
        Dim parmpiso As New SqlParameter("@piso", SqlDbType.NVarChar)
        parmpiso.Value = piso
        ComandoSQL.Parameters.Add(parmpiso)
        Dim parmpuerta As New SqlParameter("@puerta", SqlDbType.NVarChar)
        parmpuerta.Value = puerta
        ComandoSQL.Parameters.Add(parmpuerta)
        Dim parmtelefono As New SqlParameter("@telefono", SqlDbType.NVarChar)
        parmtelefono.Value = telefono
        ComandoSQL.Parameters.Add(parmtelefono)
        Dim parmcp As New SqlParameter("@cp", SqlDbType.NVarChar)
        parmcp.Value = cp
        ComandoSQL.Parameters.Add(parmcp)
        Dim parmcodmunicipio As New SqlParameter("@municipio", SqlDbType.NVarChar)
        parmcodmunicipio.Value = municipio
        ComandoSQL.Parameters.Add(parmcodmunicipio)
        Dim parmcodprovincia As New SqlParameter("@provincia", SqlDbType.NVarChar)
        parmcodprovincia.Value = provincia
        ComandoSQL.Parameters.Add(parmcodprovincia)

        ' Amounts use money, which holds four decimal places, so any finer fraction of the Double
        ' is not kept, and a value beyond money's range makes execution fail. Rates such as tipo0
        ' use float instead.
        Dim parmbi0 As New SqlParameter("@bi0", SqlDbType.Money)
        parmbi0.Value = bi0
        ComandoSQL.Parameters.Add(parmbi0)
        Dim parmtipo0 As New SqlParameter("@tipo0", SqlDbType.Float)
        parmtipo0.Value = tipo0
        ComandoSQL.Parameters.Add(parmtipo0)
        Dim parmcuota0 As New SqlParameter("@cuota0", SqlDbType.Money)
        parmcuota0.Value = cuota0
        ComandoSQL.Parameters.Add(parmcuota0)

        ' Triples 1 to 6 repeat the pattern of triple 0: bi and cuota as money, tipo as float,
        ' each sent under the name carrying its own index.
        Dim parmbi1 As New SqlParameter("@bi1", SqlDbType.Money)
        parmbi1.Value = bi1
        ComandoSQL.Parameters.Add(parmbi1)
        Dim parmtipo1 As New SqlParameter("@tipo1", SqlDbType.Float)
        parmtipo1.Value = tipo1
        ComandoSQL.Parameters.Add(parmtipo1)
        Dim parmcuota1 As New SqlParameter("@cuota1", SqlDbType.Money)
        parmcuota1.Value = cuota1
        ComandoSQL.Parameters.Add(parmcuota1)

        Dim parmbi2 As New SqlParameter("@bi2", SqlDbType.Money)
        parmbi2.Value = bi2
        ComandoSQL.Parameters.Add(parmbi2)
        Dim parmtipo2 As New SqlParameter("@tipo2", SqlDbType.Float)
        parmtipo2.Value = tipo2
        ComandoSQL.Parameters.Add(parmtipo2)
        Dim parmcuota2 As New SqlParameter("@cuota2", SqlDbType.Money)
        parmcuota2.Value = cuota2
        ComandoSQL.Parameters.Add(parmcuota2)

        Dim parmbi3 As New SqlParameter("@bi3", SqlDbType.Money)
        parmbi3.Value = bi3
        ComandoSQL.Parameters.Add(parmbi3)
        Dim parmtipo3 As New SqlParameter("@tipo3", SqlDbType.Float)
        parmtipo3.Value = tipo3
        ComandoSQL.Parameters.Add(parmtipo3)
        Dim parmcuota3 As New SqlParameter("@cuota3", SqlDbType.Money)
        parmcuota3.Value = cuota3
        ComandoSQL.Parameters.Add(parmcuota3)

        Dim parmbi4 As New SqlParameter("@bi4", SqlDbType.Money)
        parmbi4.Value = bi4
        ComandoSQL.Parameters.Add(parmbi4)
        Dim parmtipo4 As New SqlParameter("@tipo4", SqlDbType.Float)
        parmtipo4.Value = tipo4
        ComandoSQL.Parameters.Add(parmtipo4)
        Dim parmcuota4 As New SqlParameter("@cuota4", SqlDbType.Money)
        parmcuota4.Value = cuota4
        ComandoSQL.Parameters.Add(parmcuota4)

        Dim parmbi5 As New SqlParameter("@bi5", SqlDbType.Money)
        parmbi5.Value = bi5
        ComandoSQL.Parameters.Add(parmbi5)
        Dim parmtipo5 As New SqlParameter("@tipo5", SqlDbType.Float)
        parmtipo5.Value = tipo5
        ComandoSQL.Parameters.Add(parmtipo5)
        Dim parmcuota5 As New SqlParameter("@cuota5", SqlDbType.Money)
        parmcuota5.Value = cuota5
        ComandoSQL.Parameters.Add(parmcuota5)

        Dim parmbi6 As New SqlParameter("@bi6", SqlDbType.Money)
        parmbi6.Value = bi6
        ComandoSQL.Parameters.Add(parmbi6)
        Dim parmtipo6 As New SqlParameter("@tipo6", SqlDbType.Float)
        parmtipo6.Value = tipo6
        ComandoSQL.Parameters.Add(parmtipo6)
        Dim parmcuota6 As New SqlParameter("@cuota6", SqlDbType.Money)
        parmcuota6.Value = cuota6
        ComandoSQL.Parameters.Add(parmcuota6)

        ' casilla21 to casilla50 are 30 money parameters whose names carry the argument's number,
        ' so casillaN is always sent as @casillaN.
        Dim parmcasilla21 As New SqlParameter("@casilla21", SqlDbType.Money)
        parmcasilla21.Value = casilla21
        ComandoSQL.Parameters.Add(parmcasilla21)
        Dim parmcasilla22 As New SqlParameter("@casilla22", SqlDbType.Money)
        parmcasilla22.Value = casilla22
        ComandoSQL.Parameters.Add(parmcasilla22)
        Dim parmcasilla23 As New SqlParameter("@casilla23", SqlDbType.Money)
        parmcasilla23.Value = casilla23
        ComandoSQL.Parameters.Add(parmcasilla23)
        Dim parmcasilla24 As New SqlParameter("@casilla24", SqlDbType.Money)
        parmcasilla24.Value = casilla24
        ComandoSQL.Parameters.Add(parmcasilla24)
        Dim parmcasilla25 As New SqlParameter("@casilla25", SqlDbType.Money)
        parmcasilla25.Value = casilla25
        ComandoSQL.Parameters.Add(parmcasilla25)
        Dim parmcasilla26 As New SqlParameter("@casilla26", SqlDbType.Money)
        parmcasilla26.Value = casilla26
        ComandoSQL.Parameters.Add(parmcasilla26)
        Dim parmcasilla27 As New SqlParameter("@casilla27", SqlDbType.Money)
        parmcasilla27.Value = casilla27
        ComandoSQL.Parameters.Add(parmcasilla27)
        Dim parmcasilla28 As New SqlParameter("@casilla28", SqlDbType.Money)
        parmcasilla28.Value = casilla28
        ComandoSQL.Parameters.Add(parmcasilla28)
        Dim parmcasilla29 As New SqlParameter("@casilla29", SqlDbType.Money)
        parmcasilla29.Value = casilla29
        ComandoSQL.Parameters.Add(parmcasilla29)
        Dim parmcasilla30 As New SqlParameter("@casilla30", SqlDbType.Money)
        parmcasilla30.Value = casilla30
        ComandoSQL.Parameters.Add(parmcasilla30)
        Dim parmcasilla31 As New SqlParameter("@casilla31", SqlDbType.Money)
        parmcasilla31.Value = casilla31
        ComandoSQL.Parameters.Add(parmcasilla31)
        Dim parmcasilla32 As New SqlParameter("@casilla32", SqlDbType.Money)
        parmcasilla32.Value = casilla32
        ComandoSQL.Parameters.Add(parmcasilla32)
        Dim parmcasilla33 As New SqlParameter("@casilla33", SqlDbType.Money)
        parmcasilla33.Value = casilla33
        ComandoSQL.Parameters.Add(parmcasilla33)
        Dim parmcasilla34 As New SqlParameter("@casilla34", SqlDbType.Money)
        parmcasilla34.Value = casilla34
        ComandoSQL.Parameters.Add(parmcasilla34)
        Dim parmcasilla35 As New SqlParameter("@casilla35", SqlDbType.Money)
        parmcasilla35.Value = casilla35
        ComandoSQL.Parameters.Add(parmcasilla35)
        Dim parmcasilla36 As New SqlParameter("@casilla36", SqlDbType.Money)
        parmcasilla36.Value = casilla36
        ComandoSQL.Parameters.Add(parmcasilla36)
        Dim parmcasilla37 As New SqlParameter("@casilla37", SqlDbType.Money)
        parmcasilla37.Value = casilla37
        ComandoSQL.Parameters.Add(parmcasilla37)
        Dim parmcasilla38 As New SqlParameter("@casilla38", SqlDbType.Money)
        parmcasilla38.Value = casilla38
        ComandoSQL.Parameters.Add(parmcasilla38)
        Dim parmcasilla39 As New SqlParameter("@casilla39", SqlDbType.Money)
        parmcasilla39.Value = casilla39
        ComandoSQL.Parameters.Add(parmcasilla39)
        Dim parmcasilla40 As New SqlParameter("@casilla40", SqlDbType.Money)
        parmcasilla40.Value = casilla40
        ComandoSQL.Parameters.Add(parmcasilla40)
        Dim parmcasilla41 As New SqlParameter("@casilla41", SqlDbType.Money)
        parmcasilla41.Value = casilla41
        ComandoSQL.Parameters.Add(parmcasilla41)
        Dim parmcasilla42 As New SqlParameter("@casilla42", SqlDbType.Money)
        parmcasilla42.Value = casilla42
        ComandoSQL.Parameters.Add(parmcasilla42)
        Dim parmcasilla43 As New SqlParameter("@casilla43", SqlDbType.Money)
        parmcasilla43.Value = casilla43
        ComandoSQL.Parameters.Add(parmcasilla43)
        Dim parmcasilla44 As New SqlParameter("@casilla44", SqlDbType.Money)
        parmcasilla44.Value = casilla44
        ComandoSQL.Parameters.Add(parmcasilla44)
        Dim parmcasilla45 As New SqlParameter("@casilla45", SqlDbType.Money)
        parmcasilla45.Value = casilla45
        ComandoSQL.Parameters.Add(parmcasilla45)
        Dim parmcasilla46 As New SqlParameter("@casilla46", SqlDbType.Money)
        parmcasilla46.Value = casilla46
        ComandoSQL.Parameters.Add(parmcasilla46)
        Dim parmcasilla47 As New SqlParameter("@casilla47", SqlDbType.Money)
        parmcasilla47.Value = casilla47
        ComandoSQL.Parameters.Add(parmcasilla47)
        Dim parmcasilla48 As New SqlParameter("@casilla48", SqlDbType.Money)
        parmcasilla48.Value = casilla48
        ComandoSQL.Parameters.Add(parmcasilla48)
        Dim parmcasilla49 As New SqlParameter("@casilla49", SqlDbType.Money)
        parmcasilla49.Value = casilla49
        ComandoSQL.Parameters.Add(parmcasilla49)
        Dim parmcasilla50 As New SqlParameter("@casilla50", SqlDbType.Money)
        parmcasilla50.Value = casilla50
        ComandoSQL.Parameters.Add(parmcasilla50)
        ' estado is passed unchanged as int; nothing in this method restricts its value.
        Dim parmestado As New SqlParameter("@estado", SqlDbType.Int)
        parmestado.Value = estado
        ComandoSQL.Parameters.Add(parmestado)
        Dim parmcodelectronico As New SqlParameter("@codelectronico", SqlDbType.NVarChar)
        parmcodelectronico.Value = codelectronico
        ComandoSQL.Parameters.Add(parmcodelectronico)
        Dim parmimportedevolucion As New SqlParameter("@importedevolucion", SqlDbType.Money)
        parmimportedevolucion.Value = importedevolucion
        ComandoSQL.Parameters.Add(parmimportedevolucion)
        ' @cccdevolucion is sent as Char with its size taken from the string, while @cccingreso
        ' below uses NVarChar, so the two account fields differ in Unicode handling.
        Dim parmcccdevolucion As New SqlParameter("@cccdevolucion", SqlDbType.Char)
        parmcccdevolucion.Value = cccdevolucion
        ComandoSQL.Parameters.Add(parmcccdevolucion)
        ' fpago, like estado, is an Integer passed through unchanged as int with no range check
        ' here.
        Dim parmfpago As New SqlParameter("@fpago", SqlDbType.Int)
        parmfpago.Value = fpago
        ComandoSQL.Parameters.Add(parmfpago)
        Dim parmencuenta As New SqlParameter("@encuenta", SqlDbType.NVarChar)
        parmencuenta.Value = encuenta
        ComandoSQL.Parameters.Add(parmencuenta)
        Dim parmimporteingreso As New SqlParameter("@importeingreso", SqlDbType.Money)
        parmimporteingreso.Value = importeingreso
        ComandoSQL.Parameters.Add(parmimporteingreso)
        Dim parmcccingreso As New SqlParameter("@cccingreso", SqlDbType.NVarChar)
        parmcccingreso.Value = cccingreso
        ComandoSQL.Parameters.Add(parmcccingreso)
        ' As in ActualizaInventarioAlmacen1, an unset Date falls below the SQL datetime range and
        ' makes execution fail.
        Dim parmfecha As New SqlParameter("@fecha", SqlDbType.DateTime)
        parmfecha.Value = fecha
        ComandoSQL.Parameters.Add(parmfecha)
        Dim parmcuota18 As New SqlParameter("@cuota18", SqlDbType.Money)
        parmcuota18.Value = cuota18
        ComandoSQL.Parameters.Add(parmcuota18)
        Dim parmimportecompensar As New SqlParameter("@importecompensar", SqlDbType.Money)
        parmimportecompensar.Value = importecompensar
        ComandoSQL.Parameters.Add(parmimportecompensar)
        Dim parmdelegacion As New SqlParameter("@delegacion", SqlDbType.NVarChar)
        parmdelegacion.Value = delegacion
        ComandoSQL.Parameters.Add(parmdelegacion)
        Dim parmadministra As New SqlParameter("@administra", SqlDbType.NVarChar)
        parmadministra.Value = administra
        ComandoSQL.Parameters.Add(parmadministra)
        Dim parmcodadmini As New SqlParameter("@codadmini", SqlDbType.NVarChar)
        parmcodadmini.Value = codadmini
        ComandoSQL.Parameters.Add(parmcodadmini)
        ' complementaria is sent as bit, 1 for True and 0 for False.
        Dim parmcomplementaria As New SqlParameter("@complementaria", SqlDbType.Bit)
        parmcomplementaria.Value = complementaria
        ComandoSQL.Parameters.Add(parmcomplementaria)
        ' The justificante argument goes out under the name @bjustificante, which is the name
        ' binding matches against.
        Dim parmjustificante As New SqlParameter("@bjustificante", SqlDbType.NVarChar)
        parmjustificante.Value = justificante
        ComandoSQL.Parameters.Add(parmjustificante)

        ' Return handling below matches the inventory methods: a conversion to Short and no DBNull
        ' check.
        Dim parmRetorno As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parmRetorno.Direction = ParameterDirection.ReturnValue
        ComandoSQL.Parameters.Add(parmRetorno)
        Try
            ' With this many parameters, an unknown or misspelled name surfaces only here, as an
            ' SqlException from ExecuteNonQuery, after which Finally closes the connection.
            ComandoSQL.ExecuteNonQuery()
            'Obtener el retorno
            ActualizaM300 = CType(ComandoSQL.Parameters("@RETURN_VALUE").Value, Short)
        Finally
            'Cerrar la conexión
            ConexionSQL.Close()
        End Try
    End Function
    ''' <summary>
    ''' Sends a year, a date, an entry number and a Boolean to dbo.conta_ActualizaPunteo and returns
    ''' its status, using the same open, execute, read-return and close sequence as the other
    ''' wrappers.
    ''' </summary>
    Public Function ActualizaPunteo(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Fecha As Date, ByVal Apunte As Integer, ByVal Punteo As Boolean) As Integer
        Dim ConexionSQL As New SqlConnection(CadenaConexion)
        Try
            If ConexionSQL.State <> ConnectionState.Open Then
                ConexionSQL.Open()
            End If
        Catch errExc As SqlException
            MessageBox.Show(errExc.Message)
            Throw
        End Try
        Dim ComandoSQL As New SqlCommand()
        ComandoSQL.Connection = ConexionSQL
        ComandoSQL.CommandText = "dbo.conta_ActualizaPunteo"
        ComandoSQL.CommandType = CommandType.StoredProcedure
        Dim parmEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        parmEjercicio.Value = Ejercicio
        ComandoSQL.Parameters.Add(parmEjercicio)
        ' Whatever the local names parmParidos, parmId and parmTexto suggest, what is sent is
        ' Fecha as @fecapunte, Apunte as @apunte and Punteo as @Punteo; only these parameter names
        ' reach the server.
        Dim parmParidos As New SqlParameter("@fecapunte", SqlDbType.DateTime)
        ' Fecha is subject to the same datetime range limit as the other date parameters in this
        ' class.
        parmParidos.Value = Fecha
        ComandoSQL.Parameters.Add(parmParidos)
        Dim parmId As New SqlParameter("@apunte", SqlDbType.Int)
        parmId.Value = Apunte
        ComandoSQL.Parameters.Add(parmId)
        ' Punteo is sent as bit, 1 for True and 0 for False; both values are sent, never omitted.
        Dim parmTexto As New SqlParameter("@Punteo", SqlDbType.Bit)
        parmTexto.Value = Punteo
        ComandoSQL.Parameters.Add(parmTexto)
        Dim parmRetorno As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parmRetorno.Direction = ParameterDirection.ReturnValue
        ComandoSQL.Parameters.Add(parmRetorno)
        Try
            ' A failure inside the procedure throws here, Finally still closes the connection, and
            ' the exception reaches the caller without a message box.
            ComandoSQL.ExecuteNonQuery()
            'Obtener el retorno
            ActualizaPunteo = CType(ComandoSQL.Parameters("@RETURN_VALUE").Value, Short)
        Finally
            'Cerrar la conexión
            ConexionSQL.Close()
        End Try
    End Function
End Class
End Namespace
