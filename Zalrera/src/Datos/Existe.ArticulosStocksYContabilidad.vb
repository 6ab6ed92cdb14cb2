' Reads single values from SQL Server stored procedures, one procedure per public method, for a
' connection string the caller supplies. Each method takes the same path: it builds a
' SqlConnection from the string and opens it, showing any SqlException in a message box before
' rethrowing. It then sets up a StoredProcedure command with input parameters plus one InputOutput
' or ReturnValue parameter, runs it with ExecuteNonQuery, reads that parameter and closes the
' connection in a Finally block. No state is shared and no call order is needed, because each call
' owns its connection. The methods differ in how a NULL result is treated: some map it to 0 or an
' empty string, while others let the conversion throw.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Namespace Datos
Partial Public Class Existe

#Region "Articulos"

    Public Function LeeUltimoArticulo(ByVal Cadena As String) As String
        ' A new SqlConnection per call means no two calls share a connection or transaction; the
        ' Finally block further down is the only place it is closed.
        Dim oConexion As New SqlConnection(Cadena)
        Dim oComando As SqlCommand
        Dim oParametro As SqlParameter
        Try
            ' If Open fails, the SqlException is shown in a message box and then passed on to the
            ' caller. A malformed connection string already throws ArgumentException from the
            ' constructor, outside this Try.
            If oConexion.State <> ConnectionState.Open Then oConexion.Open()
        Catch myException As SqlException
            ' MessageBox.Show blocks until the user dismisses it, so the rethrow and any handling
            ' by the caller wait for that; Throw with no argument keeps the original stack trace.
            MessageBox.Show(myException.Message)
            Throw
        End Try
        oComando = New SqlCommand
        oComando.Connection = oConexion
        oComando.CommandText = "dbo.gestion_LeeUltimoArticulo"
        oComando.CommandType = CommandType.StoredProcedure
        oParametro = New SqlParameter("@Ultimo", SqlDbType.NVarChar)
        ' No Size is set on the parameter, so SqlClient takes its length from this value, 50
        ' characters. The spaces are also what comes back if the procedure never assigns @Ultimo,
        ' because an OUTPUT parameter keeps its input value in that case.
        oParametro.Value = Space(50)
        oParametro.Direction = ParameterDirection.InputOutput
        oComando.Parameters.Add(oParametro)
        Try
            oComando.ExecuteNonQuery()
            ' The empty string is assigned first so that a NULL output still leaves a defined
            ' result; the next line converts the returned Object to String implicitly.
            LeeUltimoArticulo = ""
            If Not IsDBNull(oComando.Parameters("@Ultimo").Value) Then LeeUltimoArticulo = oComando.Parameters("@Ultimo").Value
        Finally
            ' Close runs even when ExecuteNonQuery throws, so a failing procedure still returns
            ' the connection to the pool before the exception reaches the caller.
            oConexion.Close()
        End Try
    End Function

#End Region

#Region "Inventarios"


    Public Function UltimaLineaInventarioAlmacen2(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim oConexion As New SqlConnection(Cadena)
        Dim oComando As SqlCommand
        Dim oParametro, oParametro1, oParametro2, oParametro3, oParametro4 As SqlParameter
        Try
            If oConexion.State <> ConnectionState.Open Then oConexion.Open()
        Catch myException As SqlException
            MessageBox.Show(myException.Message)
            Throw
        End Try
        oComando = New SqlCommand
        oComando.Connection = oConexion
        oComando.CommandText = "dbo.gestion_UltNliInventarioAlmacen"
        oComando.CommandType = CommandType.StoredProcedure
        oParametro = New SqlParameter("@Ejercicio", SqlDbType.Int)
        oParametro.Value = Ejercicio
        oComando.Parameters.Add(oParametro)
        oParametro1 = New SqlParameter("@Centro", SqlDbType.Int)
        oParametro1.Value = Centro
        oComando.Parameters.Add(oParametro1)
        ' @Serie is Char with no Size, so its length follows the string passed in; a two-character
        ' Serie is sent with length 2.
        oParametro2 = New SqlParameter("@Serie", SqlDbType.Char)
        oParametro2.Value = Serie
        oComando.Parameters.Add(oParametro2)
        ' @Numero goes out as Decimal here, so the Integer argument is widened; for example, 125
        ' reaches the procedure as the decimal 125.
        oParametro3 = New SqlParameter("@Numero", SqlDbType.Decimal)
        oParametro3.Value = Numero
        oComando.Parameters.Add(oParametro3)
        ' Nothing gives @Nli an input value; the method reads only what the procedure writes back
        ' after execution.
        oParametro4 = New SqlParameter("@Nli", SqlDbType.Int)
        oParametro4.Direction = ParameterDirection.InputOutput
        oComando.Parameters.Add(oParametro4)
        Try
            oComando.ExecuteNonQuery()
            ' CInt keeps the whole Int range of the line number. A NULL @Nli throws
            ' InvalidCastException, as nothing checks for DBNull here.
            UltimaLineaInventarioAlmacen2 = CInt(oComando.Parameters("@Nli").Value)
        Finally
            oConexion.Close()
        End Try
    End Function

#End Region

#Region "Stocks"

    Public Function LeeArticuloStock(ByVal Cadena As String, ByVal centro As Integer, ByVal articulo As String) As Double
        Dim oConexion As New SqlConnection(Cadena)
        Dim oComando As SqlCommand
        Dim oParametro1 As SqlParameter
        Dim oParametro As SqlParameter
        Dim oParametro2 As SqlParameter
        Try
            If oConexion.State <> ConnectionState.Open Then oConexion.Open()
        Catch myException As SqlException
            MessageBox.Show(myException.Message)
            Throw
        End Try
        oComando = New SqlCommand
        oComando.Connection = oConexion
        oComando.CommandText = "dbo.gestion_LeeArticuloStock"
        oComando.CommandType = CommandType.StoredProcedure
        ' The parameters are added in a different order from their variable numbers and from the
        ' method's arguments. With CommandType.StoredProcedure, SqlClient passes them by name, so
        ' the order of the Add calls does not matter.
        oParametro2 = New SqlParameter("@Centro", SqlDbType.Int)
        oParametro2.Value = centro
        oComando.Parameters.Add(oParametro2)
        oParametro1 = New SqlParameter("@codigo", SqlDbType.NVarChar)
        oParametro1.Value = articulo
        oComando.Parameters.Add(oParametro1)
        ' SqlDbType.Float maps to .NET Double, so the value returned fits the Double result with
        ' no narrowing.
        oParametro = New SqlParameter("@stockactual", SqlDbType.Float)
        oParametro.Direction = ParameterDirection.InputOutput
        oComando.Parameters.Add(oParametro)
        Try
            oComando.ExecuteNonQuery()
            LeeArticuloStock = 0
            If Not IsDBNull(oComando.Parameters("@stockactual").Value) Then LeeArticuloStock = oComando.Parameters("@stockactual").Value
        Finally
            oConexion.Close()
        End Try
    End Function

#End Region

#Region "Contabilidad"

    ''' <summary>
    ''' Returns the integer RETURN status of dbo.conta_LeeExisteM300 for Ejercicio and periodo; no
    ''' output parameter is involved, and the meaning of each status is set by the procedure.
    ''' </summary>
    Public Function LeeExisteM300(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal periodo As Integer) As Integer
        Dim oConexion As New SqlConnection(Cadena)
        Dim oComando As SqlCommand
        Dim oParametro1, oParametro2, oParametro3 As SqlParameter
        Try
            If oConexion.State <> ConnectionState.Open Then oConexion.Open()
        Catch myException As SqlException
            MessageBox.Show(myException.Message)
            Throw
        End Try
        oComando = New SqlCommand
        oComando.Connection = oConexion
        oComando.CommandText = "dbo.conta_LeeExisteM300"
        oComando.CommandType = CommandType.StoredProcedure
        oParametro1 = New SqlParameter("@Ejercicio", SqlDbType.Int)
        oParametro1.Value = Ejercicio
        oComando.Parameters.Add(oParametro1)
        oParametro2 = New SqlParameter("@periodo", SqlDbType.Int)
        oParametro2.Value = periodo
        oComando.Parameters.Add(oParametro2)
        ' The name @RETURN_VALUE serves only as the key for reading the value back; SqlClient
        ' fills any parameter whose Direction is ReturnValue from the RETURN status, whatever it
        ' is called.
        oParametro3 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        oParametro3.Direction = ParameterDirection.ReturnValue
        oComando.Parameters.Add(oParametro3)
        Try
            oComando.ExecuteNonQuery()
            ' A SQL Server return status is never NULL, so this direct assignment needs no
            ' IsDBNull check; the boxed Int32 converts straight to Integer.
            LeeExisteM300 = oComando.Parameters("@RETURN_VALUE").Value
        Finally
            oConexion.Close()
        End Try
    End Function

#End Region

#Region "Declaraciones"

    Public Function LeeIVAR(ByVal Cadena As String, ByVal DFecha As Date, ByVal HFecha As Date, ByVal Tipo As Integer) As Double
        Dim oConexion As New SqlConnection(Cadena)
        Dim oComando As SqlCommand
        Dim oParametro1 As SqlParameter, oParametro2 As SqlParameter, oParametro3 As SqlParameter, oParametro4 As SqlParameter, oParametro5 As SqlParameter
        Try
            If oConexion.State <> ConnectionState.Open Then oConexion.Open()
        Catch myException As SqlException
            MessageBox.Show(myException.Message)
            Throw
        End Try
        oComando = New SqlCommand
        oComando.Connection = oConexion
        oComando.CommandText = "dbo.gestion_ImporteTotalIVAR"
        oComando.CommandType = CommandType.StoredProcedure
        ' Both dates go as DateTime, so any time of day in them is sent as well. A Date below the
        ' SQL DateTime minimum, such as an unset Date.MinValue, makes the execution throw.
        oParametro1 = New SqlParameter("@DFecha", SqlDbType.DateTime)
        oParametro1.Value = DFecha
        oComando.Parameters.Add(oParametro1)
        oParametro2 = New SqlParameter("@HFecha", SqlDbType.DateTime)
        oParametro2.Value = HFecha
        oComando.Parameters.Add(oParametro2)
        oParametro3 = New SqlParameter("@tipo", SqlDbType.Int)
        oParametro3.Value = Tipo
        oComando.Parameters.Add(oParametro3)
        ' Money holds four decimal places and comes back boxed as Decimal. The return to Double is
        ' implicit, so 1234.5678 becomes the nearest Double, which prints the same but is not an
        ' exact decimal.
        oParametro4 = New SqlParameter("@Importe", SqlDbType.Money)
        ' The 0 is what the procedure sees in @Importe on entry, and what comes back if the
        ' procedure never assigns it.
        oParametro4.Value = 0
        oParametro4.Direction = ParameterDirection.InputOutput
        oComando.Parameters.Add(oParametro4)
        oParametro5 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        oParametro5.Direction = ParameterDirection.ReturnValue
        oComando.Parameters.Add(oParametro5)
        Try
            oComando.ExecuteNonQuery()
            LeeIVAR = 0
            If Not IsDBNull(oComando.Parameters("@Importe").Value) Then LeeIVAR = oComando.Parameters("@Importe").Value
        Finally
            oConexion.Close()
        End Try
    End Function

    Public Function LeeIVAS(ByVal Cadena As String, ByVal DFecha As Date, ByVal HFecha As Date, ByVal Tipo As Integer) As Double
        Dim oConexion As New SqlConnection(Cadena)
        Dim oComando As SqlCommand
        Dim oParametro1 As SqlParameter, oParametro2 As SqlParameter, oParametro3 As SqlParameter, oParametro4 As SqlParameter, oParametro5 As SqlParameter
        Try
            If oConexion.State <> ConnectionState.Open Then oConexion.Open()
        Catch myException As SqlException
            MessageBox.Show(myException.Message)
            Throw
        End Try
        oComando = New SqlCommand
        oComando.Connection = oConexion
        oComando.CommandText = "dbo.gestion_ImporteTotalIVAS"
        oComando.CommandType = CommandType.StoredProcedure
        oParametro1 = New SqlParameter("@DFecha", SqlDbType.DateTime)
        oParametro1.Value = DFecha
        oComando.Parameters.Add(oParametro1)
        oParametro2 = New SqlParameter("@HFecha", SqlDbType.DateTime)
        oParametro2.Value = HFecha
        oComando.Parameters.Add(oParametro2)
        oParametro3 = New SqlParameter("@tipo", SqlDbType.Int)
        oParametro3.Value = Tipo
        oComando.Parameters.Add(oParametro3)
        oParametro4 = New SqlParameter("@Importe", SqlDbType.Money)
        oParametro4.Value = 0
        oParametro4.Direction = ParameterDirection.InputOutput
        oComando.Parameters.Add(oParametro4)
        oParametro5 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        oParametro5.Direction = ParameterDirection.ReturnValue
        oComando.Parameters.Add(oParametro5)
        Try
            oComando.ExecuteNonQuery()
            LeeIVAS = 0
            ' As in LeeIVAR, the Decimal held by the Money parameter is converted implicitly to
            ' the Double result.
            If Not IsDBNull(oComando.Parameters("@Importe").Value) Then LeeIVAS = oComando.Parameters("@Importe").Value
        Finally
            oConexion.Close()
        End Try
    End Function

    Public Function UltimoAsiento(ByVal Cadena As String, ByVal Ejercicio As Integer) As Integer
        Dim oConexion As New SqlConnection(Cadena)
        Dim oComando As SqlCommand
        Dim oParametro As SqlParameter
        Dim oParametro1 As SqlParameter
        Try
            If oConexion.State <> ConnectionState.Open Then oConexion.Open()
        Catch myException As SqlException
            MessageBox.Show(myException.Message)
            Throw
        End Try
        oComando = New SqlCommand
        oComando.Connection = oConexion
        oComando.CommandText = "dbo.conta_UltAsiento"
        oComando.CommandType = CommandType.StoredProcedure
        oParametro = New SqlParameter("@ejercicio", SqlDbType.Int)
        oParametro.Value = Ejercicio
        oComando.Parameters.Add(oParametro)
        oParametro1 = New SqlParameter("@Asiento", SqlDbType.Decimal)
        oParametro1.Direction = ParameterDirection.InputOutput
        oComando.Parameters.Add(oParametro1)
        Try
            oComando.ExecuteNonQuery()
            ' The Decimal output is turned into Integer implicitly, which needs Option Strict Off and
            ' rounds half to even: 12.5 becomes 12, 13.5 becomes 14. A NULL result, a year with no
            ' entries yet, gives 0.
            UltimoAsiento = 0
            If Not IsDBNull(oComando.Parameters("@Asiento").Value) Then UltimoAsiento = oComando.Parameters("@Asiento").Value
        Finally
            oConexion.Close()
        End Try
    End Function

#End Region

#Region "Solo Lectura"

    Public Function NombreConcepto(ByVal Cadena As String, ByVal Codigo As Integer) As String
        Dim oConexion As New SqlConnection(Cadena)
        Dim oComando As SqlCommand
        Dim oParametro As SqlParameter
        Dim oParametro1 As SqlParameter
        Try
            If oConexion.State <> ConnectionState.Open Then oConexion.Open()
        Catch myException As SqlException
            MessageBox.Show(myException.Message)
            Throw
        End Try
        oComando = New SqlCommand
        oComando.Connection = oConexion
        oComando.CommandText = "dbo.conta_LeeNombreConcepto"
        oComando.CommandType = CommandType.StoredProcedure
        oParametro = New SqlParameter("@Codigo", SqlDbType.Int)
        oParametro.Value = Codigo
        oComando.Parameters.Add(oParametro)
        oParametro1 = New SqlParameter("@Nombre", SqlDbType.VarChar)
        ' With no Size set, Space(250) fixes the VarChar length at 250. If the procedure does not
        ' assign @Nombre, the 250 spaces come back as the name instead of an empty string.
        oParametro1.Value = Space(250)
        oParametro1.Direction = ParameterDirection.InputOutput
        oComando.Parameters.Add(oParametro1)
        Try
            oComando.ExecuteNonQuery()
            ' Only NULL maps to an empty string; a blank or space-padded name passes through
            ' unchanged.
            If IsDBNull(oComando.Parameters("@Nombre").Value) = True Then
                NombreConcepto = ""
            Else
                ' The implicit conversion to String keeps any trailing spaces that the procedure
                ' leaves in @Nombre.
                NombreConcepto = oComando.Parameters("@Nombre").Value
            End If
        Finally
            oConexion.Close()
        End Try
    End Function

#End Region

#Region "Total facturas"


    Public Function TotalFacturasVentas(ByVal Cadena As String, ByVal Ejercicio As Integer) As Integer
        Dim oConexion As New SqlConnection(Cadena)
        Dim oComando As SqlCommand
        Dim oParametro As SqlParameter
        Dim oParametro1 As SqlParameter
        Try
            If oConexion.State <> ConnectionState.Open Then oConexion.Open()
        Catch myException As SqlException
            MessageBox.Show(myException.Message)
            Throw
        End Try
        oComando = New SqlCommand
        oComando.Connection = oConexion
        oComando.CommandText = "dbo.gestion_TotalFacturasVentas"
        oComando.CommandType = CommandType.StoredProcedure
        ' @Ultimo is added before @Ejercicio; because the call binds by name, this order has no
        ' effect on the procedure.
        oParametro = New SqlParameter("@Ultimo", SqlDbType.Decimal)
        oParametro.Direction = ParameterDirection.InputOutput
        oComando.Parameters.Add(oParametro)
        oParametro1 = New SqlParameter("@Ejercicio", SqlDbType.Int)
        oParametro1.Value = Ejercicio
        oComando.Parameters.Add(oParametro1)
        Try
            oComando.ExecuteNonQuery()
            ' The same conversion as in UltimoAsiento: the Decimal goes to Integer with half-to-even
            ' rounding, and a value above 2,147,483,647 throws OverflowException. There is no IsDBNull
            ' check here, so a NULL throws InvalidCastException.
            TotalFacturasVentas = oComando.Parameters("@Ultimo").Value
        Finally
            oConexion.Close()
        End Try
    End Function

    ''' <summary>
    ''' Has the same shape as TotalFacturasVentas but calls dbo.gestion_TotalFacturasrVentas. The
    ''' two procedure names differ by one letter, so check which one a caller needs before editing
    ''' either.
    ''' </summary>
    Public Function TotalFacturasrVentas(ByVal Cadena As String, ByVal Ejercicio As Integer) As Integer
        Dim oConexion As New SqlConnection(Cadena)
        Dim oComando As SqlCommand
        Dim oParametro As SqlParameter
        Dim oParametro1 As SqlParameter
        Try
            If oConexion.State <> ConnectionState.Open Then oConexion.Open()
        Catch myException As SqlException
            MessageBox.Show(myException.Message)
            Throw
        End Try
        oComando = New SqlCommand
        oComando.Connection = oConexion
        oComando.CommandText = "dbo.gestion_TotalFacturasrVentas"
        oComando.CommandType = CommandType.StoredProcedure
        oParametro = New SqlParameter("@Ultimo", SqlDbType.Decimal)
        oParametro.Direction = ParameterDirection.InputOutput
        oComando.Parameters.Add(oParametro)
        oParametro1 = New SqlParameter("@Ejercicio", SqlDbType.Int)
        oParametro1.Value = Ejercicio
        oComando.Parameters.Add(oParametro1)
        Try
            oComando.ExecuteNonQuery()
            ' The Decimal-to-Integer conversion, with its rounding and its exceptions on NULL or
            ' overflow, behaves here as in TotalFacturasVentas.
            TotalFacturasrVentas = oComando.Parameters("@Ultimo").Value
        Finally
            oConexion.Close()
        End Try
    End Function

    Public Function TotalApuntes(ByVal Cadena As String, ByVal Ejercicio As Integer) As Integer
        Dim oConexion As New SqlConnection(Cadena)
        Dim oComando As SqlCommand
        Dim oParametro As SqlParameter
        Dim oParametro1 As SqlParameter
        Try
            If oConexion.State <> ConnectionState.Open Then oConexion.Open()
        Catch myException As SqlException
            MessageBox.Show(myException.Message)
            Throw
        End Try
        oComando = New SqlCommand
        oComando.Connection = oConexion
        oComando.CommandText = "dbo.conta_TotalApuntes"
        oComando.CommandType = CommandType.StoredProcedure
        oParametro = New SqlParameter("@Ultimo", SqlDbType.Decimal)
        oParametro.Direction = ParameterDirection.InputOutput
        oComando.Parameters.Add(oParametro)
        oParametro1 = New SqlParameter("@Ejercicio", SqlDbType.Int)
        oParametro1.Value = Ejercicio
        oComando.Parameters.Add(oParametro1)
        Try
            oComando.ExecuteNonQuery()
            ' With no IsDBNull check, a NULL here surfaces as InvalidCastException only after the
            ' Finally block has closed the connection.
            TotalApuntes = oComando.Parameters("@Ultimo").Value
        Finally
            oConexion.Close()
        End Try
    End Function

    Public Function LeeRecibosCobrar(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim oConexion As New SqlConnection(Cadena)
        Dim oComando As SqlCommand
        Dim oParametro1, oParametro2, oparametro3, oParametro4, oParametro5, oParametro6 As SqlParameter
        Try
            If oConexion.State <> ConnectionState.Open Then oConexion.Open()
        Catch myException As SqlException
            MessageBox.Show(myException.Message)
            Throw
        End Try
        oComando = New SqlCommand
        oComando.Connection = oConexion
        oComando.CommandText = "dbo.gestion_LeeEfectosCobrar"
        oComando.CommandType = CommandType.StoredProcedure
        oParametro1 = New SqlParameter("@Centro", SqlDbType.Int)
        oParametro1.Value = Centro
        oComando.Parameters.Add(oParametro1)
        oParametro2 = New SqlParameter("@Ejercicio", SqlDbType.Int)
        oParametro2.Value = Ejercicio
        oComando.Parameters.Add(oParametro2)
        oparametro3 = New SqlParameter("@Serie", SqlDbType.Char)
        oparametro3.Value = Serie
        oComando.Parameters.Add(oparametro3)
        oParametro4 = New SqlParameter("@Numero", SqlDbType.Int)
        oParametro4.Value = Numero
        oComando.Parameters.Add(oParametro4)
        oParametro5 = New SqlParameter("@Recibos", SqlDbType.Int)
        ' @Recibos starts at 0, so if the procedure never assigns it the method returns 0, the
        ' same as for NULL; neither case can be told apart from a real count of zero.
        oParametro5.Value = 0
        oParametro5.Direction = ParameterDirection.InputOutput
        oComando.Parameters.Add(oParametro5)
        oParametro6 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        oParametro6.Direction = ParameterDirection.ReturnValue
        oComando.Parameters.Add(oParametro6)
        Try
            oComando.ExecuteNonQuery()
            LeeRecibosCobrar = 0
            If Not IsDBNull(oComando.Parameters("@Recibos").Value) Then LeeRecibosCobrar = oComando.Parameters("@Recibos").Value
        Finally
            oConexion.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same as LeeRecibosCobrar but against dbo.gestion_LeeEfectosPagar; here Numero goes as Int,
    ''' unlike the Decimal used in UltimaLineaInventarioAlmacen2.
    ''' </summary>
    Public Function LeeRecibosPagar(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim oConexion As New SqlConnection(Cadena)
        Dim oComando As SqlCommand
        Dim oParametro1, oParametro2, oparametro3, oParametro4, oParametro5, oParametro6 As SqlParameter
        Try
            If oConexion.State <> ConnectionState.Open Then oConexion.Open()
        Catch myException As SqlException
            MessageBox.Show(myException.Message)
            Throw
        End Try
        oComando = New SqlCommand
        oComando.Connection = oConexion
        oComando.CommandText = "dbo.gestion_LeeEfectosPagar"
        oComando.CommandType = CommandType.StoredProcedure
        oParametro1 = New SqlParameter("@Centro", SqlDbType.Int)
        oParametro1.Value = Centro
        oComando.Parameters.Add(oParametro1)
        oParametro2 = New SqlParameter("@Ejercicio", SqlDbType.Int)
        oParametro2.Value = Ejercicio
        oComando.Parameters.Add(oParametro2)
        oparametro3 = New SqlParameter("@Serie", SqlDbType.Char)
        oparametro3.Value = Serie
        oComando.Parameters.Add(oparametro3)
        oParametro4 = New SqlParameter("@Numero", SqlDbType.Int)
        oParametro4.Value = Numero
        oComando.Parameters.Add(oParametro4)
        oParametro5 = New SqlParameter("@Recibos", SqlDbType.Int)
        oParametro5.Value = 0
        oParametro5.Direction = ParameterDirection.InputOutput
        oComando.Parameters.Add(oParametro5)
        oParametro6 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        oParametro6.Direction = ParameterDirection.ReturnValue
        oComando.Parameters.Add(oParametro6)
        Try
            oComando.ExecuteNonQuery()
            LeeRecibosPagar = 0
            ' The Int output arrives boxed as Int32, so the implicit assignment to Integer cannot
            ' overflow.
            If Not IsDBNull(oComando.Parameters("@Recibos").Value) Then LeeRecibosPagar = oComando.Parameters("@Recibos").Value
        Finally
            oConexion.Close()
        End Try
    End Function

    Public Function UltimoEfectoCobrarVentas(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String) As Integer
        Dim oConexion As New SqlConnection(Cadena)
        Dim oComando As SqlCommand
        Dim oParametro1, oParametro2, oParametro3, oParametro As SqlParameter
        Try
            If oConexion.State <> ConnectionState.Open Then oConexion.Open()
        Catch myException As SqlException
            MessageBox.Show(myException.Message)
            Throw
        End Try
        oComando = New SqlCommand
        oComando.Connection = oConexion
        oComando.CommandText = "dbo.gestion_UltimoEfectoCobrarVentas"
        oComando.CommandType = CommandType.StoredProcedure
        oParametro1 = New SqlParameter("@Ejercicio", SqlDbType.Int)
        oParametro1.Value = Ejercicio
        oComando.Parameters.Add(oParametro1)
        oParametro2 = New SqlParameter("@Centro", SqlDbType.Int)
        oParametro2.Value = Centro
        oComando.Parameters.Add(oParametro2)
        oParametro3 = New SqlParameter("@Serie", SqlDbType.Char)
        oParametro3.Value = Serie
        oComando.Parameters.Add(oParametro3)
        oParametro = New SqlParameter("@Ultimo", SqlDbType.Int)
        oParametro.Direction = ParameterDirection.InputOutput
        oComando.Parameters.Add(oParametro)
        Try
            oComando.ExecuteNonQuery()
            ' Unlike UltimoEfectoFacturaCobrarVentas, this read has no IsDBNull guard: a NULL
            ' @Ultimo throws InvalidCastException instead of yielding 0.
            UltimoEfectoCobrarVentas = oComando.Parameters("@Ultimo").Value
        Finally
            oConexion.Close()
        End Try
    End Function

    Public Function UltimoEfectoFacturaCobrarVentas(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim oConexion As New SqlConnection(Cadena)
        Dim oComando As SqlCommand
        Dim oParametro As SqlParameter
        Dim oParametro1 As SqlParameter
        Dim oParametro2 As SqlParameter
        Dim oParametro3 As SqlParameter, oParametro4 As SqlParameter
        Try
            If oConexion.State <> ConnectionState.Open Then oConexion.Open()
        Catch myException As SqlException
            MessageBox.Show(myException.Message)
            Throw
        End Try
        oComando = New SqlCommand
        oComando.Connection = oConexion
        oComando.CommandText = "dbo.gestion_UltimoEfectoFacturaCobrarVentas"
        oComando.CommandType = CommandType.StoredProcedure
        oParametro = New SqlParameter("@Ejercicio", SqlDbType.Int)
        oParametro.Value = Ejercicio
        oComando.Parameters.Add(oParametro)
        oParametro1 = New SqlParameter("@Centro", SqlDbType.Int)
        oParametro1.Value = Centro
        oComando.Parameters.Add(oParametro1)
        oParametro2 = New SqlParameter("@Serie", SqlDbType.Char)
        oParametro2.Value = Serie
        oComando.Parameters.Add(oParametro2)
        oParametro3 = New SqlParameter("@Numero", SqlDbType.Int)
        oParametro3.Value = Numero
        oComando.Parameters.Add(oParametro3)
        oParametro4 = New SqlParameter("@Ultimo", SqlDbType.Int)
        oParametro4.Direction = ParameterDirection.InputOutput
        oComando.Parameters.Add(oParametro4)
        Try
            oComando.ExecuteNonQuery()
            ' 0 is assigned before the check so the NULL case has a result: a NULL output gives 0,
            ' while an output of 7 gives 7.
            UltimoEfectoFacturaCobrarVentas = 0
            If Not IsDBNull(oComando.Parameters("@Ultimo").Value) Then UltimoEfectoFacturaCobrarVentas = oComando.Parameters("@Ultimo").Value
        Finally
            oConexion.Close()
        End Try
    End Function

#End Region

#Region "Modelo 347"

    ''' <summary>
    ''' Returns the RETURN status of dbo.gestion_LeeExisteM347 for Ejercicio, read as in
    ''' LeeExisteM300 but with no periodo argument.
    ''' </summary>
    Public Function LeeExisteM347(ByVal Cadena As String, ByVal Ejercicio As Integer) As Integer
        Dim oConexion As New SqlConnection(Cadena)
        Dim oComando As SqlCommand
        Dim oParametro1, oParametro2 As SqlParameter
        Try
            If oConexion.State <> ConnectionState.Open Then oConexion.Open()
        Catch myException As SqlException
            MessageBox.Show(myException.Message)
            Throw
        End Try
        oComando = New SqlCommand
        oComando.Connection = oConexion
        oComando.CommandText = "dbo.gestion_LeeExisteM347"
        oComando.CommandType = CommandType.StoredProcedure
        oParametro1 = New SqlParameter("@Ejercicio", SqlDbType.Int)
        oParametro1.Value = Ejercicio
        oComando.Parameters.Add(oParametro1)
        oParametro2 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        oParametro2.Direction = ParameterDirection.ReturnValue
        oComando.Parameters.Add(oParametro2)
        Try
            oComando.ExecuteNonQuery()
            ' The status is a non-null Int32 assigned straight to the Integer result; the
            ' procedure decides what each number means.
            LeeExisteM347 = oComando.Parameters("@RETURN_VALUE").Value
        Finally
            oConexion.Close()
        End Try
    End Function

#End Region

End Class
End Namespace
